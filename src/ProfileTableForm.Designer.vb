Partial Class ProfileTableForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Friend WithEvents FirstMarkOffsetTextBox As System.Windows.Forms.TextBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.
    ' Do not modify it using the code editor.
    Friend WithEvents FirstMarkOffsetLabel As System.Windows.Forms.Label
    Friend WithEvents UnitsLabel As System.Windows.Forms.Label
	Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents ProfileTextBox As System.Windows.Forms.TextBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.FirstMarkOffsetTextBox = New System.Windows.Forms.TextBox
        Me.FirstMarkOffsetLabel = New System.Windows.Forms.Label
        Me.UnitsLabel = New System.Windows.Forms.Label
        Me.ExitButton = New System.Windows.Forms.Button
        Me.ProfileTextBox = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'FirstMarkOffsetTextBox
        '
        Me.FirstMarkOffsetTextBox.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstMarkOffsetTextBox.Location = New System.Drawing.Point(144, 8)
        Me.FirstMarkOffsetTextBox.Name = "FirstMarkOffsetTextBox"
        Me.FirstMarkOffsetTextBox.ReadOnly = True
        Me.FirstMarkOffsetTextBox.Size = New System.Drawing.Size(88, 26)
        Me.FirstMarkOffsetTextBox.TabIndex = 9
        Me.FirstMarkOffsetTextBox.Text = "10000.00"
        Me.FirstMarkOffsetTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FirstMarkOffsetLabel
        '
        Me.FirstMarkOffsetLabel.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstMarkOffsetLabel.Location = New System.Drawing.Point(0, 8)
        Me.FirstMarkOffsetLabel.Name = "FirstMarkOffsetLabel"
        Me.FirstMarkOffsetLabel.Size = New System.Drawing.Size(136, 24)
        Me.FirstMarkOffsetLabel.TabIndex = 8
        Me.FirstMarkOffsetLabel.Text = "First Mark Offset:"
        Me.FirstMarkOffsetLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnitsLabel
        '
        Me.UnitsLabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsLabel.Location = New System.Drawing.Point(64, 472)
        Me.UnitsLabel.Name = "UnitsLabel"
        Me.UnitsLabel.Size = New System.Drawing.Size(120, 23)
        Me.UnitsLabel.TabIndex = 7
        Me.UnitsLabel.Text = "METERS"
        Me.UnitsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(56, 496)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(128, 56)
        Me.ExitButton.TabIndex = 6
        Me.ExitButton.Text = "EXIT"
        '
        'ProfileTextBox
        '
        Me.ProfileTextBox.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileTextBox.Location = New System.Drawing.Point(56, 40)
        Me.ProfileTextBox.Multiline = True
        Me.ProfileTextBox.Name = "ProfileTextBox"
        Me.ProfileTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ProfileTextBox.Size = New System.Drawing.Size(128, 424)
        Me.ProfileTextBox.TabIndex = 5
        Me.ProfileTextBox.Text = ""
        Me.ProfileTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ProfileTableForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(240, 566)
        Me.ControlBox = False
        Me.Controls.Add(Me.FirstMarkOffsetTextBox)
        Me.Controls.Add(Me.FirstMarkOffsetLabel)
        Me.Controls.Add(Me.UnitsLabel)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.ProfileTextBox)
        Me.Name = "ProfileTableForm"
        Me.Text = "Stretch Profile Table"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
