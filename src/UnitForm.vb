''' <summary>
''' Menu form: MFG opens MFGMenu as a modal dialog that blocks until it closes, Exit closes this
''' form, and the Parameters and Control handlers are empty.
''' </summary>
Public Class UnitForm
#Region "Code"
    Private Sub ParametersButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametersButton.Click
    End Sub
    Private Sub MFGButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MFGButton.Click
        MFGMenu.ShowDialog()
    End Sub
    Private Sub ControlButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ControlButton.Click
    End Sub
    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub
#End Region
End Class
