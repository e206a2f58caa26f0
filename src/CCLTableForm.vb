Public Class CCLTableForm

    '********************************************************
    'The CCL TABLE FORM displays the collars found in CCL mode.
    '********************************************************

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub
End Class
