''' <summary>
''' Lets the operator reset, nudge and inspect the depth reading by sending short ASCII commands to
''' the depth device through the shared oCP port object and appending each action to the hoistman
''' log files. Every handler that uses the port first checks the shared TimeDrive flag, sets it True
''' for the duration of the exchange and then clears it. If the flag is already set, the port step
''' is skipped, but the handler still logs and updates settings. The set-depth, shim and increment
''' handlers collect a value with the modal GetInput dialog and act only when UpdateData is True
''' after it closes. The raw-encoder and offset handlers read a 7-byte reply and show it in the
''' RawEncoder dialog.
''' </summary>
Public Class DepthForm

    Dim ReadPort As String = " "
    ''' <summary>
    ''' WritePort holds the command text built by the most recent handler, before it is encoded and
    ''' sent.
    ''' </summary>
    Dim WritePort As String = " "
    Dim Encoding As New System.Text.ASCIIEncoding
    ''' <summary>
    ''' The field is encoded once from the initial WritePort; the SetDepth and Increment handlers
    ''' overwrite it before sending, while the other handlers declare locals of the same name that
    ''' shadow it.
    ''' </summary>
    Dim ByteArray() As Byte = Encoding.GetBytes(WritePort + vbCr)

    Private Sub SetDepthButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetDepthButton.Click
        Dim Annotation As String = ""
        ' With mark correction active, the operator must confirm through the Respond dialog, and
        ' Response is read after that dialog closes; otherwise the step is treated as confirmed.
        If CorrToMarks = True Then
            Respond.ResponseLabel.Text = "WARNING: SET DEPTH COMMAND RESETS MARKS AND OPENS MARK WINDOW - ARE" + _
                                         " YOU SURE?"
            Respond.ShowDialog()
        Else
            Response = True
        End If

        If Response = True Then
            ' Response is cleared before use, so the next click starts again from False.
            Response = False
            GetInput.NewLabel.Text = "Set Depth"
            GetInput.PreviousValue.Text = DEPTH
            GetInput.Note.Text = "Valid Range: -9999.9 -> 99999.8"
            GetInput.ShowDialog()
            If UpdateData = True Then
                ' The bounds are strict, and Val gives 0 for text with no leading number, so such
                ' input passes as a depth of 0.
                If Val(GetInput.NewValue.Text) > -10000 And Val(GetInput.NewValue.Text) < 100000 Then
                    ' The strong and all mark counts are recorded before the depth changes. Each
                    ' of the three files has its own Try, so one failed write does not stop the
                    ' others.
                    Annotation = "Strong Mark Ratio Before SET DEPTH Command Issued"
                    Try
                        PrintLine(FileHandle, TimeString + " Strong: " + _
                                  StrongMarks + " All: " + AllMarks + " " + Annotation)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString + " Strong: " + _
                                           StrongMarks + " All: " + AllMarks + " " + Annotation)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    End Try
                    Try
                        PrintLine(MMKFileHandle, TimeString + " Strong: " + _
                                           StrongMarks + " All: " + AllMarks + " " + Annotation)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    End Try
                    DEPTH = GetInput.NewValue.Text
                    ' Val compares numerically. For example, with SurfaceAlarm "100" and a new
                    ' depth of "250", the depth alarm is armed and surface shutdown disarmed. A
                    ' new depth below the alarm only disarms the depth alarm and leaves
                    ' SurfaceShutdownArmed unchanged.
                    If Val(DEPTH) >= Val(SurfaceAlarm) Then
                        DepthAlarmArmed = True
                        SurfaceShutdownArmed = False
                    Else
                        DepthAlarmArmed = False
                    End If
                    ' Setting a depth also stops the simulator and zeroes its speed.
                    SimSpeed = "0"
                    SimulatorOn = False
                    If TimeDrive = False Then
                        TimeDrive = True
                        oCP.ClearBothBuffers()
                        ' The device receives "Z" followed by the trimmed depth and a carriage
                        ' return, for example "Z1500.0" plus Chr(13).
                        WritePort = "Z" + DEPTH.Trim
                        ByteArray = Encoding.GetBytes(WritePort + Chr(13))
                        Try
                            oCP.WriteToPort(ByteArray)
                        Catch ex As Exception
                            MessageBox.Show("Unable To Send Z To Comm Port!")
                        End Try
                        TimeDrive = False
                    End If
                    ' This line is logged even when the port was busy and no Z was sent. Only
                    ' FileHandle and the mirror log are written here, not MMKFileHandle.
                    Annotation = "Set Depth Command From Hoistman"
                    Try
                        PrintLine(FileHandle, TimeString + " " + DEPTH + " " + Annotation)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString + " " + DEPTH + " " + Annotation)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    End Try
                Else
                    MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
                End If
            End If
        End If

    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub

    Private Sub AddFootButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFootButton.Click
        Dim Annotation As String = ""
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()
            ' A single "?" is sent with no carriage return, unlike the Z, C and = commands.
            WritePort = "?"
            Dim Encoding As New System.Text.ASCIIEncoding
            Dim ByteArray() As Byte = Encoding.GetBytes(WritePort)
            Try
                oCP.WriteToPort(ByteArray)
            Catch ex As Exception
                MessageBox.Show("Unable To Send ? To Comm Port!")
            End Try
            TimeDrive = False
        End If
        ' DepthUnits "M" selects the meters wording, and any other value is logged as feet.
        If DepthUnits = "M" Then
            Annotation = "Add Increment In Meters Command From Hoistman"
        Else
            Annotation = "Add Increment In Feet Command From Hoistman"
        End If
        Try
            ' The logged number is the current AddSubIncrement setting, not the resulting depth.
            PrintLine(FileHandle, TimeString + " " + AddSubIncrement + " " + Annotation)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        End Try
        Try
            PrintLine(MirrorLogFileHandle, TimeString + " " + AddSubIncrement + " " + Annotation)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        End Try
    End Sub

    Private Sub SubFootButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubFootButton.Click
        Dim Annotation As String = ""
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()
            ' The lowercase "q" is sent alone with no carriage return, which mirrors the add
            ' handler.
            WritePort = "q"
            Dim Encoding As New System.Text.ASCIIEncoding
            Dim ByteArray() As Byte = Encoding.GetBytes(WritePort)
            Try
                oCP.WriteToPort(ByteArray)
            Catch ex As Exception
                MessageBox.Show("Unable To Send q To Comm Port!")
            End Try
            TimeDrive = False
        End If
        If DepthUnits = "M" Then
            Annotation = "Subtract Increment In Meters Command From Hoistman"
        Else
            Annotation = "Subtract Increment In Feet Command From Hoistman"
        End If
        Try
            ' As with adding, the entry records the increment in effect, and it is written whether
            ' or not the port step ran.
            PrintLine(FileHandle, TimeString + " " + AddSubIncrement + " " + Annotation)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        End Try
        Try
            PrintLine(MirrorLogFileHandle, TimeString + " " + AddSubIncrement + " " + Annotation)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        End Try
    End Sub

    Private Sub Raw2Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Raw2Button.Click
        If TimeDrive = False Then
            ' TimeDrive stays True until the RawEncoder dialog closes, so port commands from this
            ' form are skipped while the reading is displayed.
            TimeDrive = True
            oCP.ClearBothBuffers()
            WritePort = "C)"
            Dim Encoding As New System.Text.ASCIIEncoding
            Dim ByteArray() As Byte = Encoding.GetBytes(WritePort + Chr(13))
            Try
                oCP.WriteToPort(ByteArray)
            Catch ex As Exception
                MessageBox.Show("Unable To Send C To Comm Port!")
            End Try
            ' A short or failed read is reported, and whatever InputStreamString then holds is
            ' shown.
            Try
                ' A reply is expected to be exactly 7 bytes. An exception from Read is caught and
                ' ignored.
                If oCP.Read(7) <> 7 Then MessageBox.Show("Unable To Read C) From Comm Port!")
            Catch ex As Exception
            End Try
            Encoder2Raw = oCP.InputStreamString
            ' The input is copied into Encoder2Raw before both buffers are cleared, so the
            ' displayed text survives the clear.
            oCP.ClearBothBuffers()
            RawEncoder.Note1.Text = "Encoder 2 Raw Depth"
            RawEncoder.RawEncoderTextBox.Text = Encoder2Raw
            RawEncoder.ShowDialog()
            TimeDrive = False
        End If
    End Sub

    Private Sub Raw1Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Raw1Button.Click
        ' Raw1 follows the same send, read, clear and show sequence as Raw2, with "C(" in place of
        ' "C)".
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()
            WritePort = "C("
            Dim Encoding As New System.Text.ASCIIEncoding
            Dim ByteArray() As Byte = Encoding.GetBytes(WritePort + Chr(13))
            Try
                oCP.WriteToPort(ByteArray)
            Catch ex As Exception
                MessageBox.Show("Unable To Send C To Comm Port!")
            End Try
            Try
                If oCP.Read(7) <> 7 Then MessageBox.Show("Unable To Read C( From Comm Port!")
            Catch ex As Exception
            End Try
            ' Whatever InputStreamString holds after a short or failed read is stored and shown
            ' without further checks.
            Encoder1Raw = oCP.InputStreamString
            oCP.ClearBothBuffers()
            RawEncoder.Note1.Text = "Encoder 1 Raw Depth"
            RawEncoder.RawEncoderTextBox.Text = Encoder1Raw
            RawEncoder.ShowDialog()
            TimeDrive = False
        End If
    End Sub

    Private Sub OffsetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OffsetButton.Click
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()
            ' The offset request uses the same 7-byte reply pattern. The text read is kept in
            ' Offset and shown.
            WritePort = "C*"
            Dim Encoding As New System.Text.ASCIIEncoding
            Dim ByteArray() As Byte = Encoding.GetBytes(WritePort + Chr(13))
            Try
                oCP.WriteToPort(ByteArray)
            Catch ex As Exception
                MessageBox.Show("Unable To Send * To Comm Port!")
            End Try
            Try
                ' A failure here is reported as an unreadable "*" because that is the suffix of
                ' the "C*" command.
                If oCP.Read(7) <> 7 Then MessageBox.Show("Unable To Read * From Comm Port!")
            Catch ex As Exception
            End Try
            Offset = oCP.InputStreamString
            oCP.ClearBothBuffers()
            RawEncoder.Note1.Text = "Cummulative Depth Offset"
            RawEncoder.RawEncoderTextBox.Text = Offset
            RawEncoder.ShowDialog()
            TimeDrive = False
        End If
    End Sub

    Private Sub ShimButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShimButton.Click
        Dim Annotation As String = ""
        ' A shim can only be set while the depth reads zero, and Val treats a non-numeric DEPTH as
        ' 0 as well.
        If Val(DEPTH) = 0 Then
            GetInput.PreviousValue.Text = Shim
            GetInput.NewLabel.Text = "Set Depth Shim"
            Dim Top, Bottom As Double
            ' Both unit branches use the same -10 to 10 bounds, and only the note shown to the
            ' operator differs.
            If DepthUnits = "M" Then
                Bottom = -10.0
                Top = 10.0
                GetInput.Note.Text = "Range: -10.00 - 10.00 Mt/KMt"
            Else
                Bottom = -10.0
                Top = 10.0
                GetInput.Note.Text = "Range: -10.00 - 10.00 Ft/KFt"
            End If
            GetInput.ShowDialog()
            If UpdateData = True Then
                ' Both bounds are inclusive here, so -10 and 10 are accepted, unlike the strict
                ' bounds in SetDepth.
                If Val(GetInput.NewValue.Text) >= Bottom And Val(GetInput.NewValue.Text) <= Top Then
                    Shim = GetInput.NewValue.Text
                    ' A nonzero shim turns on wheel correction. Entering 0, or text that Val reads
                    ' as 0, turns it off.
                    If Val(Shim) <> 0 Then
                        CorrToWheel = True
                    Else
                        CorrToWheel = False
                    End If
                    If TimeDrive = False Then
                        TimeDrive = True
                        oCP.ClearBothBuffers()
                        Dim ShimAnnotation As String
                        If DepthUnits = "M" Then
                            ' The shim text is sent exactly as entered in both unit systems, with
                            ' no conversion, unlike the add/sub increment.
                            ShimAnnotation = Shim
                            Annotation = "Set Depth Shim In Meters Per KMt Command From Hoistman"
                        Else
                            ShimAnnotation = Shim
                            Annotation = "Set Depth Shim In Feet Per KFt Command From Hoistman"
                        End If
                        ' The trimmed shim follows "%" and a carriage return ends it, for example
                        ' "%2.5" plus vbCr.
                        WritePort = "%" + ShimAnnotation.Trim
                        Dim Encoding As New System.Text.ASCIIEncoding
                        Dim ByteArray() As Byte = Encoding.GetBytes(WritePort + vbCr)
                        Try
                            oCP.WriteToPort(ByteArray)
                        Catch ex As Exception
                            MessageBox.Show("Unable To Send % To Comm Port!")
                        End Try
                        TimeDrive = False
                    End If
                    Try
                        ' The shim is logged even if the port was busy and the "%" command was not
                        ' sent.
                        PrintLine(FileHandle, TimeString + " " + Shim + " " + Annotation)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString + " " + Shim + " " + Annotation)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    End Try
                Else
                    MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
                End If
                'Update Main Menu Label
                If CorrToWheel = True Then
                    If DynCorrToTension = True Then
                        MainMenu.CorrLabel.Text = "Dynamic Tension" + ", " + "Depth Shim"
                    ElseIf CorrToMarks = True Then
                        If PipeCorrToTension = True Then
                            MainMenu.CorrLabel.Text = "Mrk / Str" + ", " + "Pipe" + ", " + "Depth Shim"
                        Else
                            MainMenu.CorrLabel.Text = "Mrk / Str" + ", " + "Depth Shim"
                        End If
                    Else
                        MainMenu.CorrLabel.Text = "Depth Shim"
                    End If
                Else
                    ' Without a wheel shim, the same priority applies, and "None" is shown only
                    ' when neither tension nor marks correction is on.
                    If DynCorrToTension = True Then
                        MainMenu.CorrLabel.Text = "Dynamic Tension"
                    ElseIf CorrToMarks = True Then
                        If PipeCorrToTension = True Then
                            MainMenu.CorrLabel.Text = "Mrk / Str" + ", " + "Pipe"
                        Else
                            MainMenu.CorrLabel.Text = "Mrk / Str"
                        End If
                    Else
                        MainMenu.CorrLabel.Text = "None"
                    End If
                End If
            End If
        Else
            MessageBox.Show("Depth Must Be Zeroed First Before Requesting This Operation!")
        End If
    End Sub

    Private Sub IncrementButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncrementButton.Click
        Dim Annotation As String = ""
        GetInput.PreviousValue.Text = AddSubIncrement
        GetInput.NewLabel.Text = "Enter Add/Sub Increment"
        Dim Top, Bottom As Double
        If DepthUnits = "M" Then
            Bottom = 0.0
            Top = 1.0
            ' The lower bound is exclusive and the upper bound inclusive, so zero, and any text
            ' that Val reads as 0, is rejected.
            GetInput.Note.Text = "Range: > 0.0 - 1.0Mt"
        Else
            Bottom = 0.0
            Top = 3.0
            GetInput.Note.Text = "Range: > 0.0 - 3.0Ft"
        End If
        GetInput.ShowDialog()
        If UpdateData = True Then
            If Val(GetInput.NewValue.Text) > Bottom And Val(GetInput.NewValue.Text) <= Top Then
                ' The new increment is stored before the port check. The button captions and the
                ' "=" command are only updated when the port is free.
                AddSubIncrement = GetInput.NewValue.Text
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    Dim AddSubAnnotation As String
                    If DepthUnits = "M" Then
                        ' Meters are converted to feet before sending, so the device always
                        ' receives feet. For example, 0.5 Mt becomes 0.5 / 0.3048, about 1.6404.
                        ' Str adds a leading space for positive numbers, which Trim removes below.
                        AddSubAnnotation = Str(Val(AddSubIncrement) / 0.3048)
                        ' The captions show the increment in the operator's units even though the
                        ' device receives feet.
                        DepthMenu.AddFootButton.Text = "Add " + AddSubIncrement + " Mt"
                        DepthMenu.SubFootButton.Text = "Sub " + AddSubIncrement + " Mt"
                        Annotation = "Add/Sub Increment In Meters Command From Hoistman"
                    Else
                        AddSubAnnotation = AddSubIncrement
                        DepthMenu.AddFootButton.Text = "Add " + AddSubIncrement + " Ft"
                        DepthMenu.SubFootButton.Text = "Sub " + AddSubIncrement + " Ft"
                        Annotation = "Add/Sub Increment In Feet Command From Hoistman"
                    End If
                    WritePort = "=" + AddSubAnnotation.Trim
                    ' This uses the class-level Encoding and ByteArray fields rather than locals.
                    ByteArray = Encoding.GetBytes(WritePort + vbCr)
                    Try
                        oCP.WriteToPort(ByteArray)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send = To Comm Port!")
                    End Try
                    TimeDrive = False
                End If
                Try
                    ' The increment is logged in the operator's units, not in the feet value sent
                    ' to the device.
                    PrintLine(FileHandle, TimeString + " " + AddSubIncrement + " " + Annotation)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try
                Try
                    PrintLine(MirrorLogFileHandle, TimeString + " " + AddSubIncrement + " " + Annotation)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try
            Else
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If
    End Sub

End Class
