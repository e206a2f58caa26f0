Partial Public Class MenuForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MenuForm))
        Me.DepthBox = New System.Windows.Forms.TextBox
        Me.LineSpeedLabel = New System.Windows.Forms.Label
        Me.LineSpeedBox = New System.Windows.Forms.TextBox
        Me.LastMarkLabel = New System.Windows.Forms.Label
        Me.LastMarkBox = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.MarkSpacingLabel = New System.Windows.Forms.Label
        Me.MarkSpacingBox = New System.Windows.Forms.TextBox
        Me.TensionUnitsLabel = New System.Windows.Forms.Label
        Me.DiffIncLabel = New System.Windows.Forms.Label
        Me.TensionLabel = New System.Windows.Forms.Label
        Me.AxSlider = New AxcstSlider.AxSlider
        Me.AxMeter = New AxcstMeter.AxMeter
        Me.AxMeter1 = New AxcstMeter.AxMeter
        Me.CCLDepthBox = New System.Windows.Forms.TextBox
        Me.CCLDepthLabel = New System.Windows.Forms.Label
        Me.GainLabel = New System.Windows.Forms.Label
        Me.AxSlider1 = New AxcstSlider.AxSlider
        Me.Min = New System.Windows.Forms.Label
        Me.Uparrow = New System.Windows.Forms.PictureBox
        Me.downarrow = New System.Windows.Forms.PictureBox
        Me.DepthButton = New System.Windows.Forms.Button
        Me.TensionButton = New System.Windows.Forms.Button
        Me.AlarmButton = New System.Windows.Forms.Button
        Me.DepthCorrButton = New System.Windows.Forms.Button
        Me.ExitButton = New System.Windows.Forms.Button
        Me.SetupButton = New System.Windows.Forms.Button
        Me.HelpButton = New System.Windows.Forms.Button
        Me.DepthLabel = New System.Windows.Forms.Label
        Me.ResetButton = New System.Windows.Forms.Button
        Me.Max = New System.Windows.Forms.Label
        Me.SDTextBox = New System.Windows.Forms.TextBox
        Me.ReleaseButton = New System.Windows.Forms.Button
        Me.TenAlarmTextBox = New System.Windows.Forms.TextBox
        Me.DepAlarmTextBox = New System.Windows.Forms.TextBox
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.AlarmOffButton = New System.Windows.Forms.Button
        Me.MaxDepthAlarmTextBox = New System.Windows.Forms.TextBox
        Me.ETALabel = New System.Windows.Forms.Label
        Me.ETATextBox = New System.Windows.Forms.TextBox
        Me.TensionBox = New System.Windows.Forms.TextBox
        Me.SimOnTextBox = New System.Windows.Forms.TextBox
        Me.VoltsTextBox = New System.Windows.Forms.TextBox
        Me.VoltsLabel = New System.Windows.Forms.Label
        Me.Raw1Label = New System.Windows.Forms.Label
        Me.Raw2Label = New System.Windows.Forms.Label
        Me.Raw1TextBox = New System.Windows.Forms.TextBox
        Me.Raw2TextBox = New System.Windows.Forms.TextBox
        Me.LowVoltageTextBox = New System.Windows.Forms.TextBox
        Me.MarkerLabel = New System.Windows.Forms.Label
        Me.CorrModeGroupBox = New System.Windows.Forms.GroupBox
        Me.CorrLabel = New System.Windows.Forms.Label
        Me.MarkWindowOpenLabel = New System.Windows.Forms.Label
        Me.ShowValidMarksLabel = New System.Windows.Forms.Label
        Me.MilliAmpsLabel = New System.Windows.Forms.Label
        Me.MilliAmpsTextBox = New System.Windows.Forms.TextBox
        Me.BattDischargeTextBox = New System.Windows.Forms.TextBox
        Me.TenAlarmBar = New System.Windows.Forms.ProgressBar
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.MCorrTextBox = New System.Windows.Forms.TextBox
        Me.MCorrLabel = New System.Windows.Forms.Label
        Me.UnitButton = New System.Windows.Forms.Button
        Me.SurfaceShutdownLabel = New System.Windows.Forms.Label
        Me.TensionSDLabel = New System.Windows.Forms.Label
        Me.DiffTensionSDLabel = New System.Windows.Forms.Label
        Me.SurfaceAlarmLabel = New System.Windows.Forms.Label
        Me.MaxDepthAlarmLabel = New System.Windows.Forms.Label
        Me.DiffTensionLabel = New System.Windows.Forms.Label
        Me.TensionAlarmLabel = New System.Windows.Forms.Label
        CType(Me.AxSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMeter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMeter1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxSlider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CorrModeGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'DepthBox
        '
        Me.DepthBox.BackColor = System.Drawing.SystemColors.Menu
        Me.DepthBox.Font = New System.Drawing.Font("Arial", 26.25!, System.Drawing.FontStyle.Bold)
        Me.DepthBox.ForeColor = System.Drawing.Color.Red
        Me.DepthBox.Location = New System.Drawing.Point(608, 80)
        Me.DepthBox.MaxLength = 7
        Me.DepthBox.Name = "DepthBox"
        Me.DepthBox.ReadOnly = True
        Me.DepthBox.Size = New System.Drawing.Size(184, 48)
        Me.DepthBox.TabIndex = 1
        Me.DepthBox.Text = ""
        Me.DepthBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.DepthBox.WordWrap = False
        '
        'LineSpeedLabel
        '
        Me.LineSpeedLabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LineSpeedLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LineSpeedLabel.Location = New System.Drawing.Point(48, 120)
        Me.LineSpeedLabel.Name = "LineSpeedLabel"
        Me.LineSpeedLabel.Size = New System.Drawing.Size(140, 16)
        Me.LineSpeedLabel.TabIndex = 4
        Me.LineSpeedLabel.Text = "LINE SPEED"
        Me.LineSpeedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LineSpeedBox
        '
        Me.LineSpeedBox.BackColor = System.Drawing.SystemColors.Menu
        Me.LineSpeedBox.Font = New System.Drawing.Font("Arial", 26.25!, System.Drawing.FontStyle.Bold)
        Me.LineSpeedBox.ForeColor = System.Drawing.Color.Red
        Me.LineSpeedBox.Location = New System.Drawing.Point(4, 152)
        Me.LineSpeedBox.MaxLength = 7
        Me.LineSpeedBox.Name = "LineSpeedBox"
        Me.LineSpeedBox.ReadOnly = True
        Me.LineSpeedBox.Size = New System.Drawing.Size(190, 48)
        Me.LineSpeedBox.TabIndex = 3
        Me.LineSpeedBox.Text = ""
        Me.LineSpeedBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LastMarkLabel
        '
        Me.LastMarkLabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LastMarkLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LastMarkLabel.Location = New System.Drawing.Point(624, 136)
        Me.LastMarkLabel.Name = "LastMarkLabel"
        Me.LastMarkLabel.Size = New System.Drawing.Size(148, 16)
        Me.LastMarkLabel.TabIndex = 7
        Me.LastMarkLabel.Text = "LAST MARK"
        Me.LastMarkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LastMarkBox
        '
        Me.LastMarkBox.BackColor = System.Drawing.SystemColors.Menu
        Me.LastMarkBox.Font = New System.Drawing.Font("Arial", 26.25!, System.Drawing.FontStyle.Bold)
        Me.LastMarkBox.ForeColor = System.Drawing.Color.Red
        Me.LastMarkBox.Location = New System.Drawing.Point(608, 156)
        Me.LastMarkBox.MaxLength = 7
        Me.LastMarkBox.Name = "LastMarkBox"
        Me.LastMarkBox.ReadOnly = True
        Me.LastMarkBox.Size = New System.Drawing.Size(184, 48)
        Me.LastMarkBox.TabIndex = 6
        Me.LastMarkBox.Text = ""
        Me.LastMarkBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MarkSpacingLabel
        '
        Me.MarkSpacingLabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold)
        Me.MarkSpacingLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MarkSpacingLabel.Location = New System.Drawing.Point(608, 252)
        Me.MarkSpacingLabel.Name = "MarkSpacingLabel"
        Me.MarkSpacingLabel.Size = New System.Drawing.Size(184, 16)
        Me.MarkSpacingLabel.TabIndex = 16
        Me.MarkSpacingLabel.Text = "MARK SPACING"
        Me.MarkSpacingLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MarkSpacingBox
        '
        Me.MarkSpacingBox.BackColor = System.Drawing.SystemColors.Menu
        Me.MarkSpacingBox.Font = New System.Drawing.Font("Arial", 26.25!, System.Drawing.FontStyle.Bold)
        Me.MarkSpacingBox.ForeColor = System.Drawing.Color.Red
        Me.MarkSpacingBox.Location = New System.Drawing.Point(608, 272)
        Me.MarkSpacingBox.MaxLength = 7
        Me.MarkSpacingBox.Name = "MarkSpacingBox"
        Me.MarkSpacingBox.ReadOnly = True
        Me.MarkSpacingBox.Size = New System.Drawing.Size(184, 48)
        Me.MarkSpacingBox.TabIndex = 17
        Me.MarkSpacingBox.Text = ""
        Me.MarkSpacingBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TensionUnitsLabel
        '
        Me.TensionUnitsLabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold)
        Me.TensionUnitsLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TensionUnitsLabel.Location = New System.Drawing.Point(228, 520)
        Me.TensionUnitsLabel.Name = "TensionUnitsLabel"
        Me.TensionUnitsLabel.Size = New System.Drawing.Size(348, 20)
        Me.TensionUnitsLabel.TabIndex = 23
        Me.TensionUnitsLabel.Text = "TENSION BAR (X1000 Lbs)"
        Me.TensionUnitsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DiffIncLabel
        '
        Me.DiffIncLabel.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.DiffIncLabel.CausesValidation = False
        Me.DiffIncLabel.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold)
        Me.DiffIncLabel.ForeColor = System.Drawing.Color.Black
        Me.DiffIncLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DiffIncLabel.Location = New System.Drawing.Point(336, 264)
        Me.DiffIncLabel.Name = "DiffIncLabel"
        Me.DiffIncLabel.Size = New System.Drawing.Size(130, 23)
        Me.DiffIncLabel.TabIndex = 0
        Me.DiffIncLabel.Text = "INCREMENTAL"
        Me.DiffIncLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.DiffIncLabel.UseMnemonic = False
        '
        'TensionLabel
        '
        Me.TensionLabel.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TensionLabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TensionLabel.ForeColor = System.Drawing.Color.Black
        Me.TensionLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TensionLabel.Location = New System.Drawing.Point(352, 352)
        Me.TensionLabel.Name = "TensionLabel"
        Me.TensionLabel.TabIndex = 25
        Me.TensionLabel.Text = "TENSION"
        Me.TensionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AxSlider
        '
        Me.AxSlider.Location = New System.Drawing.Point(150, 456)
        Me.AxSlider.Name = "AxSlider"
        Me.AxSlider.OcxState = CType(resources.GetObject("AxSlider.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxSlider.RightToLeft = False
        Me.AxSlider.Size = New System.Drawing.Size(500, 56)
        Me.AxSlider.TabIndex = 27
        '
        'AxMeter
        '
        Me.AxMeter.Location = New System.Drawing.Point(200, 60)
        Me.AxMeter.Name = "AxMeter"
        Me.AxMeter.OcxState = CType(resources.GetObject("AxMeter.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMeter.RightToLeft = False
        Me.AxMeter.Size = New System.Drawing.Size(400, 316)
        Me.AxMeter.TabIndex = 30
        Me.AxMeter.TabStop = False
        '
        'AxMeter1
        '
        Me.AxMeter1.Location = New System.Drawing.Point(4, 224)
        Me.AxMeter1.Name = "AxMeter1"
        Me.AxMeter1.OcxState = CType(resources.GetObject("AxMeter1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMeter1.RightToLeft = False
        Me.AxMeter1.Size = New System.Drawing.Size(190, 80)
        Me.AxMeter1.TabIndex = 31
        Me.AxMeter1.Visible = False
        '
        'CCLDepthBox
        '
        Me.CCLDepthBox.BackColor = System.Drawing.SystemColors.Menu
        Me.CCLDepthBox.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CCLDepthBox.ForeColor = System.Drawing.Color.Red
        Me.CCLDepthBox.Location = New System.Drawing.Point(608, 348)
        Me.CCLDepthBox.MaxLength = 7
        Me.CCLDepthBox.Name = "CCLDepthBox"
        Me.CCLDepthBox.ReadOnly = True
        Me.CCLDepthBox.Size = New System.Drawing.Size(184, 32)
        Me.CCLDepthBox.TabIndex = 32
        Me.CCLDepthBox.Text = ""
        Me.CCLDepthBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.CCLDepthBox.WordWrap = False
        '
        'CCLDepthLabel
        '
        Me.CCLDepthLabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold)
        Me.CCLDepthLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CCLDepthLabel.Location = New System.Drawing.Point(624, 328)
        Me.CCLDepthLabel.Name = "CCLDepthLabel"
        Me.CCLDepthLabel.Size = New System.Drawing.Size(160, 16)
        Me.CCLDepthLabel.TabIndex = 33
        Me.CCLDepthLabel.Text = "B.O.T. DEPTH"
        Me.CCLDepthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GainLabel
        '
        Me.GainLabel.Font = New System.Drawing.Font("Arial Black", 12.0!)
        Me.GainLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GainLabel.Location = New System.Drawing.Point(60, 316)
        Me.GainLabel.Name = "GainLabel"
        Me.GainLabel.Size = New System.Drawing.Size(76, 24)
        Me.GainLabel.TabIndex = 35
        Me.GainLabel.Text = "GAIN"
        Me.GainLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GainLabel.Visible = False
        '
        'AxSlider1
        '
        Me.AxSlider1.Location = New System.Drawing.Point(4, 344)
        Me.AxSlider1.Name = "AxSlider1"
        Me.AxSlider1.OcxState = CType(resources.GetObject("AxSlider1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxSlider1.RightToLeft = False
        Me.AxSlider1.Size = New System.Drawing.Size(190, 80)
        Me.AxSlider1.TabIndex = 36
        Me.AxSlider1.Visible = False
        '
        'Min
        '
        Me.Min.Font = New System.Drawing.Font("Arial Black", 12.0!)
        Me.Min.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Min.Location = New System.Drawing.Point(4, 316)
        Me.Min.Name = "Min"
        Me.Min.Size = New System.Drawing.Size(44, 24)
        Me.Min.TabIndex = 37
        Me.Min.Text = "MIN"
        Me.Min.Visible = False
        '
        'Uparrow
        '
        Me.Uparrow.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Uparrow.Image = CType(resources.GetObject("Uparrow.Image"), System.Drawing.Image)
        Me.Uparrow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Uparrow.Location = New System.Drawing.Point(4, 104)
        Me.Uparrow.Name = "Uparrow"
        Me.Uparrow.Size = New System.Drawing.Size(40, 40)
        Me.Uparrow.TabIndex = 38
        Me.Uparrow.TabStop = False
        '
        'downarrow
        '
        Me.downarrow.Image = CType(resources.GetObject("downarrow.Image"), System.Drawing.Image)
        Me.downarrow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.downarrow.Location = New System.Drawing.Point(4, 108)
        Me.downarrow.Name = "downarrow"
        Me.downarrow.Size = New System.Drawing.Size(36, 40)
        Me.downarrow.TabIndex = 39
        Me.downarrow.TabStop = False
        Me.downarrow.Visible = False
        '
        'DepthButton
        '
        Me.DepthButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DepthButton.Font = New System.Drawing.Font("Arial Black", 12.0!)
        Me.DepthButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DepthButton.Location = New System.Drawing.Point(116, 2)
        Me.DepthButton.Name = "DepthButton"
        Me.DepthButton.Size = New System.Drawing.Size(88, 50)
        Me.DepthButton.TabIndex = 40
        Me.DepthButton.Text = "Depth"
        '
        'TensionButton
        '
        Me.TensionButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TensionButton.Font = New System.Drawing.Font("Arial Black", 12.0!)
        Me.TensionButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TensionButton.Location = New System.Drawing.Point(212, 2)
        Me.TensionButton.Name = "TensionButton"
        Me.TensionButton.Size = New System.Drawing.Size(88, 50)
        Me.TensionButton.TabIndex = 41
        Me.TensionButton.Text = "Tension"
        '
        'AlarmButton
        '
        Me.AlarmButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AlarmButton.Font = New System.Drawing.Font("Arial Black", 12.0!)
        Me.AlarmButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.AlarmButton.Location = New System.Drawing.Point(308, 2)
        Me.AlarmButton.Name = "AlarmButton"
        Me.AlarmButton.Size = New System.Drawing.Size(88, 50)
        Me.AlarmButton.TabIndex = 42
        Me.AlarmButton.Text = "Alarms"
        '
        'DepthCorrButton
        '
        Me.DepthCorrButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DepthCorrButton.Font = New System.Drawing.Font("Arial Black", 12.0!)
        Me.DepthCorrButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DepthCorrButton.Location = New System.Drawing.Point(404, 2)
        Me.DepthCorrButton.Name = "DepthCorrButton"
        Me.DepthCorrButton.Size = New System.Drawing.Size(88, 50)
        Me.DepthCorrButton.TabIndex = 43
        Me.DepthCorrButton.Text = "Auto Correct"
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ExitButton.Font = New System.Drawing.Font("Arial Black", 12.0!)
        Me.ExitButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ExitButton.Location = New System.Drawing.Point(20, 2)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(88, 50)
        Me.ExitButton.TabIndex = 44
        Me.ExitButton.Text = "EXIT"
        '
        'SetupButton
        '
        Me.SetupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SetupButton.Font = New System.Drawing.Font("Arial Black", 12.0!)
        Me.SetupButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SetupButton.Location = New System.Drawing.Point(500, 2)
        Me.SetupButton.Name = "SetupButton"
        Me.SetupButton.Size = New System.Drawing.Size(88, 50)
        Me.SetupButton.TabIndex = 45
        Me.SetupButton.Text = "Setup"
        '
        'HelpButton
        '
        Me.HelpButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpButton.Font = New System.Drawing.Font("Arial Black", 12.0!)
        Me.HelpButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HelpButton.Location = New System.Drawing.Point(692, 2)
        Me.HelpButton.Name = "HelpButton"
        Me.HelpButton.Size = New System.Drawing.Size(88, 50)
        Me.HelpButton.TabIndex = 46
        Me.HelpButton.Text = "Help"
        '
        'DepthLabel
        '
        Me.DepthLabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold)
        Me.DepthLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DepthLabel.Location = New System.Drawing.Point(620, 60)
        Me.DepthLabel.Name = "DepthLabel"
        Me.DepthLabel.Size = New System.Drawing.Size(168, 16)
        Me.DepthLabel.TabIndex = 47
        Me.DepthLabel.Text = "DEPTH (meters)"
        Me.DepthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.Color.Green
        Me.ResetButton.Font = New System.Drawing.Font("Arial Black", 12.0!)
        Me.ResetButton.ForeColor = System.Drawing.Color.Red
        Me.ResetButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ResetButton.Location = New System.Drawing.Point(352, 292)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(100, 50)
        Me.ResetButton.TabIndex = 48
        Me.ResetButton.Text = "RESET"
        '
        'Max
        '
        Me.Max.Font = New System.Drawing.Font("Arial Black", 12.0!)
        Me.Max.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Max.Location = New System.Drawing.Point(148, 316)
        Me.Max.Name = "Max"
        Me.Max.Size = New System.Drawing.Size(48, 23)
        Me.Max.TabIndex = 49
        Me.Max.Text = "MAX"
        Me.Max.Visible = False
        '
        'SDTextBox
        '
        Me.SDTextBox.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.SDTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SDTextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold)
        Me.SDTextBox.ForeColor = System.Drawing.Color.Red
        Me.SDTextBox.Location = New System.Drawing.Point(12, 428)
        Me.SDTextBox.Multiline = True
        Me.SDTextBox.Name = "SDTextBox"
        Me.SDTextBox.ReadOnly = True
        Me.SDTextBox.Size = New System.Drawing.Size(128, 48)
        Me.SDTextBox.TabIndex = 50
        Me.SDTextBox.Text = "Shutdown Activated !"
        Me.SDTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.SDTextBox.Visible = False
        '
        'ReleaseButton
        '
        Me.ReleaseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReleaseButton.Font = New System.Drawing.Font("Arial Black", 14.25!)
        Me.ReleaseButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ReleaseButton.Location = New System.Drawing.Point(12, 480)
        Me.ReleaseButton.Name = "ReleaseButton"
        Me.ReleaseButton.Size = New System.Drawing.Size(128, 56)
        Me.ReleaseButton.TabIndex = 51
        Me.ReleaseButton.Text = "Release"
        Me.ReleaseButton.Visible = False
        '
        'TenAlarmTextBox
        '
        Me.TenAlarmTextBox.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.TenAlarmTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TenAlarmTextBox.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TenAlarmTextBox.ForeColor = System.Drawing.Color.Red
        Me.TenAlarmTextBox.Location = New System.Drawing.Point(460, 352)
        Me.TenAlarmTextBox.Multiline = True
        Me.TenAlarmTextBox.Name = "TenAlarmTextBox"
        Me.TenAlarmTextBox.ReadOnly = True
        Me.TenAlarmTextBox.Size = New System.Drawing.Size(140, 20)
        Me.TenAlarmTextBox.TabIndex = 52
        Me.TenAlarmTextBox.Text = " Tension  Alarm !"
        Me.TenAlarmTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TenAlarmTextBox.Visible = False
        '
        'DepAlarmTextBox
        '
        Me.DepAlarmTextBox.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DepAlarmTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DepAlarmTextBox.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DepAlarmTextBox.ForeColor = System.Drawing.Color.Red
        Me.DepAlarmTextBox.Location = New System.Drawing.Point(476, 312)
        Me.DepAlarmTextBox.Multiline = True
        Me.DepAlarmTextBox.Name = "DepAlarmTextBox"
        Me.DepAlarmTextBox.ReadOnly = True
        Me.DepAlarmTextBox.Size = New System.Drawing.Size(124, 20)
        Me.DepAlarmTextBox.TabIndex = 53
        Me.DepAlarmTextBox.Text = " Depth  Alarm !"
        Me.DepAlarmTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.DepAlarmTextBox.Visible = False
        '
        'AlarmOffButton
        '
        Me.AlarmOffButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AlarmOffButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmOffButton.ForeColor = System.Drawing.Color.Red
        Me.AlarmOffButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.AlarmOffButton.Location = New System.Drawing.Point(172, 60)
        Me.AlarmOffButton.Name = "AlarmOffButton"
        Me.AlarmOffButton.Size = New System.Drawing.Size(104, 56)
        Me.AlarmOffButton.TabIndex = 54
        Me.AlarmOffButton.Text = "ALARM SILENCE"
        '
        'MaxDepthAlarmTextBox
        '
        Me.MaxDepthAlarmTextBox.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.MaxDepthAlarmTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MaxDepthAlarmTextBox.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxDepthAlarmTextBox.ForeColor = System.Drawing.Color.Red
        Me.MaxDepthAlarmTextBox.Location = New System.Drawing.Point(496, 256)
        Me.MaxDepthAlarmTextBox.Multiline = True
        Me.MaxDepthAlarmTextBox.Name = "MaxDepthAlarmTextBox"
        Me.MaxDepthAlarmTextBox.ReadOnly = True
        Me.MaxDepthAlarmTextBox.Size = New System.Drawing.Size(104, 36)
        Me.MaxDepthAlarmTextBox.TabIndex = 55
        Me.MaxDepthAlarmTextBox.Text = "Max Depth Alarm !"
        Me.MaxDepthAlarmTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaxDepthAlarmTextBox.Visible = False
        '
        'ETALabel
        '
        Me.ETALabel.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.ETALabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ETALabel.Location = New System.Drawing.Point(4, 76)
        Me.ETALabel.Name = "ETALabel"
        Me.ETALabel.Size = New System.Drawing.Size(64, 23)
        Me.ETALabel.TabIndex = 56
        Me.ETALabel.Text = "E.T.A."
        Me.ETALabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ETATextBox
        '
        Me.ETATextBox.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.ETATextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ETATextBox.ForeColor = System.Drawing.Color.Red
        Me.ETATextBox.Location = New System.Drawing.Point(68, 72)
        Me.ETATextBox.Name = "ETATextBox"
        Me.ETATextBox.TabIndex = 57
        Me.ETATextBox.Text = "00:00:00"
        Me.ETATextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TensionBox
        '
        Me.TensionBox.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.TensionBox.Font = New System.Drawing.Font("Arial Black", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TensionBox.ForeColor = System.Drawing.Color.Green
        Me.TensionBox.Location = New System.Drawing.Point(308, 380)
        Me.TensionBox.Name = "TensionBox"
        Me.TensionBox.Size = New System.Drawing.Size(184, 57)
        Me.TensionBox.TabIndex = 58
        Me.TensionBox.Text = "10000"
        Me.TensionBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SimOnTextBox
        '
        Me.SimOnTextBox.BackColor = System.Drawing.Color.Yellow
        Me.SimOnTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SimOnTextBox.Font = New System.Drawing.Font("Arial Black", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SimOnTextBox.ForeColor = System.Drawing.Color.Red
        Me.SimOnTextBox.Location = New System.Drawing.Point(300, 176)
        Me.SimOnTextBox.Name = "SimOnTextBox"
        Me.SimOnTextBox.ReadOnly = True
        Me.SimOnTextBox.Size = New System.Drawing.Size(200, 30)
        Me.SimOnTextBox.TabIndex = 59
        Me.SimOnTextBox.Text = "Simulator On!"
        Me.SimOnTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'VoltsTextBox
        '
        Me.VoltsTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.VoltsTextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VoltsTextBox.ForeColor = System.Drawing.Color.Red
        Me.VoltsTextBox.Location = New System.Drawing.Point(676, 552)
        Me.VoltsTextBox.Name = "VoltsTextBox"
        Me.VoltsTextBox.ReadOnly = True
        Me.VoltsTextBox.TabIndex = 67
        Me.VoltsTextBox.Text = ""
        Me.VoltsTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'VoltsLabel
        '
        Me.VoltsLabel.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VoltsLabel.Location = New System.Drawing.Point(660, 524)
        Me.VoltsLabel.Name = "VoltsLabel"
        Me.VoltsLabel.Size = New System.Drawing.Size(128, 23)
        Me.VoltsLabel.TabIndex = 66
        Me.VoltsLabel.Text = "DC Power"
        Me.VoltsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Raw1Label
        '
        Me.Raw1Label.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Raw1Label.Location = New System.Drawing.Point(156, 556)
        Me.Raw1Label.Name = "Raw1Label"
        Me.Raw1Label.Size = New System.Drawing.Size(76, 23)
        Me.Raw1Label.TabIndex = 68
        Me.Raw1Label.Text = "RAW 1"
        Me.Raw1Label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Raw2Label
        '
        Me.Raw2Label.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Raw2Label.Location = New System.Drawing.Point(408, 556)
        Me.Raw2Label.Name = "Raw2Label"
        Me.Raw2Label.Size = New System.Drawing.Size(76, 23)
        Me.Raw2Label.TabIndex = 69
        Me.Raw2Label.Text = "RAW 2"
        Me.Raw2Label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Raw1TextBox
        '
        Me.Raw1TextBox.BackColor = System.Drawing.SystemColors.Control
        Me.Raw1TextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Raw1TextBox.ForeColor = System.Drawing.Color.Red
        Me.Raw1TextBox.Location = New System.Drawing.Point(240, 552)
        Me.Raw1TextBox.Name = "Raw1TextBox"
        Me.Raw1TextBox.ReadOnly = True
        Me.Raw1TextBox.Size = New System.Drawing.Size(120, 30)
        Me.Raw1TextBox.TabIndex = 70
        Me.Raw1TextBox.Text = "12345.67"
        Me.Raw1TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Raw2TextBox
        '
        Me.Raw2TextBox.BackColor = System.Drawing.SystemColors.Control
        Me.Raw2TextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Raw2TextBox.ForeColor = System.Drawing.Color.Red
        Me.Raw2TextBox.Location = New System.Drawing.Point(492, 552)
        Me.Raw2TextBox.Name = "Raw2TextBox"
        Me.Raw2TextBox.ReadOnly = True
        Me.Raw2TextBox.Size = New System.Drawing.Size(120, 30)
        Me.Raw2TextBox.TabIndex = 71
        Me.Raw2TextBox.Text = "12345.67"
        Me.Raw2TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LowVoltageTextBox
        '
        Me.LowVoltageTextBox.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.LowVoltageTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LowVoltageTextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowVoltageTextBox.ForeColor = System.Drawing.Color.Red
        Me.LowVoltageTextBox.Location = New System.Drawing.Point(656, 492)
        Me.LowVoltageTextBox.Name = "LowVoltageTextBox"
        Me.LowVoltageTextBox.ReadOnly = True
        Me.LowVoltageTextBox.Size = New System.Drawing.Size(136, 23)
        Me.LowVoltageTextBox.TabIndex = 72
        Me.LowVoltageTextBox.Text = "Low Voltage !"
        Me.LowVoltageTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MarkerLabel
        '
        Me.MarkerLabel.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MarkerLabel.ForeColor = System.Drawing.Color.Red
        Me.MarkerLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MarkerLabel.Location = New System.Drawing.Point(536, 64)
        Me.MarkerLabel.Name = "MarkerLabel"
        Me.MarkerLabel.Size = New System.Drawing.Size(72, 60)
        Me.MarkerLabel.TabIndex = 73
        Me.MarkerLabel.Text = "Fixed Well Marker"
        Me.MarkerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CorrModeGroupBox
        '
        Me.CorrModeGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.CorrModeGroupBox.Controls.Add(Me.CorrLabel)
        Me.CorrModeGroupBox.Font = New System.Drawing.Font("Arial Black", 8.25!)
        Me.CorrModeGroupBox.Location = New System.Drawing.Point(500, 384)
        Me.CorrModeGroupBox.Name = "CorrModeGroupBox"
        Me.CorrModeGroupBox.Size = New System.Drawing.Size(140, 64)
        Me.CorrModeGroupBox.TabIndex = 74
        Me.CorrModeGroupBox.TabStop = False
        Me.CorrModeGroupBox.Text = "Correction"
        '
        'CorrLabel
        '
        Me.CorrLabel.Font = New System.Drawing.Font("Arial Black", 9.0!)
        Me.CorrLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CorrLabel.Location = New System.Drawing.Point(4, 20)
        Me.CorrLabel.Name = "CorrLabel"
        Me.CorrLabel.Size = New System.Drawing.Size(132, 40)
        Me.CorrLabel.TabIndex = 72
        Me.CorrLabel.Text = "None"
        Me.CorrLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MarkWindowOpenLabel
        '
        Me.MarkWindowOpenLabel.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.MarkWindowOpenLabel.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MarkWindowOpenLabel.ForeColor = System.Drawing.Color.Yellow
        Me.MarkWindowOpenLabel.Location = New System.Drawing.Point(616, 208)
        Me.MarkWindowOpenLabel.Name = "MarkWindowOpenLabel"
        Me.MarkWindowOpenLabel.Size = New System.Drawing.Size(172, 12)
        Me.MarkWindowOpenLabel.TabIndex = 75
        Me.MarkWindowOpenLabel.Text = "Mag Mark Window Open"
        Me.MarkWindowOpenLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MarkWindowOpenLabel.Visible = False
        '
        'ShowValidMarksLabel
        '
        Me.ShowValidMarksLabel.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowValidMarksLabel.ForeColor = System.Drawing.Color.Red
        Me.ShowValidMarksLabel.Location = New System.Drawing.Point(608, 224)
        Me.ShowValidMarksLabel.Name = "ShowValidMarksLabel"
        Me.ShowValidMarksLabel.Size = New System.Drawing.Size(184, 20)
        Me.ShowValidMarksLabel.TabIndex = 76
        Me.ShowValidMarksLabel.Text = "Show And Beep Valid Marks"
        Me.ShowValidMarksLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MilliAmpsLabel
        '
        Me.MilliAmpsLabel.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MilliAmpsLabel.Location = New System.Drawing.Point(660, 428)
        Me.MilliAmpsLabel.Name = "MilliAmpsLabel"
        Me.MilliAmpsLabel.Size = New System.Drawing.Size(120, 20)
        Me.MilliAmpsLabel.TabIndex = 78
        Me.MilliAmpsLabel.Text = "MilliAmps"
        Me.MilliAmpsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MilliAmpsTextBox
        '
        Me.MilliAmpsTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.MilliAmpsTextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MilliAmpsTextBox.ForeColor = System.Drawing.Color.Red
        Me.MilliAmpsTextBox.Location = New System.Drawing.Point(672, 452)
        Me.MilliAmpsTextBox.Name = "MilliAmpsTextBox"
        Me.MilliAmpsTextBox.ReadOnly = True
        Me.MilliAmpsTextBox.TabIndex = 77
        Me.MilliAmpsTextBox.Text = ""
        Me.MilliAmpsTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BattDischargeTextBox
        '
        Me.BattDischargeTextBox.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.BattDischargeTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.BattDischargeTextBox.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BattDischargeTextBox.ForeColor = System.Drawing.Color.Red
        Me.BattDischargeTextBox.Location = New System.Drawing.Point(644, 392)
        Me.BattDischargeTextBox.Multiline = True
        Me.BattDischargeTextBox.Name = "BattDischargeTextBox"
        Me.BattDischargeTextBox.ReadOnly = True
        Me.BattDischargeTextBox.Size = New System.Drawing.Size(148, 28)
        Me.BattDischargeTextBox.TabIndex = 79
        Me.BattDischargeTextBox.Text = "Battery Discharge !"
        Me.BattDischargeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TenAlarmBar
        '
        Me.TenAlarmBar.Location = New System.Drawing.Point(173, 452)
        Me.TenAlarmBar.Maximum = 20000
        Me.TenAlarmBar.Name = "TenAlarmBar"
        Me.TenAlarmBar.Size = New System.Drawing.Size(452, 16)
        Me.TenAlarmBar.TabIndex = 80
        Me.TenAlarmBar.Value = 20000
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Blue
        Me.TextBox1.Location = New System.Drawing.Point(349, 440)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 81
        Me.TextBox1.Text = "Tension Alarm Bar"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MCorrTextBox
        '
        Me.MCorrTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.MCorrTextBox.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MCorrTextBox.ForeColor = System.Drawing.Color.Red
        Me.MCorrTextBox.Location = New System.Drawing.Point(64, 552)
        Me.MCorrTextBox.Name = "MCorrTextBox"
        Me.MCorrTextBox.ReadOnly = True
        Me.MCorrTextBox.Size = New System.Drawing.Size(88, 30)
        Me.MCorrTextBox.TabIndex = 84
        Me.MCorrTextBox.Text = "0.00"
        Me.MCorrTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MCorrLabel
        '
        Me.MCorrLabel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MCorrLabel.Location = New System.Drawing.Point(0, 556)
        Me.MCorrLabel.Name = "MCorrLabel"
        Me.MCorrLabel.Size = New System.Drawing.Size(60, 23)
        Me.MCorrLabel.TabIndex = 83
        Me.MCorrLabel.Text = "CORR"
        Me.MCorrLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnitButton
        '
        Me.UnitButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UnitButton.Font = New System.Drawing.Font("Arial Black", 12.0!)
        Me.UnitButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.UnitButton.Location = New System.Drawing.Point(596, 4)
        Me.UnitButton.Name = "UnitButton"
        Me.UnitButton.Size = New System.Drawing.Size(88, 50)
        Me.UnitButton.TabIndex = 86
        Me.UnitButton.Text = "Unit"
        '
        'SurfaceShutdownLabel
        '
        Me.SurfaceShutdownLabel.Font = New System.Drawing.Font("Arial Black", 6.75!)
        Me.SurfaceShutdownLabel.ForeColor = System.Drawing.Color.Red
        Me.SurfaceShutdownLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SurfaceShutdownLabel.Location = New System.Drawing.Point(320, 240)
        Me.SurfaceShutdownLabel.Name = "SurfaceShutdownLabel"
        Me.SurfaceShutdownLabel.Size = New System.Drawing.Size(172, 20)
        Me.SurfaceShutdownLabel.TabIndex = 87
        Me.SurfaceShutdownLabel.Text = "SURFACE SHUTDOWN DISABLED"
        Me.SurfaceShutdownLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TensionSDLabel
        '
        Me.TensionSDLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TensionSDLabel.ForeColor = System.Drawing.Color.Blue
        Me.TensionSDLabel.Location = New System.Drawing.Point(200, 232)
        Me.TensionSDLabel.Name = "TensionSDLabel"
        Me.TensionSDLabel.Size = New System.Drawing.Size(120, 36)
        Me.TensionSDLabel.TabIndex = 88
        Me.TensionSDLabel.Text = "Tension Shutdown Alarm: 3000"
        Me.TensionSDLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DiffTensionSDLabel
        '
        Me.DiffTensionSDLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiffTensionSDLabel.ForeColor = System.Drawing.Color.Blue
        Me.DiffTensionSDLabel.Location = New System.Drawing.Point(200, 300)
        Me.DiffTensionSDLabel.Name = "DiffTensionSDLabel"
        Me.DiffTensionSDLabel.Size = New System.Drawing.Size(144, 40)
        Me.DiffTensionSDLabel.TabIndex = 89
        Me.DiffTensionSDLabel.Text = "Diff Tension Shutdown Alarm: 1000"
        Me.DiffTensionSDLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SurfaceAlarmLabel
        '
        Me.SurfaceAlarmLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SurfaceAlarmLabel.ForeColor = System.Drawing.Color.Blue
        Me.SurfaceAlarmLabel.Location = New System.Drawing.Point(200, 376)
        Me.SurfaceAlarmLabel.Name = "SurfaceAlarmLabel"
        Me.SurfaceAlarmLabel.Size = New System.Drawing.Size(100, 34)
        Me.SurfaceAlarmLabel.TabIndex = 90
        Me.SurfaceAlarmLabel.Text = "Surface Alarm: 30.5"
        Me.SurfaceAlarmLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MaxDepthAlarmLabel
        '
        Me.MaxDepthAlarmLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxDepthAlarmLabel.ForeColor = System.Drawing.Color.Blue
        Me.MaxDepthAlarmLabel.Location = New System.Drawing.Point(200, 416)
        Me.MaxDepthAlarmLabel.Name = "MaxDepthAlarmLabel"
        Me.MaxDepthAlarmLabel.Size = New System.Drawing.Size(104, 32)
        Me.MaxDepthAlarmLabel.TabIndex = 91
        Me.MaxDepthAlarmLabel.Text = "Max Depth Alarm: 9144"
        Me.MaxDepthAlarmLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DiffTensionLabel
        '
        Me.DiffTensionLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiffTensionLabel.ForeColor = System.Drawing.Color.Blue
        Me.DiffTensionLabel.Location = New System.Drawing.Point(200, 340)
        Me.DiffTensionLabel.Name = "DiffTensionLabel"
        Me.DiffTensionLabel.Size = New System.Drawing.Size(144, 28)
        Me.DiffTensionLabel.TabIndex = 92
        Me.DiffTensionLabel.Text = "Diff Tension Alarm: 500"
        Me.DiffTensionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TensionAlarmLabel
        '
        Me.TensionAlarmLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TensionAlarmLabel.ForeColor = System.Drawing.Color.Blue
        Me.TensionAlarmLabel.Location = New System.Drawing.Point(200, 272)
        Me.TensionAlarmLabel.Name = "TensionAlarmLabel"
        Me.TensionAlarmLabel.Size = New System.Drawing.Size(130, 24)
        Me.TensionAlarmLabel.TabIndex = 93
        Me.TensionAlarmLabel.Text = "Tension Alarm: 2400"
        Me.TensionAlarmLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuForm
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 19)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ClientSize = New System.Drawing.Size(798, 598)
        Me.Controls.Add(Me.TensionAlarmLabel)
        Me.Controls.Add(Me.DiffTensionLabel)
        Me.Controls.Add(Me.MaxDepthAlarmLabel)
        Me.Controls.Add(Me.SurfaceAlarmLabel)
        Me.Controls.Add(Me.DiffTensionSDLabel)
        Me.Controls.Add(Me.TensionSDLabel)
        Me.Controls.Add(Me.SurfaceShutdownLabel)
        Me.Controls.Add(Me.UnitButton)
        Me.Controls.Add(Me.MCorrTextBox)
        Me.Controls.Add(Me.MCorrLabel)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TenAlarmBar)
        Me.Controls.Add(Me.BattDischargeTextBox)
        Me.Controls.Add(Me.MilliAmpsLabel)
        Me.Controls.Add(Me.MilliAmpsTextBox)
        Me.Controls.Add(Me.ShowValidMarksLabel)
        Me.Controls.Add(Me.MarkWindowOpenLabel)
        Me.Controls.Add(Me.CorrModeGroupBox)
        Me.Controls.Add(Me.MarkerLabel)
        Me.Controls.Add(Me.LowVoltageTextBox)
        Me.Controls.Add(Me.Raw2TextBox)
        Me.Controls.Add(Me.Raw1TextBox)
        Me.Controls.Add(Me.Raw2Label)
        Me.Controls.Add(Me.Raw1Label)
        Me.Controls.Add(Me.VoltsTextBox)
        Me.Controls.Add(Me.VoltsLabel)
        Me.Controls.Add(Me.SimOnTextBox)
        Me.Controls.Add(Me.TensionBox)
        Me.Controls.Add(Me.ETATextBox)
        Me.Controls.Add(Me.ETALabel)
        Me.Controls.Add(Me.MaxDepthAlarmTextBox)
        Me.Controls.Add(Me.AlarmOffButton)
        Me.Controls.Add(Me.DepAlarmTextBox)
        Me.Controls.Add(Me.TenAlarmTextBox)
        Me.Controls.Add(Me.SDTextBox)
        Me.Controls.Add(Me.CCLDepthBox)
        Me.Controls.Add(Me.MarkSpacingBox)
        Me.Controls.Add(Me.LastMarkBox)
        Me.Controls.Add(Me.LineSpeedBox)
        Me.Controls.Add(Me.DepthBox)
        Me.Controls.Add(Me.ReleaseButton)
        Me.Controls.Add(Me.Max)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.DepthLabel)
        Me.Controls.Add(Me.HelpButton)
        Me.Controls.Add(Me.SetupButton)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.DepthCorrButton)
        Me.Controls.Add(Me.AlarmButton)
        Me.Controls.Add(Me.TensionButton)
        Me.Controls.Add(Me.DepthButton)
        Me.Controls.Add(Me.downarrow)
        Me.Controls.Add(Me.Uparrow)
        Me.Controls.Add(Me.Min)
        Me.Controls.Add(Me.AxSlider1)
        Me.Controls.Add(Me.GainLabel)
        Me.Controls.Add(Me.CCLDepthLabel)
        Me.Controls.Add(Me.AxMeter1)
        Me.Controls.Add(Me.TensionLabel)
        Me.Controls.Add(Me.DiffIncLabel)
        Me.Controls.Add(Me.AxMeter)
        Me.Controls.Add(Me.AxSlider)
        Me.Controls.Add(Me.TensionUnitsLabel)
        Me.Controls.Add(Me.MarkSpacingLabel)
        Me.Controls.Add(Me.LastMarkLabel)
        Me.Controls.Add(Me.LineSpeedLabel)
        Me.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "MenuForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "Contoso Logging Hoistman's Display Program"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.AxSlider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMeter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMeter1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxSlider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CorrModeGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
