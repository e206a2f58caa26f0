<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScaleForm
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

    Friend WithEvents FeetMetersBox As System.Windows.Forms.GroupBox
    Friend WithEvents BarScale0_5000 As System.Windows.Forms.RadioButton
    Friend WithEvents BarScale0_10000 As System.Windows.Forms.RadioButton
    Friend WithEvents BarScale0_2000 As System.Windows.Forms.RadioButton
    Friend WithEvents BarScale0_20000 As System.Windows.Forms.RadioButton
    Friend WithEvents AnalogBox As System.Windows.Forms.GroupBox
    Friend WithEvents AnalogButton0_500 As System.Windows.Forms.RadioButton
    Friend WithEvents AnalogButton0_1000 As System.Windows.Forms.RadioButton
    Friend WithEvents ModeBox As System.Windows.Forms.GroupBox
    Friend WithEvents IncrementalButton As System.Windows.Forms.RadioButton
    Friend WithEvents DifferentialButton As System.Windows.Forms.RadioButton
    Friend WithEvents ExitButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FeetMetersBox = New System.Windows.Forms.GroupBox
        Me.BarScale0_5000 = New System.Windows.Forms.RadioButton
        Me.BarScale0_10000 = New System.Windows.Forms.RadioButton
        Me.BarScale0_2000 = New System.Windows.Forms.RadioButton
        Me.BarScale0_20000 = New System.Windows.Forms.RadioButton
        Me.AnalogBox = New System.Windows.Forms.GroupBox
        Me.AnalogButton0_500 = New System.Windows.Forms.RadioButton
        Me.AnalogButton0_1000 = New System.Windows.Forms.RadioButton
        Me.ModeBox = New System.Windows.Forms.GroupBox
        Me.IncrementalButton = New System.Windows.Forms.RadioButton
        Me.DifferentialButton = New System.Windows.Forms.RadioButton
        Me.ExitButton = New System.Windows.Forms.Button
        Me.FeetMetersBox.SuspendLayout()
        Me.AnalogBox.SuspendLayout()
        Me.ModeBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'FeetMetersBox
        '
        Me.FeetMetersBox.Controls.Add(Me.BarScale0_2000)
        Me.FeetMetersBox.Controls.Add(Me.BarScale0_5000)
        Me.FeetMetersBox.Controls.Add(Me.BarScale0_10000)
        Me.FeetMetersBox.Controls.Add(Me.BarScale0_20000)
        Me.FeetMetersBox.Location = New System.Drawing.Point(16, 16)
        Me.FeetMetersBox.Name = "FeetMetersBox"
        Me.FeetMetersBox.Size = New System.Drawing.Size(200, 208)
        Me.FeetMetersBox.TabIndex = 0
        Me.FeetMetersBox.TabStop = False
        Me.FeetMetersBox.Text = "POUNDS"
        '
        'BarScale0_2000
        '
        Me.BarScale0_2000.Location = New System.Drawing.Point(24, 32)
        Me.BarScale0_2000.Name = "BarScale0_2000"
        Me.BarScale0_2000.Size = New System.Drawing.Size(160, 32)
        Me.BarScale0_2000.TabIndex = 0
        Me.BarScale0_2000.Text = "0-2000"
        '
        'BarScale0_5000
        '
        Me.BarScale0_5000.Location = New System.Drawing.Point(24, 72)
        Me.BarScale0_5000.Name = "BarScale0_5000"
        Me.BarScale0_5000.Size = New System.Drawing.Size(160, 32)
        Me.BarScale0_5000.TabIndex = 1
        Me.BarScale0_5000.Text = "0-5000"
        '
        'BarScale0_10000
        '
        Me.BarScale0_10000.Location = New System.Drawing.Point(24, 112)
        Me.BarScale0_10000.Name = "BarScale0_10000"
        Me.BarScale0_10000.Size = New System.Drawing.Size(160, 32)
        Me.BarScale0_10000.TabIndex = 2
        Me.BarScale0_10000.Text = "0-10000"
        '
        'BarScale0_20000
        '
        Me.BarScale0_20000.Location = New System.Drawing.Point(24, 152)
        Me.BarScale0_20000.Name = "BarScale0_20000"
        Me.BarScale0_20000.Size = New System.Drawing.Size(160, 32)
        Me.BarScale0_20000.TabIndex = 3
        Me.BarScale0_20000.Text = "0-20000"
        '
        'AnalogBox
        '
        Me.AnalogBox.Controls.Add(Me.AnalogButton0_500)
        Me.AnalogBox.Controls.Add(Me.AnalogButton0_1000)
        Me.AnalogBox.Location = New System.Drawing.Point(232, 16)
        Me.AnalogBox.Name = "AnalogBox"
        Me.AnalogBox.Size = New System.Drawing.Size(200, 112)
        Me.AnalogBox.TabIndex = 1
        Me.AnalogBox.TabStop = False
        Me.AnalogBox.Text = "METER"
        '
        'AnalogButton0_500
        '
        Me.AnalogButton0_500.Location = New System.Drawing.Point(24, 32)
        Me.AnalogButton0_500.Name = "AnalogButton0_500"
        Me.AnalogButton0_500.Size = New System.Drawing.Size(160, 32)
        Me.AnalogButton0_500.TabIndex = 0
        Me.AnalogButton0_500.Text = "0-500"
        '
        'AnalogButton0_1000
        '
        Me.AnalogButton0_1000.Location = New System.Drawing.Point(24, 72)
        Me.AnalogButton0_1000.Name = "AnalogButton0_1000"
        Me.AnalogButton0_1000.Size = New System.Drawing.Size(160, 32)
        Me.AnalogButton0_1000.TabIndex = 1
        Me.AnalogButton0_1000.Text = "0-1000"
        '
        'ModeBox
        '
        Me.ModeBox.Controls.Add(Me.IncrementalButton)
        Me.ModeBox.Controls.Add(Me.DifferentialButton)
        Me.ModeBox.Location = New System.Drawing.Point(232, 136)
        Me.ModeBox.Name = "ModeBox"
        Me.ModeBox.Size = New System.Drawing.Size(200, 112)
        Me.ModeBox.TabIndex = 2
        Me.ModeBox.TabStop = False
        Me.ModeBox.Text = "METER MODE"
        '
        'IncrementalButton
        '
        Me.IncrementalButton.Location = New System.Drawing.Point(16, 32)
        Me.IncrementalButton.Name = "IncrementalButton"
        Me.IncrementalButton.Size = New System.Drawing.Size(176, 32)
        Me.IncrementalButton.TabIndex = 0
        Me.IncrementalButton.Text = "Incremental"
        '
        'DifferentialButton
        '
        Me.DifferentialButton.Location = New System.Drawing.Point(16, 72)
        Me.DifferentialButton.Name = "DifferentialButton"
        Me.DifferentialButton.Size = New System.Drawing.Size(176, 32)
        Me.DifferentialButton.TabIndex = 1
        Me.DifferentialButton.Text = "Differential"
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(64, 240)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(104, 48)
        Me.ExitButton.TabIndex = 3
        Me.ExitButton.Text = "EXIT"
        '
        'ScaleForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(448, 304)
        Me.ControlBox = False
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.ModeBox)
        Me.Controls.Add(Me.AnalogBox)
        Me.Controls.Add(Me.FeetMetersBox)
        Me.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ScaleForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tension Scale"
        Me.FeetMetersBox.ResumeLayout(False)
        Me.AnalogBox.ResumeLayout(False)
        Me.ModeBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
