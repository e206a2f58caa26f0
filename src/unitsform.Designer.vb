<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class unitsform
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

    Friend WithEvents DepthBox As System.Windows.Forms.GroupBox
    Friend WithEvents FeetButton As System.Windows.Forms.RadioButton
    Friend WithEvents MetersButton As System.Windows.Forms.RadioButton
    Friend WithEvents TensionBox As System.Windows.Forms.GroupBox
    Friend WithEvents PoundsButton As System.Windows.Forms.RadioButton
    Friend WithEvents KGButton As System.Windows.Forms.RadioButton
    Friend WithEvents ExitButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DepthBox = New System.Windows.Forms.GroupBox
        Me.FeetButton = New System.Windows.Forms.RadioButton
        Me.MetersButton = New System.Windows.Forms.RadioButton
        Me.TensionBox = New System.Windows.Forms.GroupBox
        Me.PoundsButton = New System.Windows.Forms.RadioButton
        Me.KGButton = New System.Windows.Forms.RadioButton
        Me.ExitButton = New System.Windows.Forms.Button
        Me.DepthBox.SuspendLayout()
        Me.TensionBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'DepthBox
        '
        Me.DepthBox.Controls.Add(Me.FeetButton)
        Me.DepthBox.Controls.Add(Me.MetersButton)
        Me.DepthBox.Location = New System.Drawing.Point(16, 16)
        Me.DepthBox.Name = "DepthBox"
        Me.DepthBox.Size = New System.Drawing.Size(160, 120)
        Me.DepthBox.TabIndex = 0
        Me.DepthBox.TabStop = False
        Me.DepthBox.Text = "DEPTH"
        '
        'FeetButton
        '
        Me.FeetButton.Location = New System.Drawing.Point(24, 32)
        Me.FeetButton.Name = "FeetButton"
        Me.FeetButton.Size = New System.Drawing.Size(120, 32)
        Me.FeetButton.TabIndex = 0
        Me.FeetButton.Text = "Feet"
        '
        'MetersButton
        '
        Me.MetersButton.Location = New System.Drawing.Point(24, 72)
        Me.MetersButton.Name = "MetersButton"
        Me.MetersButton.Size = New System.Drawing.Size(120, 32)
        Me.MetersButton.TabIndex = 1
        Me.MetersButton.Text = "Meters"
        '
        'TensionBox
        '
        Me.TensionBox.Controls.Add(Me.PoundsButton)
        Me.TensionBox.Controls.Add(Me.KGButton)
        Me.TensionBox.Location = New System.Drawing.Point(192, 16)
        Me.TensionBox.Name = "TensionBox"
        Me.TensionBox.Size = New System.Drawing.Size(160, 120)
        Me.TensionBox.TabIndex = 1
        Me.TensionBox.TabStop = False
        Me.TensionBox.Text = "TENSION"
        '
        'PoundsButton
        '
        Me.PoundsButton.Location = New System.Drawing.Point(24, 32)
        Me.PoundsButton.Name = "PoundsButton"
        Me.PoundsButton.Size = New System.Drawing.Size(120, 32)
        Me.PoundsButton.TabIndex = 0
        Me.PoundsButton.Text = "Pounds"
        '
        'KGButton
        '
        Me.KGButton.Location = New System.Drawing.Point(24, 72)
        Me.KGButton.Name = "KGButton"
        Me.KGButton.Size = New System.Drawing.Size(120, 32)
        Me.KGButton.TabIndex = 1
        Me.KGButton.Text = "Kilograms"
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(128, 152)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(104, 48)
        Me.ExitButton.TabIndex = 2
        Me.ExitButton.Text = "EXIT"
        '
        'unitsform
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(368, 216)
        Me.ControlBox = False
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.TensionBox)
        Me.Controls.Add(Me.DepthBox)
        Me.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "unitsform"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Units"
        Me.DepthBox.ResumeLayout(False)
        Me.TensionBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
