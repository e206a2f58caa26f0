Public Class ResponseForm

    '********************************************************
    'The RESPONSE FORM asks the operator a yes/no question.
    'Callers set ResponseLabel, then read Response.
    '********************************************************

    Private Sub Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Yes.Click
        Response = True
        Me.Close()
    End Sub

    Private Sub No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles No.Click
        Response = False
        Me.Close()
    End Sub
End Class
