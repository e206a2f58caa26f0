Option Strict Off
Option Explicit On
Partial Class UnitForm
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
	Friend WithEvents ParametersButton As System.Windows.Forms.Button
	Friend WithEvents MFGButton As System.Windows.Forms.Button
	Friend WithEvents ControlButton As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ParametersButton = New System.Windows.Forms.Button()
        Me.MFGButton = New System.Windows.Forms.Button()
        Me.ControlButton = New System.Windows.Forms.Button()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ParametersButton
        '
        Me.ParametersButton.BackColor = System.Drawing.SystemColors.Control
        Me.ParametersButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParametersButton.Location = New System.Drawing.Point(16, 24)
        Me.ParametersButton.Name = "ParametersButton"
        Me.ParametersButton.Size = New System.Drawing.Size(120, 64)
        Me.ParametersButton.TabIndex = 1
        Me.ParametersButton.Text = "Parameters"
        '
        'MFGButton
        '
        Me.MFGButton.BackColor = System.Drawing.SystemColors.Control
        Me.MFGButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MFGButton.Location = New System.Drawing.Point(16, 112)
        Me.MFGButton.Name = "MFGButton"
        Me.MFGButton.Size = New System.Drawing.Size(120, 64)
        Me.MFGButton.TabIndex = 2
        Me.MFGButton.Text = "MFG"
        '
        'ControlButton
        '
        Me.ControlButton.BackColor = System.Drawing.SystemColors.Control
        Me.ControlButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ControlButton.Location = New System.Drawing.Point(152, 24)
        Me.ControlButton.Name = "ControlButton"
        Me.ControlButton.Size = New System.Drawing.Size(120, 64)
        Me.ControlButton.TabIndex = 3
        Me.ControlButton.Text = "Control"
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(152, 112)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(120, 64)
        Me.ExitButton.TabIndex = 4
        Me.ExitButton.Text = "EXIT"
        '
        'UnitForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(288, 198)
        Me.ControlBox = False
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.ControlButton)
        Me.Controls.Add(Me.MFGButton)
        Me.Controls.Add(Me.ParametersButton)
        Me.Name = "UnitForm"
        Me.Text = "Unit Menu"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
