''' <summary>
''' Exercises the Depth and Auto Correction screens against the board, checking each action by the
''' COM1 command sent, the main window's readout and correction label, and the log lines written.
''' SetDepth puts the display in metres with mark correction off and waits until the board's packets
''' show the new depth, so most tests start from a known depth of 0. Several tests set the depth
''' back to 0 before ending because the display is shared by all tests.
''' </summary>
Public Class DepthTests

    Private Shared Sub OnDepth(ByVal Steps As Action)
        Display.Use(MainMenu.DepthButton, DepthMenu, Steps)
    End Sub

    Private Shared Sub OnAutoCorrect(ByVal Steps As Action)
        Display.Use(MainMenu.DepthCorrButton, AutoCorrSettings, Steps)
    End Sub

    ' Sets the depth from the Depth screen, in meters, and waits for the board's packets to show it.
    Private Shared Sub SetDepth(ByVal Meters As String)
        ' With mark correction on, Set Depth first asks Yes or No; turning it off lets the queued
        ' answer go straight to GetInput.
        Display.OnUi(Sub() CorrToMarks = False)
        Display.Board.Control("units F")
        Display.Answer(Meters)
        OnDepth(Sub() DepthMenu.SetDepthButton.PerformClick())
        ' The readout is compared with the entry formatted to two places, so "500" must appear as
        ' 500.00, and the units must have become metres.
        Display.WaitFor(Function() MainMenu.DepthBox.Text.Trim() = Format(Val(Meters), "0.00") AndAlso DepthUnits = "M")
    End Sub

    <Fact>
    Public Sub SetDepthIsSentAndTheReadoutFollows()
        Dim Mark As Integer = Display.SentCount()
        SetDepth("500")
        Display.Got(Mark, "COM1 Z500")
        Assert.Equal("500.00", MainMenu.DepthBox.Text.Trim())
        Dim Lines() As String = Display.Log(LogFileName)
        Assert.Contains(Lines, Function(l) l.EndsWith(" 500 Set Depth Command From Hoistman"))
        ' A strong mark ratio line is written to both the main log and the mark log before the set
        ' depth goes out.
        Assert.Contains(Lines, Function(l) l.EndsWith(" Strong Mark Ratio Before SET DEPTH Command Issued"))
        Assert.Contains(Display.Log(MMKLogFileName), Function(l) l.EndsWith(" Strong Mark Ratio Before SET DEPTH Command Issued"))
    End Sub

    <Fact>
    Public Sub SetDepthAsksFirstWithMarkCorrectionAndRefusesOutOfRange()
        SetDepth("0")
        Display.OnUi(Sub() CorrToMarks = True)
        Dim Mark As Integer = Display.SentCount()
        ' With mark correction on the question comes first; answering No means no value is asked
        ' and nothing is sent.
        Display.Reply(False)
        OnDepth(Sub() DepthMenu.SetDepthButton.PerformClick())
        Display.OnUi(Sub() CorrToMarks = False)
        Dim Shown As Integer = Messages.Count
        ' 100000 is out of range, so a message is shown instead of a command.
        Display.Answer("100000")
        OnDepth(Sub() DepthMenu.SetDepthButton.PerformClick())
        Assert.Contains("Out-Of-Range Value NOT Accepted!", Messages.Skip(Shown))
        Assert.Empty(Display.Sent(Mark))
    End Sub

    <Fact>
    Public Sub TheIncrementIsSetInFeetAndAddedOrSubtracted()
        SetDepth("0")
        Dim Mark As Integer = Display.SentCount()
        Display.Answer("0.5")
        OnDepth(Sub() DepthMenu.IncrementButton.PerformClick())
        ' The 0.5 m increment goes out in feet: 0.5 / 0.3048 = 1.6404 ft.
        Assert.Contains(Display.Sent(Mark), Function(c) c.StartsWith("COM1 =1.6404"))
        Assert.Equal("Add 0.5 Mt", DepthMenu.AddFootButton.Text)
        ' Adding then subtracting one increment moves the readout from 0.00 to 0.50 and back.
        OnDepth(Sub() DepthMenu.AddFootButton.PerformClick())
        Display.WaitFor(Function() MainMenu.DepthBox.Text.Trim() = "0.50")
        OnDepth(Sub() DepthMenu.SubFootButton.PerformClick())
        Display.WaitFor(Function() MainMenu.DepthBox.Text.Trim() = "0.00")
        Assert.Contains(Display.Log(LogFileName), Function(l) l.EndsWith(" 0.5 Add Increment In Meters Command From Hoistman"))
    End Sub

    <Fact>
    Public Sub TheShimNeedsZeroDepthAndShowsInTheCorrectionLabel()
        SetDepth("0")
        Display.OnUi(Sub() DynCorrToTension = False)
        Dim Mark As Integer = Display.SentCount()
        Display.Answer("1.5")
        OnDepth(Sub() DepthMenu.ShimButton.PerformClick())
        Display.Got(Mark, "COM1 %1.5")
        Assert.Equal("Depth Shim", MainMenu.CorrLabel.Text)
        Display.Answer("0")
        OnDepth(Sub() DepthMenu.ShimButton.PerformClick())
        Display.Got(Mark, "COM1 %0")
        Assert.Equal("None", MainMenu.CorrLabel.Text)
        ' Away from zero the shim is refused, so no answer is queued for this press.
        SetDepth("10")
        Dim Shown As Integer = Messages.Count
        OnDepth(Sub() DepthMenu.ShimButton.PerformClick())
        Assert.Contains("Depth Must Be Zeroed First Before Requesting This Operation!", Messages.Skip(Shown))
        SetDepth("0")
    End Sub

    <Fact>
    Public Sub RawEncoderAndOffsetReadoutsShowTheBoardsValues()
        Display.Board.Control("depth 1234.56")
        Display.Board.Settings("C*") = "4.55"
        Dim Shown As New List(Of String)
        ' A fresh handler is queued on each pass before the button is pressed; it reads the
        ' screen's caption and value, then exits so the next button can open the screen again.
        For Each Button As Windows.Forms.Button In {DepthMenu.Raw1Button, DepthMenu.Raw2Button, DepthMenu.OffsetButton}
            WhenShown(RawEncoder, Sub()
                                      Shown.Add(RawEncoder.Note1.Text & "=" & RawEncoder.RawEncoderTextBox.Text.Trim())
                                      RawEncoder.ExitButton.PerformClick()
                                  End Sub)
            OnDepth(Sub() Button.PerformClick())
        Next
        ' Both raw readouts show the board's depth of 1234.56, and the offset shows its C*
        ' setting.
        Assert.Equal({"Encoder 1 Raw Depth=1234.56", "Encoder 2 Raw Depth=1234.56", "Cummulative Depth Offset=4.55"}, Shown)
        Assert.False(TimeDrive)
    End Sub

    <Fact>
    Public Sub MarkCorrectionAsksForToolAndMudWeightsAndPipeAndDynamicToggle()
        SetDepth("0")
        Display.OnUi(Sub()
                         CorrToMarks = False
                         PipeCorrToTension = False
                         DynCorrToTension = False
                         CorrToWheel = False
                         TensionUnits = "P"
                         AutoCorrSettings.MMDCorrButton.Enabled = True
                         AutoCorrSettings.PipeCorrButton.Enabled = True
                     End Sub)
        Dim Mark As Integer = Display.SentCount()
        Display.Reply(True)
        ' Answers are taken in order: 2000 for the first GetInput, then 1200 for the second, which
        ' the log records as the mud weight.
        Display.Answer("2000", "1200")
        OnAutoCorrect(Sub() AutoCorrSettings.MMDCorrButton.PerformClick())
        Display.Got(Mark, "COM1 B10.0144848")
        ' The first three commands, in this order, all come from this one confirmed press.
        Assert.Equal({"COM1 m", "COM1 T2000", "COM1 B10.0144848"}, Display.Sent(Mark))
        Assert.Equal("Mrk / Str", MainMenu.CorrLabel.Text)
        Assert.False(AutoCorrSettings.DynStretchCorrButton.Enabled)
        Display.Reply(True)
        OnAutoCorrect(Sub() AutoCorrSettings.PipeCorrButton.PerformClick())
        Assert.Equal("Mrk / Str, Pipe", MainMenu.CorrLabel.Text)
        ' Turning marks off drops pipe correction too, and lets dynamic stretch on.
        Display.Reply(True)
        OnAutoCorrect(Sub() AutoCorrSettings.MMDCorrButton.PerformClick())
        Display.Reply(True)
        OnAutoCorrect(Sub() AutoCorrSettings.DynStretchCorrButton.PerformClick())
        Assert.Equal("Dynamic Tension", MainMenu.CorrLabel.Text)
        Display.Reply(True)
        OnAutoCorrect(Sub() AutoCorrSettings.DynStretchCorrButton.PerformClick())
        Display.Got(Mark, "COM1 j")
        ' The four later presses add exactly these four commands, in this order.
        Assert.Equal({"COM1 e", "COM1 Q", "COM1 k", "COM1 j"}, Display.Sent(Mark).Skip(3))
        Assert.Equal("None", MainMenu.CorrLabel.Text)
        Dim Lines() As String = Display.Log(LogFileName)
        Assert.Contains(Lines, Function(l) l.EndsWith(" 1200 Set Mud Weight Command From Hoistman"))
        Assert.Contains(Lines, Function(l) l.EndsWith(" Disable Pipe Stretch Correction Command From Hoistman"))
    End Sub

End Class
