' Holds the program-wide shared state as public module fields. These are the serial-port settings
' with two Rs232 port objects, integer file handles with default log file paths, and measurement
' and setting values kept as text. It also holds single instances of every form and nine-entry
' lookup tables indexed by line size. All of it is set up when the module first initializes, so
' any code that reads or writes these fields shares the same values.
Option Strict Off
Option Explicit On
Partial Public Module MainModule

    Public UNITS As String
    Public LastLogTension As String
    Public HiTension As String
    Public ToolDirection As String

    Public RealDepth As String
    Public DstringRead As String
    Public MarkCCLstringRead As String

    Public HDRevLevel As String
    Public ARevLevel As String

    ''' <summary>
    ''' One integer handle for each file target named in this module: main log, D log, CCL log, MMK
    ''' log, DAT file and mirror log.
    ''' </summary>
    Public FileHandle As Integer
    Public DFileHandle As Integer
    Public CCLFileHandle As Integer
    Public MMKFileHandle As Integer
    Public DATFileHandle As Integer
    Public MirrorLogFileHandle As Integer


    Public TimeDrive As Boolean
    Public ProgramStart As Boolean

    Public MirrorLogFileName As String



    Public Offset As String
    Public ActualStretch As String
    Public CalculatedStretch As String
    Public MarkCorrection As String
    Public TensionNull As String

    Public UpdateData As Boolean



    ''' <summary>
    ''' Integer disk figures that sit next to the Double DiskSize and FreeSpace totals below.
    ''' </summary>
    Public Bytes As Integer
    Public Sectors As Integer
    Public freeClusters As Integer
    Public totalClusters As Integer
    Public retValue As Integer

    Public DiskSize As Double
    Public FreeSpace As Double



    Public WriteBuffer As Byte()

    Public intCommPort As Integer
    Public intBaud As Integer
    Public intData As Integer
    ''' <summary>
    ''' Stop bits and parity are held in the Rs232 enum types here, while intStop and SelParity hold
    ''' the same settings as a plain number and as text.
    ''' </summary>
    Public bytStop As Rs232.DataStopBit
    Public bytParity As Rs232.DataParity
    Public intStop As Integer
    Public SelParity As String


    ''' <summary>
    ''' Two separate Rs232 instances are created at module initialization, so each one can hold its
    ''' own port and settings.
    ''' </summary>
    Public oCP As Rs232 = New Rs232
    Public mCP As Rs232 = New Rs232

    ''' <summary>
    ''' Each form is created once, when the module initializes. Code that goes through these fields
    ''' always reaches the same instance, so any values left on a form are still there the next time
    ''' it is shown.
    ''' </summary>
    Public GetInput As InputDataForm = New InputDataForm
    Public SetLineSize As LineSizeForm = New LineSizeForm
    Public SetLineSize3K As LineSizeForm3K = New LineSizeForm3K
    Public CalibrateTension As CalTensionForm = New CalTensionForm
    Public SetMMD As MMDForm = New MMDForm
    Public SetupMenu As SetupButtonsForm = New SetupButtonsForm
    Public SetAlarms As AlarmButtons = New AlarmButtons
    Public MainMenu As MenuForm = New MenuForm
    Public CommMenu As CommForm = New CommForm
    Public SetUnits As unitsform = New unitsform
    Public SetTensionScale As ScaleForm = New ScaleForm
    Public TensionSettings As TensionButtonForm = New TensionButtonForm
    Public AutoCorrSettings As DepthCorrForm = New DepthCorrForm
    Public Respond As ResponseForm = New ResponseForm
    Public Summary As SummaryForm = New SummaryForm
    Public MarkTable As MarkTableForm = New MarkTableForm
    Public AlarmVolume As VolumeForm = New VolumeForm
    Public EncoderStatus As EncoderStatusForm = New EncoderStatusForm
    Public CCLTable As CCLTableForm = New CCLTableForm
    Public StretchParams As StretchParamsForm = New StretchParamsForm
    Public DepthMenu As DepthForm = New DepthForm
    Public RawEncoder As RawEncoderForm = New RawEncoderForm
    Public AboutMenu As AboutForm = New AboutForm
    Public HelpMenu As HelpForm = New HelpForm
    Public MarkRatio As MarkRatioForm = New MarkRatioForm
    Public TensionOutput As TensionOutputForm = New TensionOutputForm
    Public HeadMenu As HeadForm = New HeadForm
    Public ProfileTable As ProfileTableForm = New ProfileTableForm
    Public DriveSpace As DriveSpaceForm = New DriveSpaceForm
    Public UnitMenu As UnitForm = New UnitForm
    Public MFGMenu As MFGForm = New MFGForm

    ''' <summary>
    ''' Both status fields start as a single space, so MarkStatus and LastMarkStatus compare equal
    ''' until one of them is changed.
    ''' </summary>
    Public MarkStatus As String = " "
    Public LastMarkStatus As String = " "
    Public CommandStatus As String = " "

    Public SimSpeedIncrement As Double = 2.5

    ''' <summary>
    ''' Default paths sit at the root of drive C; the mirror log has no default and must be assigned
    ''' before use.
    ''' </summary>
    Public LogFileName As String = "C:\HOISLOG5.TXT"
    Public DLogFileName As String = "C:\DLOG5.TXT"
    Public CCLLogFileName As String = "C:\CCLLOG5.TXT"
    Public MMKLogFileName As String = "C:\MMKLOG5.TXT"
    Public DATFileName As String = "C:\HOISTMAN.DAT"

    Public LogCounter As Double = 1
    Public MilliAmpsValue As Double = 0
    Public VoltsAverage As Double = 0
    Public CCLWindow As String = "1"

    ''' <summary>
    ''' VB sizes arrays by upper bound, so this holds four flags, indexes 0 through 3.
    ''' </summary>
    Public mComs(3) As Boolean

    Public Response As Boolean = False
    Public Com2PortOpen As Boolean = False 'Flag set when opened
    Public SliderValue As String = ""
    Public AlarmSliderValue As String = ""
    Public InTimer1Tick As Boolean = False
    Public InTimer2Tick As Boolean = False
    Public InAxSlider1 As Boolean = False
    Public InTimer3Tick As Boolean = False

    Public FirstTime As Boolean = True 'flag used for starting comm

    ''' <summary>
    ''' These seven arrays are parallel, nine entries each, and one index selects a single line size
    ''' across all of them. For example, index 5 gives weight 326, stretch coefficient 0.80, alarm
    ''' 2400, SD 3000, volume 8.96, factor 1.02 and deep-groove factor 2.14. Values are strings and
    ''' must be converted before any arithmetic.
    ''' </summary>
    Public LineWeightArray() As String = {"91", "120", "185", "253", "318", "326", "435", "284", "442"}
    Public StretchCoefArray() As String = {"1.80", "1.50", "1.30", "1.00", "0.85", "0.80", "0.60", "1.10", "0.60"}
    Public TenAlarmArray() As String = {"1500", "2400", "2400", "2400", "2400", "2400", "2400", "2400", "2400"}
    Public TenSDArray() As String = {"2000", "3000", "3000", "3000", "3000", "3000", "3500", "3000", "3500"}
    Public LineVolumeArray() As String = {"1.95", "3.23", "3.98", "5.74", "7.81", "8.96", "9.17", "6.71", "9.56"}
    Public LineFacArray() As String = {"1.88", "1.48", "1.42", "1.28", "1.10", "1.02", "1.00", "1.19", "1.00"}
    Public LineFacDeepGrooveArray() As String = {"1.00", "1.00", "1.00", "1.00", "1.00", "2.14", "2.08", "1.00", "2.00"}

End Module
