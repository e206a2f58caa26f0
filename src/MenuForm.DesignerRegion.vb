Imports Microsoft.Win32
Partial Public Class MenuForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
#End Region
End Class
