''' <summary>
''' Checks the Tension screen: the zero and calibrate commands, and the scale choices that resize
''' the main window's gauges and are written to the settings file. It also covers the sheave factor
''' and output entries with the null readout, and a tension output scale command that arrives from
''' the board. Scale choices are made by setting Checked on the screen's radio buttons. The display
''' acts on them and records them as the first line of the settings file.
''' </summary>
Public Class TensionTests

    ' Opens the Tension screen from the main window and runs Steps on it.
    Private Shared Sub OnTension(ByVal Steps As Action)
        Display.Use(MainMenu.TensionButton, TensionSettings, Steps)
    End Sub

    <Fact>
    Public Sub TensionZeroAndCalibrateAreSentAndLogged()
        Dim Mark As Integer = Display.SentCount()
        ' The calibrate screen opens from inside the Tension screen, so the uses nest. Zero goes
        ' out as o and calibrate as t.
        OnTension(Sub() Display.Use(TensionSettings.TenCalButton, CalibrateTension, Sub()
                                                                                        CalibrateTension.TenZeroButton.PerformClick()
                                                                                        CalibrateTension.TenCalButton.PerformClick()
                                                                                    End Sub))
        Display.Got(Mark, "COM1 t")
        Assert.Equal({"COM1 o", "COM1 t"}, Display.Sent(Mark))
        Dim Lines() As String = Display.Log(LogFileName)
        Assert.Contains(Lines, Function(l) l.EndsWith(" Tension Zero Command From Hoistman"))
        Assert.Contains(Lines, Function(l) l.EndsWith(" Tension Calibrate Command From Hoistman"))
    End Sub

    <Fact>
    Public Sub TheScaleScreenRescalesTheMainWindowAndIsSaved()
        Display.OnUi(Sub() TensionUnits = "P")
        OnTension(Sub() Display.Use(TensionSettings.TenScaleButton, SetTensionScale, Sub()
                                                                                         ' Setting Checked alone is enough for each choice to
                                                                                         ' reach the main window and the file; no click is
                                                                                         ' made.
                                                                                         SetTensionScale.BarScale0_5000.Checked = True
                                                                                         SetTensionScale.AnalogButton0_500.Checked = True
                                                                                         SetTensionScale.DifferentialButton.Checked = True
                                                                                     End Sub))
        Assert.Equal(5000, MainMenu.AxSlider.Max)
        Assert.Equal(5000, MainMenu.TenAlarmBar.Maximum)
        Assert.Equal(500, MainMenu.AxMeter.PanelMax)
        Assert.Equal("DIFFERENTIAL", MainMenu.DiffIncLabel.Text)
        Assert.True(DiffTension)
        ' The settings file's first line starts with the bar scale, the analog scale and the mode,
        ' in that order.
        Assert.StartsWith("""5000"",""500"",""Differential"",", Display.Log(DATFileName)(0))
        ' In kilograms the same choices give half the range.
        Display.OnUi(Sub() TensionUnits = "K")
        OnTension(Sub() Display.Use(TensionSettings.TenScaleButton, SetTensionScale, Sub()
                                                                                         SetTensionScale.IncrementalButton.Checked = True
                                                                                     End Sub))
        ' In kilograms, 5000 becomes 2500 on the button text and the slider, and 500 becomes 250
        ' on the meter. Only the mode was changed here.
        Assert.Equal("0-2500", SetTensionScale.BarScale0_5000.Text)
        Assert.Equal(2500, MainMenu.AxSlider.Max)
        Assert.Equal(250, MainMenu.AxMeter.PanelMax)
        Assert.Equal("INCREMENTAL", MainMenu.DiffIncLabel.Text)
        Assert.False(DiffTension)
        Display.OnUi(Sub() TensionUnits = "P")
        ' Back in pounds with 20000, 1000 and Incremental, the same three values the exit scenario
        ' writes in a fresh folder.
        OnTension(Sub() Display.Use(TensionSettings.TenScaleButton, SetTensionScale, Sub()
                                                                                         SetTensionScale.BarScale0_20000.Checked = True
                                                                                         SetTensionScale.AnalogButton0_1000.Checked = True
                                                                                     End Sub))
        Assert.StartsWith("""20000"",""1000"",""Incremental"",", Display.Log(DATFileName)(0))
    End Sub

    <Fact>
    Public Sub SheaveFactorsFullScaleAndTheNullReadout()
        ' LineOther is set because the sheave factor is refused otherwise, as the second half
        ' shows.
        Display.OnUi(Sub() LineOther = True)
        ' The board answers C? with the null offset, which the readout must show padded as '
        ' 123.4'.
        Display.Board.Settings("C?") = "123.4"
        Dim Mark As Integer = Display.SentCount()
        OnTension(Sub()
                      Display.Answer("1.25")
                      TensionSettings.SheaveButton.PerformClick()
                      Display.Answer("20000")
                      TensionSettings.TensionOutputButton.PerformClick()
                      ' The readout screen is left with its Exit button once it appears.
                      WhenShown(RawEncoder, Sub() RawEncoder.ExitButton.PerformClick())
                      TensionSettings.TensionNullButton.PerformClick()
                  End Sub)
        Display.Got(Mark, "COM1 C?")
        Assert.Equal({"COM1 L1.25", "COM1 w20000", "COM1 C?"}, Display.Sent(Mark))
        Assert.Equal("  123.4", RawEncoder.RawEncoderTextBox.Text)
        Assert.Equal("Tension Null Offset", RawEncoder.Note1.Text)
        Assert.Contains(Display.Log(LogFileName), Function(l) l.EndsWith(" 1.25 Set Sheave Factor Shallow Wheel Command From Hoistman"))
        ' The factors are refused unless the line size is OTHER.
        Display.OnUi(Sub() LineOther = False)
        Dim Shown As Integer = Messages.Count
        OnTension(Sub()
                      Display.Answer("1.5")
                      TensionSettings.SheaveButton.PerformClick()
                  End Sub)
        ' The refused 1.5 leaves the 1.25 from the first half.
        Assert.Equal("1.25", SheaveFactor)
        Assert.Contains("Line Size Must Be Set To: OTHER!", Messages.Skip(Shown))
    End Sub

    <Fact>
    Public Sub TheTensionOutputScaleSetFromTheBoardIsEchoedAndLogged()
        Dim Mark As Integer = Display.SentCount()
        ' Here the board starts the exchange. On '>' the display answers with the same command,
        ' selects 25000 and clears TensionOutDefault.
        Display.Board.Control("command >")
        Display.Got(Mark, "COM1 >")
        Assert.True(TensionOutput.TenOut25000RadioButton.Checked)
        Assert.False(TensionOutDefault)
        Assert.Contains(Display.Log(LogFileName), Function(l) l.EndsWith(" Tension Output 10V = 25000 Lbs From Hoistman"))
        ' '<' is echoed the same way, and waiting for it lets later tests start from that state.
        Display.Board.Control("command <")
        Display.Got(Mark, "COM1 <")
    End Sub

End Class
