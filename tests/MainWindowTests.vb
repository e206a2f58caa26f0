''' <summary>
''' Feeds packets to the board through Packet and waits, with Display.WaitFor, for the main window
''' to show them: readouts, arrows, alarm boxes, colours, tables and log lines. With units F the
''' board's feet are shown as metres, which most expected numbers reflect (1000 ft is 304.80 m).
''' Tests that switch a mode or slider, such as MMD_CCLnot or the gain, switch it back at the end
''' because the display is shared.
''' </summary>
Public Class MainWindowTests

    Private Shared Sub Packet(ByVal ParamArray Lines() As String)
        For Each Line As String In Lines
            Display.Board.Control(Line)
        Next
    End Sub

    <Fact>
    Public Sub PacketsDriveTheReadoutsAndAMoveIsLogged()
        Packet("units F", "mark", "depth 1000", "speed 100", "tension 1500", "direction D")
        ' 100 ft/min is 30.48 m/min, shown rounded to 30.5; direction D shows only the down arrow.
        Display.WaitFor(Function() MainMenu.DepthBox.Text.Trim() = "304.80" AndAlso MainMenu.TensionBox.Text.Trim() = "1500" AndAlso
                            MainMenu.LineSpeedBox.Text.Trim() = "30.5" AndAlso MainMenu.downarrow.Visible AndAlso Not MainMenu.Uparrow.Visible)
        ' Going down, the time to the 9144 m max depth alarm: 8839.2 m at 30.5 m/min.
        Assert.Equal(" 4: 49: 48", MainMenu.ETATextBox.Text)
        ' 1100 ft is 335.28 m; the move is written to both the depth log and the main log.
        Packet("depth 1100")
        Display.WaitFor(Function() Display.Log(DLogFileName).Any(Function(l) l.Contains("F D   335.28")))
        Assert.Contains(Display.Log(LogFileName), Function(l) l.Contains("F D   335.28"))
        ' A board that does not answer leaves the last depth on every tick, sign and all.
        Packet("depth -1000")
        Display.WaitFor(Function() MainMenu.DepthBox.Text.Trim() = "-304.8")
        ' While the board's lock is held, four checks 150 ms apart must each still read -304.8.
        SyncLock Display.Board
            For Tick As Integer = 1 To 4
                Threading.Thread.Sleep(150)
                Assert.Equal("-304.8", Display.OnUi(Function() MainMenu.DepthBox.Text.Trim()))
            Next
        End SyncLock
    End Sub

    <Fact>
    Public Sub AUnitsCodeChangeSwitchesTheUnits()
        Packet("units F", "depth 1000")
        Display.WaitFor(Function() MainMenu.DepthBox.Text.Trim() = "304.80")
        Packet("units G")
        ' Units G switches to feet and kilograms: the depth is shown unconverted as 1000.00 and
        ' the tension slider's maximum becomes 10000.
        Display.WaitFor(Function() MainMenu.DepthBox.Text.Trim() = "1000.00" AndAlso MainMenu.DepthLabel.Text = "DEPTH (feet)" AndAlso
                            MainMenu.TensionUnitsLabel.Text = "TENSION BAR (X1000 Kgs)" AndAlso MainMenu.AxSlider.Max = 10000)
        Assert.Equal("F", DepthUnits)
        Assert.Equal("K", TensionUnits)
        Packet("units F")
        ' Units F brings back metres, pounds and a maximum of 20000.
        Display.WaitFor(Function() MainMenu.DepthLabel.Text = "DEPTH (meters)" AndAlso TensionUnits = "P" AndAlso MainMenu.AxSlider.Max = 20000)
    End Sub

    <Fact>
    Public Sub TensionAtTheAlarmTurnsTheReadoutRedAndFlashes()
        Packet("units F", "depth 1000", "tension 2500")
        ' At 2500 the tension readout and slider turn red and the alarm box flashes; at 1000 the
        ' readout turns green and the box is hidden.
        Display.WaitFor(Function() MainMenu.TensionBox.ForeColor = Drawing.Color.Red AndAlso MainMenu.TenAlarmTextBox.Visible AndAlso
                            MainMenu.AxSlider.OnColor = Drawing.Color.Red)
        Packet("tension 1000")
        Display.WaitFor(Function() MainMenu.TensionBox.ForeColor = Drawing.Color.Green AndAlso Not MainMenu.TenAlarmTextBox.Visible)
    End Sub

    <Fact>
    Public Sub DepthAlarmsArmAndFlash()
        ' 1000 ft is 304.8 m, below the surface alarm, which arms the depth alarm.
        Packet("units F", "tension 0", "depth 1000")
        Display.WaitFor(Function() DepthAlarmArmed)
        ' Back above the 30 m surface alarm after being below it.
        Packet("depth 50")
        Display.WaitFor(Function() MainMenu.DepAlarmTextBox.Visible)
        ' Past the 9144 m max depth alarm.
        Packet("depth 31000")
        ' 31000 ft is 9448.8 m; the surface alarm box is off again that deep.
        Display.WaitFor(Function() MainMenu.MaxDepthAlarmTextBox.Visible AndAlso Not MainMenu.DepAlarmTextBox.Visible)
        ' Within 10 m of the fixed well marker.
        Display.OnUi(Sub() FixedWellMarkerDepth = "300")
        Packet("depth 1000")
        ' 304.8 m is 4.8 m from the 300 m marker; 1500 ft (457.2 m) is well outside.
        Display.WaitFor(Function() MainMenu.MarkerLabel.Visible AndAlso MainMenu.DepthBox.BackColor = Drawing.Color.LightGreen)
        Packet("depth 1500")
        Display.WaitFor(Function() Not MainMenu.MarkerLabel.Visible AndAlso MainMenu.DepthBox.BackColor = Drawing.Color.LightGray)
    End Sub

    <Fact>
    Public Sub SensorDisconnectOffersReleaseAndAnOpenWindowIsShown()
        Packet("units F", "mark s")
        ' A mark packet with s offers Release and shows the shutdown box; pressing Release sends
        ' r.
        Display.WaitFor(Function() MainMenu.ReleaseButton.Visible AndAlso MainMenu.SDTextBox.Visible)
        Dim Mark As Integer = Display.SentCount()
        Display.OnUi(Sub() MainMenu.ReleaseButton.PerformClick())
        Display.Got(Mark, "COM1 r")
        Packet("mark w")
        ' With w the Release button goes, the open-window label shows and the last mark box turns
        ' yellow; a plain mark packet hides the label.
        Display.WaitFor(Function() Not MainMenu.ReleaseButton.Visible AndAlso MainMenu.MarkWindowOpenLabel.Visible AndAlso
                            MainMenu.LastMarkBox.BackColor = Drawing.Color.Yellow)
        Packet("mark")
        Display.WaitFor(Function() Not MainMenu.MarkWindowOpenLabel.Visible)
    End Sub

    <Fact>
    Public Sub LowVoltageAndBatteryDischargeFromTheMeterFlash()
        Packet("millivolts 9000", "flag 0", "milliamps 300")
        Display.WaitFor(Function() MainMenu.LowVoltageTextBox.Visible)
        Display.WaitFor(Function() MainMenu.BattDischargeTextBox.Visible)
        Packet("millivolts 12600", "flag 1", "milliamps 150")
        ' The wait is raised to 30 s for both warnings to clear.
        Display.WaitFor(Function() Not MainMenu.LowVoltageTextBox.Visible AndAlso Not MainMenu.BattDischargeTextBox.Visible, 30)
    End Sub

    <Fact>
    Public Sub AValidMarkFillsTheMarkTableAndTheMarkLog()
        ' True selects mark mode here; the CCL test sets it False.
        Display.OnUi(Sub() MMD_CCLnot = True)
        Packet("units F", "depth 2000", "mark")
        Display.WaitFor(Function() MainMenu.DepthBox.Text.Trim() = "609.60")
        Packet("mark M")
        ' 2000 ft is 609.60 m; the table entry is marked with *, and the mark log line ends with
        ' that entry and .00.
        Display.WaitFor(Function() MarkTableArray.Contains("*  609.60"))
        Assert.Equal("609.60", MainMenu.LastMarkBox.Text.Trim())
        Assert.Contains(Display.Log(MMKLogFileName), Function(l) l.EndsWith(" *  609.60 .00"))
        Packet("mark")
    End Sub

    <Fact>
    Public Sub InCCLModeACollarFillsTheCCLTableAndLog()
        Packet("units F", "depth 3000", "ccl 127")
        Display.OnUi(Sub() MMD_CCLnot = False)
        Display.WaitFor(Function() MainMenu.DepthBox.Text.Trim() = "914.40")
        Packet("ccl 240")
        ' The 240 packet after 127 adds the current depth, 3000 ft = 914.4 m, to the CCL table.
        Display.WaitFor(Function() CCLTableArray.Any(Function(d) Val(d) = 914.4))
        Assert.Contains(Display.Log(CCLLogFileName), Function(l) l.EndsWith("   914.4"))
        ' Above the zero point a collar keeps its minus sign.
        Packet("ccl 127", "depth -1000")
        Display.WaitFor(Function() MainMenu.DepthBox.Text.Trim() = "-304.8")
        Packet("ccl 240")
        Display.WaitFor(Function() CCLTableArray.Any(Function(d) Val(d) = -304.8))
        Packet("ccl 127")
        Display.OnUi(Sub() MMD_CCLnot = True)
    End Sub

    <Fact>
    Public Sub ACommandFromTheBoardIsFetchedAppliedAndLogged()
        Packet("command K")
        ' A board command K is applied as the operator's would be and logged as coming from an
        ' external source.
        Display.WaitFor(Function() MainMenu.SurfaceShutdownLabel.Text = "SURFACE SHUTDOWN ENABLED")
        Assert.Contains(Display.Log(LogFileName), Function(l) l.EndsWith("Surface Shutdown Enabled Command From External Source"))
        Packet("command J")
        Display.WaitFor(Function() MainMenu.SurfaceShutdownLabel.Text = "SURFACE SHUTDOWN DISABLED")
        ' In metres the board's feet are turned into metres: 5000 ft is 1524 m, passed at 1828.8 m.
        Packet("units F", "tension 0", "depth 1000", "command l5000")
        ' The label pads 1524 with a leading space.
        Display.WaitFor(Function() MainMenu.MaxDepthAlarmLabel.Text = "Max Depth Alarm:  1524")
        Packet("depth 6000")
        Display.WaitFor(Function() MainMenu.MaxDepthAlarmTextBox.Visible)
        Packet("depth 1000", "command l30000")
        ' 30000 ft is 9144 m, which puts the max depth alarm back and clears its box at 1000 ft.
        Display.WaitFor(Function() Val(MaxDepthAlarm) = 9144 AndAlso Not MainMenu.MaxDepthAlarmTextBox.Visible)
    End Sub

    <Fact>
    Public Sub ResetZeroesTheMeterAndAlarmSilenceSendsN()
        Packet("units F", "tension 800")
        Display.WaitFor(Function() MainMenu.TensionBox.Text.Trim() = "800")
        Display.OnUi(Sub() MainMenu.ResetButton.PerformClick())
        ' Reset stores the 800 tension as DiffTenZero, so the meter reads 0; at 900 it reads 900 -
        ' 800 = 100.
        Display.WaitFor(Function() DiffTenZero = 800 AndAlso MainMenu.AxMeter.HandValue = 0)
        Packet("tension 900")
        Display.WaitFor(Function() MainMenu.AxMeter.HandValue = 100)
        Dim Mark As Integer = Display.SentCount()
        Display.OnUi(Sub() MainMenu.AlarmOffButton.PerformClick())
        Display.Got(Mark, "COM1 n")
        Display.OnUi(Sub() MainMenu.ResetButton.PerformClick())
    End Sub

    <Fact>
    Public Sub TheGainSliderSendsTheGainAndSavesIt()
        Display.OnUi(Sub() MMD_CCLnot = False)
        Dim Before As Double = Display.OnUi(Function() MainMenu.AxSlider1.Value)
        Dim Mark As Integer = Display.SentCount()
        Display.Operate(MainMenu.AxSlider1, "OnKeyDown", New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.Left))
        ' Gain is CInt((value - 1) * 25.5), sent on COM2 as four digits: from 9 it is 8 * 25.5 =
        ' 204, giving c0204.
        Dim Gain As Integer = CInt((Before - 1) * 25.5)
        Display.Got(Mark, "COM2 c" & Format(Gain, "0000"))
        ' The new value is saved as the fifth field of the data file's first line.
        Assert.Equal(CStr(Before - 1), Display.Log(DATFileName)(0).Split(","c)(4).Trim(""""c))
        Display.Operate(MainMenu.AxSlider1, "OnKeyDown", New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.Right))
        Display.OnUi(Sub() MMD_CCLnot = True)
    End Sub

    <Fact>
    Public Sub DoubleClickShowsAndHidesTheBatteryCurrent()
        Display.Board.Control("milliamps 150")
        Display.Operate(MainMenu.MilliAmpsTextBox, "OnDoubleClick", EventArgs.Empty)
        ' The first double-click shows the current and its label; the second hides the label and
        ' empties the box.
        Display.WaitFor(Function() MainMenu.MilliAmpsLabel.Visible AndAlso MainMenu.MilliAmpsTextBox.Text <> "")
        Display.Operate(MainMenu.MilliAmpsTextBox, "OnDoubleClick", EventArgs.Empty)
        Display.WaitFor(Function() Not MainMenu.MilliAmpsLabel.Visible AndAlso MainMenu.MilliAmpsTextBox.Text = "")
    End Sub

End Class
