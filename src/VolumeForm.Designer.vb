<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VolumeForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents AxSlider2 As AxcstSlider.AxSlider
    Friend WithEvents AlarmGainLabel As System.Windows.Forms.Label
    Friend WithEvents ExitButton As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(VolumeForm))
        Me.AxSlider2 = New AxcstSlider.AxSlider
        Me.AlarmGainLabel = New System.Windows.Forms.Label
        Me.ExitButton = New System.Windows.Forms.Button
        CType(Me.AxSlider2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxSlider2
        '
        Me.AxSlider2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AxSlider2.Location = New System.Drawing.Point(16, 72)
        Me.AxSlider2.Name = "AxSlider2"
        Me.AxSlider2.OcxState = CType(resources.GetObject("AxSlider2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxSlider2.RightToLeft = False
        Me.AxSlider2.Size = New System.Drawing.Size(416, 120)
        Me.AxSlider2.TabIndex = 37
        '
        'AlarmGainLabel
        '
        Me.AlarmGainLabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmGainLabel.Location = New System.Drawing.Point(136, 24)
        Me.AlarmGainLabel.Name = "AlarmGainLabel"
        Me.AlarmGainLabel.Size = New System.Drawing.Size(184, 23)
        Me.AlarmGainLabel.TabIndex = 38
        Me.AlarmGainLabel.Text = "ALARM VOLUME"
        Me.AlarmGainLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(176, 224)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(96, 48)
        Me.ExitButton.TabIndex = 41
        Me.ExitButton.Text = "EXIT"
        '
        'VolumeForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(448, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.AlarmGainLabel)
        Me.Controls.Add(Me.AxSlider2)
        Me.Name = "VolumeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alarm Volume"
        CType(Me.AxSlider2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
