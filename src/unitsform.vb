''' <summary>
''' Relabels and rescales the main window's depth, speed and tension displays when a unit radio
''' button is checked, and stores the pick in the shared DepthUnits and TensionUnits codes. The
''' CheckedChanged handlers run for every check, whether made by the operator or from code, while
''' the shared Click handler adds the board command and the log entries. TimeDrive works as a shared
''' flag: the command is written only when it is False, and it is held True during the write.
''' </summary>
Public Class unitsform

    '********************************************************
    'The UNITS FORM picks feet or meters and pounds or
    'kilograms. Checking a button, by the operator or by the
    'units code in the board's packets, relabels and rescales
    'the main window.
    '********************************************************

    Private Sub FeetButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeetButton.CheckedChanged
        If FeetButton.Checked Then
            DepthUnits = "F"
            MainMenu.DepthLabel.Text = "DEPTH (feet)"
            MainMenu.LineSpeedLabel.Text = "SPEED  (fpm)"
        End If
    End Sub

    Private Sub MetersButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MetersButton.CheckedChanged
        If MetersButton.Checked Then
            DepthUnits = "M"
            MainMenu.DepthLabel.Text = "DEPTH (meters)"
            MainMenu.LineSpeedLabel.Text = "SPEED  (mpm)"
        End If
    End Sub

    Private Sub PoundsButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PoundsButton.CheckedChanged
        If PoundsButton.Checked Then
            TensionUnits = "P"
            MainMenu.TensionUnitsLabel.Text = "TENSION BAR (X1000 Lbs)"
            ' Pound scale: the bar runs to 20000 with 20 tic lines labelled up to 20, so one line
            ' per 1000 lb, matching the X1000 label.
            MainMenu.AxSlider.TicMaxNumber = 20
            MainMenu.AxSlider.TicLineNum = 20
            MainMenu.AxSlider.Max = 20000
            MainMenu.TenAlarmBar.Maximum = 20000
            MainMenu.AxSlider.TicEnd = 20000
            ' The meter spans -1000 to 1000 lb around its zero.
            MainMenu.AxMeter.TicMaxNumber = 1000
            MainMenu.AxMeter.TicMinNumber = -1000
            MainMenu.AxMeter.PanelMax = 1000
            MainMenu.AxMeter.PanelMin = -1000
        End If
    End Sub

    Private Sub KGButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KGButton.CheckedChanged
        If KGButton.Checked Then
            TensionUnits = "K"
            MainMenu.TensionUnitsLabel.Text = "TENSION BAR (X1000 Kgs)"
            ' Kilogram scale halves the range to 10000 and labels up to 10 but keeps 20 tic lines,
            ' so each line marks 500 kg; the meter spans -500 to 500.
            MainMenu.AxSlider.TicMaxNumber = 10
            MainMenu.AxSlider.TicLineNum = 20
            MainMenu.AxSlider.Max = 10000
            MainMenu.TenAlarmBar.Maximum = 10000
            MainMenu.AxSlider.TicEnd = 10000
            MainMenu.AxMeter.TicMaxNumber = 500
            MainMenu.AxMeter.TicMinNumber = -500
            MainMenu.AxMeter.PanelMax = 500
            MainMenu.AxMeter.PanelMin = -500
        End If
    End Sub

    ''' <summary>
    ''' Only an operator's pick is sent to the board and logged; the checks made from code raise
    ''' no Click. The command is U and the unit's first letter: F, M, P or K.
    ''' </summary>
    Private Sub UnitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeetButton.Click, MetersButton.Click, PoundsButton.Click, KGButton.Click
        Dim LogFileString As String
        ' When TimeDrive is already True the command is skipped, but the log entries below are
        ' still written.
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()
            Dim encoding As New System.Text.ASCIIEncoding()
            ' The first letter of the button text picks the unit, so "Meters" gives U, M and a
            ' carriage return.
            Dim byteToSend As Byte() = encoding.GetBytes("U" & CType(sender, RadioButton).Text.Substring(0, 1) & Chr(13))
            Try
                oCP.WriteToPort(byteToSend)
            Catch ex As Exception
                MessageBox.Show("Unable To Send U To Comm Port!")
            End Try
            ' Reached even when the write fails, because the exception is caught above, so the
            ' flag never stays set.
            TimeDrive = False
        End If
        LogFileString = "Set Units To " & CType(sender, RadioButton).Text & " Command From Hoistman"
        ' Each log gets its own Try, so a failure on the main log does not stop the mirror log
        ' from being written.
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
    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub
End Class
