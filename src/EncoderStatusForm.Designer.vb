<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EncoderStatusForm
#Region "Windows Form Designer generated code"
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

    Friend WithEvents Encoder1Button As System.Windows.Forms.Button
    Friend WithEvents Encoder2Button As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents Encoder1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Encoder2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents EncoderOutButton As System.Windows.Forms.Button
    Friend WithEvents EncoderOutTextBox As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Encoder1Button = New System.Windows.Forms.Button
        Me.Encoder2Button = New System.Windows.Forms.Button
        Me.ExitButton = New System.Windows.Forms.Button
        Me.Encoder1TextBox = New System.Windows.Forms.TextBox
        Me.Encoder2TextBox = New System.Windows.Forms.TextBox
        Me.EncoderOutButton = New System.Windows.Forms.Button
        Me.EncoderOutTextBox = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Encoder1Button
        '
        Me.Encoder1Button.BackColor = System.Drawing.SystemColors.Control
        Me.Encoder1Button.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Encoder1Button.Location = New System.Drawing.Point(32, 40)
        Me.Encoder1Button.Name = "Encoder1Button"
        Me.Encoder1Button.Size = New System.Drawing.Size(112, 56)
        Me.Encoder1Button.TabIndex = 0
        Me.Encoder1Button.Text = "Encoder 1"
        '
        'Encoder2Button
        '
        Me.Encoder2Button.BackColor = System.Drawing.SystemColors.Control
        Me.Encoder2Button.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Encoder2Button.Location = New System.Drawing.Point(32, 152)
        Me.Encoder2Button.Name = "Encoder2Button"
        Me.Encoder2Button.Size = New System.Drawing.Size(112, 56)
        Me.Encoder2Button.TabIndex = 1
        Me.Encoder2Button.Text = "Encoder 2"
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(120, 368)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(104, 56)
        Me.ExitButton.TabIndex = 2
        Me.ExitButton.Text = "EXIT"
        '
        'Encoder1TextBox
        '
        Me.Encoder1TextBox.BackColor = System.Drawing.SystemColors.Control
        Me.Encoder1TextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Encoder1TextBox.Location = New System.Drawing.Point(208, 56)
        Me.Encoder1TextBox.Name = "Encoder1TextBox"
        Me.Encoder1TextBox.TabIndex = 3
        Me.Encoder1TextBox.Text = ""
        Me.Encoder1TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Encoder2TextBox
        '
        Me.Encoder2TextBox.BackColor = System.Drawing.SystemColors.Control
        Me.Encoder2TextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Encoder2TextBox.Location = New System.Drawing.Point(208, 168)
        Me.Encoder2TextBox.Name = "Encoder2TextBox"
        Me.Encoder2TextBox.TabIndex = 4
        Me.Encoder2TextBox.Text = ""
        Me.Encoder2TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'EncoderOutButton
        '
        Me.EncoderOutButton.BackColor = System.Drawing.SystemColors.Control
        Me.EncoderOutButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EncoderOutButton.Location = New System.Drawing.Point(32, 264)
        Me.EncoderOutButton.Name = "EncoderOutButton"
        Me.EncoderOutButton.Size = New System.Drawing.Size(112, 56)
        Me.EncoderOutButton.TabIndex = 5
        Me.EncoderOutButton.Text = "Encoder Out"
        '
        'EncoderOutTextBox
        '
        Me.EncoderOutTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.EncoderOutTextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EncoderOutTextBox.Location = New System.Drawing.Point(192, 280)
        Me.EncoderOutTextBox.Multiline = True
        Me.EncoderOutTextBox.Name = "EncoderOutTextBox"
        Me.EncoderOutTextBox.Size = New System.Drawing.Size(112, 32)
        Me.EncoderOutTextBox.TabIndex = 6
        Me.EncoderOutTextBox.Text = ""
        Me.EncoderOutTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'EncoderStatusForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(344, 446)
        Me.ControlBox = False
        Me.Controls.Add(Me.EncoderOutTextBox)
        Me.Controls.Add(Me.EncoderOutButton)
        Me.Controls.Add(Me.Encoder2TextBox)
        Me.Controls.Add(Me.Encoder1TextBox)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.Encoder2Button)
        Me.Controls.Add(Me.Encoder1Button)
        Me.Name = "EncoderStatusForm"
        Me.Text = "Encoder Status"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
