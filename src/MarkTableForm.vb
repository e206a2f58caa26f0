Public Class MarkTableForm

    '********************************************************
    'The MARK TABLE FORM displays a listing of all of the possible
    'mark codes.
    '********************************************************

    Private Sub ExitButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        ' ControlBox is off in the designer, so this button is the only on-screen way to close the
        ' window.
        Me.Close()
    End Sub

    Private Sub MarkTableForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub MarkTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkTextBox.TextChanged

    End Sub
End Class
