Option Strict Off
Option Explicit On 

Partial Class StretchParamsForm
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
    Friend WithEvents ToolWeightButton As System.Windows.Forms.Button
    Friend WithEvents MudWeightButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents ActualStretchButton As System.Windows.Forms.Button
    Friend WithEvents CalculatedStretchButton As System.Windows.Forms.Button
    Friend WithEvents LineWeightButton As System.Windows.Forms.Button
    Friend WithEvents LineVolumeButton As System.Windows.Forms.Button
    Friend WithEvents StretchCoefButton As System.Windows.Forms.Button
    Friend WithEvents StretchProfileButton As System.Windows.Forms.Button
    Friend WithEvents AdjustProfileButton As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ToolWeightButton = New System.Windows.Forms.Button
        Me.MudWeightButton = New System.Windows.Forms.Button
        Me.ExitButton = New System.Windows.Forms.Button
        Me.ActualStretchButton = New System.Windows.Forms.Button
        Me.CalculatedStretchButton = New System.Windows.Forms.Button
        Me.LineWeightButton = New System.Windows.Forms.Button
        Me.LineVolumeButton = New System.Windows.Forms.Button
        Me.StretchCoefButton = New System.Windows.Forms.Button
        Me.StretchProfileButton = New System.Windows.Forms.Button
        Me.AdjustProfileButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ToolWeightButton
        '
        Me.ToolWeightButton.BackColor = System.Drawing.SystemColors.Control
        Me.ToolWeightButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolWeightButton.Location = New System.Drawing.Point(24, 24)
        Me.ToolWeightButton.Name = "ToolWeightButton"
        Me.ToolWeightButton.Size = New System.Drawing.Size(115, 60)
        Me.ToolWeightButton.TabIndex = 0
        Me.ToolWeightButton.Text = "Tool Weight"
        '
        'MudWeightButton
        '
        Me.MudWeightButton.BackColor = System.Drawing.SystemColors.Control
        Me.MudWeightButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MudWeightButton.Location = New System.Drawing.Point(24, 104)
        Me.MudWeightButton.Name = "MudWeightButton"
        Me.MudWeightButton.Size = New System.Drawing.Size(115, 60)
        Me.MudWeightButton.TabIndex = 1
        Me.MudWeightButton.Text = "Mud Weight"
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(168, 344)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(115, 60)
        Me.ExitButton.TabIndex = 2
        Me.ExitButton.Text = "EXIT"
        '
        'ActualStretchButton
        '
        Me.ActualStretchButton.BackColor = System.Drawing.SystemColors.Control
        Me.ActualStretchButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActualStretchButton.Location = New System.Drawing.Point(168, 24)
        Me.ActualStretchButton.Name = "ActualStretchButton"
        Me.ActualStretchButton.Size = New System.Drawing.Size(115, 60)
        Me.ActualStretchButton.TabIndex = 3
        Me.ActualStretchButton.Text = "Actual Stretch"
        '
        'CalculatedStretchButton
        '
        Me.CalculatedStretchButton.BackColor = System.Drawing.SystemColors.Control
        Me.CalculatedStretchButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CalculatedStretchButton.Location = New System.Drawing.Point(168, 104)
        Me.CalculatedStretchButton.Name = "CalculatedStretchButton"
        Me.CalculatedStretchButton.Size = New System.Drawing.Size(115, 60)
        Me.CalculatedStretchButton.TabIndex = 4
        Me.CalculatedStretchButton.Text = "Calculated Stretch"
        '
        'LineWeightButton
        '
        Me.LineWeightButton.BackColor = System.Drawing.SystemColors.Control
        Me.LineWeightButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LineWeightButton.Location = New System.Drawing.Point(24, 184)
        Me.LineWeightButton.Name = "LineWeightButton"
        Me.LineWeightButton.Size = New System.Drawing.Size(115, 60)
        Me.LineWeightButton.TabIndex = 5
        Me.LineWeightButton.Text = "Line Weight"
        '
        'LineVolumeButton
        '
        Me.LineVolumeButton.BackColor = System.Drawing.SystemColors.Control
        Me.LineVolumeButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LineVolumeButton.Location = New System.Drawing.Point(24, 264)
        Me.LineVolumeButton.Name = "LineVolumeButton"
        Me.LineVolumeButton.Size = New System.Drawing.Size(115, 60)
        Me.LineVolumeButton.TabIndex = 6
        Me.LineVolumeButton.Text = "Line Volume"
        '
        'StretchCoefButton
        '
        Me.StretchCoefButton.BackColor = System.Drawing.SystemColors.Control
        Me.StretchCoefButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StretchCoefButton.Location = New System.Drawing.Point(24, 344)
        Me.StretchCoefButton.Name = "StretchCoefButton"
        Me.StretchCoefButton.Size = New System.Drawing.Size(115, 60)
        Me.StretchCoefButton.TabIndex = 7
        Me.StretchCoefButton.Text = "Stretch Coef"
        '
        'StretchProfileButton
        '
        Me.StretchProfileButton.BackColor = System.Drawing.SystemColors.Control
        Me.StretchProfileButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StretchProfileButton.Location = New System.Drawing.Point(168, 264)
        Me.StretchProfileButton.Name = "StretchProfileButton"
        Me.StretchProfileButton.Size = New System.Drawing.Size(115, 60)
        Me.StretchProfileButton.TabIndex = 8
        Me.StretchProfileButton.Text = "View/Save Profile Table"
        '
        'AdjustProfileButton
        '
        Me.AdjustProfileButton.BackColor = System.Drawing.SystemColors.Control
        Me.AdjustProfileButton.Enabled = False
        Me.AdjustProfileButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdjustProfileButton.Location = New System.Drawing.Point(168, 184)
        Me.AdjustProfileButton.Name = "AdjustProfileButton"
        Me.AdjustProfileButton.Size = New System.Drawing.Size(115, 60)
        Me.AdjustProfileButton.TabIndex = 9
        Me.AdjustProfileButton.Text = "Adjust Profile Table"
        '
        'StretchParamsForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(304, 430)
        Me.ControlBox = False
        Me.Controls.Add(Me.AdjustProfileButton)
        Me.Controls.Add(Me.StretchProfileButton)
        Me.Controls.Add(Me.StretchCoefButton)
        Me.Controls.Add(Me.LineVolumeButton)
        Me.Controls.Add(Me.LineWeightButton)
        Me.Controls.Add(Me.CalculatedStretchButton)
        Me.Controls.Add(Me.ActualStretchButton)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.MudWeightButton)
        Me.Controls.Add(Me.ToolWeightButton)
        Me.Name = "StretchParamsForm"
        Me.Text = "Stretch Parameters"
        Me.ResumeLayout(False)

    End Sub

End Class
