''' <summary>
''' Exercises the stretch parameters screen: entries sent to the board, readouts read back from it,
''' the lockout while the line moves, and the stretch profile table with its saved file. Moving sets
''' a speed in feet on the board and waits until the display, in meters, shows it, so each test
''' starts from a known motion state. Entries are supplied with Display.Answer before their clicks.
''' Screens that a click opens are handled with WhenShown.
''' </summary>
Public Class StretchTests

    ''' <summary>
    ''' Every stretch step starts from the main window's Setup button and then the stretch button.
    ''' </summary>
    Private Shared Sub OnStretch(ByVal Steps As Action)
        Display.Use(MainMenu.SetupButton, SetupMenu, Sub() Display.Use(SetupMenu.StretchParamsButton, StretchParams, Steps))
    End Sub

    ' Sets the board's speed in ft/min and waits for the display to have it in m/min.
    Private Shared Sub Moving(ByVal FeetPerMinute As Integer)
        Display.Board.Control("units F")
        Display.Board.Control("speed " & FeetPerMinute)
        ' The speeds are compared only to one decimal. 100 ft/min waits for 30.5 (30.48 rounded),
        ' and -100 waits for -30.5.
        Display.WaitFor(Function() Val(SPEED) = Math.Round(FeetPerMinute * 0.3048, 1))
    End Sub

    <Fact>
    Public Sub WeightsLineDataAndStretchReadoutsGoToTheBoard()
        ' The test stands still, since line data is refused while moving.
        Moving(0)
        Display.OnUi(Sub()
                         LineOther = True
                         TensionUnits = "P"
                         DepthUnits = "M"
                     End Sub)
        Display.Board.Settings("C%") = "3.21"
        Display.Board.Settings("C^") = "3.5"
        Dim Readouts As New List(Of String)
        Dim Mark As Integer = Display.SentCount()
        OnStretch(Sub()
                      Display.Answer("1500")
                      StretchParams.ToolWeightButton.PerformClick()
                      Display.Answer("1000")
                      StretchParams.MudWeightButton.PerformClick()
                      Display.Answer("300")
                      StretchParams.LineWeightButton.PerformClick()
                      Display.Answer("7.5")
                      StretchParams.LineVolumeButton.PerformClick()
                      Display.Answer("0.9")
                      StretchParams.StretchCoefButton.PerformClick()
                      For Each Button As Windows.Forms.Button In {StretchParams.ActualStretchButton, StretchParams.CalculatedStretchButton}
                          ' The readout screen opens once per button, so a fresh close step is set
                          ' before each click, and each one records its note and value.
                          WhenShown(RawEncoder, Sub()
                                                    Readouts.Add(RawEncoder.Note1.Text & "=" & RawEncoder.RawEncoderTextBox.Text.Trim())
                                                    RawEncoder.Close()
                                                End Sub)
                          Button.PerformClick()
                      Next
                  End Sub)
        Display.Got(Mark, "COM1 C^")
        ' 1000 for mud weight reaches the board as B8.345404, not as typed. The other entries go
        ' out as entered, followed by the two readout reads.
        Assert.Equal({"COM1 T1500", "COM1 B8.345404", "COM1 s300", "COM1 p7.5", "COM1 c0.9", "COM1 C%", "COM1 C^"}, Display.Sent(Mark))
        Assert.Equal({"Actual Stretch=3.21", "Calculated Stretch=3.5"}, Readouts)
        Assert.Contains(Display.Log(LogFileName), Function(l) l.EndsWith(" 0.9 Cable Elastic Stretch Coefficient Command From Hoistman"))
    End Sub

    <Fact>
    Public Sub LineDataIsLockedOutWhileMovingEitherWay()
        Display.OnUi(Sub() LineOther = True)
        ' Both directions must lock, so a negative speed counts as moving too.
        For Each FeetPerMinute As Integer In {100, -100}
            Moving(FeetPerMinute)
            Dim Mark As Integer = Display.SentCount()
            Dim Shown As Integer = Messages.Count
            OnStretch(Sub()
                          StretchParams.LineWeightButton.PerformClick()
                          StretchParams.LineVolumeButton.PerformClick()
                          StretchParams.StretchCoefButton.PerformClick()
                      End Sub)
            Assert.Equal({"YOU CAN'T CHANGE LINE WEIGHT WHILE MOVING!", "YOU CAN'T CHANGE LINE VOLUME WHILE MOVING!",
                          "YOU CAN'T CHANGE CABLE STRETCH COEF WHILE MOVING!"}, Messages.Skip(Shown))
            ' Nothing reaches the board, and each refused button shows one message, in button
            ' order.
            Assert.Empty(Display.Sent(Mark))
        Next
        ' Stops the board so that later tests do not start moving.
        Moving(0)
    End Sub

    <Fact>
    Public Sub TheStretchProfileIsShownInMetersAndSaved()
        Display.OnUi(Sub() DepthUnits = "M")
        Display.Board.Settings("C`") = "1.00"
        Display.Board.Settings("Cb") = "10"
        Display.Board.Control("tension 1000")
        ' Files of six characters plus .txt are listed first, so that the one file the profile
        ' saves can be picked out afterwards.
        Dim Before() As String = Directory.GetFiles(Path.Combine(Display.RunFolder, "C:"), "??????.txt")
        Dim Mark As Integer = Display.SentCount()
        Dim Table As String = ""
        Display.Reply(True)
        WhenShown(ProfileTable, Sub()
                                    Table = ProfileTable.ProfileTextBox.Text
                                    ProfileTable.Close()
                                End Sub)
        OnStretch(Sub() StretchParams.StretchProfileButton.PerformClick())
        Display.Got(Mark, "COM1 Cb")
        Dim Lines() As String = Table.Split({vbCrLf}, StringSplitOptions.None)
        ' A count, then the stretch every 100 ft, here 0.1 ft per 100 ft at 1000 lb, in meters.
        Assert.Equal("      300", Lines(0))
        Assert.Equal(".03", Lines(1))
        Assert.Equal("9.14", Lines(300))
        ' 3.05 is 10 ft in meters, the value the board was given for Cb.
        Assert.Equal("3.05", ProfileTable.FirstMarkOffsetTextBox.Text)
        Assert.Equal("METERS", ProfileTable.UnitsLabel.Text)
        Dim Saved As String = Directory.GetFiles(Path.Combine(Display.RunFolder, "C:"), "??????.txt").Except(Before).Single()
        Dim SavedText As String = File.ReadAllText(Saved)
        Assert.Contains("Panel Depth In Meters", SavedText)
        Assert.EndsWith(Table, SavedText)
        ' A board that does not answer in time leaves no table to show or save.
        Dim Shown As Integer = Messages.Count
        Display.Reply(True)
        WhenShown(ProfileTable, Sub() ProfileTable.Close())
        ' Holding the board's lock during the click keeps it from answering, so the read times
        ' out.
        SyncLock Display.Board
            OnStretch(Sub() StretchParams.StretchProfileButton.PerformClick())
        End SyncLock
        Assert.Contains("Unable To Read d From Comm Port!", Messages.Skip(Shown))
        ' Only the first profile added a file.
        Assert.Equal(Before.Length + 1, Directory.GetFiles(Path.Combine(Display.RunFolder, "C:"), "??????.txt").Length)
        Display.Board.Control("tension 0")
    End Sub

End Class
