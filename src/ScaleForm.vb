Public Class ScaleForm

    '********************************************************
    'The SCALE FORM picks the tension bar and meter scales,
    'which TensionButtonForm applies when this form closes,
    'and the meter mode, which applies at once.
    '********************************************************

    ''' <summary>
    ''' Incremental zeroes the meter on the present tension, as Main does for the mode read from
    ''' HOISTMAN.DAT.
    ''' </summary>
    Private Sub IncrementalButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncrementalButton.CheckedChanged
        If IncrementalButton.Checked Then
            DiffTension = False
            MainMenu.DiffIncLabel.Text = "INCREMENTAL"
            DiffTenZero = Val(TENSION)
            MainMenu.AxMeter.HandValue = 0
        End If
    End Sub

    Private Sub DifferentialButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DifferentialButton.CheckedChanged
        If DifferentialButton.Checked Then
            DiffTension = True
            MainMenu.DiffIncLabel.Text = "DIFFERENTIAL"
        End If
    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub
End Class
