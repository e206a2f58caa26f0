' Runs the display in a process of its own, for the jobs that end the process: the tests start
' this program with the scenario as argument, in a run folder, with COM1 and COM2 set.
Public Module Driver

    <STAThread()>
    Public Sub Main(ByVal Args() As String)
        CloseMessageBoxes()
        If Args.Length > 0 AndAlso Args(0) = "exit" Then
            AddHandler MainMenu.Shown, Sub()
                                           WhenShown(Respond, Sub() Respond.Yes.PerformClick())
                                           MainMenu.ExitButton.PerformClick()
                                       End Sub
        End If
        MainModule.Main()
    End Sub

End Module
