' Reacts to the 5/16 line-size option being checked by loading that size's tension alarm and
' shutdown, weight, volume, stretch coefficient and sheave factors from shared tables into shared
' fields, and by refreshing the main menu labels. It copies the selection onto the matching button
' of the other line-size form, wrapped in the ProgramStart guard so that the echoed change does no
' work here. While holding the TimeDrive flag, it sends an N2 command over the serial port and
' writes every new value to both the main and mirror log files. It then polls the acquisition side
' for the tension alarm (CC) and shutdown (CP) values, converting them to kilograms when the units
' are K.
Option Strict Off
Option Explicit On
Partial Public Class LineSizeForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on both checking and unchecking. Only the checked state leads to any work, and nothing
    ''' happens while ProgramStart is True.
    ''' </summary>
    Private Sub Button5_16_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5_16.CheckedChanged
        ' Holds the label text added to each log line. It is reassigned before each group of log
        ' writes.
        Dim DebugOutput As String
        DebugOutput = ""
        If (ProgramStart = False) Then
            If (SetLineSize.Button5_16.Checked = True) Then
                ' ProgramStart is raised before the other form's button is set and lowered right
                ' after. If that change runs a handler guarded like this one, the handler skips
                ' its work instead of repeating the whole sequence.
                ProgramStart = True
                SetLineSize3K.Button5_16.Checked = True
                ProgramStart = False

                ' Index 2 picks the third entry of each per-size table, the slot used for 5/16
                ' line. All the values and both labels below come from that same slot.
                LineSizeIndex = 2
                LineOther = False
                TensionAlarm = TenAlarmArray(LineSizeIndex)
                MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                TensionSD = TenSDArray(LineSizeIndex)
                MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                LineWeight = LineWeightArray(LineSizeIndex)
                LineVolume = LineVolumeArray(LineSizeIndex)
                StretchCoef = StretchCoefArray(LineSizeIndex)
                SheaveFactor = LineFacArray(LineSizeIndex)
                SheaveFactorDeepGroove = LineFacDeepGrooveArray(LineSizeIndex)

                ' TimeDrive marks a serial exchange in progress. If one is already running, the
                ' port command, logging and parameter queries are skipped, but the table values
                ' above are still applied.
                If (TimeDrive = False) Then
                    TimeDrive = True
                    'Clear Serial Port Buffer
                    oCP.ClearBothBuffers()

                    'Send N2 Command To RBG4 To Reset UI For New Line Size
                    WritePort = "N2"
                    Dim BufferOut() As Byte
                    Dim oAsen As System.Text.ASCIIEncoding
                    oAsen = New System.Text.ASCIIEncoding()
                    ' The command goes out as ASCII with a trailing carriage return, so "N2"
                    ' becomes three bytes.
                    BufferOut = oAsen.GetBytes(WritePort + vbCr)
                    Try
                        oCP.WriteToPort(BufferOut)
                    Catch ex As Exception
                        ' A failed write only shows a message. The drain, logging and parameter
                        ' queries still run afterwards.
                        MessageBox.Show("Unable To Send N2 To Comm Port!")
                    End Try
                    'Reset Buffers
                    Try
                        ' Reads and discards one unit at a time until Read returns -1. An
                        ' exception also ends the drain, silently.
                        While oCP.Read(1) <> -1
                        End While
                    Catch ex As Exception
                    End Try
                    'Clear Serial Port Buffer
                    oCP.ClearBothBuffers()

                    DebugOutput = "Set Line Size 5/16 Command From Hoistman"
                    'Write To Debug File
                    Try
                        ' Each entry goes first to the main log and then to the mirror log, in
                        ' separate Try blocks. A failure on one file shows a message without
                        ' skipping the other file or the rest of the sequence.
                        PrintLine(FileHandle, TimeString + " " + DebugOutput)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        ' nothing to do
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString + " " + DebugOutput)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        ' nothing to do
                    End Try

                    DebugOutput = "New Line Weight"
                    'Write To Debug File
                    Try
                        ' Each new table value is logged as the time, the value, then its label,
                        ' in the same order the values were assigned above.
                        PrintLine(FileHandle, TimeString + " " + LineWeight + " " + DebugOutput)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        ' nothing to do
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString + " " + LineWeight + " " + DebugOutput)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        ' nothing to do
                    End Try
                    DebugOutput = "New Line Volume"
                    'Write To Debug File
                    Try
                        PrintLine(FileHandle, TimeString + " " + LineVolume + " " + DebugOutput)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        ' nothing to do
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString + " " + LineVolume + " " + DebugOutput)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        ' nothing to do
                    End Try
                    DebugOutput = "New Line Stretch Coefficient"
                    'Write To Debug File
                    Try
                        PrintLine(FileHandle, TimeString + " " + StretchCoef + " " + DebugOutput)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        ' nothing to do
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString + " " + StretchCoef + " " + DebugOutput)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        ' nothing to do
                    End Try
                    DebugOutput = "New Sheave Factor"
                    'Write To Debug File
                    Try
                        PrintLine(FileHandle, TimeString + " " + SheaveFactor + " " + DebugOutput)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        ' nothing to do
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString + " " + SheaveFactor + " " + DebugOutput)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        ' nothing to do
                    End Try
                    DebugOutput = "New Deep Grooved Sheave Factor"
                    'Write To Debug File
                    Try
                        PrintLine(FileHandle, TimeString + " " + SheaveFactorDeepGroove + " " + DebugOutput)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        ' nothing to do
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString + " " + SheaveFactorDeepGroove + " " + DebugOutput)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        ' nothing to do
                    End Try
                    'Check If Tension Alarm Changed
                    Retry = 0
                    Do
                        ' GetParameters returns "-1" when no value is obtained. The loop asks up
                        ' to RETRYDEFINE times and stops at the first real answer. If every try
                        ' fails, the table value set above stays in place and nothing is logged.
                        Parameter = GetParameters("CC", 5)
                        If (Parameter <> "-1") Then
                            If (TensionUnits = "K") Then
                                ' With K units the reply is treated as pounds and converted to
                                ' kilograms. For example, "2000" gives 2000 × 0.4535924 = 907.18,
                                ' which rounds to 907. Str then yields " 907" with a leading
                                ' space, which shows in the label.
                                TensionAlarm = Str(System.Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionAlarm = Parameter
                            End If
                            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                            ' The bar value is capped at the bar's Maximum so that a large alarm
                            ' setting does not exceed the control's range.
                            If (Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum) Then
                                MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
                            Else
                                MainMenu.TenAlarmBar.Value = Val(TensionAlarm)
                            End If
                            DebugOutput = "New Tension Alarm Value From Acquisition"
                            'Write To Debug File
                            Try
                                PrintLine(FileHandle, TimeString + " " + TensionAlarm + " " + DebugOutput)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                                ' nothing to do
                            End Try
                            Try
                                PrintLine(MirrorLogFileHandle, TimeString + " " + TensionAlarm + " " + DebugOutput)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                                ' nothing to do
                            End Try
                        End If
                        ' The counter advances on every pass, successful or not, so the loop
                        ' always ends by RETRYDEFINE.
                        Retry = Retry + 1
                    Loop Until ((Retry = RETRYDEFINE) Or (Parameter <> "-1"))
                    'Check If Tension Shutdown Changed
                    Retry = 0
                    Do
                        ' The shutdown value is fetched the same way with the CP request,
                        ' including the same kilogram conversion. Unlike the alarm, it has no bar
                        ' to update.
                        Parameter = GetParameters("CP", 5)
                        If (Parameter <> "-1") Then
                            If (TensionUnits = "K") Then
                                TensionSD = Str(System.Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionSD = Parameter
                            End If
                            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                            DebugOutput = "New Tension Shutdown Value From Acquisition"
                            'Write To Debug File
                            Try
                                PrintLine(FileHandle, TimeString + " " + TensionSD + " " + DebugOutput)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                                ' nothing to do
                            End Try
                            Try
                                PrintLine(MirrorLogFileHandle, TimeString + " " + TensionSD + " " + DebugOutput)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                                ' nothing to do
                            End Try
                        End If
                        Retry = Retry + 1
                    Loop Until ((Retry = RETRYDEFINE) Or (Parameter <> "-1"))
                    ' Clearing the flag lets the next line-size change carry out its serial
                    ' exchange.
                    TimeDrive = False
                End If
            End If
        End If
    End Sub

End Class
