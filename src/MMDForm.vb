''' <summary>
''' Lets the operator view and change magnetic-mark settings of a device on a serial link, and logs
''' each change. Most handlers follow one pattern. They ask through a shared dialog: GetInput for
''' values, with the result flag in UpdateData, or Respond for yes/no, with the result in Response.
''' They turn the choice into a short ASCII command and write it through oCP only while the shared
''' TimeDrive flag is False, holding it True during the exchange. Query handlers read a fixed number
''' of reply characters from oCP.InputStreamString. Log lines start with TimeString and go to
''' FileHandle and MirrorLogFileHandle; lines carrying mark counts also go to MMKFileHandle.
''' </summary>
Public Class MMDForm
    ''' <summary>
    ''' Holds the command text built by the current handler; every sending handler overwrites it
    ''' before use, so no value carries over between handlers.
    ''' </summary>
    Dim WritePort As String

    Private Sub AnalogMarkButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DigitalMarkButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OnWindowLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Maps the typed spacing onto three commands by threshold: 100 or more gives "100" and XC, 50
    ''' up to below 100 gives "50" and XL, and anything lower gives "20" and XT, including text that
    ''' Val reads as 0. For example, "30" becomes 20 and sends "XT" plus a carriage return.
    ''' </summary>
    Private Sub OffWindowBoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetInput.NewLabel.Text = "Mark Spacing"
        GetInput.PreviousValue.Text = DisableMark
        GetInput.Note.Text = "Valid Values: 20M, 50M, 100FT"
        GetInput.ShowDialog()
        ' UpdateData is set by the GetInput dialog; when it is False the entry is dropped and
        ' nothing is shown or sent.
        If UpdateData = True Then
            If Val(GetInput.NewValue.Text) >= 100 Then
                DisableMark = "100"
                WritePort = "XC"
            ElseIf Val(GetInput.NewValue.Text) >= 50 Then
                DisableMark = "50"
                WritePort = "XL"
            Else
                DisableMark = "20"
                WritePort = "XT"
            End If
            OffMarkBox.Text = DisableMark
            ' The new value is stored and displayed even when TimeDrive is already True, in which
            ' case no command is sent.
            If TimeDrive = False Then
                TimeDrive = True
                ' Clearing both buffers first keeps stale bytes out of this exchange.
                oCP.ClearBothBuffers()
                Dim encoding As New System.Text.ASCIIEncoding()
                Dim byteToSend As Byte() = encoding.GetBytes(WritePort + Chr(13))
                Try
                    oCP.WriteToPort(byteToSend)
                Catch ex As Exception
                    MessageBox.Show("Unable To Send X To Comm Port!")
                End Try
                ' Reset after the Try block so that a failed write does not leave TimeDrive stuck
                ' at True.
                TimeDrive = False
            End If
        End If
    End Sub
    Private Sub OffMarkBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OffMarkBox.TextChanged

    End Sub

    Private Sub OnMarkBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnMarkBox.TextChanged

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub MarkWindowSizeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkWindowSizeLabel.Click

    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Joins every entry of MarkTableArray into one text block, each entry followed by CRLF, and
    ''' shows it modally in MarkTable with focus on its exit button.
    ''' </summary>
    Private Sub MarkTableButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim LongStr As String
        Dim I As Int16
        LongStr = ""

        For I = 0 To UBound(MarkTableArray)
            LongStr = LongStr & MarkTableArray(I) & vbCrLf
        Next

        MarkTable.MarkTextBox.Text = LongStr
        MarkTable.ExitButton.Select()
        MarkTable.ShowDialog()
    End Sub

    Private Sub MMDForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub StrongMarkButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub AllMarkButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' After a Yes, sends the single character "|" with no trailing carriage return, unlike the
    ''' setting commands. Response is reset at once so the next question starts from No.
    ''' </summary>
    Private Sub IntensifyEnableButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Respond.ResponseLabel.Text = "Would You Like To Toggle Intensify Enable?"
        Respond.ShowDialog()
        If Response = True Then
            Response = False
            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                WritePort = "|"
                Dim encoding As New System.Text.ASCIIEncoding()
                Dim byteToSend As Byte() = encoding.GetBytes(WritePort)
                Try
                    oCP.WriteToPort(byteToSend)
                Catch ex As Exception
                    MessageBox.Show("Unable To Send | To Comm Port!")
                End Try
                TimeDrive = False
            End If
        End If
    End Sub

    Private Sub IntensifyEnableTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' After a Yes, sends "O" with no carriage return, then clears the stored mark readings and
    ''' writes log lines.
    ''' </summary>
    Private Sub FindFirstMarkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindFirstMarkButton.Click
        Dim Msg As String
        Msg = ""
        Respond.ResponseLabel.Text = "Would You Like To Send 'RESET MARKS' Command?"
        Respond.ShowDialog()
        If Response = True Then
            Response = False
            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                WritePort = "O"
                Dim encoding As New System.Text.ASCIIEncoding()
                Dim byteToSend As Byte() = encoding.GetBytes(WritePort)
                Try
                    oCP.WriteToPort(byteToSend)
                Catch ex As Exception
                    MessageBox.Show("Unable To Send O To Comm Port!")
                End Try
                TimeDrive = False
                ' Clears the held mark depth and the main menu's last-mark and spacing boxes so
                ' readings from before the reset are not left on screen.
                MarkDepth = ""
                MainMenu.LastMarkBox.Text = ""
                MainMenu.MarkSpacingBox.Text = ""
                ' Uses the StrongMarks and AllMarks strings currently held, so the log keeps the
                ' ratio as it stood before the reset. These lines are written only when the port
                ' was free.
                Msg = "Strong Mark Ratio Before RESET MARKS Command Issued"
                Try
                    PrintLine(FileHandle, (TimeString + " Strong: " + StrongMarks + " All: " + AllMarks + " " + Msg))
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
                Try
                    PrintLine(MirrorLogFileHandle, (TimeString + " Strong: " + StrongMarks + " All: " + AllMarks + " " + Msg))
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
                ' Of the reset log lines, only this ratio line also goes to MMKFileHandle.
                Try
                    PrintLine(MMKFileHandle, (TimeString + " Strong: " + StrongMarks + " All: " + AllMarks + " " + Msg))
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
            End If
            ' Written whenever the reset was confirmed, even if TimeDrive blocked the send.
            Msg = "Reset Magnetic Marks Command From Hoistman"
            Try
                PrintLine(FileHandle, (TimeString + " " + Msg))
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            Try
                PrintLine(MirrorLogFileHandle, (TimeString + " " + Msg))
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Val reads the leading number, so "50F" gives 50 and "100F" gives 100. The steps are: 100 or
    ''' more gives 100Ft/XC, 50 or more gives 50Mt/XL, 25 or more gives 25Mt/XF, 20 or more gives
    ''' 20Mt/XT, and anything else gives 10Mt/XX. For example, "22" gives 20Mt and sends "XT".
    ''' </summary>
    Private Sub MarkSpacingButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkSpacingButton.Click
        Dim Msg As String
        Msg = ""
        GetInput.NewLabel.Text = "Mark Spacing"
        GetInput.PreviousValue.Text = DisableMark
        GetInput.Note.Text = "Valid Values: 10M, 20M, 25M, 50M, 50F,100F"
        GetInput.ShowDialog()
        If UpdateData = True Then
            If Val(GetInput.NewValue.Text) >= 100 Then
                DisableMark = "100Ft"
                WritePort = "XC"
                Msg = "Set 100 Feet Magnetic Mark Spacing Command From Hoistman"
            ElseIf Val(GetInput.NewValue.Text) >= 50 Then
                DisableMark = "50Mt"
                WritePort = "XL"
                Msg = "Set 50 Meter Magnetic Mark Spacing Command From Hoistman"
            ElseIf Val(GetInput.NewValue.Text) >= 25 Then
                DisableMark = "25Mt"
                WritePort = "XF"
                Msg = "Set 25 Meter Magnetic Mark Spacing Command From Hoistman"
            ElseIf Val(GetInput.NewValue.Text) >= 20 Then
                DisableMark = "20Mt"
                WritePort = "XT"
                Msg = "Set 20 Meter Magnetic Mark Spacing Command From Hoistman"
            Else
                DisableMark = "10Mt"
                WritePort = "XX"
                Msg = "Set 10 Meter Magnetic Mark Spacing Command From Hoistman"
            End If
            ' A value of 50 can mean metres or feet, so a second question picks the unit. Yes
            ' keeps XL; No switches to XG and rewrites the log message.
            If DisableMark = "50Mt" Then
                Respond.ResponseLabel.Text = "Press YES For 50Mt - NO For 50Ft"
                Respond.ShowDialog()
                If Response = True Then
                    Response = False
                    DisableMark = "50Mt"
                    WritePort = "XL"
                Else
                    DisableMark = "50Ft"
                    WritePort = "XG"
                    Msg = "Set 50 Feet Magnetic Mark Spacing Command From Hoistman"
                End If
            End If
            OffMarkBox.Text = DisableMark
            ' As elsewhere, the command is skipped while TimeDrive is True, but the log lines
            ' below are still written.
            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                Dim encoding As New System.Text.ASCIIEncoding()
                Dim byteToSend As Byte() = encoding.GetBytes(WritePort + Chr(13))
                Try
                    oCP.WriteToPort(byteToSend)
                Catch ex As Exception
                    MessageBox.Show("Unable To Send X To Comm Port!")
                End Try
                TimeDrive = False
            End If
            Try
                PrintLine(FileHandle, (TimeString + " " + Msg))
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
            Try
                PrintLine(MirrorLogFileHandle, (TimeString + " " + Msg))
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
            End Try
        End If
    End Sub


    ''' <summary>
    ''' The accepted range depends on DepthUnits. "M" allows 0.1 to 0.9 metres; any other value
    ''' allows 0.3 to 2.96 feet. Both ends are inclusive. Out-of-range input is rejected and
    ''' EnableMark is left unchanged.
    ''' </summary>
    Private Sub WindowSizeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowSizeButton.Click
        Dim Msg As String
        Msg = ""

        GetInput.NewLabel.Text = "Set Window Size"
        GetInput.PreviousValue.Text = EnableMark
        Dim MinRange As Double
        Dim MaxRange As Double
        If DepthUnits = "M" Then
            MinRange = 0.1
            MaxRange = 0.9
            GetInput.Note.Text = "Range: 0.1 Mt - 0.9 Mt"
        Else
            MinRange = 0.3
            MaxRange = 2.96
            GetInput.Note.Text = "Range: 0.3 Ft - 2.96 Ft"
        End If
        GetInput.ShowDialog()
        If UpdateData = True Then
            If Val(GetInput.NewValue.Text) >= MinRange And Val(GetInput.NewValue.Text) <= MaxRange Then
                EnableMark = GetInput.NewValue.Text
                OnMarkBox.Text = EnableMark
                Dim NewEnableMark As String
                ' The command always carries feet: a metre value is divided by 0.3048, so 0.5
                ' becomes about 1.6404. A feet value is sent as typed.
                If DepthUnits = "M" Then
                    NewEnableMark = Str(Val(EnableMark) / 0.3048)
                Else
                    NewEnableMark = EnableMark
                End If
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    ' Str puts a leading space before positive numbers, which Trim removes. For
                    ' example, 0.5 m gives "Y1.64041994750656" followed by a carriage return.
                    WritePort = "Y" + NewEnableMark.Trim
                    Dim encoding As New System.Text.ASCIIEncoding()
                    Dim byteToSend As Byte() = encoding.GetBytes(WritePort + Chr(13))
                    Try
                        oCP.WriteToPort(byteToSend)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send Y To Comm Port!")
                    End Try
                    TimeDrive = False
                End If
                Msg = "Set Magnetic Mark Window Width Command From Hoistman"
                Try
                    ' The log records EnableMark as entered, in the operator's units, not the
                    ' converted value sent to the port.
                    PrintLine(FileHandle, (TimeString + " " + EnableMark + " " + Msg))
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
                Try
                    PrintLine(MirrorLogFileHandle, (TimeString + " " + EnableMark + " " + Msg))
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
            Else
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends "C&amp;", reads a 7-character reply as the cumulative mark correction and shows it in
    ''' RawEncoder. TimeDrive stays True until that dialog closes, so the port is held while the
    ''' value is on screen.
    ''' </summary>
    Private Sub MarkCorrectionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkCorrectionButton.Click
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()
            WritePort = "C&"
            Dim encoding As New System.Text.ASCIIEncoding()
            Dim byteToSend As Byte() = encoding.GetBytes(WritePort + Chr(13))
            Try
                oCP.WriteToPort(byteToSend)
            Catch ex As Exception
                MessageBox.Show("Unable To Send C& To Comm Port!")
            End Try
            ' Read errors are swallowed, so MarkCorrection takes whatever InputStreamString holds
            ' after the attempt.
            Try
                oCP.Read(7)
            Catch ex As Exception
            End Try
            MarkCorrection = oCP.InputStreamString
            oCP.ClearBothBuffers()
            RawEncoder.Note1.Text = "Cummulative Mark Corr."
            RawEncoder.RawEncoderTextBox.Text = MarkCorrection
            RawEncoder.ShowDialog()
            TimeDrive = False
        End If
    End Sub

    Private Sub StrongMarksRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub WeakMarksRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs two queries in a row: "C!" for the strong-mark count, then "C@" for the all-mark count,
    ''' each reading 5 characters. The buffers are cleared between them so the second reply is not
    ''' mixed with the first.
    ''' </summary>
    Private Sub MarkRatioButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkRatioButton.Click
        Dim Msg As String
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()
            WritePort = "C!"
            Dim encoding As New System.Text.ASCIIEncoding()
            Dim byteToSend As Byte() = encoding.GetBytes(WritePort + Chr(13))
            Try
                oCP.WriteToPort(byteToSend)
            Catch ex As Exception
                MessageBox.Show("Unable To Send C! To Comm Port!")
            End Try
            Try
                oCP.Read(5)
            Catch ex As Exception
            End Try
            StrongMarks = oCP.InputStreamString
            oCP.ClearBothBuffers()
            MarkRatio.StrongMarksTextBox.Text = StrongMarks
            WritePort = "C@"
            byteToSend = encoding.GetBytes(WritePort + Chr(13))
            Try
                oCP.WriteToPort(byteToSend)
            Catch ex As Exception
                MessageBox.Show("Unable To Send C@ To Comm Port!")
            End Try
            Try
                oCP.Read(5)
            Catch ex As Exception
            End Try
            AllMarks = oCP.InputStreamString
            oCP.ClearBothBuffers()
            MarkRatio.AllMarksTextBox.Text = AllMarks
            TimeDrive = False
            ' The ratio is the rounded value of strong divided by all, times 100. For example,
            ' strong 45 and all 60 give 75, shown as " 75%" because Str adds a leading space. An
            ' all-mark count of zero, or one Val reads as zero, shows "N/A" and sets
            ' MarkRatioNumber to 100.
            If Val(AllMarks) = 0 Then
                MarkRatio.RatioTextBox.Text = "N/A"
                MarkRatioNumber = 100
            Else
                MarkRatioNumber = Math.Round((Val(StrongMarks) / (Val(AllMarks))) * 100)
                MarkRatio.RatioTextBox.Text = Str(MarkRatioNumber) + "%"
            End If
        End If
        ' The logging and the dialog below run even when TimeDrive blocked the query, in which
        ' case they use the previously held StrongMarks and AllMarks.
        Msg = "Operator Checked Strong Mark Ratio"
        Try
            PrintLine(FileHandle, (TimeString + " Strong: " + StrongMarks + " All: " + AllMarks + " " + Msg))
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally
        End Try
        Try
            PrintLine(MirrorLogFileHandle, (TimeString + " Strong: " + StrongMarks + " All: " + AllMarks + " " + Msg))
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally
        End Try
        Try
            PrintLine(MMKFileHandle, (TimeString + " Strong: " + StrongMarks + " All: " + AllMarks + " " + Msg))
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally
        End Try
        MarkRatio.ShowDialog()
    End Sub
End Class
