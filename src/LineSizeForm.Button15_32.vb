' Applies the 15/32 line size when its option button is checked by the hoistman. It loads the
' size's tension, weight, volume, stretch and sheave values from shared tables at index 5 and
' shows the tension limits on MainMenu. When no serial exchange is already running, it sends "N5"
' to the acquisition port and flushes the port. It then writes each new value to the hoistman log
' and its mirror, and reads the tension alarm ("CC") and shutdown ("CP") values back from the
' device. TimeDrive is held True for that whole exchange, and ProgramStart stops the mirrored
' button on SetLineSize3K from acting as a second user selection.
Partial Public Class LineSizeForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region
    Private Sub Button15_32_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15_32.CheckedChanged
        Dim ACTIONTEXT As String = ""

        ' ProgramStart is False only for a real user change; the handler does nothing while it is
        ' True, including during the assignment below.
        If ProgramStart = False Then
            ' Unchecking also raises CheckedChanged, so the work runs only when the button on
            ' SetLineSize has just become checked.
            If SetLineSize.Button15_32.Checked = True Then
                ' The flag is raised around the SetLineSize3K assignment so that a handler testing
                ' ProgramStart the same way skips its work instead of sending its own command.
                ProgramStart = True
                SetLineSize3K.Button7_32.Checked = True
                ProgramStart = False
                ' Index 5 selects this size's entry in every parameter table below, for example
                ' TensionAlarm = TenAlarmArray(5).
                LineSizeIndex = 5
                LineOther = False

                ' These table values are shown at once and are replaced below if the device
                ' reports its own alarm and shutdown values.
                TensionAlarm = TenAlarmArray(LineSizeIndex)
                MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                TensionSD = TenSDArray(LineSizeIndex)
                MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                LineWeight = LineWeightArray(LineSizeIndex)
                LineVolume = LineVolumeArray(LineSizeIndex)
                StretchCoef = StretchCoefArray(LineSizeIndex)
                SheaveFactor = LineFacArray(LineSizeIndex)
                SheaveFactorDeepGroove = LineFacDeepGrooveArray(LineSizeIndex)

                ' TimeDrive marks a serial exchange in progress. If it is already True, the local
                ' values above are updated but no command, log entries or readback happen.
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    WritePort = "N5"
                    Dim bytes() As Byte
                    ' The command is sent as ASCII text ending in a carriage return (Chr(13)).
                    bytes = (New System.Text.ASCIIEncoding).GetBytes(WritePort & Chr(13))
                    Try
                        oCP.WriteToPort(bytes)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send N5 To Comm Port!")
                    End Try
                    Try
                        ' Reads one byte at a time until Read returns -1, discarding the device's
                        ' reply to N5 so it is not taken as the answer to the CC/CP queries. Any
                        ' read error is ignored.
                        While oCP.Read(1) <> -1
                        End While
                    Catch ex As Exception
                    End Try
                    oCP.ClearBothBuffers()

                    ACTIONTEXT = "Set Line Size 15/32 Command From Hoistman"
                    Try
                        ' Each entry goes to the main log and then the mirror log. A failed write
                        ' only shows a message, and the remaining steps still run.
                        PrintLine(FileHandle, TimeString & " " & ACTIONTEXT)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & ACTIONTEXT)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try


                    ACTIONTEXT = "New Line Weight"
                    Try
                        PrintLine(FileHandle, TimeString & " " & LineWeight & " " & ACTIONTEXT)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & LineWeight & " " & ACTIONTEXT)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    ACTIONTEXT = "New Line Volume"
                    Try
                        PrintLine(FileHandle, TimeString & " " & LineVolume & " " & ACTIONTEXT)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & LineVolume & " " & ACTIONTEXT)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    ACTIONTEXT = "New Line Stretch Coefficient"
                    Try
                        PrintLine(FileHandle, TimeString & " " & StretchCoef & " " & ACTIONTEXT)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & StretchCoef & " " & ACTIONTEXT)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    ACTIONTEXT = "New Sheave Factor"
                    Try
                        PrintLine(FileHandle, TimeString & " " & SheaveFactor & " " & ACTIONTEXT)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactor & " " & ACTIONTEXT)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    ACTIONTEXT = "New Deep Grooved Sheave Factor"
                    Try
                        PrintLine(FileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & ACTIONTEXT)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & ACTIONTEXT)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    ' Retry counts attempts. The loop stops on the first reply other than "-1" or
                    ' when Retry reaches exactly RETRYDEFINE, so a positive RETRYDEFINE allows at
                    ' most that many queries.
                    Retry = 0
                    Do
                        Parameter = GetParameters("CC", 5)
                        If Parameter <> "-1" Then
                            ' In "K" units the device value is multiplied by the pound-to-kilogram
                            ' factor and rounded, e.g. 2000 gives 907.18, which rounds to 907. Str
                            ' adds a leading space for positive numbers, giving " 907".
                            If TensionUnits = "K" Then
                                TensionAlarm = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionAlarm = Parameter
                            End If
                            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                            ' The bar is clamped to its Maximum. Val returns 0 for text that is
                            ' not numeric, which sets the bar to 0.
                            If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
                                MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
                            Else
                                MainMenu.TenAlarmBar.Value = CInt(Val(TensionAlarm))
                            End If

                            ' This log entry is written only when the device answered, so a failed
                            ' query leaves the table value from TenSDArray/TenAlarmArray on screen
                            ' and unlogged.
                            ACTIONTEXT = "New Tension Alarm Value From Acquisition"
                            Try
                                PrintLine(FileHandle, TimeString & " " & TensionAlarm & " " & ACTIONTEXT)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try
                                PrintLine(MirrorLogFileHandle, TimeString & " " & TensionAlarm & " " & ACTIONTEXT)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try

                        End If
                        Retry = Retry + 1
                    Loop Until Retry = RETRYDEFINE Or Parameter <> "-1"

                    ' The shutdown value uses the same retry and unit rules as the alarm above,
                    ' but it updates only the label and has no bar.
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

                            ACTIONTEXT = "New Tension Shutdown Value From Acquisition"
                            Try
                                PrintLine(FileHandle, TimeString & " " & TensionSD & " " & ACTIONTEXT)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try
                                PrintLine(MirrorLogFileHandle, TimeString & " " & TensionSD & " " & ACTIONTEXT)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try

                        End If
                        Retry = Retry + 1
                    Loop Until Retry = RETRYDEFINE Or Parameter <> "-1"
                    ' Clearing TimeDrive here ends the exchange so a later size change can query
                    ' the device again.
                    TimeDrive = False
                End If
            End If
        End If

    End Sub
End Class
