''' <summary>
''' Shows the operator dialog for turning the mark-with-stretch, dynamic stretch and pipe stretch
''' depth corrections on and off. Each button first requires the depth reading to be zero and a yes
''' answer from the shared Respond dialog. It then sends a one-letter command through oCP, flips a
''' shared flag (CorrToMarks, DynCorrToTension or PipeCorrToTension), and writes the change to both
''' the main and the mirror log. The flags depend on each other: dynamic correction excludes the
''' mark and pipe corrections, and pipe correction requires mark correction. After any attempt, the
''' correction summary on MainMenu.CorrLabel is rebuilt from the current flags.
''' </summary>
Public Class DepthCorrForm

    ''' <summary>
    ''' WritePort holds the command text for the next port write and is overwritten by every handler
    ''' before each send; ReadPort is not used by any code in this class.
    ''' </summary>
    Dim ReadPort, WritePort As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Toggles mark-with-stretch correction; when it ends up enabled, also prompts for tool weight
    ''' and then mud weight and sends each accepted value to the port.
    ''' </summary>
    Private Sub MMDCorrButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMDCorrButton.Click
        Dim Entry As String = ""
        ' The depth must read zero. Val gives 0 for an empty or non-numeric DEPTH string too, so
        ' those also pass this check.
        If Val(DEPTH) = 0 Then
            If CorrToMarks Then
                Respond.ResponseLabel.Text = "Would You Like To Disable Mark w/Stretch Correction?"
            Else
                Respond.ResponseLabel.Text = "Would You Like To Enable Mark w/Stretch Correction?"
            End If
            ' Response is read once Respond closes and is cleared straight away, so a later prompt
            ' cannot reuse a stale yes.
            Respond.ShowDialog()
            If Response Then
                Response = False
                ' The command depends on the state before the toggle: "Q" is sent while marks
                ' correction is on, to turn it off, and "m" while it is off. No carriage return
                ' follows these single-letter commands.
                If CorrToMarks Then
                    WritePort = "Q"
                Else
                    WritePort = "m"
                End If
                ' TimeDrive acts as a busy flag around the port write. If it is already set,
                ' nothing is sent, but the flag change, text and log entries below still go ahead.
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    Dim myEncoder As New System.Text.ASCIIEncoding
                    Dim ByteArray() As Byte = myEncoder.GetBytes(WritePort)
                    Try
                        oCP.WriteToPort(ByteArray)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send m/Q To Comm Port!")
                    End Try

                    TimeDrive = False
                End If
                ' Each flag is changed before its status text is set, because the TextChanged
                ' handlers choose red or green from the flag, not from the text.
                If CorrToMarks Then
                    CorrToMarks = False
                    MMDCorrText.Text = "Disabled"
                    AutoCorrSettings.DynStretchCorrButton.Enabled = True
                    Entry = "Disable Magnetic Mark w/Stretch Correction Command From Hoistman"
                    Try
                        PrintLine(FileHandle, TimeString & " " & Entry)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & Entry)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    ' Pipe stretch correction can only be on together with mark correction, so
                    ' turning marks off also clears the pipe flag and logs that change. No "b"
                    ' command is sent to the port for this.
                    If PipeCorrToTension Then
                        PipeCorrToTension = False
                        AutoCorrSettings.PipeStrCorrText.Text = "Disabled"
                        Entry = "Disable Pipe Stretch Correction Command From Hoistman"
                        Try
                            PrintLine(FileHandle, TimeString & " " & Entry)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & Entry)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                    End If
                Else
                    ' Turning marks on also turns dynamic stretch correction off and disables its
                    ' button, because the two modes exclude each other. No "j" command is sent for
                    ' the dynamic change here.
                    CorrToMarks = True
                    MMDCorrText.Text = "Enabled"
                    Entry = "Enable Magnetic Mark w/Stretch Correction Command From Hoistman"
                    Try
                        PrintLine(FileHandle, TimeString & " " & Entry)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & Entry)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    DynCorrToTension = False
                    DynStrCorrText.Text = "Disabled"
                    AutoCorrSettings.DynStretchCorrButton.Enabled = False
                End If
                ' The tool and mud weight prompts run only on the enable path, since CorrToMarks
                ' is true here only when it has just been turned on.
                If CorrToMarks Then
                    Dim LowestVal, HighestVal As Double
                    Dim WriteString, Write2String As String
                    GetInput.PreviousValue.Text = ToolWeight
                    ' The tool weight limits follow TensionUnits: kilograms when it is "K", pounds
                    ' otherwise. The kilogram limits are the pound limits converted, since 1 Lb is
                    ' about 0.45 Kg and 10000 Lb is about 4536 Kg.
                    If TensionUnits = "K" Then
                        LowestVal = 0.45
                        HighestVal = 4536
                        GetInput.Note.Text = "Range: .45 - 4536 Kg"
                    Else
                        LowestVal = 1
                        HighestVal = 10000
                        GetInput.Note.Text = "Range: 1 - 10000 Lb"
                    End If
                    GetInput.NewLabel.Text = "Set Tool Weight"
                    GetInput.ShowDialog()
                    ' UpdateData is read after GetInput closes and is not reset here; when it is
                    ' false the previous ToolWeight is kept and nothing is sent.
                    If UpdateData Then
                        ' Both ends are inclusive. With "K" units, 0.45 and 4536 are accepted and
                        ' 4537 is rejected.
                        If Val(GetInput.NewValue.Text) >= LowestVal And Val(GetInput.NewValue.Text) <= HighestVal Then
                            ToolWeight = GetInput.NewValue.Text
                            If TensionUnits = "K" Then
                                ' Kilograms are converted to pounds before sending: 100 Kg becomes
                                ' 100 * 2.205 = 220.5. Str puts a leading space before a positive
                                ' number, giving " 220.5".
                                WriteString = Str((Val(ToolWeight) * 2.205))
                            Else
                                WriteString = ToolWeight
                            End If
                            If TimeDrive = False Then
                                TimeDrive = True
                                oCP.ClearBothBuffers()
                                ' Trim removes that leading space, so the port receives "T220.5"
                                ' followed by a carriage return. Value commands end in vbCr,
                                ' unlike the one-letter commands.
                                WritePort = "T" & WriteString.Trim
                                Dim myEncoder2 As New System.Text.ASCIIEncoding
                                Dim ByteArray2() As Byte = myEncoder2.GetBytes(WritePort & vbCr)
                                Try
                                    oCP.WriteToPort(ByteArray2)
                                Catch ex As Exception
                                    MessageBox.Show("Unable To Send T To Comm Port!")
                                End Try

                                TimeDrive = False
                            End If
                            Entry = "Set Tool Weight Command From Hoistman"
                            Try
                                PrintLine(FileHandle, TimeString & " " & ToolWeight & " " & Entry)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try

                            Try
                                PrintLine(MirrorLogFileHandle, TimeString & " " & ToolWeight & " " & Entry)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try

                        Else
                            ' A rejected value leaves ToolWeight as it was, logs nothing, and the
                            ' mud weight prompt still follows.
                            MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
                        End If
                    End If

                    ' The same GetInput dialog is reused, so every label, the note and the
                    ' previous value are set again before it is shown.
                    GetInput.PreviousValue.Text = MudWeight
                    GetInput.NewLabel.Text = "Set Mud Weight"
                    ' The mud weight limits follow DepthUnits instead of TensionUnits: Kg/cu.M
                    ' when it is "M", Lb/Gal otherwise.
                    If DepthUnits = "M" Then
                        LowestVal = 120
                        HighestVal = 12000
                        GetInput.Note.Text = "Range: 120 - 12000 Kg/cu.M"
                    Else
                        LowestVal = 1
                        HighestVal = 100
                        GetInput.Note.Text = "Range: 1 - 100 Lb/Gal"
                    End If
                    GetInput.ShowDialog()
                    If UpdateData Then
                        If Val(GetInput.NewValue.Text) >= LowestVal And Val(GetInput.NewValue.Text) <= HighestVal Then
                            MudWeight = GetInput.NewValue.Text
                            If DepthUnits = "M" Then
                                ' Kg/cu.M is converted to Lb/Gal before sending: 1200 *
                                ' 0.008345404 = 10.0144848, sent as "B10.0144848" plus a carriage
                                ' return.
                                Write2String = Str((Val(MudWeight) * 0.008345404))
                            Else
                                Write2String = MudWeight
                            End If
                            If TimeDrive = False Then
                                TimeDrive = True
                                oCP.ClearBothBuffers()
                                WritePort = "B" & Write2String.Trim
                                Dim myEncoder3 As New System.Text.ASCIIEncoding
                                Dim ByteArray3() As Byte = myEncoder3.GetBytes(WritePort & vbCr)
                                Try
                                    oCP.WriteToPort(ByteArray3)
                                Catch ex As Exception
                                    MessageBox.Show("Unable To Send B To Comm Port!")
                                End Try

                                TimeDrive = False
                            End If
                            Entry = "Set Mud Weight Command From Hoistman"
                            Try
                                PrintLine(FileHandle, TimeString & " " & MudWeight & " " & Entry)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try

                            Try
                                PrintLine(MirrorLogFileHandle, TimeString & " " & MudWeight & " " & Entry)
                            Catch
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try

                        Else
                            MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
                        End If
                    End If
                End If
            End If
            ' Rebuilds the summary label from the flags. This runs whenever depth is zero, even
            ' after a no answer. Dynamic tension takes priority over marks, pipe is only shown
            ' together with marks, and "Depth Shim" is added when CorrToWheel is set. For example,
            ' with marks and pipe on and no wheel correction the label reads "Mrk / Str, Pipe".
            If CorrToWheel Then
                If DynCorrToTension Then
                    MainMenu.CorrLabel.Text = "Dynamic Tension, Depth Shim"
                ElseIf CorrToMarks Then
                    If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe, Depth Shim"
                    Else
                        MainMenu.CorrLabel.Text = "Mrk / Str, Depth Shim"
                    End If
                Else
                    MainMenu.CorrLabel.Text = "Depth Shim"
                End If
            Else
                If DynCorrToTension Then
                    MainMenu.CorrLabel.Text = "Dynamic Tension"
                ElseIf CorrToMarks Then
                    If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe"
                    Else
                        MainMenu.CorrLabel.Text = "Mrk / Str"
                    End If
                Else
                    MainMenu.CorrLabel.Text = "None"
                End If
            End If
        Else
            ' All of this handler's changes are skipped while depth is not zero.
            MessageBox.Show("Depth Must Be Zeroed First Before Requesting This Operation!")
        End If

    End Sub

    ''' <summary>
    ''' Toggles dynamic stretch correction, which excludes the other two modes by disabling or
    ''' enabling their buttons instead of clearing their flags.
    ''' </summary>
    Private Sub DynStretchCorrButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DynStretchCorrButton.Click
        Dim Entry As String = ""

        If Val(DEPTH) = 0 Then
            If DynCorrToTension Then
                Respond.ResponseLabel.Text = "Would You Like To Disable Dynamic Stretch Correction?"
            Else
                Respond.ResponseLabel.Text = "Would You Like To Enable Dynamic Stretch Correction?"
            End If
            Respond.ShowDialog()
            If Response Then
                Response = False
                ' The command depends on the state before the toggle: "j" while dynamic correction
                ' is on, to turn it off, and "k" while it is off.
                If DynCorrToTension Then
                    WritePort = "j"
                Else
                    WritePort = "k"
                End If
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    Dim myEncoder As New System.Text.ASCIIEncoding
                    Dim ByteArray() As Byte = myEncoder.GetBytes(WritePort)
                    Try
                        oCP.WriteToPort(ByteArray)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send k/j To Comm Port!")
                    End Try

                    TimeDrive = False
                End If
                ' Turning dynamic correction off enables the mark and pipe buttons again on the
                ' AutoCorrSettings instance. Their own flags are not changed.
                If DynCorrToTension Then
                    DynCorrToTension = False
                    DynStrCorrText.Text = "Disabled"
                    AutoCorrSettings.MMDCorrButton.Enabled = True
                    AutoCorrSettings.PipeCorrButton.Enabled = True
                    Entry = "Disable Dynamic Stretch Correction Command From Hoistman"
                    Try
                        PrintLine(FileHandle, TimeString & " " & Entry)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & Entry)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                Else
                    ' Turning dynamic correction on only disables the mark and pipe buttons.
                    ' CorrToMarks and PipeCorrToTension stay as they were, and the label below
                    ' shows "Dynamic Tension" first in any case.
                    DynCorrToTension = True
                    DynStrCorrText.Text = "Enabled"
                    AutoCorrSettings.MMDCorrButton.Enabled = False
                    AutoCorrSettings.PipeCorrButton.Enabled = False
                    Entry = "Enable Dynamic Stretch Correction Command From Hoistman"
                    Try
                        PrintLine(FileHandle, TimeString & " " & Entry)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & Entry)
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                End If
            End If
            ' Same flag-to-label rules as in the mark correction handler; any change must be
            ' repeated in all three copies to keep the label consistent.
            If CorrToWheel Then
                If DynCorrToTension Then
                    MainMenu.CorrLabel.Text = "Dynamic Tension, Depth Shim"
                ElseIf CorrToMarks Then
                    If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe, Depth Shim"
                    Else
                        MainMenu.CorrLabel.Text = "Mrk / Str, Depth Shim"
                    End If
                Else
                    MainMenu.CorrLabel.Text = "Depth Shim"
                End If
            Else
                If DynCorrToTension Then
                    MainMenu.CorrLabel.Text = "Dynamic Tension"
                ElseIf CorrToMarks Then
                    If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe"
                    Else
                        MainMenu.CorrLabel.Text = "Mrk / Str"
                    End If
                Else
                    MainMenu.CorrLabel.Text = "None"
                End If
            End If
        Else
            MessageBox.Show("Depth Must Be Zeroed First Before Requesting This Operation!")
        End If
    End Sub

    Private Sub WhlCorrButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Only closes the form. Every setting has already been applied and logged by the button
    ''' handlers.
    ''' </summary>
    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub

    Private Sub DepthCorrForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Toggles pipe stretch correction. Enabling it also turns on mark correction if that is off,
    ''' because pipe correction depends on it.
    ''' </summary>
    Private Sub PipeCorrButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PipeCorrButton.Click
        Dim Entry As String = ""

        If Val(DEPTH) = 0 Then
            If PipeCorrToTension Then
                Respond.ResponseLabel.Text = "Would You Like To Disable Pipe Stretch Correction?"
            Else
                Respond.ResponseLabel.Text = "Would You Like To Enable Pipe Stretch Correction?"
            End If
            Respond.ShowDialog()
            If Response Then
                Response = False
                ' The command depends on the state before the toggle: "b" while pipe correction is
                ' on, to turn it off, and "e" while it is off.
                If PipeCorrToTension Then
                    WritePort = "b"
                Else
                    WritePort = "e"
                End If
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    Dim myEncoder As New System.Text.ASCIIEncoding
                    Dim ByteArray() As Byte = myEncoder.GetBytes(WritePort)
                    Try
                        oCP.WriteToPort(ByteArray)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send e To Comm Port!")
                    End Try

                    TimeDrive = False
                End If
                ' Turning pipe correction off leaves mark correction on.
                If PipeCorrToTension Then
                    PipeCorrToTension = False
                    PipeStrCorrText.Text = "Disabled"
                    Entry = "Disable Pipe Stretch Correction Command From Hoistman"
                Else
                    ' When marks are already on, nothing changes here. Otherwise the marks flag,
                    ' text and button are set and that change is logged at once, before Entry is
                    ' reused for the pipe message. No "m" command is sent, and no tool or mud
                    ' weight is asked for.
                    If CorrToMarks Then
                    Else
                        CorrToMarks = True
                        AutoCorrSettings.MMDCorrText.Text = "Enabled"
                        AutoCorrSettings.DynStretchCorrButton.Enabled = False
                        Entry = "Enable Mark w/Stretch Correction Command From Hoistman"
                        Try
                            PrintLine(FileHandle, TimeString & " " & Entry)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                        Try
                            PrintLine(MirrorLogFileHandle, TimeString & " " & Entry)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try

                    End If
                    ' The flag is set before the text so the TextChanged handler colours the text
                    ' green.
                    PipeCorrToTension = True
                    PipeStrCorrText.Text = "Enabled"
                    Entry = "Enable Pipe Stretch Correction Command From Hoistman"
                End If
                ' Both paths end here, so a single pair of writes logs whichever pipe message
                ' Entry holds. When marks were turned on just above, the log gets two pairs of
                ' lines: the mark line and then the pipe line.
                Try
                    PrintLine(FileHandle, TimeString & " " & Entry)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & Entry)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try

            End If
            ' Same flag-to-label rules as the other two handlers.
            If CorrToWheel Then
                If DynCorrToTension Then
                    MainMenu.CorrLabel.Text = "Dynamic Tension, Depth Shim"
                ElseIf CorrToMarks Then
                    If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe, Depth Shim"
                    Else
                        MainMenu.CorrLabel.Text = "Mrk / Str, Depth Shim"
                    End If
                Else
                    MainMenu.CorrLabel.Text = "Depth Shim"
                End If
            Else
                If DynCorrToTension Then
                    MainMenu.CorrLabel.Text = "Dynamic Tension"
                ElseIf CorrToMarks Then
                    If PipeCorrToTension Then
                        MainMenu.CorrLabel.Text = "Mrk / Str, Pipe"
                    Else
                        MainMenu.CorrLabel.Text = "Mrk / Str"
                    End If
                Else
                    MainMenu.CorrLabel.Text = "None"
                End If
            End If

        Else
            MessageBox.Show("Depth Must Be Zeroed First Before Requesting This Operation!")
        End If
    End Sub

    ''' <summary>
    ''' The colours come from CorrToMarks, not from the text, so the flag must be set before the
    ''' text is assigned. The handler only runs when the text actually changes.
    ''' </summary>
    Private Sub MMDCorrText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMDCorrText.TextChanged
        If CorrToMarks Then
            MMDCorrText.BackColor = Color.Beige
            MMDCorrText.ForeColor = Color.Green
        Else
            MMDCorrText.BackColor = Color.Beige
            MMDCorrText.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Green when dynamic correction is on, red when it is off, read from DynCorrToTension at the
    ''' moment the text changes.
    ''' </summary>
    Private Sub DynStrCorrText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DynStrCorrText.TextChanged
        If DynCorrToTension Then
            DynStrCorrText.BackColor = Color.Beige
            DynStrCorrText.ForeColor = Color.Green
        Else
            DynStrCorrText.BackColor = Color.Beige
            DynStrCorrText.ForeColor = Color.Red
        End If
    End Sub

    Private Sub WhlCorrText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Green when pipe correction is on, red when it is off, read from PipeCorrToTension, which is
    ''' always set before the text in this class.
    ''' </summary>
    Private Sub PipeStrCorrText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PipeStrCorrText.TextChanged
        If PipeCorrToTension Then
            PipeStrCorrText.BackColor = Color.Beige
            PipeStrCorrText.ForeColor = Color.Green
        Else
            PipeStrCorrText.BackColor = Color.Beige
            PipeStrCorrText.ForeColor = Color.Red
        End If
    End Sub

End Class
