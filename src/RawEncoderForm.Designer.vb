<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RawEncoderForm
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

    Friend WithEvents Note1 As System.Windows.Forms.Label
    Friend WithEvents RawEncoderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExitButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Note1 = New System.Windows.Forms.Label
        Me.RawEncoderTextBox = New System.Windows.Forms.TextBox
        Me.ExitButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Note1
        '
        Me.Note1.Location = New System.Drawing.Point(16, 16)
        Me.Note1.Name = "Note1"
        Me.Note1.Size = New System.Drawing.Size(312, 32)
        Me.Note1.TabIndex = 0
        Me.Note1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RawEncoderTextBox
        '
        Me.RawEncoderTextBox.BackColor = System.Drawing.Color.White
        Me.RawEncoderTextBox.Location = New System.Drawing.Point(64, 64)
        Me.RawEncoderTextBox.Name = "RawEncoderTextBox"
        Me.RawEncoderTextBox.ReadOnly = True
        Me.RawEncoderTextBox.Size = New System.Drawing.Size(216, 32)
        Me.RawEncoderTextBox.TabIndex = 1
        Me.RawEncoderTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(120, 120)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(104, 48)
        Me.ExitButton.TabIndex = 2
        Me.ExitButton.Text = "EXIT"
        '
        'RawEncoderForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(344, 184)
        Me.ControlBox = False
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.RawEncoderTextBox)
        Me.Controls.Add(Me.Note1)
        Me.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "RawEncoderForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Raw Encoder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
