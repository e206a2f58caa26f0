''' <summary>
''' Form whose three radio-button CheckedChanged handlers run no code, so its only action is closing
''' itself when the exit button is clicked.
''' </summary>
Public Class MFGForm

#Region "Define Variables"
#End Region

#Region "Radio Buttons"
    Private Sub RexrothRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RexrothRadioButton.CheckedChanged

    End Sub

    Private Sub EatonRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EatonRadioButton.CheckedChanged

    End Sub

    Private Sub SauerButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SauerButton.CheckedChanged

    End Sub
#End Region

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        ' Close raises the form's closing events; a form shown with ShowDialog is hidden rather
        ' than disposed.
        Me.Close()
    End Sub
End Class
