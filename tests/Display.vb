Imports System.Reflection
Imports System.Threading
Imports Button = System.Windows.Forms.Button
Imports Form = System.Windows.Forms.Form
Imports Application = System.Windows.Forms.Application

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs the display once for all tests the way its start does: Main on a thread of its own, in a
' run folder, with COM1 and COM2 pointed at the device stand-in. Tests act on its thread (OnUi),
' answer its dialogs as an operator would (WhenShown) and read what a user would see.
Public NotInheritable Class Display

    Public Shared ReadOnly RunFolder As String = Screens.NewRunFolder()
    Public Shared ReadOnly Board As New Device(0, 0, 0, Nothing)

    Shared Sub New()
        Environment.CurrentDirectory = RunFolder
        Environment.SetEnvironmentVariable("COM1", "127.0.0.1:" & Board.Com1Port)
        Environment.SetEnvironmentVariable("COM2", "127.0.0.1:" & Board.Com2Port)
        ' The display's thread must not touch this class, whose set-up waits for it.
        Dim Started As New ManualResetEvent(False)
        Dim Ui As New Thread(Sub(State As Object)
                                 CloseMessageBoxes()
                                 AddHandler MainMenu.Shown, Sub() Started.Set()
                                 MainModule.Main()
                             End Sub)
        Ui.SetApartmentState(ApartmentState.STA)
        Ui.IsBackground = True
        Ui.Start()
        Started.WaitOne(TimeSpan.FromSeconds(60))
    End Sub

    Public Shared Sub OnUi(ByVal Action As Action)
        MainMenu.Invoke(Action)
    End Sub

    Public Shared Function OnUi(Of T)(ByVal Action As Func(Of T)) As T
        Return CType(MainMenu.Invoke(Action), T)
    End Function

    ' Types each value into the next GetInput in turn and presses OK.
    Public Shared Sub Answer(ByVal ParamArray Values() As String)
        If Values.Length > 0 Then
            WhenShown(GetInput, Sub()
                                    GetInput.NewValue.Text = Values(0)
                                    Answer(Values.Skip(1).ToArray())
                                    GetInput.OK.PerformClick()
                                End Sub)
        End If
    End Sub

    ' Presses Yes or No on the next Respond.
    Public Shared Sub Reply(ByVal Yes As Boolean)
        WhenShown(Respond, Sub() CType(If(Yes, Respond.Yes, Respond.No), Button).PerformClick())
    End Sub

    ' Opens Screen from Opener as the operator does, runs Steps on it, and closes it.
    Public Shared Sub Use(ByVal Opener As Button, ByVal Screen As Form, ByVal Steps As Action)
        WhenShown(Screen, Sub()
                              Steps()
                              Screen.Close()
                          End Sub)
        OnUi(Sub() Opener.PerformClick())
    End Sub

    ' Raises one of a control's input events (OnKeyDown, OnDoubleClick ...) as the operator's
    ' key or mouse would.
    Public Shared Sub Operate(ByVal Target As Windows.Forms.Control, ByVal Handler As String, ByVal Args As EventArgs)
        OnUi(Sub() GetType(Windows.Forms.Control).GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {Args}))
    End Sub

    Public Shared Sub WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 10)
        Dim Deadline As DateTime = DateTime.Now.AddSeconds(Seconds)
        Do Until OnUi(Condition)
            If DateTime.Now > Deadline Then
                Throw New TimeoutException("The display did not reach the state in time")
            End If
            Thread.Sleep(50)
        Loop
    End Sub

    ' The lines of a file the program writes. Mono refuses a second open of a file the program
    ' holds in the same process, so another process reads it.
    Public Shared Function Log(ByVal Name As String) As String()
        Dim Reader As New Diagnostics.ProcessStartInfo("cat", """" & Path.Combine(RunFolder, Name.Replace("\", "/")) & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Using Cat As Diagnostics.Process = Diagnostics.Process.Start(Reader)
            Return Cat.StandardOutput.ReadToEnd().Split({vbCrLf, vbLf}, StringSplitOptions.None)
        End Using
    End Function

    ' The commands the board got since Mark (a count of Board.Received).
    Public Shared Function Sent(Optional ByVal Mark As Integer = 0) As List(Of String)
        SyncLock Board.Received
            Return Board.Received.Skip(Mark).ToList()
        End SyncLock
    End Function

    ' Waits for the board to get Command after Mark, and fails when it does not.
    Public Shared Sub Got(ByVal Mark As Integer, ByVal Command As String)
        Dim Deadline As DateTime = DateTime.Now.AddSeconds(5)
        Do Until Sent(Mark).Contains(Command)
            If DateTime.Now > Deadline Then
                Assert.Contains(Command, Sent(Mark))
            End If
            Thread.Sleep(20)
        Loop
    End Sub

    Public Shared Function SentCount() As Integer
        SyncLock Board.Received
            Return Board.Received.Count
        End SyncLock
    End Function

End Class

' What an operator does on any screen, in the display's process or in a driver of its own.
Public Module Screens

    ' A run folder holds the program's C: and C:\WINDOWS\SECURITY\logs.
    Public Function NewRunFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "hoistman-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(Folder, "C:/WINDOWS/SECURITY/logs"))
        Return Folder
    End Function

    ' The text of every message box shown, which is then closed as its OK would.
    Public ReadOnly Messages As New List(Of String)

    ' Shows Mono's message boxes to the tests and closes them.
    Public Sub CloseMessageBoxes()
        Dim Closer As New System.Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
        Dim Waiting As Integer = 0
        AddHandler Closer.Tick, Sub()
                                    ' A question no test answers is cancelled after 10 s, so the run goes on.
                                    Waiting = If(GetInput.Visible OrElse Respond.Visible, Waiting + 1, 0)
                                    If Waiting > 200 Then
                                        SyncLock Messages
                                            Messages.Add("Unanswered")
                                        End SyncLock
                                        CType(If(GetInput.Visible, GetInput.Cancel, Respond.No), Button).PerformClick()
                                    End If
                                    For Each Box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If Box.GetType().Name = "MessageBoxForm" Then
                                            SyncLock Messages
                                                Messages.Add(CStr(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)))
                                            End SyncLock
                                            Box.Close()
                                        End If
                                    Next
                                End Sub
    End Sub

    ' Runs Steps on the display's thread the next time Screen shows, as an operator would.
    Public Sub WhenShown(ByVal Screen As Form, ByVal Steps As Action)
        Dim Handler As EventHandler = Nothing
        Handler = Sub(sender, e)
                      If Screen.Visible Then
                          RemoveHandler Screen.VisibleChanged, Handler
                          Screen.BeginInvoke(Steps)
                      End If
                  End Sub
        AddHandler Screen.VisibleChanged, Handler
    End Sub

End Module
