''' <summary>
''' Keeps the line-size radio buttons on this form in step with the matching buttons on SetLineSize,
''' and sends the chosen size to the acquisition board through the serial object oCP. Each
''' CheckedChanged handler records LineSizeIndex and mirrors the choice onto SetLineSize while
''' ProgramStart is raised. Then, if TimeDrive is False, it sends an "N" command carrying the index,
''' drains and clears the port, and polls the board with GetParameters, retrying each value up to
''' RETRYDEFINE times. The fixed sizes read only the tension alarm and shutdown values, then set a
''' constant SheaveFactor and a WheelSize that depends on DepthUnits. The Other size first loads
''' defaults from the per-index arrays, then asks the board for several more line properties and
''' logs every value to both log files. WritePort, Parameter and Retry are class-level scratch
''' fields that every handler reuses, and each handler resets them before use.
''' </summary>
Public Class LineSizeForm3K
    ''' <summary>
    ''' Command text for the board, set in each handler to "N" followed by the line-size index and
    ''' sent with a trailing carriage return.
    ''' </summary>
    Dim WritePort As String
    ''' <summary>
    ''' Latest reply from GetParameters. The string "-1" is treated as a failed read and keeps the
    ''' retry loops going; any other text is taken as the board's answer.
    ''' </summary>
    Dim Parameter As String = ""

    ''' <summary>
    ''' Attempt counter for the retry loops. It is reset to 0 before every loop, so failures on one
    ''' parameter never use up the attempts of the next.
    ''' </summary>
    Dim Retry As Integer = 0
    ''' <summary>
    ''' Upper bound on attempts per parameter. Because each loop is Do...Loop While, the first
    ''' request always runs, and a parameter that keeps returning "-1" is asked six times before the
    ''' previous value is left in place.
    ''' </summary>
    Dim RETRYDEFINE As Integer = 6

    ''' <summary>
    ''' Button7_32 maps to LineSizeIndex 0 and board command N0. CheckedChanged fires both when a
    ''' button gains and when it loses its check, so the Checked test below limits the work to the
    ''' newly selected button.
    ''' </summary>
    Private Sub Button7_32_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7_32.CheckedChanged
        ' ProgramStart True means the change came from code rather than the user, for example the
        ' other form mirroring its selection. In that case the handler does nothing, which stops
        ' the selection from echoing back and re-sending commands.
        If ProgramStart = False Then
            ' The state is read through SetLineSize3K, and only a check (not an uncheck)
            ' continues.
            If SetLineSize3K.Button7_32.Checked = True Then
                LineSizeIndex = 0
                ' ProgramStart is raised around the assignment so that SetLineSize's own handler
                ' ignores this programmatic check. It is lowered right after so that later user
                ' clicks are handled normally.
                ProgramStart = True
                SetLineSize.Button7_32.Checked = True
                ProgramStart = False
                ' The serial exchange runs only while TimeDrive is False, and TimeDrive stays True
                ' until all reads finish. When it is already True, only LineSizeIndex and the
                ' SetLineSize button change here; SheaveFactor and WheelSize are not touched.
                If TimeDrive = False Then
                    TimeDrive = True
                    ' Both buffers are emptied first so that leftover bytes from an earlier
                    ' exchange are not mistaken for the reply to this command.
                    oCP.ClearBothBuffers()
                    WritePort = "N0"
                    Dim encoding As New System.Text.ASCIIEncoding()
                    ' For example, "N0" plus vbCr encodes to three ASCII bytes: 'N', '0' and 13.
                    Dim theBytes As Byte() = encoding.GetBytes(WritePort + vbCr)
                    ' A failed write only shows a message. The handler still drains the port and
                    ' queries the board afterwards.
                    Try
                        oCP.WriteToPort(theBytes)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send N0 To Comm Port!")
                    End Try
                    Try
                        ' Reads one byte at a time until Read returns -1, which discards whatever
                        ' the board sent back for the N command. Any exception simply ends the
                        ' draining.
                        While oCP.Read(1) <> -1
                        End While
                    Catch ex As Exception

                    End Try
                    ' A second clear leaves the buffers empty, so each parameter query starts with
                    ' a clean reply.
                    oCP.ClearBothBuffers()
                    'Get Parameters
                    'Tension Alarm
                    Retry = 0
                    Do
                        ' "CC" requests the tension alarm, with 5 as the second argument. A return
                        ' of "-1" is treated as no valid answer and causes a retry.
                        Parameter = GetParameters("CC", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                ' When TensionUnits is "K", the value is converted from pounds
                                ' with 0.4535924 and rounded. For example, "5000" gives 2267.962,
                                ' which rounds to 2268, and Str turns that into " 2268" with a
                                ' leading sign space. Otherwise the board's text is stored
                                ' unchanged.
                                TensionAlarm = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionAlarm = Parameter
                            End If
                            ' The label changes only on a successful read. After six failures,
                            ' both TensionAlarm and the label keep their previous values.
                            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    'Tension Shutdown
                    Retry = 0
                    Do
                        ' "CP" reads the tension shutdown value with the same "-1" retry rule,
                        ' attempt limit and kilogram conversion as the alarm.
                        Parameter = GetParameters("CP", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                TensionSD = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionSD = Parameter
                            End If
                            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    ' SheaveFactor is fixed for this button. WheelSize has one value when
                    ' DepthUnits is "F" and another for any other DepthUnits value.
                    SheaveFactor = "1.38"
                    If DepthUnits = "F" Then
                        WheelSize = "2.017"
                    Else
                        WheelSize = ".6148"
                    End If
                    ' Releasing TimeDrive allows the next selection to talk to the board. It is
                    ' reached only after both retry loops have ended, whether they succeeded or
                    ' ran out of attempts.
                    TimeDrive = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Button1_4 uses LineSizeIndex 4 and command N4. It mirrors the selection onto
    ''' SetLineSize.Button7_16, not onto a button with its own name.
    ''' </summary>
    Private Sub Button1_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1_4.CheckedChanged
        If ProgramStart = False Then
            If SetLineSize3K.Button1_4.Checked = True Then
                LineSizeIndex = 4
                ProgramStart = True
                SetLineSize.Button7_16.Checked = True
                ProgramStart = False
                If TimeDrive = False Then
                    TimeDrive = True
                    ' Follows the same clear, send, drain and clear sequence as the Button7_32
                    ' handler; only the command text differs.
                    oCP.ClearBothBuffers()
                    WritePort = "N4"
                    Dim encoding As New System.Text.ASCIIEncoding()
                    Dim theBytes As Byte() = encoding.GetBytes(WritePort + vbCr)
                    Try
                        oCP.WriteToPort(theBytes)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send N4 To Comm Port!")
                    End Try
                    Try
                        While oCP.Read(1) <> -1
                        End While
                    Catch ex As Exception

                    End Try
                    oCP.ClearBothBuffers()
                    'Get Parameters
                    'Tension Alarm
                    Retry = 0
                    Do
                        ' The tension alarm and shutdown reads here behave exactly as in the
                        ' Button7_32 handler: convert when TensionUnits is "K", and retry on "-1".
                        Parameter = GetParameters("CC", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                TensionAlarm = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionAlarm = Parameter
                            End If
                            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    'Tension Shutdown
                    Retry = 0
                    Do
                        Parameter = GetParameters("CP", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                TensionSD = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionSD = Parameter
                            End If
                            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    ' The sheave factor and wheel sizes for index 4; the WheelSize choice again
                    ' follows DepthUnits "F" or otherwise.
                    SheaveFactor = "1.22"
                    If DepthUnits = "F" Then
                        WheelSize = "2.021"
                    Else
                        WheelSize = ".6160"
                    End If
                    TimeDrive = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Button9_32 maps to LineSizeIndex 1 and command N1, and mirrors onto SetLineSize.Button9_32.
    ''' </summary>
    Private Sub Button9_32_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9_32.CheckedChanged
        If ProgramStart = False Then
            If SetLineSize3K.Button9_32.Checked = True Then
                LineSizeIndex = 1
                ProgramStart = True
                SetLineSize.Button9_32.Checked = True
                ProgramStart = False
                If TimeDrive = False Then
                    TimeDrive = True
                    ' The same serial sequence as the other fixed sizes, carrying index 1.
                    oCP.ClearBothBuffers()
                    WritePort = "N1"
                    Dim encoding As New System.Text.ASCIIEncoding()
                    Dim theBytes As Byte() = encoding.GetBytes(WritePort + vbCr)
                    Try
                        oCP.WriteToPort(theBytes)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send N1 To Comm Port!")
                    End Try
                    Try
                        While oCP.Read(1) <> -1
                        End While
                    Catch ex As Exception

                    End Try
                    oCP.ClearBothBuffers()
                    'Get Parameters
                    'Tension Alarm
                    Retry = 0
                    Do
                        Parameter = GetParameters("CC", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                TensionAlarm = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionAlarm = Parameter
                            End If
                            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    'Tension Shutdown
                    Retry = 0
                    Do
                        Parameter = GetParameters("CP", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                TensionSD = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionSD = Parameter
                            End If
                            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    ' The constants for index 1. These are set only inside the TimeDrive block, so
                    ' a selection made while TimeDrive is True leaves the previous values.
                    SheaveFactor = "1.08"
                    If DepthUnits = "F" Then
                        WheelSize = "2.025"
                    Else
                        WheelSize = ".6172"
                    End If
                    TimeDrive = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Button5_16 maps to LineSizeIndex 2 and command N2, and mirrors onto SetLineSize.Button5_16.
    ''' </summary>
    Private Sub Button5_16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5_16.CheckedChanged
        If ProgramStart = False Then
            If SetLineSize3K.Button5_16.Checked = True Then
                LineSizeIndex = 2
                ProgramStart = True
                SetLineSize.Button5_16.Checked = True
                ProgramStart = False
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    WritePort = "N2"
                    Dim encoding As New System.Text.ASCIIEncoding()
                    Dim theBytes As Byte() = encoding.GetBytes(WritePort + vbCr)
                    Try
                        oCP.WriteToPort(theBytes)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send N2 To Comm Port!")
                    End Try
                    Try
                        While oCP.Read(1) <> -1
                        End While
                    Catch ex As Exception

                    End Try
                    oCP.ClearBothBuffers()
                    'Get Parameters
                    'Tension Alarm
                    Retry = 0
                    Do
                        ' As in the other fixed-size handlers, only the tension alarm and tension
                        ' shutdown are read from the board.
                        Parameter = GetParameters("CC", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                TensionAlarm = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionAlarm = Parameter
                            End If
                            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    'Tension Shutdown
                    Retry = 0
                    Do
                        Parameter = GetParameters("CP", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                TensionSD = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionSD = Parameter
                            End If
                            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    ' The constants for index 2, including SheaveFactor "1.0".
                    SheaveFactor = "1.0"
                    If DepthUnits = "F" Then
                        WheelSize = "2.028"
                    Else
                        WheelSize = ".6181"
                    End If
                    TimeDrive = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Button3_8 maps to LineSizeIndex 3 and command N3, and mirrors onto SetLineSize.Button3_8.
    ''' </summary>
    Private Sub Button3_8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3_8.CheckedChanged
        If ProgramStart = False Then
            If SetLineSize3K.Button3_8.Checked = True Then
                LineSizeIndex = 3
                ProgramStart = True
                SetLineSize.Button3_8.Checked = True
                ProgramStart = False
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    WritePort = "N3"
                    Dim encoding As New System.Text.ASCIIEncoding()
                    Dim theBytes As Byte() = encoding.GetBytes(WritePort + vbCr)
                    Try
                        oCP.WriteToPort(theBytes)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send N3 To Comm Port!")
                    End Try
                    Try
                        While oCP.Read(1) <> -1
                        End While
                    Catch ex As Exception

                    End Try
                    oCP.ClearBothBuffers()
                    'Get Parameters
                    'Tension Alarm
                    Retry = 0
                    Do
                        Parameter = GetParameters("CC", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                TensionAlarm = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionAlarm = Parameter
                            End If
                            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    'Tension Shutdown
                    Retry = 0
                    Do
                        Parameter = GetParameters("CP", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                TensionSD = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionSD = Parameter
                            End If
                            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    ' The constants for index 3. Like every fixed-size handler, it writes neither
                    ' LineOther nor the weight, volume or stretch values.
                    SheaveFactor = "0.85"
                    If DepthUnits = "F" Then
                        WheelSize = "2.036"
                    Else
                        WheelSize = ".6206"
                    End If
                    TimeDrive = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Closing this form does not undo anything. The selection mirrored to SetLineSize and the
    ''' command already sent to the board stay in effect.
    ''' </summary>
    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Other size differs from the fixed sizes in four ways. It uses index 8, sets LineOther,
    ''' preloads every line property from the per-index arrays, and reads more values from the board
    ''' with logging. It also acts when the button is cleared.
    ''' </summary>
    Private Sub ButtonOther_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOther.CheckedChanged
        ' Holds the text of each log entry and is reused for every message below.
        Dim Message As String = ""
        If ProgramStart = False Then
            ' When this button loses its check (and ProgramStart is False), control goes to the
            ' Else branch at the end instead of returning.
            If SetLineSize3K.ButtonOther.Checked = True Then
                ProgramStart = True
                SetLineSize.ButtonOther.Checked = True
                ProgramStart = False
                ' Index 8 picks the Other slot in every per-size array read below, so each of
                ' those arrays must have at least nine entries.
                LineSizeIndex = 8
                LineOther = True
                ' These array values are defaults. They remain if TimeDrive is True or if the
                ' board never answers a query, and each successful read below replaces one of
                ' them.
                TensionAlarm = TenAlarmArray(LineSizeIndex)
                MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                TensionSD = TenSDArray(LineSizeIndex)
                MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                LineWeight = LineWeightArray(LineSizeIndex)
                LineVolume = LineVolumeArray(LineSizeIndex)
                StretchCoef = StretchCoefArray(LineSizeIndex)
                ' SheaveFactor and SheaveFactorDeepGroove come from the arrays here, unlike the
                ' fixed sizes, which assign literal strings.
                SheaveFactor = LineFacArray(LineSizeIndex)
                SheaveFactorDeepGroove = LineFacDeepGrooveArray(LineSizeIndex)
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    ' N8 tells the board the Other size was chosen, using the same send, drain and
                    ' clear sequence as the fixed sizes.
                    WritePort = "N8"
                    Dim encoding As New System.Text.ASCIIEncoding()
                    Dim theBytes As Byte() = encoding.GetBytes(WritePort + vbCr)
                    Try
                        oCP.WriteToPort(theBytes)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send N8 To Comm Port!")
                    End Try
                    Try
                        While oCP.Read(1) <> -1
                        End While
                    Catch ex As Exception

                    End Try
                    oCP.ClearBothBuffers()
                    ' The command is logged before any parameter is read, so the log shows the
                    ' selection even if every query fails.
                    Message = "Set Line Size OTHER Command From Hoistman"
                    Try

                        ' Each log entry is written to FileHandle and then to MirrorLogFileHandle.
                        ' A failure on one file only shows a box and stops neither the other write
                        ' nor the board queries.
                        PrintLine(FileHandle, TimeString & " " & Message)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try

                        PrintLine(MirrorLogFileHandle, TimeString & " " & Message)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    'Get Parameters
                    'Tension Alarm
                    Retry = 0
                    Do
                        Parameter = GetParameters("CC", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                TensionAlarm = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionAlarm = Parameter
                            End If
                            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                            ' The bar's Value is pinned at Maximum when the alarm exceeds it. For
                            ' example, an alarm of " 2268" with a Maximum of 2000 sets Value to
                            ' 2000. Val accepts the leading space that Str adds.
                            If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
                                MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
                            Else
                                MainMenu.TenAlarmBar.Value = CInt(Val(TensionAlarm))
                            End If
                            ' Only successful reads are logged. Failed attempts leave no trace in
                            ' either log file.
                            Message = "New Tension Alarm Value From Acquisition"
                            Try

                                ' Each value entry has the form time, value, message, separated by
                                ' single spaces.
                                PrintLine(FileHandle, TimeString & " " & TensionAlarm & " " & Message)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try

                                PrintLine(MirrorLogFileHandle, TimeString & " " & TensionAlarm & " " & Message)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    'Tension Shutdown
                    Retry = 0
                    Do
                        Parameter = GetParameters("CP", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                TensionSD = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionSD = Parameter
                            End If
                            ' The shutdown value updates only its label; unlike the alarm, it has
                            ' no bar to adjust.
                            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                            Message = "New Tension Shutdown Value From Acquisition"
                            Try

                                PrintLine(FileHandle, TimeString & " " & TensionSD & " " & Message)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try

                                PrintLine(MirrorLogFileHandle, TimeString & " " & TensionSD & " " & Message)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    ' Sheave factor read. "CA" uses 4 as the second argument, and the answer is
                    ' stored as returned, with no unit conversion.
                    Retry = 0
                    Do
                        Parameter = GetParameters("CA", 4)
                        If Parameter <> "-1" Then
                            SheaveFactor = Parameter
                            Message = "New Sheave Factor From Acquisition"
                            Try

                                PrintLine(FileHandle, TimeString & " " & SheaveFactor & " " & Message)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try

                                PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactor & " " & Message)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    'Line Weight
                    Retry = 0
                    Do
                        ' "CY" returns the line weight. The unit chosen decides both the stored
                        ' value and which log message is written.
                        Parameter = GetParameters("CY", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                ' For "K", the value is converted and formatted with ".00", which
                                ' has no leading zero. For example, "1.23" gives 0.5579..., which
                                ' is stored as ".56".
                                LineWeight = Format(Val(Parameter) * 0.4535924, ".00")
                                Message = "Line Weight In Kilograms/KFt From Acquisition Board"
                                Try

                                    PrintLine(FileHandle, TimeString & " " & LineWeight & " " & Message)
                                Catch
                                    MsgBox("Error Appending To Hoistman Log File")
                                Finally
                                End Try
                                Try

                                    PrintLine(MirrorLogFileHandle, TimeString & " " & LineWeight & " " & Message)
                                Catch
                                    MsgBox("Error Appending To Hoistman Log File")
                                Finally
                                End Try
                            Else
                                ' In any other unit, the board's text is stored unchanged and
                                ' logged as pounds per KFt.
                                LineWeight = Parameter
                                Message = "line Weight In Pounds/KFt From Acquisition Board"
                                Try

                                    PrintLine(FileHandle, TimeString & " " & LineWeight & " " & Message)
                                Catch
                                    MsgBox("Error Appending To Hoistman Log File")
                                Finally
                                End Try
                                Try

                                    PrintLine(MirrorLogFileHandle, TimeString & " " & LineWeight & " " & Message)
                                Catch
                                    MsgBox("Error Appending To Hoistman Log File")
                                Finally
                                End Try
                            End If
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    'Line Vol
                    Retry = 0
                    Do
                        ' "CZ" returns the line volume with 6 as the second argument. It is stored
                        ' raw, regardless of TensionUnits.
                        Parameter = GetParameters("CZ", 6)
                        If Parameter <> "-1" Then
                            LineVolume = Parameter
                            Message = "Line Volume In Gals/KFt From Acquisition Board"
                            Try

                                PrintLine(FileHandle, TimeString & " " & LineVolume & " " & Message)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try

                                PrintLine(MirrorLogFileHandle, TimeString & " " & LineVolume & " " & Message)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    'Stretch Coef
                    Retry = 0
                    Do
                        ' "C`" returns the stretch coefficient with 6 as the second argument,
                        ' stored raw like the volume.
                        Parameter = GetParameters("C`", 6)
                        If Parameter <> "-1" Then
                            StretchCoef = Parameter
                            Message = "Cable Stretch Coefficient In Ft/KFt/KLbs From Acquisition Board"
                            Try

                                PrintLine(FileHandle, TimeString & " " & StretchCoef & " " & Message)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try

                                PrintLine(MirrorLogFileHandle, TimeString & " " & StretchCoef & " " & Message)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"

                    Retry = 0
                    Do
                        ' "Ca" differs from the sheave-factor command "CA" only in letter case,
                        ' and its answer goes to SheaveFactorDeepGroove instead.
                        Parameter = GetParameters("Ca", 4)
                        If Parameter <> "-1" Then
                            SheaveFactorDeepGroove = Parameter
                            Message = "Hi Tension Wheel Factor From Acquisition Board"
                            Try

                                PrintLine(FileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & Message)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try

                                PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & Message)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If
                        Retry = Retry + 1
                    Loop While Retry <> RETRYDEFINE And Parameter = "-1"
                    ' TimeDrive is released only after all six parameter loops have finished, so a
                    ' slow or silent board holds it for up to six attempts per parameter.
                    TimeDrive = False
                End If
            Else
                ' Runs on the uncheck event. It clears LineOther and resets WheelSize to a
                ' DepthUnits-based default, while the other line properties keep whatever values
                ' they last held.
                LineOther = False
                If DepthUnits = "F" Then
                    WheelSize = "2.0000"
                Else
                    WheelSize = ".6096"
                End If
            End If
        End If
    End Sub
End Class
