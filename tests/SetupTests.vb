''' <summary>
''' Drives the running display through its Setup menu and checks what each screen sends to the
''' board, shows and logs. Each test notes Display.SentCount first and then reads only the later
''' commands with Display.Sent(Mark). Display.Got waits until a given command has arrived, so the
''' list it precedes is complete. Display.Answer and Display.Reply supply the typed value or the yes
''' a button will ask for, so they come before the click. WhenShown arranges a step for a screen a
''' click opens as a side effect, mostly closing it. The display and its globals are shared by all
''' tests, so several tests put flags back when done.
''' </summary>
Public Class SetupTests

    ''' <summary>
    ''' Every Setup action starts from the main window's Setup button, so the screen helpers nest
    ''' their own Display.Use inside this one.
    ''' </summary>
    Private Shared Sub OnSetup(ByVal Steps As Action)
        Display.Use(MainMenu.SetupButton, SetupMenu, Steps)
    End Sub

    ' Opens Screen from a Setup button and runs Steps on it.
    Private Shared Sub OnSetupScreen(ByVal Opener As Windows.Forms.Button, ByVal Screen As Windows.Forms.Form, ByVal Steps As Action)
        OnSetup(Sub() Display.Use(Opener, Screen, Steps))
    End Sub

    ''' <summary>
    ''' Puts the board in feet at depth 0 and waits until the display, still in meters, reads 0.00.
    ''' The following steps then start from a settled depth.
    ''' </summary>
    Private Shared Sub AtZeroDepth()
        Display.Board.Control("units F")
        Display.Board.Control("depth 0")
        Display.WaitFor(Function() MainMenu.DepthBox.Text.Trim() = "0.00" AndAlso DepthUnits = "M")
    End Sub

    ''' <summary>
    ''' Searches the whole log, not just the lines written since the test began, and compares only
    ''' how a line ends.
    ''' </summary>
    Private Shared Function Logged(ByVal Ending As String) As Boolean
        Return Display.Log(LogFileName).Any(Function(l) l.EndsWith(Ending))
    End Function

    <Fact>
    Public Sub ALineSizeIsSentAndItsAlarmsAreReadBack()
        Display.OnUi(Sub()
                         Head5K = True
                         Head3K = False
                         TensionUnits = "P"
                     End Sub)
        ' The simulated board answers CC and CP with these values, which the two alarm labels must
        ' then show.
        Display.Board.Settings("CC") = "1500"
        Display.Board.Settings("CP") = "2000"
        Dim Mark As Integer = Display.SentCount()
        OnSetupScreen(SetupMenu.LineSizeButton, SetLineSize, Sub() SetLineSize.Button7_32.PerformClick())
        ' On a 5K head, 7/32 goes out as N0, and the two alarm reads follow it in that order.
        Assert.Equal({"COM1 N0", "COM1 CC", "COM1 CP"}, Display.Sent(Mark))
        Assert.Equal("Tension Alarm:  1500", MainMenu.TensionAlarmLabel.Text)
        Assert.Equal("Tension Shutdown Alarm:  2000", MainMenu.TensionSDLabel.Text)
        ' A pick on one screen also checks the matching button on the 3K screen.
        Assert.True(SetLineSize3K.Button7_32.Checked)
        Assert.Equal("1.88", SheaveFactor)
        Assert.True(Logged(" Set Line Size 7/32 Command From Hoistman"))
        ' OTHER reads the cable data from the board too.
        Display.Board.Settings("CY") = "250"
        ' OTHER goes out as N8 and then reads CY.
        OnSetupScreen(SetupMenu.LineSizeButton, SetLineSize, Sub() SetLineSize.ButtonOther.PerformClick())
        Assert.True(LineOther)
        ' The board's CY answer lands in LineWeight padded to five characters: '  250'.
        Assert.Equal("  250", LineWeight)
        ' Sent(Mark) still counts from the first mark, so this finds N8 among every command of the
        ' test.
        Assert.Contains("COM1 N8", Display.Sent(Mark))
        ' On a 3K head the 3K screen opens; its 1/4 is code 4.
        Display.OnUi(Sub()
                         Head5K = False
                         Head3K = True
                     End Sub)
        OnSetupScreen(SetupMenu.LineSizeButton, SetLineSize3K, Sub() SetLineSize3K.Button1_4.PerformClick())
        Assert.Contains("COM1 N4", Display.Sent(Mark))
        ' The 3K 1/4 pick checks 7/16 on the 5K screen and clears OTHER.
        Assert.True(SetLineSize.Button7_16.Checked)
        Assert.False(LineOther)
        ' The last pick puts back a 5K head, 15/32 and alarms of 2400 and 3000, so that later
        ' tests start from them.
        Display.OnUi(Sub()
                         Head5K = True
                         Head3K = False
                     End Sub)
        Display.Board.Settings("CC") = "2400"
        Display.Board.Settings("CP") = "3000"
        OnSetupScreen(SetupMenu.LineSizeButton, SetLineSize, Sub() SetLineSize.Button15_32.PerformClick())
        Display.OnUi(Sub()
                         TensionAlarm = "2400"
                         TensionSD = "3000"
                     End Sub)
    End Sub

    <Fact>
    Public Sub TheDeepGrooveWheelTogglesWithAYes()
        ' The wheel starts off, so the first confirmed click turns it on and the second turns it
        ' off.
        Display.OnUi(Sub() GroovedWheel = False)
        Dim Mark As Integer = Display.SentCount()
        OnSetupScreen(SetupMenu.LineSizeButton, SetLineSize, Sub()
                                                                 Display.Reply(True)
                                                                 SetLineSize.GroovedWheelButton.PerformClick()
                                                             End Sub)
        ' Turning the wheel on sends H and swaps the sheave buttons, so only the high one is
        ' enabled.
        Display.Got(Mark, "COM1 H")
        Assert.Equal("YES", SetLineSize.GroovedWheelTextBox.Text)
        Assert.True(TensionSettings.SheaveHiButton.Enabled)
        Assert.False(TensionSettings.SheaveButton.Enabled)
        OnSetupScreen(SetupMenu.LineSizeButton, SetLineSize, Sub()
                                                                 Display.Reply(True)
                                                                 SetLineSize.GroovedWheelButton.PerformClick()
                                                             End Sub)
        ' The second click, again confirmed, sends V and shows NO.
        Display.Got(Mark, "COM1 V")
        Assert.Equal("NO", SetLineSize.GroovedWheelTextBox.Text)
        Assert.True(Logged(" NO Deep Groove Wheel Command From Hoistman"))
    End Sub

    <Fact>
    Public Sub TheHeadTypeIsSentAndOpensItsLineSizeScreen()
        Dim Mark As Integer = Display.SentCount()
        ' Picking 3K opens the 3K line size screen, so that screen is closed as soon as it
        ' appears.
        WhenShown(SetLineSize3K, Sub() SetLineSize3K.Close())
        OnSetupScreen(SetupMenu.HeadTypeButton, HeadMenu, Sub() HeadMenu.Head3KRadioButton.PerformClick())
        Assert.True(Head3K)
        Assert.Contains("COM1 [", Display.Sent(Mark))
        ' OTHER sends '}' and then reads CA, and it sets both HeadOther and LineOther.
        OnSetupScreen(SetupMenu.HeadTypeButton, HeadMenu, Sub() HeadMenu.ButtonOther.PerformClick())
        Assert.True(HeadOther)
        Assert.True(LineOther)
        Assert.Contains("COM1 }", Display.Sent(Mark))
        Assert.Contains("COM1 CA", Display.Sent(Mark))
        ' Picking 5K opens the 5K line size screen, which is closed the same way, and sends ']'.
        WhenShown(SetLineSize, Sub() SetLineSize.Close())
        OnSetupScreen(SetupMenu.HeadTypeButton, HeadMenu, Sub() HeadMenu.Head5KRadioButton.PerformClick())
        Assert.True(Head5K)
        Assert.Contains("COM1 ]", Display.Sent(Mark))
    End Sub

    <Fact>
    Public Sub EncoderPPRWheelSizeOutputPPFAndDirection()
        AtZeroDepth()
        Display.OnUi(Sub()
                         LineOther = True
                         EncoderDir = True
                     End Sub)
        Dim Mark As Integer = Display.SentCount()
        OnSetup(Sub()
                    Display.Answer("1024")
                    SetupMenu.EncoderPPRButton.PerformClick()
                    Display.Answer("0.6")
                    SetupMenu.WheelSizeButton.PerformClick()
                    Display.Answer("500")
                    SetupMenu.EncoderOutPPFButton.PerformClick()
                    Display.Reply(True)
                    SetupMenu.EncoderDirButton.PerformClick()
                    Display.Reply(True)
                    SetupMenu.EncoderDirButton.PerformClick()
                End Sub)
        Display.Got(Mark, "COM1 E")
        Dim Sent As List(Of String) = Display.Sent(Mark)
        Assert.Equal("COM1 P1024", Sent(0))
        ' The wheel size goes out in feet: 0.6 m / 0.3048 = 1.9685 ft. Only the start of the
        ' command is compared.
        Assert.StartsWith("COM1 W1.968", Sent(1))
        Assert.Equal({"COM1 S500", "COM1 I", "COM1 E"}, Sent.Skip(2))
        Assert.True(Logged(" 500 Set Encoder Out Pulses Per Foot Command From Hoistman"))
        ' Out of range, or wheel size without line size OTHER, changes nothing.
        Display.OnUi(Sub() LineOther = False)
        ' Messages is counted before and after, so that only this part's messages are judged: one
        ' for each refused entry.
        Dim Shown As Integer = Messages.Count
        OnSetup(Sub()
                    Display.Answer("3000")
                    SetupMenu.EncoderPPRButton.PerformClick()
                    Display.Answer("0.7")
                    SetupMenu.WheelSizeButton.PerformClick()
                End Sub)
        Assert.Equal("1024", EncoderPPR)
        Assert.Equal("0.6", WheelSize)
        Assert.Equal(2, Messages.Count - Shown)
    End Sub

    <Fact>
    Public Sub EncoderStatusTurnsEncodersAndTheOutputOnAndOff()
        AtZeroDepth()
        ' Both encoders start on and the output starts raw. Each confirmed click toggles one of
        ' them and sends one code.
        Display.OnUi(Sub()
                         Encoder1Enabled = True
                         Encoder2Enabled = True
                         CorrectedOut = False
                     End Sub)
        Dim Mark As Integer = Display.SentCount()
        OnSetupScreen(SetupMenu.EncStatButton, EncoderStatus, Sub()
                                                                  Display.Reply(True)
                                                                  EncoderStatus.Encoder1Button.PerformClick()
                                                                  ' Encoder 2 may not go off while encoder 1 is off.
                                                                  EncoderStatus.Encoder2Button.PerformClick()
                                                                  Display.Reply(True)
                                                                  EncoderStatus.Encoder1Button.PerformClick()
                                                                  Display.Reply(True)
                                                                  EncoderStatus.Encoder2Button.PerformClick()
                                                                  Display.Reply(True)
                                                                  EncoderStatus.Encoder2Button.PerformClick()
                                                                  Display.Reply(True)
                                                                  EncoderStatus.EncoderOutButton.PerformClick()
                                                                  Display.Reply(True)
                                                                  EncoderStatus.EncoderOutButton.PerformClick()
                                                              End Sub)
        Display.Got(Mark, "COM1 _")
        ' Seven clicks give six codes: encoder 1 off (g); the refused encoder 2 click sends
        ' nothing; encoder 1 on (x); encoder 2 off (z) and on again (y); the output to corrected
        ' (+) and back to raw (_).
        Assert.Equal({"COM1 g", "COM1 x", "COM1 z", "COM1 y", "COM1 +", "COM1 _"}, Display.Sent(Mark))
        Assert.Equal("Enabled", EncoderStatus.Encoder2TextBox.Text)
        Assert.Equal("Raw", EncoderStatus.EncoderOutTextBox.Text)
        Assert.True(Logged(" Encoder 2 Disable Command From Hoistman"))
    End Sub

    <Fact>
    Public Sub TheMarkScreenSetsSpacingAndWindowAndReadsTheMarkCounts()
        ' In marks mode with meters, the spacing is shown with Mt and the window goes out in feet.
        Display.OnUi(Sub()
                         MMD_CCLnot = True
                         DepthUnits = "M"
                     End Sub)
        Display.Board.Settings("C&") = "1.25"
        Display.Board.Settings("C!") = "45"
        Display.Board.Settings("C@") = "60"
        Dim Mark As Integer = Display.SentCount()
        OnSetupScreen(SetupMenu.MMDButton, SetMMD, Sub()
                                                       Display.Answer("20")
                                                       SetMMD.MarkSpacingButton.PerformClick()
                                                       Display.Answer("0.5")
                                                       SetMMD.WindowSizeButton.PerformClick()
                                                       ' Correction and ratio each open a readout screen,
                                                       ' which is closed as soon as it is shown so the
                                                       ' steps can go on.
                                                       WhenShown(RawEncoder, Sub() RawEncoder.Close())
                                                       SetMMD.MarkCorrectionButton.PerformClick()
                                                       WhenShown(MarkRatio, Sub() MarkRatio.Close())
                                                       SetMMD.MarkRatioButton.PerformClick()
                                                       Display.Reply(True)
                                                       SetMMD.FindFirstMarkButton.PerformClick()
                                                   End Sub)
        Display.Got(Mark, "COM1 O")
        Dim Sent As List(Of String) = Display.Sent(Mark)
        Assert.Equal("COM1 XT", Sent(0))
        ' The 20 m spacing went out first as XT. The 0.5 m window is 1.6404 ft, so it is sent as
        ' Y1.640….
        Assert.StartsWith("COM1 Y1.640", Sent(1))
        Assert.Equal({"COM1 C&", "COM1 C!", "COM1 C@", "COM1 O"}, Sent.Skip(2))
        Assert.Equal("20Mt", SetMMD.OffMarkBox.Text)
        Assert.Equal("0.5", SetMMD.OnMarkBox.Text)
        Assert.Equal("   1.25", RawEncoder.RawEncoderTextBox.Text)
        ' The ratio is C! over C@: 45 / 60 = 75%.
        Assert.Equal(" 75%", MarkRatio.RatioTextBox.Text)
        Assert.True(Logged(" Set 20 Meter Magnetic Mark Spacing Command From Hoistman"))
        Assert.True(Logged(" Reset Magnetic Marks Command From Hoistman"))
    End Sub

    <Fact>
    Public Sub FiftyAsksForMetersOrFeetAndLogsTheChoice()
        Display.OnUi(Sub() MMD_CCLnot = True)
        Dim Mark As Integer = Display.SentCount()
        ' Meters is answered first, so feet is the last choice made and the one kept.
        For Each Meters As Boolean In {True, False}
            OnSetupScreen(SetupMenu.MMDButton, SetMMD, Sub()
                                                           Display.Answer("50")
                                                           Display.Reply(Meters)
                                                           SetMMD.MarkSpacingButton.PerformClick()
                                                       End Sub)
        Next
        Display.Got(Mark, "COM1 XG")
        ' 50 m goes out as XL and 50 ft as XG. The log holds both lines, with the feet one last.
        Assert.Equal({"COM1 XL", "COM1 XG"}, Display.Sent(Mark))
        Assert.Equal("50Ft", DisableMark)
        Dim Lines() As String = Display.Log(LogFileName)
        Dim Last As String = Lines.Last(Function(l) l.Contains("Magnetic Mark Spacing Command From Hoistman"))
        Assert.EndsWith(" Set 50 Feet Magnetic Mark Spacing Command From Hoistman", Last)
        Assert.Contains(Lines, Function(l) l.EndsWith(" Set 50 Meter Magnetic Mark Spacing Command From Hoistman"))
    End Sub

    <Fact>
    Public Sub CCLModeTakesOffsetAndDelayAndMarksModeComesBack()
        AtZeroDepth()
        Display.OnUi(Sub() MMD_CCLnot = True)
        Dim Mark As Integer = Display.SentCount()
        ' The yes and both numbers are supplied before the click. 3 becomes the offset, and the
        ' second answer goes out last as -(0.5 / 0.3048) = -1.6404….
        Display.Reply(True)
        Display.Answer("3", "0.5")
        OnSetup(Sub() SetupMenu.CCLButton.PerformClick())
        Display.Got(Mark, "COM1 -1.64041994750656")
        Assert.False(MMD_CCLnot)
        Assert.True(MainMenu.AxMeter1.Visible)
        Assert.Equal("LAST COLLAR", MainMenu.LastMarkLabel.Text)
        Assert.Equal(3.0, CCLOffset)
        Dim Sent As List(Of String) = Display.Sent(Mark)
        Assert.Equal("COM1 @", Sent(0))
        ' The offset goes out in feet: 3 / 0.3048 = 9.8425.
        Assert.StartsWith("COM1 #9.84", Sent(1))
        Assert.True(Logged(" Set Detect And Display CCL Command From Hoistman"))
        ' Back to marks mode, which opens the mark screen.
        Display.Reply(True)
        ' Going back to marks opens the mark screen, so that screen is closed when shown.
        WhenShown(SetMMD, Sub() SetMMD.Close())
        OnSetup(Sub() SetupMenu.MMDButton.PerformClick())
        Display.Got(Mark, "COM1 $")
        Assert.True(MMD_CCLnot)
        Assert.False(MainMenu.AxMeter1.Visible)
        Assert.Equal("LAST MARK", MainMenu.LastMarkLabel.Text)
        Assert.True(CorrToMarks)
        ' Returning to marks turns CorrToMarks on. It and PipeCorrToTension are cleared for the
        ' tests that follow.
        Display.OnUi(Sub()
                         CorrToMarks = False
                         PipeCorrToTension = False
                     End Sub)
    End Sub

    <Fact>
    Public Sub AUnitsPickGoesToTheBoardAndTheReadoutsFollow()
        ' 1000 ft on the board reads 304.80 while the display is in meters: 1000 × 0.3048.
        Display.Board.Control("units F")
        Display.Board.Control("depth 1000")
        Display.WaitFor(Function() DepthUnits = "M" AndAlso MainMenu.DepthBox.Text.Trim() = "304.80")
        Dim Mark As Integer = Display.SentCount()
        OnSetupScreen(SetupMenu.EngMetButton, SetUnits, Sub()
                                                            SetUnits.FeetButton.PerformClick()
                                                            SetUnits.KGButton.PerformClick()
                                                        End Sub)
        Display.Got(Mark, "COM1 UF")
        Display.Got(Mark, "COM1 UK")
        ' The waits cover depth, labels and units together, because the board's answers to UF and
        ' UK arrive after the clicks return.
        Display.WaitFor(Function() MainMenu.DepthBox.Text.Trim() = "1000.00" AndAlso MainMenu.DepthLabel.Text = "DEPTH (feet)" AndAlso
                            TensionUnits = "K" AndAlso MainMenu.TensionUnitsLabel.Text = "TENSION BAR (X1000 Kgs)")
        Assert.Equal("SPEED  (fpm)", MainMenu.LineSpeedLabel.Text)
        ' With feet and kilograms, the slider tops out at 10000 and the meter at 500. Back in
        ' pounds, the slider is 20000.
        Assert.Equal(10000, MainMenu.AxSlider.Max)
        Assert.Equal(500, MainMenu.AxMeter.PanelMax)
        Assert.True(Logged(" Set Units To Feet Command From Hoistman"))
        OnSetupScreen(SetupMenu.EngMetButton, SetUnits, Sub()
                                                            SetUnits.MetersButton.PerformClick()
                                                            SetUnits.PoundsButton.PerformClick()
                                                        End Sub)
        Display.Got(Mark, "COM1 UM")
        Display.Got(Mark, "COM1 UP")
        Display.WaitFor(Function() MainMenu.DepthBox.Text.Trim() = "304.80" AndAlso MainMenu.DepthLabel.Text = "DEPTH (meters)" AndAlso
                            TensionUnits = "P" AndAlso MainMenu.AxSlider.Max = 20000)
    End Sub

    <Fact>
    Public Sub SummaryMarkTableAndCCLTableShowTheirData()
        Display.OnUi(Sub()
                         ' Each array's first entry is empty. The expected table text starts with
                         ' a bare CRLF, and each later entry is followed by its own CRLF.
                         MarkTableArray = {"", "* 100.00", "  200.0"}
                         CCLTableArray = {"", " 310.5"}
                         EncoderPPR = "1200"
                     End Sub)
        OnSetup(Sub()
                    Display.Use(SetupMenu.SummaryButton, Summary, Sub() Assert.Contains(" Encoder In PPR:           1200", Summary.SummaryTextBox.Text))
                    Display.Use(SetupMenu.MarkTableButton, MarkTable, Sub() Assert.Equal(vbCrLf & "* 100.00" & vbCrLf & "  200.0" & vbCrLf, MarkTable.MarkTextBox.Text))
                    Display.Use(SetupMenu.CCLTableButton, CCLTable, Sub() Assert.Equal(vbCrLf & " 310.5" & vbCrLf, CCLTable.CCLTextBox.Text))
                End Sub)
    End Sub

    <Fact>
    Public Sub RestoreDefaultsSimulatorAndShowMarks()
        Display.OnUi(Sub() ShowValidMarks = True)
        Dim Mark As Integer = Display.SentCount()
        OnSetup(Sub()
                    ' 30.48 m/min is 100 ft/min, which goes to the board as {100. An answer of 0
                    ' turns the simulator off again.
                    Display.Answer("30.48")
                    SetupMenu.SimulatorButton.PerformClick()
                End Sub)
        Display.Got(Mark, "COM1 {100")
        Display.WaitFor(Function() MainMenu.SimOnTextBox.Visible)
        OnSetup(Sub()
                    Display.Answer("0")
                    SetupMenu.SimulatorButton.PerformClick()
                    Display.Reply(True)
                    SetupMenu.ShowMarkButton.PerformClick()
                End Sub)
        Display.Got(Mark, "COM1 i")
        Assert.Equal("Show And Beep All Marks", MainMenu.ShowValidMarksLabel.Text)
        Display.WaitFor(Function() Not MainMenu.SimOnTextBox.Visible)
        ' Restoring defaults must bring the alarm back from 1234 to 2400 and leave ShowValidMarks
        ' True.
        Display.OnUi(Sub() TensionAlarm = "1234")
        Display.Reply(True)
        OnSetup(Sub() SetupMenu.RestoreDefaultsButton.PerformClick())
        Display.Got(Mark, "COM1 ~")
        Assert.Equal("2400", TensionAlarm)
        Assert.True(ShowValidMarks)
        Assert.True(Logged(" Restore Defaults Command From Hoistman"))
    End Sub

End Class
