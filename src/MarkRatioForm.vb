Public Class MarkRatioForm

    '********************************************************
    'The MARK RATIO FORM displays the number of strong marks and
    'the total number of marks.
    '********************************************************

    Private Sub StrongMarksLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StrongMarksLabel.Click

    End Sub

    Private Sub ExitButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        ' ControlBox is off, so the title bar offers no close box; this button closes the window.
        Me.Close()
    End Sub
End Class
