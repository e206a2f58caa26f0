' Stand-in for the Rs232 serial port class, which is not to be had here. Mono's SerialPort
' refuses pseudo-terminals, so the bytes go over TCP instead: the environment variable COMn
' (for example COM1=127.0.0.1:5001) points numbered port n at the device stand-in. With no such
' setting, Open fails the way a missing port does.
Imports System.Net.Sockets
Imports System.Text

Public Class Rs232

    Public Enum DataParity
        Parity_None
    End Enum

    Public Enum DataStopBit
        StopBit_1
    End Enum

    ' How long Read waits for the bytes it was asked for.
    Private Const ReadTimeout As Integer = 250

    Private Client As TcpClient

    Public InputStreamString As String = ""

    Public Sub Open(ByVal Port As Integer, ByVal BaudRate As Integer, ByVal DataBit As Integer, ByVal Parity As DataParity, ByVal StopBit As DataStopBit, ByVal BufferSize As Integer)
        Dim Setting As String = Environment.GetEnvironmentVariable("COM" & Port)
        If String.IsNullOrEmpty(Setting) Then
            Throw New IO.IOException("COM" & Port & " does not exist")
        End If
        Dim Parts() As String = Setting.Split(":"c)
        Close()
        Client = New TcpClient(Parts(0), CInt(Parts(1)))
        Client.NoDelay = True
    End Sub

    Public Sub WriteToPort(ByVal Buffer() As Byte)
        If Client Is Nothing Then
            Throw New InvalidOperationException("Port is not open")
        End If
        Client.GetStream().Write(Buffer, 0, Buffer.Length)
    End Sub

    Public Sub WriteStringToPort(ByVal Data As String)
        WriteToPort(Encoding.ASCII.GetBytes(Data))
    End Sub

    ' Waits a short time for Bytes bytes. InputStreamString holds exactly what came and the count
    ' is returned; when nothing came it is "" and -1 is returned.
    Public Function Read(ByVal Bytes As Integer) As Integer
        InputStreamString = ""
        If Client Is Nothing Then
            Return -1
        End If
        Dim Buffer(Bytes - 1) As Byte
        Dim Count As Integer = 0
        Dim Deadline As DateTime = DateTime.Now.AddMilliseconds(ReadTimeout)
        Try
            Do While Count < Bytes
                If Client.Available > 0 Then
                    Count += Client.GetStream().Read(Buffer, Count, Math.Min(Client.Available, Bytes - Count))
                ElseIf DateTime.Now > Deadline Then
                    Exit Do
                Else
                    Threading.Thread.Sleep(1)
                End If
            Loop
        Catch ex As Exception
        End Try
        If Count = 0 Then
            Return -1
        End If
        InputStreamString = Encoding.ASCII.GetString(Buffer, 0, Count)
        Return Count
    End Function

    ' Drops whatever has arrived and not been read.
    Public Sub ClearBothBuffers()
        If Client Is Nothing Then
            Exit Sub
        End If
        Try
            Dim Buffer(1023) As Byte
            Do While Client.Available > 0
                Client.GetStream().Read(Buffer, 0, Math.Min(Client.Available, Buffer.Length))
            Loop
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Close()
        If Client IsNot Nothing Then
            Client.Close()
            Client = Nothing
        End If
    End Sub

End Class
