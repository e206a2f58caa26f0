' When the .474 line-size option becomes checked, this handler loads that size's tension alarms
' and line properties from index 6 of shared per-size tables and shows the alarms on the main
' menu. Unless TimeDrive shows an exchange already under way, it then sends N6 to the comm port
' and drains the replies. It writes each new value to both the main and mirror logs, then polls
' the acquisition for the actual tension alarm (CC) and shutdown (CP) values. ProgramStart
' suppresses the handler during programmatic control changes.
Option Strict Off
Option Explicit On

Partial Public Class LineSizeForm
	Inherits System.Windows.Forms.Form
	
	
	Private Sub Button474_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button474.CheckedChanged
		Dim s As String = ""
		' ProgramStart is true while the program itself sets controls, so this handler does
		' nothing during those changes.
		If Not ProgramStart Then
			' CheckedChanged also fires when the option is unchecked; only the newly checked case
			' does any work.
			If SetLineSize.Button474.Checked = True Then
				' Raising ProgramStart around the matching 3K option keeps handlers that test the
				' flag, including this one, from acting on that programmatic change.
				ProgramStart = True
				SetLineSize3K.Button7_32.Checked = True
				ProgramStart = False
				' Index 6 selects the .474 entry in every per-size array read below, so each of
				' those arrays needs at least seven entries.
				LineSizeIndex = 6
				LineOther = False
				
				' The table alarm is shown immediately and is replaced further down if the
				' acquisition returns its own value.
				TensionAlarm = TenAlarmArray(LineSizeIndex)
				MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
				
				TensionSD = TenSDArray(LineSizeIndex)
                MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
				
				LineWeight = LineWeightArray(LineSizeIndex)
				
				LineVolume = LineVolumeArray(LineSizeIndex)
				
				StretchCoef = StretchCoefArray(LineSizeIndex)
				
				SheaveFactor = LineFacArray(LineSizeIndex)
				
				SheaveFactorDeepGroove = LineFacDeepGrooveArray(LineSizeIndex)
				
				' TimeDrive is held true for the whole port exchange and cleared at the end. If it
				' is already set, the command, logging and polling are skipped, but the table
				' values above still take effect.
				If TimeDrive = False Then
					
					TimeDrive = True
					
					
					' Clearing both buffers first keeps stale bytes from being mixed with the
					' reply to N6.
					oCP.ClearBothBuffers()
					WritePort = "N6"
					Dim bytes() As Byte
					Dim encoding As New System.Text.ASCIIEncoding()
					' The command is sent as ASCII text ending in a carriage return.
					bytes = encoding.GetBytes(WritePort & Chr(13)) 'With Carriage Return Command
					Try
						oCP.WriteToPort(bytes)
					Catch exception As System.Exception
						' A send failure is only reported, and the steps below still run.
						MessageBox.Show("Unable To Send N6 To Comm Port!")
					End Try
					
					Try 'Clean out the buffer
						' The loop discards input until Read returns -1; any exception simply ends
						' the drain.
						Do Until oCP.Read(1) = -1
						Loop 
					Catch exception As System.Exception
					End Try
					oCP.ClearBothBuffers()
					
					
					' Each entry is written as "time value text" to FileHandle and again to the
					' mirror log. Each write has its own Try, so a failure on one log does not
					' stop the other.
					s = "Set Line Size .474 Command From Hoistman"
                    Try
                        PrintLine(FileHandle, TimeString & " " & s)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & s)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
					
					s = "New Line Weight"
                    Try
                        PrintLine(FileHandle, TimeString & " " & LineWeight & " " & s)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & LineWeight & " " & s)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
					
					s = "New Line Volume"
                    Try
                        PrintLine(FileHandle, TimeString & " " & LineVolume & " " & s)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & LineVolume & " " & s)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
					
					s = "New Line Stretch Coefficient"
                    Try
                        PrintLine(FileHandle, TimeString & " " & StretchCoef & " " & s)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & StretchCoef & " " & s)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
					
					s = "New Sheave Factor"
                    Try
                        PrintLine(FileHandle, TimeString & " " & SheaveFactor & " " & s)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactor & " " & s)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
					
					s = "New Deep Grooved Sheave Factor"
                    Try
                        PrintLine(FileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & s)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & s)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
					
					
					
					
					
					'***************Get Tension Alarm Value From Acquisition******************
					Retry = 0
					' Do...Loop Until makes at least one request. GetParameters returns "-1" on
					' failure, and the loop stops at the first other result or after RETRYDEFINE
					' attempts.
					Do 
						Parameter = GetParameters("CC", 5) 'Get Tension Alarm Value From Acquisition
						If Not Parameter = "-1" Then
							If TensionUnits = "K" Then
								' For example, 1000 pounds gives 1000 * 0.4535924 = 453.5924,
								' which rounds to 454; Str then yields " 454" with a leading space
								' for the sign.
								TensionAlarm = Str(Math.Round(Val(Parameter) * 0.4535924)) 'Pounds To Killograms
							Else
								TensionAlarm = Parameter
							End If 
							MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
							' The bar is capped at its Maximum. With Maximum 500, an alarm of 600
							' fills the bar, while 300 sets it to 300.
							If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
								MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
							Else
								MainMenu.TenAlarmBar.Value = CInt(Val(TensionAlarm))
							End If 

							s = "New Tension Alarm Value From Acquisition"
                            Try
                                PrintLine(FileHandle, TimeString & " " & TensionAlarm & " " & s)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try
                                PrintLine(MirrorLogFileHandle, TimeString & " " & TensionAlarm & " " & s)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
						End If 
						Retry = Retry + 1
					Loop Until (Retry = RETRYDEFINE) Or Not (Parameter = "-1")
					'************************************************************************
					
					
					'***************Get Tension Shutdown Value From Acquisition******************
					Retry = 0
					Do 
						' This is the same retry pattern as for CC, but it updates only the
						' shutdown label and the logs, not the bar.
						Parameter = GetParameters("CP", 5) 'Get Tension Shutdown Value From Acquisition
						If Not Parameter = "-1" Then
							If TensionUnits = "K" Then
								TensionSD = Str(Math.Round(Val(Parameter) * 0.4535924)) 'Pounds To Killograms
							Else
								TensionSD = Parameter
							End If 
                            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
							
							s = "New Tension Shutdown Value From Acquisition"
                            Try
                                PrintLine(FileHandle, TimeString & " " & TensionSD & " " & s)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                            Try
                                PrintLine(MirrorLogFileHandle, TimeString & " " & TensionSD & " " & s)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
						End If 
						Retry = Retry + 1
					Loop Until (Retry = RETRYDEFINE) Or Not (Parameter = "-1")
					'************************************************************************
					
					TimeDrive = False 'Reset Time Drive Variable
				End If 
			End If 
		End If 
	End Sub
End Class
