Partial Class HelpForm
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
        Me.HelpsButton = New System.Windows.Forms.Button
        Me.AboutButton = New System.Windows.Forms.Button
        Me.ExitButton = New System.Windows.Forms.Button
        Me.DriveSpaceButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'HelpsButton
        '
        Me.HelpsButton.BackColor = System.Drawing.SystemColors.Control
        Me.HelpsButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpsButton.Location = New System.Drawing.Point(24, 16)
        Me.HelpsButton.Name = "HelpsButton"
        Me.HelpsButton.Size = New System.Drawing.Size(104, 64)
        Me.HelpsButton.TabIndex = 0
        Me.HelpsButton.Text = "MANUAL"
        '
        'AboutButton
        '
        Me.AboutButton.BackColor = System.Drawing.SystemColors.Control
        Me.AboutButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutButton.Location = New System.Drawing.Point(152, 16)
        Me.AboutButton.Name = "AboutButton"
        Me.AboutButton.Size = New System.Drawing.Size(104, 64)
        Me.AboutButton.TabIndex = 1
        Me.AboutButton.Text = "ABOUT"
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(152, 104)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(104, 64)
        Me.ExitButton.TabIndex = 2
        Me.ExitButton.Text = "EXIT"
        '
        'DriveSpaceButton
        '
        Me.DriveSpaceButton.BackColor = System.Drawing.SystemColors.Control
        Me.DriveSpaceButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DriveSpaceButton.Location = New System.Drawing.Point(24, 104)
        Me.DriveSpaceButton.Name = "DriveSpaceButton"
        Me.DriveSpaceButton.Size = New System.Drawing.Size(104, 64)
        Me.DriveSpaceButton.TabIndex = 3
        Me.DriveSpaceButton.Text = "Drive Space"
        '
        'HelpForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(280, 182)
        Me.ControlBox = False
        Me.Controls.Add(Me.DriveSpaceButton)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.AboutButton)
        Me.Controls.Add(Me.HelpsButton)
        Me.Name = "HelpForm"
        Me.Text = "Panel Information"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents HelpsButton As System.Windows.Forms.Button
    Friend WithEvents AboutButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents DriveSpaceButton As System.Windows.Forms.Button
End Class
