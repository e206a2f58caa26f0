Imports System.Threading

Public Class HelpTests

    Private Shared Sub OnHelp(ByVal Steps As Action)
        ' Registers Steps for the Help screen and presses the main window's Help button.
        Display.Use(MainMenu.HelpButton, HelpMenu, Steps)
    End Sub

    <Fact>
    Public Sub ManualOpensTheReaderOnTheManual()
        ' Where Mono finds the reader the Help screen names, c:\program files\adobe\acrobat 7.0\reader.
        Dim Folder As String = "/program files/adobe/acrobat 7.0/reader"
        Directory.CreateDirectory(Folder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "acrord32.exe"), Path.Combine(Folder, "acrord32.exe"), True)
        Dim Record As String = Path.Combine(Display.RunFolder, "READER.TXT")
        ' Deleted first so a record from an earlier run cannot end the wait.
        File.Delete(Record)
        OnHelp(Sub() HelpMenu.HelpsButton.PerformClick())
        ' Polls every 100 ms for up to 20 s until the record holds text.
        Dim Deadline As DateTime = DateTime.Now.AddSeconds(20)
        Do Until (File.Exists(Record) AndAlso File.ReadAllText(Record).Trim() <> "") OrElse DateTime.Now > Deadline
            Thread.Sleep(100)
        Loop
        Assert.Equal("c:\MANUAL.pdf", File.ReadAllText(Record).Trim())
    End Sub

    <Fact>
    Public Sub AboutShowsBothRevisionsAndDriveSpaceTheRunFoldersDrive()
        ' The About and Drive Space screens are opened in turn from inside the Help screen.
        OnHelp(Sub()
                   Display.Use(HelpMenu.AboutButton, AboutMenu, Sub()
                                                                    Assert.Equal("2.03", AboutMenu.HDRevTextBox.Text)
                                                                    ' The second revision is shown with a leading space.
                                                                    Assert.Equal(" 1.00", AboutMenu.ARevTextBox.Text)
                                                                End Sub)
                   Display.Use(HelpMenu.DriveSpaceButton, DriveSpace, Sub()
                                                                          Dim Drive As New DriveInfo(Display.RunFolder)
                                                                          ' Sizes are compared in megabytes (bytes / 1048576),
                                                                          ' allowing 1 MB either way for the total.
                                                                          Assert.InRange(Val(DriveSpace.TotalSizeTextBox.Text), Drive.TotalSize / 1048576 - 1, Drive.TotalSize / 1048576 + 1)
                                                                          ' Free space must be at least 1 MB and no more than
                                                                          ' the total.
                                                                          Assert.InRange(Val(DriveSpace.FreeSpaceTextBox.Text), 1, Drive.TotalSize / 1048576)
                                                                      End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub TheUnitScreenOpensTheMFGScreen()
        Dim Opened As Boolean = False
        ' Opened is read while the MFG screen is showing; both screens are closed again by the
        ' nested Use calls before the checks below.
        Display.Use(MainMenu.UnitButton, UnitMenu, Sub() Display.Use(UnitMenu.MFGButton, MFGMenu, Sub() Opened = MFGMenu.Visible))
        Assert.True(Opened)
        Assert.False(MFGMenu.Visible)
        Assert.False(UnitMenu.Visible)
    End Sub

End Class
