#Region " Imports "

Imports System
Imports System.Diagnostics
Imports System.Drawing

#End Region

Public Class HelpForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        'Panel Information Form

    End Sub

    ''' <summary>
    ''' Both paths are fixed, so the reader and the manual must be installed at exactly these
    ''' locations on the panel PC.
    ''' </summary>
    Private Sub HelpsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpsButton.Click

        ' The document path is quoted so that a backslash in it reaches the reader as it stands.
        Process.Start("c:\program files\adobe\acrobat 7.0\reader\acrord32.exe", """c:\MANUAL.pdf""")

    End Sub

    Private Sub AboutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutButton.Click

        AboutMenu.ShowDialog()

    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click

        Me.Close()

    End Sub

    Private Sub DriveSpaceButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriveSpaceButton.Click

        DriveSpace.ShowDialog()

    End Sub
End Class
