' Handles the 9/32 line-size option on this form by loading that size's tension alarm, shutdown,
' weight, volume, stretch and sheave values from shared tables and showing the alarms on MainMenu.
' Unless TimeDrive already shows an exchange in progress, it then sends N1 to the controller,
' drains the port and logs every new value to the main and mirror log files. Last, it asks the
' acquisition unit for the live tension alarm and shutdown values with CC and CP, which replace
' the table values on screen and in the logs. ProgramStart and TimeDrive are shared flags that
' gate this work.
Option Strict Off
Option Explicit On
Imports System.Text
Partial Public Class LineSizeForm
    Inherits System.Windows.Forms.Form

#Region "Hoistman Specific Declarations"
#End Region

    ''' <summary>
    ''' Runs on every change of the Checked state, but the work is done only when the SetLineSize
    ''' instance's 9/32 button is the one that became checked. Clearing that button does nothing
    ''' here.
    ''' </summary>
    Private Sub Button9_32_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9_32.CheckedChanged
        Dim Message As String

        Message = ""

        ' ProgramStart suppresses this handler while another handler is changing button states, so
        ' one selection does not start a chain of nested handlers.
        If ProgramStart = False Then
            If SetLineSize.Button9_32.Checked = True Then
                ' Raising ProgramStart before checking the matching button on SetLineSize3K keeps
                ' that form's handler from repeating this work. The flag is lowered right after.
                ProgramStart = True
                SetLineSize3K.Button9_32.Checked = True
                ProgramStart = False
                ' Index 1 selects the 9/32 entry in every per-size table read below, so all six
                ' values come from the same row.
                LineSizeIndex = 1

                'A boolean variable that determine what to do with timed data.
                LineOther = False

                'Update Ten Alarm And Label.
                TensionAlarm = TenAlarmArray(LineSizeIndex)
                ' These labels first show the table values. When the acquisition unit answers CC
                ' or CP below, its values overwrite them.
                MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm

                'Update Ten SD And Label.
                TensionSD = TenSDArray(LineSizeIndex)
                MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD

                'Update Line Weight.
                LineWeight = LineWeightArray(LineSizeIndex)

                'Update Line Volume.
                LineVolume = LineVolumeArray(LineSizeIndex)

                'Update Stretch Coef.
                StretchCoef = StretchCoefArray(LineSizeIndex)

                'Update Sheave Factor.
                SheaveFactor = LineFacArray(LineSizeIndex)

                'Update Sheave Factor Deep Groove.
                SheaveFactorDeepGroove = LineFacDeepGrooveArray(LineSizeIndex)

                'Send N1 To Acquisition To Indicate The Following Info Are Set Point Related.
                If TimeDrive = False Then
                    ' Holding TimeDrive True for the whole exchange keeps other code that checks
                    ' it out of the port. It is set back to False only after both parameter loops
                    ' finish.
                    TimeDrive = True
                    ' Both buffers are emptied before N1 is sent, so leftover bytes are not taken
                    ' as the reply.
                    oCP.ClearBothBuffers()

                    'Send N1 Command To The Controller.
                    WritePort = "N1"
                    Dim encoding2 As New System.Text.ASCIIEncoding()
                    ' Commands are sent as ASCII bytes ended by a carriage return, Chr(13).
                    Dim byteString2() As Byte = encoding2.GetBytes(WritePort & Chr(13))
                    Try
                        ' A failed write only shows a message. The steps below still run.
                        oCP.WriteToPort(byteString2)
                    Catch Exception2 As Exception
                        MessageBox.Show("Unable To Send N1 To Comm Port!")
                    End Try

                    'Clear The Buffers.
                    Try
                        ' Reads one byte at a time until Read returns -1, throwing away whatever
                        ' the controller sent back after N1. Any exception just ends the drain.
                        While oCP.Read(1) <> -1
                        End While
                    Catch Exception2 As Exception
                    End Try
                    ' A second clear after the drain, so GetParameters starts with empty buffers.
                    oCP.ClearBothBuffers()

                    'Send Change In Line Size To Log File.
                    Message = "Set Line Size 9/32 Command From Hoistman"

                    Try
                        ' Each entry is written to FileHandle and then to MirrorLogFileHandle,
                        ' each in its own Try. If one file fails, the other still gets the line,
                        ' and only a message box reports the failure.
                        PrintLine(FileHandle, TimeString & " " & Message)
                    Catch ex As Exception
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & Message)
                    Catch ex As Exception
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'New Line Weight.
                    Message = "New Line Weight"

                    Try
                        ' Value entries use the form "time value description", for example the
                        ' time, then the line weight, then "New Line Weight".
                        PrintLine(FileHandle, TimeString & " " & LineWeight & " " & Message)
                    Catch ex As Exception
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & LineWeight & " " & Message)
                    Catch ex As Exception
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'New Line Volume.
                    Message = "New Line Volume"

                    Try
                        PrintLine(FileHandle, TimeString & " " & LineVolume & " " & Message)
                    Catch ex As Exception
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & LineVolume & " " & Message)
                    Catch ex As Exception
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'New Line Stretch Coefficient.
                    Message = "New Line Stretch Coefficient"

                    Try
                        PrintLine(FileHandle, TimeString & " " & StretchCoef & " " & Message)
                    Catch ex As Exception
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & StretchCoef & " " & Message)
                    Catch ex As Exception
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'New Sheave Factor.
                    Message = "New Sheave Factor"

                    Try
                        PrintLine(FileHandle, TimeString & " " & SheaveFactor & " " & Message)
                    Catch ex As Exception
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactor & " " & Message)
                    Catch ex As Exception
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'New Deep Grooved Sheave Factor.
                    Message = "New Deep Grooved Sheave Factor"

                    Try
                        PrintLine(FileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & Message)
                    Catch ex As Exception
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    Try
                        PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & Message)
                    Catch ex As Exception
                        MsgBox("Error Appending To Hoistman Log File")
                    Finally
                    End Try

                    'Retrieve The Ten Alarm Parameter.  Issue Repeated Requests To Make Sure The Line Is Good.
                    Retry = 0
                    ' Sends at least one CC request. It stops at the first reply other than "-1"
                    ' or when Retry reaches RETRYDEFINE. If every try fails, TensionAlarm keeps
                    ' its table value.
                    Do
                        'Capture The Tension Alarm Parameter.
                        Parameter = GetParameters("CC", 5)

                        If Parameter <> "-1" Then
                            'If The Tension Units Are Kilos Then Perform The Necessary Conversion.
                            If TensionUnits = "K" Then
                                ' In kilo mode the reply is scaled by 0.4535924 and rounded. For
                                ' example 1000 gives 453.5924, which rounds to 454. Math.Round
                                ' rounds halves to the even number, and Str puts a leading space
                                ' before a positive number, so the label shows " 454".
                                TensionAlarm = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionAlarm = Parameter
                            End If
                            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                            'Update The Ten Alarm Bar
                            If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
                                ' Values above the bar's Maximum are set to Maximum, so large
                                ' alarm settings still show as a full bar.
                                MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
                            Else
                                ' Val reads the leading number in the string, so the space added
                                ' by Str does no harm here.
                                MainMenu.TenAlarmBar.Value = CInt(Val(TensionAlarm))
                            End If
                            Message = "New Tension Alarm Value From Acquisition"
                            Try
                                PrintLine(FileHandle, TimeString & " " & TensionAlarm & " " & Message)
                            Catch ex As Exception
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try

                            Try
                                PrintLine(MirrorLogFileHandle, TimeString & " " & TensionAlarm & " " & Message)
                            Catch ex As Exception
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If

                        ' Retry counts every request, including the one that succeeded.
                        Retry = Retry + 1
                    Loop Until Retry = RETRYDEFINE Or Parameter <> "-1"

                    'Retrieve The Ten SD Parameter.  Issue Repeated Requests To Make Sure The Line Is Good.
                    Retry = 0
                    ' Same retry loop as above, this time for the shutdown value with CP. It runs
                    ' even when CC never answered. Its result updates only the label and the logs,
                    ' not a bar.
                    Do
                        'Capture The Tens Shutdown Alarm Parameter.
                        Parameter = GetParameters("CP", 5)

                        If Parameter <> "-1" Then
                            'If The Tension Units Are Kilos Then Perform The Necessary Conversion.
                            If TensionUnits = "K" Then
                                ' Same kilo conversion as the alarm value. For example, 2000
                                ' becomes 907.1848, which rounds to 907.
                                TensionSD = Str(Math.Round(Val(Parameter) * 0.4535924))
                            Else
                                TensionSD = Parameter
                            End If
                            ' On success the label shows the unit's value. If every try fails, it
                            ' keeps the table value set earlier.
                            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                            Message = "New Tension Shutdown Value From Acquisition"
                            Try
                                PrintLine(FileHandle, TimeString & " " & TensionSD & " " & Message)
                            Catch ex As Exception
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try

                            Try
                                PrintLine(MirrorLogFileHandle, TimeString & " " & TensionSD & " " & Message)
                            Catch ex As Exception
                                MsgBox("Error Appending To Hoistman Log File")
                            Finally
                            End Try
                        End If

                        ' Once this loop ends, TimeDrive is cleared below so timed data handling
                        ' can use the port again.
                        Retry = Retry + 1
                    Loop Until Retry = RETRYDEFINE Or Parameter <> "-1"

                    'Done Communicating With The Acquisition Unit.
                    TimeDrive = False
                End If
            End If
        End If

    End Sub
End Class
