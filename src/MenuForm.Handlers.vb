' Handles the operator form's buttons, timers and gain slider, talking to the meter through the
' port objects oCP and mCP. Buttons open modal settings dialogs, the gain slider sends a padded
' gain command and saves the settings file, Timer2 polls a 10-character mark/CCL reading and
' records CCL depths, and Timer3 sends alarm on and off commands as the alarm state changes. The
' slider and timer handlers share the flags InTimer1Tick, InTimer2Tick, InTimer3Tick and
' InAxSlider1, and each one skips its whole body while another is set. Button writes to oCP and
' Timer2's poll both check TimeDrive. Exit writes closing lines to every log, closes the ports,
' rewrites the data file and ends the process.
Option Strict Off
Option Explicit On

Imports AxcstSlider.AxSlider
Imports System.Math
Imports System.Net.Sockets
Imports System.Timers
Imports System.Threading
Imports System.Text

Partial Public Class MenuForm
    Inherits System.Windows.Forms.Form

    ' GUI Control Objects

   
    Private Sub LineSpeedLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineSpeedLabel.Click
    End Sub
    Private Sub AxSlider_ResizeEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxSlider.ResizeEvent
    End Sub
    ''' <summary>
    ''' This handler has no Handles clause, so no Handles clause attaches it to an event; the same
    ''' holds for the other empty menu and check handlers below that lack one.
    ''' </summary>
    Private Sub DepthLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub SetTensionScales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub DiffIncLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiffIncLabel.Click
    End Sub
    Private Sub LineSizeMenu_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TensionCalMenu_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub AxMeter_ResizeEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxMeter.ResizeEvent
    End Sub
    Private Sub MenuForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only Timer1 and Timer3 are started on load; Timer2 is not enabled here.
        Timer1.Enabled = True
        Timer3.Enabled = True
    End Sub

    Private Sub LastMarkLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastMarkLabel.Click
    End Sub
    Private Sub MarkSpacingLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkSpacingLabel.Click
    End Sub
    Private Sub MarkSpacingBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkSpacingBox.TextChanged
    End Sub
    Private Sub LastMarkBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastMarkBox.TextChanged
    End Sub
    Private Sub TensionAlarmMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub DepthCorrMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub CorrectToMarkMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub DualEncoderMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub SetupMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub FileMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TensionUnitsLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TensionUnitsLabel.Click
    End Sub
    Private Sub CCLCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub MMDCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub CCLDepthBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CCLDepthBox.TextChanged
    End Sub
    Private Sub GainLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GainLabel.Click
    End Sub
    Private Sub Min_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Min.Click
    End Sub
    Private Sub CCLDepthLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CCLDepthLabel.Click
    End Sub
    Private Sub CommPortMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub downarrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles downarrow.Click

    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        ' After the modal dialog closes, the shared Response flag decides the outcome: only True
        ' goes on with shutdown, and any other value leaves the form running untouched.
        Respond.ResponseLabel.Text = "Are You Sure That You Want To Quit?"
        Respond.ShowDialog()
        If Response = True Then
            Dim StrongRatio As String
            StrongRatio = "Strong Mark Ratio Before EXIT Command Issued"            'Save Strong/All Marks Before EXIT Button
            ' Each log write sits in its own Try, so a failure on one handle shows a message and
            ' moves on instead of skipping the rest of the shutdown. The same strong/all mark line
            ' goes to the Hoistman, mirror and MMK logs before any of them is closed.
            Try
                PrintLine(FileHandle, (TimeString & " Strong: " & StrongMarks & " All: " & AllMarks & " " & StrongRatio))
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            End Try
            Try
                PrintLine(MirrorLogFileHandle, (TimeString & " Strong: " & StrongMarks & " All: " & AllMarks & " " & StrongRatio))
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            End Try
            Try
                PrintLine(MMKFileHandle, (TimeString & " Strong: " & StrongMarks & " All: " & AllMarks & " " & StrongRatio))
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            End Try
            ' Footers are written and files closed in this order: D, mirror, Hoistman, CCL, MMK.
            ' Each Finally closes its handle even when the footer write fails, so every log file
            ' is released before the process ends.
            Try
                PrintLine(DFileHandle, vbCrLf & "D Log Ends On: " & DateString & " At: " & TimeString)
            Catch
                MsgBox("Error Writing End Of D Log File")
            Finally
                FileClose(DFileHandle)
            End Try
            Try
                PrintLine(MirrorLogFileHandle, vbCrLf & "Hoistman Log Ends On: " & DateString & " At: " & TimeString)
            Catch
                MsgBox("Error Writing End Of Hoistman Log File")
            Finally
                FileClose(MirrorLogFileHandle)
            End Try
            Try
                PrintLine(FileHandle, vbCrLf & "Hoistman Log Ends On: " & DateString & " At: " & TimeString)
            Catch
                MsgBox("Error Writing End Of Hoistman Log File")
            Finally
                FileClose(FileHandle)
            End Try
            Try
                PrintLine(CCLFileHandle, vbCrLf & "CCL Log Ends On: " & DateString & " At: " & TimeString)
            Catch
                MsgBox("Error Opening CCL Log File")
            Finally
                FileClose(CCLFileHandle)
            End Try
            Try
                PrintLine(MMKFileHandle, vbCrLf & "MMK Log Ends On: " & DateString & " At: " & TimeString)
            Catch
                MsgBox("Error Opening MMK Log File")
            Finally
                FileClose(MMKFileHandle)
            End Try
            ' Both ports are closed in one Try, so if oCP.Close throws, mCP.Close is skipped and
            ' only the message is shown.
            Try
                oCP.Close()
                mCP.Close()
            Catch ex As Exception
                MsgBox("Error Closing COM Ports!")
            End Try
            Try
                ' FreeFile picks an unused file number, and OpenMode.Output truncates the data
                ' file, so it is rewritten in full. Write emits each value as a comma-separated
                ' field. There are six fields in the same order the gain slider handler uses: bar
                ' scale, analog scale, tension type, alarm volume, gain slider value and fixed
                ' well marker depth.
                DATFileHandle = FreeFile()
                FileOpen(DATFileHandle, DATFileName, OpenMode.Output)
                'Begin
                If SetTensionScale.BarScale0_2000.Checked Then
                    Write(DATFileHandle, "2000")                                            '0-20M
                ElseIf SetTensionScale.BarScale0_5000.Checked Then
                    Write(DATFileHandle, "5000")                                            '0-5M
                ElseIf SetTensionScale.BarScale0_10000.Checked Then
                    Write(DATFileHandle, "10000")                                           '0-10M
                Else
                    ' Any state where none of the three smaller bar scale buttons is checked saves
                    ' 20000.
                    Write(DATFileHandle, "20000")                                            '0-15M
                End If
                If SetTensionScale.AnalogButton0_500.Checked Then
                    Write(DATFileHandle, "500")                                                     'Analog Scale 0-500
                Else
                    Write(DATFileHandle, "1000")                                                    'Analog Scale 0-1000
                End If
                If SetTensionScale.IncrementalButton.Checked Then
                    Write(DATFileHandle, "Incremental")                                             'Tension Type Increment
                Else
                    Write(DATFileHandle, "Differential")                                           'Tension Type Differential
                End If
                Write(DATFileHandle, Str(AlarmVolume.AxSlider2.Value).Trim)                      'Alarm Volume Value
                Write(DATFileHandle, Str(MainMenu.AxSlider1.Value).Trim)                         'Gain Slider Value
                Write(DATFileHandle, FixedWellMarkerDepth)                                      'Fixed Well Marker Depth (Defaults to 0.0'

            Catch
                MsgBox("Error Creating Hoistman Data File")
            Finally
                ' Closing in Finally releases the data file even after a write error. This matters
                ' because the End statement that follows terminates the whole application at once,
                ' and no form closing events run.
                FileClose(DATFileHandle)
            End Try
            End                        'Kill The Hoistman & All Forms
        End If
    End Sub
    Private Sub DepthButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DepthButton.Click
        ' The settings buttons each open their form with ShowDialog, so this form waits until that
        ' dialog closes.
        DepthMenu.ShowDialog()
    End Sub
    Private Sub AlarmButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmButton.Click
        SetAlarms.ShowDialog()
    End Sub
    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton.Click
        HelpMenu.ShowDialog()
    End Sub
    Private Sub SetupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupButton.Click
        SetupMenu.ShowDialog()
    End Sub
    Private Sub CorrectToTenMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TensionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TensionButton.Click
        TensionSettings.ShowDialog()        'Post TensionSettings Form
    End Sub
    Private Sub DepthCorrButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DepthCorrButton.Click
        AutoCorrSettings.ShowDialog()
    End Sub
    Private Sub DepthLabel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DepthLabel.Click
    End Sub
    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        ' Stores the current numeric tension as the differential zero reference and sets the meter
        ' hand on MainMenu to zero; Val gives 0 when TENSION does not start with a number.
        DiffTenZero = Val(TENSION)
        MainMenu.AxMeter.HandValue = 0
    End Sub
    Private Sub AxSlider1_ResizeEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxSlider1.ResizeEvent
    End Sub
    Private Sub AxSlider1_Value_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxSlider1.Change
        ' The body runs only when no timer tick and no earlier slider change is in progress. A
        ' change that arrives while one is active is dropped rather than queued, so GainValue
        ' keeps the last value that got through.
        If InTimer1Tick = False And InTimer2Tick = False And InTimer3Tick = False Then
            InAxSlider1 = True
            Dim TempGainValue As Integer
            ' Scales the slider to a gain value: slider 2 gives 51 and slider 6 gives 153. Slider
            ' 10 gives 255, which the clamp below cuts to 253. CInt rounds halves to even, so
            ' slider 1 gives 25.5, which becomes 26.
            TempGainValue = CInt(AxSlider1.Value * 25.5)                                 'Get Gain Value Based On Slider Value
            If TempGainValue > 253 Then                                                   'Don't Let Gain Exceed 253
                TempGainValue = 253
            End If
            ' Nothing is sent or saved when rounding maps the new slider position to the same gain
            ' as before.
            If TempGainValue <> GainValue Then                                         'Send Out Gain Value Only If It Has Changed
                GainValue = TempGainValue
                SliderValue = Str(GainValue).Trim
                'Check To Ensure Correct Communication Mode Is On
                If MMD_CCLnot Then                                          'In MMD Mode
                    If Val(SliderValue) < 10 Then
                        WritePort = "m000" & SliderValue
                    ElseIf Val(SliderValue) < 100 Then
                        WritePort = "m00" & SliderValue
                    Else
                        WritePort = "m0" & SliderValue
                    End If
                Else                                                        'In CCL Mode
                    If Val(SliderValue) < 10 Then
                        WritePort = "c000" & SliderValue
                    ElseIf Val(SliderValue) < 100 Then
                        WritePort = "c00" & SliderValue
                    Else
                        WritePort = "c0" & SliderValue
                    End If
                End If
                ' The command goes out only while Com2PortOpen is set, but the data file below is
                ' saved either way. Both buffers are cleared before the write, and a carriage
                ' return ends the command.
                If Com2PortOpen = True Then      'Trap Writing When Com Closed
                    mCP.ClearBothBuffers()
                    ByteArray = Encoding.GetBytes(WritePort & vbCr)
                    Try
                        mCP.WriteToPort(ByteArray)                               'Send data to known port
                    Catch ex As Exception
                        MessageBox.Show("Unable To Write New Slider Value To Comm Port 4!")
                    End Try
                End If

                ' Rewrites the same six settings as the exit path, so the new gain slider value is
                ' saved as soon as the gain changes.
                Try
                    DATFileHandle = FreeFile()
                    FileOpen(DATFileHandle, DATFileName, OpenMode.Output)
                    'Begin
                    If SetTensionScale.BarScale0_2000.Checked Then
                        Write(DATFileHandle, "2000")                                        '0-20M
                    ElseIf SetTensionScale.BarScale0_5000.Checked Then
                        Write(DATFileHandle, "5000")                                        '0-5M
                    ElseIf SetTensionScale.BarScale0_10000.Checked Then
                        Write(DATFileHandle, "10000")                                       '0-10M
                    Else
                        Write(DATFileHandle, "20000")                                        '0-15M
                    End If
                    If SetTensionScale.AnalogButton0_500.Checked Then
                        Write(DATFileHandle, "500")                                                 'Analog Scale 0-500
                    Else
                        Write(DATFileHandle, "1000")                                                'Analog Scale 0-1000
                    End If
                    If SetTensionScale.IncrementalButton.Checked Then
                        Write(DATFileHandle, "Incremental")                                         'Tension Type Increment
                    Else
                        Write(DATFileHandle, "Differential")                                       'Tension Type Differential
                    End If
                    Write(DATFileHandle, Str(AlarmVolume.AxSlider2.Value).Trim)                  'Alarm Volume Value
                    Write(DATFileHandle, Str(MainMenu.AxSlider1.Value).Trim)                     'Gain Slider Value
                    Write(DATFileHandle, FixedWellMarkerDepth)                                  'Fixed Well Marker Depth (Defaults to 0.0'

                Catch
                    MsgBox("Error Creating Hoistman Data File")
                Finally
                    FileClose(DATFileHandle)
                End Try
            End If
            ' Released at the end of the guarded block so the timer handlers can run again.
            InAxSlider1 = False                 'No Longer In Slider Change
        End If
    End Sub
    Private Sub Max_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Max.Click
    End Sub
    Private Sub SDTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SDTextBox.TextChanged
    End Sub
  
    Private Sub ReleaseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReleaseButton.Click
        ' TimeDrive acts as a busy flag for oCP writes, so a click while it is set does nothing.
        ' It stays raised through the write and any error box, and Timer2 skips its poll during
        ' that time.
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()
            ' The release command is the single character r with no carriage return, unlike the
            ' commands sent on mCP.
            WritePort = "r"
            ByteArray = Encoding.GetBytes(WritePort)
            Try                                                         'Trap Unable To Write To Port Error
                oCP.WriteToPort(ByteArray)                               'Send data to known port
            Catch ex As Exception                                       'Unable To Write
                MessageBox.Show("Unable To Send r To Comm Port!")
            End Try
            TimeDrive = False
        End If
    End Sub
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Polls only when no other guarded handler is running, no button is sending (TimeDrive is
        ' False) and Com2PortOpen is set.
        If InTimer1Tick = False And InAxSlider1 = False And InTimer3Tick = False Then
            InTimer2Tick = True
            If TimeDrive = False Then                                           'Check For Ability To Write To Output Port
                If Com2PortOpen = True Then
                    mCP.ClearBothBuffers()
                    ' Asks the meter for a digital reading and expects exactly 10 characters back.
                    ' Any other count skips the rest of this tick, leaving the previous mark and
                    ' CCL values in place.
                    mCP.WriteStringToPort("d" & vbCr)       'Tell Hoistmeter To Send Digital Data
                    Dim MarkCCLBytesRead As Integer
                    MarkCCLBytesRead = mCP.Read(10)          'Read 10 Bytes
                    If MarkCCLBytesRead = 10 Then
                        'Extract The Data Into A User-Defined String
                        MarkCCLstringRead = mCP.InputStreamString

                        mCP.ClearBothBuffers()
                        ' Mid is 1-based, so characters 1 to 5 form the mark field and 6 to 10 the
                        ' CCL field. For example, 0123432767 gives mark 01234 and CCL 32767.
                        MarkValue = Mid(MarkCCLstringRead, 1, 5)        'First 5 Digits Is The Mark Value
                        CCLValue = Mid(MarkCCLstringRead, 6, 5)         'Next 5 Digits Is The CCL Value
                        '**********Update CCL Or MMD Value Depending On Mode************
                        If MMD_CCLnot = False Then
                            ' Readings strictly between 31767 and 32867 show zero. Any other
                            ' reading sets the hand to its offset from 32767 divided by 3276.7.
                            ' For example, 42767 gives 10000 / 3276.7, about 3.05, and 22767 gives
                            ' about -3.05.
                            If Val(CCLValue) < 32867 And Val(CCLValue) > 31767 Then 'Bipolar CCL Offset Value
                                MainMenu.AxMeter1.HandValue = 0
                            Else
                                MainMenu.AxMeter1.HandValue = ((Val(CCLValue) - 32767) / 3276.7)
                            End If 'End Of CCL Bipolar Logic
                            '******************CCL Spacing Logic*******************
                            If Val(CCLValue) > 49150 Or Val(CCLValue) < 16383 Then
                                'CCL VOltage Out Of Range ; Must Be Signal
                                CCLSpacing = (Format(Abs(Abs(Val(DEPTH)) - Abs(Val(CCLDepth))), ".00"))
                                ' A reading above 49150 or below 16383 counts as a CCL signal. The
                                ' spacing just computed is the gap between the magnitudes of the
                                ' current depth and the last recorded CCL depth, formatted to two
                                ' decimals. For example, depth 1234.5 and last CCL 1230 give 4.50.
                                Dim CCLWindowTrip As Double
                                ' CCLWindow is treated as feet and converted when depths are in
                                ' meters. A window of 10 becomes 3.048, so a spacing of 4.50
                                ' exceeds it and a new CCL is recorded.
                                If DepthUnits = "M" Then            'Meters
                                    CCLWindowTrip = Val(CCLWindow) * 0.3048
                                Else                                    'Feet
                                    CCLWindowTrip = Val(CCLWindow)
                                End If
                                If Val(CCLSpacing) > (CCLWindowTrip) Then               'New CCL Depth Must Be Logged, Appended, Etc.
                                    ' The new CCL depth is stored as a magnitude and negated when
                                    ' Sign is "-". The spacing test above always compares
                                    ' magnitudes, so the sign never changes when the next CCL is
                                    ' accepted.
                                    CCLDepth = Str(Abs(Val(DEPTH)))
                                    If Sign = "-" Then              ' On Hoistman Below Surface Multiply Val(CCLDepth) by -1
                                        CCLDepth = Str(Val(CCLDepth) * -1)
                                    End If
                                    MainMenu.MarkSpacingBox.Text = CCLSpacing
                                    ' Grows the array to end exactly at CCLTableIndex, fills that
                                    ' slot and advances the index. After n records the array holds
                                    ' n depths at positions 0 to n-1, and the index equals n.
                                    ReDim Preserve CCLTableArray(CCLTableIndex)
                                    CCLTableArray(CCLTableIndex) = CCLDepth           'Put Good CCL Spacing In Array
                                    CCLTableIndex = CCLTableIndex + 1                    'Bump The Index Tracker
                                End If
                            End If                                                          'End Of CCL Spacing Logic
                        End If
                    End If

                End If
            End If
            ' Cleared only on a tick that actually ran, because the flag is set only inside the
            ' same guard.
            InTimer2Tick = False
        End If
    End Sub
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' Uses the same guard as Timer2, so a tick that finds another handler active does nothing.
        If InTimer1Tick = False And InAxSlider1 = False And InTimer2Tick = False Then
            InTimer3Tick = True
            'Turn Alarm Off When Control Goes Into Alarm State Or Actual Tension Goes Below Bar Depth
            If AlarmIsOn = True Then
                ' An active alarm is cleared once tension drops below TensionAlarm. The exception
                ' is when the depth alarm is armed and depth is below SurfaceAlarm; then the alarm
                ' stays on even with low tension. AlarmIsOn is cleared even when the port is
                ' closed and n is not sent.
                If Val(TENSION) < Val(TensionAlarm) And Not ((Val(DEPTH) < Val(SurfaceAlarm)) And DepthAlarmArmed = True) Then
                    AlarmIsOn = False
                    If CommMenu.CommPortOpen = True Then
                        oCP.ClearBothBuffers()
                        WritePort = "n"
                        ByteArray = Encoding.GetBytes(WritePort)
                        Try                                                         'Trap Unable To Write To Port Error
                            oCP.WriteToPort(ByteArray)                               'Send data to known port
                        Catch ex As Exception                                       'Unable To Write
                            MessageBox.Show("Unable To Send n To Comm Port!")
                        End Try
                    End If
                End If
            End If
            'Turn Alarm On Only After Alarm Values Are Set (Applies Mostly In MMD Mode)
            If TurnOnAlarm = True Then
                ' TurnOnAlarm is a one-shot request: it is consumed here, AlarmIsOn is set, and *
                ' goes out only if the port's open flag on CommMenu is set. The off check above
                ' runs first, so an alarm turned on here stays on at least until the next tick.
                TurnOnAlarm = False
                AlarmIsOn = True
                If CommMenu.CommPortOpen = True Then
                    oCP.ClearBothBuffers()
                    WritePort = "*"
                    ByteArray = Encoding.GetBytes(WritePort)
                    Try                                                         'Trap Unable To Write To Port Error
                        oCP.WriteToPort(ByteArray)                               'Send data to known port
                    Catch ex As Exception                                       'Unable To Write
                        MessageBox.Show("Unable To Send * To Comm Port!")
                    End Try
                End If
            End If
            InTimer3Tick = False
        End If
    End Sub
    Private Sub AlarmOffButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmOffButton.Click
        ' Uses the same TimeDrive busy flag as ReleaseButton. It sends n, the command Timer3 uses
        ' to clear the alarm, but leaves AlarmIsOn unchanged.
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()
            WritePort = "n"
            ' These local ByteArray and Encoding variables shadow the form-level names the other
            ' handlers use; the local ASCIIEncoding turns n into a single byte.
            Dim ByteArray() As Byte
            Dim Encoding As New ASCIIEncoding()
            ByteArray = Encoding.GetBytes(WritePort)
            Try                                                         'Trap Unable To Write To Port Error
                oCP.WriteToPort(ByteArray)                               'Send data to known port
            Catch ex As Exception                                       'Unable To Write
                MessageBox.Show("Unable To Send n To Comm Port!")
            End Try
            TimeDrive = False
        End If
    End Sub
    Private Sub AxMeter1_ResizeEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxMeter1.ResizeEvent
    End Sub
    Private Sub MilliAmpsTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MilliAmpsTextBox.TextChanged
    End Sub
    Private Sub MilliAmpsTextBox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MilliAmpsTextBox.DoubleClick
        ' Double-clicking toggles the milliamps label, and HideMilliAmpsText records the hidden
        ' state so the next double-click reverses it.
        If HideMilliAmpsText = True Then
            HideMilliAmpsText = False
            MainMenu.MilliAmpsLabel.Visible = True
        Else
            HideMilliAmpsText = True
            MainMenu.MilliAmpsLabel.Visible = False
        End If
    End Sub
    Private Sub VoltsTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoltsTextBox.TextChanged
    End Sub
    Private Sub VoltsTextBox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoltsTextBox.DoubleClick
        ' Toggles the volts label the same way, with HideVoltsText holding the current hidden
        ' state.
        If HideVoltsText = True Then
            HideVoltsText = False
            MainMenu.VoltsLabel.Visible = True
        Else
            HideVoltsText = True
            MainMenu.VoltsLabel.Visible = False
        End If
    End Sub

    Private Sub UnitButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UnitButton.Click
        ' Like the other settings buttons, this blocks the form until the units dialog closes.
        UnitMenu.ShowDialog()
    End Sub

End Class
