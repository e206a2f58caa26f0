Public Class CommForm

    '********************************************************
    'The COMM FORM sets up the serial ports. Main keeps it
    'hidden and calls its three steps in turn.
    '********************************************************

    Public CommPortOpen As Boolean = False

    ''' <summary>
    ''' Marks in mComs each of COM1 to COM4 that can be opened.
    ''' </summary>
    Public Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim n As Integer
        For n = 1 To 4
            Dim TestPort As New Rs232
            Try
                TestPort.Open(n, intBaud, intData, bytParity, bytStop, 1024)
                mComs(n - 1) = True
            Catch
                mComs(n - 1) = False
            Finally
                TestPort.Close()
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Opens the acquisition board port; a failure goes to the caller.
    ''' </summary>
    Public Sub CommConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CommPortOpen = False
        oCP.Open(intCommPort, intBaud, intData, bytParity, bytStop, 4096)
        CommPortOpen = True
    End Sub

    ''' <summary>
    ''' Ends the setup: commands may be sent from now on.
    ''' </summary>
    Public Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TimeDrive = False
    End Sub
End Class
