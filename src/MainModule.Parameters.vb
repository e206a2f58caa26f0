' Holds the panel's settings as shared module fields, most of them numbers kept as strings, and
' the routines that fill and use them. SetDefaultParameters loads startup values into these fields
' and pushes them onto controls on several forms, so it must run after those forms exist.
' GetParameters sends one command string to the panel through oCP and returns the reply text, or
' "-1" when nothing came back. SaveProfileTable writes the prepared WholeStringFormatted text to a
' file named from the time of day, and AppIsAlreadyRunning checks for a second copy of the
' program.
Imports System.Text

Partial Public Module MainModule
    ''' <summary>
    ''' Current readings and their previous values are held as text, so callers convert them with
    ''' Val before doing arithmetic.
    ''' </summary>
    Public MUnits, LastMUnits, DEPTH, LastDepth, TENSION, LastTension, SPEED, MMD As String
    Public DiffTenZero As Double
    Public ProfileTableFileName As String
    Public ProfileTableFileHandle As Integer
    Public WholeStringFormatted As String ' For Profile Table
    Public LineWeight As String ' Weight of Wireline
    Public LineVolume As String ' cc/30.5m
    Public StretchCoef As String
    Public FirstMarkOffset As String
    Public HideMilliAmpsText As Boolean ' Battery Current Display Option
    Public HideVoltsText As Boolean ' Battery Voltage Display Option
    Public BatteryDischarge As Boolean ' Battery Discharging 
    Public StrongMarks, AllMarks As String
    Public MarkRatioNumber As Double
    Public AddSubIncrement As String ' The Distance We Can Add / Sub To Current Depth
    Public TotalMarkCorrection As String 'All Corrections From Reset Number To Calc New Mark Value
    Public Mark As Single
    Public MarkDepth, CCLDepth, MarkSpacing, CCLSpacing As String
    Public SurfaceAlarm, MaxDepthAlarm, TensionAlarm, TensionSD, DeltaTensionAlarm, DeltaTensionSD As String
    Public SheaveFactor, SheaveFactorDeepGroove, WheelSize, EncoderPPR, SimSpeed As String
    Public CCLOffset As Double
    Public DisableMark, EnableMark As String
    Public DepthUnits As String ' Feet Or Meter Calc For New Bar Scales
    Public TensionUnits As String
    Public ToolWeight, MudWeight As String ' Used In MMD To Properly Calc Friction Tension, Affects Max Depth Alarm
    Public Encoder1Raw, Encoder2Raw As String
    Public Shim As String ' +/- Value Of Encoder Error Correcting Depth
    Public CCLDelay As String
    Public EncoderOutPPF As String
    Public FixedWellMarkerDepth, FixedWellMarkerTolerance20M, FixedWellMarkerTolerance10M As String
    Public TensionOutFullscale As String
    ''' <summary>
    ''' These correction flags together decide which text SetDefaultParameters puts in
    ''' MainMenu.CorrLabel.
    ''' </summary>
    Public DiffTension, CorrToMarks, DynCorrToTension, CorrToWheel, PipeCorrToTension As Boolean
    Public EncoderDir, Encoder1Enabled, Encoder2Enabled, MMD_CCLnot As Boolean
    Public DepthAlarmArmed, MaxDepthAlarmArmed, SurfaceShutdownArmed As Boolean
    Public LineOther, GroovedWheel As Boolean
    Public SimulatorOn, ShowValidMarks, TensionOutDefault As Boolean
    Public CallProcessCommand As Boolean
    Public Head5K, Head3K, HeadOther As Boolean
    Public GainValue, AlarmGainValue As Integer
    ''' <summary>
    ''' Each table array is paired with an index that names the next free slot; SetDefaultParameters
    ''' leaves one empty entry at 0 and the index at 1.
    ''' </summary>
    Public MarkTableArray() As String
    Public MarkTableIndex As Integer
    Public CCLTableArray() As String
    Public CCLTableIndex As Integer
    Public CorrectedOut As Boolean
    Public SurfaceShutdown, SendSurfaceShutdown As Boolean
    Public LineSizeIndex As Integer

    ''' <summary>
    ''' The reply is whatever oCP.InputStreamString holds after reading BytesToRead bytes, so
    ''' callers must treat "-1" as no answer rather than as a value.
    ''' </summary>
    Public Function GetParameters(ByVal Command As String, ByVal BytesToRead As Integer) As String
        Dim EncodingBytes As Byte() ' CharX Value
        Dim WriteEncoding As ASCIIEncoding
        Dim PICCount As Long
        Dim InputString, TempString, IDString, DepthString As String
        Dim TempReturnString As String
        InputString = ""
        TempReturnString = ""
        IDString = ""
        DepthString = ""
        PICCount = 1
        ' Spins about 400,000 increments as a pause before the buffers are cleared, so the delay
        ' depends on processor speed.
        Do
            PICCount = PICCount + 1
        Loop Until PICCount > 400000 'This is crazy, but for some reason I can't get Threading.Thread.Sleep(20) to work

        ' Clearing both buffers first keeps leftover bytes from an earlier exchange out of this
        ' reply.
        oCP.ClearBothBuffers()
        InputString = Command 'Returns proper panel's command string
        WriteEncoding = New System.Text.ASCIIEncoding ' Init WriteEncoding Variable
        ' The command goes out as ASCII with a carriage return (Chr(13)) appended as its
        ' terminator.
        EncodingBytes = WriteEncoding.GetBytes(InputString & Chr(13)) ' Set Cx Command To EncodingBytes Variable
        Try
            oCP.WriteToPort(EncodingBytes) ' Set The Encoding Bytes On Port As OutPut string 
        Catch ex As Exception
            ' A failed write only shows a message; the read below still runs and will normally
            ' come back empty, giving "-1".
            MessageBox.Show("Unable To Send Cx Command To Comm Port!")
        End Try
        Try
            ' Read errors are swallowed, leaving TempReturnString empty so the function returns
            ' "-1".
            oCP.Read(BytesToRead) 'Returns correct InputStreamString based U command
            TempReturnString = oCP.InputStreamString
        Catch ex As Exception
        End Try
        If TempReturnString <> "" Then
            Return TempReturnString
        Else
            Return "-1"
        End If
    End Function

    ''' <summary>
    ''' Writes both the module fields and the matching form controls, so the screens start out
    ''' agreeing with the stored values.
    ''' </summary>
    Public Sub SetDefaultParameters() ' Used To Init Vaiables At Startup
        'System Depth And Tension Parameters
        DEPTH = "0"
        LastDepth = "0"
        SPEED = "0"
        TENSION = "0"
        LastTension = "0"
        MMD = ""
        SimSpeed = "0"
        MarkDepth = "0"
        CCLDepth = "0"
        MarkSpacing = ""
        CCLSpacing = ""
        CCLDelay = "0.0"
        TotalMarkCorrection = "0.00"
        FirstMarkOffset = "0.00"
        TensionOutFullscale = "12500"
        MMD_CCLnot = True
        AutoCorrSettings.MMDCorrButton.Enabled = True
        AutoCorrSettings.PipeCorrButton.Enabled = True
        AutoCorrSettings.DynStretchCorrButton.Enabled = True
        MainMenu.ShowValidMarksLabel.Visible = True
        MainMenu.MarkSpacingLabel.Text = "MARK SPACING"
        MainMenu.MarkSpacingBox.Text = ""
        MainMenu.LastMarkLabel.Text = "LAST MARK"
        MainMenu.LastMarkBox.Text = ""
        MainMenu.CCLDepthBox.Visible = False
        MainMenu.CCLDepthLabel.Visible = False
        MainMenu.AxMeter1.CaptionText = "MMD"
        MainMenu.AxMeter1.Visible = False
        MainMenu.GainLabel.Visible = False
        MainMenu.AxSlider1.Visible = False
        MainMenu.Min.Visible = False
        MainMenu.Max.Visible = False
        ' The unit codes are set before the unit-dependent blocks below, which read them to pick
        ' meter or feet and pound or kilogram values.
        DepthUnits = "M" ' Default Unit Is Meter
        TensionUnits = "P" ' Default Unit Is Pound
        MUnits = "M"
        LastMUnits = MUnits
        SetUnits.MetersButton.Checked = True
        SetUnits.PoundsButton.Checked = True
        MainMenu.TensionUnitsLabel.Text = "TENSION BAR (X1000 Lbs)"
        SetTensionScale.BarScale0_20000.Checked = True
        SetTensionScale.AnalogButton0_1000.Checked = True
        SetTensionScale.IncrementalButton.Checked = True
        ' TENSION is "0" at this point, so the differential tension baseline starts at 0.
        DiffTenZero = Val(TENSION)
        DiffTension = False
        MainMenu.DiffIncLabel.Text = "INCREMENTAL"
        MainMenu.AxMeter.HandValue = 0
        'Linesize / Criteria Settings
        LineSizeIndex = 5
        StretchCoef = "0.80"
        LineVolume = "8.96"
        SheaveFactor = "1.02"
        SheaveFactorDeepGroove = "2.14"
        SetLineSize.Button15_32.Checked = True
        SetLineSize3K.Button7_32.Checked = True
        LineOther = False 'Whether User Uses Inch's Or CM's (1000X Factor)
        Head3K = False
        Head5K = True
        HeadOther = False ' 10K, 15K, Islam, Other...
        HeadMenu.Head5KRadioButton.Checked = True
        ' Alarm System Settings
        DepthAlarmArmed = False
        MaxDepthAlarmArmed = True
        SurfaceShutdownArmed = False
        SimulatorOn = False
        ShowValidMarks = True
        MainMenu.ShowValidMarksLabel.Text = "Show And Beep Valid Marks"
        TensionOutDefault = True
        TensionOutput.TenOut12500RadioButton.Checked = True

        ' Each branch holds the same limits in its own unit, for example 30000 ft × 0.3048 = 9144
        ' m for the max depth and well marker, 2.0000 ft ≈ 0.6096 m for the wheel, and 65.62 ft ≈
        ' 20 m and 32.81 ft ≈ 10 m for the marker tolerances.
        If DepthUnits = "F" Then
            MainMenu.DepthLabel.Text = "DEPTH (feet)"
            MainMenu.LineSpeedLabel.Text = "SPEED  (fpm)"
            CCLOffset = 0
            EnableMark = "2.96"
            SurfaceAlarm = "100"
            MaxDepthAlarm = "30000"
            FixedWellMarkerDepth = "30000"
            FixedWellMarkerTolerance20M = "65.62"
            FixedWellMarkerTolerance10M = "32.81"
            MudWeight = "8.3"
            WheelSize = "2.0000"
            AddSubIncrement = "0.305"
            DepthMenu.AddFootButton.Text = "Add " & AddSubIncrement & " Ft"
            DepthMenu.SubFootButton.Text = "Sub " & AddSubIncrement & " Ft"
        Else
            MainMenu.DepthLabel.Text = "DEPTH (meters)"
            MainMenu.LineSpeedLabel.Text = "SPEED  (mpm)"
            CCLOffset = 0
            EnableMark = "0.9"
            SurfaceAlarm = "30.5"
            MaxDepthAlarm = "9144"
            FixedWellMarkerDepth = "9144"
            FixedWellMarkerTolerance20M = "20.00"
            FixedWellMarkerTolerance10M = "10.00"
            MudWeight = "994.56"
            WheelSize = ".6096"
            AddSubIncrement = "0.1"
            DepthMenu.AddFootButton.Text = "Add " & AddSubIncrement & " Mt"
            DepthMenu.SubFootButton.Text = "Sub " & AddSubIncrement & " Mt"
        End If

        MainMenu.SurfaceAlarmLabel.Text = "Surface Alarm: " & SurfaceAlarm
        MainMenu.MaxDepthAlarmLabel.Text = "Max Depth Alarm: " & MaxDepthAlarm

        ' The kilogram branch holds the pound values converted at about 0.4536 kg/lb, so 2400 lb
        ' becomes 1089, 3000 becomes 1361 and 500 becomes 227.
        If TensionUnits = "P" Then
            TensionAlarm = "2400"
            ' The alarm is clamped so the bar's Value is never set above its Maximum; the label
            ' below still shows the full TensionAlarm text.
            If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
                MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
            Else
                MainMenu.TenAlarmBar.Value = Val(TensionAlarm)
            End If
            TensionSD = "3000"
            DeltaTensionAlarm = "500"
            DeltaTensionSD = "1000"
            ToolWeight = "1000"
            LineWeight = "326" 'Weight Of Slickline In Lbs/Kft
        Else
            TensionAlarm = "1089"
            If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
                MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
            Else
                MainMenu.TenAlarmBar.Value = Val(TensionAlarm)
            End If
            TensionSD = "1361"
            DeltaTensionAlarm = "227"
            DeltaTensionSD = "454"
            ToolWeight = "454"
            LineWeight = "148" 'Weight Of Slickline In Kgs/Kmt
        End If
        MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
        MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
        MainMenu.DiffTensionSDLabel.Text = "Diff Tension Shutdown Alarm: " & DeltaTensionSD
        MainMenu.DiffTensionLabel.Text = "Diff Tension Alarm: " & DeltaTensionAlarm

        SetMMD.OnMarkBox.Text = EnableMark
        ' DisableMark carries its unit inside the string, unlike EnableMark, which is a bare
        ' number.
        DisableMark = "50Mt"
        SetMMD.OffMarkBox.Text = DisableMark
        MarkDepth = "" ' Reset Mark Depth
        Mark = 1.0

        'Default Shim Settings
        CorrToMarks = False
        AutoCorrSettings.MMDCorrText.Text = "Disabled"
        DynCorrToTension = False
        AutoCorrSettings.DynStrCorrText.Text = "Disabled"
        PipeCorrToTension = False
        AutoCorrSettings.PipeStrCorrText.Text = "Disabled"
        Encoder1Enabled = True
        EncoderStatus.Encoder1TextBox.Text = "Enabled"
        Encoder2Enabled = True
        EncoderStatus.Encoder2TextBox.Text = "Enabled"
        CorrectedOut = False
        EncoderStatus.EncoderOutTextBox.Text = "Raw"
        SurfaceShutdown = False
        MainMenu.SurfaceShutdownLabel.Text = "SURFACE SHUTDOWN DISABLED"
        MainMenu.SurfaceShutdownLabel.ForeColor = Color.Red
        SendSurfaceShutdown = False
        GroovedWheel = False
        SetLineSize.GroovedWheelTextBox.Text = "NO"
        TensionSettings.SheaveButton.Enabled = True
        TensionSettings.SheaveHiButton.Enabled = False
        EncoderPPR = "1200" ' Init To 600 ppr ( 1200 Pulses )
        EncoderOutPPF = "600" 'Init To 600 ppf
        EncoderDir = True ' True = Pos Count On Lower Wheel Voltage 
        Shim = "0.00"
        CorrToWheel = False
        StrongMarks = "0"
        AllMarks = "0"
        ' MarkRatioNumber starts at 100 with both mark counts at "0".
        MarkRatioNumber = 100
        Encoder1Raw = "0.00"
        MainMenu.Raw1TextBox.Text = Encoder1Raw
        Encoder2Raw = "0.00"
        MainMenu.Raw2TextBox.Text = Encoder2Raw
        BatteryDischarge = True
        HideMilliAmpsText = True
        MainMenu.MilliAmpsLabel.Visible = False
        HideVoltsText = True
        MainMenu.VoltsLabel.Visible = False
        CallProcessCommand = False
        MainMenu.AxSlider.TicMaxNumber = 20
        MainMenu.AxSlider.TicLineNum = 20
        MainMenu.AxSlider.Max = 20000
        MainMenu.AxSlider.TicEnd = 20000

        MainMenu.AxSlider1.Value = 5

        ' Math.Round rounds halves to the even number, so the slider's 5 gives 5 × 25.5 = 127.5,
        ' which becomes 128.
        GainValue = Math.Round(MainMenu.AxSlider1.Value * 25.5)
        ' Str puts a leading space before a positive number, so Trim is needed to get "128" rather
        ' than " 128".
        SliderValue = Str(GainValue).Trim

        AlarmVolume.AxSlider2.Value = 5

        ' With the alarm slider at 5, 5 × 12.7 = 63.5 rounds to the even 64.
        AlarmGainValue = Math.Round(AlarmVolume.AxSlider2.Value * 12.7)
        AlarmSliderValue = Str(AlarmGainValue).Trim

        'Profile Table Settings
        MarkTableIndex = 0
        CCLTableIndex = 0
        ' ReDim makes a one-element array; slot 0 is left empty and the index moves to 1 so the
        ' next entry lands after it.
        ReDim MarkTableArray(MarkTableIndex)
        MarkTableArray(MarkTableIndex) = ""
        MarkTableIndex = MarkTableIndex + 1
        ReDim CCLTableArray(CCLTableIndex)
        CCLTableArray(CCLTableIndex) = ""
        CCLTableIndex = CCLTableIndex + 1
        ' DynCorrToTension wins over CorrToMarks, and the pipe text appears only alongside mark
        ' correction; with every flag set False above, the label here becomes "None".
        If CorrToWheel = True Then
            If DynCorrToTension = True Then
                MainMenu.CorrLabel.Text = "Dynamic Tension, Depth Shim"
            ElseIf CorrToMarks = True Then
                If PipeCorrToTension = True Then
                    MainMenu.CorrLabel.Text = "Mrk / Str, Pipe, Depth Shim"
                Else
                    MainMenu.CorrLabel.Text = "Mrk / Str, Depth Shim"
                End If
            Else
                MainMenu.CorrLabel.Text = "Depth Shim"
            End If
        Else
            If DynCorrToTension = True Then
                MainMenu.CorrLabel.Text = "Dynamic Tension"
            ElseIf CorrToMarks = True Then
                If PipeCorrToTension = True Then
                    MainMenu.CorrLabel.Text = "Mrk / Str, Pipe"
                Else
                    MainMenu.CorrLabel.Text = "Mrk / Str"
                End If
            Else
                MainMenu.CorrLabel.Text = "None"
            End If
        End If

    End Sub

    ''' <summary>
    ''' The file name is the time of day with colons removed, so a save made at the same clock time
    ''' on another day replaces the earlier file, because Output mode truncates it.
    ''' </summary>
    Public Sub SaveProfileTable()
        Dim TempTimeString As String

        TempTimeString = TimeString
        ' TimeString has the form HH:mm:ss; removing index 2 and then index 4 drops both colons,
        ' so 14:05:09 gives "140509.txt" at C:\.
        TempTimeString = TempTimeString.Remove(2, 1)
        TempTimeString = TempTimeString.Remove(4, 1)
        ProfileTableFileName = TempTimeString & ".txt"
        ProfileTableFileName = "C:" & "\" & ProfileTableFileName

        Try ' Add To Project Txt File
            ' FreeFile supplies an unused file number, and that number is what Finally closes
            ' whether or not the writes succeed.
            ProfileTableFileHandle = FreeFile()
            FileOpen(ProfileTableFileHandle, ProfileTableFileName, OpenMode.Output)
            PrintLine(ProfileTableFileHandle, "Profile Table Saved On: " & DateString & " At: " & TimeString & vbCrLf)
            ' The unit line is chosen from DepthUnits, so the depths in the table are labeled in
            ' the units the panel was using when it was saved.
            If DepthUnits = "M" Then
                PrintLine(ProfileTableFileHandle, "Panel Depth In Meters" & vbCrLf)
            Else
                PrintLine(ProfileTableFileHandle, "Panel Depth In Feet" & vbCrLf)
            End If
            ' Print writes WholeStringFormatted exactly as it stands, with no line ending added;
            ' that text must already be built before this is called.
            Print(ProfileTableFileHandle, WholeStringFormatted)
        Catch
            MsgBox("Error Writing Profile Table File")
        Finally
            FileClose(ProfileTableFileHandle)
        End Try
    End Sub

    ''' <summary>
    ''' When one process or none matches, the function reaches its end and returns the Boolean
    ''' default, False.
    ''' </summary>
    Public Function AppIsAlreadyRunning() As Boolean
        Try
            Dim CurrProcess As Process = Process.GetCurrentProcess
            Dim MainModuleName As String = CurrProcess.MainModule.ModuleName
            Dim CurrProcessName As String = IO.Path.GetFileNameWithoutExtension(MainModuleName)
            ' The name lookup also finds the current process, so a count above one means another
            ' copy with the same executable name is running.
            Dim AllProcesses As Process() = Process.GetProcessesByName(CurrProcessName)
            'CHECKS IF MORE THAN ONE PROCESS IS RUNNING
            If Not AllProcesses.Length <= 1 Then
                Return True
            End If
        Catch ex As Exception
            ' Any failure while reading process information is reported as no other copy running.
            Return False
        End Try
    End Function
End Module
