''' <summary>
''' Lets the operator choose whether the 10 V tension output stands for 12500 or 25000 Lbs. Picking
''' a radio button sets the shared TensionOutDefault flag, sends a one-character ASCII command
''' ("&lt;" or "&gt;") through oCP while TimeDrive is held True, and adds a timestamped line to both
''' the main and mirror Hoistman logs. While ProgramStart is True, nothing happens, so setting the
''' buttons at startup sends and logs nothing.
''' </summary>
Public Class TensionOutputForm
    ''' <summary>
    ''' Holds the command character for the next send; both handlers overwrite it before each write.
    ''' </summary>
    Dim WritePort As String
#Region "Code"
    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub
    Private Sub TenOut12500RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TenOut12500RadioButton.CheckedChanged
        Dim LogFileString As String
        If Not ProgramStart Then
            ' CheckedChanged also fires on the button being cleared, so this test gives one send
            ' and one log entry per switch.
            If TenOut12500RadioButton.Checked Then
                TensionOutDefault = True
                ' If TimeDrive is already True, the command is skipped, but TensionOutDefault and
                ' both log lines are still written.
                If Not TimeDrive Then
                    TimeDrive = True
                    Call oCP.ClearBothBuffers()
                    WritePort = "<"
                    Dim ByteEncoder As New System.Text.ASCIIEncoding
                    Dim OutByArray() As Byte = ByteEncoder.GetBytes(WritePort)
                    Try
                        Call oCP.WriteToPort(OutByArray)
                    Catch Excep As Exception
                        Call MessageBox.Show("Unable To Send < To Comm Port!")
                    End Try
                    ' Cleared after the Try block, so a failed write still releases TimeDrive.
                    TimeDrive = False
                End If
                LogFileString = "Tension Output 10V = 12500 Lbs From Hoistman"
                Try
                    PrintLine(FileHandle, TimeString & " " & LogFileString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
                ' Separate Try blocks mean a failed main-log write does not stop the mirror entry.
                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & LogFileString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
            End If
        End If
    End Sub

    Private Sub TenOut25000RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TenOut25000RadioButton.CheckedChanged
        Dim LogFileString As String
        If Not ProgramStart Then
            If TenOut25000RadioButton.Checked Then
                ' False marks the 25000 Lbs scale; the 12500 handler sets True.
                TensionOutDefault = False
                If Not TimeDrive Then
                    TimeDrive = True
                    Call oCP.ClearBothBuffers()
                    WritePort = ">"
                    Dim ByteEncoder As New System.Text.ASCIIEncoding
                    Dim OutByArray() As Byte = ByteEncoder.GetBytes(WritePort)
                    Try
                        Call oCP.WriteToPort(OutByArray)
                    Catch Excep As Exception
                        Call MessageBox.Show("Unable To Send > To Comm Port!")
                    End Try
                    TimeDrive = False
                End If
                LogFileString = "Tension Output 10V = 25000 Lbs From Hoistman"
                Try
                    PrintLine(FileHandle, TimeString & " " & LogFileString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & LogFileString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
            End If
        End If
    End Sub
#End Region
End Class
