''' <summary>
''' Handles the alarm volume slider. Each change maps the slider position to a gain level, sends it
''' over the serial port as a "v" command when the port is open, then rewrites the data file with
''' all current settings. The gain is cached in the shared AlarmGainValue, so an unchanged level
''' skips both the send and the file write.
''' </summary>
Public Class VolumeForm

    Private Sub AxSlider2_ResizeEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxSlider2.ResizeEvent
    End Sub

    Private Sub AxSlider2_Value_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxSlider2.Change

        Dim MsgToOailer As String
        Dim GainValue As Integer

        ' Maps the slider linearly onto 42 and up. For example, 5 gives 105.5, which CInt rounds
        ' to the even 106; 0 gives 42.
        GainValue = CInt((AxSlider2.Value * 12.7) + 42)

        ' A slider value of 7 gives 130.9, which rounds to 131, so it is capped at 127.
        If GainValue > 127 Then
            GainValue = 127
        End If

        If AlarmGainValue = GainValue Then
            Exit Sub
        End If

        AlarmGainValue = GainValue
        AlarmSliderValue = Str(AlarmGainValue).Trim
        MsgToOailer = "v" + AlarmSliderValue

        If CommMenu.CommPortOpen = True Then   'Comm Port Must Be Opened To Send Message To Oailer!
            ' Stale bytes are discarded from both buffers before the new command goes out.
            oCP.ClearBothBuffers()

            Dim ee As New System.Text.ASCIIEncoding

            ' The command is ASCII text ended by a carriage return, for example "v106" followed by
            ' Chr(13).
            Dim ob() As Byte = ee.GetBytes(MsgToOailer + Chr(13))
            Try
                oCP.WriteToPort(ob)
            Catch ex As Exception
                MessageBox.Show("Unable To Write New Alarm Slider Value To Comm Port!")

            End Try

        End If

        Try

            DATFileHandle = FreeFile()

            ' Output mode truncates the file, so every change rewrites the whole file. The order
            ' of the Write calls below sets the field order a reader must expect.
            FileOpen(DATFileHandle, DATFileName, OpenMode.Output)

            ' Only the first checked scale option is saved; if none of the first three is checked,
            ' 20000 is written.
            If SetTensionScale.BarScale0_2000.Checked = True Then
                Write(DATFileHandle, "2000")
            Else
                If SetTensionScale.BarScale0_5000.Checked = True Then
                    Write(DATFileHandle, "5000")
                Else
                    If SetTensionScale.BarScale0_10000.Checked = True Then
                        Write(DATFileHandle, "10000")
                    Else
                        Write(DATFileHandle, "20000")
                    End If
                End If
            End If

            If SetTensionScale.AnalogButton0_500.Checked = True Then
                Write(DATFileHandle, "500")
            Else
                Write(DATFileHandle, "1000")
            End If

            If SetTensionScale.IncrementalButton.Checked = True Then
                Write(DATFileHandle, "Incremental")
            Else
                Write(DATFileHandle, "Differential")
            End If

            Write(DATFileHandle, Str(AlarmVolume.AxSlider2.Value).Trim)
            Write(DATFileHandle, Str(MainMenu.AxSlider1.Value).Trim)

            Write(DATFileHandle, FixedWellMarkerDepth)

        Catch
            MsgBox("Error Creating Hoistman Data File")
        Finally

            ' Runs even after a failed open or write, so the file number is always released.
            FileClose(DATFileHandle)
        End Try

    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub

    Private Sub VolumeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub AlarmMaxLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub AlarmMinLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
