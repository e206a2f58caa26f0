' Lets the operator switch encoder 1, encoder 2 and the pulse output mode, each switch confirmed
' through the Respond dialog. Each click handler picks a one-character command and a log text from
' the current shared flag. If the shared Response flag is true after the dialog, the handler flips
' the flag, updates the matching text box, writes the character to oCP and appends a timestamped
' line to both the main and mirror log files. The TextChanged handlers then colour each box from
' the flag, so a handler must change the flag before the text.
Option Strict On
Option Explicit On

Public Class EncoderStatusForm
    ''' <summary>
    ''' Command character for the current click; each handler sets it in the branch that sees
    ''' Response true and sends it in the same handler right after.
    ''' </summary>
    Private WritePort As String
    Private Sub Encoder2TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Encoder2TextBox.TextChanged

        ' Colour follows Encoder2Enabled, not the text itself; BackColor is the same in both
        ' branches, so only ForeColor shows the state.
        If Encoder2Enabled Then
            Encoder2TextBox.BackColor = Color.Beige
            Encoder2TextBox.ForeColor = Color.Green
        Else
            Encoder2TextBox.BackColor = Color.Beige
            Encoder2TextBox.ForeColor = Color.Red
        End If

    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub

    Private Sub Encoder1TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Encoder1TextBox.TextChanged
        If Encoder1Enabled Then
            Encoder1TextBox.BackColor = Color.Beige
            Encoder1TextBox.ForeColor = Color.Green
        Else
            Encoder1TextBox.BackColor = Color.Beige
            Encoder1TextBox.ForeColor = Color.Red
        End If
    End Sub

    Private Sub Encoder1Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Encoder1Button.Click
        Dim LogMessage As String
        LogMessage = ""

        ' Val gives 0 for "0", "0.00" or text with no leading number, so all of these let the
        ' switch go ahead; any other depth shows the warning at the end.
        If Val(DEPTH) = 0 Then
            ' Encoder 1 may only change while encoder 2 is enabled, so these two buttons alone
            ' cannot disable both encoders; if encoder 2 is off the click does nothing and shows
            ' no message.
            If Encoder2Enabled Then
                If Encoder1Enabled Then
                    Respond.ResponseLabel.Text = "Would You Like To Disable Encoder 1?"
                    Respond.ShowDialog()
                    If Response Then
                        ' The flag is set before the text so that Encoder1TextBox_TextChanged,
                        ' raised by the new text, reads the new state and paints the box red.
                        Encoder1Enabled = False
                        Encoder1TextBox.Text = "Disabled"
                        WritePort = "g"
                        LogMessage = "Encoder 1 Disable Command From Hoistman"
                    End If

                Else
                    Respond.ResponseLabel.Text = "Would You Like To Enable Encoder 1?"
                    Respond.ShowDialog()

                    If Response Then
                        Encoder1Enabled = True
                        Encoder1TextBox.Text = "Enabled"
                        WritePort = "x"
                        LogMessage = "Encoder 1 Enable Command From Hoistman"
                    End If

                End If

                ' One check serves both branches; clearing the shared flag keeps a true value from
                ' one prompt from carrying into the next.
                If Response Then
                    Response = False

                    ' TimeDrive works as a busy flag around port access; if it is already set, the
                    ' command is skipped without notice, yet the log lines below are still
                    ' written.
                    If Not TimeDrive Then
                        TimeDrive = True
                        Dim byteToSend As Byte()
                        oCP.ClearBothBuffers()
                        ' ASCII gives one byte per character, so a single-character command goes
                        ' out as a single byte, e.g. "g" as 103.
                        byteToSend = (New System.Text.ASCIIEncoding).GetBytes(WritePort)
                        Try
                            oCP.WriteToPort(byteToSend)
                        Catch ex As Exception
                            MessageBox.Show("Unable To Send Encoder Command To Comm Port!")
                        End Try
                        TimeDrive = False
                    End If

                    Try
                        ' Each log write has its own Try, so a failure on the main log still lets
                        ' the mirror log be written; both failures show the same text.
                        PrintLine(FileHandle, (TimeString + " " + LogMessage))
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        'Do Nothing
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, (TimeString + " " + LogMessage))
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        'Do Nothing
                    End Try


                End If
            End If
        Else
            MessageBox.Show("Depth Must Be Zeroed First Before Requesting This Operation!")
        End If
    End Sub

    Private Sub Encoder2Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Encoder2Button.Click
        Dim LogMessage As String
        LogMessage = ""

        If Val(DEPTH) = 0 Then

            ' Mirrors the encoder 1 rule: encoder 2 changes only while encoder 1 is enabled.
            If Encoder1Enabled Then
                If Encoder2Enabled Then
                    Respond.ResponseLabel.Text = "Would You Like To Disable Encoder 2?"
                    Respond.ShowDialog()
                    If Response Then
                        ' Set before the text for the same reason as in the encoder 1 handler, so
                        ' the box turns red.
                        Encoder2Enabled = False
                        Encoder2TextBox.Text = "Disabled"
                        WritePort = "z"
                        LogMessage = "Encoder 2 Disable Command From Hoistman"
                    End If

                Else
                    Respond.ResponseLabel.Text = "Would You Like To Enable Encoder 2?"
                    Respond.ShowDialog()

                    If Response Then
                        Encoder2Enabled = True
                        Encoder2TextBox.Text = "Enabled"
                        WritePort = "y"
                        LogMessage = "Encoder 2 Enable Command From Hoistman"
                    End If

                End If

                If Response Then
                    Response = False



                    If Not TimeDrive Then
                        TimeDrive = True
                        Dim byteToSend As Byte()
                        oCP.ClearBothBuffers()
                        byteToSend = (New System.Text.ASCIIEncoding).GetBytes(WritePort)
                        Try
                            oCP.WriteToPort(byteToSend)
                        Catch ex As Exception
                            MessageBox.Show("Unable To Send Encoder Command To Comm Port!")
                        End Try
                        TimeDrive = False
                    End If

                    Try
                        PrintLine(FileHandle, (TimeString + " " + LogMessage))
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        'Do Nothing
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, (TimeString + " " + LogMessage))
                    Catch
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                        'Do Nothing
                    End Try

                End If
            End If
        Else
            MessageBox.Show("Depth Must Be Zeroed First Before Requesting This Operation!")
        End If
    End Sub

    Private Sub EncoderStatusForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub EncoderOutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EncoderOutButton.Click
        Dim LogMessage As String
        LogMessage = ""

        ' This switch has no depth or encoder guard, so the output mode can be changed at any
        ' depth; CorrectedOut alone decides whether raw ("_") or corrected ("+") is offered.
        If CorrectedOut Then
            Respond.ResponseLabel.Text = "Would You Like To Output Raw Counts?"
            Respond.ShowDialog()
            If Response Then
                ' Flag first, then text, so EncoderOutTextBox_TextChanged paints "Raw" red.
                CorrectedOut = False
                EncoderOutTextBox.Text = "Raw"
                WritePort = "_"
                LogMessage = "Raw Encoder 1 Output Pulses Command From Hoistman"
            End If
        Else
            Respond.ResponseLabel.Text = "Would You Like To Output Corrected Counts?"
            Respond.ShowDialog()
            If Response Then
                CorrectedOut = True
                EncoderOutTextBox.Text = "Corrected"
                WritePort = "+"
                LogMessage = "Corrected Encoder Output Pulses Command From Hoistman"
            End If
        End If

        If Response Then
            Response = False

            ' Same busy-flag rule as the encoder buttons; the error text names the corrected-out
            ' command whichever mode was sent.
            If Not TimeDrive Then
                TimeDrive = True
                Dim byteToSend As Byte()
                oCP.ClearBothBuffers()
                byteToSend = (New System.Text.ASCIIEncoding).GetBytes(WritePort)
                Try
                    oCP.WriteToPort(byteToSend)
                Catch ex As Exception
                    MessageBox.Show("Unable To Send Corrected Out Command To Comm Port!")
                End Try
                TimeDrive = False
            End If

            ' Logged even if the port write failed or was skipped, so the log records the request,
            ' not its delivery.
            Try
                PrintLine(FileHandle, (TimeString + " " + LogMessage))
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
                'Do Nothing
            End Try

            Try
                PrintLine(MirrorLogFileHandle, (TimeString + " " + LogMessage))
            Catch
                MsgBox("Error Appending To Hoistman Log File")
            Finally
                'Do Nothing
            End Try

        End If
    End Sub

    Private Sub EncoderOutTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EncoderOutTextBox.TextChanged
        ' Green marks corrected output and red marks raw; because the colour comes from
        ' CorrectedOut, the flag must already hold the new mode when the text changes.
        If CorrectedOut Then
            EncoderOutTextBox.BackColor = Color.Beige
            EncoderOutTextBox.ForeColor = Color.Green
        Else
            EncoderOutTextBox.BackColor = Color.Beige
            EncoderOutTextBox.ForeColor = Color.Red
        End If
    End Sub

End Class
