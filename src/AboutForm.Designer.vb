<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents HDRevTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ARevTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExitButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.HDRevTextBox = New System.Windows.Forms.TextBox
        Me.ARevTextBox = New System.Windows.Forms.TextBox
        Me.ExitButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'HDRevTextBox
        '
        Me.HDRevTextBox.BackColor = System.Drawing.Color.White
        Me.HDRevTextBox.Location = New System.Drawing.Point(64, 24)
        Me.HDRevTextBox.Name = "HDRevTextBox"
        Me.HDRevTextBox.ReadOnly = True
        Me.HDRevTextBox.Size = New System.Drawing.Size(216, 32)
        Me.HDRevTextBox.TabIndex = 0
        Me.HDRevTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ARevTextBox
        '
        Me.ARevTextBox.BackColor = System.Drawing.Color.White
        Me.ARevTextBox.Location = New System.Drawing.Point(64, 72)
        Me.ARevTextBox.Name = "ARevTextBox"
        Me.ARevTextBox.ReadOnly = True
        Me.ARevTextBox.Size = New System.Drawing.Size(216, 32)
        Me.ARevTextBox.TabIndex = 1
        Me.ARevTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(120, 128)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(104, 48)
        Me.ExitButton.TabIndex = 2
        Me.ExitButton.Text = "EXIT"
        '
        'AboutForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(344, 192)
        Me.ControlBox = False
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.ARevTextBox)
        Me.Controls.Add(Me.HDRevTextBox)
        Me.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "AboutForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
