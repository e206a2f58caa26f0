<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MarkRatioForm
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

    Friend WithEvents StrongMarksLabel As System.Windows.Forms.Label
    Friend WithEvents AllMarksLabel As System.Windows.Forms.Label
    Friend WithEvents StrongMarksTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AllMarksTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RatioLabel As System.Windows.Forms.Label
    Friend WithEvents RatioTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExitButton As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.StrongMarksLabel = New System.Windows.Forms.Label
        Me.AllMarksLabel = New System.Windows.Forms.Label
        Me.StrongMarksTextBox = New System.Windows.Forms.TextBox
        Me.AllMarksTextBox = New System.Windows.Forms.TextBox
        Me.RatioLabel = New System.Windows.Forms.Label
        Me.RatioTextBox = New System.Windows.Forms.TextBox
        Me.ExitButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'StrongMarksLabel
        '
        Me.StrongMarksLabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StrongMarksLabel.Location = New System.Drawing.Point(40, 32)
        Me.StrongMarksLabel.Name = "StrongMarksLabel"
        Me.StrongMarksLabel.Size = New System.Drawing.Size(128, 32)
        Me.StrongMarksLabel.TabIndex = 0
        Me.StrongMarksLabel.Text = "Strong Marks"
        Me.StrongMarksLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AllMarksLabel
        '
        Me.AllMarksLabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AllMarksLabel.Location = New System.Drawing.Point(40, 96)
        Me.AllMarksLabel.Name = "AllMarksLabel"
        Me.AllMarksLabel.Size = New System.Drawing.Size(128, 32)
        Me.AllMarksLabel.TabIndex = 1
        Me.AllMarksLabel.Text = "All Marks"
        Me.AllMarksLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StrongMarksTextBox
        '
        Me.StrongMarksTextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StrongMarksTextBox.Location = New System.Drawing.Point(200, 32)
        Me.StrongMarksTextBox.Name = "StrongMarksTextBox"
        Me.StrongMarksTextBox.ReadOnly = True
        Me.StrongMarksTextBox.TabIndex = 2
        Me.StrongMarksTextBox.Text = ""
        Me.StrongMarksTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AllMarksTextBox
        '
        Me.AllMarksTextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AllMarksTextBox.Location = New System.Drawing.Point(200, 96)
        Me.AllMarksTextBox.Name = "AllMarksTextBox"
        Me.AllMarksTextBox.ReadOnly = True
        Me.AllMarksTextBox.TabIndex = 3
        Me.AllMarksTextBox.Text = ""
        Me.AllMarksTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RatioLabel
        '
        Me.RatioLabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RatioLabel.Location = New System.Drawing.Point(40, 160)
        Me.RatioLabel.Name = "RatioLabel"
        Me.RatioLabel.Size = New System.Drawing.Size(128, 32)
        Me.RatioLabel.TabIndex = 4
        Me.RatioLabel.Text = "Ratio"
        Me.RatioLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RatioTextBox
        '
        Me.RatioTextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RatioTextBox.Location = New System.Drawing.Point(200, 160)
        Me.RatioTextBox.Name = "RatioTextBox"
        Me.RatioTextBox.ReadOnly = True
        Me.RatioTextBox.TabIndex = 5
        Me.RatioTextBox.Text = ""
        Me.RatioTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(112, 224)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(112, 64)
        Me.ExitButton.TabIndex = 6
        Me.ExitButton.Text = "EXIT"
        '
        'MarkRatioForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(336, 310)
        Me.ControlBox = False
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.RatioTextBox)
        Me.Controls.Add(Me.RatioLabel)
        Me.Controls.Add(Me.AllMarksTextBox)
        Me.Controls.Add(Me.StrongMarksTextBox)
        Me.Controls.Add(Me.AllMarksLabel)
        Me.Controls.Add(Me.StrongMarksLabel)
        Me.Name = "MarkRatioForm"
        Me.Text = "Strong Mark Ratio"
        Me.ResumeLayout(False)

    End Sub

End Class
