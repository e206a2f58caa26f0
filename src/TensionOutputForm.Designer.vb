Option Strict Off
Option Explicit On
Partial Class TensionOutputForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents TenOut12500RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TenOut25000RadioButton As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.TenOut12500RadioButton = New System.Windows.Forms.RadioButton()
        Me.TenOut25000RadioButton = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExitButton.Location = New System.Drawing.Point(128, 192)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(96, 56)
        Me.ExitButton.TabIndex = 0
        Me.ExitButton.Text = "EXIT"
        '
        'TenOut12500RadioButton
        '
        Me.TenOut12500RadioButton.BackColor = System.Drawing.SystemColors.Control
        Me.TenOut12500RadioButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TenOut12500RadioButton.Location = New System.Drawing.Point(48, 40)
        Me.TenOut12500RadioButton.Name = "TenOut12500RadioButton"
        Me.TenOut12500RadioButton.Size = New System.Drawing.Size(248, 40)
        Me.TenOut12500RadioButton.TabIndex = 1
        Me.TenOut12500RadioButton.Text = "12500 Lbs = 10 V Out"
        Me.TenOut12500RadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TenOut25000RadioButton
        '
        Me.TenOut25000RadioButton.BackColor = System.Drawing.SystemColors.Control
        Me.TenOut25000RadioButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TenOut25000RadioButton.Location = New System.Drawing.Point(48, 112)
        Me.TenOut25000RadioButton.Name = "TenOut25000RadioButton"
        Me.TenOut25000RadioButton.Size = New System.Drawing.Size(248, 40)
        Me.TenOut25000RadioButton.TabIndex = 2
        Me.TenOut25000RadioButton.Text = "25000 Lbs = 10 V Out"
        Me.TenOut25000RadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TensionOutputForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(344, 286)
        Me.ControlBox = False
        Me.Controls.Add(Me.TenOut25000RadioButton)
        Me.Controls.Add(Me.TenOut12500RadioButton)
        Me.Controls.Add(Me.ExitButton)
        Me.Name = "TensionOutputForm"
        Me.Text = "Tension Output"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
