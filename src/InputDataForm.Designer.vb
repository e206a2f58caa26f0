<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputDataForm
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

    Friend WithEvents NewLabel As System.Windows.Forms.Label
    Friend WithEvents PreviousValue As System.Windows.Forms.Label
    Friend WithEvents Note As System.Windows.Forms.Label
    Friend WithEvents NewValue As System.Windows.Forms.TextBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.NewLabel = New System.Windows.Forms.Label
        Me.PreviousValue = New System.Windows.Forms.Label
        Me.Note = New System.Windows.Forms.Label
        Me.NewValue = New System.Windows.Forms.TextBox
        Me.OK = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'NewLabel
        '
        Me.NewLabel.Location = New System.Drawing.Point(16, 16)
        Me.NewLabel.Name = "NewLabel"
        Me.NewLabel.Size = New System.Drawing.Size(448, 32)
        Me.NewLabel.TabIndex = 0
        Me.NewLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PreviousValue
        '
        Me.PreviousValue.BackColor = System.Drawing.Color.LightGray
        Me.PreviousValue.Location = New System.Drawing.Point(136, 56)
        Me.PreviousValue.Name = "PreviousValue"
        Me.PreviousValue.Size = New System.Drawing.Size(208, 32)
        Me.PreviousValue.TabIndex = 1
        Me.PreviousValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Note
        '
        Me.Note.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Note.Location = New System.Drawing.Point(16, 96)
        Me.Note.Name = "Note"
        Me.Note.Size = New System.Drawing.Size(448, 48)
        Me.Note.TabIndex = 2
        Me.Note.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NewValue
        '
        Me.NewValue.BackColor = System.Drawing.Color.White
        Me.NewValue.Location = New System.Drawing.Point(136, 152)
        Me.NewValue.Name = "NewValue"
        Me.NewValue.Size = New System.Drawing.Size(208, 32)
        Me.NewValue.TabIndex = 3
        Me.NewValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'OK
        '
        Me.OK.BackColor = System.Drawing.SystemColors.Control
        Me.OK.ForeColor = System.Drawing.Color.Green
        Me.OK.Location = New System.Drawing.Point(88, 208)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(120, 48)
        Me.OK.TabIndex = 4
        Me.OK.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.ForeColor = System.Drawing.Color.Red
        Me.Cancel.Location = New System.Drawing.Point(272, 208)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(120, 48)
        Me.Cancel.TabIndex = 5
        Me.Cancel.Text = "CANCEL"
        '
        'InputDataForm
        '
        Me.AcceptButton = Me.OK
        Me.CancelButton = Me.Cancel
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(480, 272)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.NewValue)
        Me.Controls.Add(Me.Note)
        Me.Controls.Add(Me.PreviousValue)
        Me.Controls.Add(Me.NewLabel)
        Me.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "InputDataForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enter New Value"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
