' When the 7/16 line-size radio button becomes checked, this handler loads that size's tension
' limits, line weight, volume, stretch coefficient and sheave factors from shared arrays at index
' 4, shows the limits on MainMenu and checks the matching SetLineSize3K button. It then sends "N4"
' over the oCP port, drains and clears the port buffers, and writes each new value to both the
' main and mirror log files. Finally it asks GetParameters for the tension alarm ("CC") and
' shutdown ("CP") values, which override the table values when a reply arrives. The shared flags
' ProgramStart and TimeDrive keep nested or overlapping runs from starting.
Partial Public Class LineSizeForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' CheckedChanged fires both when the button is checked and when it is unchecked, so only the
    ''' checked case does any work; the unchecked case leaves through the Else branch.
    ''' </summary>
    Private Sub Button7_16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7_16.CheckedChanged
        Dim EventMessageString As String = ""

        ' ProgramStart is a shared suppression flag: while it is True this handler returns at
        ' once, so changes made in code do not start a port exchange.
        If ProgramStart = True Then
            Exit Sub
        ElseIf SetLineSize.Button7_16.Checked Then
            ' ProgramStart is raised only while the companion button is checked, so that change
            ' cannot re-run a handler that tests the flag as this one does, and is lowered right
            ' after.
            ProgramStart = True
            SetLineSize3K.Button1_4.Checked = True
            ProgramStart = False
            ' Index 4 selects the 7/16 entries in every parallel table below, so all of these
            ' tables must share the same ordering of line sizes.
            LineSizeIndex = 4
            LineOther = False
            ' These table values are only provisional; the CC and CP polls further down replace
            ' them when the acquisition side answers.
            TensionAlarm = TenAlarmArray(LineSizeIndex)
            MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
            TensionSD = TenSDArray(LineSizeIndex)
            MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
            LineWeight = LineWeightArray(LineSizeIndex)
            LineVolume = LineVolumeArray(LineSizeIndex)
            StretchCoef = StretchCoefArray(LineSizeIndex)
            SheaveFactor = LineFacArray(LineSizeIndex)
            SheaveFactorDeepGroove = LineFacDeepGrooveArray(LineSizeIndex)
        Else
            Exit Sub
        End If

        ' TimeDrive acts as a busy flag around the port exchange; a second call that arrives while
        ' it is set skips the command, the logging and the polling, and the flag is cleared at the
        ' end.
        If TimeDrive Then
            Exit Sub
        Else
            TimeDrive = True
        End If

        oCP.ClearBothBuffers()

        WritePort = "N4"

        Dim bytesToSend As Byte()
        Dim encoding As New System.Text.ASCIIEncoding
        ' The command goes out as ASCII bytes ending in a carriage return, giving the three bytes
        ' "N", "4" and CR.
        bytesToSend = encoding.GetBytes(WritePort & vbCr)

        Try
            oCP.WriteToPort(bytesToSend)
        Catch ex As Exception
            MessageBox.Show("Unable To Send N4 To Comm Port!")
        End Try

        'if writing to a serial port device
        Try
            ' Reads one byte at a time until Read returns -1, which empties any reply; an
            ' exception ends the drain and is ignored.
            Do
            Loop Until oCP.Read(1) = -1
        Catch ex As Exception

        End Try

        oCP.ClearBothBuffers()

        EventMessageString = "Set Line Size 7/16 Command From Hoistman"
        Try
            ' Every logged event goes to FileHandle and then to MirrorLogFileHandle, and each
            ' write has its own Try, so a failure on one file does not stop the other.
            PrintLine(FileHandle, TimeString & " " & EventMessageString)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try

        Try
            PrintLine(MirrorLogFileHandle, TimeString & " " & EventMessageString)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try

        ' The value is written before the label, for example the time, the weight and then "New
        ' Line Weight".
        EventMessageString = "New Line Weight"

        Try
            PrintLine(FileHandle, TimeString & " " & LineWeight & " " & EventMessageString)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try

        Try
            PrintLine(MirrorLogFileHandle, TimeString & " " & LineWeight & " " & EventMessageString)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try

        EventMessageString = "New Line Volume"

        Try
            PrintLine(FileHandle, TimeString & " " & LineVolume & " " & EventMessageString)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try

        Try
            PrintLine(MirrorLogFileHandle, TimeString & " " & LineVolume & " " & EventMessageString)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try

        EventMessageString = "New Line Stretch Coefficient"

        Try
            PrintLine(FileHandle, TimeString & " " & StretchCoef & " " & EventMessageString)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try

        Try
            PrintLine(MirrorLogFileHandle, TimeString & " " & StretchCoef & " " & EventMessageString)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try

        EventMessageString = "New Sheave Factor"

        Try
            PrintLine(FileHandle, TimeString & " " & SheaveFactor & " " & EventMessageString)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try

        Try
            PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactor & " " & EventMessageString)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try

        EventMessageString = "New Deep Grooved Sheave Factor"

        Try
            PrintLine(FileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & EventMessageString)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try

        Try
            PrintLine(MirrorLogFileHandle, TimeString & " " & SheaveFactorDeepGroove & " " & EventMessageString)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally

        End Try

        Retry = 0

        Do
            ' The loop ends when a reply other than "-1" arrives or when Retry reaches
            ' RETRYDEFINE.
            Parameter = GetParameters("CC", 5)
            If Parameter <> "-1" Then
                If TensionUnits = "K" Then
                    ' With kilogram units the pound value is scaled and rounded; a reply of "1000"
                    ' gives 453.59, rounded to 454, and Str returns " 454" with a leading space
                    ' for the sign.
                    TensionAlarm = Str(Math.Round(Val(Parameter) * 0.4535924))
                Else
                    TensionAlarm = Parameter
                End If
                MainMenu.TensionAlarmLabel.Text = "Tension Alarm: " & TensionAlarm
                ' The bar value is capped at its Maximum; CInt takes only values up to that cap.
                If Val(TensionAlarm) > MainMenu.TenAlarmBar.Maximum Then
                    MainMenu.TenAlarmBar.Value = MainMenu.TenAlarmBar.Maximum
                Else
                    MainMenu.TenAlarmBar.Value = CInt(Val(TensionAlarm))
                End If
                EventMessageString = "New Tension Alarm Value From Acquisition"
                Try
                    PrintLine(FileHandle, TimeString & " " & TensionAlarm & " " & EventMessageString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally

                End Try
                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & TensionAlarm & " " & EventMessageString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally

                End Try
            End If
            ' Retry counts attempts, whether or not they succeed.
            Retry = Retry + 1
        Loop Until Retry = RETRYDEFINE = True Or Parameter <> "-1"

        Retry = 0

        Do
            ' This poll repeats the CC pattern for the shutdown value, with the same unit scaling,
            ' but it updates only the label, not a bar.
            Parameter = GetParameters("CP", 5)
            If Parameter <> "-1" Then
                If TensionUnits = "K" Then
                    TensionSD = Str(Math.Round(Val(Parameter) * 0.4535924))
                Else
                    TensionSD = Parameter
                End If
                MainMenu.TensionSDLabel.Text = "Tension Shutdown Alarm: " & TensionSD
                'Acquisition Tension Shutdown Value
                EventMessageString = "New Tension Shutdown Value From Acquisition"
                Try
                    PrintLine(FileHandle, TimeString & " " & TensionSD & " " & EventMessageString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally

                End Try
                Try
                    PrintLine(MirrorLogFileHandle, TimeString & " " & TensionSD & " " & EventMessageString)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally

                End Try
            End If
            Retry = Retry + 1
        Loop Until Retry = RETRYDEFINE = True Or Parameter <> "-1"

        ' The busy flag is cleared only on this normal path, after both polls have finished.
        TimeDrive = False

    End Sub

End Class
