Partial Public Class LineSizeForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent runs here, so no code may touch
    ''' the controls before this call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call; from the finalizer, other managed
        ' objects may already be gone, so they are left alone.
        If disposing Then
            ' components stays Nothing when no designer components were created.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs either way, and it also disposes the child controls in the form's
        ' Controls collection.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These radio buttons, OTHER included, all sit directly on the form, so checking one clears
    ''' the rest; moving one into another container would take it out of that group.
    ''' </summary>
    Friend WithEvents Button7_32 As System.Windows.Forms.RadioButton
    Friend WithEvents Button9_32 As System.Windows.Forms.RadioButton
    Friend WithEvents Button5_16 As System.Windows.Forms.RadioButton
    Friend WithEvents Button3_8 As System.Windows.Forms.RadioButton
    Friend WithEvents Button7_16 As System.Windows.Forms.RadioButton
    Friend WithEvents Button15_32 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Captions do not follow the names: this one shows ".474 Slam" and Button484 shows "10.3mm".
    ''' </summary>
    Friend WithEvents Button474 As System.Windows.Forms.RadioButton
    Friend WithEvents Button484 As System.Windows.Forms.RadioButton
    Friend WithEvents LineSizeLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' ControlBox is False on this form, so the title bar has no close button.
    ''' </summary>
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    ''' <summary>
    ''' The group box is its own container, so controls placed in it never join the line-size
    ''' choice.
    ''' </summary>
    Friend WithEvents GroovedWheelGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents GroovedWheelButton As System.Windows.Forms.Button
    ''' <summary>
    ''' ReadOnly keeps the operator from typing here, so only code sets its text.
    ''' </summary>
    Friend WithEvents GroovedWheelTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOther As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Button7_32 = New System.Windows.Forms.RadioButton
        Me.Button9_32 = New System.Windows.Forms.RadioButton
        Me.Button5_16 = New System.Windows.Forms.RadioButton
        Me.Button3_8 = New System.Windows.Forms.RadioButton
        Me.Button7_16 = New System.Windows.Forms.RadioButton
        Me.Button15_32 = New System.Windows.Forms.RadioButton
        Me.Button474 = New System.Windows.Forms.RadioButton
        Me.Button484 = New System.Windows.Forms.RadioButton
        Me.LineSizeLabel = New System.Windows.Forms.Label
        Me.ExitButton = New System.Windows.Forms.Button
        Me.GroovedWheelGroupBox = New System.Windows.Forms.GroupBox
        Me.GroovedWheelTextBox = New System.Windows.Forms.TextBox
        Me.GroovedWheelButton = New System.Windows.Forms.Button
        Me.ButtonOther = New System.Windows.Forms.RadioButton
        Me.GroovedWheelGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button7_32
        '
        Me.Button7_32.BackColor = System.Drawing.SystemColors.Control
        Me.Button7_32.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7_32.Location = New System.Drawing.Point(48, 48)
        Me.Button7_32.Name = "Button7_32"
        Me.Button7_32.Size = New System.Drawing.Size(115, 60)
        Me.Button7_32.TabIndex = 0
        Me.Button7_32.Text = "7-32"""
        Me.Button7_32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button9_32
        '
        Me.Button9_32.BackColor = System.Drawing.SystemColors.Control
        Me.Button9_32.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9_32.Location = New System.Drawing.Point(48, 128)
        Me.Button9_32.Name = "Button9_32"
        Me.Button9_32.Size = New System.Drawing.Size(115, 60)
        Me.Button9_32.TabIndex = 1
        Me.Button9_32.Text = "9-32"""
        Me.Button9_32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button5_16
        '
        Me.Button5_16.BackColor = System.Drawing.SystemColors.Control
        Me.Button5_16.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5_16.Location = New System.Drawing.Point(48, 208)
        Me.Button5_16.Name = "Button5_16"
        Me.Button5_16.Size = New System.Drawing.Size(115, 60)
        Me.Button5_16.TabIndex = 2
        Me.Button5_16.Text = "5-16"""
        Me.Button5_16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button3_8
        '
        Me.Button3_8.BackColor = System.Drawing.SystemColors.Control
        Me.Button3_8.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3_8.Location = New System.Drawing.Point(208, 48)
        Me.Button3_8.Name = "Button3_8"
        Me.Button3_8.Size = New System.Drawing.Size(115, 60)
        Me.Button3_8.TabIndex = 3
        Me.Button3_8.Text = "3-8"""
        Me.Button3_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button7_16
        '
        Me.Button7_16.BackColor = System.Drawing.SystemColors.Control
        Me.Button7_16.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7_16.Location = New System.Drawing.Point(208, 128)
        Me.Button7_16.Name = "Button7_16"
        Me.Button7_16.Size = New System.Drawing.Size(115, 60)
        Me.Button7_16.TabIndex = 4
        Me.Button7_16.Text = "7-16"""
        Me.Button7_16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button15_32
        '
        Me.Button15_32.BackColor = System.Drawing.SystemColors.Control
        Me.Button15_32.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15_32.Location = New System.Drawing.Point(208, 208)
        Me.Button15_32.Name = "Button15_32"
        Me.Button15_32.Size = New System.Drawing.Size(115, 60)
        Me.Button15_32.TabIndex = 5
        Me.Button15_32.Text = "15-32"""
        Me.Button15_32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button474
        '
        Me.Button474.BackColor = System.Drawing.SystemColors.Control
        Me.Button474.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button474.Location = New System.Drawing.Point(368, 48)
        Me.Button474.Name = "Button474"
        Me.Button474.Size = New System.Drawing.Size(115, 60)
        Me.Button474.TabIndex = 6
        Me.Button474.Text = ".474 Slam"
        Me.Button474.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button484
        '
        Me.Button484.BackColor = System.Drawing.SystemColors.Control
        Me.Button484.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button484.Location = New System.Drawing.Point(368, 128)
        Me.Button484.Name = "Button484"
        Me.Button484.Size = New System.Drawing.Size(115, 60)
        Me.Button484.TabIndex = 7
        Me.Button484.Text = "10.3mm"
        Me.Button484.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LineSizeLabel
        '
        Me.LineSizeLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LineSizeLabel.Location = New System.Drawing.Point(208, 0)
        Me.LineSizeLabel.Name = "LineSizeLabel"
        Me.LineSizeLabel.Size = New System.Drawing.Size(112, 48)
        Me.LineSizeLabel.TabIndex = 8
        Me.LineSizeLabel.Text = "Line Size"
        Me.LineSizeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Green
        Me.ExitButton.Location = New System.Drawing.Point(368, 304)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(115, 60)
        Me.ExitButton.TabIndex = 9
        Me.ExitButton.Text = "EXIT"
        '
        'GroovedWheelGroupBox
        '
        Me.GroovedWheelGroupBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroovedWheelGroupBox.Controls.Add(Me.GroovedWheelTextBox)
        Me.GroovedWheelGroupBox.Controls.Add(Me.GroovedWheelButton)
        Me.GroovedWheelGroupBox.Location = New System.Drawing.Point(48, 288)
        Me.GroovedWheelGroupBox.Name = "GroovedWheelGroupBox"
        Me.GroovedWheelGroupBox.Size = New System.Drawing.Size(272, 96)
        Me.GroovedWheelGroupBox.TabIndex = 10
        Me.GroovedWheelGroupBox.TabStop = False
        '
        'GroovedWheelTextBox
        '
        Me.GroovedWheelTextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroovedWheelTextBox.Location = New System.Drawing.Point(160, 32)
        Me.GroovedWheelTextBox.Name = "GroovedWheelTextBox"
        Me.GroovedWheelTextBox.ReadOnly = True
        Me.GroovedWheelTextBox.TabIndex = 1
        Me.GroovedWheelTextBox.Text = ""
        Me.GroovedWheelTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroovedWheelButton
        '
        Me.GroovedWheelButton.BackColor = System.Drawing.SystemColors.Control
        Me.GroovedWheelButton.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroovedWheelButton.Location = New System.Drawing.Point(16, 16)
        Me.GroovedWheelButton.Name = "GroovedWheelButton"
        Me.GroovedWheelButton.Size = New System.Drawing.Size(115, 60)
        Me.GroovedWheelButton.TabIndex = 0
        Me.GroovedWheelButton.Text = "Hi Tension Wheel"
        '
        'ButtonOther
        '
        Me.ButtonOther.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonOther.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOther.Location = New System.Drawing.Point(368, 208)
        Me.ButtonOther.Name = "ButtonOther"
        Me.ButtonOther.Size = New System.Drawing.Size(115, 60)
        Me.ButtonOther.TabIndex = 11
        Me.ButtonOther.Text = "OTHER"
        Me.ButtonOther.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LineSizeForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(536, 398)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonOther)
        Me.Controls.Add(Me.GroovedWheelGroupBox)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.LineSizeLabel)
        Me.Controls.Add(Me.Button484)
        Me.Controls.Add(Me.Button474)
        Me.Controls.Add(Me.Button15_32)
        Me.Controls.Add(Me.Button7_16)
        Me.Controls.Add(Me.Button3_8)
        Me.Controls.Add(Me.Button5_16)
        Me.Controls.Add(Me.Button9_32)
        Me.Controls.Add(Me.Button7_32)
        Me.Name = "LineSizeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Line Sizes For 5K Head"
        Me.GroovedWheelGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Private ReadPort As String
    Private WritePort As String
    ''' <summary>
    ''' Parameter starts as an empty string, while ReadPort and WritePort start as Nothing.
    ''' </summary>
    Private Parameter As String = ""
    Private Retry As Integer = 0
    ''' <summary>
    ''' Retry starts at 0 and RETRYDEFINE at 6, and each form instance holds its own copies.
    ''' </summary>
    Private RETRYDEFINE As Integer = 6

    ''' <summary>
    ''' Runs before the form is first shown; with StartPosition set to Manual, the form opens at
    ''' whatever Location it holds by then.
    ''' </summary>
    Private Sub LineSizeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
