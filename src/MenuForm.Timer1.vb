Option Strict Off
Option Explicit On

Imports AxcstSlider
Imports AxcstMeter
Imports stdole
Imports System.IO

Partial Public Class MenuForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Runs once per timer tick. It either runs a command the meter flagged on the previous
	''' tick, or polls both serial ports, then refreshes gauges, the time-to-depth readout and
	''' the flashing alarms from the values currently held.
	''' </summary>
	Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

		Dim NewValue, Message As String
		Dim MilliAmpsLessThan4 As String
		Dim NumberOfCharsInString As Integer
		Message = ""
		' The whole tick is skipped while Timer2, Timer3 or the slider handler is running.
		' InTimer1Tick tells those handlers to stay out too. It also keeps this handler from
		' running again while a ShowDialog prompt below is open, because the form timer keeps
		' ticking during a modal dialog.
		If Not InTimer2Tick And Not InAxSlider1 And Not InTimer3Tick Then
			InTimer1Tick = True
			' Set by a "c" command status in an earlier packet, so the command gets a tick of
			' its own and no packet is read on that tick.
			If CallProcessCommand Then
				CallProcessCommand = False
				ProcessCommand()
			Else
				Dim GetInputUpperLimit, GetInputLowerLimit, WindowWidth, DepthConversion As Double
				Dim EtaMinutes, EtaHours, EtaWholeMinutes, EtaSeconds As Double
				Dim EtaHour, EtaMinute, EtaSecond As String
				Dim MilliAmpsString, VoltString As String
				Dim MilliAmpsRounded As Integer
				Dim MudWeightKg, ToolWeightLbs As String
				Dim ConvToPounds, VoltValue As Double
				If Com2PortOpen Then
					mCP.ClearBothBuffers() 'ensure in and out buffer are empty
					'Send a CR to the meter to request the hoistman packet
					mCP.WriteStringToPort("d" & vbCr)
					' The packet must be exactly 21 characters. On a short or failed read the
					' previous CCL, mark, current and voltage values stay in place.
					NumberOfCharsInString = mCP.Read(21)
					If NumberOfCharsInString = 21 Then
						MarkCCLstringRead = mCP.InputStreamString
						mCP.ClearBothBuffers() 'ensure in and out buffer are empty

						'Parse CCL Value, Mark Value, MilliAmps value and volts value
						CCLValue = Mid(MarkCCLstringRead, 1, 5)
						' Fixed five-character fields: 1-5 CCL, 6-10 mark, 11-15 milliamps,
						' 16-20 millivolts, then a one-character flag at 21.
						MarkValue = Mid(MarkCCLstringRead, 6, 5)
						MilliAmpsString = Mid(MarkCCLstringRead, 11, 5)
						VoltString = Mid(MarkCCLstringRead, 16, 5)
						MilliAmpsLessThan4 = Mid(MarkCCLstringRead, 21, 1)
						'If difference in Mill amps is greater then 500 than don't Average new value
						If Math.Abs(Val(MilliAmpsString) - MilliAmpsValue) > 500 Then
							' A jump of more than 500 replaces the average outright. Otherwise
							' the 1% filter would need on the order of a hundred ticks to
							' catch up.
							MilliAmpsValue = Val(MilliAmpsString)
						Else
							'Average in the most recent MilliAmps value
							MilliAmpsValue = MilliAmpsValue * 0.99 + Val(MilliAmpsString) * 0.01
						End If
						' A flag value of 0 shows the current with a leading minus. Only in
						' this case can a raw reading (not the average) above 200 set
						' BatteryDischarge.
						If Val(MilliAmpsLessThan4) = 0 Then
							'If MilliAmps is > 200 it must be on the battery
							If Val(MilliAmpsString) > 200 Then
								BatteryDischarge = True
							Else
								BatteryDischarge = False
							End If
							MilliAmpsRounded = CInt(MilliAmpsValue)
							If HideMilliAmpsText Then
								MainMenu.MilliAmpsTextBox.Text = ""
							Else
								MainMenu.MilliAmpsTextBox.Text = "-" & Str(MilliAmpsRounded)
							End If
						Else
							BatteryDischarge = False
							MilliAmpsRounded = CInt(MilliAmpsValue)
							If HideMilliAmpsText Then
								MainMenu.MilliAmpsTextBox.Text = ""
							Else
								MainMenu.MilliAmpsTextBox.Text = Str(MilliAmpsRounded)
							End If
						End If

						' The field is in millivolts, so "12600" gives 12.6 V. It goes into a
						' 10% running average, which the low voltage alarm below compares
						' against 10.5.
						VoltValue = Val(VoltString) / 1000
						VoltsAverage = (VoltsAverage * 0.9) + (VoltValue * 0.1)
						If HideVoltsText Then
							MainMenu.VoltsTextBox.Text = ""
						Else
							MainMenu.VoltsTextBox.Text = Format(VoltsAverage, ".00")
						End If


						'Update CCL and Mark Windows
						If Not MMD_CCLnot Then
							' 126 to 128 is a dead band around the centre value 127, so small
							' noise leaves the hand at zero.
							If Val(CCLValue) < 129 And Val(CCLValue) > 125 Then
								MainMenu.AxMeter1.HandValue = 0 'Force hand to zero if CCL value between 125 and 129
							Else
								' Maps 0..254 onto -10..+10. For example, 140 gives (140 -
								' 127) / 12.7 ≈ 1.02.
								MainMenu.AxMeter1.HandValue = (Val(CCLValue) - 127) / 12.7 'this makes CCL value read from 100% to -100%
							End If

							'Log CCL reading if condition is met
							'If CCL window is open, then log the depth + CCL delay
							If Val(CCLValue) > 224 Or Val(CCLValue) < 32 Then 'This protects against taking a mark at the top of an open window.
								' Distance moved since the last logged collar. DEPTH still holds
								' the last packet's depth with its sign, and CCLDepth is stored
								' signed, hence the Abs on both values.
								CCLSpacing = Format(Math.Abs(Math.Abs(Val(DEPTH)) - Math.Abs(Val(CCLDepth))), ".0")  'default to feet for measurement
								If DepthUnits = "M" Then
									' CCLWindow is held in feet. For example, 10 ft becomes a
									' 3.048 m window when depth is in meters.
									WindowWidth = Val(CCLWindow) * 0.3048   'Convert from feet to meters
								Else
									WindowWidth = Val(CCLWindow)
								End If
								' A collar is logged only after the tool has moved more than
								' the window since the last one. Several out-of-band ticks
								' over one collar therefore give a single entry.
								If Val(CCLSpacing) > WindowWidth Then
									CCLDepth = Str(Math.Abs(Val(DEPTH)))
									If Sign = "-" Then CCLDepth = Str(Val(CCLDepth) * -1)
									MainMenu.MarkSpacingBox.Text = CCLSpacing
									' The table grows by one element per entry, and ReDim
									' Preserve copies the whole array each time.
									ReDim Preserve CCLTableArray(CCLTableIndex)
									' The table and the CCL log store depth plus CCLDelay, not
									' the raw depth.
									CCLTableArray(CCLTableIndex) = Str(Val(CCLDepth) + Val(CCLDelay))
									CCLTableIndex = CCLTableIndex + 1
									Try
										PrintLine(CCLFileHandle, TimeString & "   " & Str(Val(CCLDepth) + Val(CCLDelay)))
									Catch
										MsgBox("Error Appending To CCL Log File")
									End Try
								End If
							End If
						End If
					End If
				End If

				'Read from the CommPort (COM1).
				If CommMenu.CommPortOpen Then
					'Send a CR to the meter to request the hoistman packet
					oCP.ClearBothBuffers() 'ensure in and out buffer are empty
					' The 50-character packet: 1 units code, 2 mark status, 3 direction, 4
					' command status, 5 sign, 6-12 depth, 14-19 speed, 21-26 tension, 28-34
					' mark correction, 36 onward the encoder counts.
					oCP.WriteStringToPort("D")
					NumberOfCharsInString = oCP.Read(50)
					If NumberOfCharsInString = 50 Then
						DstringRead = oCP.InputStreamString
						oCP.ClearBothBuffers() 'ensure in and out buffer are empty

						Message = Mid(DstringRead, 1, 1)

						' A packet whose first character is not a units code is ignored
						' entirely, and every field keeps its previous value.
						If Message = "F" Or Message = "G" Or Message = "M" Or Message = "E" Then
							MUnits = Mid(DstringRead, 1, 1)
							MarkStatus = Mid(DstringRead, 2, 1)
							ToolDirection = Mid(DstringRead, 3, 1)
							CommandStatus = Mid(DstringRead, 4, 1)
							Sign = Mid(DstringRead, 5, 1)
							DEPTH = Mid(DstringRead, 6, 7)
							TempSpeed = Mid(DstringRead, 14, 6)
							' A speed of 9999.9 or more is treated as invalid, and both speed
							' and tension keep their previous values.
							If Val(TempSpeed) < 9999.9 Then
								SPEED = TempSpeed
								TENSION = Mid(DstringRead, 21, 6)
							End If
							TotalMarkCorrection = Mid(DstringRead, 28, 7)
							'Convert TotalMarkCorrection to meters if in metric mode
							If DepthUnits = "M" Then TotalMarkCorrection = Format(Val(TotalMarkCorrection) * 0.3048, ".00")
							' The correction arrives in feet and is converted above only for
							' metric depth.
							MainMenu.MCorrTextBox.Text = TotalMarkCorrection
							Encoder1Raw = Mid(DstringRead, 36, 7)
							' When encoder 1 reads 10000 or more, the second field is taken as
							' 7 characters from position 44. Otherwise it is taken as 8
							' characters from position 43.
							If Val(Encoder1Raw) >= 10000 Then
								Encoder2Raw = Mid(DstringRead, 44, 7)
							Else
								Encoder2Raw = Mid(DstringRead, 43, 8)
							End If
							MainMenu.Raw1TextBox.Text = Encoder1Raw
							MainMenu.Raw2TextBox.Text = Encoder2Raw

							' The first valid packet seeds the baselines, so the first tension
							' and depth differences are zero. The weight prompts run only on
							' this packet.
							If FirstTime Then
								LastDepth = DEPTH
								LastTension = TENSION
								LastLogTension = TENSION
								HiTension = TENSION
								FirstTime = False 'turns off loggging time temp entry screen

								'Check For Correct To Marks Setup
								If CorrToMarks Then
									'Get Tool Weight For Linear Meter
									GetInput.PreviousValue.Text = ToolWeight
									' Both ranges cover the same weights: 0.45-4536 kg is
									' about 1-10000 lb.
									If TensionUnits = "K" Then
										GetInputLowerLimit = 0.45
										GetInputUpperLimit = 4536
										GetInput.Note.Text = "Range: .45 - 4536 Kg"
									Else
										GetInputLowerLimit = 1
										GetInputUpperLimit = 10000
										GetInput.Note.Text = "Range: 1 - 10000 Lb"
									End If
									GetInput.NewLabel.Text = "Set Tool Weight"
									GetInput.ShowDialog()
									If UpdateData Then
										If Val(GetInput.NewValue.Text) >= GetInputLowerLimit And Val(GetInput.NewValue.Text) <= GetInputUpperLimit Then
											ToolWeight = GetInput.NewValue.Text
											If TensionUnits = "K" Then 'convert to lbs in order to default to pounds mode for tool weight entry
												' The meter always takes tool weight in pounds. For
												' example, 100 kg is sent as 220.5.
												ToolWeightLbs = Str(Val(ToolWeight) * 2.205)
											Else
												ToolWeightLbs = ToolWeight
											End If
											'stuff the T command into the hoistman array external to the FIFO for immediate sending
											If Not TimeDrive Then
												Dim encoding As System.Text.ASCIIEncoding
												Dim writeBuffer As Byte()
												TimeDrive = True
												oCP.ClearBothBuffers()
												' Trim removes the leading space that Str puts on
												' positive numbers, giving for example "T220.5"
												' followed by CR.
												WritePort = "T" & ToolWeightLbs.Trim()
												encoding = New System.Text.ASCIIEncoding()
												writeBuffer = encoding.GetBytes(WritePort & vbCr)
												Try
													oCP.WriteToPort(writeBuffer)
												Catch ex As Exception
													MessageBox.Show("Unable To Send T To Comm Port!")
												End Try
												TimeDrive = False
											End If
											Message = "Set Tool Weight Command From Hoistman"
											'And write to log file
											Try
												PrintLine(FileHandle, TimeString & " " & ToolWeight & " " & Message)
												Exit Try
											Catch
												MsgBox("Error Appending To Hoistman Log File")
											Finally
											End Try
											'And Log To Mirror LogFile
											Try
												PrintLine(MirrorLogFileHandle, TimeString & " " & ToolWeight & " " & Message)
											Catch
												MsgBox("Error Appending To Hoistman Log File")
											Finally
											End Try
										Else
											MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
										End If
									End If

									'get Mud weight for linear meter also
									GetInput.PreviousValue.Text = MudWeight
									GetInput.NewLabel.Text = "Set Mud Weight"
									' Here the limits follow depth units, not tension units.
									' 120-12000 kg/m³ corresponds to roughly 1-100 lb/gal.
									If DepthUnits = "M" Then
										GetInputLowerLimit = 120
										GetInputUpperLimit = 12000
										GetInput.Note.Text = "Range: 120 - 12000 Kg/cu.M"
									Else
										GetInputLowerLimit = 1
										GetInputUpperLimit = 100
										GetInput.Note.Text = "Range: 1 - 100 Lb/Gal"
									End If
									'Show Mud weight dialog
									GetInput.ShowDialog()
									If UpdateData Then
										If Val(GetInput.NewValue.Text) >= GetInputLowerLimit And Val(GetInput.NewValue.Text) <= GetInputUpperLimit Then
											MudWeight = GetInput.NewValue.Text
											If DepthUnits = "M" Then
												' Converts kg/m³ to lb/gal, so B always carries
												' lb/gal. For example, 1200 becomes about 10.01.
												MudWeightKg = Str(Val(MudWeight) * 0.008345404)
											Else
												MudWeightKg = MudWeight
											End If
											'stuff the B command into the hoistman array external to the FIFO for immediate sending
											If Not TimeDrive Then
												Dim encoding As System.Text.ASCIIEncoding
												Dim writeBuffer As Byte()
												TimeDrive = True
												oCP.ClearBothBuffers()
												WritePort = "B" & MudWeightKg.Trim()
												encoding = New System.Text.ASCIIEncoding()
												writeBuffer = encoding.GetBytes(WritePort & vbCr)
												Try
													oCP.WriteToPort(writeBuffer)
												Catch ex As Exception
													MessageBox.Show("Unable To Send B To Comm Port!")
												End Try
												TimeDrive = False
											End If
											Message = "Set Mud Weight Command From Hoistman"
											'And write to log file
											Try
												PrintLine(FileHandle, TimeString & " " & MudWeight & " " & Message)
												Exit Try
											Catch
												MsgBox("Error Appending To Hoistman Log File")
											Finally
											End Try
											'And Log To Mirror LogFile
											Try
												PrintLine(MirrorLogFileHandle, TimeString & " " & MudWeight & " " & Message)
											Catch
												MsgBox("Error Appending To Hoistman Log File")
											Finally
											End Try
										Else
											MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
										End If
									End If
								End If
							End If

							'Set higher tension
							If Val(TENSION) > Val(HiTension) Then HiTension = TENSION

							'If units change, then change units mode
							If MUnits <> LastMUnits Then
								' Unit codes: F is meters/pounds, G is feet/kilograms, M is
								' meters/kilograms, E is feet/pounds. A radio button is
								' changed only when it does not already match.
								Select Case MUnits
									'Set For Meters & Pounds
									Case "F"
										DepthUnits = "M"
										TensionUnits = "P"
										'Set Unit Button On Menu
										If SetUnits.FeetButton.Checked Then
											SetUnits.FeetButton.Checked = False
											SetUnits.MetersButton.Checked = True
										End If
										If Not SetUnits.PoundsButton.Checked Then
											SetUnits.KGButton.Checked = False
											SetUnits.PoundsButton.Checked = True
										End If
									'Set For Feet & KGs
									Case "G"
										DepthUnits = "F"
										TensionUnits = "K"
										'Set Unit Button On Menu
										If Not SetUnits.FeetButton.Checked Then
											SetUnits.MetersButton.Checked = False
											SetUnits.FeetButton.Checked = True
										End If
										If SetUnits.PoundsButton.Checked Then
											SetUnits.PoundsButton.Checked = False
											SetUnits.KGButton.Checked = True
										End If
									'Set For Meters & KGs
									Case "M"
										DepthUnits = "M"
										TensionUnits = "K"
										'Set Unit Button On Menu
										If SetUnits.FeetButton.Checked Then
											SetUnits.FeetButton.Checked = False
											SetUnits.MetersButton.Checked = True
										End If
										If SetUnits.PoundsButton.Checked Then
											SetUnits.PoundsButton.Checked = False
											SetUnits.KGButton.Checked = True
										End If
									'Set For Feet & Pounds
									Case "E"
										DepthUnits = "F"
										TensionUnits = "P"
										'Set Unit Button On Menu
										If Not SetUnits.FeetButton.Checked Then
											SetUnits.MetersButton.Checked = False
											SetUnits.FeetButton.Checked = True
										End If
										If Not SetUnits.PoundsButton.Checked Then
											SetUnits.KGButton.Checked = False
											SetUnits.PoundsButton.Checked = True
										End If
								End Select
							End If
							LastMUnits = MUnits

							'Turn The Sensor Disconnect Message On & Off
							If MarkStatus = "s" Then
								' ReleaseButton visibility also drives the flashing of the
								' disconnect message further down.
								MainMenu.SDTextBox.Visible = True
								MainMenu.ReleaseButton.Visible = True
							Else
								MainMenu.SDTextBox.Visible = False
								MainMenu.ReleaseButton.Visible = False
							End If

							'Set The Color Of The Last Mark Window
							If MarkStatus = "w" Then
								MainMenu.LastMarkBox.BackColor = System.Drawing.Color.Yellow
							Else
								MainMenu.LastMarkBox.BackColor = System.Drawing.Color.LightGray
							End If

							'Display The Window Alert Message
							If MarkStatus = "w" Then
								MainMenu.MarkWindowOpenLabel.Visible = True
							Else
								MainMenu.MarkWindowOpenLabel.Visible = False
							End If

							'Log The Current Tension At The Mark
							If MMD_CCLnot Then
								' Marks are logged only in this mode, and only on a change of
								' mark status, so a status held over many packets logs once.
								If MarkStatus = "m" Or MarkStatus = "M" Then 'Log the Mark tension if the meter is in the Mark Mode or if the earth magent was activated
									If MarkStatus <> LastMarkStatus Then
										' An "M" always updates the spacing and the last mark.
										' An "m" does so only when ShowValidMarks is off, but
										' both are added to the table.
										If MarkStatus = "M" Then
											' MarkDepth is stored signed, so Abs gives the
											' spacing as a positive distance.
											MarkSpacing = Format(Math.Abs(Val(DEPTH) - Math.Abs(Val(MarkDepth))), ".00")  'default to feet for measurement so we have some resolution
											MarkDepth = DEPTH
											If Sign = "-" Then MarkDepth = Str(Val(MarkDepth) * -1)
											MainMenu.MarkSpacingBox.Text = MarkSpacing
											ReDim Preserve MarkTableArray(MarkTableIndex)
											MarkTableArray(MarkTableIndex) = "* " & MarkDepth
											MarkTableIndex = MarkTableIndex + 1
											Try
												PrintLine(MMKFileHandle, TimeString & " * " & MarkDepth & " " & TotalMarkCorrection)
											Catch
												MsgBox("Error Appending To MMK Log File")
											End Try
										Else
											If Not ShowValidMarks Then
												MarkSpacing = Format(Math.Abs(Val(DEPTH) - Math.Abs(Val(MarkDepth))), ".00")  'default to feet for measurement
												MarkDepth = DEPTH
												If Sign = "-" Then MarkDepth = Str(Val(MarkDepth) * -1)
												MainMenu.MarkSpacingBox.Text = MarkSpacing
											End If
											ReDim Preserve MarkTableArray(MarkTableIndex)
											If Sign = "-" Then
												MarkTableArray(MarkTableIndex) = "  -" & Format(Val(DEPTH), ".0")
												Try
													PrintLine(MMKFileHandle, TimeString & "  -" & Format(Val(DEPTH), ".0") & " " & TotalMarkCorrection)
												Catch
													MsgBox("Error Appending To MMK Log File")
												End Try
											Else
												MarkTableArray(MarkTableIndex) = "  " & Format(Val(DEPTH), ".0")
												Try
													PrintLine(MMKFileHandle, TimeString & "   " & Format(Val(DEPTH), ".0") & " " & TotalMarkCorrection)
												Catch
													MsgBox("Error Appending To MMK Log File")
												End Try
											End If
											MarkTableIndex = MarkTableIndex + 1
										End If
										'Append tension to hoistman log
										'Write datastring to hoistman logfile
										NewValue = DstringRead.Substring(0, 20)
										NewValue = NewValue & HiTension
										Try
											PrintLine(FileHandle, TimeString & " " & NewValue & " " & Encoder1Raw & " " & Encoder2Raw & " " & TotalMarkCorrection)
											Exit Try
										Catch
											MsgBox("Error Appending To Hoistman Log File")
										End Try
										'And Log To Mirror LogFile
										Try
											PrintLine(MirrorLogFileHandle, TimeString & " " & NewValue & " " & Encoder1Raw & " " & Encoder2Raw & " " & TotalMarkCorrection)
										Catch
											MsgBox("Error Appending To Hoistman Log File")
										End Try
									End If
								End If
								' Updated on every valid packet in this mode, so the next
								' change of status can be detected.
								LastMarkStatus = MarkStatus
							End If

							If ToolDirection = "U" Then
								downarrow.Visible = False
								Uparrow.Visible = True
							ElseIf ToolDirection = "D" Then
								downarrow.Visible = True
								Uparrow.Visible = False
							Else
								downarrow.Visible = False
								Uparrow.Visible = False
							End If

							If ToolDirection = "U" Or ToolDirection = "D" Then
								If ToolDirection = "U" Then
									If Not Sign = "-" And Not Val(SPEED) = 0 Then
										' Time to the surface is depth / speed, and the result
										' is treated as minutes. For example, 3000 at 150
										' gives 20.
										EtaMinutes = Val(DEPTH) / Math.Abs(Val(SPEED))
									Else
										EtaMinutes = 0
									End If
								Else
									' Going down, the time is to MaxDepthAlarm. A negative
									' depth adds to the remaining distance. For example, 5000
									' - 2000 at 100 gives 30.
									If Val(MaxDepthAlarm) > Val(DEPTH) And Not Val(SPEED) = 0 Then
										If Sign = "-" Then
											EtaMinutes = (Val(MaxDepthAlarm) + Val(DEPTH)) / Math.Abs(Val(SPEED))
										Else
											EtaMinutes = (Val(MaxDepthAlarm) - Val(DEPTH)) / Math.Abs(Val(SPEED))
										End If
									Else
										EtaMinutes = 0
									End If
								End If
								' For example, 125.5 minutes splits into 2 hours, 5 minutes
								' and 30 seconds.
								If EtaMinutes >= 60 Then
									EtaHours = Fix(EtaMinutes / 60)
									EtaHour = Str(EtaHours)
									EtaWholeMinutes = Fix(EtaMinutes - EtaHours * 60)
								Else
									EtaHours = 0
									EtaHour = "0"
									EtaWholeMinutes = Fix(EtaMinutes)
								End If
								If EtaWholeMinutes >= 10 Then
									EtaMinute = Str(EtaWholeMinutes)
								Else
									If EtaWholeMinutes = 0 Then
										EtaMinute = "00"
									Else
										EtaMinute = "0" & Str(EtaWholeMinutes)
									End If
								End If

								EtaSeconds = Fix((EtaMinutes - EtaHours * 60 - EtaWholeMinutes) * 60)
								If EtaSeconds >= 10 Then
									EtaSecond = Str(EtaSeconds)
								Else
									If EtaSeconds = 0 Then
										EtaSecond = "00"
									Else
										EtaSecond = "0" & Str(EtaSeconds)
									End If
								End If
								'Depth attainment time
								ETATextBox.Text = EtaHour & ":" & EtaMinute & ":" & EtaSecond
							Else
								ETATextBox.Text = ""
							End If

							'Store tension data to Tension display
							MainMenu.AxSlider.Value = Val(TENSION)

							LogCounter = LogCounter + 1
							' After a reset to 1, a log is written at most every 9 ticks, and
							' only if depth moved more than 0.1 or tension changed more than
							' 5. The baselines are reset either way.
							If LogCounter > 9 Then 'stretched from 2 to 9 with new Park/Ship Reliability changes. Also removed check for magnet ON from the logic
								If Math.Abs(Val(DEPTH) - Val(LastDepth)) > 0.1 Then
									'Write datastring to hoistman logfile
									NewValue = DstringRead.Substring(0, 20)
									NewValue = NewValue & HiTension
									Try
										PrintLine(FileHandle, TimeString & " " & NewValue & " " & Encoder1Raw & " " & Encoder2Raw & " " & TotalMarkCorrection)
									Catch
										MsgBox("Error Appending To Hoistman Log File")
									End Try
									'And Log To Mirror LogFile
									Try
										PrintLine(MirrorLogFileHandle, TimeString & " " & NewValue & " " & Encoder1Raw & " " & Encoder2Raw & " " & TotalMarkCorrection)
									Catch
										MsgBox("Error Appending To Hoistman Log File")
									End Try
									'and Log To D file (meterface.sql)
									Try
										PrintLine(DFileHandle, TimeString & " " & NewValue & " " & Encoder1Raw & " " & Encoder2Raw & " " & TotalMarkCorrection)
									Catch
										MsgBox("Error Appending To D Log File")
									End Try
								ElseIf Math.Abs(Val(TENSION) - Val(LastLogTension)) > 5 Then
									'Write datastring to hoistman logfile
									NewValue = DstringRead.Substring(0, 20)
									NewValue = NewValue & HiTension
									Try
										PrintLine(FileHandle, TimeString & " " & NewValue & " " & Encoder1Raw & " " & Encoder2Raw & " " & TotalMarkCorrection)
										Exit Try
									Catch
										MsgBox("Error Appending To Hoistman Log File")
									Finally
									End Try
									'And Log To Mirror LogFile
									Try
										PrintLine(MirrorLogFileHandle, TimeString & " " & NewValue & " " & Encoder1Raw & " " & Encoder2Raw & " " & TotalMarkCorrection)
									Catch
										MsgBox("Error Appending To Hoistman Log File")
									Finally
									End Try
									'and Log To D file (meter.sql)
									Try
										PrintLine(DFileHandle, TimeString & " " & NewValue & " " & Encoder1Raw & " " & Encoder2Raw & " " & TotalMarkCorrection)
									Catch
										MsgBox("Error Appending To D Log File")
									Finally
									End Try
								End If
								' Restarts the peak tension that is reported for the next
								' interval.
								HiTension = TENSION
								LastLogTension = TENSION
								LastDepth = DEPTH
								LogCounter = 1
							End If

							'Process a Command From The Meter
							If CommandStatus = "c" Then
								' The command is run on the next tick by the branch at the
								' top.
								CallProcessCommand = True
							End If
							' The sign goes onto the new packet's depth once. DEPTH keeps it until the
							' next packet, so a tick without one shows and checks the same depth.
							If Sign = "-" Then DEPTH = Str(Val(DEPTH) * -1)
						End If
					End If
				End If

				'Display Tension On The Tension Meter
				If DiffTension = True Then
					' In differential mode the hand moves by the change since the last tick
					' when that change exceeds Hysteresis. Otherwise it decays toward zero by
					' Counter per tick. For example, with Counter 5: 12, then 7, then 2, then
					' 0.
					Difference = (Val(TENSION) - Val(LastTension))
					If Math.Abs(Difference) > Hysteresis Then
						MainMenu.AxMeter.HandValue += Difference
					Else
						If MainMenu.AxMeter.HandValue > Counter Then
							MainMenu.AxMeter.HandValue -= Counter
						ElseIf MainMenu.AxMeter.HandValue < -Counter Then
							MainMenu.AxMeter.HandValue += Counter
						Else
							MainMenu.AxMeter.HandValue = 0
						End If
					End If
				Else
					' In absolute mode the hand shows tension relative to DiffTenZero.
					MainMenu.AxMeter.HandValue = Val(TENSION) - DiffTenZero
				End If
				' Updated on every tick, even one with no new packet.
				LastTension = TENSION

				MainMenu.DepthBox.Text = DEPTH

				If Not MMD_CCLnot Then
					' The CCL depth box shows depth plus CCLOffset.
					CCLDepthBox.Text = Format(Val(DEPTH) + CCLOffset, ".00")
					If Not Val(CCLDepth) = 0 Then MainMenu.LastMarkBox.Text = Format(Val(CCLDepth) + Val(CCLDelay), ".00")
				Else
					MainMenu.LastMarkBox.Text = MarkDepth
				End If
				MainMenu.LineSpeedBox.Text = SPEED
				MainMenu.TensionBox.Text = TENSION

				If TensionUnits = "K" Then
					ConvToPounds = Val(TENSION) * 2.2046226
				Else
					ConvToPounds = Val(TENSION)
				End If

				' Turn The Sensor Disconnect Message On & Off
				If MainMenu.ReleaseButton.Visible = True Then
					' The Last...Message flags toggle each tick, so an alarm label blinks on
					' alternate ticks. The same pattern is used for every alarm below.
					If LastSDMessage Then
						MainMenu.SDTextBox.Visible = False
						LastSDMessage = False
					Else
						MainMenu.SDTextBox.Visible = True
						LastSDMessage = True
					End If
				Else
					MainMenu.SDTextBox.Visible = False
				End If

				If Val(TENSION) >= Val(TensionAlarm) Then
					AxSlider.OnColor = System.Drawing.Color.Red 'set Red
					AxSlider.DigitalColor = System.Drawing.Color.Red
					MainMenu.TensionBox.ForeColor = System.Drawing.Color.Red
					If LastTenAlarmMessage Then
						MainMenu.TenAlarmTextBox.Visible = False
						LastTenAlarmMessage = False
					Else
						MainMenu.TenAlarmTextBox.Visible = True
						LastTenAlarmMessage = True
					End If
				Else
					AxSlider.OnColor = System.Drawing.Color.Green 'set Green
					AxSlider.DigitalColor = System.Drawing.Color.Green
					MainMenu.TensionBox.ForeColor = System.Drawing.Color.Green
					MainMenu.TenAlarmTextBox.Visible = False
				End If

				If DepthUnits = "M" Then
					DepthConversion = Val(DEPTH) / 0.3048
				Else
					DepthConversion = Val(DEPTH)
				End If

				'Check for twenty meters from the surface
				If Val(DEPTH) >= Val(SurfaceAlarm) Then
					' Armed once depth reaches SurfaceAlarm. The surface alarm flashes only
					' after the tool has been at least that deep and comes back shallower.
					DepthAlarmArmed = True
					SurfaceShutdownArmed = False
					SendSurfaceShutdown = True
					MainMenu.DepAlarmTextBox.Visible = False
				Else
					If DepthAlarmArmed Then 'armed ONLY if tool was up more than the surfacealarm setpoint.
						SurfaceShutdownArmed = True
						If LastDepAlarmMessage Then
							MainMenu.DepAlarmTextBox.Visible = False
							LastDepAlarmMessage = False
						Else
							MainMenu.DepAlarmTextBox.Visible = True
							LastDepAlarmMessage = True
						End If
					Else
						MainMenu.DepAlarmTextBox.Visible = False
					End If
				End If
				'Check for max depth of tool
				If Val(DEPTH) <= Val(MaxDepthAlarm) Then
					' Armed while depth is at or above MaxDepthAlarm. The alarm flashes once
					' depth passes it.
					MaxDepthAlarmArmed = True
					MainMenu.MaxDepthAlarmTextBox.Visible = False
				Else
					If MaxDepthAlarmArmed Then
						' Shares LastDepAlarmMessage with the surface alarm above.
						If LastDepAlarmMessage Then
							MainMenu.MaxDepthAlarmTextBox.Visible = False
							LastDepAlarmMessage = False
						Else
							MainMenu.MaxDepthAlarmTextBox.Visible = True
							LastDepAlarmMessage = True
						End If
					Else
						MainMenu.MaxDepthAlarmTextBox.Visible = False
					End If
				End If

				'Set sumulator indicator Box
				If SimulatorOn Then
					If LastSimOnMessage Then
						MainMenu.SimOnTextBox.Visible = False
						LastSimOnMessage = False
					Else
						MainMenu.SimOnTextBox.Visible = True
						LastSimOnMessage = True
					End If
				Else
					MainMenu.SimOnTextBox.Visible = False
				End If

				'Set low voltage on battery alarm
				If VoltsAverage < 10.5 Then
					If LastLowVoltageMessage Then
						MainMenu.LowVoltageTextBox.Visible = False
						LastLowVoltageMessage = False
					Else
						MainMenu.LowVoltageTextBox.Visible = True
						LastLowVoltageMessage = True
					End If
				Else
					MainMenu.LowVoltageTextBox.Visible = False
				End If

				If BatteryDischarge Then
					If LastBattDisMessage Then
						MainMenu.BattDischargeTextBox.Visible = False
						LastBattDisMessage = False
					Else
						MainMenu.BattDischargeTextBox.Visible = True
						LastBattDisMessage = True
					End If
				Else
					MainMenu.BattDischargeTextBox.Visible = False
				End If
				'loop for reflective marker indicator, and green highlighted depth
				If Math.Abs(Val(DEPTH) - Val(FixedWellMarkerDepth)) < Val(FixedWellMarkerTolerance20M) Then
					If LastFixedWellMarkerMessage Then
						MainMenu.MarkerLabel.Visible = False
						LastFixedWellMarkerMessage = False
					Else
						MainMenu.MarkerLabel.Visible = True
						LastFixedWellMarkerMessage = True
					End If
				Else
					MainMenu.MarkerLabel.Visible = False
				End If

				If Math.Abs(Val(DEPTH) - Val(FixedWellMarkerDepth)) < Val(FixedWellMarkerTolerance10M) Then
					MainMenu.DepthBox.BackColor = System.Drawing.Color.LightGreen
				Else
					MainMenu.DepthBox.BackColor = System.Drawing.Color.LightGray
				End If
			End If
			' Cleared only here, at the end of a tick that ran.
			InTimer1Tick = False
		End If
	End Sub

End Class
