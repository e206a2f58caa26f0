<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResponseForm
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

    Friend WithEvents ResponseLabel As System.Windows.Forms.Label
    Friend WithEvents Yes As System.Windows.Forms.Button
    Friend WithEvents No As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ResponseLabel = New System.Windows.Forms.Label
        Me.Yes = New System.Windows.Forms.Button
        Me.No = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ResponseLabel
        '
        Me.ResponseLabel.Location = New System.Drawing.Point(16, 16)
        Me.ResponseLabel.Name = "ResponseLabel"
        Me.ResponseLabel.Size = New System.Drawing.Size(448, 128)
        Me.ResponseLabel.TabIndex = 0
        Me.ResponseLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Yes
        '
        Me.Yes.BackColor = System.Drawing.SystemColors.Control
        Me.Yes.ForeColor = System.Drawing.Color.Green
        Me.Yes.Location = New System.Drawing.Point(88, 160)
        Me.Yes.Name = "Yes"
        Me.Yes.Size = New System.Drawing.Size(120, 48)
        Me.Yes.TabIndex = 1
        Me.Yes.Text = "YES"
        '
        'No
        '
        Me.No.BackColor = System.Drawing.SystemColors.Control
        Me.No.ForeColor = System.Drawing.Color.Red
        Me.No.Location = New System.Drawing.Point(272, 160)
        Me.No.Name = "No"
        Me.No.Size = New System.Drawing.Size(120, 48)
        Me.No.TabIndex = 2
        Me.No.Text = "NO"
        '
        'ResponseForm
        '
        Me.CancelButton = Me.No
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(480, 224)
        Me.ControlBox = False
        Me.Controls.Add(Me.No)
        Me.Controls.Add(Me.Yes)
        Me.Controls.Add(Me.ResponseLabel)
        Me.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ResponseForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Please Respond"
        Me.ResumeLayout(False)

    End Sub

End Class
