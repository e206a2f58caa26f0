' Stand-in for the hoist's acquisition board (COM1) and its CCL and battery meter (COM2): devices
' that are not rebuilt here. This plain console program plays the protocol the display uses, and
' no more, on loopback ports that the Rs232 stand-in's COM1 and COM2 settings point at. It records
' every command it gets, one line each, in DEVICE.TXT in the run folder and on its output, and
' takes control lines on a third port (see the README). Depth and speed are held in feet, weights
' in pounds; the packets carry the units the settings CN and CO name.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Module DeviceProgram

    ' Arguments: COM1 port, COM2 port, control port.
    Public Sub Main(ByVal Args() As String)
        Dim Board As New Device(CInt(Args(0)), CInt(Args(1)), CInt(Args(2)), "DEVICE.TXT")
        Console.WriteLine("Device stand-in: COM1 " & Board.Com1Port & ", COM2 " & Board.Com2Port & ", control " & Board.ControlPort)
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module

Public Class Device

    ' Reply width of each query "C" + code.
    Private Shared ReadOnly Widths As New Dictionary(Of String, Integer)
    ' The query code each value command ("A100" + CR ...) sets.
    Private Shared ReadOnly ValueCommands As New Dictionary(Of String, String) From {
        {"A", "CB"}, {"l", "CV"}, {"M", "CC"}, {"G", "CP"}, {"(", "CS"}, {")", "CT"}, {"P", "CL"},
        {"W", "CI"}, {"S", "C="}, {"Y", "CK"}, {"T", "CW"}, {"B", "CX"}, {"s", "CY"}, {"p", "CZ"},
        {"c", "C`"}, {"L", "CA"}, {"u", "Ca"}, {"w", "Cc"}, {"%", "C$"}, {"=", "C_"}, {"#", "C}"},
        {"-", "C-"}}
    ' One-letter commands (no CR) that set a value: letter, query code, value.
    Private Shared ReadOnly LetterCommands As New Dictionary(Of String, String()) From {
        {"J", {"CU", "0"}}, {"K", {"CU", "1"}}, {"m", {"CD", "1"}}, {"Q", {"CD", "0"}},
        {"e", {"CG", "1"}}, {"b", {"CG", "0"}}, {"k", {"CE", "1"}}, {"j", {"CE", "0"}},
        {"I", {"CM", "1"}}, {"E", {"CM", "0"}}, {"_", {"CR", "0"}}, {"+", {"CR", "1"}},
        {"i", {"C+", "0"}}, {"a", {"C+", "1"}}, {"$", {"C{", "1"}}, {"@", {"C{", "0"}},
        {"[", {"C[", "0"}}, {"]", {"C[", "1"}}, {"}", {"C[", "2"}}, {"H", {"C:", "1"}},
        {"V", {"C:", "0"}}, {"<", {"C|", "1"}}, {">", {"C|", "0"}}}
    ' One-letter commands that only act or are recorded.
    Private Const OtherLetters As String = "n*RrFfotqO?gxzy|~"
    ' Mark spacing commands and the CJ value each gives.
    Private Const SpacingLetters As String = "CLTXFG"

    Public ReadOnly Settings As New Dictionary(Of String, String)
    Public ReadOnly Received As New List(Of String)
    Public Depth, Speed, Tension, SimSpeed As Double
    Public Direction As String = " "
    Public MarkStatus As String = " "
    Public Waiting As String = ""
    Public CCL As Integer = 127
    Public Mark As Integer = 0
    Public MilliAmps As Integer = 150
    Public MilliVolts As Integer = 12600
    Public Flag As Integer = 1
    Public Encoder1On As Boolean = True
    Public Encoder2On As Boolean = True
    Public ReadOnly Com1Port, Com2Port, ControlPort As Integer

    Private ReadOnly RecordFile As String
    Private LastMove As DateTime = DateTime.Now

    Shared Sub New()
        ' The codes of each width, from 1 to 7 characters.
        Dim Codes() As String = {"DEFG[HJNMORU:{+|", "", "BK", "ALa", "CSPTVWXY}-~!@", "IZ`", "$_=?c()*&%^b"}
        For Width As Integer = 1 To Codes.Length
            For Each Code As Char In Codes(Width - 1)
                Widths("C" & Code) = Width
            Next
        Next
    End Sub

    ' A port of 0 takes any free port. RecordFile may be Nothing.
    Public Sub New(ByVal Com1 As Integer, ByVal Com2 As Integer, ByVal Control As Integer, ByVal RecordFile As String)
        Me.RecordFile = RecordFile
        RestoreDefaults()
        Com1Port = Listen(Com1, AddressOf ServeBoard)
        Com2Port = Listen(Com2, AddressOf ServeMeter)
        ControlPort = Listen(Control, AddressOf ServeControl)
    End Sub

    ' The display's own defaults (SetDefaultParameters), in feet and pounds.
    Public Sub RestoreDefaults()
        SyncLock Me
            Dim Defaults() As String = {"CA", "1.02", "CB", "100", "CC", "2400", "CD", "0", "CE", "0",
                "CF", "2", "CG", "0", "C[", "1", "CH", "5", "CI", "2.0000", "CJ", "1", "CK", "2.96",
                "CL", "1200", "CM", "0", "CN", "0", "CO", "1", "CP", "3000", "CR", "0", "CS", "500",
                "CT", "1000", "CU", "0", "CV", "30000", "CW", "1000", "CX", "8.3", "CY", "326",
                "CZ", "8.96", "C`", "0.80", "C$", "0.00", "C:", "0", "C{", "1", "C}", "0", "C-", "0.0",
                "C~", "1.00", "C!", "0", "C@", "0", "C_", "0.328", "C=", "600", "C+", "1", "C|", "1",
                "C?", "0", "Ca", "2.14", "Cc", "12500", "C*", "0.00",
                "C&", "0.00", "C%", "0.00", "C^", "0.00", "Cb", "0.00"}
            For i As Integer = 0 To Defaults.Length - 1 Step 2
                Settings(Defaults(i)) = Defaults(i + 1)
            Next
            Encoder1On = True
            Encoder2On = True
        End SyncLock
    End Sub

    Private Function Listen(ByVal Port As Integer, ByVal Serve As Action(Of NetworkStream)) As Integer
        Dim Listener As New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Dim Accepting As New Thread(Sub()
                                        Do
                                            Dim Client As TcpClient = Listener.AcceptTcpClient()
                                            Client.NoDelay = True
                                            Dim Serving As New Thread(Sub()
                                                                          Try
                                                                              Serve(Client.GetStream())
                                                                          Catch ex As Exception
                                                                          End Try
                                                                          Client.Close()
                                                                      End Sub)
                                            Serving.IsBackground = True
                                            Serving.Start()
                                        Loop
                                    End Sub)
        Accepting.IsBackground = True
        Accepting.Start()
        Return CType(Listener.LocalEndpoint, IPEndPoint).Port
    End Function

    Private Sub Record(ByVal Line As String)
        SyncLock Received
            Received.Add(Line)
            Console.WriteLine(Line)
            If RecordFile IsNot Nothing Then
                File.AppendAllText(RecordFile, Line & Environment.NewLine)
            End If
        End SyncLock
    End Sub

    Private Shared Sub Reply(ByVal Stream As NetworkStream, ByVal Text As String)
        Dim Bytes() As Byte = Encoding.ASCII.GetBytes(Text)
        Stream.Write(Bytes, 0, Bytes.Length)
    End Sub

    ' Right-aligned in Width, cut to Width when longer.
    Private Shared Function Fit(ByVal Value As String, ByVal Width As Integer) As String
        If Value.Length > Width Then
            Return Value.Substring(0, Width)
        End If
        Return Value.PadLeft(Width)
    End Function

    Private Function Metres() As Boolean
        Return Settings("CN") <> "1"
    End Function

    Private Function Kilograms() As Boolean
        Return Settings("CO") = "0"
    End Function

    ' The encoder raw depth, in feet, that the packets and the queries C( and C) carry.
    Private Function RawDepth() As String
        Return Fit(Format(Depth, "0.00"), 7)
    End Function

    Private Sub MoveDepth()
        Dim Now As DateTime = DateTime.Now
        Depth += SimSpeed * (Now - LastMove).TotalMinutes
        LastMove = Now
    End Sub

    ' COM1: one-letter commands act at once, the others end with CR.
    Private Sub ServeBoard(ByVal Stream As NetworkStream)
        Dim Command As New StringBuilder
        Do
            Dim Value As Integer = Stream.ReadByte()
            If Value < 0 Then
                Exit Sub
            End If
            Dim Letter As String = ChrW(Value)
            If Command.Length = 0 AndAlso (Letter = "D" OrElse Letter = "h" OrElse Letter = "d" OrElse OtherLetters.Contains(Letter) OrElse LetterCommands.ContainsKey(Letter)) Then
                Dim Answer As String = BoardLetter(Letter)
                If Answer IsNot Nothing Then
                    Reply(Stream, Answer)
                End If
            ElseIf Letter = vbCr Then
                Dim Answer As String = BoardCommand(Command.ToString())
                Command.Clear()
                If Answer IsNot Nothing Then
                    Reply(Stream, Answer)
                End If
            Else
                Command.Append(Letter)
            End If
        Loop
    End Sub

    Private Function BoardLetter(ByVal Letter As String) As String
        SyncLock Me
            Select Case Letter
                Case "D"
                    Return Packet()
                Case "h"
                    Record("COM1 h")
                    Dim Answer As String = Left(Waiting, 17).PadRight(17)
                    Waiting = ""
                    Return Answer
                Case "d"
                    Record("COM1 d")
                    Return Profile()
            End Select
            Record("COM1 " & Letter)
            If LetterCommands.ContainsKey(Letter) Then
                Settings(LetterCommands(Letter)(0)) = LetterCommands(Letter)(1)
            End If
            Select Case Letter
                Case "?"
                    Depth += Val(Settings("C_"))
                Case "q"
                    Depth -= Val(Settings("C_"))
                Case "o"
                    Settings("C?") = Str(Tension).Trim()
                    Tension = 0
                Case "O"
                    Settings("C!") = "0"
                    Settings("C@") = "0"
                    Settings("C&") = "0.00"
                Case "~"
                    RestoreDefaults()
                Case "g", "x"
                    Encoder1On = (Letter = "x")
                Case "z", "y"
                    Encoder2On = (Letter = "y")
            End Select
            If Encoder1On AndAlso Not Encoder2On Then
                Settings("CF") = "0"
            ElseIf Encoder2On AndAlso Not Encoder1On Then
                Settings("CF") = "1"
            Else
                Settings("CF") = "2"
            End If
            Return Nothing
        End SyncLock
    End Function

    Private Function BoardCommand(ByVal Command As String) As String
        If Command = "" Then
            Return Nothing
        End If
        SyncLock Me
            Record("COM1 " & Command)
            Dim Letter As String = Command.Substring(0, 1)
            Dim Argument As String = Command.Substring(1)
            If Letter = "C" Then
                If Command = "C(" OrElse Command = "C)" Then
                    Return RawDepth()
                End If
                If Settings.ContainsKey(Command) Then
                    Return Fit(Settings(Command), Widths(Command))
                End If
                Return Nothing
            End If
            If ValueCommands.ContainsKey(Letter) Then
                Settings(ValueCommands(Letter)) = Argument
            ElseIf Letter = "X" AndAlso Argument.Length = 1 AndAlso SpacingLetters.Contains(Argument) Then
                Settings("CJ") = CStr(SpacingLetters.IndexOf(Argument))
            ElseIf Letter = "N" Then
                Settings("CH") = Argument
            ElseIf Letter = "U" Then
                ' Units: F feet or M metres (CN), P pounds or K kilograms (CO).
                Select Case Argument
                    Case "F", "M"
                        Settings("CN") = If(Argument = "F", "1", "0")
                    Case "P", "K"
                        Settings("CO") = If(Argument = "P", "1", "0")
                End Select
            ElseIf Letter = "Z" Then
                Depth = Val(Argument) / If(Metres(), 0.3048, 1)
            ElseIf Letter = "{" Then
                MoveDepth()
                SimSpeed = Val(Argument)
            End If
            Return Nothing
        End SyncLock
    End Function

    ' The 50-character packet, in the units that CN and CO name.
    Public Function Packet() As String
        SyncLock Me
            MoveDepth()
            Dim Factor As Double = If(Metres(), 0.3048, 1)
            Dim Units As String
            If Metres() Then
                Units = If(Kilograms(), "M", "F")
            Else
                Units = If(Kilograms(), "G", "E")
            End If
            Dim Shown As Double = Math.Abs(Depth) * Factor
            Dim DepthText As String = Format(Shown, "0.00")
            If DepthText.Length > 7 Then
                DepthText = Format(Shown, "0")
            End If
            Dim ShownSpeed As Double = If(SimSpeed <> 0, SimSpeed, Speed) * Factor
            Dim ShownTension As Double = Tension * If(Kilograms(), 0.4535924, 1)
            Dim Raw As String = RawDepth()
            Return Units & Fit(MarkStatus, 1) & Fit(Direction, 1) & If(Waiting <> "", "c", " ") & If(Depth < 0, "-", " ") &
                Fit(DepthText, 7) & " " & Fit(Format(ShownSpeed, "0.0"), 6) & " " & Fit(Format(ShownTension, "0"), 6) & " " &
                Fit(Settings("C&"), 7) & " " & Raw & " " & Raw
        End SyncLock
    End Function

    ' The stretch profile: a count, then the stretch in feet at every 100 feet of line.
    Private Function Profile() As String
        Dim Table As New StringBuilder(Fit("300", 9))
        For i As Integer = 1 To 300
            Table.Append(Fit(Format(Val(Settings("C`")) * i / 10 * Tension / 1000, "0.00"), 9))
        Next
        Return Table.ToString()
    End Function

    ' COM2: "d" + CR asks for the 21-character packet; gain commands are recorded.
    Private Sub ServeMeter(ByVal Stream As NetworkStream)
        Dim Command As New StringBuilder
        Do
            Dim Value As Integer = Stream.ReadByte()
            If Value < 0 Then
                Exit Sub
            End If
            If Value <> 13 Then
                Command.Append(ChrW(Value))
            ElseIf Command.ToString() = "d" Then
                Command.Clear()
                SyncLock Me
                    Reply(Stream, Fit(CStr(CCL), 5) & Fit(CStr(Mark), 5) & Fit(CStr(MilliAmps), 5) & Fit(CStr(MilliVolts), 5) & Fit(CStr(Flag), 1))
                End SyncLock
            Else
                Record("COM2 " & Command.ToString())
                Command.Clear()
            End If
        Loop
    End Sub

    ' Control lines: "name value", answered "ok" or "?".
    Private Sub ServeControl(ByVal Stream As NetworkStream)
        Dim Reader As New StreamReader(Stream, Encoding.ASCII)
        Dim Writer As New StreamWriter(Stream, Encoding.ASCII)
        Writer.AutoFlush = True
        Do
            Dim Line As String = Reader.ReadLine()
            If Line Is Nothing Then
                Exit Sub
            End If
            Writer.WriteLine(If(Control(Line), "ok", "?"))
        Loop
    End Sub

    Public Function Control(ByVal Line As String) As Boolean
        Dim Parts() As String = Line.Trim().Split(New Char() {" "c}, 2)
        ' "none" stands for a blank.
        Dim Value As String = If(Parts.Length > 1 AndAlso Parts(1) <> "none", Parts(1), "")
        SyncLock Me
            Select Case Parts(0).ToLower()
                Case "depth"
                    MoveDepth()
                    Depth = Val(Value)
                Case "speed"
                    Speed = Val(Value)
                Case "tension"
                    Tension = Val(Value)
                Case "direction"
                    Direction = Fit(Value, 1)
                Case "mark"
                    MarkStatus = Fit(Value, 1)
                Case "units"
                    Settings("CN") = If(Value = "G" OrElse Value = "E", "1", "0")
                    Settings("CO") = If(Value = "G" OrElse Value = "M", "0", "1")
                Case "ccl"
                    CCL = CInt(Val(Value))
                Case "milliamps"
                    MilliAmps = CInt(Val(Value))
                Case "millivolts"
                    MilliVolts = CInt(Val(Value))
                Case "flag"
                    Flag = CInt(Val(Value))
                Case "command"
                    Waiting = Value
                Case "set"
                    ' "set C% 1.25": the reply to a query.
                    Dim Query() As String = Value.Split(New Char() {" "c}, 2)
                    If Not Settings.ContainsKey(Query(0)) Then
                        Return False
                    End If
                    Settings(Query(0)) = If(Query.Length > 1, Query(1), "")
                Case Else
                    Return False
            End Select
        End SyncLock
        Return True
    End Function

End Class
