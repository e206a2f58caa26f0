<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetupButtonsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents EncoderPPRButton As System.Windows.Forms.Button
    Friend WithEvents MMDButton As System.Windows.Forms.Button
    Friend WithEvents CCLButton As System.Windows.Forms.Button
    Friend WithEvents LineSizeButton As System.Windows.Forms.Button
    Friend WithEvents WheelSizeButton As System.Windows.Forms.Button
    Friend WithEvents EngMetButton As System.Windows.Forms.Button
    Friend WithEvents EncoderDirButton As System.Windows.Forms.Button
    Friend WithEvents SummaryButton As System.Windows.Forms.Button
    Friend WithEvents MarkTableButton As System.Windows.Forms.Button
    Friend WithEvents CCLTableButton As System.Windows.Forms.Button
    Friend WithEvents RestoreDefaultsButton As System.Windows.Forms.Button
    Friend WithEvents EncStatButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents StretchParamsButton As System.Windows.Forms.Button
    Friend WithEvents SimulatorButton As System.Windows.Forms.Button
    Friend WithEvents EncoderOutPPFButton As System.Windows.Forms.Button
    Friend WithEvents ShowMarkButton As System.Windows.Forms.Button
    Friend WithEvents HeadTypeButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LineSizeButton = New System.Windows.Forms.Button
        Me.EncoderPPRButton = New System.Windows.Forms.Button
        Me.WheelSizeButton = New System.Windows.Forms.Button
        Me.EngMetButton = New System.Windows.Forms.Button
        Me.EncStatButton = New System.Windows.Forms.Button
        Me.MMDButton = New System.Windows.Forms.Button
        Me.CCLButton = New System.Windows.Forms.Button
        Me.ExitButton = New System.Windows.Forms.Button
        Me.EncoderDirButton = New System.Windows.Forms.Button
        Me.SummaryButton = New System.Windows.Forms.Button
        Me.MarkTableButton = New System.Windows.Forms.Button
        Me.CCLTableButton = New System.Windows.Forms.Button
        Me.RestoreDefaultsButton = New System.Windows.Forms.Button
        Me.StretchParamsButton = New System.Windows.Forms.Button
        Me.SimulatorButton = New System.Windows.Forms.Button
        Me.EncoderOutPPFButton = New System.Windows.Forms.Button
        Me.ShowMarkButton = New System.Windows.Forms.Button
        Me.HeadTypeButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LineSizeButton
        '
        Me.LineSizeButton.BackColor = System.Drawing.SystemColors.Control
        Me.LineSizeButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LineSizeButton.Location = New System.Drawing.Point(32, 0)
        Me.LineSizeButton.Name = "LineSizeButton"
        Me.LineSizeButton.Size = New System.Drawing.Size(128, 80)
        Me.LineSizeButton.TabIndex = 0
        Me.LineSizeButton.Text = "Line Size"
        '
        'EncoderPPRButton
        '
        Me.EncoderPPRButton.BackColor = System.Drawing.SystemColors.Control
        Me.EncoderPPRButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EncoderPPRButton.Location = New System.Drawing.Point(352, 0)
        Me.EncoderPPRButton.Name = "EncoderPPRButton"
        Me.EncoderPPRButton.Size = New System.Drawing.Size(128, 80)
        Me.EncoderPPRButton.TabIndex = 4
        Me.EncoderPPRButton.Text = "Encoder In Pulses / Rev."
        '
        'WheelSizeButton
        '
        Me.WheelSizeButton.BackColor = System.Drawing.SystemColors.Control
        Me.WheelSizeButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WheelSizeButton.Location = New System.Drawing.Point(192, 0)
        Me.WheelSizeButton.Name = "WheelSizeButton"
        Me.WheelSizeButton.Size = New System.Drawing.Size(128, 80)
        Me.WheelSizeButton.TabIndex = 1
        Me.WheelSizeButton.Text = "Wheel Size"
        '
        'EngMetButton
        '
        Me.EngMetButton.BackColor = System.Drawing.SystemColors.Control
        Me.EngMetButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EngMetButton.Location = New System.Drawing.Point(192, 96)
        Me.EngMetButton.Name = "EngMetButton"
        Me.EngMetButton.Size = New System.Drawing.Size(128, 80)
        Me.EngMetButton.TabIndex = 7
        Me.EngMetButton.Text = "Eng/Met Units"
        '
        'EncStatButton
        '
        Me.EncStatButton.BackColor = System.Drawing.SystemColors.Control
        Me.EncStatButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EncStatButton.Location = New System.Drawing.Point(352, 288)
        Me.EncStatButton.Name = "EncStatButton"
        Me.EncStatButton.Size = New System.Drawing.Size(128, 80)
        Me.EncStatButton.TabIndex = 6
        Me.EncStatButton.Text = "Encoder Status"
        '
        'MMDButton
        '
        Me.MMDButton.BackColor = System.Drawing.SystemColors.Control
        Me.MMDButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MMDButton.Location = New System.Drawing.Point(32, 288)
        Me.MMDButton.Name = "MMDButton"
        Me.MMDButton.Size = New System.Drawing.Size(128, 80)
        Me.MMDButton.TabIndex = 2
        Me.MMDButton.Text = "Mark Mode And Parameters"
        '
        'CCLButton
        '
        Me.CCLButton.BackColor = System.Drawing.SystemColors.Control
        Me.CCLButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CCLButton.ForeColor = System.Drawing.Color.Black
        Me.CCLButton.Location = New System.Drawing.Point(192, 192)
        Me.CCLButton.Name = "CCLButton"
        Me.CCLButton.Size = New System.Drawing.Size(128, 80)
        Me.CCLButton.TabIndex = 3
        Me.CCLButton.Text = "CCL Mode And Parameters"
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(192, 480)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(128, 80)
        Me.ExitButton.TabIndex = 8
        Me.ExitButton.Text = "EXIT"
        '
        'EncoderDirButton
        '
        Me.EncoderDirButton.BackColor = System.Drawing.SystemColors.Control
        Me.EncoderDirButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EncoderDirButton.Location = New System.Drawing.Point(352, 192)
        Me.EncoderDirButton.Name = "EncoderDirButton"
        Me.EncoderDirButton.Size = New System.Drawing.Size(128, 80)
        Me.EncoderDirButton.TabIndex = 5
        Me.EncoderDirButton.Text = "Encoder Direction"
        '
        'SummaryButton
        '
        Me.SummaryButton.BackColor = System.Drawing.SystemColors.Control
        Me.SummaryButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SummaryButton.Location = New System.Drawing.Point(352, 480)
        Me.SummaryButton.Name = "SummaryButton"
        Me.SummaryButton.Size = New System.Drawing.Size(128, 80)
        Me.SummaryButton.TabIndex = 9
        Me.SummaryButton.Text = "Summary"
        '
        'MarkTableButton
        '
        Me.MarkTableButton.BackColor = System.Drawing.SystemColors.Control
        Me.MarkTableButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MarkTableButton.Location = New System.Drawing.Point(32, 384)
        Me.MarkTableButton.Name = "MarkTableButton"
        Me.MarkTableButton.Size = New System.Drawing.Size(128, 80)
        Me.MarkTableButton.TabIndex = 10
        Me.MarkTableButton.Text = "Mark Table"
        '
        'CCLTableButton
        '
        Me.CCLTableButton.BackColor = System.Drawing.SystemColors.Control
        Me.CCLTableButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CCLTableButton.Location = New System.Drawing.Point(192, 288)
        Me.CCLTableButton.Name = "CCLTableButton"
        Me.CCLTableButton.Size = New System.Drawing.Size(128, 80)
        Me.CCLTableButton.TabIndex = 11
        Me.CCLTableButton.Text = "CCL Table"
        '
        'RestoreDefaultsButton
        '
        Me.RestoreDefaultsButton.BackColor = System.Drawing.SystemColors.Control
        Me.RestoreDefaultsButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RestoreDefaultsButton.Location = New System.Drawing.Point(192, 384)
        Me.RestoreDefaultsButton.Name = "RestoreDefaultsButton"
        Me.RestoreDefaultsButton.Size = New System.Drawing.Size(128, 80)
        Me.RestoreDefaultsButton.TabIndex = 12
        Me.RestoreDefaultsButton.Text = "Restore Defaults"
        '
        'StretchParamsButton
        '
        Me.StretchParamsButton.BackColor = System.Drawing.SystemColors.Control
        Me.StretchParamsButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StretchParamsButton.Location = New System.Drawing.Point(32, 192)
        Me.StretchParamsButton.Name = "StretchParamsButton"
        Me.StretchParamsButton.Size = New System.Drawing.Size(128, 80)
        Me.StretchParamsButton.TabIndex = 13
        Me.StretchParamsButton.Text = "Stretch Params"
        '
        'SimulatorButton
        '
        Me.SimulatorButton.BackColor = System.Drawing.SystemColors.Control
        Me.SimulatorButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SimulatorButton.Location = New System.Drawing.Point(352, 384)
        Me.SimulatorButton.Name = "SimulatorButton"
        Me.SimulatorButton.Size = New System.Drawing.Size(128, 80)
        Me.SimulatorButton.TabIndex = 14
        Me.SimulatorButton.Text = "Simulator"
        '
        'EncoderOutPPFButton
        '
        Me.EncoderOutPPFButton.BackColor = System.Drawing.SystemColors.Control
        Me.EncoderOutPPFButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EncoderOutPPFButton.Location = New System.Drawing.Point(352, 96)
        Me.EncoderOutPPFButton.Name = "EncoderOutPPFButton"
        Me.EncoderOutPPFButton.Size = New System.Drawing.Size(128, 80)
        Me.EncoderOutPPFButton.TabIndex = 15
        Me.EncoderOutPPFButton.Text = "Encoder Out Pulses / Ft."
        '
        'ShowMarkButton
        '
        Me.ShowMarkButton.BackColor = System.Drawing.SystemColors.Control
        Me.ShowMarkButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowMarkButton.Location = New System.Drawing.Point(32, 480)
        Me.ShowMarkButton.Name = "ShowMarkButton"
        Me.ShowMarkButton.Size = New System.Drawing.Size(128, 80)
        Me.ShowMarkButton.TabIndex = 16
        Me.ShowMarkButton.Text = "Show And Beep Marks Mode"
        '
        'HeadTypeButton
        '
        Me.HeadTypeButton.BackColor = System.Drawing.SystemColors.Control
        Me.HeadTypeButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeadTypeButton.Location = New System.Drawing.Point(32, 96)
        Me.HeadTypeButton.Name = "HeadTypeButton"
        Me.HeadTypeButton.Size = New System.Drawing.Size(128, 80)
        Me.HeadTypeButton.TabIndex = 17
        Me.HeadTypeButton.Text = "Head Type"
        '
        'SetupButtonsForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
        Me.ClientSize = New System.Drawing.Size(520, 574)
        Me.ControlBox = False
        Me.Controls.Add(Me.HeadTypeButton)
        Me.Controls.Add(Me.ShowMarkButton)
        Me.Controls.Add(Me.EncoderOutPPFButton)
        Me.Controls.Add(Me.SimulatorButton)
        Me.Controls.Add(Me.StretchParamsButton)
        Me.Controls.Add(Me.RestoreDefaultsButton)
        Me.Controls.Add(Me.CCLTableButton)
        Me.Controls.Add(Me.MarkTableButton)
        Me.Controls.Add(Me.SummaryButton)
        Me.Controls.Add(Me.EncoderDirButton)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.CCLButton)
        Me.Controls.Add(Me.MMDButton)
        Me.Controls.Add(Me.EncStatButton)
        Me.Controls.Add(Me.EngMetButton)
        Me.Controls.Add(Me.WheelSizeButton)
        Me.Controls.Add(Me.EncoderPPRButton)
        Me.Controls.Add(Me.LineSizeButton)
        Me.Name = "SetupButtonsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Setup Menu"
        Me.ResumeLayout(False)

    End Sub
End Class
