' Gives the operator a panel of tension settings: each button opens a dialog, checks what was
' entered, and pushes the result to the main screen, the hoist computer over the serial port, the
' log files or the settings file. The scale button relabels the scale dialog for pounds or
' kilograms, reads back the checked options, resizes the main screen's bar slider, alarm bar and
' analog meter, and rewrites the data file. The factor and fullscale buttons share one pattern:
' check the range, store the value, send a letter command with the value and a carriage return,
' then append the change to both logs. TimeDrive is set around each port exchange here and checked
' first, so a send is skipped while it is already held.
Option Strict On
Option Explicit On 
Imports Microsoft.VisualBasic
Imports System.Data.DataSet
Imports System.Data.SqlClient
Imports System.Math
''' <summary>
''' The handlers keep no state of their own beyond the port text; they read and write shared program
''' values (TensionUnits, TimeDrive, oCP, log handles) and the default instances of other forms.
''' </summary>
Public Class TensionButtonForm

    Dim ReadPort As String
    ''' <summary>
    ''' Holds the command text last composed for the port; each sending handler overwrites it before
    ''' encoding, so no value carries over between clicks.
    ''' </summary>
    Dim WritePort As String

    Private Sub TenCalButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TenCalButton.Click
        CalibrateTension.ShowDialog()
    End Sub


    Private Sub TenScaleButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TenScaleButton.Click
        ' In kilograms each choice is relabelled to half its pound range. For example, 0-5000 lb
        ' shows 0-2500 and the 0-1000 meter button shows 0-500.
        If TensionUnits = "P" Then
            SetTensionScale.FeetMetersBox.Text = "POUNDS"
            SetTensionScale.BarScale0_5000.Text = "0-5000"
            SetTensionScale.BarScale0_10000.Text = "0-10000"
            SetTensionScale.BarScale0_2000.Text = "0-2000"
            SetTensionScale.BarScale0_20000.Text = "0-20000"
            SetTensionScale.AnalogButton0_1000.Text = "0-1000"
            SetTensionScale.AnalogButton0_500.Text = "0-500"
        Else
            SetTensionScale.FeetMetersBox.Text = "KILOGRAMS"
            SetTensionScale.BarScale0_5000.Text = "0-2500"
            SetTensionScale.BarScale0_10000.Text = "0-5000"
            SetTensionScale.BarScale0_2000.Text = "0-1000"
            SetTensionScale.BarScale0_20000.Text = "0-10000"
            SetTensionScale.AnalogButton0_1000.Text = "0-500"
            SetTensionScale.AnalogButton0_500.Text = "0-250"
        End If
        ' ShowDialog blocks until the scale dialog closes, so the Checked states read below are
        ' the operator's final choices.
        SetTensionScale.ShowDialog()
        'update Axslider
        If TensionUnits = "P" Then
        ' In pounds the slider maximum, its tick end and the alarm bar maximum all equal the
        ' chosen range.
        If SetTensionScale.BarScale0_5000.Checked Then
            MainMenu.AxSlider.TicMaxNumber = 5
            MainMenu.AxSlider.TicLineNum = 10
            MainMenu.AxSlider.Max = 5000
            MainMenu.TenAlarmBar.Maximum = 5000
            MainMenu.AxSlider.TicEnd = 5000
        ElseIf SetTensionScale.BarScale0_10000.Checked Then
            MainMenu.AxSlider.TicMaxNumber = 10
            MainMenu.AxSlider.TicLineNum = 20
            MainMenu.AxSlider.Max = 10000
            MainMenu.TenAlarmBar.Maximum = 10000
            MainMenu.AxSlider.TicEnd = 10000
        ElseIf SetTensionScale.BarScale0_2000.Checked Then
            MainMenu.AxSlider.TicMaxNumber = 2
            MainMenu.AxSlider.TicLineNum = 10
            MainMenu.AxSlider.Max = 2000
            MainMenu.TenAlarmBar.Maximum = 2000
            MainMenu.AxSlider.TicEnd = 2000
        Else
            MainMenu.AxSlider.TicMaxNumber = 20
            MainMenu.AxSlider.TicLineNum = 20
            MainMenu.AxSlider.Max = 20000
            MainMenu.TenAlarmBar.Maximum = 20000
            MainMenu.AxSlider.TicEnd = 20000
        End If
        Else
            ' Kilogram branches set Max to the halved range, e.g. the 0-5000 option gives a slider
            ' and alarm bar maximum of 2500.
            If SetTensionScale.BarScale0_5000.Checked Then
                MainMenu.AxSlider.TicMaxNumber = 5
                MainMenu.AxSlider.TicLineNum = 20
                MainMenu.AxSlider.Max = 2500
                MainMenu.TenAlarmBar.Maximum = 2500
                MainMenu.AxSlider.TicEnd = 5000
            ElseIf SetTensionScale.BarScale0_10000.Checked Then
                MainMenu.AxSlider.TicMaxNumber = 10
                MainMenu.AxSlider.TicLineNum = 20
                MainMenu.AxSlider.Max = 5000
                MainMenu.TenAlarmBar.Maximum = 5000
                MainMenu.AxSlider.TicEnd = 10000
            ElseIf SetTensionScale.BarScale0_2000.Checked Then
                MainMenu.AxSlider.TicMaxNumber = 1
                MainMenu.AxSlider.TicLineNum = 10
                MainMenu.AxSlider.Max = 1000
                MainMenu.TenAlarmBar.Maximum = 1000
                MainMenu.AxSlider.TicEnd = 1000
            Else
                MainMenu.AxSlider.TicMaxNumber = 10
                MainMenu.AxSlider.TicLineNum = 20
                MainMenu.AxSlider.Max = 10000
                MainMenu.TenAlarmBar.Maximum = 10000
                MainMenu.AxSlider.TicEnd = 10000
            End If
        End If
        ' Keeps the alarm bar within its new maximum: with TensionAlarm "6000" and a 5000 scale
        ' the bar shows 5000, and the stored alarm text is not changed. Val gives 0 for text that
        ' does not start with a number.
        If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
            MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
        Else
            MainMenu.TenAlarmBar.Value = CInt(Val(TensionAlarm))
        End If
        'update Axmeter
        If SetTensionScale.AnalogButton0_1000.Checked Then
            If TensionUnits = "P" Then
                MainMenu.AxMeter.TicMaxNumber = 1000
                MainMenu.AxMeter.TicMinNumber = -1000
                MainMenu.AxMeter.PanelMax = 1000
                MainMenu.AxMeter.PanelMin = -1000
            Else
                MainMenu.AxMeter.TicMaxNumber = 500
                MainMenu.AxMeter.TicMinNumber = -500
                MainMenu.AxMeter.PanelMax = 500
                MainMenu.AxMeter.PanelMin = -500
            End If
        Else
            If TensionUnits = "P" Then
                MainMenu.AxMeter.TicMaxNumber = 500
                MainMenu.AxMeter.TicMinNumber = -500
                MainMenu.AxMeter.PanelMax = 500
                MainMenu.AxMeter.PanelMin = -500
            Else
                MainMenu.AxMeter.TicMaxNumber = 250
                MainMenu.AxMeter.TicMinNumber = -250
                MainMenu.AxMeter.PanelMax = 250
                MainMenu.AxMeter.PanelMin = -250
            End If
        End If
        'save settings
        Try
            ' Output mode replaces the file's contents, and Write stores each value as a
            ' comma-separated field with strings in quotes, so the order of the six writes below
            ' is the file's layout.
            DATFileHandle = FreeFile()
            FileOpen(DATFileHandle, DATFileName, OpenMode.Output)
            ' Stores the pound-range label even in kilograms, so the first field is always 2000,
            ' 5000, 10000 or 20000.
            If SetTensionScale.BarScale0_2000.Checked Then
                Write(DATFileHandle, "2000")
            ElseIf SetTensionScale.BarScale0_5000.Checked Then
                Write(DATFileHandle, "5000")
            ElseIf SetTensionScale.BarScale0_10000.Checked Then
                Write(DATFileHandle, "10000")
            Else
                Write(DATFileHandle, "20000")
            End If
            If SetTensionScale.AnalogButton0_500.Checked Then
                Write(DATFileHandle, "500")
            Else
                Write(DATFileHandle, "1000")
            End If
            If SetTensionScale.IncrementalButton.Checked Then
                Write(DATFileHandle, "Incremental")
            Else
                Write(DATFileHandle, "Differential")
            End If
            ' Str puts a leading space before non-negative numbers; Trim removes it before
            ' writing.
            Write(DATFileHandle, Str(AlarmVolume.AxSlider2.Value).Trim)
            Write(DATFileHandle, Str(MainMenu.AxSlider1.Value).Trim)
            Write(DATFileHandle, FixedWellMarkerDepth)
        Catch
            ' A failure at any write skips the remaining fields; Finally still closes the handle.
            MsgBox("Error Creating Hoistman Data File")
        Finally
            FileClose(DATFileHandle)
        End Try

    End Sub

    Private Sub SheaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SheaveButton.Click
        Dim Note As String = ""
        ' The dialog shows the current factor so the operator can compare it with the new one.
        GetInput.PreviousValue.Text = SheaveFactor
        GetInput.NewLabel.Text = "Set Sheave (LC Angle) Factor (0-3)"
        GetInput.Note.Text = "Line Size Must Be Set As: OTHER"
        GetInput.ShowDialog()
        ' UpdateData is tested after the dialog closes; when it is False nothing is changed, sent
        ' or logged.
        If UpdateData = True Then
            If LineOther = True Then
                ' Val reads only the leading number, so "2.5x" counts as 2.5 and non-numeric text
                ' as 0, which passes the 0-3 check. The range is inclusive at both ends.
                If Val(GetInput.NewValue.Text) >= 0 And Val(GetInput.NewValue.Text) <= 3 Then
                    ' The factor is stored before the send, so it is kept and logged even when the
                    ' port write fails or TimeDrive causes the send to be skipped.
                    SheaveFactor = GetInput.NewValue.Text
                    ' Send change to Hoist computer
                    If TimeDrive = False Then
                        TimeDrive = True
                        ' Clearing both buffers makes the exchange start from empty buffers.
                        oCP.ClearBothBuffers()
                        ' A factor of " 1.5" becomes "L1.5", sent as those ASCII bytes followed by
                        ' a carriage return.
                        WritePort = "L" & (SheaveFactor).Trim
                        Dim AE As New System.Text.ASCIIEncoding
                        Dim buffer() As Byte = AE.GetBytes(WritePort & vbCr)
                        Try
                            oCP.WriteToPort(buffer) ' Write data using ByVal method
                        Catch exp As Exception
                            MessageBox.Show("Unable To Send L To Comm Port!")
                        End Try
                        TimeDrive = False
                    End If
                    Note = "Set Sheave Factor Shallow Wheel Command From Hoistman"

                    Try
                        ' Each log write has its own Try, so a failure on the main log still lets
                        ' the mirror log be written. A line reads as the time, the value and the
                        ' note, separated by spaces.
                        PrintLine(FileHandle, TimeString & " " & SheaveFactor & " " & Note)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactor & " " & Note)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
                End If
            Else
                MessageBox.Show("Line Size Must Be Set To: OTHER!", "                 ERROR!")
            End If
        End If
    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Close()
    End Sub

    Private Sub TensionButtonForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub TensionOutputButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TensionOutputButton.Click
        Dim Note As String = ""
        GetInput.PreviousValue.Text = TensionOutFullscale
        GetInput.NewLabel.Text = "Tension Out Fullscale(1K-40K)"
        GetInput.ShowDialog()
        If UpdateData = True Then
            ' Accepts 1000 through 40000 inclusive; "500" is rejected and the stored fullscale
            ' stays as it was.
            If Val(GetInput.NewValue.Text) >= 1000 And Val(GetInput.NewValue.Text) <= 40000 Then
                TensionOutFullscale = GetInput.NewValue.Text
                ' Send change to Hoist computer
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    ' A fullscale of "20000" is sent as "w20000" followed by a carriage return.
                    WritePort = "w" & (TensionOutFullscale).Trim
                    Dim AE As New System.Text.ASCIIEncoding
                    Dim buffer() As Byte = AE.GetBytes(WritePort & vbCr)
                    Try
                        oCP.WriteToPort(buffer) ' Write data using ByVal method
                    Catch exp As Exception
                        MessageBox.Show("Unable To Send w To Comm Port!")
                    End Try
                    TimeDrive = False
                End If
                Note = "Set Tension Out Fullscale Command From Hoistman"

                Try
                    PrintLine(FileHandle, TimeString & " " & TensionOutFullscale & " " & Note)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & TensionOutFullscale & " " & Note)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
            Else
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If

    End Sub

    Private Sub TensionNullButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TensionNullButton.Click
        ' Send change to Hoist computer
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()
            ' "C?" asks the hoist computer for a reply rather than setting a value.
            WritePort = "C?"
            Dim AE As New System.Text.ASCIIEncoding
            Dim buffer() As Byte = AE.GetBytes(WritePort & vbCr)
            Try
                oCP.WriteToPort(buffer) ' Write data using ByVal method
            Catch exp As Exception
                MessageBox.Show("Unable To Send ? To Comm Port!")
            End Try
            Try
                ' Read errors are discarded, so TensionNull takes whatever InputStreamString
                ' holds, which may be empty or partial.
                oCP.Read(7)
            Catch exp As Exception
            End Try
            TensionNull = oCP.InputStreamString
            ' The buffers are cleared again after the reply is copied, so later exchanges start
            ' empty.
            oCP.ClearBothBuffers()
            RawEncoder.Note1.Text = "Tension Null Offset"
            RawEncoder.RawEncoderTextBox.Text = TensionNull
            RawEncoder.ShowDialog()
            TimeDrive = False
        End If
    End Sub

    Private Sub SheaveHiButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SheaveHiButton.Click
        Dim Note As String = ""
        ' Same flow as the sheave button, but for the deep-groove factor and with the "u" command.
        GetInput.PreviousValue.Text = SheaveFactorDeepGroove
        GetInput.NewLabel.Text = "Set Hi Tension Factor (0-3)"
        GetInput.Note.Text = "Line Size Must Be Set As: OTHER"
        GetInput.ShowDialog()
        If UpdateData = True Then
            If LineOther = True Then
                ' Subject to the same Val behaviour and inclusive 0-3 range as the sheave factor
                ' check.
                If Val(GetInput.NewValue.Text) >= 0 And Val(GetInput.NewValue.Text) <= 3 Then
                    SheaveFactorDeepGroove = GetInput.NewValue.Text
                    ' Send change to Hoist computer
                    If TimeDrive = False Then
                        TimeDrive = True
                        oCP.ClearBothBuffers()
                        WritePort = "u" & (SheaveFactorDeepGroove).Trim
                        Dim AE As New System.Text.ASCIIEncoding
                        Dim buffer() As Byte = AE.GetBytes(WritePort & vbCr)
                        Try
                            oCP.WriteToPort(buffer) ' Write data using ByVal method
                        Catch exp As Exception
                            MessageBox.Show("Unable To Send u To Comm Port!")
                        End Try
                        TimeDrive = False
                    End If
                    Note = "Set Hi Tension Wheel Factor Command From Hoistman"

                    Try
                        PrintLine(FileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & Note)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & Note)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
                End If
            Else
                MessageBox.Show("Line Size Must Be Set To: OTHER!", "                 ERROR!")
            End If
        End If

    End Sub
End Class
