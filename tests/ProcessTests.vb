Imports System.Diagnostics

' The jobs that end the display's process run it in a process of its own (Driver).
Public Class ProcessTests

    ''' <summary>
    ''' Runs the test assembly itself under mono with Scenario as its argument and Folder as its
    ''' working folder. COM1 and COM2 point at Board's two loopback ports, so the display talks to
    ''' this Device over TCP instead of serial ports.
    ''' </summary>
    Private Shared Function StartDisplay(ByVal Folder As String, ByVal Board As Device, ByVal Scenario As String) As Process
        ' The assembly path is quoted so that a folder with spaces stays one argument. Stderr is
        ' redirected so that a failed run can report it.
        Dim Start As New ProcessStartInfo("mono", """" & New Uri(GetType(Driver).Assembly.CodeBase).LocalPath & """ " & Scenario) With {
            .UseShellExecute = False, .WorkingDirectory = Folder, .RedirectStandardError = True}
        Start.EnvironmentVariables("COM1") = "127.0.0.1:" & Board.Com1Port
        Start.EnvironmentVariables("COM2") = "127.0.0.1:" & Board.Com2Port
        Start.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(Start)
    End Function

    <Fact>
    Public Sub ExitLogsTheMarkCountsClosesTheLogsAndSavesTheSettings()
        Dim Folder As String = NewRunFolder()
        Using Program As Process = StartDisplay(Folder, New Device(0, 0, 0, Nothing), "exit")
            ' WaitForExit returns False after 60 seconds, which fails the test instead of leaving
            ' it hanging. Stderr becomes the failure text when the exit code is not 0.
            Assert.True(Program.WaitForExit(60000))
            Assert.True(Program.ExitCode = 0, Program.StandardError.ReadToEnd())
        End Using
        Dim HoistLog As String = File.ReadAllText(Path.Combine(Folder, "C:/HOISLOG0.TXT"))
        ' This is a regular expression: ' +0' matches one or more spaces before the 0, so the
        ' count's padding may vary.
        Assert.Matches(" Strong: +0 All: +0 Strong Mark Ratio Before EXIT Command Issued", HoistLog)
        Assert.Contains("Hoistman Log Ends On: ", HoistLog)
        Assert.Contains("D Log Ends On: ", File.ReadAllText(Path.Combine(Folder, "C:/DLOG0.TXT")))
        Assert.Contains("CCL Log Ends On: ", File.ReadAllText(Path.Combine(Folder, "C:/CCLLOG0.TXT")))
        Assert.Contains("MMK Log Ends On: ", File.ReadAllText(Path.Combine(Folder, "C:/MMKLOG0.TXT")))
        ' Single fails unless the logs folder holds exactly one file, the mirror of the Hoistman
        ' log.
        Dim Mirror As String = Directory.GetFiles(Path.Combine(Folder, "C:/WINDOWS/SECURITY/logs")).Single()
        Assert.Contains("Hoistman Log Ends On: ", File.ReadAllText(Mirror))
        ' In a folder prepared only by NewRunFolder, these are the settings written on exit.
        Assert.Equal("""20000"",""1000"",""Incremental"",""5"",""5"",""9144"",", File.ReadAllText(Path.Combine(Folder, "C:/HOISTMAN.DAT")).Trim())
    End Sub

    <Fact>
    Public Sub StartRotatesTheLogsAndReadsHoistmanDat()
        Dim Folder As String = NewRunFolder()
        ' Six Hoistman logs, 0 through 5, make a full set, so the start must rotate them rather
        ' than take a free place.
        For n As Integer = 0 To 5
            File.WriteAllText(Path.Combine(Folder, "C:/HOISLOG" & n & ".TXT"), "log" & n)
        Next
        File.WriteAllText(Path.Combine(Folder, "C:/MMKLOG0.TXT"), "mmk0")
        File.WriteAllText(Path.Combine(Folder, "C:/HOISTMAN.DAT"), """5000"",""500"",""Differential"",""3"",""7"",""2500"",")
        Using Program As Process = StartDisplay(Folder, New Device(0, 0, 0, Nothing), "exit")
            Assert.True(Program.WaitForExit(60000))
        End Using
        ' A full set shifts down one, dropping the oldest, and the new log takes the last place.
        Assert.Equal("log1", File.ReadAllText(Path.Combine(Folder, "C:/HOISLOG0.TXT")))
        Assert.Equal("log5", File.ReadAllText(Path.Combine(Folder, "C:/HOISLOG4.TXT")))
        Assert.StartsWith("Hoistman Log Begins On: ", File.ReadAllText(Path.Combine(Folder, "C:/HOISLOG5.TXT")))
        ' Otherwise the next free place is taken.
        Assert.Equal("mmk0", File.ReadAllText(Path.Combine(Folder, "C:/MMKLOG0.TXT")))
        Assert.StartsWith("MMK Log Begins On: ", File.ReadAllText(Path.Combine(Folder, "C:/MMKLOG1.TXT")))
        Assert.True(File.Exists(Path.Combine(Folder, "C:/DLOG0.TXT")))
        ' The scales, mode, alarm volume, gain and marker are read back.
        Assert.Equal("""5000"",""500"",""Differential"",""3"",""7"",""2500"",", File.ReadAllText(Path.Combine(Folder, "C:/HOISTMAN.DAT")).Trim())
    End Sub

End Class
