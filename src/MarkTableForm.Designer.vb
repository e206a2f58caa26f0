<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MarkTableForm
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

    Friend WithEvents MarkTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents GoodMarksLabel As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MarkTextBox = New System.Windows.Forms.TextBox
        Me.ExitButton = New System.Windows.Forms.Button
        Me.GoodMarksLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'MarkTextBox
        '
        Me.MarkTextBox.BackColor = System.Drawing.Color.White
        Me.MarkTextBox.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MarkTextBox.Location = New System.Drawing.Point(40, 16)
        Me.MarkTextBox.Multiline = True
        Me.MarkTextBox.Name = "MarkTextBox"
        Me.MarkTextBox.ReadOnly = True
        Me.MarkTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MarkTextBox.Size = New System.Drawing.Size(120, 352)
        Me.MarkTextBox.TabIndex = 0
        Me.MarkTextBox.Text = ""
        Me.MarkTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(48, 408)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(104, 48)
        Me.ExitButton.TabIndex = 1
        Me.ExitButton.Text = "EXIT"
        '
        'GoodMarksLabel
        '
        Me.GoodMarksLabel.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GoodMarksLabel.Location = New System.Drawing.Point(0, 376)
        Me.GoodMarksLabel.Name = "GoodMarksLabel"
        Me.GoodMarksLabel.Size = New System.Drawing.Size(200, 23)
        Me.GoodMarksLabel.TabIndex = 2
        Me.GoodMarksLabel.Text = "* Denotes Good Marks"
        Me.GoodMarksLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MarkTableForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(200, 470)
        Me.ControlBox = False
        Me.Controls.Add(Me.GoodMarksLabel)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.MarkTextBox)
        Me.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "MarkTableForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mark Table"
        Me.ResumeLayout(False)

    End Sub

End Class
