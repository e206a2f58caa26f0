<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DepthForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SetDepthButton As System.Windows.Forms.Button
    Friend WithEvents AddFootButton As System.Windows.Forms.Button
    Friend WithEvents SubFootButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents Raw1Button As System.Windows.Forms.Button
    Friend WithEvents Raw2Button As System.Windows.Forms.Button
    Friend WithEvents OffsetButton As System.Windows.Forms.Button
    Friend WithEvents ShimButton As System.Windows.Forms.Button
    Friend WithEvents IncrementButton As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SetDepthButton = New System.Windows.Forms.Button
        Me.AddFootButton = New System.Windows.Forms.Button
        Me.SubFootButton = New System.Windows.Forms.Button
        Me.ExitButton = New System.Windows.Forms.Button
        Me.Raw1Button = New System.Windows.Forms.Button
        Me.Raw2Button = New System.Windows.Forms.Button
        Me.OffsetButton = New System.Windows.Forms.Button
        Me.ShimButton = New System.Windows.Forms.Button
        Me.IncrementButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'SetDepthButton
        '
        Me.SetDepthButton.BackColor = System.Drawing.SystemColors.Control
        Me.SetDepthButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetDepthButton.Location = New System.Drawing.Point(32, 16)
        Me.SetDepthButton.Name = "SetDepthButton"
        Me.SetDepthButton.Size = New System.Drawing.Size(115, 60)
        Me.SetDepthButton.TabIndex = 0
        Me.SetDepthButton.Text = "Set Depth"
        '
        'AddFootButton
        '
        Me.AddFootButton.BackColor = System.Drawing.SystemColors.Control
        Me.AddFootButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddFootButton.Location = New System.Drawing.Point(176, 96)
        Me.AddFootButton.Name = "AddFootButton"
        Me.AddFootButton.Size = New System.Drawing.Size(115, 60)
        Me.AddFootButton.TabIndex = 1
        Me.AddFootButton.Text = "Add 0.1 Mt"
        '
        'SubFootButton
        '
        Me.SubFootButton.BackColor = System.Drawing.SystemColors.Control
        Me.SubFootButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubFootButton.Location = New System.Drawing.Point(176, 176)
        Me.SubFootButton.Name = "SubFootButton"
        Me.SubFootButton.Size = New System.Drawing.Size(115, 60)
        Me.SubFootButton.TabIndex = 2
        Me.SubFootButton.Text = "Sub 0.1 Mt"
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(104, 344)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(115, 60)
        Me.ExitButton.TabIndex = 3
        Me.ExitButton.Text = "EXIT"
        '
        'Raw1Button
        '
        Me.Raw1Button.BackColor = System.Drawing.SystemColors.Control
        Me.Raw1Button.Location = New System.Drawing.Point(32, 96)
        Me.Raw1Button.Name = "Raw1Button"
        Me.Raw1Button.Size = New System.Drawing.Size(115, 60)
        Me.Raw1Button.TabIndex = 4
        Me.Raw1Button.Text = "Raw1 Depth"
        '
        'Raw2Button
        '
        Me.Raw2Button.BackColor = System.Drawing.SystemColors.Control
        Me.Raw2Button.Location = New System.Drawing.Point(32, 176)
        Me.Raw2Button.Name = "Raw2Button"
        Me.Raw2Button.Size = New System.Drawing.Size(115, 60)
        Me.Raw2Button.TabIndex = 5
        Me.Raw2Button.Text = "Raw2 Depth"
        '
        'OffsetButton
        '
        Me.OffsetButton.BackColor = System.Drawing.SystemColors.Control
        Me.OffsetButton.Location = New System.Drawing.Point(176, 256)
        Me.OffsetButton.Name = "OffsetButton"
        Me.OffsetButton.Size = New System.Drawing.Size(115, 60)
        Me.OffsetButton.TabIndex = 6
        Me.OffsetButton.Text = "Offset"
        '
        'ShimButton
        '
        Me.ShimButton.BackColor = System.Drawing.SystemColors.Control
        Me.ShimButton.Location = New System.Drawing.Point(32, 256)
        Me.ShimButton.Name = "ShimButton"
        Me.ShimButton.Size = New System.Drawing.Size(115, 60)
        Me.ShimButton.TabIndex = 7
        Me.ShimButton.Text = "Depth Shim"
        '
        'IncrementButton
        '
        Me.IncrementButton.BackColor = System.Drawing.SystemColors.Control
        Me.IncrementButton.Location = New System.Drawing.Point(176, 16)
        Me.IncrementButton.Name = "IncrementButton"
        Me.IncrementButton.Size = New System.Drawing.Size(115, 60)
        Me.IncrementButton.TabIndex = 8
        Me.IncrementButton.Text = "Add/Sub Increment"
        '
        'DepthForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 23)
        Me.BackColor = System.Drawing.Color.Aqua
        Me.ClientSize = New System.Drawing.Size(328, 430)
        Me.ControlBox = False
        Me.Controls.Add(Me.IncrementButton)
        Me.Controls.Add(Me.ShimButton)
        Me.Controls.Add(Me.OffsetButton)
        Me.Controls.Add(Me.Raw2Button)
        Me.Controls.Add(Me.Raw1Button)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.SubFootButton)
        Me.Controls.Add(Me.AddFootButton)
        Me.Controls.Add(Me.SetDepthButton)
        Me.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "DepthForm"
        Me.Text = "Depth"
        Me.ResumeLayout(False)

    End Sub

End Class
