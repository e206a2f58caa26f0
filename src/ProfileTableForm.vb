Option Strict Off
Option Explicit On
Public Class ProfileTableForm
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

	Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
		' ControlBox is False, so the title bar offers no close button.
		Me.Close()
	End Sub
End Class
