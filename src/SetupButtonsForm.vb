''' <summary>
''' Handles the setup menu's buttons. Each one opens another dialog, toggles a mode after a yes/no
''' confirmation, or collects a value and checks its range; changes then go out as a short ASCII
''' command through oCP and are logged as a timestamped line in both the main and the mirror log
''' file. Values move through the shared GetInput dialog (PreviousValue shown, NewValue read back,
''' UpdateData as the accept flag) or the Respond dialog (Response flag) into module-level settings
''' such as EncoderPPR, WheelSize, CCLOffset and MMD_CCLnot. Every port exchange sets TimeDrive True
''' and then back to False, and is skipped when TimeDrive is already True. The marks and CCL
''' handlers also reconfigure MainMenu and AutoCorrSettings controls and rebuild the correction
''' label, while the summary and table buttons only format current state into text for display
''' forms.
''' </summary>
Public Class SetupButtonsForm
    Private ReadPort As String
    ''' <summary>
    ''' Command text for the most recent send. Each handler overwrites it before encoding, so
    ''' between clicks it just holds whatever was sent last.
    ''' </summary>
    Private WritePort As String

    Private Sub LineSizeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineSizeButton.Click
        ' Head3K is tested before Head5K, so if both flags were set the 3K line-size dialog would
        ' open. With neither set, no dialog opens and only the warning is shown.
        If Head3K Then
            Call SetLineSize3K.ShowDialog()
        ElseIf Head5K Then
            Call SetLineSize.ShowDialog()
        Else
            MessageBox.Show("Menu Not Available When Head Type Is OTHER!")
        End If
    End Sub

    ''' <summary>
    ''' Nothing is prepared on load; each button reads the shared settings at the moment it is
    ''' clicked, so values changed elsewhere are picked up without reopening this form.
    ''' </summary>
    Private Sub SetupButtons_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub EncStatButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EncStatButton.Click
        ' Opens the encoder status dialog modally; this form waits until it closes and reads
        ' nothing back from it.
        Call EncoderStatus.ShowDialog()
    End Sub

    Private Sub EncoderPPRButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EncoderPPRButton.Click
        'ENCODER PULSES PER REVOLUTION ROUTINE****************************************************************
        'DECLARE POINTER VARIABLES****************************************************************************
        Dim SystemMessage As String = "" 'used in tracking software mysteries

        'RECEIVE INFO FROM INPUT FORM*************************************************************************
        GetInput.PreviousValue.Text = EncoderPPR
        ' Prepares the shared GetInput dialog: PreviousValue shows the current setting, NewLabel
        ' gives the allowed range, and Note is blanked so text from an earlier prompt does not
        ' carry over into this one.
        GetInput.NewLabel.Text = "Set Encoder PPR (1-2000)"
        GetInput.Note.Text = ""
        ' ShowDialog blocks until the input dialog closes; UpdateData and GetInput.NewValue are
        ' read afterwards and treated as its result, with UpdateData False meaning the entry was
        ' not accepted.
        Call GetInput.ShowDialog()

        'PROCESS INFO IN VALID RANGE**************************************************************************
        If UpdateData Then
            ' Val parses only the leading number of the text, so non-numeric input becomes 0 and
            ' fails the lower bound of 1. Both bounds are inclusive: "1024" passes, while "0" and
            ' "2001" reach the out-of-range message.
            If Val(GetInput.NewValue.Text) >= 1 And Val(GetInput.NewValue.Text) <= 2000 Then
                ' The typed text itself, not the parsed number, becomes the stored setting, and
                ' that same text is what gets sent and logged.
                EncoderPPR = GetInput.NewValue.Text
                'SEND PARAMETER TO DAS I/O BOARD*******************************************************************
                If TimeDrive = False Then
                    ' TimeDrive works as a busy flag around the port exchange: it is raised before
                    ' the buffers are cleared and lowered after the write. While it is already
                    ' raised the whole send is skipped without notice, yet the setting above is
                    ' still changed and the log lines below are still written.
                    TimeDrive = True
                    ' Both buffers are cleared before each command is written, so the exchange
                    ' starts from empty queues.
                    oCP.ClearBothBuffers()
                    ' Send Pxxxx to ProCon Controller To Set Encoder PPR
                    WritePort = "P" & EncoderPPR.Trim
                    Dim encoding As New System.Text.ASCIIEncoding  'string to binary conversion

                    'WRITE TO PORT**********************************************************************************
                    Dim data() As Byte = encoding.GetBytes(WritePort & vbCr)

                    Try
                        ' A failed write only shows a message. Because the exception is caught
                        ' here, the next line still runs and TimeDrive returns to False even after
                        ' a port error.
                        Call oCP.WriteToPort((data))
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send P To Comm Port!")
                    End Try
                    TimeDrive = False
                End If

                'STORE COMMAND IN LOG FILE*************************************************************************
                SystemMessage = "Set Encoder Pulses Per Revolution Command From Hoistman"
                Try
                    ' Log lines are time, value and message separated by single spaces, e.g.
                    ' "14:02:10 1024 Set Encoder Pulses Per Revolution Command From Hoistman".
                    ' FileHandle must already refer to an open file; any failure only raises a
                    ' message box and the handler carries on.
                    PrintLine(FileHandle, TimeString & " " & EncoderPPR & " " & SystemMessage)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

                'STORE COMMAND IN MIRROR LOG FILE*****************************************************************
                Try
                    ' The mirror write has its own Try, so a failure on the main log does not stop
                    ' this second copy from being attempted, and the reverse also holds.
                    PrintLine(MirrorLogFileHandle, TimeString & " " & EncoderPPR & " " & SystemMessage)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

                'ILLEGAL RANGE IF HERE********************************************************************************
            Else
                ' On out-of-range input nothing is changed, sent or logged; the previous value
                ' stays in effect.
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the panel to marks mode, or opens the marks settings when already in it. It then
    ''' refreshes the correction label from the correction flags, whichever path was taken.
    ''' </summary>
    Private Sub MMDButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMDButton.Click
        'MARK WITH STRETCH CORRECTION MODE ROUTINE********************************************************
        'DECLARE POINTER VARIABLES*******************************************************************************
        Dim SystemMessage As String = "" 'used in tracking software mysteries

        'DETERMINE IF CHANGING FROM CCL MODE TO MMD MODE**********************************************************
        If MMD_CCLnot = False Then
            ' The switch into marks mode is allowed only at zero depth. Val(DEPTH) reads any
            ' non-numeric depth text as 0, so such text also passes this check.
            If Val(DEPTH) = 0 Then
                Respond.ResponseLabel.Text = "WARNING: CHANGING FROM CCL TO MARKS - PANEL WILL GO TO MARK W/STRETCH CORRECTION MODE AND DEPTH COULD CHANGE - ARE YOU SURE?"
                ' Respond is the shared yes/no dialog; once it closes, Response is read as the
                ' operator's confirmation.
                Call Respond.ShowDialog()
                If Response Then
                    ' Response is shared by the confirmation prompts in this form, so it is
                    ' cleared right after being read and the True from this answer is not left
                    ' behind for the next prompt.
                    Response = False
                    ' MMD_CCLnot True means marks mode and False means CCL mode. It is flipped
                    ' before the command is sent, so the mode in memory changes even if the port
                    ' is closed or busy and the "$" never goes out.
                    MMD_CCLnot = True
                    'SEND PARAMETER TO DAS I/O BOARD*********************************************************************
                    If (CommMenu.CommPortOpen AndAlso TimeDrive = False) Then
                        TimeDrive = True
                        oCP.ClearBothBuffers()
                        ' Send $ to ProCon Controller To Set Marks Mode
                        WritePort = "$"  'marks mode with stretch correction
                        Dim encoding As New System.Text.ASCIIEncoding  'string to binary conversion

                        'WRITE TO PORT************************************************************************************
                        Dim data() As Byte = encoding.GetBytes(WritePort)
                        Try
                            Call oCP.WriteToPort((data))
                        Catch ex As Exception
                            MessageBox.Show("Unable To Send $ To Comm Port!")
                        End Try
                        TimeDrive = False
                    End If

                    'STORE COMMAND IN LOG FILE******************************************************************************
                    SystemMessage = "Set Detect And Display Magnetic Marks Command From Hoistman"
                    Try
                        ' Mode-change log lines carry no value field, only the time and the
                        ' message.
                        PrintLine(FileHandle, TimeString & " " & SystemMessage)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'STORE COMMAND IN MIRROR LOG FILE******************************************************************************
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & SystemMessage)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'CONFIGURE COUNTER MMD MODE OPERATION*******************************************************************
                    MainMenu.ShowValidMarksLabel.Visible = True
                    MainMenu.CCLDepthBox.Visible = False
                    MainMenu.CCLDepthLabel.Visible = False
                    MainMenu.LastMarkLabel.Text = "LAST MARK"
                    MainMenu.MarkSpacingLabel.Text = "MARK SPACING"
                    MainMenu.MarkSpacingBox.Text = ""
                    MainMenu.LastMarkBox.Text = ""
                    MainMenu.AxMeter1.Visible = False
                    MainMenu.GainLabel.Visible = False
                    MainMenu.AxSlider1.Visible = False
                    MainMenu.Min.Visible = False
                    MainMenu.Max.Visible = False

                    'HANDLE AUTO ENABLE OF CORECTION TO MARKS*********************************************************************
                    If CorrToMarks = False Then
                        CorrToMarks = True
                        AutoCorrSettings.MMDCorrText.Text = "Enabled"  'indicate mark correction auto-enabled
                        SystemMessage = "Mark w/Stretch Correction Auto-Enabled From Hoistman"
                        ' Write INFO In Log File
                        Try
                            PrintLine(FileHandle, TimeString & " " & SystemMessage)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try


                        ' Write INFO In Mirror Log File
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & SystemMessage)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                    'HANDLE AUTO ENABLE OF PIPE STRETCH CORRECTION***************************************************************
                    If PipeCorrToTension = False Then
                        PipeCorrToTension = True
                        AutoCorrSettings.PipeStrCorrText.Text = "Enabled"
                        SystemMessage = "Pipe Stretch Correction Auto-Enabled From Hoistman"
                        ' Write INFO In Log File
                        Try
                            PrintLine(FileHandle, TimeString & " " & SystemMessage)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        ' Write INFO In Mirror Log File
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & SystemMessage)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If

                    'TURN ON MARK CORR (counter) BUTTON****************************************************************
                    AutoCorrSettings.MMDCorrButton.Enabled = True
                    AutoCorrSettings.PipeCorrButton.Enabled = True
                    AutoCorrSettings.DynStretchCorrButton.Enabled = False

                    'HANDLE AUTO DISABLING OF DYNAMIC STRETCH****************************************************************
                    If DynCorrToTension Then
                        DynCorrToTension = False
                        AutoCorrSettings.DynStrCorrText.Text = "Disabled"
                        SystemMessage = "Dynamic Stretch Auto-Disabled From Hoistman"
                        ' Write INFO In Log File
                        Try
                            PrintLine(FileHandle, TimeString & " " & SystemMessage)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        ' Write INFO In Mirror Log File
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & SystemMessage)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If

                    'CALL SETMMD*********************************************************************************************
                    Call SetMMD.ShowDialog()

                End If

                'INVALID MMD MODE************************************************************************************
            Else
                ' Reached in CCL mode with non-zero depth: no prompt is shown and the mode stays
                ' CCL.
                MessageBox.Show("Depth Must Be Zeroed First Before Requesting This Operation!")
            End If

            'VALID MMD MODE**************************************************************************************
        Else
            ' Already in marks mode: there is no depth check and no prompt, and the marks settings
            ' dialog simply opens.
            Call SetMMD.ShowDialog()
        End If

        'DISPLAY APPROPRIATE CORRECTION IN TOP DISCRETE DISPLAYS*****************************************************************
        If CorrToWheel Then 'shim in effect
            If DynCorrToTension Then
                MainMenu.CorrLabel.Text = "Dynamic Tension, Depth Shim"
            Else
                If CorrToMarks Then
                    If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe, Depth Shim"
                    Else
                        MainMenu.CorrLabel.Text = "Mrk / Str, Depth Shim"
                    End If
                Else
                    MainMenu.CorrLabel.Text = "Depth Shim"
                End If
            End If
        Else
            If DynCorrToTension Then
                MainMenu.CorrLabel.Text = "Dynamic Tension"
            Else
                If CorrToMarks Then
                    If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe"
                    Else
                        MainMenu.CorrLabel.Text = "Mrk / Str"
                    End If
                Else
                    MainMenu.CorrLabel.Text = "None"
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets the wheel size in the operator's depth units, but sends it to the controller in feet.
    ''' </summary>
    Private Sub WheelSizeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WheelSizeButton.Click
        'WHEEL SIZE ROUTINE*************************************************************************************
        'DECLARE POINTER VARIABLES*****************************************************************************
        Dim SystemMessage As String = "" 'used in tracking software mysteries
        ' Both bounds depend on the depth units and are inclusive. The metric maximum of 3.05 m is
        ' about 10 ft, matching the imperial range.
        Dim MinValue, Maxvalue As Double

        'RECEIVE INFO FROM INPUT FORM***************************************************************************
        GetInput.PreviousValue.Text = WheelSize
        ' DepthUnits "M" selects the metric limits; any other value uses the feet limits.
        If DepthUnits = "M" Then
            MinValue = 0.1
            Maxvalue = 3.05
            GetInput.NewLabel.Text = "Wheel Range: .1 - 3.05 Mt"
        Else
            MinValue = 0.3
            Maxvalue = 10
            GetInput.NewLabel.Text = "Wheel Range: .3 - 10.0 Ft"
        End If
        GetInput.Note.Text = "Line Size Must Be Set As: OTHER"
        Call GetInput.ShowDialog()

        'PROCESS INFO IN VLAID RANGE****************************************************************************
        If UpdateData Then 'if non-cancel here
            ' Wheel size can only change while the line size is OTHER. With any other line size
            ' the value is rejected before its range is even checked.
            If LineOther Then
                If Val(GetInput.NewValue.Text) >= MinValue And Val(GetInput.NewValue.Text) <= Maxvalue Then
                    ' Stored as the typed text in display units; only the copy sent to the port is
                    ' converted.
                    WheelSize = GetInput.NewValue.Text
                    'PREPARE VALUES FOR LINE MODES AND SEND TO DAS I/O BOARD******************************************
                    Dim wheelSizeLine As String
                    If DepthUnits = "M" Then
                        ' In both branches the controller value is in feet. Metres are divided by
                        ' 0.3048, and Str adds a leading space to non-negative numbers, which the
                        ' Trim below removes. For example, 1.2 m becomes about 3.937 ft and is
                        ' sent as "W3.937..." followed by a carriage return.
                        wheelSizeLine = Str(Val(WheelSize) / 0.3048)
                    Else
                        ' In feet the typed text is passed on unchanged, so whatever passed Val's
                        ' range check is sent as entered apart from trimming.
                        wheelSizeLine = WheelSize
                    End If
                    If TimeDrive = False Then
                        TimeDrive = True
                        oCP.ClearBothBuffers()
                        ' Send Wxxxx to ProCon Controller To Set Wheel Size
                        WritePort = "W" & wheelSizeLine.Trim
                        Dim encoding As New System.Text.ASCIIEncoding  'string to binary conversion

                        'WRITE TO PORT****************************************************************************
                        Dim data() As Byte = encoding.GetBytes(WritePort & vbCr)

                        Try
                            Call oCP.WriteToPort((data))
                        Catch ex As Exception
                            MessageBox.Show("Unable To Send W To Comm Port!")
                        End Try
                        TimeDrive = False
                    End If
                    'STORE COMMAND IN HOISTMAN LOG FILE*****************************************************************
                    SystemMessage = "Set Wheel Size Command From Hoistman"
                    Try
                        ' The log records the value in the operator's units, not the converted
                        ' feet value sent to the port.
                        PrintLine(FileHandle, TimeString & " " & WheelSize & " " & SystemMessage)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    'STORE COMMAND IN MIRROR LOG FILE*****************************************************************
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & WheelSize & " " & SystemMessage)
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

    ''' <summary>
    ''' Switches the panel from marks mode to CCL mode when asked, then in CCL mode prompts in turn
    ''' for the CCL depth offset and the CCL delay. Each value is sent in feet, and the correction
    ''' label is refreshed at the end.
    ''' </summary>
    Private Sub CCLButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CCLButton.Click
        'CCL MODE ROUTINE********************************************************************************************************
        'DECLARE POINTER VARIABLES************************************************************************************************
        Dim SystemMessage As String = "" 'used in tracking software mysteries
        ' MaxDepthOffset holds the symmetric limit for whichever prompt is current; it is reused
        ' with smaller bounds for the delay prompt further down.
        Dim MaxDepthOffset As Integer
        Dim Setpoint As String

        'DETERMINE IF CHANGING FROM MMD TO CCL MODE******************************************************************************
        If MMD_CCLnot Then
            If Val(DEPTH) = 0 Then
                'PROMPT FOR CHANGE*****************************************************************************************
                Respond.ResponseLabel.Text = "WARNING: CHANGING FROM MARKS MODE TO CCL MODE - DEPTH COULD CHANGE - ARE YOU SURE?"
                Call Respond.ShowDialog()
                'CONFIGURE CCL MODE*******************************************************************************
                If Response Then
                    Response = False
                    ' Cleared before sending, so the mode flag changes even if the port is closed
                    ' or busy.
                    MMD_CCLnot = False
                    'SEND PARAMETER TO DAS I/O BOARD*********************************************************************
                    If CommMenu.CommPortOpen AndAlso TimeDrive = False Then
                        TimeDrive = True
                        oCP.ClearBothBuffers()
                        ' Send @ to controller to set OEM ccl mode
                        WritePort = "@"  'oem ccl mode
                        Dim encoding As New System.Text.ASCIIEncoding  'string to binary conversion

                        'WRITE TO PORT************************************************************************************
                        Dim data() As Byte = encoding.GetBytes(WritePort)

                        Try
                            Call oCP.WriteToPort((data))
                        Catch ex As Exception
                            MessageBox.Show("Unable To Send $ To Comm Port!")
                        End Try
                        TimeDrive = False
                    End If

                    'WRITE COMMAND TO HOISTMAN LOG FILE*********************************************************************
                    SystemMessage = "Set Detect And Display CCL Command From Hoistman"
                    Try
                        PrintLine(FileHandle, TimeString & " " & SystemMessage)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'WRITE COMMAND TO MIRROR LOG FILE********************************************************************
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & SystemMessage)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'PREPARE COUNTER FOR CCL MODE OPERATIONS******************************************************************
                    MainMenu.ShowValidMarksLabel.Visible = False
                    MainMenu.CCLDepthBox.Visible = True
                    MainMenu.CCLDepthLabel.Visible = True
                    MainMenu.AxMeter1.CaptionText = "CCL"
                    MainMenu.LastMarkLabel.Text = "LAST COLLAR"
                    MainMenu.MarkSpacingLabel.Text = "COLLAR SPACING"
                    MainMenu.MarkSpacingBox.Text = ""
                    MainMenu.LastMarkBox.Text = ""
                    MainMenu.AxMeter1.Visible = True
                    MainMenu.AxSlider1.Visible = True
                    MainMenu.GainLabel.Visible = True
                    MainMenu.Min.Visible = True
                    MainMenu.Max.Visible = True

                    'DISABLE MARK OR CCL CORR IN MMD MODE*********************************************************
                    If CorrToMarks Then
                        CorrToMarks = False
                        AutoCorrSettings.MMDCorrText.Text = "Disabled"  'indicate mark correction is disabled
                        SystemMessage = "Mark w/Stretch Correction Auto-Disabled From Hoistman"
                        ' Write INFO In Log File
                        Try
                            PrintLine(FileHandle, TimeString & " " & SystemMessage)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try


                        ' Write INFO In Mirror Log File
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & SystemMessage)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If

                    If PipeCorrToTension Then
                        PipeCorrToTension = False
                        AutoCorrSettings.PipeStrCorrText.Text = "Disabled"
                        SystemMessage = "Pipe Stretch Correction Auto-Disabled From Hoistman"
                        ' Write INFO In Log File
                        Try
                            PrintLine(FileHandle, TimeString & " " & SystemMessage)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        ' Write INFO In Mirror Log File
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & SystemMessage)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If

                    ' These three button states are the mirror image of the marks-mode setup: mark
                    ' and pipe buttons off, dynamic stretch button on.
                    AutoCorrSettings.MMDCorrButton.Enabled = False
                    AutoCorrSettings.PipeCorrButton.Enabled = False
                    AutoCorrSettings.DynStretchCorrButton.Enabled = True
                End If

                'INVALID CCL MODE*********************************************************************************************
            Else
                ' Non-zero depth in marks mode: nothing switches, and because MMD_CCLnot stays
                ' True the CCL prompts below are skipped as well.
                MessageBox.Show("Depth Must Be Zeroed First Before Requesting This Operation!")
            End If
        End If

        'VALID CCL MODE*************************************************************************************************************
        If MMD_CCLnot = False Then
            'RECEIVE INFO FROM INPUT FORM***********************************************************************************************
            GetInput.PreviousValue.Text = Str(CCLOffset)
            ' Runs when the mode is CCL after the block above, either because it already was or
            ' because the switch just succeeded; a declined switch stays in marks mode and skips
            ' both prompts. CCLOffset is numeric, so it goes through Str for display.
            GetInput.NewLabel.Text = "Set CCL Depth Offset"
            If DepthUnits = "M" Then
                ' Offset limits are ±100 m or ±300 ft, inclusive; 100 m is about 328 ft, so the
                ' two ranges are close but not identical.
                MaxDepthOffset = 100
                GetInput.Note.Text = "Range: -100 Mt - 100 Mt"
            Else
                MaxDepthOffset = 300
                GetInput.Note.Text = "Range: -300 Ft - 300 Ft"
            End If
            Call GetInput.ShowDialog()

            'PROCESS INFO IN VALID RANGE***********************************************************************************************
            If UpdateData Then
                ' Negative offsets are valid because Val keeps the sign; for example, "-25" passes
                ' the test against -300 and 300.
                If Val(GetInput.NewValue.Text) >= -MaxDepthOffset And Val(GetInput.NewValue.Text) <= MaxDepthOffset Then
                    ' Unlike most settings in this form, CCLOffset is stored as the parsed number
                    ' rather than the typed text.
                    CCLOffset = Val(GetInput.NewValue.Text)

                    If DepthUnits = "M" Then
                        ' Converted to feet for the controller: 50 m / 0.3048 is about 164.04. A
                        ' negative value keeps its minus sign and gets no leading space, so -10 ft
                        ' is sent as "#-10".
                        Setpoint = Str(CCLOffset / 0.3048)
                    Else
                        Setpoint = Str(CCLOffset)
                    End If
                    'SEND PARAMETER TO DAS I/O BOARD*********************************************************************
                    If TimeDrive = False Then
                        TimeDrive = True
                        oCP.ClearBothBuffers()
                        ' Send #xxxx.xx to controller to set OEM ccl depth offset
                        WritePort = "#" & Setpoint.Trim
                        Dim encoding As New System.Text.ASCIIEncoding  'string to binary conversion

                        'WRITE TO PORT************************************************************************************
                        Dim data() As Byte = encoding.GetBytes(WritePort & vbCr)

                        Try
                            Call oCP.WriteToPort((data))
                        Catch ex As Exception
                            MessageBox.Show("Unable To Send # To Comm Port!")
                        End Try

                        'SPECIAL FLUSH WHILE LOOP FOR VALUES EVEN GREATER THAN A SINGLE SCROLLING SLIDER MOVE*******
                        Try
                            ' After the write, Read(1) is called until it returns -1, taking up
                            ' any bytes the controller has sent back. An exception from Read ends
                            ' the loop silently, and the buffers are cleared again before
                            ' TimeDrive is released. This drain follows only the offset, delay and
                            ' simulator commands.
                            While oCP.Read(1) <> -1
                            End While

                        Catch ex As Exception
                        End Try

                        oCP.ClearBothBuffers()
                        TimeDrive = False
                    End If

                    'WRITE COMMAND INFO TO HOISTMAN LOG FILE***************************************************************
                    SystemMessage = "Set CCL Depth Offset Command From Hoistman"
                    Try
                        PrintLine(FileHandle, TimeString & " " & CCLOffset & " " & SystemMessage)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'WRITE COMMAND TO MIRROR LOG FILE********************************************************************
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & CCLOffset & " " & SystemMessage)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'ILLEGAL RANGE IF HERE**************************************************************************
                Else
                    MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
                End If
            End If

            'RECEIVE INFO FROM INPUT FORM********************************************************************************************
            GetInput.PreviousValue.Text = CCLDelay
            ' The delay prompt follows however the offset prompt ended, so cancelling the offset
            ' still shows this second prompt, and each value is validated and sent on its own.
            GetInput.NewLabel.Text = "Set CCL Delay"
            If DepthUnits = "M" Then
                ' Delay limits are ±3 m or ±10 ft, inclusive; 3 m is about 9.84 ft.
                MaxDepthOffset = 3
                GetInput.Note.Text = "Range: -3 Mt - 3 Mt"
            Else
                MaxDepthOffset = 10
                GetInput.Note.Text = "Range: -10 Ft - 10 Ft"
            End If
            Call GetInput.ShowDialog()

            'PROCESS INFO IN VALID RANGE********************************************************************************
            If UpdateData Then
                If Val(GetInput.NewValue.Text) >= -MaxDepthOffset And Val(GetInput.NewValue.Text) <= MaxDepthOffset Then
                    ' CCLDelay keeps the typed text, while CCLOffset above keeps a number.
                    CCLDelay = GetInput.NewValue.Text
                    'PREPARE VALUES FOR DEPTH MODES AND SEND TO DAS I/O BOARD************************************************************************************
                    Dim CCLDelayLine As String
                    If DepthUnits = "M" Then
                        ' Metric delays are converted to feet as the offset is; for example, 1.5 m
                        ' / 0.3048 is about 4.92 ft.
                        CCLDelayLine = Str(Val(CCLDelay) / 0.3048)
                    Else
                        CCLDelayLine = CCLDelay
                    End If
                    If TimeDrive = False Then
                        TimeDrive = True
                        oCP.ClearBothBuffers()
                        ' Send -xxxx.xx to controller to set OEM ccl delay
                        WritePort = "-" & CCLDelayLine.Trim
                        Dim encoding As New System.Text.ASCIIEncoding  'string to binary conversion

                        'WRITE TO PORT************************************************************************************
                        Dim data() As Byte = encoding.GetBytes(WritePort & vbCr)

                        Try
                            Call oCP.WriteToPort((data))
                        Catch ex As Exception
                            MessageBox.Show("Unable To Send - To Comm Port!")
                        End Try

                        'SPECIAL FLUSH WHILE LOOP FOR VALUES EVEN GREATER THAN A SINGLE SCROLLING SLIDER MOVE*******
                        Try
                            ' Same drain as after the offset command: read until -1 or an
                            ' exception, then clear both buffers.
                            While oCP.Read(1) <> -1
                            End While

                        Catch ex As Exception
                        End Try

                        oCP.ClearBothBuffers()
                        TimeDrive = False
                    End If

                    'STORE COMMAND IN HOISTMAN LOG FILE**********************************************************************
                    SystemMessage = "Set CCL Delay Command From Hoistman"
                    Try
                        PrintLine(FileHandle, TimeString & " " & CCLDelay & " " & SystemMessage)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'WRITE COMMAND TO MIRROR LOG FILE********************************************************************
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & CCLDelay & " " & SystemMessage)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'ILLEGAL RANGE IF HERE*****************************************************************************
                Else
                    MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
                End If
            End If
        End If

        'DISPLAY APPROPRIATE CORRECTION IN TOP DISCRETE DISPLAY****************************************************************
        If CorrToWheel Then 'shim in effect
            If DynCorrToTension Then
                MainMenu.CorrLabel.Text = "Dynamic Tension, Depth Shim"
            Else
                If CorrToMarks Then
                    If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe, Depth Shim"
                    Else
                        MainMenu.CorrLabel.Text = "Mrk / Str, Depth Shim"
                    End If
                Else
                    MainMenu.CorrLabel.Text = "Depth Shim"
                End If
            End If
        Else
            If DynCorrToTension Then
                MainMenu.CorrLabel.Text = "Dynamic Tension"
            Else
                If CorrToMarks Then
                    If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe"
                    Else
                        MainMenu.CorrLabel.Text = "Mrk / Str"
                    End If
                Else
                    MainMenu.CorrLabel.Text = "None"
                End If
            End If
        End If
    End Sub


    Private Sub EngMetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EngMetButton.Click
        ' Unit choice is handled entirely by the SetUnits dialog; nothing in this form converts
        ' stored values when units change.
        Call SetUnits.ShowDialog()
    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        ' Closing this form leaves all stored settings as they are.
        Me.Close()
    End Sub

    Private Sub EncoderDirButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EncoderDirButton.Click
        'POSITIVE ENCODER DIRECTION ROUTINE*****************************************************************************************
        'DECLARE POINTER VARIABLES**************************************************************************************************
        Dim SystemMessage As String = "" 'used in tracking software mysteries

        ' Changing the encoder direction is allowed only at zero depth; otherwise only the warning
        ' below is shown.
        If Val(DEPTH) = 0 Then
            'PROMPT FOR REQUESTED CHANGE****************************************************************************************
            If EncoderDir Then
                Respond.ResponseLabel.Text = "Would You Like Set Reverse Encoder Direction?"
            Else
                Respond.ResponseLabel.Text = "Would You Like To Set Default Encoder Direction?"
            End If

            Call Respond.ShowDialog()

            'PROCESS REQUEST IF CHANGE SELECTED********************************************************************************
            If Response Then
                Response = False
                ' Toggle: default to reversed sends "I" and clears EncoderDir, reversed to default
                ' sends "E" and sets it. The flag flips before sending, so it changes even if the
                ' port is busy.
                If EncoderDir Then
                    EncoderDir = False
                    WritePort = "I"
                    SystemMessage = "Reversed Encoder Direction Command From Hoistman"
                Else
                    EncoderDir = True
                    WritePort = "E"
                    SystemMessage = "Default Encoder Direction Command From Hoistman"
                End If

                'SEND PARAMETER TO DAS I/O BOARD*********************************************************************
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    Dim encoding As New System.Text.ASCIIEncoding  'string to binary conversion

                    'WRITE TO PORT************************************************************************************
                    Dim data() As Byte = encoding.GetBytes(WritePort)
                    Try
                        Call oCP.WriteToPort((data))
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send E/I To Comm Port!")
                    End Try
                    TimeDrive = False
                End If

                'WRITE COMMAND INFO TO HOISTMAN LOG FILE******************************************************************************
                Try
                    ' Logging here sits outside the TimeDrive check, so the change is recorded
                    ' even when the command was not sent.
                    PrintLine(FileHandle, TimeString & " " & SystemMessage)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

                'WRITE COMMAND TO MIRROR LOG FILE***********************************************************************
                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & SystemMessage)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

            End If

            'SEND MESSAGE IF CHANGE NOT SELECTED FOR ILLEGAL DEPTH OPERATION CHANGE***************************************
        Else
            MessageBox.Show("Depth Must Be Zeroed First Before Requesting This Operation!")
        End If
    End Sub


    Private Sub SummaryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SummaryButton.Click
        'OUTPUT SUMMARY TO SUMMARY DISPLAY FORM***********************************************************************
        'DECLARE POINTER VARIABLES**************************************************************************************

        Dim DepthUnitsString, CorrectToTensionString, Encoder1String, Encoder2String, EncoderDirection, CorrectedOutString, Groove, HeadTypeString As String
        ' The summary is built from display strings derived from the shared flags; nothing in this
        ' handler changes a setting.
        Dim LineSize, CorrToStretchString, CorrToPipeString, ShowMarkValues As String
        Dim SurfaceShutDownString, TensionOutString, TensionUnitsString As String

        'DETERMINE HEAD TYPE*****************************************************************************************
        If Head5K Then
            ' Head5K is checked before Head3K here, the reverse of the line-size button, so with
            ' both flags set the summary says "5K".
            HeadTypeString = "5K"
        ElseIf Head3K Then
            HeadTypeString = "3K"
        Else
            HeadTypeString = "Other"
        End If

        If ShowValidMarks Then
            ShowMarkValues = "Valid Marks Only"
        Else
            ShowMarkValues = "All Marks"
        End If

        'DETERMINE IF GROOVED (HI-TEN) WHEEL SELECTED**********************************************************************
        If GroovedWheel Then
            Groove = "YES"
        Else
            Groove = "NO"
        End If

        'DETERMINE IF ENCODER_1 IS DISABLED****************************************************************************
        If Encoder1Enabled Then
            Encoder1String = "Enabled"
        Else
            Encoder1String = "Disabled"
        End If

        'DETERMINE IF ENCODER_2 IS DISABLED***************************************************************************
        If Encoder2Enabled Then
            Encoder2String = "Enabled"
        Else
            Encoder2String = "Disabled"
        End If

        'DETERMINE IF ENCODER_2 IS REVERSED************************************************************************
        If EncoderDir Then
            ' EncoderDir True reads "Default" and False "Reversed", the same meaning as in the
            ' direction toggle.
            EncoderDirection = "Default"
        Else
            EncoderDirection = "Reversed"
        End If

        'DETERMINE IF CORECTED ENCODER PULSES OUT OR WHEEL ENCODER PULSES OUT***************************************
        If CorrectedOut Then
            CorrectedOutString = "Corrected"
        Else
            CorrectedOutString = "Raw"
        End If

        'DETERMINE DEPTH UNITS*********************************************************************************
        If DepthUnits = "F" Then
            ' Any depth unit other than "F" is shown as Meters, just as any tension unit other
            ' than "P" is shown as Kilograms below.
            DepthUnitsString = "Feet"
        Else
            DepthUnitsString = "Meters"
        End If

        'DETERMINE TENSION UNITS*****************************************************************************
        If TensionUnits = "P" Then
            TensionUnitsString = "Pounds"
        Else
            TensionUnitsString = "Kilograms"
        End If

        'DETERMINE CORRECTION TO STRETCH IN/OUT STATUS***************************************************************
        If CorrToMarks Then
            CorrToStretchString = "Enabled"
        Else
            CorrToStretchString = "Disabled"
        End If

        'DETERMINE DYNAMIC STRETCH IN/OUT STATUS*****************************************************************
        If DynCorrToTension Then
            CorrectToTensionString = "Enabled"
        Else
            CorrectToTensionString = "Disabled"
        End If

        'DETERMINE PIPE CORR IN/OUT STATUS**********************************************************************
        If PipeCorrToTension Then
            CorrToPipeString = "Enabled"
        Else
            CorrToPipeString = "Disabled"
        End If

        'DETERMINE SURFACE SHUTDOWN ON/OFF*********************************************************************
        If SurfaceShutdown Then
            SurfaceShutDownString = "Enabled"
        Else
            SurfaceShutDownString = "Disabled"
        End If

        'DETRMINE LINE SIZE ******************************************************************************
        If SetLineSize.Button7_32.Checked Then
            ' Line size is read from the radio buttons on the SetLineSize form in a fixed order,
            ' so the first checked button wins; with none checked the summary says "Other".
            LineSize = "7/32"
        ElseIf SetLineSize.Button9_32.Checked Then
            LineSize = "9/32"
        ElseIf SetLineSize.Button5_16.Checked Then
            LineSize = "5/16"
        ElseIf SetLineSize.Button3_8.Checked Then
            LineSize = "3/8"
        ElseIf SetLineSize.Button7_16.Checked Then '7/16 for 5K, 1/4 for 3K
            If Head5K Then
                ' The same button means 7/16 on a 5K head and 1/4 otherwise, so the text depends
                ' on the head type when the summary is built.
                LineSize = "7/16"
            Else
                LineSize = "1/4"
            End If
        ElseIf SetLineSize.Button15_32.Checked Then
            LineSize = "15/32"
        ElseIf SetLineSize.Button474.Checked Then
            LineSize = "SLAM"
        ElseIf SetLineSize.Button484.Checked Then
            LineSize = "10.3mm"
        Else
            LineSize = "Other"
        End If

        'GET TENSION OUTPUT DEFAULT*************************************************************************
        If TensionOutDefault Then
            TensionOutString = "12500"
        Else
            TensionOutString = "25000"
        End If

        'ASSIGN SUMMARY TO TEXTBOX*************************************************************************
        Summary.SummaryTextBox.Text = " Depth Units:                    " & DepthUnitsString & vbCr & vbLf & _
            " Depth Shim:                  " & Shim & vbCr & vbLf & _
            " Add/Sub Increment:         " & AddSubIncrement & vbCr & vbLf & _
            " Max Depth Alarm:          " & MaxDepthAlarm & vbCr & vbLf & _
            " Surface Alarm:               " & SurfaceAlarm & vbCr & vbLf & _
            " Fixed Well Marker:        " & FixedWellMarkerDepth & vbCr & vbLf & _
            " Surface Shutdown:          " & SurfaceShutDownString & vbCr & vbLf & _
            " CCL Offset:                    " & Str(CCLOffset) & vbCr & vbLf & _
            " CCL Delay:                   " & CCLDelay & vbCr & vbLf & _
            " Window Width:               " & EnableMark & vbCr & vbLf & _
            " Mark Correction:             " & CorrToStretchString & vbCr & vbLf & _
            " Mark Distance:                " & DisableMark & vbCr & vbLf & _
            " Show/Beep Marks:          " & ShowMarkValues & vbCr & vbLf & _
            " Wheel Size:                   " & WheelSize & vbCr & vbLf & _
            " Pipe Correction:             " & CorrToPipeString & vbCr & vbLf & _
            " Dynamic Stretch Corr:     " & CorrectToTensionString & vbCr & vbLf & _
            " Tension Units:                " & TensionUnitsString & vbCr & vbLf & _
            " Tension Alarm:              " & TensionAlarm & vbCr & vbLf & _
            " Tension S/D:                 " & TensionSD & vbCr & vbLf & _
            " Diff Tension Alarm:        " & DeltaTensionAlarm & vbCr & vbLf & _
            " Diff Tension S/D:           " & DeltaTensionSD & vbCr & vbLf & _
            " Tool Weight:                 " & ToolWeight & vbCr & vbLf & _
            " Mud Weight:                  " & MudWeight & vbCr & vbLf & _
            " Line Size:                     " & LineSize & vbCr & vbLf & _
            " Line Weight:                   " & LineWeight & vbCr & vbLf & _
            " Line Volume:                   " & LineVolume & vbCr & vbLf & _
            " Line Stretch Coef:             " & StretchCoef & vbCr & vbLf & _
            " Hi Tension Wheel:         " & Groove & vbCr & vbLf & _
            " Head Type:                " & HeadTypeString & vbCr & vbLf & _
            " Hi Ten Wheel Factor:       " & SheaveFactorDeepGroove & vbCr & vbLf & _
            " Shallow Wheel Factor:      " & SheaveFactor & vbCr & vbLf & _
            " Tension Out 10V =         " & TensionOutFullscale & " Lbs" & vbCr & vbLf & _
            " Tension Null:             " & TensionNull & vbCr & vbLf & _
            " Encoder In PPR:           " & EncoderPPR & vbCr & vbLf & _
            " Encoder 1:                  " & Encoder1String & vbCr & vbLf & _
            " Encoder 2:                  " & Encoder2String & vbCr & vbLf & _
            " Encoder Direction:        " & EncoderDirection & vbCr & vbLf & _
            " Encoder Out:               " & CorrectedOutString & vbCr & vbLf & _
            " Encoder Out PPF:          " & EncoderOutPPF & vbCr & vbLf & _
            "                           " & vbCr & vbLf

        ' The exit button gets focus before the modal display, so it is the active control when
        ' the summary appears.
        Summary.ExitButton.Select()
        Call Summary.ShowDialog()

    End Sub

    Private Sub MarkTableButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkTableButton.Click
        'DECLARE POINTER VARIABLES*******************************************************************************
        Dim i As Int16 'array pointer
        Dim MarkString As String = ""

        'FORMAT ALL MARK DATA TO DISPLAY IN MARK TABLE*********************************************************************
        i = 0 'initialize pointer
        ' Appends each entry of MarkTableArray with CRLF, from index 0 up to UBound. A zero-length
        ' array has UBound -1, so the loop does not run and the table shows no lines.
        Do While i <= UBound(MarkTableArray)
            MarkString = MarkString & MarkTableArray(i) & vbCrLf
            i = i + 1
        Loop

        'DISPLAY MARK TABLE DATA*************************************************************************************
        MarkTable.MarkTextBox.Text = MarkString
        ' Exit gets focus first, as in the summary display, before the table opens modally.
        MarkTable.ExitButton.Select()
        MarkTable.ShowDialog()
    End Sub

    Private Sub CCLTableButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CCLTableButton.Click
        'DECLARE POINTER VARIABLES*******************************************************************************
        Dim i As Int16 'array pointer
        Dim CCLString As String = ""

        'FORMAT ALL CCL DATA TO DISPLAY IN CCL TABLE******************************************************************
        i = 0 'initialize pointer
        ' Same formatting as the mark table, over CCLTableArray: one entry per line from index 0
        ' up to UBound.
        Do While i <= UBound(CCLTableArray)
            CCLString = CCLString & CCLTableArray(i) & vbCrLf
            i = i + 1
        Loop

        'DISPLAY CCL TABLE DATA***************************************************************************************
        CCLTable.CCLTextBox.Text = CCLString
        ' Exit gets focus before the modal CCL table is shown.
        CCLTable.ExitButton.Select()
        CCLTable.ShowDialog()

    End Sub

    Private Sub RestoreDefaultsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreDefaultsButton.Click
        'RESTORE DEFAULTS ROUTINE***********************************************************************************************************
        'DECLARE POINTER VARIABLES*******************************************************************************************************
        Dim SystemMessage As String = "" 'used in tracking software mysteries

        'PROMPT FOR RESTORE APPROVAL******************************************************************************************************
        Respond.ResponseLabel.Text = "Are You SURE That You Want To Restore Defaults?"
        ' Confirmation comes first; declining leaves everything untouched.
        Call Respond.ShowDialog()

        'RESTORE DFEAULTS IF SELECTED******************************************************************************************************************
        If Response Then
            Response = False
            'SEND PARAMETER TO DAS I/O BOARD*************************************************************************************************
            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                ' Send ~ to ProCon Controller To Reset Program To Power On Default Values
                WritePort = "~"
                Dim encoding As New System.Text.ASCIIEncoding  'string to binary conversion

                'WRITE TO PORT***************************************************************************************
                Dim data() As Byte = encoding.GetBytes(WritePort)
                Try
                    Call oCP.WriteToPort((data))
                Catch ex As Exception
                    MessageBox.Show("Unable To Send ~ To Comm Port!")
                End Try
                TimeDrive = False
                ' ProgramStart is raised after the send, stays True while the log lines are
                ' written and SetDefaultParameters runs, and is lowered right after that call
                ' returns.
                ProgramStart = True

                'WRITE INFO TO HOISTMAN LOG FILE*************************************************************************
                SystemMessage = "Restore Defaults Command From Hoistman"
                Try
                    PrintLine(FileHandle, TimeString & " " & SystemMessage)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

                'WRITE INFO TO MIRROR LOG FILE*****************************************************************************
                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & SystemMessage)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

                'RUN SETDEFAULTPARAMETERS SUBROUTINE***********************************************************************
                SetDefaultParameters()
                ProgramStart = False
            End If
        End If
    End Sub

    Private Sub StretchParamsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StretchParamsButton.Click
        ' Stretch parameters are collected and applied entirely by the StretchParams dialog.
        Call StretchParams.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sets the simulator speed, turns the simulator on or off from that speed, and sends the speed
    ''' to the controller in feet per minute.
    ''' </summary>
    Private Sub SimulatorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimulatorButton.Click
        'SIMULATOR CONTROL ROUTINE**************************************************************************************
        'DECLARE POINTER VARIABLES****************************************************************************
        Dim SystemMessage As String = "" 'used in tracking software mysteries
        ' Speed limits are ±304 m/min or ±1000 ft/min, inclusive; 304 / 0.3048 is about 997
        ' ft/min, so the metric range is slightly narrower.
        Dim MinValue, Maxvalue As Double

        'RECEIVE INFO FROM INPUT FORM**************************************************************************
        GetInput.PreviousValue.Text = SimSpeed
        GetInput.NewLabel.Text = "Set Simulator Speed"
        If DepthUnits = "M" Then
            MinValue = -304
            Maxvalue = 304
            GetInput.Note.Text = "Speed Range: -304->304 M/Min"
        Else
            MinValue = -1000
            Maxvalue = 1000
            GetInput.Note.Text = "Speed Range: -1000->1000 Ft/Min"
        End If
        ' As with the other value prompts, UpdateData decides after the dialog closes whether
        ' anything below runs.
        Call GetInput.ShowDialog()

        'PROCESS INFO IN VLAID RANGE***************************************************************************
        'DREAL VALUE IN IF HERE IS SELECTED FEET/MIN OR METER/MIN DEPENDING ON DEPTH UNITS******************************************
        If UpdateData Then
            If Val(GetInput.NewValue.Text) >= MinValue And Val(GetInput.NewValue.Text) <= Maxvalue Then
                SimSpeed = GetInput.NewValue.Text
                ' A speed that Val reads as zero turns the simulator off; any other in-range
                ' speed, positive or negative, turns it on, and both cases still send the command.
                If Val(SimSpeed) = 0 Then
                    SimulatorOn = False
                    SystemMessage = "Set Simulator OFF Command From Hoistman"
                Else
                    SimulatorOn = True
                    SystemMessage = "Set Simulator ON Speed Command From Hoistman"
                End If
                Dim SimSetpoint As String
                If DepthUnits = "M" Then
                    ' Metric speeds are sent in ft/min, e.g. 100 m/min / 0.3048 is about 328.08.
                    ' In feet, multiplying by 1.0 and passing the result through Str turns the
                    ' text into a formatted number, so "0500" is sent as "{500" rather than
                    ' "{0500".
                    SimSetpoint = Str(Val(SimSpeed) / 0.3048)
                Else
                    SimSetpoint = Str(Val(SimSpeed) * 1.0)
                End If

                'SEND PARAMETER TO DAS I/O BOARD*********************************************************************
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    WritePort = "{" & SimSetpoint.Trim
                    Dim encoding As New System.Text.ASCIIEncoding  'string to binary conversion

                    'WRITE TO PORT************************************************************************************    
                    Dim data() As Byte = encoding.GetBytes(WritePort & vbCr)
                    Try
                        Call oCP.WriteToPort((data))
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send '{' To Comm Port!")
                    End Try
                    'SPECIAL FLUSH WHILE LOOP FOR VALUES EVEN GREATER THAN A SINGLE SCROLLING SLIDER MOVE*******
                    Try
                        ' Same drain as after the CCL commands: read until -1 or an exception,
                        ' then clear both buffers before releasing TimeDrive.
                        While oCP.Read(1) <> -1
                        End While
                    Catch ex As Exception
                    End Try

                    oCP.ClearBothBuffers()
                    TimeDrive = False
                End If

                'STORE COMMAND IN LOG FILE*****************************************************************
                Try
                    ' The log keeps the speed as typed, in display units, together with the ON or
                    ' OFF message chosen above.
                    PrintLine(FileHandle, TimeString & " " & SimSpeed & " " & SystemMessage)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

                'STORE COMMAND IN MIRROR LOG FILE*********************************************************************
                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & SimSpeed & " " & SystemMessage)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

                'ILLEGAL RANGE IF HERE********************************************************************************
            Else
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If

    End Sub


    Private Sub EncoderOutPPFButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EncoderOutPPFButton.Click
        'ENCODER OUT PPF ROUTINE****************************************************************************************
        'DECLARE POINTER VARIABLES****************************************************************************
        Dim SystemMessage As String = "" 'used in tracking software mysteries

        'RECEIVE INFO FROM INPUT FORM**************************************************************************
        GetInput.PreviousValue.Text = EncoderOutPPF
        GetInput.NewLabel.Text = "Set Encoder Out PPF"
        GetInput.Note.Text = "Valid Range: 1 -> 1000"
        Call GetInput.ShowDialog()

        'PROCESS INFO IN VALID RANGE***************************************************************************
        If UpdateData Then
            ' Output pulses per foot must lie between 1 and 1000 inclusive; for example, "1500" is
            ' refused and leaves EncoderOutPPF unchanged.
            If Val(GetInput.NewValue.Text) >= 1 And Val(GetInput.NewValue.Text) <= 1000 Then
                EncoderOutPPF = GetInput.NewValue.Text
                'SEND PARAMETER TO DAS I/O BOARD*********************************************************************
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    ' Sent as "S" plus the trimmed text and a carriage return, e.g. "S100"; unlike
                    ' wheel size, no unit conversion is applied.
                    WritePort = "S" & EncoderOutPPF.Trim
                    Dim encoding As New System.Text.ASCIIEncoding  'string to binary conversion

                    'WRITE TO PORT************************************************************************************
                    Dim data() As Byte = encoding.GetBytes(WritePort & vbCr)

                    Try
                        Call oCP.WriteToPort((data))
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send S To Comm Port!")
                    End Try
                    TimeDrive = False
                End If

                'STORE COMMAND IN LOG FILE*****************************************************************
                SystemMessage = "Set Encoder Out Pulses Per Foot Command From Hoistman"
                Try
                    PrintLine(FileHandle, TimeString & " " & EncoderOutPPF & " " & SystemMessage)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

                'STORE COMMAND IN MIRROR LOG FILE*****************************************************************
                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & EncoderOutPPF & " " & SystemMessage)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

                'ILLEGAL RANGE IF HERE********************************************************************************
            Else
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If

    End Sub

    Private Sub ShowMarkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowMarkButton.Click
        'SHOW MARK ROUTINE**********************************************************************************
        'DECLARE POINTER VARIABLES****************************************************************************
        Dim SystemMessage As String = "" 'used in tracking software mysteries

        'PREPARE TO REVERSE SHOWMARKS COMMANDS************************************************************************************
        If ShowValidMarks Then
            Respond.ResponseLabel.Text = "Do You Want To Show And Beep All Marks?"
        Else
            Respond.ResponseLabel.Text = "Do You Want To Show And Beep Valid Marks Only?"
        End If
        Call Respond.ShowDialog()
        If Response Then
            Response = False
            ' Toggle: valid-only to all sends "i", and all to valid-only sends "a". The flag and
            ' the main-menu label change before the send, so they change even when the send is
            ' skipped.
            If ShowValidMarks Then
                ShowValidMarks = False
                MainMenu.ShowValidMarksLabel.Text = "Show And Beep All Marks"
                WritePort = "i"
                SystemMessage = "Show And Beep All Marks Command From Hoistman"
            Else
                ShowValidMarks = True
                MainMenu.ShowValidMarksLabel.Text = "Show And Beep Valid Marks"
                WritePort = "a"
                SystemMessage = "Show And Beep Valid Marks Command From Hoistman"
            End If

            'SEND PARAMETER TO DAS I/O BOARD******************************************************************
            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                Dim encoding As New System.Text.ASCIIEncoding  'string to binary conversion

                'WRITE TO PORT*******************************************************************************
                Dim data() As Byte = encoding.GetBytes(WritePort)
                Try
                    Call oCP.WriteToPort((data))
                Catch ex As Exception
                    MessageBox.Show("Unable To Send a/i To Comm Port!")
                End Try
                TimeDrive = False

                'STORE COMMAND IN HOISTMAN LOG FILE***********************************************************
                Try
                    ' Unlike the other handlers here, logging sits inside the TimeDrive check:
                    ' while a port exchange is already running, the mode still flips but neither
                    ' the command nor a log line is written.
                    PrintLine(FileHandle, TimeString & " " & SystemMessage)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

                'STORE COMMAND IN MIRROR LOG FILE**********************************************************************
                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & SystemMessage)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

            End If
        End If

    End Sub

    ''' <summary>
    ''' Head type is chosen in HeadMenu; this form only reads Head3K and Head5K and never changes
    ''' them.
    ''' </summary>
    Private Sub HeadTypeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeadTypeButton.Click
        'DISPLAY HEAD MODE MENU******************************************************************************
        Call HeadMenu.ShowDialog()
    End Sub

End Class
