' Polls an external device over the oCP port for one pending command, applies it to the program's
' shared settings and to controls on several other forms, and writes a timestamped record of it to
' two log files. The reply's first character selects the command, and the second character, or
' characters two through seventeen, carry its argument. Numeric arguments are parsed with Val and
' rounded with FormatNumber. For some commands they are also converted from feet or pounds into
' the current depth or tension units before being stored as strings. After the command is applied,
' the correction summary label on MainMenu is rebuilt from the correction flags, whether or not
' the command touched them.
Option Strict Off
Option Explicit On

Partial Public Class MenuForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Takes no arguments and returns nothing; everything it reads and writes is shared state (unit
	''' settings, alarm values, correction and encoder flags) and the public controls of forms such
	''' as MainMenu, AutoCorrSettings, SetLineSize and EncoderStatus. The command branches are
	''' separate If blocks tested one after another against the same first character, so a new
	''' command needs its own block placed before the logging step.
	''' </summary>
	Private Sub ProcessCommand()
		Dim Response As String
		Dim AlarmCommand As String
		' Starts as a single space so a reply that matches no command letter still produces a log
		' line, with a blank description after the raw reply.
		Response = " "


'**** PROCESS COMMANDS RECEIVED FROM HOISTMAN


		oCP.ClearBothBuffers()
		' Both buffers are cleared first so stale bytes from an earlier exchange are not taken as
		' part of this reply; "h" is the request that prompts the device to send its pending
		' command.
		oCP.WriteStringToPort("h")
		' Requests 17 characters: one command character plus a 16-character argument field, which
		' is exactly the span taken by c2 below.
		oCP.Read(17)
		AlarmCommand = oCP.InputStreamString
		' Clearing again after the read discards anything beyond the 17 characters so it cannot be
		' mistaken for the start of the next reply.
		oCP.ClearBothBuffers()


		Dim c As String
		Dim c1 As String
		Dim c2 As String

		' Mid does not fail on a short string: if fewer characters arrive, c1 and c2 are simply
		' shorter or empty, Val of an empty c2 gives 0, and an empty c matches no branch.
		c = Mid(AlarmCommand, 1, 1)
		c1 = Mid(AlarmCommand, 2, 1)
		' c2 covers characters 2 to 17, so the argument starts right after the command letter; Val
		' reads the leading number and stops at the first character that cannot belong to it. For
		' example, a reply starting "B10.5" gives c2 starting "10.5" and Val 10.5, whatever
		' follows.
		c2 = Mid(AlarmCommand, 2, 16)
		
		' H and V are a pair: each sets the grooved-wheel flag and enables exactly one of the two
		' sheave buttons on TensionSettings, so the two buttons stay mutually exclusive.
		If (c = "H") Then
			GroovedWheel = True
			SetLineSize.GroovedWheelTextBox.Text = "YES"
            TensionSettings.SheaveHiButton.Enabled = True
            TensionSettings.SheaveButton.Enabled = False
			Response = "Deep Groove Wheel Enabled Command From External Source"
		End If
		If (c = "V") Then
			GroovedWheel = False
			SetLineSize.GroovedWheelTextBox.Text = "NO"
            TensionSettings.SheaveButton.Enabled = True
            TensionSettings.SheaveHiButton.Enabled = False
			Response = "Deep Groove Wheel Disabled Command From External Source"
		End If
		' These two commands, like R, r, F, f, U, Z, n, *, o and t below, only choose the log
		' text; no setting or control is changed by them here.
		If (c = "q") Then
			Response = "Subtract An Increment Of Depth Command From External Source"
		End If
		If (c = "?") Then
			Response = "Add An Increment Of Depth Command From External Source"
		End If

		If (c = "=") Then
			' The argument is in feet; in metre mode it is converted before display. Example: c2
			' "10" gives 10 * 0.3048 = 3.048, formatted ".00" as "3.05", so the buttons read "Add
			' 3.05 Mt" and "Sub 3.05 Mt". In feet mode the same input becomes "10.00 Ft". The
			' ".00" format has no digit before the point, so a value below one shows as ".50"
			' rather than "0.50".
			If DepthUnits = "M" Then
				'UPGRADE_WARNING: Couldn't resolve default property of object AddSubIncrement. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				AddSubIncrement = Format(Val(c2) * 0.3048, ".00")
                DepthMenu.AddFootButton.Text = "Add " & AddSubIncrement & " Mt"
                DepthMenu.SubFootButton.Text = "Sub " & AddSubIncrement & " Mt"
				Response = "Add/Subtract Increment In Feet From External Source"
			Else
				'UPGRADE_WARNING: Couldn't resolve default property of object AddSubIncrement. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				AddSubIncrement = Format(Val(c2), ".00")
                DepthMenu.AddFootButton.Text = "Add " & AddSubIncrement & " Ft"
                DepthMenu.SubFootButton.Text = "Sub " & AddSubIncrement & " Ft"
				Response = "Add/Subtract Increment In Feet From External Source"
			End If
		End If


		
		' a and i toggle ShowValidMarks and update the MainMenu label that states which marks are
		' shown and beeped.
		If (c = "a") Then
			ShowValidMarks = True
            MainMenu.ShowValidMarksLabel.Text = "Show And Beep Valid Marks"
			Response = "Show And Beep Valid Marks Only Command From External Source"
		End If
		If (c = "i") Then
			ShowValidMarks = False
            MainMenu.ShowValidMarksLabel.Text = "Show And Beep All Marks"
			Response = "Show And Beep All Marks Command From External Source"
		End If
		
		If (c = "B") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object MudWeight. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			MudWeight = FormatNumber(Val(c2), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
			Response = "Mud Weight Command From External Source"
		End If
		' Enabling pipe stretch correction also forces magnetic-mark correction on when it was
		' off, and in that case disables the dynamic stretch button; the log text records which of
		' the two cases happened.
		If (c = "e") Then
			PipeCorrToTension = True
            AutoCorrSettings.PipeStrCorrText.Text = "Enabled"
			If CorrToMarks = False Then
				CorrToMarks = True
                AutoCorrSettings.MMDCorrText.Text = "Enabled"
                AutoCorrSettings.DynStretchCorrButton.Enabled = False
				Response = "Enable Pipe And Mark w/Stretch Correction Command From External Source"
			Else
				Response = "Enable Pipe Stretch Correction Command From External Source"
			End If
		End If

		' Turning pipe correction off leaves mark correction as it was; only Q below clears both.
		If (c = "b") Then
			PipeCorrToTension = False
            AutoCorrSettings.PipeStrCorrText.Text = "Disabled"
			Response = "Disable Pipe Stretch Correction Command From External Source"
		End If
		
		If (c = "l") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object MaxDepthAlarm. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			MaxDepthAlarm = FormatNumber(Val(c2), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
			If DepthUnits = "M" Then
				'UPGRADE_WARNING: Couldn't resolve default property of object MaxDepthAlarm. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				MaxDepthAlarm = Str(Val(MaxDepthAlarm) * 0.3048)
			End If
            MainMenu.MaxDepthAlarmLabel.Text = "Max Depth Alarm: " & MaxDepthAlarm
			Response = "Max Depth Alarm (In Feet) Command From External Source"
		End If
		
		' The surface alarm is stored as sent, rounded to whole feet, with no metre conversion.
		If (c = "A") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object SurfaceAlarm. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			SurfaceAlarm = FormatNumber(Val(c2), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
            MainMenu.SurfaceAlarmLabel.Text = "Surface Alarm: " & SurfaceAlarm
			Response = "Surface Alarm (In Feet) Command From External Source"
		End If
		
		' K and J set SurfaceShutdown and show the state on MainMenu in green when enabled and red
		' when disabled.
		If (c = "K") Then
			SurfaceShutdown = True
            MainMenu.SurfaceShutdownLabel.Text = "SURFACE SHUTDOWN ENABLED"
            MainMenu.SurfaceShutdownLabel.ForeColor = System.Drawing.Color.Green
			Response = "Surface Shutdown Enabled Command From External Source"
		End If
		
		If (c = "J") Then
			SurfaceShutdown = False
            MainMenu.SurfaceShutdownLabel.Text = "SURFACE SHUTDOWN DISABLED"
            MainMenu.SurfaceShutdownLabel.ForeColor = System.Drawing.Color.Red
			Response = "Surface Shutdown Disabled Command From External Source"
		End If
		
		If (c = "M") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object TensionAlarm. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			TensionAlarm = FormatNumber(Val(c2), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
			If TensionUnits = "K" Then
				'UPGRADE_WARNING: Couldn't resolve default property of object TensionAlarm. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				TensionAlarm = Str(System.Math.Round(Val(TensionAlarm) * 0.4535924))
			End If
            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
			Response = "Tension Alarm Value (In Lbs) Command From External Source"
		End If
		
		If (c = "G") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object TensionSD. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			TensionSD = FormatNumber(Val(c2), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
			If TensionUnits = "K" Then
				'UPGRADE_WARNING: Couldn't resolve default property of object TensionSD. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				TensionSD = Str(System.Math.Round(Val(TensionSD) * 0.4535924))
			End If
            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
			Response = "Tension Shutdown Value (In Lbs) Command From External Source"
		End If
		
		If (c = "(") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object DeltaTensionAlarm. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			DeltaTensionAlarm = FormatNumber(Val(c2), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
			If TensionUnits = "K" Then
				'UPGRADE_WARNING: Couldn't resolve default property of object DeltaTensionAlarm. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				DeltaTensionAlarm = Str(System.Math.Round(Val(DeltaTensionAlarm) * 0.4535924))
			End If
            MainMenu.DiffTensionLabel.Text = "Diff Tension Alarm: " & DeltaTensionAlarm
			Response = "Diff Tension Alarm Value (In Lbs) Command From External Source"
		End If
		
		If (c = ")") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object DeltaTensionSD. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			DeltaTensionSD = FormatNumber(Val(c2), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
			If TensionUnits = "K" Then
				'UPGRADE_WARNING: Couldn't resolve default property of object DeltaTensionSD. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				DeltaTensionSD = Str(System.Math.Round(Val(DeltaTensionSD) * 0.4535924))
			End If
            MainMenu.DiffTensionSDLabel.Text = "Diff Tension Shutdown Alarm: " & DeltaTensionSD
			Response = "Diff Tension Shutdown Value (In Lbs) Command From External Source"
		End If
		' Enabling dynamic correction greys out the mark and pipe correction buttons but does not
		' clear CorrToMarks or PipeCorrToTension; the summary label at the end still shows only
		' "Dynamic Tension" because that flag is checked first.
		If (c = "k") Then
			DynCorrToTension = True
            AutoCorrSettings.DynStrCorrText.Text = "Enabled"
            AutoCorrSettings.MMDCorrButton.Enabled = False
            AutoCorrSettings.PipeCorrButton.Enabled = False
			Response = "Enable Dynamic Stretch Correction Command From External Source"
		End If

		If (c = "j") Then
			DynCorrToTension = False
            AutoCorrSettings.DynStrCorrText.Text = "Disabled"
            AutoCorrSettings.MMDCorrButton.Enabled = True
            AutoCorrSettings.PipeCorrButton.Enabled = True
			Response = "Disable Dynamic Stretch Correction Command From External Source"
		End If
		
		If (c = "R") Then
			Response = "Test Shutdown Command From External Source"
		End If
		
		If (c = "r") Then
			Response = "Release Shutdown Command From External Source"
		End If
		
		If (c = "F") Then
			Response = "Test Load Cell Shunt Command From External Source"
		End If
		
		If (c = "f") Then
			Response = "Release Load Cell Shunt Command From External Source"
		End If
		
		If (c = "L") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object SheaveFactor. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			SheaveFactor = FormatNumber(Val(c2), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
			Response = "Set Sheave Factor Command From External Source"
		End If
		
		If (c = "{") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object SimSpeed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			SimSpeed = FormatNumber(Val(c2), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
			If Val(SimSpeed) = 0 Then
				SimulatorOn = False
				Response = "Set Simulator OFF Command From External Source"
			Else
				SimulatorOn = True
				Response = "Set Simulator ON Speed (In Ft/Min)Command From External Source"
			End If
		End If
		
		' Enabling mark correction also turns dynamic correction off and disables its button, so
		' this command never leaves both modes active.
		If (c = "m") Then
            CorrToMarks = True
            AutoCorrSettings.MMDCorrText.Text = "Enabled"
            AutoCorrSettings.MMDCorrButton.Enabled = True
            AutoCorrSettings.PipeCorrButton.Enabled = True
            response = "Enable Magnetic Mark w/Stretch Correction Command From External Source"
			
            DynCorrToTension = False
            AutoCorrSettings.DynStrCorrText.Text = "Disabled"
            AutoCorrSettings.DynStretchCorrButton.Enabled = False
        End If
		
		' Disabling mark correction also clears pipe correction when it was on, the counterpart of
		' e, which turns mark correction on whenever it enables pipe correction.
		If (c = "Q") Then
			CorrToMarks = False
            AutoCorrSettings.MMDCorrText.Text = "Disabled"
            AutoCorrSettings.DynStretchCorrButton.Enabled = True
            Response = "Disable Magnetic Mark w/Stretch Correction Command From External Source"
			If PipeCorrToTension = True Then
				PipeCorrToTension = False
                AutoCorrSettings.PipeStrCorrText.Text = "Disabled"
				Response = "Disable Magnetic Mark w/Stretch And Pipe Correction Command From External Source"
			End If
		End If
		
		' c1 picks the line size: digits 0 to 7 map to fixed sizes, and anything else, including a
		' missing character, selects Other. The 5K head is checked before the 3K head, so if both
		' flags were set the SetLineSize form is the one changed.
		If (c = "N") Then
			If c1 = "0" Then
				LineOther = False
				If Head5K = True Then
                    SetLineSize.Button7_32.Checked = True
                    response = "Line Size 7/32 Command From External Source"
				ElseIf Head3K = True Then 
                    SetLineSize3K.Button7_32.Checked = True
                    response = "Line Size 7/32 Command From External Source"
				Else
					Response = "Line Size 7/32 Command From External Source Ignored For Selected Head Type"
				End If
			ElseIf c1 = "1" Then 
				LineOther = False
				If Head5K = True Then
                    SetLineSize.Button9_32.Checked = True
                    response = "Line Size 9/32 Command From External Source"
				ElseIf Head3K = True Then 
                    SetLineSize3K.Button9_32.Checked = True
                    response = "Line Size 9/32 Command From External Source"
				Else
					Response = "Line Size 9/32 Command From External Source Ignored For Selected Head Type"
				End If
			ElseIf c1 = "2" Then 
				LineOther = False
				If Head5K = True Then
                    SetLineSize.Button5_16.Checked = True
                    response = "Line Size 5/16 Command From External Source"
				ElseIf Head3K = True Then 
                    SetLineSize3K.Button5_16.Checked = True
                    response = "Line Size 5/16 Command From External Source"
				Else
					Response = "Line Size 5/16 Command From External Source Ignored For Selected Head Type"
				End If
			ElseIf c1 = "3" Then 
				LineOther = False
				If Head5K = True Then
                    SetLineSize.Button3_8.Checked = True
                    response = "Line Size 3/8 Command From External Source"
				ElseIf Head3K = True Then 
                    SetLineSize3K.Button3_8.Checked = True
                    response = "Line Size 3/8 Command From External Source"
				Else
					Response = "Line Size 3/8 Command From External Source Ignored For Selected Head Type"
				End If
			ElseIf c1 = "4" Then 
				LineOther = False
				If Head5K = True Then
                    SetLineSize.Button7_16.Checked = True
                    response = "Line Size 7/16 Command From External Source"
				ElseIf Head3K = True Then 
                    SetLineSize3K.Button1_4.Checked = True
                    response = "Line Size 1/4 Command From External Source"
				Else
					Response = "Line Size (1/4 or 7/16) Command From External Source Ignored For Selected Head Type"
				End If
			ElseIf c1 = "5" Then 
				LineOther = False
				If Head5K = True Then
                    SetLineSize.Button15_32.Checked = True
                    response = "Line Size 15/32 Command From External Source"
				ElseIf Head3K = True Then 
					Response = "Line Size 15/32 Command From External Source Ignored For Selected Head Type"
				Else
					Response = "Line Size 15/32 Command From External Source Ignored For Selected Head Type"
				End If
			ElseIf c1 = "6" Then 
				LineOther = False
				If Head5K = True Then
                    SetLineSize.Button474.Checked = True
                    response = "Line Size .474 Command From External Source"
				ElseIf Head3K = True Then 
					Response = "Line Size .474 Command From External Source Ignored For Selected Head Type"
				Else
					Response = "Line Size .474 Command From External Source Ignored For Selected Head Type"
				End If
			ElseIf c1 = "7" Then 
				LineOther = False
				If Head5K = True Then
                    SetLineSize.Button484.Checked = True
                    response = "Line Size .484 Command From External Source"
				ElseIf Head3K = True Then 
					Response = "Line Size .484 Command From External Source Ignored For Selected Head Type"
				Else
					Response = "Line Size .484 Command From External Source Ignored For Selected Head Type"
				End If
			Else
				LineOther = True
				If Head5K = True Then
                    SetLineSize.ButtonOther.Checked = True
				ElseIf Head3K = True Then 
                    SetLineSize3K.ButtonOther.Checked = True
				Else
                    SetLineSize.ButtonOther.Checked = True
                    SetLineSize3K.ButtonOther.Checked = True
				End If
                Response = "Line Size Other Command From External Source"
			End If
		End If
		
		If (c = "O") Then
			MainMenu.LastMarkBox.Text = ""
			MainMenu.MarkSpacingBox.Text = ""
			MarkDepth = ""
			Response = "Find First Magnetic Mark Command From External Source"
		End If
		
		If (c = "P") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object EncoderPPR. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			EncoderPPR = FormatNumber(Val(c2), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
			Response = "Encoder Pulses Per Revolution Command From External Source"
		End If
		
		If (c = "T") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object ToolWeight. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ToolWeight = FormatNumber(Val(c2), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
			If TensionUnits = "K" Then
				'UPGRADE_WARNING: Couldn't resolve default property of object ToolWeight. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				ToolWeight = Str(System.Math.Round(Val(ToolWeight) * 0.4535924))
			End If
			Response = "Tool Weight (In Lbs)Command From External Source"
		End If
		
		' Only the log text changes; DepthUnits and TensionUnits are not set here, so the
		' conversions in this method keep using the current units. An unlisted second character
		' leaves the response blank.
		If (c = "U") Then
			If c1 = "F" Then
				Response = "Depth Units In Feet Command From External Source"
			End If
			If c1 = "M" Then
				Response = "Depth Units In Meters Command From External Source"
			End If
			If c1 = "P" Then
				Response = "Tension Units In Pounds Command From External Source"
			End If
			If c1 = "K" Then
				Response = "Tension Units In Kilograms Command From External Source"
			End If
		End If

		If (c = "W") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object WheelSize. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			WheelSize = FormatNumber(Val(c2), 4, TriState.UseDefault, TriState.UseDefault, TriState.False)
			If DepthUnits = "M" Then
				'UPGRADE_WARNING: Couldn't resolve default property of object WheelSize. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				WheelSize = Str(Val(WheelSize) * 0.3048)
			End If
			Response = "Wheel Size (In Feet)Command From External Source"
		End If
		
		If (c = "%") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object Shim. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			Shim = FormatNumber(Val(c2), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
			If Val(Shim) = 0 Then
				CorrToWheel = False
			Else
				CorrToWheel = True
			End If
			If DepthUnits = "M" Then 
			End If
			Response = "Set Depth Shim (In Feet) Per KFt Command From External Source"
		End If
		
		' c1 selects the mark spacing text stored in DisableMark and shown in SetMMD.OffMarkBox;
		' an unlisted c1 leaves both unchanged and the log response blank.
		If c = "X" Then
			If c1 = "C" Then
				DisableMark = "100Ft"
                SetMMD.OffMarkBox.Text = DisableMark
				Response = "Magnetic Mark 100 Feet Spacing Command From External Source"
			End If
			If c1 = "L" Then
				DisableMark = "50Mt"
                SetMMD.OffMarkBox.Text = DisableMark
				Response = "Magnetic Mark 50 Meter Spacing Command From External Source"
			End If
			If c1 = "F" Then 
				DisableMark = "25Mt"
                SetMMD.OffMarkBox.Text = DisableMark
				Response = "Magnetic Mark 25 Meter Spacing Command From External Source"
			End If
			If c1 = "T" Then
				DisableMark = "20Mt"
                SetMMD.OffMarkBox.Text = DisableMark
				Response = "Magnetic Mark 20 Meter Spacing Command From External Source"
			End If			
			If c1 = "X" Then
				DisableMark = "10Mt"
                SetMMD.OffMarkBox.Text = DisableMark
				Response = "Magnetic Mark 10 Meter Spacing Command From External Source"
			End If
			If c1 = "G" Then
				DisableMark = "50Ft"
                SetMMD.OffMarkBox.Text = DisableMark
				Response = "Magnetic Mark 50 Feet Spacing Command From External Source"
			End If
		End If
		
		If (c = "E") Then
			EncoderDir = True
			Response = "Default Encoder Direction Command From External Source"
		End If
		If (c = "I") Then
			EncoderDir = False
			Response = "Reverse Encoder Direction Command From External Source"
		End If
		
		If c = "x" Then
			Encoder1Enabled = True
            EncoderStatus.Encoder1TextBox.Text = "Enabled"
			Response = "Encoder 1 Enabled Command From External Source"
		End If
		' g and z disable an encoder only while the other one is enabled; a refused request is
		' logged as rejected and changes nothing.
		If c = "g" Then
			If Encoder2Enabled = True Then
				Encoder1Enabled = False
                EncoderStatus.Encoder1TextBox.Text = "Disabled"
				Response = "Encoder 1 Disabled Command From External Source"
			Else
				Response = "Encoder 1 Disabled Command From External Source Rejected!"
			End If
		End If

		If c = "z" Then
			If Encoder1Enabled = True Then
				Encoder2Enabled = False
                EncoderStatus.Encoder2TextBox.Text = "Disabled"
				Response = "Encoder 2 Disabled Command From External Source"
			Else
				Response = "Encoder 2 Disabled Command From External Source Rejected!"
			End If
		End If
		
		If c = "y" Then
			Encoder2Enabled = True
            EncoderStatus.Encoder2TextBox.Text = "Enabled"
			Response = "Encoder 2 Enabled Command From External Source"
		End If

		If c = "Y" Then
			'UPGRADE_WARNING: Couldn't resolve default property of object EnableMark. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			EnableMark = FormatNumber(Val(c2), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
            SetMMD.OnMarkBox.Text = EnableMark
			Response = "Magnetic Mark Window Width (In Feet) Command From External Source"
		End If
		
		If c = "Z" Then
			Response = "Set Depth Command From External Source"
		End If
				
		If (c = "S") Then

			'UPGRADE_WARNING: Couldn't resolve default property of object EncoderOutPPF. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			EncoderOutPPF = FormatNumber(Val(c2), 0, TriState.UseDefault, TriState.UseDefault, TriState.False)
			If Val(EncoderOutPPF) > 1000 Then
				EncoderOutPPF = "1000"
			End If
			Response = "Encoder Out Pulses Per Foot Command From External Source"
		End If
		
		' + and _ choose corrected or raw output pulses and show the choice in EncoderStatus.
		If (c = "+") Then
			CorrectedOut = True
            EncoderStatus.EncoderOutTextBox.Text = "Corrected"
			Response = "Corrected Encoder Output Pulses Command From External Source"
		End If
		
		If (c = "_") Then
			CorrectedOut = False
            EncoderStatus.EncoderOutTextBox.Text = "Raw"
			Response = "Raw Encoder 1 Output Pulses Command From External Source"
		End If
		
		If (c = "n") Then
			Response = "Alarm Off Command From External Source"
		End If
			
		If (c = "*") Then
			Response = "Alarm On Command From External Source"
		End If
		
		If (c = "o") Then
			Response = "Zero Cal Tension Command From External Source"
		End If
		
		If (c = "t") Then
			Response = "Shunt Cal Tension Command From External Source"
		End If
		
		' Switches to magnetic-mark mode: hides the CCL depth box, meter, gain slider and its
		' Min/Max labels, relabels and clears the spacing boxes for marks, and sets correction to
		' marks plus pipe with dynamic correction off and its button disabled.
		If (c = "$") Then
			MMD_CCLnot = True
            MainMenu.ShowValidMarksLabel.Visible = True
            MainMenu.CCLDepthBox.Visible = False
            MainMenu.CCLDepthLabel.Visible = False
            MainMenu.LastMarkLabel.Text = "LAST MARK"
            MainMenu.MarkSpacingLabel.Text = "MARK SPACING"
            MainMenu.MarkSpacingBox.Text = ""
            MainMenu.LastMarkBox.Text = ""
            MainMenu.AxMeter1.Visible = False
            MainMenu.GainLabel.Visible = False
            MainMenu.AxSlider1.Visible = False
            MainMenu.Min.Visible = False
            MainMenu.Max.Visible = False
            CorrToMarks = True
            AutoCorrSettings.MMDCorrText.Text = "Enabled"
            PipeCorrToTension = True
            AutoCorrSettings.PipeStrCorrText.Text = "Enabled"
            AutoCorrSettings.MMDCorrButton.Enabled = True
            AutoCorrSettings.PipeCorrButton.Enabled = True
            AutoCorrSettings.DynStretchCorrButton.Enabled = False
            DynCorrToTension = False
            AutoCorrSettings.DynStrCorrText.Text = "Disabled"
			Response = "Mag Mark Mode Command From External Source"
		End If
		
		' Switches to CCL mode, the mirror of $: shows the CCL meter and gain controls, relabels
		' the boxes for collars, turns mark and pipe correction off and disables their buttons,
		' and leaves dynamic correction off but enables its button so it can be chosen.
		If (c = "@") Then
			MMD_CCLnot = False
            MainMenu.ShowValidMarksLabel.Visible = False
            MainMenu.CCLDepthBox.Visible = True
            MainMenu.CCLDepthLabel.Visible = True
            MainMenu.AxMeter1.CaptionText = "CCL"
            MainMenu.LastMarkLabel.Text = "LAST COLLAR"
            MainMenu.MarkSpacingLabel.Text = "COLLAR SPACING"
            MainMenu.MarkSpacingBox.Text = ""
            MainMenu.LastMarkBox.Text = ""
            MainMenu.AxMeter1.Visible = True
            MainMenu.AxSlider1.Visible = True
            MainMenu.GainLabel.Visible = True
            MainMenu.Min.Visible = True
            MainMenu.Max.Visible = True
            CorrToMarks = False
            AutoCorrSettings.MMDCorrText.Text = "Disabled"
            PipeCorrToTension = False
            AutoCorrSettings.PipeStrCorrText.Text = "Disabled"
            AutoCorrSettings.MMDCorrButton.Enabled = False
            AutoCorrSettings.PipeCorrButton.Enabled = False
            AutoCorrSettings.DynStretchCorrButton.Enabled = True
            DynCorrToTension = False
            AutoCorrSettings.DynStrCorrText.Text = "Disabled"
            Response = "CCL Mode Command From External Source"
		End If

		If (c = "#") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object CCLOffset. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			CCLOffset = Val(FormatNumber(Val(c2), 2, TriState.UseDefault, TriState.UseDefault, TriState.False))
			If DepthUnits = "M" Then
				'UPGRADE_WARNING: Couldn't resolve default property of object CCLOffset. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				CCLOffset = CCLOffset * 0.3048
			End If
			Response = "CCL Offset (In Feet) Command From External Source"
		End If
		
		If (c = "-") Then
			'UPGRADE_WARNING: Couldn't resolve default property of object CCLDelay. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			CCLDelay = FormatNumber(Val(c2), 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
			If DepthUnits = "M" Then
				'UPGRADE_WARNING: Couldn't resolve default property of object CCLDelay. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				CCLDelay = Str(Val(CCLDelay) * 0.3048)
			End If
			Response = "CCL Delay (In Feet) Command From External Source"
		End If
		
		' < and > select the 12,500 or 25,000 lb full-scale tension output and check the matching
		' radio button on TensionOutput.
		If (c = "<") Then
			TensionOutDefault = True
            TensionOutput.TenOut12500RadioButton.Checked = True
			Response = "Tension Out Scale (12,500 Lbs = 10 Vout) Command From External Source"
		End If
		
		If (c = ">") Then
			TensionOutDefault = False
            TensionOutput.TenOut25000RadioButton.Checked = True
			Response = "Tension Out Scale (25,000 Lbs = 10 Vout) Command From External Source"
		End If
		
		
		
Try
            ' Each log write has its own Try, so a failure on the main log does not stop the
            ' mirror write. The raw reply is logged before the description. The message box holds
            ' processing until the user closes it.
            PrintLine(FileHandle, TimeString & " " & AlarmCommand & " " & Response)
Catch
            MsgBox("Error Appending To Hoistman Log File")
End Try
		
Try
            PrintLine(MirrorLogFileHandle, TimeString & " " & AlarmCommand & " " & Response)
Catch
            MsgBox("Error Appending To Hoistman Log File")
End Try
		
		' The summary is derived only from four flags: dynamic correction takes precedence over
		' mark correction, and pipe correction is shown only while mark correction is on. Example:
		' shim on, dynamic off, marks on, pipe off gives "Mrk / Str, Depth Shim".
		If CorrToWheel Then
			If DynCorrToTension Then
                MainMenu.CorrLabel.Text = "Dynamic Tension, Depth Shim"
			Else
				If CorrToMarks Then
					If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe, Depth Shim"
					Else
                        MainMenu.CorrLabel.Text = "Mrk / Str, Depth Shim"
					End If
				Else
                    MainMenu.CorrLabel.Text = "Depth Shim"
				End If
			End If
		Else
			' Same precedence without the shim suffix; with every flag off the label reads "None".
			If DynCorrToTension Then
                MainMenu.CorrLabel.Text = "Dynamic Tension"
			Else
				If CorrToMarks Then
					If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe"
					Else
                        MainMenu.CorrLabel.Text = "Mrk / Str"
					End If
				Else
                    MainMenu.CorrLabel.Text = "None"
				End If
			End If
		End If
		
		
	End Sub
End Class
