Public Class InputDataForm

    '********************************************************
    'The INPUT DATA FORM asks the operator for one new value.
    'Callers set NewLabel, Note and PreviousValue, then read
    'NewValue when UpdateData is True.
    '********************************************************

    ''' <summary>
    ''' Each showing starts with an empty entry and counts as a cancel until OK is pressed.
    ''' </summary>
    Private Sub InputDataForm_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            UpdateData = False
            NewValue.Text = ""
            NewValue.Select()
        End If
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        UpdateData = True
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        UpdateData = False
        Me.Close()
    End Sub
End Class
