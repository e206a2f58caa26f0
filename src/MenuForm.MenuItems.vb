' Holds MenuForm's handlers for menus and text boxes; only the last one does anything, showing the
' About dialog and then closing the form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.xml
Imports System.Data.OleDb
Partial Public Class MenuForm
	Inherits System.Windows.Forms.Form

    Private Sub FileOpenMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub FileCloseMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub mnuTextColorItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Handles ties this to every text change in DepthBox, but the empty body takes no action.
    ''' </summary>
    Private Sub DepthBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DepthBox.TextChanged

    End Sub
    Private Sub OpenFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub
    Private Sub LineSpeedBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineSpeedBox.TextChanged


    End Sub
    Private Sub MenuItem50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' ShowDialog blocks until the About window is dismissed, so Me.Close runs only afterwards.
        AboutMenu.ShowDialog()
        Me.Close()
    End Sub
End Class
