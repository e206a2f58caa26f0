' Lets the user choose the head type (3K, 5K or other) and passes that choice to shared settings
' and to the serial device behind oCP. Each radio-button handler sets the shared Head3K, Head5K
' and HeadOther flags. It sends a one-character command with a carriage return, drains the reply,
' then sets SheaveFactor and WheelSize. The 3K and 5K handlers copy the line-size choice between
' the SetLineSize and SetLineSize3K forms and open the matching dialog. The other-head handler
' instead reads tension and sheave values back from the device. The shared flags ProgramStart and
' TimeDrive keep handlers idle while settings are changed in code or the port is busy.
#Region " Imports "

Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Text

#End Region

Public Class HeadForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Holds the one-character command for the device.
    ''' </summary>
    Dim WritePort As String
    ''' <summary>
    ''' Last reply from GetParameters, where "-1" means no value was read.
    ''' </summary>
    Dim Parameter As String = ""
    ''' <summary>
    ''' Attempt counter and its limit for each parameter read.
    ''' </summary>
    Dim Retry As Integer = 0
    Dim RETRYDEFINE As Integer = 6

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so the body acts only when this button has
    ''' just become checked.
    ''' </summary>
    Private Sub Head3KRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Head3KRadioButton.CheckedChanged

        If Not ProgramStart Then
            If Head3KRadioButton.Checked Then
                Head3K = True
                Head5K = False
                HeadOther = False
                'send command to CSM to change depth
                If Not TimeDrive Then
                    ' TimeDrive marks the port as in use; if it is already set, the command is
                    ' skipped, but the head flags and sizes below still change.
                    TimeDrive = True
                    ' Clearing before the write means the drain below sees only bytes that arrived
                    ' after this command.
                    oCP.ClearBothBuffers()
                    WritePort = "["
                    Dim ByteArray() As Byte
                    Dim ASCIIEncoding As New System.Text.ASCIIEncoding
                    ByteArray = ASCIIEncoding.GetBytes(WritePort & vbCr)
                    Try
                        oCP.WriteToPort(ByteArray)
                    Catch excpt1 As Exception
                        MessageBox.Show("Unable To Send [ To Comm Port!")
                    End Try
                    Try
                        ' Reads one byte at a time until Read returns -1, throwing the reply away;
                        ' any exception just ends the drain.
                        Do Until oCP.Read(1) = -1
                        Loop
                    Catch excpt2 As Exception
                    End Try
                    oCP.ClearBothBuffers()
                    TimeDrive = False
                End If

                ' ProgramStart stays True while radio buttons are set in code, so this form's
                ' handlers, which test it, do nothing; it is cleared again before the dialog
                ' opens.
                ProgramStart = True
                ' Copies the 5K form's line size to the 3K form. Each size sets a SheaveFactor,
                ' and a WheelSize chosen by whether DepthUnits is "F" or anything else.
                If SetLineSize.Button7_32.Checked = True Then
                    SetLineSize3K.Button7_32.Checked = True
                    SheaveFactor = "1.38"
                    If DepthUnits = "F" Then
                        WheelSize = "2.017"
                    Else
                        WheelSize = ".6148"
                    End If
                ElseIf SetLineSize.Button9_32.Checked = True Then
                    SetLineSize3K.Button9_32.Checked = True
                    SheaveFactor = "1.08"
                    If DepthUnits = "F" Then
                        WheelSize = "2.025"
                    Else
                        WheelSize = ".6172"
                    End If
                ElseIf SetLineSize.Button5_16.Checked = True Then
                    SetLineSize3K.Button5_16.Checked = True
                    SheaveFactor = "1.00"
                    If DepthUnits = "F" Then
                        WheelSize = "2.028"
                    Else
                        WheelSize = ".6181"
                    End If
                ElseIf SetLineSize.Button3_8.Checked = True Then
                    SetLineSize3K.Button3_8.Checked = True
                    SheaveFactor = "0.85"
                    If DepthUnits = "F" Then
                        WheelSize = "2.036"
                    Else
                        WheelSize = ".6206"
                    End If
                ElseIf SetLineSize.Button7_16.Checked = True Then
                    ' A 7/16 choice on the 5K form maps to 1/4 on the 3K form; the 5K handler maps
                    ' 1/4 back to 7/16.
                    SetLineSize3K.Button1_4.Checked = True
                    SheaveFactor = "1.22"
                    If DepthUnits = "F" Then
                        WheelSize = "2.021"
                    Else
                        WheelSize = ".6160"
                    End If
                Else
                    ' With no size checked, the 7/32 values are used as the default.
                    SetLineSize3K.Button7_32.Checked = True
                    SheaveFactor = "1.38"
                    If DepthUnits = "F" Then
                        WheelSize = "2.017"
                    Else
                        WheelSize = ".6148"
                    End If
                End If
                ProgramStart = False
                SetLineSize3K.ShowDialog()
            End If
        End If

    End Sub

    Private Sub Head5KRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Head5KRadioButton.CheckedChanged

        If Not ProgramStart Then
            If Head5KRadioButton.Checked Then
                Head5K = True
                Head3K = False
                HeadOther = False
                'send command to CSM to change depth
                If Not TimeDrive Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    WritePort = "]"
                    Dim ByteArray() As Byte
                    Dim ASCIIEncoding As New System.Text.ASCIIEncoding
                    ByteArray = ASCIIEncoding.GetBytes(WritePort & vbCr)
                    Try
                        oCP.WriteToPort(ByteArray)
                    Catch excpt1 As Exception
                        MessageBox.Show("Unable To Send ] To Comm Port!")
                    End Try
                    Try
                        Do Until oCP.Read(1) = -1
                        Loop
                    Catch excpt2 As Exception
                    End Try
                    oCP.ClearBothBuffers()
                    TimeDrive = False

                End If

                ProgramStart = True
                ' For the 5K head the wheel size depends only on DepthUnits; only SheaveFactor
                ' varies with line size.
                If DepthUnits = "F" Then
                    WheelSize = "2.0000"
                Else
                    WheelSize = ".6096"
                End If

                If SetLineSize3K.Button7_32.Checked = True Then
                    SetLineSize.Button7_32.Checked = True
                    SheaveFactor = "1.88"
                ElseIf SetLineSize3K.Button9_32.Checked = True Then
                    SetLineSize.Button9_32.Checked = True
                    SheaveFactor = "1.48"
                ElseIf SetLineSize3K.Button5_16.Checked = True Then
                    SetLineSize.Button5_16.Checked = True
                    SheaveFactor = "1.42"
                ElseIf SetLineSize3K.Button3_8.Checked = True Then
                    SetLineSize.Button3_8.Checked = True
                    SheaveFactor = "1.28"
                ElseIf SetLineSize3K.Button1_4.Checked = True Then
                    SetLineSize.Button7_16.Checked = True
                    SheaveFactor = "1.10"
                Else
                    SetLineSize.Button7_32.Checked = True
                    SheaveFactor = "1.88"
                End If
                ProgramStart = False
                SetLineSize.ShowDialog()
            End If
        End If

    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click

        Me.Close()

    End Sub

    Private Sub ButtonOther_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOther.CheckedChanged

        If Not ProgramStart Then
            ' WheelSize is reset every time this handler fires, including on uncheck, before the
            ' checked state is tested.
            If DepthUnits = "F" Then
                WheelSize = "2.0000"
            Else
                WheelSize = ".6096"
            End If
            ' The checked state is read through HeadMenu rather than through Me.
            If HeadMenu.ButtonOther.Checked Then
                LineOther = True
                HeadOther = True
                Head3K = False
                Head5K = False
                'send command to CSM to change depth
                If Not TimeDrive Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    WritePort = "}"
                    Dim ByteArray() As Byte
                    Dim ASCIIEncoding As New System.Text.ASCIIEncoding
                    ByteArray = ASCIIEncoding.GetBytes(WritePort & vbCr)
                    Try
                        oCP.WriteToPort(ByteArray)
                    Catch excpt1 As Exception
                        MessageBox.Show("Unable To Send } To Comm Port!")
                    End Try
                    Try
                        Do Until oCP.Read(1) = -1
                        Loop
                    Catch excpt2 As Exception
                    End Try
                    oCP.ClearBothBuffers()
                    ' Each of the three reads tries up to RETRYDEFINE times and stops at the first
                    ' reply other than "-1". If every attempt fails, the old value and label are
                    ' left unchanged.
                    Retry = 0
                    Do
                        Parameter = GetParameters("CC", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                ' For "K" units the reply is scaled and rounded. For example,
                                ' "1000" gives 453.5924, which rounds to 454, and Str returns "
                                ' 454" with a leading space.
                                TensionAlarm = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionAlarm = Parameter
                            End If
                            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                        End If
                        Retry += 1
                    Loop Until ((Retry = RETRYDEFINE) Or (Parameter <> "-1"))
                    Retry = 0
                    Do
                        Parameter = GetParameters("CP", 5)
                        If Parameter <> "-1" Then
                            If TensionUnits = "K" Then
                                TensionSD = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionSD = Parameter
                            End If
                            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                        End If
                        Retry += 1
                    Loop Until ((Retry = RETRYDEFINE) Or (Parameter <> "-1"))
                    Retry = 0
                    Do
                        Parameter = GetParameters("CA", 4)
                        If Parameter <> "-1" Then
                            ' The device's reply replaces the SheaveFactor as received, with no
                            ' conversion.
                            SheaveFactor = Parameter
                        End If
                        Retry += 1
                    Loop Until ((Retry = RETRYDEFINE) Or (Parameter <> "-1"))
                    ' TimeDrive is cleared only after all three reads, so the port stays marked
                    ' busy throughout them.
                    TimeDrive = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Load does nothing; all work happens in the change handlers.
    ''' </summary>
    Private Sub HeadForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
