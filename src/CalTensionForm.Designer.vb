<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalTensionForm
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.Item1 = New System.Windows.Forms.Label
        Me.Item2 = New System.Windows.Forms.Label
        Me.Item3 = New System.Windows.Forms.Label
        Me.Item4 = New System.Windows.Forms.Label
        Me.TenZeroButton = New System.Windows.Forms.Button
        Me.Item5 = New System.Windows.Forms.Label
        Me.Item6 = New System.Windows.Forms.Label
        Me.TenCalButton = New System.Windows.Forms.Button
        Me.Subnote = New System.Windows.Forms.Label
        Me.ExitButton = New System.Windows.Forms.Button
        Me.NoteLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(80, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(320, 32)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "Tension Calibrate Procedure"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Item1
        '
        Me.Item1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item1.Location = New System.Drawing.Point(128, 48)
        Me.Item1.Name = "Item1"
        Me.Item1.Size = New System.Drawing.Size(240, 16)
        Me.Item1.TabIndex = 1
        Me.Item1.Text = "1.  Install line in head"
        '
        'Item2
        '
        Me.Item2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item2.Location = New System.Drawing.Point(128, 80)
        Me.Item2.Name = "Item2"
        Me.Item2.Size = New System.Drawing.Size(240, 16)
        Me.Item2.TabIndex = 2
        Me.Item2.Text = "2.  Lay line slack on ground"
        '
        'Item3
        '
        Me.Item3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item3.Location = New System.Drawing.Point(128, 112)
        Me.Item3.Name = "Item3"
        Me.Item3.Size = New System.Drawing.Size(256, 16)
        Me.Item3.TabIndex = 3
        Me.Item3.Text = "3.  Set computer system to read zero"
        '
        'Item4
        '
        Me.Item4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item4.Location = New System.Drawing.Point(128, 144)
        Me.Item4.Name = "Item4"
        Me.Item4.Size = New System.Drawing.Size(240, 16)
        Me.Item4.TabIndex = 4
        Me.Item4.Text = "4.  Press zero after tension stabilizes"
        '
        'TenZeroButton
        '
        Me.TenZeroButton.BackColor = System.Drawing.SystemColors.Control
        Me.TenZeroButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.TenZeroButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TenZeroButton.Location = New System.Drawing.Point(96, 224)
        Me.TenZeroButton.Name = "TenZeroButton"
        Me.TenZeroButton.Size = New System.Drawing.Size(115, 60)
        Me.TenZeroButton.TabIndex = 5
        Me.TenZeroButton.Text = "TENSION ZERO"
        '
        'Item5
        '
        Me.Item5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item5.Location = New System.Drawing.Point(128, 320)
        Me.Item5.Name = "Item5"
        Me.Item5.Size = New System.Drawing.Size(288, 16)
        Me.Item5.TabIndex = 7
        Me.Item5.Text = "5.  Set computer system to read cal value"
        '
        'Item6
        '
        Me.Item6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item6.Location = New System.Drawing.Point(128, 352)
        Me.Item6.Name = "Item6"
        Me.Item6.Size = New System.Drawing.Size(256, 16)
        Me.Item6.TabIndex = 8
        Me.Item6.Text = "6.  Press Tension Cal Button"
        '
        'TenCalButton
        '
        Me.TenCalButton.BackColor = System.Drawing.SystemColors.Control
        Me.TenCalButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.TenCalButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TenCalButton.Location = New System.Drawing.Point(256, 224)
        Me.TenCalButton.Name = "TenCalButton"
        Me.TenCalButton.Size = New System.Drawing.Size(115, 60)
        Me.TenCalButton.TabIndex = 9
        Me.TenCalButton.Text = "TENSION CAL"
        '
        'Subnote
        '
        Me.Subnote.Location = New System.Drawing.Point(48, 480)
        Me.Subnote.Name = "Subnote"
        Me.Subnote.Size = New System.Drawing.Size(400, 32)
        Me.Subnote.TabIndex = 10
        Me.Subnote.Text = "Steps 1 - 4 should be done before each run.                                                                            Steps 5 and 6 need to be done only at the beginning of each job."
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(176, 400)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(115, 60)
        Me.ExitButton.TabIndex = 11
        Me.ExitButton.Text = "EXIT"
        '
        'NoteLabel
        '
        Me.NoteLabel.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoteLabel.ForeColor = System.Drawing.Color.Red
        Me.NoteLabel.Location = New System.Drawing.Point(16, 176)
        Me.NoteLabel.Name = "NoteLabel"
        Me.NoteLabel.Size = New System.Drawing.Size(448, 32)
        Me.NoteLabel.TabIndex = 12
        Me.NoteLabel.Text = "Note: Tension will not be zeroed if greater than 1000 Lbs."
        Me.NoteLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CalTensionForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(472, 526)
        Me.ControlBox = False
        Me.Controls.Add(Me.NoteLabel)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.Subnote)
        Me.Controls.Add(Me.TenCalButton)
        Me.Controls.Add(Me.Item6)
        Me.Controls.Add(Me.Item5)
        Me.Controls.Add(Me.TenZeroButton)
        Me.Controls.Add(Me.Item4)
        Me.Controls.Add(Me.Item3)
        Me.Controls.Add(Me.Item2)
        Me.Controls.Add(Me.Item1)
        Me.Controls.Add(Me.TitleLabel)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "CalTensionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Calibrate Tension"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents Item3 As System.Windows.Forms.Label
    Friend WithEvents Item1 As System.Windows.Forms.Label
    Friend WithEvents TenCalButton As System.Windows.Forms.Button
    Friend WithEvents Item2 As System.Windows.Forms.Label
    Friend WithEvents Subnote As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents Item5 As System.Windows.Forms.Label
    Friend WithEvents Item6 As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents TenZeroButton As System.Windows.Forms.Button
    Friend WithEvents Item4 As System.Windows.Forms.Label
End Class
