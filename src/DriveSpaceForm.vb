' Shows drive C's total and free space in megabytes when the form loads, using the counts
' GetDiskFreeSpace fills in, or "Not Available" if that call returns zero or less.
Option Strict Off
Option Explicit On 
Partial Public Class DriveSpaceForm
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
		'Closes the form
		Me.Close()
	End Sub

	Private Sub DriveSpaceForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim DriveC As String
		DriveC = "C:\"
		retValue = GetDiskFreeSpace(DriveC, Sectors, Bytes, freeClusters, totalClusters)
		If retValue > 0 Then
			'Calculate and display free space
			DiskSize = CDbl(Sectors) * CDbl(Bytes) * totalClusters
			FreeSpace = CDbl(Sectors) * CDbl(Bytes) * freeClusters
			' Two divisions by 1024 turn bytes into megabytes: 8 × 512 × 1000 = 4,096,000 bytes
			' gives 3.90625.
			DiskSize = DiskSize / 1024 / 1024
			FreeSpace = FreeSpace / 1024 / 1024
			' Option Strict Off lets the Double be assigned to Text implicitly.
			TotalSizeTextBox.Text = DiskSize
			FreeSpaceTextBox.Text = FreeSpace
		Else
			TotalSizeTextBox.Text = "Not Available"
			FreeSpaceTextBox.Text = "Not Available"
		End If

	End Sub
End Class
