' Applies the 7/32 line size when that option becomes checked, as long as the change was not made
' by code. It first checks the matching option in SetLineSize3K. It then loads row 0 of the
' per-size tables into the shared line and tension values and updates the main menu labels. If no
' port exchange is already running, it sends N0, drains and clears the port buffers, and logs each
' new value to both log files. Finally it requests the tension alarm (CC) and shutdown (CP)
' values, retrying each up to RETRYDEFINE times. The shared flags ProgramStart and TimeDrive keep
' the mirroring and the port exchange from re-entering.
Option Strict Off
Option Explicit On

Partial Public Class LineSizeForm
	Inherits System.Windows.Forms.Form
	
    Private Sub Button7_32_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button7_32.CheckedChanged
        Dim msgstring As String = ""

      ' While ProgramStart is True the check state is being set by code, so this handler does
      ' nothing.
      If (ProgramStart = False) Then
         ' Unchecking also raises CheckedChanged, but only the transition to checked does any
         ' work.
         If (SetLineSize.Button7_32.Checked = True) Then
            ' ProgramStart is raised around the mirrored check so that any handler reading it,
            ' this one included, skips the change that check causes. It must be reset right after,
            ' or every later click on this option would be ignored.
            ProgramStart = True
            SetLineSize3K.Button7_32.Checked = True
            ProgramStart = False
            ' Index 0 selects the same row in every per-size table, so the weight, volume, stretch
            ' and sheave values all belong to 7/32. The alarm and shutdown values shown here may
            ' be replaced by the values read back below.
            LineSizeIndex = 0
            LineOther = False
            TensionAlarm = TenAlarmArray(LineSizeIndex)
            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
            TensionSD = TenSDArray(LineSizeIndex)
            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
            LineWeight = LineWeightArray(LineSizeIndex)
            LineVolume = LineVolumeArray(LineSizeIndex)
            StretchCoef = StretchCoefArray(LineSizeIndex)
            SheaveFactor = LineFacArray(LineSizeIndex)
            SheaveFactorDeepGroove = LineFacDeepGrooveArray(LineSizeIndex)

            ' TimeDrive marks a port exchange in progress. When it is already True, only the local
            ' values and labels change, and nothing is sent, logged or requested.
            If TimeDrive = False Then
               TimeDrive = True
               oCP.ClearBothBuffers()
               WritePort = "N0"
               Dim encoding As New System.Text.ASCIIEncoding
               ' The command is N0 followed by a carriage return, encoded as ASCII bytes.
               Dim myWriteBuffer As Byte() = encoding.GetBytes(WritePort & vbCr)

               Try
                  oCP.WriteToPort(myWriteBuffer)
               Catch ex As Exception
                  ' A failed write only shows a message, and the rest of the method still runs.
                  MessageBox.Show("Unable To Send N0 To Comm Port!")
               End Try

               Try
                  'Clean Com Port Buffer
                  Dim Count As Integer
                  ' Reading one byte at a time until Read returns -1 discards any leftover reply,
                  ' such as one to N0, before the parameter requests. Errors during this drain are
                  ' ignored.
                  Do
                     Count = oCP.Read(1)
                  Loop Until Count = -1

               Catch ex As Exception

               End Try

               oCP.ClearBothBuffers()

               msgstring = "Set Line Size 7/32 Command From Hoistman"

               ' Each value goes to the main log and the mirror log in separate Try blocks, so a
               ' failure on one file does not skip the other file or the later values.
               Try
                  PrintLine(FileHandle, TimeString & " " & msgstring)
               Catch
                  MsgBox("Error Appending To Hoistman Log File")
               End Try

               Try
                  PrintLine(MirrorLogFileHandle, TimeString & " " & msgstring)

               Catch
                  MsgBox("Error Appending To Hoistman Log File")
               End Try

               msgstring = "New Line Weight"
               Try
                  PrintLine(FileHandle, TimeString & " " & LineWeight & " " & msgstring)
               Catch
                  MsgBox("Error Appending To Hoistman Log File")
               End Try

               Try
                  PrintLine(MirrorLogFileHandle, TimeString & " " & LineWeight & " " & msgstring)

               Catch
                  MsgBox("Error Appending To Hoistman Log File")
               End Try

               msgstring = "New Line Volume"
               Try
                  PrintLine(FileHandle, TimeString & " " & LineVolume & " " & msgstring)
               Catch
                  MsgBox("Error Appending To Hoistman Log File")
               End Try

               Try
                  PrintLine(MirrorLogFileHandle, TimeString & " " & LineVolume & " " & msgstring)

               Catch
                  MsgBox("Error Appending To Hoistman Log File")
               End Try

               msgstring = "New Line Stretch Coefficient"
               Try
                  PrintLine(FileHandle, TimeString & " " & StretchCoef & " " & msgstring)
               Catch
                  MsgBox("Error Appending To Hoistman Log File")
               End Try

               Try
                  PrintLine(MirrorLogFileHandle, TimeString & " " & StretchCoef & " " & msgstring)

               Catch
                  MsgBox("Error Appending To Hoistman Log File")
               End Try

               msgstring = "New Sheave Factor"
               Try
                  PrintLine(FileHandle, TimeString & " " & SheaveFactor & " " & msgstring)
               Catch
                  MsgBox("Error Appending To Hoistman Log File")
               End Try

               Try
                  PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactor & " " & msgstring)

               Catch
                  MsgBox("Error Appending To Hoistman Log File")
               End Try

               msgstring = "New Deep Grooved Sheave Factor"
               Try
                  PrintLine(FileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & msgstring)
               Catch
                  MsgBox("Error Appending To Hoistman Log File")
               End Try

               Try
                  PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & msgstring)

               Catch
                  MsgBox("Error Appending To Hoistman Log File")
               End Try

               ' Retry counts attempts. The loop stops after RETRYDEFINE tries or at the first
               ' answer other than "-1", which is treated as no value. If every try returns "-1",
               ' the table value loaded above stays in place.
               Retry = 0

                 Do

                     Parameter = MainModule.GetParameters("CC", 5)

                     If Parameter <> "-1" Then
                         ' In K units the reply is multiplied by 0.4535924 and rounded. For
                         ' example, "1000" gives 453.5924, which rounds to 454, and Str turns that
                         ' into " 454" with a leading space.
                         If TensionUnits = "K" Then
                             TensionAlarm = Str(Math.Round(Val(Parameter) * 0.4535924))
                         Else
                             TensionAlarm = Parameter
                         End If
                         MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm


                         msgstring = "New Tension Alarm Value From Acquisition"
                         Try
                             PrintLine(FileHandle, TimeString & " " & TensionAlarm & " " & msgstring)
                         Catch
                             MsgBox("Error Appending To Hoistman Log File")
                         End Try

                         Try
                             PrintLine(MirrorLogFileHandle, TimeString & " " & TensionAlarm & " " & msgstring)

                         Catch
                             MsgBox("Error Appending To Hoistman Log File")
                         End Try
                     End If

                     Retry = Retry + 1
                 Loop Until Retry = RETRYDEFINE Or Parameter <> "-1"

                 ' The count is reset so the shutdown request gets its own full set of attempts.
                 Retry = 0

                 Do

                     Parameter = MainModule.GetParameters("CP", 5)

                     If Parameter <> "-1" Then
                         If TensionUnits = "K" Then
                             TensionSD = Str(Math.Round(Val(Parameter) * 0.4535924))
                         Else
                             TensionSD = Parameter
                         End If
                         MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD


                         msgstring = "New Tension Shutdown Value From Acquisition"
                         Try
                             PrintLine(FileHandle, TimeString & " " & TensionSD & " " & msgstring)
                         Catch
                             MsgBox("Error Appending To Hoistman Log File")
                         End Try

                         Try
                             PrintLine(MirrorLogFileHandle, TimeString & " " & TensionSD & " " & msgstring)

                         Catch
                             MsgBox("Error Appending To Hoistman Log File")
                         End Try
                     End If

                     Retry = Retry + 1
                 Loop Until Retry = RETRYDEFINE Or Parameter <> "-1"
                 ' Clearing TimeDrive lets the next line-size change talk to the port again.
                 TimeDrive = False
            End If

         End If

      End If
   End Sub

End Class
