' Holds one part of a partial Windows Forms class: its private state fields, its Dispose logic,
' and WithEvents references to timers, labels, text boxes, buttons, a progress bar, picture boxes,
' and meter and slider controls from the AxcstMeter and AxcstSlider namespaces. The constructor
' runs InitializeComponent, which must happen before any control field is used, because these
' declarations leave every control Nothing. Dispose frees the components container only when
' called with disposing True, and then always hands off to the base Form.
Imports AxcstSlider


Partial Public Class MenuForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both port strings start as a single space, not an empty string, and ByteArray below is built
    ''' from WritePort's value at this point.
    ''' </summary>
    Private ReadPort As String = " "
    Private WritePort As String = " "

    Private Encoding As System.Text.ASCIIEncoding = New System.Text.ASCIIEncoding()
    ''' <summary>
    ''' Field initializers run in declaration order, so Encoding must stay declared above this line
    ''' or the call would hit Nothing. The array is computed once: a space plus a carriage return
    ''' gives two bytes, 32 and 13. Later changes to WritePort do not update it.
    ''' </summary>
    Private ByteArray() As Byte = Encoding.GetBytes(WritePort & vbCr)

    ''' <summary>
    ''' Dim at class level declares Private fields. Hysteresis and Counter both start at 10; the
    ''' other numbers start at 0 and every flag starts False.
    ''' </summary>
    Dim Difference As Double = 0
    Dim Hysteresis As Double = 10
    Dim Counter As Double = 10
    Dim TempCounter As Double = 0
    Dim DigMarkNegKick As Boolean = False
    Dim LastSDMessage As Boolean = False
    Dim LastTenAlarmMessage As Boolean = False
    Dim LastDepAlarmMessage As Boolean = False
    Dim LastSimOnMessage As Boolean = False
    Dim LastLowVoltageMessage As Boolean = False
    Dim LastFixedWellMarkerMessage As Boolean = False
    Dim AlarmIsOn As Boolean = False
    Dim TurnOnAlarm As Boolean = False
    ''' <summary>
    ''' These four strings have no initializer, so they are Nothing until assigned.
    ''' </summary>
    Dim Sign As String
    Dim MarkValue As String
    Dim CCLValue As String
    Dim TempSpeed As String
    Dim TimerCounter As Double = 0
    Dim LastBattDisMessage As Boolean = False

    ''' <summary>
    ''' Stays Nothing until something assigns it, which is why Dispose checks it before disposing
    ''' it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The disposing argument is True for an explicit Dispose call. Only then is the components
    ''' container released, while the base Form is disposed on every path.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets handlers bind to these fields through Handles clauses. Assigning a new
    ''' instance to a field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents LineSpeedLabel As System.Windows.Forms.Label
    Friend WithEvents DiffIncLabel As System.Windows.Forms.Label
    Friend WithEvents AxMeter As AxcstMeter.AxMeter
    Friend WithEvents AxSlider As AxcstSlider.AxSlider
    Friend WithEvents LineSpeedBox As System.Windows.Forms.TextBox
    Friend WithEvents DepthBox As System.Windows.Forms.TextBox
    Friend WithEvents LastMarkLabel As System.Windows.Forms.Label
    Friend WithEvents MarkSpacingLabel As System.Windows.Forms.Label
    Friend WithEvents LastMarkBox As System.Windows.Forms.TextBox
    Friend WithEvents MarkSpacingBox As System.Windows.Forms.TextBox
    Friend WithEvents TensionUnitsLabel As System.Windows.Forms.Label
    Friend WithEvents AxMeter1 As AxcstMeter.AxMeter
    Friend WithEvents AxSlider1 As AxcstSlider.AxSlider
    Friend WithEvents GainLabel As System.Windows.Forms.Label
    Friend WithEvents CCLDepthBox As System.Windows.Forms.TextBox
    Friend WithEvents CCLDepthLabel As System.Windows.Forms.Label
    Friend WithEvents Uparrow As System.Windows.Forms.PictureBox
    Friend WithEvents downarrow As System.Windows.Forms.PictureBox
    Friend WithEvents TensionLabel As System.Windows.Forms.Label
    Friend WithEvents TensionButton As System.Windows.Forms.Button
    Friend WithEvents AlarmButton As System.Windows.Forms.Button
    Friend WithEvents DepthCorrButton As System.Windows.Forms.Button
    Friend WithEvents SetupButton As System.Windows.Forms.Button
    Friend WithEvents DepthLabel As System.Windows.Forms.Label
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents Min As System.Windows.Forms.Label
    Friend WithEvents Max As System.Windows.Forms.Label
    Friend WithEvents ReleaseButton As System.Windows.Forms.Button

    Friend WithEvents Raw2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Raw1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Raw2Label As System.Windows.Forms.Label
    Friend WithEvents MilliAmpsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Raw1Label As System.Windows.Forms.Label
    Friend WithEvents MilliAmpsLabel As System.Windows.Forms.Label
    Friend WithEvents CorrLabel As System.Windows.Forms.Label
    Friend WithEvents CorrModeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents DepthButton As System.Windows.Forms.Button
    Friend WithEvents MarkWindowOpenLabel As System.Windows.Forms.Label
    Friend WithEvents TenAlarmBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents SurfaceShutdownLabel As System.Windows.Forms.Label
    Friend WithEvents ShowValidMarksLabel As System.Windows.Forms.Label
    Friend WithEvents MCorrLabel As System.Windows.Forms.Label
    Friend WithEvents UnitButton As System.Windows.Forms.Button
    Friend WithEvents TensionSDLabel As System.Windows.Forms.Label
    Friend WithEvents BattDischargeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DiffTensionSDLabel As System.Windows.Forms.Label
    Friend WithEvents SurfaceAlarmLabel As System.Windows.Forms.Label
    Friend WithEvents MaxDepthAlarmLabel As System.Windows.Forms.Label
    Friend WithEvents MCorrTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MarkerLabel As System.Windows.Forms.Label
    Friend WithEvents SDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ETATextBox As System.Windows.Forms.TextBox
    Friend WithEvents ETALabel As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents SimOnTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents LowVoltageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AlarmOffButton As System.Windows.Forms.Button
    Friend WithEvents VoltsLabel As System.Windows.Forms.Label
    Friend WithEvents VoltsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TensionAlarmLabel As System.Windows.Forms.Label
    Friend WithEvents TensionBox As System.Windows.Forms.TextBox
    Friend WithEvents DiffTensionLabel As System.Windows.Forms.Label
    Friend WithEvents DepAlarmTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TenAlarmTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MaxDepthAlarmTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This field has the same name as the inherited Form.HelpButton property, so inside this class
    ''' HelpButton refers to the Button, not to the form's title-bar help setting.
    ''' </summary>
    Friend WithEvents HelpButton As System.Windows.Forms.Button
End Class
