<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MFGForm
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
    Friend WithEvents MFGGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SauerButton As System.Windows.Forms.RadioButton
    Friend WithEvents EatonRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RexrothRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ExitButton As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MFGGroupBox = New System.Windows.Forms.GroupBox
        Me.SauerButton = New System.Windows.Forms.RadioButton
        Me.EatonRadioButton = New System.Windows.Forms.RadioButton
        Me.RexrothRadioButton = New System.Windows.Forms.RadioButton
        Me.ExitButton = New System.Windows.Forms.Button
        Me.MFGGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'MFGGroupBox
        '
        Me.MFGGroupBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MFGGroupBox.Controls.Add(Me.SauerButton)
        Me.MFGGroupBox.Controls.Add(Me.EatonRadioButton)
        Me.MFGGroupBox.Controls.Add(Me.RexrothRadioButton)
        Me.MFGGroupBox.Location = New System.Drawing.Point(32, 32)
        Me.MFGGroupBox.Name = "MFGGroupBox"
        Me.MFGGroupBox.Size = New System.Drawing.Size(144, 264)
        Me.MFGGroupBox.TabIndex = 15
        Me.MFGGroupBox.TabStop = False
        '
        'SauerButton
        '
        Me.SauerButton.BackColor = System.Drawing.SystemColors.Control
        Me.SauerButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SauerButton.Location = New System.Drawing.Point(16, 184)
        Me.SauerButton.Name = "SauerButton"
        Me.SauerButton.Size = New System.Drawing.Size(115, 60)
        Me.SauerButton.TabIndex = 9
        Me.SauerButton.Text = "Sauer"
        Me.SauerButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'EatonRadioButton
        '
        Me.EatonRadioButton.BackColor = System.Drawing.SystemColors.Control
        Me.EatonRadioButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EatonRadioButton.Location = New System.Drawing.Point(16, 96)
        Me.EatonRadioButton.Name = "EatonRadioButton"
        Me.EatonRadioButton.Size = New System.Drawing.Size(115, 60)
        Me.EatonRadioButton.TabIndex = 1
        Me.EatonRadioButton.Text = "Eaton"
        Me.EatonRadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RexrothRadioButton
        '
        Me.RexrothRadioButton.BackColor = System.Drawing.SystemColors.Control
        Me.RexrothRadioButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RexrothRadioButton.Location = New System.Drawing.Point(16, 16)
        Me.RexrothRadioButton.Name = "RexrothRadioButton"
        Me.RexrothRadioButton.Size = New System.Drawing.Size(115, 60)
        Me.RexrothRadioButton.TabIndex = 0
        Me.RexrothRadioButton.Text = "Rexroth"
        Me.RexrothRadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(48, 312)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(115, 60)
        Me.ExitButton.TabIndex = 16
        Me.ExitButton.Text = "EXIT"
        '
        'MFGForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(208, 406)
        Me.ControlBox = False
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.MFGGroupBox)
        Me.Name = "MFGForm"
        Me.Text = "MFG Menu"
        Me.MFGGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
