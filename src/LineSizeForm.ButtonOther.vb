' Handles the operator choosing the "other" line size and toggling the deep-grooved wheel setting,
' keeping shared state, on-screen labels, the serial acquisition link and two log files in step.
' Choosing the other line size first loads defaults from slot 8 of the per-line arrays. Then, if
' the port is free, it sends N8 and asks for seven values one at a time, each in its own retry
' loop that overwrites a default only when a read succeeds. TimeDrive acts as a claim on the port:
' it is set before each exchange and cleared afterward, and the exchange is skipped when it is
' already set. The grooved-wheel button confirms through the Respond dialog, flips GroovedWheel,
' sends a one-letter command and logs it.
Partial Public Class LineSizeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every check change of this form's ButtonOther, but the branch taken depends on the
    ''' ButtonOther of the SetLineSize instance. Checking it selects line slot 8 and refreshes the
    ''' values from the acquisition board. Unchecking it only clears LineOther and resets WheelSize.
    ''' </summary>
    Private Sub ButtonOther_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOther.CheckedChanged

        'If the program is starting it should not execute the acquire statement below or it will
        'try to send location 8 to the indicators before the tension 0 transmit flag has been
        'disabled by the program.
        Dim LogString As String = ""

        ' Nothing runs while ProgramStart is True, so the check mirrored into SetLineSize3K below
        ' does not start a second acquisition.
        If ProgramStart = False Then
            If SetLineSize.ButtonOther.Checked Then
                ProgramStart = True      'must be outside of the timedrive statement so the
                SetLineSize3K.ButtonOther.Checked = True
                ProgramStart = False     'is not retriggered after the line is retrieved from
                'parameter 8. Note that the program start variable
                'is tested in the buttonx_checkchanged subroutine
                LineSizeIndex = 8
                LineOther = True
                ' Slot 8 of each array supplies the starting values, so the labels and variables
                ' hold usable numbers even if every read below fails.
                TensionAlarm = TenAlarmArray(LineSizeIndex)
                MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                TensionSD = TenSDArray(LineSizeIndex)
                MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                LineWeight = LineWeightArray(LineSizeIndex)
                LineVolume = LineVolumeArray(LineSizeIndex)
                StretchCoef = StretchCoefArray(LineSizeIndex)
                SheaveFactor = LineFacArray(LineSizeIndex)
                SheaveFactorDeepGroove = LineFacDeepGrooveArray(LineSizeIndex)

                ' When another routine already holds the port, the whole exchange is skipped and
                ' only the array defaults set above remain in force.
                If TimeDrive = False Then
                    TimeDrive = True
                    ' Buffers are emptied before sending so stale bytes are not taken as part of
                    ' the N8 reply.
                    oCP.ClearBothBuffers()
                    WritePort = "N8"
                    Dim enc As New System.Text.ASCIIEncoding()
                    ' This command is terminated with a carriage return, unlike the one-letter
                    ' wheel command further down.
                    Dim someBytes As [Byte]() = enc.GetBytes(WritePort & vbCr)
                    Try
                        oCP.WriteToPort(someBytes)
                    Catch objException As Exception
                        MessageBox.Show("Unable To Send N8 To Comm Port!")
                    End Try
                    Try
                        ' Reads and discards single bytes until Read returns -1; an exception also
                        ' ends the drain and is ignored.
                        While oCP.Read(1) <> -1
                        End While
                    Catch e3 As Exception
                    End Try

                    ' A second clear drops anything that arrived after the drain, so the first
                    ' GetParameters call starts with an empty buffer.
                    oCP.ClearBothBuffers()      'get rid of N8 response string(s)

                    LogString = "Set Line Size OTHER Command From Hoistman"
                    Try
                        ' Each log entry goes to the main file and the mirror file in separate Try
                        ' blocks, so a failed write to one does not stop the other.
                        PrintLine(FileHandle, (TimeString & " " & LogString))
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, (TimeString & " " & LogString))
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    ' Each of the seven reads follows the same pattern: reset Retry, call
                    ' GetParameters, and accept the value only when the result is not "-1".
                    Retry = 0
                    Do
                        Parameter = GetParameters("CC", 5)

                        If Parameter <> "-1" Then       'Note that if the retry fails to get a value,
                            'the "Old" values in the arrays above will be used.
                            If TensionUnits = "K" Then
                                ' In kilogram mode the value is multiplied by the
                                ' pound-to-kilogram factor and rounded. For example, "1000" gives
                                ' 453.5924, which rounds to 454, and Str renders that as " 454"
                                ' with a leading space for the sign.
                                TensionAlarm = Str(System.Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionAlarm = Parameter
                            End If
                            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                            ' The alarm bar cannot show more than its Maximum, so larger values
                            ' are pinned there while the label still shows the full number.
                            If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
                                MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
                            Else
                                MainMenu.TenAlarmBar.Value = CInt(Val(TensionAlarm))
                            End If

                            LogString = "New Tension Alarm Value From Acquisition"
                            Try
                                PrintLine(FileHandle, (TimeString & " " & TensionAlarm & " " & LogString))
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try
                                PrintLine(MirrorLogFileHandle, (TimeString & " " & TensionAlarm & " " & LogString))
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If

                        ' The loop ends on the first good reading or once Retry reaches
                        ' RETRYDEFINE, whichever comes first.
                        Retry = Retry + 1
                    Loop Until Retry = RETRYDEFINE OrElse (Parameter <> "-1")

                    '******************************************************************************

                    Retry = 0
                    Do
                        ' Same retry pattern as the tension alarm, but the result goes into
                        ' TensionSD and only its label is updated, with no bar.
                        Parameter = GetParameters("CP", 5)

                        If Parameter <> "-1" Then       'Note that if the retry fails to get a value,
                            'the "Old" values in the arrays above will be used.
                            If TensionUnits = "K" Then
                                ' Same pound-to-kilogram rounding as the tension alarm above.
                                TensionSD = Str(System.Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionSD = Parameter
                            End If
                            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD

                            LogString = "New Tension Shutdown Value From Acquisition"
                            Try
                                PrintLine(FileHandle, (TimeString & " " & TensionSD & " " & LogString))
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try
                                PrintLine(MirrorLogFileHandle, (TimeString & " " & TensionSD & " " & LogString))
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If

                        Retry = Retry + 1
                    Loop Until Retry = RETRYDEFINE OrElse (Parameter <> "-1")

                    '********************************************************************
                    'get the sheave factor
                    Retry = 0
                    Do
                        ' The sheave factor is stored exactly as received, with no unit
                        ' conversion.
                        Parameter = GetParameters("CA", 4)

                        If Parameter <> "-1" Then       'Note that if the retry fails to get a value,
                            'the "Old" values in the arrays above will be used.
                            SheaveFactor = Parameter
                            LogString = "New Sheave Factor From Acquisition"
                            Try
                                PrintLine(FileHandle, (TimeString & " " & SheaveFactor & " " & LogString))
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try
                                PrintLine(MirrorLogFileHandle, (TimeString & " " & SheaveFactor & " " & LogString))
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If

                        Retry = Retry + 1
                    Loop Until Retry = RETRYDEFINE OrElse (Parameter <> "-1")
                    '*****************************************************************
                    Retry = 0
                    Do
                        Parameter = GetParameters("CY", 5)

                        If Parameter <> "-1" Then       'Note that if the retry fails to get a value,
                            'the "Old" values in the arrays above will be used.
                            If TensionUnits = "K" Then
                                ' In kilogram mode the weight is converted and kept to two
                                ' decimals rather than rounded to a whole number. For example,
                                ' "100" gives 45.35924, which is formatted as "45.36".
                                LineWeight = Format(Val(Parameter) * 0.4535924, ".00")
                                LogString = "Line Weight In Kilograms/KFt From Acquisition Board"
                                Try
                                    PrintLine(FileHandle, (TimeString & " " & LineWeight & " " & LogString))
                                Catch
                                    MsgBox("Error Appending To Hoistman Log File")
                                Finally
                                End Try
                                Try
                                    PrintLine(MirrorLogFileHandle, (TimeString & " " & LineWeight & " " & LogString))
                                Catch
                                    MsgBox("Error Appending To Hoistman Log File")
                                Finally
                                End Try
                            Else
                                ' In pound mode the received string is stored unchanged.
                                LineWeight = Parameter
                                LogString = "line Weight In Pounds/KFt From Acquisition Board"
                                Try
                                    PrintLine(FileHandle, (TimeString & " " & LineWeight & " " & LogString))
                                Catch
                                    MsgBox("Error Appending To Hoistman Log File")
                                Finally
                                End Try
                                Try
                                    PrintLine(MirrorLogFileHandle, (TimeString & " " & LineWeight & " " & LogString))
                                Catch
                                    MsgBox("Error Appending To Hoistman Log File")
                                Finally
                                End Try
                            End If
                        End If

                        Retry = Retry + 1
                    Loop Until Retry = RETRYDEFINE OrElse (Parameter <> "-1")

                    '*********************************************************
                    Retry = 0
                    Do
                        Parameter = GetParameters("CZ", 6)

                        If Parameter <> "-1" Then       'Note that if the retry fails to get a value,
                            'the "Old" values in the arrays above will be used.
                            LineVolume = Parameter
                            LogString = "Line Volume In Gals/KFt From Acquisition Board"
                            Try
                                PrintLine(FileHandle, (TimeString & " " & LineVolume & " " & LogString))
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try
                                PrintLine(MirrorLogFileHandle, (TimeString & " " & LineVolume & " " & LogString))
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If

                        Retry = Retry + 1
                    Loop Until Retry = RETRYDEFINE OrElse (Parameter <> "-1")

                    '********************************************************************
                    Retry = 0
                    Do
                        ' The stretch coefficient is requested with the command string "C`" and
                        ' stored unchanged.
                        Parameter = GetParameters("C`", 6)

                        If Parameter <> "-1" Then       'Note that if the retry fails to get a value,
                            'the "Old" values in the arrays above will be used.
                            StretchCoef = Parameter
                            LogString = "Cable Stretch Coefficient In Ft/KFt/KLbs From Acquisition Board"
                            Try
                                PrintLine(FileHandle, (TimeString & " " & StretchCoef & " " & LogString))
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try
                                PrintLine(MirrorLogFileHandle, (TimeString & " " & StretchCoef & " " & LogString))
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If

                        Retry = Retry + 1
                    Loop Until Retry = RETRYDEFINE OrElse (Parameter <> "-1")

                    '*****************************************************************
                    'get the sheave factor deep groove

                    Retry = 0
                    Do
                        ' The deep-groove sheave factor uses the lowercase "Ca" request, separate
                        ' from the "CA" request for the normal sheave factor above.
                        Parameter = GetParameters("Ca", 4)

                        If Parameter <> "-1" Then       'Note that if the retry fails to get a value,
                            'the "Old" values in the arrays above will be used.
                            SheaveFactorDeepGroove = Parameter
                            LogString = "Hi Tension Wheel Factor From Acquisition Board"
                            Try
                                PrintLine(FileHandle, (TimeString & " " & SheaveFactorDeepGroove & " " & LogString))
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try
                                PrintLine(MirrorLogFileHandle, (TimeString & " " & SheaveFactorDeepGroove & " " & LogString))
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If

                        Retry = Retry + 1
                    Loop Until Retry = RETRYDEFINE OrElse (Parameter <> "-1")

                    '*****************************************************************
                    TimeDrive = False
                End If
            Else
                ' When the other size is deselected, WheelSize goes back to the same length in the
                ' active depth units: 2.0000 in feet, or .6096 in meters, since 2 ft equals 0.6096
                ' m.
                LineOther = False
                If DepthUnits = "F" Then
                    WheelSize = "2.0000"
                Else
                    WheelSize = ".6096"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The text colour follows the GroovedWheel flag rather than the text itself: green when the
    ''' flag is True, red otherwise, with the background beige either way.
    ''' </summary>
    Private Sub GroovedWheelTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroovedWheelTextBox.TextChanged

        If GroovedWheel = True Then
            GroovedWheelTextBox.BackColor = Color.Beige
            GroovedWheelTextBox.ForeColor = Color.Green
        Else
            GroovedWheelTextBox.BackColor = Color.Beige
            GroovedWheelTextBox.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Toggles GroovedWheel only after the operator confirms in the Respond dialog, which reports
    ''' the answer through the shared Response variable. A "no" leaves the flag, the controls and
    ''' the port untouched.
    ''' </summary>
    Private Sub GroovedWheelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroovedWheelButton.Click

        Dim LogString As String = ""

        If GroovedWheel = True Then
            ' Because the flag is currently True, confirming here switches to a standard wheel.
            Respond.ResponseLabel.Text = "Are You Sure That You Do Not Have A Deep Grooved Wheel?"
            Respond.ShowDialog()
            If Response = True Then
                ' The text is set after the flag, so the TextChanged handler colours it for the
                ' new state (NO shows red).
                GroovedWheel = False
                GroovedWheelTextBox.Text = "NO"
                ' "V" is the one-letter command sent for a standard wheel.
                WritePort = "V"
                LogString = "NO Deep Groove Wheel Command From Hoistman"
                ' Only the sheave button that matches the current wheel type is left enabled on
                ' TensionSettings.
                TensionSettings.SheaveButton.Enabled = True
                TensionSettings.SheaveHiButton.Enabled = False
            End If
        Else
            Respond.ResponseLabel.Text = "Are You Sure That You Do Have A Deep Grooved Wheel?"
            Respond.ShowDialog()
            If Response = True Then
                GroovedWheel = True
                GroovedWheelTextBox.Text = "YES"
                ' "H" is the one-letter command sent for a deep-grooved wheel.
                WritePort = "H"
                LogString = "Deep Groove Wheel Command From Hoistman"
                TensionSettings.SheaveHiButton.Enabled = True
                TensionSettings.SheaveButton.Enabled = False
            End If
        End If

        ' Response is cleared right away so a later dialog or a later click does not act on this
        ' confirmation.
        If Response = True Then
            Response = False
            ' If the port is busy, the wheel command is not sent, but the flag change and the log
            ' entry still go ahead.
            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                Dim enc As New System.Text.ASCIIEncoding()
                ' The single letter is sent with no carriage return, and no reply is read or
                ' drained.
                Dim someBytes As [Byte]() = enc.GetBytes(WritePort)
                Try
                    oCP.WriteToPort(someBytes)
                Catch objException As Exception
                    MessageBox.Show("Unable To Send Deep Grooved Wheel Command To Comm Port!")
                End Try
                ' The port claim is released right after the write, because this command waits for
                ' no reply.
                TimeDrive = False
            End If
            Try
                ' The log is written whether or not the port write succeeded, in the same two-file
                ' pattern as the line-size handler.
                PrintLine(FileHandle, (TimeString & " " & LogString))
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try

            Try
                PrintLine(MirrorLogFileHandle, (TimeString & " " & LogString))
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
        End If
    End Sub

End Class
