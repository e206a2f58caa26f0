''' <summary>
''' Drives the Alarms screen as an operator would and checks each entry three ways: the command the
''' board receives on COM1, the main window's labels, and the lines in the program's log and data
''' files. Every test opens the screen through OnAlarms and queues dialog answers with Enter or
''' Confirm before pressing a button. Results are compared against a count of board commands taken
''' beforehand, so earlier traffic is ignored. One display runs for all tests, so tests that change
''' alarms, the marker or the volume set them back at the end.
''' </summary>
Public Class AlarmTests

    ' Opens the Alarms screen from the main window and runs Steps on it.
    Private Shared Sub OnAlarms(ByVal Steps As Action)
        ' The handler that runs Steps is registered before the main window's button is pressed, so
        ' it is in place when the screen shows; the screen is closed after Steps.
        Display.Use(MainMenu.AlarmButton, SetAlarms, Steps)
    End Sub

    ''' <summary>
    ''' The answer has to be queued before the click, because the click is what shows GetInput, and
    ''' the queued handler then types Value and presses OK.
    ''' </summary>
    Private Shared Sub Enter(ByVal Value As String, ByVal Button As Windows.Forms.Button)
        Display.Answer(Value)
        Button.PerformClick()
    End Sub

    ''' <summary>
    ''' Same order as Enter: the Yes or No is queued first, then the asking button is pressed.
    ''' </summary>
    Private Shared Sub Confirm(ByVal Yes As Boolean, ByVal Button As Windows.Forms.Button)
        Display.Reply(Yes)
        Button.PerformClick()
    End Sub

    <Fact>
    Public Sub TensionAlarmsAndShutdownsAreSentLabelledAndLogged()
        Display.OnUi(Sub()
                         TensionUnits = "P"
                         DeltaTensionAlarm = "500"
                     End Sub)
        Dim Mark As Integer = Display.SentCount()
        OnAlarms(Sub()
                     Enter("5000", SetAlarms.TenSD)
                     Enter("3000", SetAlarms.TenAlarm)
                     Enter("900", SetAlarms.DiffTensionSDAlarm)
                     Enter("600", SetAlarms.DiffTension)
                 End Sub)
        Display.Got(Mark, "COM1 G5000")
        Display.Got(Mark, "COM1 M3000")
        Display.Got(Mark, "COM1 )900")
        Display.Got(Mark, "COM1 (600")
        Assert.Equal("Tension Alarm: 3000", MainMenu.TensionAlarmLabel.Text)
        Assert.Equal("Diff Tension Shutdown Alarm: 900", MainMenu.DiffTensionSDLabel.Text)
        Dim Lines() As String = Display.Log(LogFileName)
        Assert.Contains(Lines, Function(l) l.EndsWith(" 5000 Set Tension Shutdown Value Command From Hoistman"))
        Assert.Contains(Lines, Function(l) l.EndsWith(" 600 Set Differential Tension Alarm Value Command From Hoistman"))
    End Sub

    <Fact>
    Public Sub AnAlarmMustStayBelowItsShutdownAndKilogramsGoOutInPounds()
        Display.OnUi(Sub()
                         TensionUnits = "P"
                         TensionSD = "3000"
                         TensionAlarm = "2400"
                     End Sub)
        Dim Mark As Integer = Display.SentCount()
        Dim Shown As Integer = Messages.Count
        OnAlarms(Sub()
                     Enter("3000", SetAlarms.TenAlarm)
                     Enter("2400", SetAlarms.TenSD)
                 End Sub)
        ' Both entries are refused: an alarm of 3000 does not stay below the 3000 shutdown, and a
        ' 2400 shutdown does not stay above the 2400 alarm.
        Assert.Equal({"Out-Of-Range Value NOT Accepted!", "Out-Of-Range Value NOT Accepted!"}, Messages.Skip(Shown))
        ' A cancelled entry changes nothing either.
        WhenShown(GetInput, Sub()
                                ' Queued before the press below, so that press opens GetInput and
                                ' gets Cancel instead of OK.
                                GetInput.NewValue.Text = "1000"
                                GetInput.Cancel.PerformClick()
                            End Sub)
        OnAlarms(Sub() SetAlarms.TenAlarm.PerformClick())
        Assert.Equal("2400", TensionAlarm)
        Display.OnUi(Sub() TensionUnits = "K")
        ' In kilograms the value is sent in pounds: 1300 kg is about 2866 lb, hence M2866.
        OnAlarms(Sub() Enter("1300", SetAlarms.TenAlarm))
        Display.Got(Mark, "COM1 M2866")
        ' No shutdown command was sent during this test, so the refused 2400 entry never reached
        ' the board.
        Assert.DoesNotContain(Display.Sent(Mark), Function(c) c.StartsWith("COM1 G"))
        Display.OnUi(Sub()
                         ' Pounds and the 2400 alarm are restored for the tests that follow on the
                         ' same display.
                         TensionUnits = "P"
                         TensionAlarm = "2400"
                     End Sub)
    End Sub

    <Fact>
    Public Sub SurfaceAndMaxDepthAlarmsGoOutInFeet()
        Display.OnUi(Sub() DepthUnits = "M")
        Dim Mark As Integer = Display.SentCount()
        OnAlarms(Sub()
                     Enter("50", SetAlarms.SurfAlarm)
                     Enter("3000", SetAlarms.MaxDepthAlarmButton)
                 End Sub)
        ' In metres the board gets feet: 50 m is 164.04 ft, which arrives as A164.
        Display.Got(Mark, "COM1 A164")
        Assert.Contains(Display.Sent(Mark), Function(c) c.StartsWith("COM1 l9842.519"))
        Assert.Equal("Surface Alarm: 50", MainMenu.SurfaceAlarmLabel.Text)
        Assert.Equal("Max Depth Alarm: 3000", MainMenu.MaxDepthAlarmLabel.Text)
        Assert.Contains(Display.Log(LogFileName), Function(l) l.EndsWith(" 3000 Set Maximum Depth Alarm Value Command From Hoistman"))
        ' The max depth alarm must be deeper than the surface alarm.
        Dim Shown As Integer = Messages.Count
        ' 40 m is shallower than the 50 m surface alarm, so the entry is refused and MaxDepthAlarm
        ' keeps 3000.
        OnAlarms(Sub() Enter("40", SetAlarms.MaxDepthAlarmButton))
        Assert.Equal("3000", MaxDepthAlarm)
        Assert.Contains("Out-Of-Range Value NOT Accepted!", Messages.Skip(Shown))
        ' An empty surface alarm passes the range check as 0, and the max depth alarm is then
        ' checked against 0.
        OnAlarms(Sub() Enter("", SetAlarms.SurfAlarm))
        Display.Got(Mark, "COM1 A0")
        Assert.Equal("Surface Alarm: ", MainMenu.SurfaceAlarmLabel.Text)
        OnAlarms(Sub()
                     ' Max depth goes back first, while the surface alarm is 0, so 9144 passes;
                     ' then 30.5 passes because it is below 9144.
                     Enter("9144", SetAlarms.MaxDepthAlarmButton)
                     Enter("30.5", SetAlarms.SurfAlarm)
                 End Sub)
    End Sub

    <Fact>
    Public Sub SurfaceShutdownTogglesWithAYes()
        Display.OnUi(Sub() SurfaceShutdown = False)
        Dim Mark As Integer = Display.SentCount()
        OnAlarms(Sub() Confirm(True, SetAlarms.SurfaceShutdownButton))
        Display.Got(Mark, "COM1 K")
        Assert.Equal("SURFACE SHUTDOWN ENABLED", MainMenu.SurfaceShutdownLabel.Text)
        OnAlarms(Sub() Confirm(True, SetAlarms.SurfaceShutdownButton))
        Display.Got(Mark, "COM1 J")
        Assert.Equal("SURFACE SHUTDOWN DISABLED", MainMenu.SurfaceShutdownLabel.Text)
        Assert.Contains(Display.Log(LogFileName), Function(l) l.EndsWith(" Enable Surface Shutdown Command From Hoistman"))
    End Sub

    <Fact>
    Public Sub AlarmAndShutdownTestsGoOutOnlyAfterAYes()
        Dim Mark As Integer = Display.SentCount()
        OnAlarms(Sub()
                     Confirm(False, SetAlarms.TestShutdownButton)
                     Confirm(True, SetAlarms.AlarmOffButton)
                     Confirm(True, SetAlarms.TestAlarmButton)
                     Confirm(True, SetAlarms.TestShutdownButton)
                     Confirm(True, SetAlarms.ReleaseShutdownButton)
                     Confirm(True, SetAlarms.TestLoadCellShuntButton)
                     Confirm(True, SetAlarms.ReleaseLoadCellShuntButton)
                 End Sub)
        ' Waiting for the last command first means the whole list below has arrived before it is
        ' compared.
        Display.Got(Mark, "COM1 f")
        ' Six commands for the six Yes answers, in press order; the first press, answered No, sent
        ' nothing.
        Assert.Equal({"COM1 n", "COM1 *", "COM1 R", "COM1 r", "COM1 F", "COM1 f"}, Display.Sent(Mark))
        Assert.Contains(Display.Log(LogFileName), Function(l) l.EndsWith(" Test Load Cell Shunt Command From Hoistman"))
    End Sub

    <Fact>
    Public Sub TheFixedWellMarkerIsSavedInTheDataFile()
        OnAlarms(Sub() Enter("2500", SetAlarms.MarkerButton))
        Assert.Equal("2500", FixedWellMarkerDepth)
        ' The marker is the sixth comma-separated field of the data file's first line, kept in
        ' quotes.
        Assert.Equal("""2500""", Display.Log(DATFileName)(0).Split(","c)(5))
        OnAlarms(Sub() Enter("9144", SetAlarms.MarkerButton))
    End Sub

    <Fact>
    Public Sub TheAlarmVolumeSliderSendsTheGainAndSavesIt()
        Dim Mark As Integer = Display.SentCount()
        Dim Before As Double = Display.OnUi(Function() AlarmVolume.AxSlider2.Value)
        OnAlarms(Sub() Display.Use(SetAlarms.AlarmVolumeButton, AlarmVolume,
                                   Sub() Display.Operate(AlarmVolume.AxSlider2, "OnKeyDown", New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.Right))))
        ' The gain is CInt((value + 1) * 12.7 + 42): from a value of 5 it is 6 * 12.7 + 42 =
        ' 118.2, sent as v118.
        Display.Got(Mark, "COM1 v" & CInt((Before + 1) * 12.7 + 42))
        ' The new slider value is saved, quoted, as the fourth field of the data file's first
        ' line.
        Assert.Equal("""" & (Before + 1) & """", Display.Log(DATFileName)(0).Split(","c)(3))
        OnAlarms(Sub() Display.Use(SetAlarms.AlarmVolumeButton, AlarmVolume,
                                   Sub() Display.Operate(AlarmVolume.AxSlider2, "OnKeyDown", New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.Left))))
    End Sub

End Class
