' Handles selection of the 3/8 line size. It mirrors the choice onto SetLineSize3K and loads that
' size's tension, weight, volume, stretch and sheave values from the per-size arrays at index 3.
' Unless a TimeDrive exchange is already running, it then sends "N3" over oCP, drains the port,
' and logs each new value to both log files. Finally it polls the "CC" and "CP" parameters, with
' retries, to replace the table tension limits with the values read back. ProgramStart and
' TimeDrive are shared flags that keep this work from running twice at once.
Option Strict Off
Option Explicit On
Partial Public Class LineSizeForm
    Inherits System.Windows.Forms.Form

    Private Sub Button3_8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3_8.CheckedChanged
        Dim EventString As String = ""
        ' CheckedChanged fires on uncheck as well as check, so the handler only proceeds when
        ' SetLineSize.Button3_8 is checked and no programmatic update is under way.
        If (ProgramStart = True) Or SetLineSize.Button3_8.Checked = False Then Exit Sub
        ' ProgramStart stays True while the mirrored button changes, so any handler that tests it
        ' the way this one does returns at once instead of repeating the update.
        ProgramStart = True
        SetLineSize3K.Button3_8.Checked = True
        ProgramStart = False

        ' Index 3 picks the 3/8 entry from every per-size array below; LineOther is cleared
        ' because a listed size, not a custom one, is now in use.
        LineSizeIndex = 3
        LineOther = False
        ' These table tension values appear on MainMenu at once and may later be replaced by the
        ' values polled from the port.
        TensionAlarm = TenAlarmArray(LineSizeIndex)
        MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
        TensionSD = TenSDArray(LineSizeIndex)
        MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
        LineWeight = LineWeightArray(LineSizeIndex)
        LineVolume = LineVolumeArray(LineSizeIndex)
        StretchCoef = StretchCoefArray(LineSizeIndex)
        SheaveFactor = LineFacArray(LineSizeIndex)
        SheaveFactorDeepGroove = LineFacDeepGrooveArray(LineSizeIndex)

        ' When TimeDrive is already True, the port exchange and logging are skipped, but the
        ' values loaded above still take effect.
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()

            WritePort = "N3"
            Dim WriteByte() As Byte
            Dim aEncoder As New System.Text.ASCIIEncoding()
            ' The command is the ASCII bytes of "N3" followed by a carriage return.
            WriteByte = aEncoder.GetBytes(WritePort & Chr(13))
            Try
                oCP.WriteToPort(WriteByte) 'write to hoistman
            Catch ex As Exception
                MessageBox.Show("Unable To Send N3 To Comm Port!")
            End Try


            Try
                ' Input is read one byte at a time until Read returns -1, discarding any reply;
                ' errors here are ignored so the handler continues.
                Do Until oCP.Read(1) = -1
                Loop
            Catch ex As Exception
            End Try
            oCP.ClearBothBuffers()

            EventString = "Set Line Size 3/8 Command From Hoistman"
            Try
                ' Each event goes to both FileHandle and MirrorLogFileHandle as time, value and
                ' text; a failed write only shows a message box, and the remaining writes still
                ' run.
                PrintLine(FileHandle, TimeString & " " & EventString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            Try
                PrintLine(MirrorLogFileHandle, TimeString & " " & EventString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            EventString = "New Line Weight"
            Try
                PrintLine(FileHandle, TimeString & " " & LineWeight & " " & EventString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            Try
                PrintLine(MirrorLogFileHandle, TimeString & " " & LineWeight & " " & EventString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            EventString = "New Line Volume"
            Try
                PrintLine(FileHandle, TimeString & " " & LineVolume & " " & EventString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            Try
                PrintLine(MirrorLogFileHandle, TimeString & " " & LineVolume & " " & EventString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            EventString = "New Line Stretch Coefficient"
            Try
                PrintLine(FileHandle, TimeString & " " & StretchCoef & " " & EventString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            Try
                PrintLine(MirrorLogFileHandle, TimeString & " " & StretchCoef & " " & EventString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            EventString = "New Sheave Factor"
            Try
                PrintLine(FileHandle, TimeString & " " & SheaveFactor & " " & EventString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            Try
                PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactor & " " & EventString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            EventString = "New Deep Grooved Sheave Factor"
            Try
                PrintLine(FileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & EventString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            Try
                PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & EventString)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try


            ' GetParameters returns "-1" on failure, so the request repeats until a value arrives
            ' or RETRYDEFINE attempts have been made; after that many failures the table value is
            ' kept.
            Retry = 0
            Do
                Parameter = GetParameters("CC", 5)
                If Parameter <> "-1" Then
                    If TensionUnits = "K" Then
                        ' In "K" units the reading is multiplied by 0.4535924 and rounded. For
                        ' example, 1000 becomes 453.5924, which rounds to 454, and Str renders it
                        ' as " 454" with a leading space.
                        TensionAlarm = Str(Math.Round(Val(Parameter) * 0.4535924))
                    Else
                        TensionAlarm = Parameter
                    End If
                    MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                    ' Values above the bar's Maximum are clamped to it, because setting Value past
                    ' Maximum raises an exception.
                    If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
                        MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
                    Else
                        MainMenu.TenAlarmBar.Value = CInt(Val(TensionAlarm))
                    End If
                    EventString = "New Tension Alarm Value From Acquisition"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TensionAlarm & " " & EventString)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TensionAlarm & " " & EventString)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                Retry = Retry + 1
            Loop Until Retry = RETRYDEFINE Or Parameter <> "-1"
            Retry = 0
            ' The shutdown limit uses the same retry and unit conversion as the alarm above, but
            ' updates only the label, not a bar.
            Do
                Parameter = GetParameters("CP", 5)
                If Parameter <> "-1" Then
                    If TensionUnits = "K" Then
                        TensionSD = Str(Math.Round(Val(Parameter) * 0.4535924))
                    Else
                        TensionSD = Parameter
                    End If
                    MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                    EventString = "New Tension Shutdown Value From Acquisition"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TensionSD & " " & EventString)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TensionSD & " " & EventString)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                Retry = Retry + 1
            Loop Until Retry = RETRYDEFINE Or Parameter <> "-1"

            ' Clearing TimeDrive lets the next line-size change run its own port exchange.
            TimeDrive = False
        End If
    End Sub

End Class
