''' <summary>
''' Lets the operator change hoist alarm and shutdown setpoints and send single-character commands
''' to a device through oCP. Setpoint buttons fill in the shared GetInput dialog with a title, the
''' current value and a range note, then show it as a modal dialog. They act only if UpdateData is
''' True and the typed value passes range and cross-limit checks. An accepted value is stored in a
''' shared global and shown on MainMenu. It is then converted to feet or pounds when metric units
''' are active, sent as a letter, number and carriage return, and appended to two log files. Command
''' buttons ask for confirmation through Respond and the shared Response flag, then send a bare
''' character. Each send is wrapped in the shared TimeDrive flag, and the write is skipped entirely
''' when that flag is already set.
''' </summary>
Public Class AlarmButtons

    Dim ReadPort As String = " "
    ''' <summary>
    ''' Holds the command text for the most recent send; SurfaceShutdownButton_Click sets it in one
    ''' branch and sends it later, so the value must stay set between those steps.
    ''' </summary>
    Dim WritePort As String = " "


    ''' <summary>
    ''' Sets the surface depth alarm: 0 to 304 when DepthUnits is "M", otherwise 0 to 999. The limit
    ''' and the matching note are chosen before the dialog opens, so the operator sees the same
    ''' bound that is then enforced.
    ''' </summary>
    Private Sub SurfAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurfAlarm.Click

        Dim TempString As String
        Dim TString As String = ""

        ' GetInput is one shared dialog, so its labels are overwritten on each use to show this
        ' setpoint's title, previous value and range.
        GetInput.NewLabel.Text = "Set Surface Alarm"
        GetInput.PreviousValue.Text = SurfaceAlarm
        Dim Depthmax As Integer
        If DepthUnits = "M" Then
            Depthmax = 304
            GetInput.Note.Text = "Range: 0 - 304 Mt"
        Else
            Depthmax = 999
            GetInput.Note.Text = "Range: 0 - 999 Ft"
        End If

        ' ShowDialog blocks until GetInput closes; the outcome comes back through the shared
        ' UpdateData flag and the NewValue text box, not through a return value.
        GetInput.ShowDialog()

        If UpdateData = True Then

            ' Val reads the leading number of the text and gives 0 for blank or non-numeric input,
            ' so a blank entry counts as 0 and is accepted by this check.
            If Val(GetInput.NewValue.Text) >= 0 And Val(GetInput.NewValue.Text) <= Depthmax Then


                SurfaceAlarm = GetInput.NewValue.Text
                MainMenu.SurfaceAlarmLabel.Text = "Surface Alarm: " & SurfaceAlarm

                ' If the current depth is already shallower than the new alarm, both armed flags
                ' are cleared. For example, DEPTH 50 with a new alarm of 100 clears them, while
                ' DEPTH 150 leaves them as they were.
                If Val(DEPTH) < Val(SurfaceAlarm) Then
                    DepthAlarmArmed = False
                    SurfaceShutdownArmed = False
                End If


                ' The device is always sent feet: metres are divided by 0.3048 and rounded, so 100
                ' m becomes 328.08 and then 328. Str puts a leading space before a positive
                ' number, and the Trim below removes it, giving "A328".
                If DepthUnits = "M" Then
                    TempString = Str(Math.Round(Val(SurfaceAlarm) / 0.3048))
                Else
                    TempString = SurfaceAlarm
                End If

                ' TimeDrive is a busy flag shared with the rest of the program. When it is already
                ' True, nothing is sent, but the value has still been stored and displayed and is
                ' still logged below.
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    WritePort = "A" & TempString.Trim
                    Dim myEncoding As New System.Text.ASCIIEncoding()
                    ' Numeric setpoints are framed as an ASCII command letter, the digits and a
                    ' carriage return, Chr(13); the single-character commands further down are
                    ' sent without it.
                    Dim byteSource As Byte() = myEncoding.GetBytes(WritePort & Chr(13))
                    Try
                        oCP.WriteToPort(byteSource)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send A To Comm Port!")
                    End Try
                    ' The flag is reset after the Try block, so a failed write still releases it
                    ' for the next sender.
                    TimeDrive = False
                End If

                TString = "Set Surface Alarm Value Command From Hoistman"

                ' Each log file has its own Try block, so a failure on the main log does not stop
                ' the mirror copy. Each line holds the time, the value and then the action text.
                Try
                    PrintLine(FileHandle, TimeString & " " & SurfaceAlarm & " " & TString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try

                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & SurfaceAlarm & " " & TString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try

            Else
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets the tension alarm. The value must be at least 0.1, at most 9071 when TensionUnits is
    ''' "K" or 19999 otherwise, and strictly below TensionSD. To raise the alarm above the present
    ''' shutdown, the shutdown must be raised first.
    ''' </summary>
    Private Sub TenAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TenAlarm.Click

        Dim TempString As String
        Dim TString As String = ""

        GetInput.NewLabel.Text = "Set Tension Alarm"
        GetInput.PreviousValue.Text = TensionAlarm
        Dim Tensionmax As Integer
        If TensionUnits = "K" Then
            Tensionmax = 9071
            GetInput.Note.Text = "Range: 0.1 - 9071 AND < S/D"
        Else
            Tensionmax = 19999
            GetInput.Note.Text = "Range: 0.1 - 19999 AND < S/D"
        End If

        GetInput.ShowDialog()

        If UpdateData = True Then

            ' All three conditions must hold; a blank entry reads as 0 and fails the 0.1 floor.
            If Val(GetInput.NewValue.Text) >= 0.1 And Val(GetInput.NewValue.Text) <= Tensionmax And Val(GetInput.NewValue.Text) < TensionSD Then

                TensionAlarm = GetInput.NewValue.Text
                MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm

                ' The bar cannot take a value above its Maximum, so larger alarms pin it at the
                ' top. For example, an alarm of 5000 on a bar with Maximum 2000 shows 2000.
                If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
                    MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
                Else
                    MainMenu.TenAlarmBar.Value = Val(TensionAlarm)
                End If

                ' Kilograms are converted to pounds and rounded: 1000 kg × 2.2046226 = 2204.6226,
                ' which is sent as "M2205".
                If TensionUnits = "K" Then
                    TempString = Str(Math.Round(Val(TensionAlarm) * 2.2046226))
                Else
                    TempString = TensionAlarm
                End If

                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    WritePort = "M" & TempString.Trim
                    Dim myEncoding As New System.Text.ASCIIEncoding()
                    Dim byteSource As Byte() = myEncoding.GetBytes(WritePort & Chr(13))
                    Try
                        oCP.WriteToPort(byteSource)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send M To Comm Port!")
                    End Try
                    TimeDrive = False
                End If

                TString = "Set Tension Alarm Value Command From Hoistman"

                Try
                    PrintLine(FileHandle, TimeString & " " & TensionAlarm & " " & TString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try

                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & TensionAlarm & " " & TString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try


            Else
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If
    End Sub


    Private Sub AlarmButtons_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click

        Me.Close()

    End Sub


    ''' <summary>
    ''' Works like the tension alarm handler, with the same 0.1 floor and unit ceilings, but the
    ''' value must be strictly greater than TensionAlarm. Together the two checks keep the alarm
    ''' below the shutdown, whichever one is edited.
    ''' </summary>
    Private Sub TenSD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TenSD.Click

        Dim TempString As String
        Dim TString As String = ""

        GetInput.NewLabel.Text = "Set Tension S/D"
        GetInput.PreviousValue.Text = TensionSD
        Dim Tensionmax As Integer
        If TensionUnits = "K" Then
            Tensionmax = 9071
            GetInput.Note.Text = "Range: 0.1 - 9071 AND > Alarm"
        Else
            Tensionmax = 19999
            GetInput.Note.Text = "Range: 0.1 - 19999 AND > Alarm"
        End If

        GetInput.ShowDialog()


        If UpdateData = True Then

            ' An entry equal to TensionAlarm is rejected, because the check is strictly greater
            ' than.
            If Val(GetInput.NewValue.Text) >= 0.1 And Val(GetInput.NewValue.Text) <= Tensionmax And Val(GetInput.NewValue.Text) > TensionAlarm Then

                TensionSD = GetInput.NewValue.Text
                MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD

                If TensionUnits = "K" Then
                    ' For example, 4000 kg × 2.2046226 = 8818.4904, which rounds to 8818 and is
                    ' sent as "G8818".
                    TempString = Str(Math.Round(Val(TensionSD) * 2.2046226))
                Else
                    TempString = TensionSD
                End If

                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    WritePort = "G" & TempString.Trim
                    Dim myEncoding As New System.Text.ASCIIEncoding()
                    Dim byteSource As Byte() = myEncoding.GetBytes(WritePort & Chr(13))
                    Try
                        oCP.WriteToPort(byteSource)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send G To Comm Port!")
                    End Try
                    TimeDrive = False
                End If

                TString = "Set Tension Shutdown Value Command From Hoistman"

                Try
                    PrintLine(FileHandle, TimeString & " " & TensionSD & " " & TString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try

                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & TensionSD & " " & TString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try

            Else
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Only opens the AlarmVolume dialog modally; it sends nothing and logs nothing here.
    ''' </summary>
    Private Sub AlarmVolumeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmVolumeButton.Click

        AlarmVolume.ShowDialog()

    End Sub

    ''' <summary>
    ''' Asks for confirmation and sends a bare "n". Unlike the shutdown and shunt commands, it
    ''' writes no log entry.
    ''' </summary>
    Private Sub AlarmOffButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmOffButton.Click

        Respond.ResponseLabel.Text = "Would You Like To Turn Alarm Off ?"
        Respond.ShowDialog()

        If Response = True Then
            ' Response is cleared as soon as it has been read, so the next handler's check starts
            ' from False unless the Respond dialog sets it again.
            Response = False

            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                WritePort = "n"
                Dim myEncoding As New System.Text.ASCIIEncoding()
                Dim byteSource As Byte() = myEncoding.GetBytes(WritePort)
                Try
                    oCP.WriteToPort(byteSource)
                Catch ex As Exception
                    MessageBox.Show("Unable To Send n To Comm Port!")
                End Try
                TimeDrive = False
            End If

        End If

    End Sub


    ''' <summary>
    ''' Sets the differential tension shutdown: 0.1 to 907 in kilograms or 0.1 to 5000 otherwise.
    ''' The value must be strictly greater than DeltaTensionAlarm, and it is sent after the ")"
    ''' command character.
    ''' </summary>
    Private Sub DiffTensionSDAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiffTensionSDAlarm.Click

        Dim TempString As String
        Dim TString As String = ""

        GetInput.NewLabel.Text = "Set Diff Tension S/D"
        GetInput.PreviousValue.Text = DeltaTensionSD
        Dim Tensionmax As Integer
        If TensionUnits = "K" Then
            Tensionmax = 907
            GetInput.Note.Text = "Range: 0.1 - 907 AND > Alarm"
        Else
            Tensionmax = 5000
            GetInput.Note.Text = "Range: 0.1 - 5000 AND > Alarm"
        End If

        GetInput.ShowDialog()


        If UpdateData = True Then

            ' This cross-check pairs with the one in DiffTension_Click, which requires the alarm
            ' to be below this shutdown.
            If Val(GetInput.NewValue.Text) >= 0.1 And Val(GetInput.NewValue.Text) <= Tensionmax And Val(GetInput.NewValue.Text) > DeltaTensionAlarm Then

                DeltaTensionSD = GetInput.NewValue.Text
                MainMenu.DiffTensionSDLabel.Text = "Diff Tension Shutdown Alarm: " & DeltaTensionSD

                If TensionUnits = "K" Then
                    TempString = Str(Math.Round(Val(DeltaTensionSD) * 2.2046226))
                Else
                    TempString = DeltaTensionSD
                End If

                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    WritePort = ")" & TempString.Trim
                    Dim myEncoding As New System.Text.ASCIIEncoding()
                    Dim byteSource As Byte() = myEncoding.GetBytes(WritePort & Chr(13))
                    Try
                        oCP.WriteToPort(byteSource)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send ')' To Comm Port!")
                    End Try
                    TimeDrive = False
                End If

                TString = "Set Differential Tension Shutdown Value Command From Hoistman"

                Try
                    PrintLine(FileHandle, TimeString & " " & DeltaTensionSD & " " & TString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try

                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & DeltaTensionSD & " " & TString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try

            Else
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Sets the differential tension alarm: 0.1 to 907 in kilograms or 0.1 to 2000 otherwise. The
    ''' value must be strictly below DeltaTensionSD, and it is sent after the "(" command character.
    ''' </summary>
    Private Sub DiffTension_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiffTension.Click

        Dim TempString As String
        Dim TString As String = ""

        GetInput.NewLabel.Text = "Set Diff Tension Alarm"
        GetInput.PreviousValue.Text = DeltaTensionAlarm
        Dim Tensionmax As Integer
        If TensionUnits = "K" Then
            Tensionmax = 907
            GetInput.Note.Text = "Range: 0.1 - 907 AND < S/D"
        Else
            Tensionmax = 2000
            GetInput.Note.Text = "Range: 0.1 - 2000 AND < S/D"
        End If

        GetInput.ShowDialog()


        If UpdateData = True Then

            If Val(GetInput.NewValue.Text) >= 0.1 And Val(GetInput.NewValue.Text) <= Tensionmax And Val(GetInput.NewValue.Text) < DeltaTensionSD Then

                DeltaTensionAlarm = GetInput.NewValue.Text
                MainMenu.DiffTensionLabel.Text = "Diff Tension Alarm: " & DeltaTensionAlarm

                If TensionUnits = "K" Then
                    ' For example, 100 kg × 2.2046226 = 220.46226, which rounds to 220 and is sent
                    ' as "(220".
                    TempString = Str(Math.Round(Val(DeltaTensionAlarm) * 2.2046226))
                Else
                    TempString = DeltaTensionAlarm
                End If

                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    WritePort = "(" & TempString.Trim
                    Dim myEncoding As New System.Text.ASCIIEncoding()
                    Dim byteSource As Byte() = myEncoding.GetBytes(WritePort & Chr(13))
                    Try
                        oCP.WriteToPort(byteSource)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send '(' To Comm Port!")
                    End Try
                    TimeDrive = False
                End If

                TString = "Set Differential Tension Alarm Value Command From Hoistman"

                Try
                    PrintLine(FileHandle, TimeString & " " & DeltaTensionAlarm & " " & TString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try

                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & DeltaTensionAlarm & " " & TString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try

            Else
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If


    End Sub

    ''' <summary>
    ''' After confirmation, sends a bare "*"; no log line is written for this test.
    ''' </summary>
    Private Sub TestAlarmButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestAlarmButton.Click

        Respond.ResponseLabel.Text = "Would You Like To Test The Alarm?"
        Respond.ShowDialog()

        If Response = True Then
            Response = False

            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                WritePort = "*"
                Dim myEncoding As New System.Text.ASCIIEncoding()
                Dim byteSource As Byte() = myEncoding.GetBytes(WritePort)
                Try
                    oCP.WriteToPort(byteSource)
                Catch ex As Exception
                    MessageBox.Show("Unable To Send * To Comm Port!")
                End Try
                TimeDrive = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' After confirmation, sends a bare lowercase "r" and logs the action. The log line is written
    ''' even when TimeDrive was busy and nothing was sent.
    ''' </summary>
    Private Sub ReleaseShutdownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReleaseShutdownButton.Click

        Dim TString As String = ""

        Respond.ResponseLabel.Text = "Would You Like To Release The Shutdown?"
        Respond.ShowDialog()

        If Response = True Then
            Response = False

            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                WritePort = "r"
                Dim myEncoding As New System.Text.ASCIIEncoding()
                Dim byteSource As Byte() = myEncoding.GetBytes(WritePort)
                Try
                    oCP.WriteToPort(byteSource)
                Catch ex As Exception
                    MessageBox.Show("Unable To Send r To Comm Port!")
                End Try
                TimeDrive = False
            End If

            TString = "Release Shutdown Command From Hoistman"

            Try
                PrintLine(FileHandle, TimeString & " " & TString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            End Try

            Try
                PrintLine(MirrorLogFileHandle, TimeString & " " & TString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Sends uppercase "R", while the release handler above sends lowercase "r"; the case of the
    ''' letter decides which command the device receives.
    ''' </summary>
    Private Sub TestShutdownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestShutdownButton.Click

        Dim TString As String = ""

        Respond.ResponseLabel.Text = "Would You Like To Test The Shutdown?"
        Respond.ShowDialog()

        If Response = True Then
            Response = False

            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                WritePort = "R"
                Dim myEncoding As New System.Text.ASCIIEncoding()
                Dim byteSource As Byte() = myEncoding.GetBytes(WritePort)
                Try
                    oCP.WriteToPort(byteSource)
                Catch ex As Exception
                    MessageBox.Show("Unable To Send R To Comm Port!")
                End Try
                TimeDrive = False
            End If

            TString = "Test Shutdown Command From Hoistman"

            Try
                PrintLine(FileHandle, TimeString & " " & TString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            End Try

            Try
                PrintLine(MirrorLogFileHandle, TimeString & " " & TString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Toggles surface shutdown. It checks the current SurfaceShutdown state and asks about the
    ''' opposite one. On a yes it flips the flag, recolours the MainMenu label, and picks "J" to
    ''' disable or "K" to enable along with the matching log text. If the operator declines, nothing
    ''' changes.
    ''' </summary>
    Private Sub SurfaceShutdownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurfaceShutdownButton.Click

        Dim TString As String = ""

        If SurfaceShutdown = True Then
            Respond.ResponseLabel.Text = "Would You Like To Disable Surface Shutdown?"
            Respond.ShowDialog()
            If Response = True Then
                SurfaceShutdown = False
                MainMenu.SurfaceShutdownLabel.Text = "SURFACE SHUTDOWN DISABLED"
                MainMenu.SurfaceShutdownLabel.ForeColor = Color.Red
                WritePort = "J"
                TString = "Disable Surface Shutdown Command From Hoistman"
            End If
        Else
            Respond.ResponseLabel.Text = "Would You Like To Enable Surface Shutdown?"
            Respond.ShowDialog()
            If Response = True Then
                SurfaceShutdown = True
                MainMenu.SurfaceShutdownLabel.Text = "SURFACE SHUTDOWN ENABLED"
                MainMenu.SurfaceShutdownLabel.ForeColor = Color.Green
                WritePort = "K"
                TString = "Enable Surface Shutdown Command From Hoistman"
            End If
        End If

        ' The send and log steps run once for either branch, using the letter and text chosen
        ' above. Response is reset only here, after both branches have been decided.
        If Response = True Then
            Response = False


            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                Dim myEncoding As New System.Text.ASCIIEncoding()
                Dim byteSource As Byte() = myEncoding.GetBytes(WritePort)
                Try
                    oCP.WriteToPort(byteSource)
                Catch ex As Exception
                    ' The same message text is shown whether "J" or "K" was being sent.
                    MessageBox.Show("Unable To Send K To Comm Port!")
                End Try
                TimeDrive = False
            End If

            Try
                PrintLine(FileHandle, TimeString & " " & TString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            End Try

            Try
                PrintLine(MirrorLogFileHandle, TimeString & " " & TString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Sets the maximum depth alarm. The value must be strictly greater than SurfaceAlarm and at
    ''' most 9144 in metres or 30000 in feet, which is why the note gives the surface alarm as the
    ''' lower bound.
    ''' </summary>
    Private Sub MaxDepthAlarmButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxDepthAlarmButton.Click

        Dim TempString As String
        Dim TString As String = ""

        GetInput.NewLabel.Text = "Set Max Depth Alarm"
        GetInput.PreviousValue.Text = MaxDepthAlarm
        Dim Depthmax As Integer
        If DepthUnits = "M" Then
            Depthmax = 9144
            GetInput.Note.Text = "Range: Surface Alarm - 9144 Mt"
        Else
            Depthmax = 30000
            GetInput.Note.Text = "Range: Surface Alarm - 30000 Ft"
        End If

        GetInput.ShowDialog()

        If UpdateData = True Then

            ' An entry equal to the surface alarm is rejected, because the lower check is strictly
            ' greater than.
            If Val(GetInput.NewValue.Text) > Val(SurfaceAlarm) And Val(GetInput.NewValue.Text) <= Depthmax Then

                MaxDepthAlarm = GetInput.NewValue.Text

                MainMenu.MaxDepthAlarmLabel.Text = "Max Depth Alarm: " & MaxDepthAlarm

                If DepthUnits = "M" Then
                    ' Unlike the surface alarm, this conversion is not rounded, so Str keeps the
                    ' fraction. For example, 100 m gives 100 / 0.3048 = 328.0839895…, sent with
                    ' its decimal digits after "l".
                    TempString = Str(Val(MaxDepthAlarm) / 0.3048)
                Else
                    TempString = MaxDepthAlarm
                End If


                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    WritePort = "l" & TempString.Trim
                    Dim myEncoding As New System.Text.ASCIIEncoding()
                    Dim byteSource As Byte() = myEncoding.GetBytes(WritePort & Chr(13))
                    Try
                        oCP.WriteToPort(byteSource)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send l To Comm Port!")
                    End Try
                    TimeDrive = False
                End If

                TString = "Set Maximum Depth Alarm Value Command From Hoistman"

                Try
                    PrintLine(FileHandle, TimeString & " " & MaxDepthAlarm & " " & TString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try

                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & MaxDepthAlarm & " " & TString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                End Try

            Else
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If


    End Sub


    ''' <summary>
    ''' Stores the fixed well marker depth and rewrites the data file with all current display
    ''' settings. It sends no port command and writes no log line.
    ''' </summary>
    Private Sub MarkerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkerButton.Click

        GetInput.NewLabel.Text = "Fixed Well Marker Depth"
        GetInput.PreviousValue.Text = FixedWellMarkerDepth
        Dim Depthmax As Integer
        If DepthUnits = "M" Then
            Depthmax = 9144
            GetInput.Note.Text = "Range: 0 - 9144 Mt"
        Else
            Depthmax = 30000
            GetInput.Note.Text = "Range: 0 - 30000 Ft"
        End If

        GetInput.ShowDialog()


        If UpdateData = True Then

            ' A blank entry reads as 0 and passes this check.
            If Val(GetInput.NewValue.Text) >= 0 And Val(GetInput.NewValue.Text) <= Depthmax Then

                FixedWellMarkerDepth = GetInput.NewValue.Text

                'CREATE DATA FILE
                Try


                    ' FreeFile returns the next unused file number; OpenMode.Output replaces any
                    ' existing contents of DATFileName.
                    DATFileHandle = FreeFile()

                    FileOpen(DATFileHandle, DATFileName, OpenMode.Output)

                    ' Fields are written in a fixed order: bar scale, analog range, tension mode,
                    ' alarm volume slider, main slider, marker depth. Anything reading this file
                    ' must expect that order. Write puts each string in quotes, separated by
                    ' commas.
                    If SetTensionScale.BarScale0_2000.Checked = True Then

                        Write(DATFileHandle, "2000")

                    ElseIf SetTensionScale.BarScale0_5000.Checked = True Then

                        Write(DATFileHandle, "5000")

                    ElseIf SetTensionScale.BarScale0_10000.Checked = True Then

                        Write(DATFileHandle, "10000")

                    Else

                        ' Any bar scale other than the three options checked above is saved as
                        ' "20000".
                        Write(DATFileHandle, "20000")

                    End If

                    ' Only two analog ranges are stored: "500" if that option is checked,
                    ' otherwise "1000".
                    If SetTensionScale.AnalogButton0_500.Checked = True Then

                        Write(DATFileHandle, "500")

                    Else

                        Write(DATFileHandle, "1000")

                    End If

                    If SetTensionScale.IncrementalButton.Checked = True Then

                        Write(DATFileHandle, "Incremental")

                    Else

                        Write(DATFileHandle, "Differential")

                    End If

                    ' Slider values go through Str, which adds a leading space before a positive
                    ' number, so Trim is needed to keep the field clean.
                    Write(DATFileHandle, Str(AlarmVolume.AxSlider2.Value).Trim)


                    Write(DATFileHandle, Str(MainMenu.AxSlider1.Value).Trim)


                    Write(DATFileHandle, FixedWellMarkerDepth)

                Catch
                    MsgBox("Error Creating Hoistman Data File")
                Finally
                    ' Finally closes the file number whether or not one of the writes failed, so
                    ' the handle is not left open.
                    FileClose(DATFileHandle)
                End Try


            Else
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If


    End Sub

    ''' <summary>
    ''' After confirmation, sends a bare uppercase "F" and logs the action; the release handler
    ''' below uses lowercase "f".
    ''' </summary>
    Private Sub TestLoadCellShuntButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestLoadCellShuntButton.Click

        Dim TString As String = ""

        Respond.ResponseLabel.Text = "Would You Like To Test The Load Cell Shunt?"
        Respond.ShowDialog()

        If Response = True Then
            Response = False

            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                WritePort = "F"
                Dim myEncoding As New System.Text.ASCIIEncoding()
                Dim byteSource As Byte() = myEncoding.GetBytes(WritePort)
                Try
                    oCP.WriteToPort(byteSource)
                Catch ex As Exception
                    MessageBox.Show("Unable To Send F To Comm Port!")
                End Try
                TimeDrive = False
            End If

            TString = "Test Load Cell Shunt Command From Hoistman"

            Try
                PrintLine(FileHandle, TimeString & " " & TString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            End Try

            Try
                PrintLine(MirrorLogFileHandle, TimeString & " " & TString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            End Try

        End If
    End Sub

    ''' <summary>
    ''' After confirmation, sends a bare lowercase "f" and logs the action. As in the other command
    ''' handlers, the log line is written even if the send was skipped because TimeDrive was set.
    ''' </summary>
    Private Sub ReleaseLoadCellShuntButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReleaseLoadCellShuntButton.Click

        Dim TString As String = ""

        Respond.ResponseLabel.Text = "Would You Like To Release The Load Cell Shunt?"
        Respond.ShowDialog()

        If Response = True Then
            Response = False

            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                WritePort = "f"
                Dim myEncoding As New System.Text.ASCIIEncoding()
                Dim byteSource As Byte() = myEncoding.GetBytes(WritePort)
                Try
                    oCP.WriteToPort(byteSource)
                Catch ex As Exception
                    MessageBox.Show("Unable To Send f To Comm Port!")
                End Try
                TimeDrive = False
            End If

            TString = "Release Load Cell Shunt Command From Hoistman"

            Try
                PrintLine(FileHandle, TimeString & " " & TString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            End Try

            Try
                PrintLine(MirrorLogFileHandle, TimeString & " " & TString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            End Try

        End If

    End Sub
End Class
