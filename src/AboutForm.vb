Public Class AboutForm

    '********************************************************
    'The ABOUT FORM shows the software revisions of this
    'display and of the acquisition board.
    '********************************************************

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub
End Class
