' Handles the 484 line-size option: when it becomes checked outside program start, it switches the
' acquisition line-size selection to its 3K counterpart, loads this size's parameters from the
' shared arrays and shows the tension values on the main menu. Unless a drive exchange is already
' under way, it sends "N7" to the comm port, drains the echo and logs each new value to both the
' main and mirror log files. It then asks acquisition for the tension alarm and shutdown values,
' retrying each read. The shared flags ProgramStart and TimeDrive gate this work against re-entry.
Option Strict Off
Option Explicit On
Partial Public Class LineSizeForm
	Inherits System.Windows.Forms.Form
	
	Private Sub Button484_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button484.CheckedChanged
		Dim EventText As String
		
		EventText = ""
		' CheckedChanged also fires on uncheck, so the Checked test keeps the work to the moment
		' 484 is selected; nothing runs while ProgramStart is True.
		If ProgramStart = False AndAlso SetLineSize.Button484.Checked Then
			'command line returns to 484/ and the comm port does twice. Also the comm line needs a rest for a short time before it will send or receive data.
			' make sure acquisition command line is changed to 3k when 484 is selected
			ProgramStart = True
			SetLineSize3K.Button7_32.Checked = True
			ProgramStart = False
			
			' Entry 7 of every parameter array below belongs to this line size.
			LineSizeIndex = 7 'To set Parameter arrays in this module. Indexing into parameter arrays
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
			
			' TimeDrive marks a comm exchange in progress; it is set here and cleared at the end,
			' so a second selection during the exchange skips all port traffic and logging.
			If TimeDrive = False Then
				TimeDrive = True
				oCP.ClearBothBuffers()
				WritePort = "N7"
				Dim encoding As System.Text.Encoding
				Dim arrWriteBytes() As Byte
				
				encoding = New System.Text.ASCIIEncoding
				
				' The command goes out as ASCII text ending in a carriage return.
				arrWriteBytes = encoding.GetBytes(WritePort & vbCr)
				
				Try
					oCP.WriteToPort(arrWriteBytes) 'TURN COMM PORT ON
				Catch theException As Exception
					MessageBox.Show("Unable To Send N7 To Comm Port!")
				End Try
				
				' Reads one byte at a time until Read returns -1, discarding the echo; an
				' exception just ends the drain.
				Try
					Do 'Do this loop if you have nothing in the comm port in buffer
					Loop Until oCP.Read(1) = -1 'Check for echo
				Catch theException As Exception
				End Try
				
				' Clearing again keeps leftover bytes from being taken as replies to the parameter
				' requests below.
				oCP.ClearBothBuffers()
				
				EventText = "Set Line Size 10.3mm Command From Hoistman"
				' Each event goes to both log handles; a failed write shows a message and the
				' sequence carries on.
				Try
					PrintLine(FileHandle, TimeString & " " & EventText)
				Catch 
					MsgBox("Error Appending To Hoistman Log File")
				Finally
				End Try
				Try
					PrintLine(MirrorLogFileHandle, TimeString & " " & EventText)
				Catch 
					MsgBox("Error Appending To Hoistman Log File")
				Finally
				End Try
				
				EventText = "New Line Weight"
				Try
					PrintLine(FileHandle, TimeString & " " & LineWeight & " " & EventText)
				Catch 
					MsgBox("Error Appending To Hoistman Log File")
				Finally
				End Try
				Try
					PrintLine(MirrorLogFileHandle, TimeString & " " & LineWeight & " " & EventText)
				Catch 
					MsgBox("Error Appending To Hoistman Log File")
				Finally
				End Try
				EventText = "New Line Volume"
				Try
					PrintLine(FileHandle, TimeString & " " & LineVolume & " " & EventText)
				Catch 
					MsgBox("Error Appending To Hoistman Log File")
				Finally
				End Try
				Try
					PrintLine(MirrorLogFileHandle, TimeString & " " & LineVolume & " " & EventText)
				Catch 
					MsgBox("Error Appending To Hoistman Log File")
				Finally
				End Try
				EventText = "New Line Stretch Coefficient"
				Try
					PrintLine(FileHandle, TimeString & " " & StretchCoef & " " & EventText)
				Catch 
					MsgBox("Error Appending To Hoistman Log File")
				Finally
				End Try
				Try
					PrintLine(MirrorLogFileHandle, TimeString & " " & StretchCoef & " " & EventText)
				Catch 
					MsgBox("Error Appending To Hoistman Log File")
				Finally
				End Try
				EventText = "New Sheave Factor"
				Try
					PrintLine(FileHandle, TimeString & " " & SheaveFactor & " " & EventText)
				Catch 
					MsgBox("Error Appending To Hoistman Log File")
				Finally
				End Try
				Try
					PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactor & " " & EventText)
				Catch 
					MsgBox("Error Appending To Hoistman Log File")
				Finally
				End Try
				EventText = "New Deep Grooved Sheave Factor"
				Try
					PrintLine(FileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & EventText)
				Catch 
					MsgBox("Error Appending To Hoistman Log File")
				Finally
				End Try
				Try
					PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & EventText)
				Catch 
					MsgBox("Error Appending To Hoistman Log File")
				Finally
				End Try
				
				'Get new values for tension alarms
				Retry = 0
				Do 
					' A result of "-1" counts as a failed read; the loop stops on the first other
					' result or when Retry reaches RETRYDEFINE.
					Parameter = GetParameters("CC", 5)
					If Parameter <> "-1" Then
						If TensionUnits = "K" Then
							' Pounds to kilograms: "1000" gives 453.5924, rounded to 454, and Str
							' returns " 454" with a leading space.
							TensionAlarm = Str(System.Math.Round(Val(Parameter) * 0.4535924))
						Else
							TensionAlarm = Parameter
						End If
						MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm 'update tension alarm value
						' The bar value is capped at its Maximum, so an alarm above the scale
						' shows a full bar while the label keeps the real number.
						If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
							MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
						Else
							MainMenu.TenAlarmBar.Value = CInt(Val(TensionAlarm))
						End If
						EventText = "New Tension Alarm Value From Acquisition"
						Try
							PrintLine(FileHandle, TimeString & " " & TensionAlarm & " " & EventText)
						Catch 
							MsgBox("Error Appending To Hoistman Log File")
						Finally
						End Try
						Try
							PrintLine(MirrorLogFileHandle, TimeString & " " & TensionAlarm & " " & EventText)
						Catch 
							MsgBox("Error Appending To Hoistman Log File")
						Finally
						End Try
					End If
					Retry = Retry + 1
				Loop Until (Retry = RETRYDEFINE) OrElse Parameter <> "-1"
				
				Retry = 0 'Do 3 times and give up read parameter attempt
				Do 'Get new value for line tension shutdown
					' Same retry scheme for the shutdown value, which updates only the label and
					' the logs, not a bar.
					Parameter = GetParameters("CP", 5)
					If Parameter <> "-1" Then
						If TensionUnits = "K" Then
							TensionSD = Str(System.Math.Round(Val(Parameter) * 0.4535924)) 'in kg's
						Else
							TensionSD = Parameter 'in lbs
						End If
						
						MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
						EventText = "New Tension Shutdown Value From Acquisition"
						Try
							PrintLine(FileHandle, TimeString & " " & TensionSD & " " & EventText)
						Catch 
							MsgBox("Error Appending To Hoistman Log File")
						Finally
						End Try
						Try
							PrintLine(MirrorLogFileHandle, TimeString & " " & TensionSD & " " & EventText)
						Catch 
							MsgBox("Error Appending To Hoistman Log File")
						Finally
						End Try
					End If 'Parameter <> -1
					Retry = Retry + 1
				Loop Until (Retry = RETRYDEFINE) OrElse Parameter <> "-1"
				
				' Releasing TimeDrive lets the next line-size change talk to the port.
				TimeDrive = False
			End If
		End If
		
	End Sub
	Private Sub ExitButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExitButton.Click
		Me.Close()
	End Sub

End Class
