Option Strict On
Option Explicit On 
Imports System.ComponentModel
Imports System.Data.DataSet
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TensionButtonForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TenCalButton As System.Windows.Forms.Button
    Friend WithEvents TenScaleButton As System.Windows.Forms.Button
    Friend WithEvents SheaveButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents TensionOutputButton As System.Windows.Forms.Button
    Friend WithEvents TensionNullButton As System.Windows.Forms.Button
    Friend WithEvents SheaveHiButton As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TenCalButton = New System.Windows.Forms.Button
        Me.TenScaleButton = New System.Windows.Forms.Button
        Me.SheaveButton = New System.Windows.Forms.Button
        Me.ExitButton = New System.Windows.Forms.Button
        Me.TensionOutputButton = New System.Windows.Forms.Button
        Me.TensionNullButton = New System.Windows.Forms.Button
        Me.SheaveHiButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TenCalButton
        '
        Me.TenCalButton.BackColor = System.Drawing.SystemColors.Control
        Me.TenCalButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TenCalButton.Location = New System.Drawing.Point(32, 16)
        Me.TenCalButton.Name = "TenCalButton"
        Me.TenCalButton.Size = New System.Drawing.Size(192, 60)
        Me.TenCalButton.TabIndex = 8
        Me.TenCalButton.Text = "Tension Calibrate"
        '
        'TenScaleButton
        '
        Me.TenScaleButton.BackColor = System.Drawing.SystemColors.Control
        Me.TenScaleButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TenScaleButton.Location = New System.Drawing.Point(240, 16)
        Me.TenScaleButton.Name = "TenScaleButton"
        Me.TenScaleButton.Size = New System.Drawing.Size(192, 60)
        Me.TenScaleButton.TabIndex = 9
        Me.TenScaleButton.Text = "Tension Scale"
        '
        'SheaveButton
        '
        Me.SheaveButton.BackColor = System.Drawing.SystemColors.Control
        Me.SheaveButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SheaveButton.Location = New System.Drawing.Point(32, 176)
        Me.SheaveButton.Name = "SheaveButton"
        Me.SheaveButton.Size = New System.Drawing.Size(192, 60)
        Me.SheaveButton.TabIndex = 10
        Me.SheaveButton.Text = "Sheave Factor Shallow Wheel"
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(160, 272)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(144, 60)
        Me.ExitButton.TabIndex = 11
        Me.ExitButton.Text = "EXIT"
        '
        'TensionOutputButton
        '
        Me.TensionOutputButton.BackColor = System.Drawing.SystemColors.Control
        Me.TensionOutputButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TensionOutputButton.Location = New System.Drawing.Point(240, 96)
        Me.TensionOutputButton.Name = "TensionOutputButton"
        Me.TensionOutputButton.Size = New System.Drawing.Size(192, 60)
        Me.TensionOutputButton.TabIndex = 12
        Me.TensionOutputButton.Text = "Tension Output Fullscale"
        '
        'TensionNullButton
        '
        Me.TensionNullButton.BackColor = System.Drawing.SystemColors.Control
        Me.TensionNullButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TensionNullButton.Location = New System.Drawing.Point(32, 96)
        Me.TensionNullButton.Name = "TensionNullButton"
        Me.TensionNullButton.Size = New System.Drawing.Size(192, 60)
        Me.TensionNullButton.TabIndex = 13
        Me.TensionNullButton.Text = "Show Tension Null"
        '
        'SheaveHiButton
        '
        Me.SheaveHiButton.BackColor = System.Drawing.SystemColors.Control
        Me.SheaveHiButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SheaveHiButton.Location = New System.Drawing.Point(240, 176)
        Me.SheaveHiButton.Name = "SheaveHiButton"
        Me.SheaveHiButton.Size = New System.Drawing.Size(192, 60)
        Me.SheaveHiButton.TabIndex = 14
        Me.SheaveHiButton.Text = "Sheave Factor Hi Tension Wheel"
        '
        'TensionButtonForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(472, 350)
        Me.ControlBox = False
        Me.Controls.Add(Me.SheaveHiButton)
        Me.Controls.Add(Me.TensionNullButton)
        Me.Controls.Add(Me.TensionOutputButton)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.SheaveButton)
        Me.Controls.Add(Me.TenScaleButton)
        Me.Controls.Add(Me.TenCalButton)
        Me.Name = "TensionButtonForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Tension Setup Menu"
        Me.ResumeLayout(False)

    End Sub

End Class
