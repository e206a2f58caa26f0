<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlarmButtons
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
    Friend WithEvents SurfAlarm As System.Windows.Forms.Button
    Friend WithEvents TenAlarm As System.Windows.Forms.Button
    Friend WithEvents TenSD As System.Windows.Forms.Button
    Friend WithEvents AlarmVolumeButton As System.Windows.Forms.Button
    Friend WithEvents AlarmOffButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents DiffTension As System.Windows.Forms.Button
    Friend WithEvents DiffTensionSDAlarm As System.Windows.Forms.Button
    Friend WithEvents TestAlarmButton As System.Windows.Forms.Button
    Friend WithEvents TestShutdownButton As System.Windows.Forms.Button
    Friend WithEvents ReleaseShutdownButton As System.Windows.Forms.Button
    Friend WithEvents SurfaceShutdownButton As System.Windows.Forms.Button
    Friend WithEvents MaxDepthAlarmButton As System.Windows.Forms.Button
    Friend WithEvents MarkerButton As System.Windows.Forms.Button
    Friend WithEvents TestLoadCellShuntButton As System.Windows.Forms.Button
    Friend WithEvents ReleaseLoadCellShuntButton As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SurfAlarm = New System.Windows.Forms.Button
        Me.TenAlarm = New System.Windows.Forms.Button
        Me.ExitButton = New System.Windows.Forms.Button
        Me.TenSD = New System.Windows.Forms.Button
        Me.AlarmVolumeButton = New System.Windows.Forms.Button
        Me.AlarmOffButton = New System.Windows.Forms.Button
        Me.DiffTension = New System.Windows.Forms.Button
        Me.DiffTensionSDAlarm = New System.Windows.Forms.Button
        Me.TestAlarmButton = New System.Windows.Forms.Button
        Me.TestShutdownButton = New System.Windows.Forms.Button
        Me.ReleaseShutdownButton = New System.Windows.Forms.Button
        Me.SurfaceShutdownButton = New System.Windows.Forms.Button
        Me.MaxDepthAlarmButton = New System.Windows.Forms.Button
        Me.MarkerButton = New System.Windows.Forms.Button
        Me.TestLoadCellShuntButton = New System.Windows.Forms.Button
        Me.ReleaseLoadCellShuntButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'SurfAlarm
        '
        Me.SurfAlarm.BackColor = System.Drawing.SystemColors.Control
        Me.SurfAlarm.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SurfAlarm.Location = New System.Drawing.Point(384, 96)
        Me.SurfAlarm.Name = "SurfAlarm"
        Me.SurfAlarm.Size = New System.Drawing.Size(128, 64)
        Me.SurfAlarm.TabIndex = 1
        Me.SurfAlarm.Text = "Surface Alarm"
        '
        'TenAlarm
        '
        Me.TenAlarm.BackColor = System.Drawing.SystemColors.Control
        Me.TenAlarm.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TenAlarm.Location = New System.Drawing.Point(32, 96)
        Me.TenAlarm.Name = "TenAlarm"
        Me.TenAlarm.Size = New System.Drawing.Size(128, 64)
        Me.TenAlarm.TabIndex = 2
        Me.TenAlarm.Text = "Tension Alarm"
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(208, 432)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(128, 64)
        Me.ExitButton.TabIndex = 12
        Me.ExitButton.Text = "EXIT"
        '
        'TenSD
        '
        Me.TenSD.BackColor = System.Drawing.SystemColors.Control
        Me.TenSD.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TenSD.Location = New System.Drawing.Point(32, 16)
        Me.TenSD.Name = "TenSD"
        Me.TenSD.Size = New System.Drawing.Size(128, 64)
        Me.TenSD.TabIndex = 13
        Me.TenSD.Text = "Tension Shutdown"
        '
        'AlarmVolumeButton
        '
        Me.AlarmVolumeButton.BackColor = System.Drawing.SystemColors.Control
        Me.AlarmVolumeButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmVolumeButton.Location = New System.Drawing.Point(384, 256)
        Me.AlarmVolumeButton.Name = "AlarmVolumeButton"
        Me.AlarmVolumeButton.Size = New System.Drawing.Size(128, 64)
        Me.AlarmVolumeButton.TabIndex = 14
        Me.AlarmVolumeButton.Text = "Alarm Volume"
        '
        'AlarmOffButton
        '
        Me.AlarmOffButton.BackColor = System.Drawing.SystemColors.Control
        Me.AlarmOffButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmOffButton.Location = New System.Drawing.Point(208, 176)
        Me.AlarmOffButton.Name = "AlarmOffButton"
        Me.AlarmOffButton.Size = New System.Drawing.Size(128, 64)
        Me.AlarmOffButton.TabIndex = 15
        Me.AlarmOffButton.Text = "Alarm Off"
        '
        'DiffTension
        '
        Me.DiffTension.BackColor = System.Drawing.SystemColors.Control
        Me.DiffTension.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiffTension.Location = New System.Drawing.Point(208, 96)
        Me.DiffTension.Name = "DiffTension"
        Me.DiffTension.Size = New System.Drawing.Size(128, 64)
        Me.DiffTension.TabIndex = 16
        Me.DiffTension.Text = "Diff Tension Alarm"
        '
        'DiffTensionSDAlarm
        '
        Me.DiffTensionSDAlarm.BackColor = System.Drawing.SystemColors.Control
        Me.DiffTensionSDAlarm.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiffTensionSDAlarm.Location = New System.Drawing.Point(208, 16)
        Me.DiffTensionSDAlarm.Name = "DiffTensionSDAlarm"
        Me.DiffTensionSDAlarm.Size = New System.Drawing.Size(128, 64)
        Me.DiffTensionSDAlarm.TabIndex = 17
        Me.DiffTensionSDAlarm.Text = "Diff Tension Shutdown"
        '
        'TestAlarmButton
        '
        Me.TestAlarmButton.BackColor = System.Drawing.SystemColors.Control
        Me.TestAlarmButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestAlarmButton.Location = New System.Drawing.Point(32, 176)
        Me.TestAlarmButton.Name = "TestAlarmButton"
        Me.TestAlarmButton.Size = New System.Drawing.Size(128, 64)
        Me.TestAlarmButton.TabIndex = 18
        Me.TestAlarmButton.Text = "Test Alarm"
        '
        'TestShutdownButton
        '
        Me.TestShutdownButton.BackColor = System.Drawing.SystemColors.Control
        Me.TestShutdownButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestShutdownButton.Location = New System.Drawing.Point(32, 256)
        Me.TestShutdownButton.Name = "TestShutdownButton"
        Me.TestShutdownButton.Size = New System.Drawing.Size(128, 64)
        Me.TestShutdownButton.TabIndex = 19
        Me.TestShutdownButton.Text = "Test Shutdown"
        '
        'ReleaseShutdownButton
        '
        Me.ReleaseShutdownButton.BackColor = System.Drawing.SystemColors.Control
        Me.ReleaseShutdownButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReleaseShutdownButton.Location = New System.Drawing.Point(208, 256)
        Me.ReleaseShutdownButton.Name = "ReleaseShutdownButton"
        Me.ReleaseShutdownButton.Size = New System.Drawing.Size(128, 64)
        Me.ReleaseShutdownButton.TabIndex = 20
        Me.ReleaseShutdownButton.Text = "Release Shutdown"
        '
        'SurfaceShutdownButton
        '
        Me.SurfaceShutdownButton.BackColor = System.Drawing.SystemColors.Control
        Me.SurfaceShutdownButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SurfaceShutdownButton.Location = New System.Drawing.Point(384, 16)
        Me.SurfaceShutdownButton.Name = "SurfaceShutdownButton"
        Me.SurfaceShutdownButton.Size = New System.Drawing.Size(128, 64)
        Me.SurfaceShutdownButton.TabIndex = 21
        Me.SurfaceShutdownButton.Text = "Surface Shutdown"
        '
        'MaxDepthAlarmButton
        '
        Me.MaxDepthAlarmButton.BackColor = System.Drawing.SystemColors.Control
        Me.MaxDepthAlarmButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxDepthAlarmButton.Location = New System.Drawing.Point(384, 176)
        Me.MaxDepthAlarmButton.Name = "MaxDepthAlarmButton"
        Me.MaxDepthAlarmButton.Size = New System.Drawing.Size(128, 64)
        Me.MaxDepthAlarmButton.TabIndex = 22
        Me.MaxDepthAlarmButton.Text = "Max Depth Alarm"
        '
        'MarkerButton
        '
        Me.MarkerButton.BackColor = System.Drawing.SystemColors.Control
        Me.MarkerButton.Font = New System.Drawing.Font("Arial Black", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MarkerButton.Location = New System.Drawing.Point(384, 336)
        Me.MarkerButton.Name = "MarkerButton"
        Me.MarkerButton.Size = New System.Drawing.Size(128, 64)
        Me.MarkerButton.TabIndex = 23
        Me.MarkerButton.Text = "Fixed Well Marker Depth"
        '
        'TestLoadCellShuntButton
        '
        Me.TestLoadCellShuntButton.BackColor = System.Drawing.SystemColors.Control
        Me.TestLoadCellShuntButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestLoadCellShuntButton.Location = New System.Drawing.Point(32, 336)
        Me.TestLoadCellShuntButton.Name = "TestLoadCellShuntButton"
        Me.TestLoadCellShuntButton.Size = New System.Drawing.Size(128, 64)
        Me.TestLoadCellShuntButton.TabIndex = 24
        Me.TestLoadCellShuntButton.Text = "Test Load Cell Shunt"
        '
        'ReleaseLoadCellShuntButton
        '
        Me.ReleaseLoadCellShuntButton.BackColor = System.Drawing.SystemColors.Control
        Me.ReleaseLoadCellShuntButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReleaseLoadCellShuntButton.Location = New System.Drawing.Point(208, 336)
        Me.ReleaseLoadCellShuntButton.Name = "ReleaseLoadCellShuntButton"
        Me.ReleaseLoadCellShuntButton.Size = New System.Drawing.Size(128, 64)
        Me.ReleaseLoadCellShuntButton.TabIndex = 25
        Me.ReleaseLoadCellShuntButton.Text = "Release LC Shunt"
        '
        'AlarmButtons
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(552, 510)
        Me.ControlBox = False
        Me.Controls.Add(Me.ReleaseLoadCellShuntButton)
        Me.Controls.Add(Me.TestLoadCellShuntButton)
        Me.Controls.Add(Me.MarkerButton)
        Me.Controls.Add(Me.MaxDepthAlarmButton)
        Me.Controls.Add(Me.SurfaceShutdownButton)
        Me.Controls.Add(Me.ReleaseShutdownButton)
        Me.Controls.Add(Me.TestShutdownButton)
        Me.Controls.Add(Me.TestAlarmButton)
        Me.Controls.Add(Me.DiffTensionSDAlarm)
        Me.Controls.Add(Me.DiffTension)
        Me.Controls.Add(Me.AlarmOffButton)
        Me.Controls.Add(Me.AlarmVolumeButton)
        Me.Controls.Add(Me.TenSD)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.TenAlarm)
        Me.Controls.Add(Me.SurfAlarm)
        Me.Name = "AlarmButtons"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Alarms Menu"
        Me.ResumeLayout(False)

    End Sub

End Class
