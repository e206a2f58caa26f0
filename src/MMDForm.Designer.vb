<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MMDForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents OffMarkBox As System.Windows.Forms.TextBox
    Friend WithEvents OnMarkBox As System.Windows.Forms.TextBox
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents FindFirstMarkButton As System.Windows.Forms.Button
    Friend WithEvents MarkSpacingButton As System.Windows.Forms.Button
    Friend WithEvents WindowSizeButton As System.Windows.Forms.Button
    Friend WithEvents MarkCorrectionButton As System.Windows.Forms.Button
    Friend WithEvents MarkRatioButton As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MMDMenuLabel = New System.Windows.Forms.Label
        Me.OffMarkBox = New System.Windows.Forms.TextBox
        Me.OnMarkBox = New System.Windows.Forms.TextBox
        Me.MarkWindowSizeLabel = New System.Windows.Forms.Label
        Me.MarkSpacingLabel = New System.Windows.Forms.Label
        Me.ExitButton = New System.Windows.Forms.Button
        Me.FindFirstMarkButton = New System.Windows.Forms.Button
        Me.MarkSpacingButton = New System.Windows.Forms.Button
        Me.WindowSizeButton = New System.Windows.Forms.Button
        Me.MarkCorrectionButton = New System.Windows.Forms.Button
        Me.MarkRatioButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'MMDMenuLabel
        '
        Me.MMDMenuLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MMDMenuLabel.Location = New System.Drawing.Point(64, 0)
        Me.MMDMenuLabel.Name = "MMDMenuLabel"
        Me.MMDMenuLabel.Size = New System.Drawing.Size(336, 32)
        Me.MMDMenuLabel.TabIndex = 0
        Me.MMDMenuLabel.Text = "Magnetic Mark Detector"
        Me.MMDMenuLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OffMarkBox
        '
        Me.OffMarkBox.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OffMarkBox.Location = New System.Drawing.Point(192, 64)
        Me.OffMarkBox.Name = "OffMarkBox"
        Me.OffMarkBox.ReadOnly = True
        Me.OffMarkBox.Size = New System.Drawing.Size(96, 26)
        Me.OffMarkBox.TabIndex = 2
        Me.OffMarkBox.TabStop = False
        Me.OffMarkBox.Text = ""
        Me.OffMarkBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'OnMarkBox
        '
        Me.OnMarkBox.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OnMarkBox.Location = New System.Drawing.Point(192, 144)
        Me.OnMarkBox.Name = "OnMarkBox"
        Me.OnMarkBox.ReadOnly = True
        Me.OnMarkBox.Size = New System.Drawing.Size(96, 26)
        Me.OnMarkBox.TabIndex = 4
        Me.OnMarkBox.TabStop = False
        Me.OnMarkBox.Text = ""
        Me.OnMarkBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MarkWindowSizeLabel
        '
        Me.MarkWindowSizeLabel.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MarkWindowSizeLabel.Location = New System.Drawing.Point(320, 144)
        Me.MarkWindowSizeLabel.Name = "MarkWindowSizeLabel"
        Me.MarkWindowSizeLabel.Size = New System.Drawing.Size(144, 32)
        Me.MarkWindowSizeLabel.TabIndex = 9
        Me.MarkWindowSizeLabel.Text = "Valid: 0 .3 -> 2.96 Ft OR: 0 .1 -> 0.9 Mt"
        Me.MarkWindowSizeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MarkSpacingLabel
        '
        Me.MarkSpacingLabel.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MarkSpacingLabel.Location = New System.Drawing.Point(304, 64)
        Me.MarkSpacingLabel.Name = "MarkSpacingLabel"
        Me.MarkSpacingLabel.Size = New System.Drawing.Size(160, 40)
        Me.MarkSpacingLabel.TabIndex = 10
        Me.MarkSpacingLabel.Text = "Valid: 10M, 20M, 25M, 50M, 50F, 100F"
        Me.MarkSpacingLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(184, 328)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(112, 64)
        Me.ExitButton.TabIndex = 11
        Me.ExitButton.Text = "EXIT"
        '
        'FindFirstMarkButton
        '
        Me.FindFirstMarkButton.BackColor = System.Drawing.SystemColors.Control
        Me.FindFirstMarkButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FindFirstMarkButton.Location = New System.Drawing.Point(32, 216)
        Me.FindFirstMarkButton.Name = "FindFirstMarkButton"
        Me.FindFirstMarkButton.Size = New System.Drawing.Size(112, 64)
        Me.FindFirstMarkButton.TabIndex = 12
        Me.FindFirstMarkButton.Text = "Reset Marks"
        '
        'MarkSpacingButton
        '
        Me.MarkSpacingButton.BackColor = System.Drawing.SystemColors.Control
        Me.MarkSpacingButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MarkSpacingButton.Location = New System.Drawing.Point(32, 48)
        Me.MarkSpacingButton.Name = "MarkSpacingButton"
        Me.MarkSpacingButton.Size = New System.Drawing.Size(112, 64)
        Me.MarkSpacingButton.TabIndex = 13
        Me.MarkSpacingButton.Text = "Mark Spacing"
        '
        'WindowSizeButton
        '
        Me.WindowSizeButton.BackColor = System.Drawing.SystemColors.Control
        Me.WindowSizeButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowSizeButton.Location = New System.Drawing.Point(32, 128)
        Me.WindowSizeButton.Name = "WindowSizeButton"
        Me.WindowSizeButton.Size = New System.Drawing.Size(112, 64)
        Me.WindowSizeButton.TabIndex = 14
        Me.WindowSizeButton.Text = "Window Size"
        '
        'MarkCorrectionButton
        '
        Me.MarkCorrectionButton.BackColor = System.Drawing.SystemColors.Control
        Me.MarkCorrectionButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MarkCorrectionButton.Location = New System.Drawing.Point(184, 216)
        Me.MarkCorrectionButton.Name = "MarkCorrectionButton"
        Me.MarkCorrectionButton.Size = New System.Drawing.Size(112, 64)
        Me.MarkCorrectionButton.TabIndex = 15
        Me.MarkCorrectionButton.Text = "Mark Correction"
        '
        'MarkRatioButton
        '
        Me.MarkRatioButton.BackColor = System.Drawing.SystemColors.Control
        Me.MarkRatioButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MarkRatioButton.Location = New System.Drawing.Point(328, 216)
        Me.MarkRatioButton.Name = "MarkRatioButton"
        Me.MarkRatioButton.Size = New System.Drawing.Size(112, 64)
        Me.MarkRatioButton.TabIndex = 16
        Me.MarkRatioButton.Text = "Mark Ratio"
        '
        'MMDForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(472, 414)
        Me.ControlBox = False
        Me.Controls.Add(Me.MarkRatioButton)
        Me.Controls.Add(Me.MarkCorrectionButton)
        Me.Controls.Add(Me.WindowSizeButton)
        Me.Controls.Add(Me.MarkSpacingButton)
        Me.Controls.Add(Me.FindFirstMarkButton)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.MarkSpacingLabel)
        Me.Controls.Add(Me.MarkWindowSizeLabel)
        Me.Controls.Add(Me.OnMarkBox)
        Me.Controls.Add(Me.OffMarkBox)
        Me.Controls.Add(Me.MMDMenuLabel)
        Me.Name = "MMDForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Mag Marks"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MMDMenuLabel As System.Windows.Forms.Label
    Friend WithEvents MarkWindowSizeLabel As System.Windows.Forms.Label
    Friend WithEvents MarkSpacingLabel As System.Windows.Forms.Label
End Class
