Public Class RawEncoderForm

    '********************************************************
    'The RAW ENCODER FORM shows one raw value read from the
    'acquisition board. Callers set Note1 and the text box.
    '********************************************************

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub
End Class
