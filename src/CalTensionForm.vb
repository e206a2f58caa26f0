''' <summary>
''' Sends single-character tension commands over the shared serial port object oCP and records each
''' request in two log files. Each command button uses the shared TimeDrive flag so it writes only
''' when no other transfer holds the port. While holding the flag it clears both buffers, sends one
''' ASCII byte, then releases the flag. The log lines are written whether or not the byte was sent.
''' Exit closes the form.
''' </summary>
Public Class CalTensionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the command text for the current click and is overwritten by each button before
    ''' encoding.
    ''' </summary>
    Dim WritePort As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub TenZeroButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TenZeroButton.Click
        Dim Temp As String
        Temp = ""
        'Zero The Tension
        If TimeDrive = False Then
            ' Marks the port busy before touching oCP; the write exception is caught, so the flag
            ' is always cleared afterwards.
            TimeDrive = True
            oCP.ClearBothBuffers()
            WritePort = "o"
            Dim AE As New System.Text.ASCIIEncoding()
            ' ASCII encoding of "o" yields a one-byte array, so exactly one byte goes to the port.
            Dim ByteArray() As Byte = AE.GetBytes(WritePort)
            Try
                oCP.WriteToPort(ByteArray)
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show("Unable To Send o To Comm Port!")
            End Try
            TimeDrive = False
        End If
        ' Reached even when TimeDrive was already set and nothing was sent, so the log records the
        ' request, not delivery.
        Temp = "Tension Zero Command From Hoistman"
        Try
            ' TimeString prefixes the current time of day; a failure here only shows a message, so
            ' the mirror log is still attempted.
            PrintLine(FileHandle, TimeString & " " & Temp)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try
        Try
            PrintLine(MirrorLogFileHandle, TimeString & " " & Temp)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Same flag, clear, send and log sequence as the zero handler, but the byte sent is "t".
    ''' </summary>
    Private Sub TenCalButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TenCalButton.Click
        Dim Temp As String
        Temp = ""
        'Cal Value For The Tension
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()
            WritePort = "t"
            Dim AE As New System.Text.ASCIIEncoding()
            Dim ByteArray() As Byte = AE.GetBytes(WritePort)
            Try
                oCP.WriteToPort(ByteArray)
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show("Unable To Send t To Comm Port!")
            End Try
            TimeDrive = False
        End If
        Temp = "Tension Calibrate Command From Hoistman"
        Try
            PrintLine(FileHandle, TimeString & " " & Temp)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try
        Try
            PrintLine(MirrorLogFileHandle, TimeString & " " & Temp)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try
    End Sub

    Private Sub TitleLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TitleLabel.Click

    End Sub

    Private Sub Item1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Item1.Click

    End Sub

    Private Sub Item2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Item2.Click

    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub CalTensionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Subnote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Subnote.Click

    End Sub

    Private Sub TensionBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Item6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Item6.Click

    End Sub
End Class
