Imports System.Net
Imports System.Net.Sockets

Public Class SenderTests

    <Fact>
    Public Sub SendPutsOneDatagramOnTheGroupAddressFromTheSetting()
        Environment.SetEnvironmentVariable("GROUP_ADDRESS", "127.0.0.1")
        ' The listener is bound to loopback port 1900, and GROUP_ADDRESS points Send at loopback.
        ' The five-second timeout makes Receive throw instead of hanging if nothing arrives.
        Using Listener As New UdpClient(New IPEndPoint(IPAddress.Loopback, 1900))
            Listener.Client.ReceiveTimeout = 5000
            UDPMulticastSender.Send("DEPTH 1234.5")
            Dim From As IPEndPoint = Nothing
            Assert.Equal("DEPTH 1234.5", Text.Encoding.ASCII.GetString(Listener.Receive(From)))
        End Using
    End Sub

End Class
