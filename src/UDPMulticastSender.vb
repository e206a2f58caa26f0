Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Sends one ASCII datagram per call to the group address and port, creating a new client each
''' time.
''' </summary>
Public Class UDPMulticastSender
    ' The address and port number for sending messages. The setting GROUP_ADDRESS (an environment
    ' variable) names the address, 192.168.1.127 when it is not set.
    Private Shared GroupAddress As IPAddress = _
        System.Net.IPAddress.Parse(If(Environment.GetEnvironmentVariable("GROUP_ADDRESS"), "192.168.1.127"))
    Private Shared GroupPort As Int32 = 1900

    ' Sends a message to the group.
    Public Shared Sub Send(ByVal message As String)

        ' Create a new UdpClient.
        Dim sendClient As New UdpClient

        ' Create a new IPEndPoint.
        Dim endpoint As New IPEndPoint(GroupAddress, GroupPort)

        ' Errors are swallowed, so callers get no sign that a send failed.
        Try

            ' Convert the message to a byte array.
            Dim data() As Byte = Encoding.ASCII.GetBytes(message)

            ' Send the data to the group address.
            sendClient.Send(data, data.Length, endpoint)

        Catch ex As Exception

        Finally
            ' Close the client, after a failed send too.
            sendClient.Close()
        End Try

    End Sub
End Class
