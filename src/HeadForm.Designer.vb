Partial Class HeadForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ExitButton = New System.Windows.Forms.Button
        Me.HeadGroupBox = New System.Windows.Forms.GroupBox
        Me.ButtonOther = New System.Windows.Forms.RadioButton
        Me.Head5KRadioButton = New System.Windows.Forms.RadioButton
        Me.Head3KRadioButton = New System.Windows.Forms.RadioButton
        Me.HeadGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExitButton.Location = New System.Drawing.Point(92, 333)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(115, 60)
        Me.ExitButton.TabIndex = 15
        Me.ExitButton.Text = "EXIT"
        '
        'HeadGroupBox
        '
        Me.HeadGroupBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.HeadGroupBox.Controls.Add(Me.ButtonOther)
        Me.HeadGroupBox.Controls.Add(Me.Head5KRadioButton)
        Me.HeadGroupBox.Controls.Add(Me.Head3KRadioButton)
        Me.HeadGroupBox.Location = New System.Drawing.Point(76, 37)
        Me.HeadGroupBox.Name = "HeadGroupBox"
        Me.HeadGroupBox.Size = New System.Drawing.Size(144, 264)
        Me.HeadGroupBox.TabIndex = 14
        Me.HeadGroupBox.TabStop = False
        '
        'ButtonOther
        '
        Me.ButtonOther.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonOther.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOther.Location = New System.Drawing.Point(16, 184)
        Me.ButtonOther.Name = "ButtonOther"
        Me.ButtonOther.Size = New System.Drawing.Size(115, 60)
        Me.ButtonOther.TabIndex = 9
        Me.ButtonOther.Text = "OTHER HEAD"
        Me.ButtonOther.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Head5KRadioButton
        '
        Me.Head5KRadioButton.BackColor = System.Drawing.SystemColors.Control
        Me.Head5KRadioButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Head5KRadioButton.Location = New System.Drawing.Point(16, 96)
        Me.Head5KRadioButton.Name = "Head5KRadioButton"
        Me.Head5KRadioButton.Size = New System.Drawing.Size(115, 60)
        Me.Head5KRadioButton.TabIndex = 1
        Me.Head5KRadioButton.Text = "5K HEAD"
        Me.Head5KRadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Head3KRadioButton
        '
        Me.Head3KRadioButton.BackColor = System.Drawing.SystemColors.Control
        Me.Head3KRadioButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Head3KRadioButton.Location = New System.Drawing.Point(16, 16)
        Me.Head3KRadioButton.Name = "Head3KRadioButton"
        Me.Head3KRadioButton.Size = New System.Drawing.Size(115, 60)
        Me.Head3KRadioButton.TabIndex = 0
        Me.Head3KRadioButton.Text = "3K HEAD"
        Me.Head3KRadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HeadForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(296, 430)
        Me.ControlBox = False
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.HeadGroupBox)
        Me.Name = "HeadForm"
        Me.Text = "Head Type"
        Me.HeadGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents HeadGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Head5KRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Head3KRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonOther As System.Windows.Forms.RadioButton
End Class
