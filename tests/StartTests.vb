''' <summary>
''' Checks what start-up leaves behind. Once the main window is visible, the log must hold the
''' parameter-reading header, the sheave factor and tension alarm read from the board, and the
''' column heading. CA and Cc must also have been sent.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartReadsEveryBoardSettingIntoTheLogAndShowsTheMainWindow()
        Display.WaitFor(Function() MainMenu.Visible)
        Dim Lines() As String = Display.Log(LogFileName)
        Assert.Contains(Lines, Function(l) l.EndsWith("Begin Retrieving Parameters From Acquisition Board"))
        Assert.Contains(Lines, Function(l) l.EndsWith(" 1.02 Sheave Factor From Acquisition Board"))
        Assert.Contains(Lines, Function(l) l.EndsWith(" 2400 Tension Alarm In Pounds From Acquisition Board"))
        Assert.Contains(Lines, Function(l) l.StartsWith("Time Unit Stat Dir Depth"))
        Assert.Contains("COM1 CA", Display.Sent())
        Assert.Contains("COM1 Cc", Display.Sent())
    End Sub

End Class
