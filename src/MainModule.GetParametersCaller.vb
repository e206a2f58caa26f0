Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Partial Public Module MainModule
#Region "AcquisitionBoardParameters"
    ''' <summary>
    ''' Reads every setting from the acquisition board in a fixed order, copies each into its global
    ''' and onto the forms, and writes one line per setting to the main log and the mirror log.
    ''' Every setting follows the same pattern. GetParameters asks for the value. A reply of "-1" is
    ''' treated as "ask again". Each setting gets at most j attempts. When the port is closed
    ''' nothing is read, logged or shown, and every global keeps the value it had before the call.
    ''' </summary>
    Sub GetParametersCaller()

        ' Reply holds the text part of the current log line. Each step overwrites it before it
        ' writes. At the end, the same variable carries the padding and header lines. Its value
        ' between steps has no meaning, and nothing reads it across steps.
        Dim Reply As String
        ' TheString holds the raw reply from the latest GetParameters call. Every loop test reads
        ' it, so each pass must assign it before reaching its Loop Until line. The string "-1" is
        ' the only reply that makes a loop ask again.
        Dim TheString As String
        ' i counts attempts for the setting being read. It starts at 0 as the Integer default and
        ' is set back to 0 after every loop, so each setting gets its own j attempts.
        Dim i As Integer 'to allow repeated ask if response was invalid
        Dim j As Integer
        ' j is the attempt limit for each setting. A loop stops at the first reply other than
        ' "-1", or after 10 replies that were all "-1". The limit applies to each of the settings
        ' below, so raising it raises the worst-case time for the whole call by that factor.
        j = 10
        ' Both strings start out empty, so they hold a known value even when the port is closed
        ' and the whole body is skipped.
        TheString = ""
        Reply = ""

        ' Every read, log write, form update and the closing buffer clear sit inside this test.
        ' With the port open, the method reads 42 settings, each in its own loop. That means at
        ' least 42 GetParameters calls when every first reply is something other than "-1", and at
        ' most 420 when every reply is "-1". The settings are read once each, in the order
        ' written, and later steps test flags and units that earlier steps set.
        If CommMenu.CommPortOpen = True Then
            ' The opening line is logged with no value field. The per-setting lines differ: they
            ' put the reply or a derived value between the time and the text. This opening line
            ' and the finish line bracket every per-setting line in both logs.
            Reply = "Begin Retrieving Parameters From Acquisition Board"
            ' TimeString returns the current system time as HH:mm:ss text. Each line is therefore
            ' stamped with the moment of its own write, not the moment the call began.
            Try
                ' Each log write has its own Try, so a failed write to the main log still lets the
                ' mirror write go ahead, and the reverse. A failed write shows a modal message box
                ' and then carries on. With an unusable handle this means one box for every log
                ' line in the method.
                PrintLine(FileHandle, TimeString & " " & Reply)
            Catch
                ' MsgBox is modal and blocks until the operator dismisses it. While a box is open,
                ' the next write and every later board read wait.
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try

            ' The mirror line is built again from a fresh TimeString. If the clock ticks between
            ' the two writes, the main and mirror copies can differ by one second.
            Try
                PrintLine(MirrorLogFileHandle, TimeString & " " & Reply)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try

            ' SheaveFactor changes only on a reply other than "-1". After 10 replies of "-1" it
            ' keeps its earlier value and nothing is logged for it.
            Do
                ' The body of each Do ... Loop Until runs before its test, so every setting is
                ' asked for at least once. The retry check is an exact string comparison with
                ' "-1". A reply such as " -1" or "-1.0" is not equal to it, so it is treated as a
                ' real value and ends the loop on the first pass.
                TheString = GetParameters("CA", 4)
                If TheString <> "-1" Then
                    ' The sheave factor is stored as text, exactly as received. Neither DepthUnits
                    ' nor TensionUnits affects it, and this method puts it on no form.
                    SheaveFactor = TheString
                    Reply = "Sheave Factor From Acquisition Board"
                    Try
                        ' For a reply of "1.25", both logs get the line "HH:mm:ss 1.25 Sheave
                        ' Factor From Acquisition Board". The reply sits between the time and the
                        ' text, and every per-setting line below uses the same layout.
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                ' The loop test reads "Loop Until i = j Or TheString <> "-1"". Replies of "-1",
                ' "-1" and "1.25" stop the loop after three attempts with i = 3, and the reset
                ' below returns i to 0 for the next setting.
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0

            ' CD must be read before CE, because the CE step tests the CorrToMarks value set here.
            ' Any reply other than "1", including "-1", takes the Disabled branch. While "-1"
            ' keeps coming back, the Disabled state and its two log lines are written once per
            ' attempt.
            Do
                ' Both branches below assign CorrToMarks, so once the port is open, this step
                ' decides its value on every call. CA is different, because its global can survive
                ' unchanged. A reply such as "0" or "2" takes the Disabled branch just as "-1"
                ' does, but it ends the loop at once, since only "-1" repeats.
                TheString = GetParameters("CD", 1)
                If TheString = "1" Then
                    CorrToMarks = True
                    ' MMDCorrText follows CorrToMarks: "Enabled" here and "Disabled" in the other
                    ' branch, so the text and the flag agree after the loop. The button states set
                    ' in this step are not final, because the CE step and then the C{ step may
                    ' change the same buttons before the method returns.
                    AutoCorrSettings.MMDCorrText.Text = "Enabled"
                    ' With marks correction on, only the dynamic stretch button is turned off. The
                    ' marks and pipe buttons keep whatever Enabled state they already had.
                    AutoCorrSettings.DynStretchCorrButton.Enabled = False
                    Reply = "Magnetic Mark And Stretch Correction Enabled From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    CorrToMarks = False
                    AutoCorrSettings.MMDCorrText.Text = "Disabled"
                    ' With marks correction off, all three correction buttons are enabled. The
                    ' Enabled branch does the opposite and disables only the dynamic stretch
                    ' button. For example, CD "0", CE "0" and C{ "1" end the call with all three
                    ' buttons enabled, because CE's Disabled branch only enables, and C{ "1" only
                    ' logs.
                    AutoCorrSettings.DynStretchCorrButton.Enabled = True
                    AutoCorrSettings.MMDCorrButton.Enabled = True
                    AutoCorrSettings.PipeCorrButton.Enabled = True
                    Reply = "Magnetic Mark And Stretch Correction Disabled From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                ' A "0" or "1" ends this loop at once, so the Disabled lines repeat only for "-1"
                ' replies. Ten "-1" replies write ten Disabled lines to each log and leave
                ' CorrToMarks False.
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                ' The board is asked for CE even when CD already set CorrToMarks. In that case a
                ' "1" here is ignored, yet a run of "-1" replies still costs up to ten calls and
                ' ten Disabled log pairs.
                TheString = GetParameters("CE", 1)
                If TheString = "1" Then
                    ' When marks correction is already on, a "1" here sets nothing and logs
                    ' nothing. DynCorrToTension keeps the value it had before this call, and that
                    ' value still decides the correction label at the end of the method.
                    If CorrToMarks <> True Then
                        ' For example, take CD "0" then CE "1". CD enabled all three buttons, and
                        ' this branch leaves only the dynamic stretch button enabled, with marks
                        ' and pipe turned off. CorrToMarks stays False, so the final label reads
                        ' "Dynamic Tension", or "Dynamic Tension, Depth Shim" when the shim is
                        ' non-zero.
                        DynCorrToTension = True
                        AutoCorrSettings.DynStrCorrText.Text = "Enabled"
                        AutoCorrSettings.DynStretchCorrButton.Enabled = True
                        AutoCorrSettings.MMDCorrButton.Enabled = False
                        AutoCorrSettings.PipeCorrButton.Enabled = False
                        Reply = "Dynamic Stretch Correction Enabled From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                Else
                    ' Any reply other than "1", including "-1", lands here and is logged on every
                    ' attempt.
                    DynCorrToTension = False
                    ' This branch enables the marks and pipe buttons but leaves
                    ' DynStretchCorrButton as the CD step set it. For example, with CD "1" then CE
                    ' "0", CD disabled the dynamic button, and it stays disabled while marks and
                    ' pipe are enabled. DynCorrToTension is set False here even when CorrToMarks
                    ' is True.
                    AutoCorrSettings.DynStrCorrText.Text = "Disabled"
                    AutoCorrSettings.MMDCorrButton.Enabled = True
                    AutoCorrSettings.PipeCorrButton.Enabled = True
                    Reply = "Dynamic Stretch Correction Disabled From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0

            ' A reply of "0" selects encoder 1 only and "1" selects encoder 2 only. Every other
            ' reply, including "-1", enables both encoders and is logged on every attempt.
            Do
                TheString = GetParameters("CF", 1)
                If TheString = "0" Then
                    ' In each of the three branches, the two encoder flags and their text boxes
                    ' are set as a pair: (True, False), (False, True) or (True, True). No reply
                    ' leaves both encoders disabled, and each text box matches its flag.
                    Encoder1Enabled = True
                    EncoderStatus.Encoder1TextBox.Text = "Enabled"
                    Encoder2Enabled = False
                    EncoderStatus.Encoder2TextBox.Text = "Disabled"
                    Reply = "Encoder 1 Enabled, Encoder 2 Disabled From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                ElseIf TheString = "1" Then
                    Encoder1Enabled = False
                    EncoderStatus.Encoder1TextBox.Text = "Disabled"
                    Encoder2Enabled = True
                    EncoderStatus.Encoder2TextBox.Text = "Enabled"
                    Reply = "Encoder 1 Disabled, Encoder 2 Enabled From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    Encoder1Enabled = True
                    EncoderStatus.Encoder1TextBox.Text = "Enabled"
                    Encoder2Enabled = True
                    EncoderStatus.Encoder2TextBox.Text = "Enabled"
                    ' The log text names both states. A reply of "2", or a run of "-1" replies, is
                    ' therefore logged as both encoders enabled, with the raw reply written before
                    ' the text.
                    Reply = "Encoder 1 Enabled, Encoder 2 Enabled From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0

            ' Only "1" turns pipe stretch correction on. Any other reply, including "-1", turns it
            ' off.
            Do
                TheString = GetParameters("CG", 1)
                If TheString = "1" Then
                    ' In this method, PipeCorrToTension is read only by the final correction
                    ' label, and only when CorrToMarks is True and DynCorrToTension is False. For
                    ' example, CG "1" with CD "0" and CE "0" leaves "Pipe" out of the label
                    ' entirely.
                    PipeCorrToTension = True
                    AutoCorrSettings.PipeStrCorrText.Text = "Enabled"
                    Reply = "Pipe Stretch Correction Enabled From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    ' Neither branch of this step touches PipeCorrButton.Enabled. That button is
                    ' set only by the CD, CE and C{ steps, so the pipe setting and the usability
                    ' of its button are decided separately.
                    PipeCorrToTension = False
                    AutoCorrSettings.PipeStrCorrText.Text = "Disabled"
                    Reply = "Pipe Stretch Correction Disabled From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0

            ' Head type is read before line size. The OTHER branch sets LineSizeIndex to 8 and
            ' selects OTHER on both line size forms, but the CH loop that follows overwrites
            ' LineSizeIndex and the SetLineSize choice. Any reply other than "1" or "2", including
            ' "-1", selects 3K. Here the log writes sit after the If, so every attempt writes one
            ' pair of lines.
            Do
                TheString = GetParameters("C[", 1)
                If TheString = "1" Then
                    Head5K = True
                    Head3K = False
                    HeadOther = False
                    ' Checking one radio button clears the others in its group, so only the Head
                    ' flags are reset by hand. The 3K and 5K branches leave LineOther and
                    ' LineSizeIndex unchanged.
                    HeadMenu.Head5KRadioButton.Checked = True
                    Reply = "Head Type: 5K From Acquisition Board"
                ElseIf TheString = "2" Then
                    HeadOther = True
                    Head3K = False
                    Head5K = False
                    HeadMenu.ButtonOther.Checked = True
                    Reply = "Head Type: OTHER From Acquisition Board"
                    ' ButtonOther is checked on both line size forms here. If CH then replies "0"
                    ' to "7", SetLineSize gets a new choice, and SetLineSize3K is set again by the
                    ' copy block at the end of the CH loop.
                    SetLineSize.ButtonOther.Checked = True
                    SetLineSize3K.ButtonOther.Checked = True
                    LineOther = True
                    LineSizeIndex = 8
                Else
                    Head3K = True
                    Head5K = False
                    HeadOther = False
                    HeadMenu.Head3KRadioButton.Checked = True
                    Reply = "Head Type: 3K From Acquisition Board"
                End If

                ' The two writes are outside the If, so every branch must assign Reply. A branch
                ' added without a Reply assignment would log the text left over from the CG step.
                Try
                    PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
                ' Every attempt takes one of the three branches. Ten "-1" replies therefore select
                ' 3K ten times and write ten lines to each log.
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                ' Replies "0" to "7" map straight onto LineSizeIndex 0 to 7. Any other reply,
                ' including "-1", gives OTHER and index 8.
                TheString = GetParameters("CH", 1)
                ' For example, take head "2" then CH "3". The head step set LineSizeIndex to 8 and
                ' checked OTHER on both forms. This step sets LineSizeIndex to 3 and checks
                ' Button3_8, and the copy block checks Button3_8 on the 3K form. LineOther stays
                ' True from the head step.
                If TheString = "0" Then
                    SetLineSize.Button7_32.Checked = True
                    LineSizeIndex = 0
                    Reply = "Line Size Is 7/32 From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                ElseIf TheString = "1" Then
                    SetLineSize.Button9_32.Checked = True
                    LineSizeIndex = 1
                    Reply = "Line Size Is 9/32 From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                ElseIf TheString = "2" Then
                    SetLineSize.Button5_16.Checked = True
                    LineSizeIndex = 2
                    Reply = "Line Size Is 5/16 From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                ElseIf TheString = "3" Then
                    SetLineSize.Button3_8.Checked = True
                    LineSizeIndex = 3
                    Reply = "Line Size Is 3/8 From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                ElseIf TheString = "4" Then
                    SetLineSize.Button7_16.Checked = True
                    LineSizeIndex = 4
                    Reply = "Line Size Is 7/16 From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                ElseIf TheString = "5" Then
                    SetLineSize.Button15_32.Checked = True
                    LineSizeIndex = 5
                    Reply = "Line Size Is 15/32 From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                ElseIf TheString = "6" Then
                    SetLineSize.Button474.Checked = True
                    LineSizeIndex = 6
                    Reply = "Line Size Is .474 From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                ElseIf TheString = "7" Then
                    SetLineSize.Button484.Checked = True
                    LineSizeIndex = 7
                    Reply = "Line Size Is .484 From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    SetLineSize.ButtonOther.Checked = True
                    ' LineOther is set True here and in the head OTHER branch, and no branch in
                    ' this method sets it back to False.
                    LineOther = True
                    ' Index 8 is the same value the head OTHER branch uses, so both routes to
                    ' OTHER leave LineSizeIndex at 8.
                    LineSizeIndex = 8
                    Reply = "Line Size Is OTHER From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                ' Copies the SetLineSize choice onto the 3K form. The 7/16 choice maps to
                ' Button1_4 there. The 15/32, .474 and .484 choices, and any case with no button
                ' checked, fall to the last branch and select 7/32. The buttons are tested in this
                ' order, and the first checked one wins.
                If SetLineSize.Button7_32.Checked Then
                    SetLineSize3K.Button7_32.Checked = True
                ElseIf SetLineSize.Button9_32.Checked Then
                    SetLineSize3K.Button9_32.Checked = True
                ElseIf SetLineSize.Button5_16.Checked Then
                    SetLineSize3K.Button5_16.Checked = True
                ElseIf SetLineSize.Button3_8.Checked Then
                    SetLineSize3K.Button3_8.Checked = True
                ElseIf SetLineSize.Button7_16.Checked Then
                    SetLineSize3K.Button1_4.Checked = True
                ElseIf SetLineSize.ButtonOther.Checked Then
                    SetLineSize3K.ButtonOther.Checked = True
                Else
                    SetLineSize3K.Button7_32.Checked = True
                End If
                ' The copy to the 3K form is inside the loop. On each "-1" retry, OTHER is
                ' selected and copied again, and the log pair is written again.
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0

            ' Replies "0" to "4" pick the listed spacings. Any other reply, including "-1", gives
            ' 50 feet. DisableMark holds the short text shown in OffMarkBox, for example "100Ft".
            Do
                TheString = GetParameters("CJ", 1)
                If TheString = "0" Then
                    ' The replies are codes, not sizes: "0" is 100 feet, "1" 50 metres, "2" 20
                    ' metres, "3" 10 metres and "4" 25 metres, so the metric choices are not in
                    ' size order. DisableMark takes the short tag, and the log line takes the long
                    ' wording.
                    DisableMark = "100Ft"
                    SetMMD.OffMarkBox.Text = DisableMark
                    Reply = "Mark Spacing Is 100 Feet From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                ElseIf TheString = "1" Then
                    DisableMark = "50Mt"
                    SetMMD.OffMarkBox.Text = DisableMark
                    Reply = "Mark Spacing Is 50 Meters From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                ElseIf TheString = "2" Then
                    DisableMark = "20Mt"
                    SetMMD.OffMarkBox.Text = DisableMark
                    Reply = "Mark Spacing Is 20 Meters From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                ElseIf TheString = "3" Then
                    DisableMark = "10Mt"
                    SetMMD.OffMarkBox.Text = DisableMark
                    Reply = "Mark Spacing Is 10 Meters From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                ElseIf TheString = "4" Then
                    DisableMark = "25Mt"
                    SetMMD.OffMarkBox.Text = DisableMark
                    Reply = "Mark Spacing Is 25 Meters From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    ' Ten "-1" replies pass through here ten times. They leave DisableMark and
                    ' OffMarkBox at "50Ft" and write ten lines to each log.
                    DisableMark = "50Ft"
                    SetMMD.OffMarkBox.Text = DisableMark
                    Reply = "Mark Spacing Is 50 Feet From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0

            ' CN is read before every depth-based value: wheel size, mark window, surface alarm,
            ' max depth, mud weight, shim, CCL offset, CCL delay and the add/sub increment. All of
            ' these test DepthUnits. Only "1" sets feet and relabels the screen. The metres
            ' branch, which a "-1" reply also takes, only logs. It leaves DepthUnits, the labels
            ' and SetUnits as they were, so the metre conversions below run only if DepthUnits
            ' already holds "M".
            Do
                TheString = GetParameters("CN", 1)
                If TheString = "1" Then
                    ' DepthUnits is the flag that every later depth step compares with "M". Any
                    ' value other than "M", including the "F" set here, sends those steps to their
                    ' feet branches. For example, a wheel size reply of "2" is then stored as "2".
                    DepthUnits = "F"
                    MainMenu.DepthLabel.Text = "DEPTH (feet)"
                    MainMenu.LineSpeedLabel.Text = "SPEED  (fpm)"
                    SetUnits.FeetButton.Checked = True
                    Reply = "Depth Units In Feet From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    ' Later steps choose their branch from DepthUnits alone and never from this
                    ' reply text.
                    Reply = "Depth Units In Meters From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0


            ' The board sends wheel size in feet, and it is converted only when DepthUnits is "M".
            ' For example, 2 ft × 0.3048 = 0.6096, and the ".0000" format gives ".6096" with no
            ' leading zero.
            Do
                TheString = GetParameters("CI", 6)
                If TheString <> "-1" Then
                    ' The unit test sits inside the "-1" check, so a failed attempt neither
                    ' converts nor logs. Any DepthUnits value other than "M" takes the feet
                    ' branch.
                    If DepthUnits = "M" Then
                        WheelSize = Format(Val(TheString) * 0.3048, ".0000")
                        Reply = "Wheel Size In Meters From Acquisition Board"
                        Try
                            ' The log shows WheelSize, the converted text, not the raw reply. A
                            ' reply of "2" therefore logs ".6096" in metre mode.
                            PrintLine(FileHandle, TimeString & " " & WheelSize & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & WheelSize & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        ' In feet mode, the reply text is stored and logged exactly as received,
                        ' with no Val or Format step.
                        WheelSize = TheString
                        Reply = "Wheel Size In Feet From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & WheelSize & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & WheelSize & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                End If
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                ' The mark window goes to OnMarkBox on SetMMD, beside the OffMarkBox value that
                ' the CJ step wrote from DisableMark.
                TheString = GetParameters("CK", 3)
                If TheString <> "-1" Then
                    If DepthUnits = "M" Then
                        ' The mark window is formatted to two decimals. For example, 10 ft ×
                        ' 0.3048 = 3.048 gives "3.05", and 1 ft gives ".30".
                        EnableMark = Format(Val(TheString) * 0.3048, ".00")
                        Reply = "Mag Mark Window Size In Meters From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & EnableMark & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & EnableMark & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        EnableMark = TheString
                        Reply = "Mag Mark Window Size In Feet From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & EnableMark & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & EnableMark & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                    End If
                    ' OnMarkBox shows the same text that was logged, converted or not.
                    SetMMD.OnMarkBox.Text = EnableMark
                End If
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("CL", 4)

                If TheString <> "-1" Then
                    ' The pulse count is stored as received. No unit setting converts it, and this
                    ' method shows it on no form, only in the logs.
                    EncoderPPR = TheString
                    Reply = "Encoder Pulses Per Revolution From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & EncoderPPR & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & EncoderPPR & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("CM", 1)
                ' The "-1" check runs before Val. The reply "-1" is retried and never reaches the
                ' direction test, even though its Val is not 0.
                If TheString <> "-1" Then
                    ' Val returns 0 for "0", "0.0", or a reply with no leading number, so all of
                    ' these count as the default direction.
                    If Val(TheString) = 0.0 Then
                        EncoderDir = True
                        Reply = "Default Encoder Direction From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        ' Any reply whose leading number is not zero lands here, for example "1",
                        ' "2" or "0.5". Each sets EncoderDir False and is logged as reverse.
                        EncoderDir = False
                        Reply = "Reverse Encoder Direction From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                End If
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("CB", 3)
                If TheString <> "-1" Then
                    ' Surface alarm follows DepthUnits. In metres it is rounded to whole metres,
                    ' while wheel size and mark window keep four and two decimals.
                    If DepthUnits = "M" Then
                        ' Math.Round rounds halves to the even neighbour, and Str puts a leading
                        ' space before positive numbers. For example, 200 ft × 0.3048 = 60.96
                        ' rounds to 61 and becomes " 61", so the label reads "Surface Alarm:  61"
                        ' with two spaces. The feet branch stores the reply text unchanged.
                        SurfaceAlarm = Str(System.Math.Round(Val(TheString) * 0.3048))
                        MainMenu.SurfaceAlarmLabel.Text = "Surface Alarm: " & SurfaceAlarm
                        Reply = "Surface Alarm In Meters From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & SurfaceAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & SurfaceAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        ' In feet, the label shows the reply as received with a single space after
                        ' the colon, for example "Surface Alarm: 200".
                        SurfaceAlarm = TheString
                        MainMenu.SurfaceAlarmLabel.Text = "Surface Alarm: " & SurfaceAlarm
                        Reply = "Surface Alarm In Feet From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & SurfaceAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & SurfaceAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                    End If
                End If
                i = i + 1
            Loop Until i = j Or TheString <> "-1"
            i = 0

            ' CO is read before every tension value: both alarms, both shutdowns, tool weight,
            ' line weight and tension null. All of these test TensionUnits. Only "0" sets
            ' kilograms and rescales the displays. The pounds branch, also taken on "-1", only
            ' logs. It leaves TensionUnits, SetUnits and every scale as they were set elsewhere.
            Do
                TheString = GetParameters("CO", 1)
                If TheString = "0" Then
                    TensionUnits = "K"
                    MainMenu.TensionUnitsLabel.Text = "TENSION BAR (X1000 Kgs)"
                    SetUnits.KGButton.Checked = True
                    ' These are the kilogram scales. The slider and alarm bar run to 10000, and
                    ' the meter runs from -500 to 500. The alarm bar clamp in the CC step compares
                    ' against the TenAlarmBar.Maximum set here.
                    MainMenu.AxSlider.TicMaxNumber = 10
                    MainMenu.AxSlider.TicLineNum = 20
                    ' AxSlider.Max and TenAlarmBar.Maximum both become 10000, so in kilogram mode
                    ' the slider and the alarm bar share one upper limit.
                    MainMenu.AxSlider.Max = 10000
                    MainMenu.TenAlarmBar.Maximum = 10000
                    MainMenu.AxSlider.TicEnd = 10000
                    MainMenu.AxMeter.TicMaxNumber = 500
                    MainMenu.AxMeter.TicMinNumber = -500
                    MainMenu.AxMeter.PanelMax = 500
                    MainMenu.AxMeter.PanelMin = -500
                    Reply = "Tension Units In Kilograms From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    Reply = "Tension Units In Pounds From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("CC", 5)
                If TheString <> "-1" Then
                    ' Any TensionUnits value other than "K", including one this method never set,
                    ' sends this step and the later tension steps to their pounds branches.
                    If TensionUnits = "K" Then
                        ' 0.4535924 converts pounds to kilograms, and the result is rounded to
                        ' whole kilograms. For example, 10000 lb gives 4535.924, which rounds to
                        ' 4536 and becomes " 4536". Val reads back past the leading space that Str
                        ' adds.
                        TensionAlarm = Str(System.Math.Round(Val(TheString) * 0.4535924))
                        MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                        ' Values above the bar's Maximum are pinned to it, while the label and log
                        ' keep the full value. For example, 25000 lb gives 11339.81 and rounds to
                        ' 11340 kg. That is over 10000, so the bar shows 10000 and the label shows
                        ' 11340.
                        If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
                            MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
                        Else
                            ' Option Strict Off lets the Double returned by Val go straight into
                            ' Value through an implicit conversion.
                            MainMenu.TenAlarmBar.Value = Val(TensionAlarm)
                        End If
                        Reply = "Tension Alarm In Kilograms From Acquisition Board"

                        Try
                            PrintLine(FileHandle, TimeString & " " & TensionAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & TensionAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        ' For example, a reply of "12000" with the bar's Maximum left at 10000
                        ' shows the bar at 10000 and the label at "Tension Alarm: 12000". A reply
                        ' of "8000" sets the bar to 8000.
                        TensionAlarm = TheString
                        MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                        ' In pounds mode this method never sets TenAlarmBar.Maximum, so the clamp
                        ' uses whatever Maximum the bar already had.
                        If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
                            MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
                        Else
                            MainMenu.TenAlarmBar.Value = Val(TensionAlarm)
                        End If
                        Reply = "Tension Alarm In Pounds From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & TensionAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & TensionAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("CS", 5)
                If TheString <> "-1" Then
                    If TensionUnits = "K" Then
                        ' The same rounding as the tension alarm: whole kilograms with a leading
                        ' space from Str.
                        DeltaTensionAlarm = Str(System.Math.Round(Val(TheString) * 0.4535924))
                        ' The differential tension alarm appears only as a label. No bar or slider
                        ' is moved for it, unlike the tension alarm above.
                        MainMenu.DiffTensionLabel.Text = "Diff Tension Alarm: " & DeltaTensionAlarm
                        Reply = "Differential Tension Alarm In Kilograms From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & DeltaTensionAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & DeltaTensionAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        ' In pounds, the reply is stored as received and shown with one space
                        ' after the colon in the label.
                        DeltaTensionAlarm = TheString
                        MainMenu.DiffTensionLabel.Text = "Diff Tension Alarm: " & DeltaTensionAlarm
                        Reply = "Differential Tension Alarm In Pounds From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & DeltaTensionAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & DeltaTensionAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0


            Do
                TheString = GetParameters("CP", 5)
                If TheString <> "-1" Then
                    If TensionUnits = "K" Then
                        ' For example, 5000 lb times 0.4535924 gives 2267.962, which rounds to
                        ' 2268 and becomes " 2268".
                        TensionSD = Str(System.Math.Round(Val(TheString) * 0.4535924))
                        Reply = "Tension Shutdown Value In Kilograms From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & TensionSD & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & TensionSD & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        ' In pounds, the reply text is stored unchanged, so the label below reads,
                        ' for example, "Tension Shutdown Alarm: 5000".
                        TensionSD = TheString
                        Reply = "Tension Shutdown Value In Pounds From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & TensionSD & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & TensionSD & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                    ' The label is set after the If, so it shows the value in whichever unit was
                    ' chosen, with the leading space in the kilogram case.
                    MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("CT", 5)
                If TheString <> "-1" Then
                    ' Unlike CP, this step sets its label inside each unit branch. Either way, the
                    ' value follows the caption, with Str's leading space in kilograms.
                    If TensionUnits = "K" Then
                        DeltaTensionSD = Str(System.Math.Round(Val(TheString) * 0.4535924))
                        MainMenu.DiffTensionSDLabel.Text = "Diff Tension Shutdown Alarm: " & DeltaTensionSD
                        Reply = "Differential Tension Shutdown Value In Kilograms From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & DeltaTensionSD & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & DeltaTensionSD & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        DeltaTensionSD = TheString
                        MainMenu.DiffTensionSDLabel.Text = "Diff Tension Shutdown Alarm: " & DeltaTensionSD
                        Reply = "Differential Tension Shutdown Value In Pounds From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & DeltaTensionSD & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & DeltaTensionSD & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                ' Only "1" selects corrected output. Any other reply, including "-1", shows Raw.
                TheString = GetParameters("CR", 1)
                If TheString = "1" Then
                    ' CorrectedOut and EncoderOutTextBox are set together in both branches, so the
                    ' text shown on EncoderStatus matches the flag after the loop.
                    CorrectedOut = True
                    EncoderStatus.EncoderOutTextBox.Text = "Corrected"
                    Reply = "Corrected Encoder Out Pulses From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    CorrectedOut = False
                    EncoderStatus.EncoderOutTextBox.Text = "Raw"
                    Reply = "Raw Encoder 1 Out Pulses From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                ' Only "1" enables surface shutdown, shown in green. Any other reply, including
                ' "-1", shows it disabled in red.
                TheString = GetParameters("CU", 1)
                If TheString = "1" Then
                    ' Both branches set the label text and its colour together. The label
                    ' therefore cannot keep the colour of an earlier state once this step has run.
                    SurfaceShutdown = True
                    MainMenu.SurfaceShutdownLabel.Text = "SURFACE SHUTDOWN ENABLED"
                    MainMenu.SurfaceShutdownLabel.ForeColor = System.Drawing.Color.Green
                    Reply = "Surface Alarm Shutdown Enabled From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    SurfaceShutdown = False
                    MainMenu.SurfaceShutdownLabel.Text = "SURFACE SHUTDOWN DISABLED"
                    MainMenu.SurfaceShutdownLabel.ForeColor = System.Drawing.Color.Red
                    Reply = "Surface Alarm Shutdown Disabled From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("CV", 5)
                If TheString <> "-1" Then
                    If DepthUnits = "M" Then
                        ' The same whole-number rounding and leading space as the surface alarm.
                        ' For example, 10000 ft gives 3048 m.
                        MaxDepthAlarm = Str(System.Math.Round(Val(TheString) * 0.3048))
                        MainMenu.MaxDepthAlarmLabel.Text = "Max Depth Alarm: " & MaxDepthAlarm
                        Reply = "Maximum Depth Alarm In Meters From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & MaxDepthAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & MaxDepthAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        ' In feet, the reply is stored as received, so the label reads, for
                        ' example, "Max Depth Alarm: 10000".
                        MaxDepthAlarm = TheString
                        MainMenu.MaxDepthAlarmLabel.Text = "Max Depth Alarm: " & MaxDepthAlarm
                        Reply = "Maximum Depth Alarm In Feet From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & MaxDepthAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & MaxDepthAlarm & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("CW", 5)
                If TheString <> "-1" Then
                    ' Format with ".00" adds no leading space, unlike the Str results in the alarm
                    ' steps. A tool weight under 1 kg shows no leading zero, for example ".45".
                    If TensionUnits = "K" Then
                        ' Tool weight keeps two decimals instead of rounding to whole kilograms.
                        ' For example, 500 lb gives 226.7962, which becomes "226.80".
                        ToolWeight = Format(Val(TheString) * 0.4535924, ".00")
                        Reply = "Tool Weight In Kilograms From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & ToolWeight & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & ToolWeight & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        ' In pounds, the reply is stored as received. This method shows tool
                        ' weight on no form, only in the logs.
                        ToolWeight = TheString
                        Reply = "Tool Weight In Pounds From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & ToolWeight & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & ToolWeight & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("CX", 5)
                If TheString <> "-1" Then
                    If DepthUnits = "M" Then
                        ' Mud weight follows DepthUnits, not TensionUnits. The factor 119.8264347
                        ' converts pounds per US gallon to kilograms per cubic metre. For example,
                        ' 10 gives 1198.264347, which becomes "1198.26".
                        MudWeight = Format(Val(TheString) * 119.8264347, ".00")
                        Reply = "Mud Weight In Kilograms/Cubic Meter From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & MudWeight & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & MudWeight & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        ' In feet mode, mud weight is stored and logged as received, with the
                        ' pounds-per-gallon text, whatever TensionUnits holds.
                        MudWeight = TheString
                        Reply = "Mud Weight In Pounds/Gallon From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & MudWeight & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & MudWeight & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("CY", 5)
                If TheString <> "-1" Then
                    If TensionUnits = "K" Then
                        ' Only the weight is converted, and the length basis stays per thousand
                        ' feet, as the log text says. For example, 1.5 gives 0.680, which becomes
                        ' ".68".
                        LineWeight = Format(Val(TheString) * 0.4535924, ".00")
                        Reply = "Line Weight In Kilograms/KFt From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & LineWeight & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & LineWeight & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                    Else
                        ' In pounds, the reply is stored unchanged, and the log text names pounds
                        ' per thousand feet.
                        LineWeight = TheString
                        Reply = "line Weight In Pounds/KFt From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & LineWeight & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & LineWeight & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("CZ", 6)
                If TheString <> "-1" Then
                    ' Line volume is stored as read, whatever the depth or tension units.
                    LineVolume = TheString
                    ' The unit text in this log line is fixed and does not change with DepthUnits
                    ' or TensionUnits.
                    Reply = "Line Volume In Gals/KFt From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & LineVolume & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & LineVolume & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("C`", 6)
                If TheString <> "-1" Then
                    ' The stretch coefficient is stored as read, whatever the units.
                    StretchCoef = TheString
                    ' The log text names the units in feet and pounds whatever DepthUnits and
                    ' TensionUnits hold, since the value is stored unconverted.
                    Reply = "Cable Stretch Coefficient In Ft/KFt/KLbs From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & StretchCoef & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & StretchCoef & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("C$", 7)
                If TheString <> "-1" Then
                    ' Shim is stored as read in both unit modes, and only the log text differs.
                    ' Any non-zero value turns CorrToWheel on, which adds "Depth Shim" to the
                    ' correction label at the end. "0", "0.000" or a reply with no leading number
                    ' leaves it off. After 10 replies of "-1", CorrToWheel keeps its earlier
                    ' value.
                    Shim = TheString
                    ' A negative shim also counts as non-zero. For example, "-0.2" gives Val -0.2
                    ' and turns CorrToWheel on, while "0.5" does the same, and "0" turns it off.
                    If Val(Shim) <> 0.0 Then
                        CorrToWheel = True
                    Else
                        CorrToWheel = False
                    End If
                    ' Only the log wording follows DepthUnits. Shim itself holds the same
                    ' unconverted text in both modes.
                    If DepthUnits = "M" Then
                        Reply = "Depth Shim In Meters/305Meters From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & Shim & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & Shim & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        Reply = "Depth Shim In Ft/KFt From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & Shim & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & Shim & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("C:", 1)
                ' Only "1" counts as a deep groove wheel. Each branch enables exactly one of the
                ' two sheave buttons and disables the other.
                If TheString = "1" Then
                    ' GroovedWheel and the YES or NO text on SetLineSize are set together in each
                    ' branch. The same reply also decides which sheave button on TensionSettings
                    ' is usable.
                    GroovedWheel = True
                    SetLineSize.GroovedWheelTextBox.Text = "YES"
                    TensionSettings.SheaveHiButton.Enabled = True
                    TensionSettings.SheaveButton.Enabled = False
                    Reply = "Deep Groove Wheel From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    GroovedWheel = False
                    SetLineSize.GroovedWheelTextBox.Text = "NO"
                    TensionSettings.SheaveButton.Enabled = True
                    TensionSettings.SheaveHiButton.Enabled = False
                    Reply = "NO Deep Groove Wheel From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("C{", 1)
                ' This is CCL mode. It runs after the CD and CE steps, so its button states
                ' override theirs. The marks and pipe buttons are turned off and the dynamic
                ' stretch button is turned on, whatever the board reported for those modes.
                ' CorrToMarks and PipeCorrToTension are not touched, so the label at the end can
                ' still name them. Any reply other than "0", including "-1", only logs. MMD_CCLnot
                ' and the display controls then keep their earlier state.
                If TheString = "0" Then
                    MMD_CCLnot = False 'Remember that MMD means that the data were obtained by the internal mark detector
                    'this section of code is added to make this software compatible with hoistman firmware that
                    'can generate valid marks that are not the result of internal mark detector
                    'in this case CCL will be displayed in lieu of data generated by internal mark detector
                    MainMenu.ShowValidMarksLabel.Visible = False
                    ' With a "0" reply, ShowValidMarksLabel is hidden and the CCL depth box and
                    ' label are shown. The mark captions become "LAST COLLAR" and "COLLAR
                    ' SPACING", and the meter caption becomes "CCL".
                    MainMenu.CCLDepthBox.Visible = True
                    MainMenu.CCLDepthLabel.Visible = True
                    MainMenu.AxMeter1.CaptionText = "CCL"
                    MainMenu.LastMarkLabel.Text = "LAST COLLAR"
                    MainMenu.MarkSpacingLabel.Text = "COLLAR SPACING"
                    ' Both value boxes are cleared to empty text, so no spacing or last-mark value
                    ' left from the magnetic mark display stays under the new collar captions.
                    MainMenu.MarkSpacingBox.Text = ""
                    MainMenu.LastMarkBox.Text = ""
                    ' These five controls are made visible only in this branch. The magnetic marks
                    ' branch does not hide them, so once shown, they stay shown for the rest of
                    ' the call.
                    MainMenu.AxMeter1.Visible = True
                    MainMenu.AxSlider1.Visible = True
                    MainMenu.GainLabel.Visible = True
                    MainMenu.Min.Visible = True
                    MainMenu.Max.Visible = True

                    AutoCorrSettings.MMDCorrButton.Enabled = False
                    AutoCorrSettings.PipeCorrButton.Enabled = False
                    AutoCorrSettings.DynStretchCorrButton.Enabled = True

                    ' A "0" reply writes, for example, "HH:mm:ss 0 Detect And Display CCL (NOT
                    ' Magnetic Marks) From Acquisition Board" to each log.
                    Reply = "Detect And Display CCL (NOT Magnetic Marks) From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    ' A run of "-1" replies takes this branch on every attempt. It writes one
                    ' magnetic marks line to each log per attempt and changes no flag or control.
                    Reply = "Detect And Display Magnetic Marks (NOT CCL) From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("C}", 5)
                If TheString <> "-1" Then
                    ' CCLOffset is stored as a number through Val, so a reply with no leading
                    ' number becomes 0. Neither it nor CCLDelay is converted between units; only
                    ' the log text follows DepthUnits.
                    CCLOffset = Val(TheString)
                    ' The log shows TheString, not CCLOffset. For example, a reply of "12ab" is
                    ' logged as "12ab" while CCLOffset stores 12.
                    If DepthUnits = "M" Then
                        Reply = "CCL Offset In Meters From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        Reply = "CCL Offset In Feet From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("C-", 5)
                If TheString <> "-1" Then
                    ' CCLDelay is kept as the reply text.
                    CCLDelay = TheString
                    ' Only the log wording follows DepthUnits. CCLDelay holds the same text in
                    ' both modes.
                    If DepthUnits = "M" Then
                        Reply = "CCL Delay In Meters From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        Reply = "CCL Delay In Feet From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("C~", 5)
                If TheString <> "-1" Then
                    ' The reply text is copied as read to the About form.
                    ARevLevel = TheString
                    ' AboutMenu shows the text exactly as received. After ten "-1" replies, both
                    ' ARevLevel and the text box keep their earlier contents.
                    AboutMenu.ARevTextBox.Text = ARevLevel
                    Reply = "Software Version From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("C!", 5)
                If TheString <> "-1" Then
                    ' The mark count is copied as text into MarkRatio.
                    StrongMarks = TheString
                    ' The count is stored as text and shown on MarkRatio. No arithmetic is done on
                    ' it in this method.
                    MarkRatio.StrongMarksTextBox.Text = StrongMarks
                    Reply = "Number Of Strong Marks From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("C@", 5)

                If TheString <> "-1" Then
                    AllMarks = TheString
                    ' AllMarks appears beside StrongMarks on MarkRatio. Both are copied as text,
                    ' and no ratio between them is computed in this method.
                    MarkRatio.AllMarksTextBox.Text = AllMarks
                    Reply = "Number Of All Marks From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("C_", 7)
                If TheString <> "-1" Then
                    If DepthUnits = "M" Then
                        ' For example, 1 ft × 0.3048 gives ".30", so the buttons read "Add .30
                        ' Mt". The feet branch puts the reply text into both captions unchanged.
                        AddSubIncrement = Format(Val(TheString) * 0.3048, ".00")
                        ' Both captions use the same converted increment. For example, a reply of
                        ' "0.5" gives 0.1524, which formats to ".15", so the buttons read "Add .15
                        ' Mt" and "Sub .15 Mt".
                        DepthMenu.AddFootButton.Text = "Add " & AddSubIncrement & " Mt"
                        DepthMenu.SubFootButton.Text = "Sub " & AddSubIncrement & " Mt"
                        Reply = "Add/Subtract Increment In Meters From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & AddSubIncrement & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & AddSubIncrement & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        ' For example, a reply of "0.5" gives the captions "Add 0.5 Ft" and "Sub
                        ' 0.5 Ft".
                        AddSubIncrement = TheString
                        DepthMenu.AddFootButton.Text = "Add " & AddSubIncrement & " Ft"
                        DepthMenu.SubFootButton.Text = "Sub " & AddSubIncrement & " Ft"
                        Reply = "Add/Subtract Increment In Feet From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & AddSubIncrement & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & AddSubIncrement & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    End If
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("C=", 7)
                If TheString <> "-1" Then
                    ' Encoder out pulses are stored as read, whatever the depth units.
                    EncoderOutPPF = TheString
                    ' The log text names pulses per foot whatever DepthUnits holds, since the
                    ' value is stored as received.
                    Reply = "Encoder Out Pulses Per Foot From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & EncoderOutPPF & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & EncoderOutPPF & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            ' Only "1" selects valid marks. In CCL mode the label hidden by the C{ step stays
            ' hidden, and only its text changes here.
            Do
                TheString = GetParameters("C+", 1)
                If TheString = "1" Then
                    ' ShowValidMarks and the label text are set together in both branches, so the
                    ' label wording matches the flag after the loop.
                    ShowValidMarks = True
                    MainMenu.ShowValidMarksLabel.Text = "Show And Beep Valid Marks"
                    Reply = "Show And Beep Valid Marks From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    ShowValidMarks = False
                    MainMenu.ShowValidMarksLabel.Text = "Show And Beep All Marks"
                    Reply = "Show And Beep All Marks From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                ' Only "1" selects the 12500 lb scale. Any other reply, including "-1", selects
                ' 25000.
                TheString = GetParameters("C|", 1)
                If TheString = "1" Then
                    ' The output scale is chosen by this reply alone. TensionUnits does not affect
                    ' it, and the log text names pounds in both branches.
                    TensionOutDefault = True
                    TensionOutput.TenOut12500RadioButton.Checked = True
                    Reply = "Tension Output 10V = 12500 Lbs From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                Else
                    TensionOutDefault = False
                    TensionOutput.TenOut25000RadioButton.Checked = True
                    Reply = "Tension Output 10V = 25000 Lbs From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("C?", 7)
                If TheString <> "-1" Then
                    If TensionUnits = "K" Then
                        ' Tension null follows TensionUnits and keeps two decimals. For example,
                        ' 100 lb gives 45.35924, which becomes "45.36".
                        TensionNull = Format(Val(TheString) * 0.4535924, ".00")
                        Reply = "Tension Null In Kilograms From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & TensionNull & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & TensionNull & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                    Else
                        ' In pounds, the reply is stored and logged exactly as received.
                        TensionNull = TheString
                        Reply = "Tension Null In Pounds From Acquisition Board"
                        Try
                            PrintLine(FileHandle, TimeString & " " & TensionNull & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & TensionNull & " " & Reply)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                    End If
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("Ca", 4)
                If TheString <> "-1" Then
                    ' The factor is stored as read. GroovedWheel, set above, decides which sheave
                    ' button the operator can use.
                    SheaveFactorDeepGroove = TheString
                    Reply = "Hi Tension Wheel Factor From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                i = i + 1

            Loop Until i = j Or TheString <> "-1"
            i = 0

            Do
                TheString = GetParameters("Cc", 7)
                If TheString <> "-1" Then
                    ' The full-scale value is stored as received. This method does not relate it
                    ' to the 12500 or 25000 choice from the C| step.
                    TensionOutFullscale = TheString
                    Reply = "Tension Out Fullscale From Acquisition Board"
                    Try
                        PrintLine(FileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & TheString & " " & Reply)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try
                End If
                ' This is the last loop, so i is not set back to 0 afterwards. Nothing below reads
                ' it.
                i = i + 1

            Loop Until i = j Or TheString <> "-1"

            ' The finish line goes to both logs.
            Reply = "Finished Retrieving Parameters From Acquisition Board"
            Try
                PrintLine(FileHandle, TimeString & " " & Reply)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try

            Try
                PrintLine(MirrorLogFileHandle, TimeString & " " & Reply)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            ' The blank padding lines and the column header go to the main log only. The mirror
            ' log ends with the finish line.
            Reply = "                                                               "
            ' After the finish line, the main log gets a space-filled line, the column header and
            ' another space-filled line, in that order.
            Try
                PrintLine(FileHandle, Reply)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            ' The header is a fixed literal. No column values are produced in this method.
            Reply = "Time Unit Stat Dir Depth Speed Tension Raw1 Raw2 Corr"
            Try
                PrintLine(FileHandle, Reply)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            Reply = "                                                               "
            Try
                PrintLine(FileHandle, Reply)
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try

            ' The correction label is built from four flags. Dynamic tension wins over marks, so
            ' if DynCorrToTension kept an earlier True while CorrToMarks is True, only the dynamic
            ' text shows. Pipe is named only together with marks. CorrToWheel adds "Depth Shim".
            ' For example, shim "0.5" with CD "1" and CG "1" gives "Mrk / Str, Pipe, Depth Shim",
            ' provided DynCorrToTension was False before the call.
            If CorrToWheel Then
                ' For example, CD "0", CE "1" and shim "0" leave CorrToWheel False, so the outer
                ' Else is taken. DynCorrToTension is True there, and the label reads "Dynamic
                ' Tension".
                If DynCorrToTension Then
                    MainMenu.CorrLabel.Text = "Dynamic Tension, Depth Shim"
                ElseIf CorrToMarks Then
                    If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe, Depth Shim"
                    Else
                        MainMenu.CorrLabel.Text = "Mrk / Str, Depth Shim"
                    End If
                Else
                    ' This text is reached when the shim is non-zero but neither dynamic nor marks
                    ' correction is on. A pipe setting of "1" alone does not change it.
                    MainMenu.CorrLabel.Text = "Depth Shim"
                End If
            Else
                ' This half matches the first half without the ", Depth Shim" suffix. The same
                ' order of tests applies: dynamic first, then marks, then marks with pipe.
                If DynCorrToTension Then
                    MainMenu.CorrLabel.Text = "Dynamic Tension"
                ElseIf CorrToMarks Then
                    If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe"
                    Else
                        MainMenu.CorrLabel.Text = "Mrk / Str"
                    End If
                Else
                    ' "None" is shown only when CorrToWheel, DynCorrToTension and CorrToMarks are
                    ' all False. PipeCorrToTension on its own cannot change this result.
                    MainMenu.CorrLabel.Text = "None"
                End If
            End If
            ' This runs once, after every read and log write above, and only when the port was
            ' open.
            oCP.ClearBothBuffers()
        End If

    End Sub

#End Region


End Module
