' Lets the operator set tool weight, mud weight, line weight, line volume and the cable stretch
' coefficient, and query actual stretch, calculated stretch and the stretch profile, by sending
' short ASCII commands through oCP. Each setter takes a value from the shared GetInput dialog and
' checks it against a unit-dependent range. Metric tool and line weights and metric mud weight are
' converted to pounds, then sent as a letter-prefixed command, and the change is appended with the
' time to both the main and the mirror log files. Each port exchange runs only while TimeDrive is
' false; the handler sets it true for the exchange and clears it afterwards, so a handler that
' finds it set skips the port. Queries clear the buffers, read a fixed number of characters and
' show the reply in the RawEncoder or ProfileTable dialog.
Option Strict Off
Option Explicit On 

Public Class StretchParamsForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Event Procedures"
    ''' <summary>
    ''' Holds the command text just built; every handler assigns it before encoding, so no handler
    ''' reads a value left by another.
    ''' </summary>
    Dim WritePort As String
    '****************************************************************************************************
    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Close()
    End Sub
    '****************************************************************************************************
#End Region
#Region "Functions"

    '****************************************************************************************************
    Private Sub ToolWeightButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolWeightButton.Click
        Dim Comment As String = ""
        GetInput.PreviousValue.Text = ToolWeight
        Dim Min, Max As Double
        ' The range follows TensionUnits: "K" uses kilogram limits of 0.45 to 4536, which are the
        ' pound limits of 1 to 10000 divided by about 2.205; any other value uses pounds.
        If TensionUnits = "K" Then
            Min = 0.45
            Max = 4536
            GetInput.Note.Text = "Range: .45 - 4536 Kg"
        Else
            Min = 1
            Max = 10000
            GetInput.Note.Text = "Range: 1 - 10000 Lb"
        End If
        GetInput.NewLabel.Text = "Set Tool Weight"
        GetInput.ShowDialog()
        If UpdateData Then
            ' Val reads leading digits and returns 0 when there are none, so blank or non-numeric
            ' entries fail the lower bound and are rejected; "12abc" counts as 12.
            If Val(GetInput.NewValue.Text) >= Min And Val(GetInput.NewValue.Text) <= Max Then
                ToolWeight = GetInput.NewValue.Text
                Dim WriteToolWt As String
                If TensionUnits = "K" Then
                    ' The port always receives pounds: 100 Kg becomes 220.5. Str puts a leading
                    ' space before positive numbers, which the Trim below removes, giving
                    ' "T220.5".
                    WriteToolWt = Str(Val(ToolWeight) * 2.205)
                Else
                    WriteToolWt = ToolWeight
                End If
                ' When TimeDrive is already set, nothing is sent, but ToolWeight is still updated
                ' and logged.
                If TimeDrive = False Then
                    TimeDrive = True
                    ' Clearing both buffers first keeps bytes from an earlier exchange out of this
                    ' one.
                    oCP.ClearBothBuffers()
                    WritePort = "T" & WriteToolWt.Trim
                    Dim aEncoding As New System.Text.ASCIIEncoding()
                    ' Commands go out as ASCII text ending in a carriage return.
                    Dim TransmitMessage As Byte() = aEncoding.GetBytes(WritePort & ControlChars.Cr)
                    Try
                        oCP.WriteToPort(TransmitMessage)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send T To Comm Port!")
                    End Try
                    ' The flag is released even after a failed write, because the Catch only
                    ' reports the failure.
                    TimeDrive = False
                End If
                Comment = "Set Tool Weight Command From Hoistman"
                Try          'Save To File
                    ' The log line is the time, the value as typed (in Kg or Lb) and the comment.
                    ' The mirror file gets the same line, and each write reports its own failure,
                    ' so one failing does not stop the other.
                    PrintLine(FileHandle, TimeString & " " & ToolWeight & " " & Comment)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
                Try          'Save To Mirror File
                    PrintLine(MirrorLogFileHandle, TimeString & " " & ToolWeight & " " & Comment)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
            Else
                ' A rejected value leaves ToolWeight unchanged, and nothing is sent or logged.
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If
    End Sub
    '****************************************************************************************************

    '****************************************************************************************************
    Private Sub MudWeightButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MudWeightButton.Click
        Dim Comment As String = ""
        GetInput.PreviousValue.Text = MudWeight
        GetInput.NewLabel.Text = "Set Mud Weight"
        Dim Min, Max As Double
        ' Mud weight units follow DepthUnits, not TensionUnits: "M" takes kilograms per cubic
        ' meter in the range 120 to 12000; otherwise the range is 1 to 100 pounds per gallon.
        If DepthUnits = "M" Then
            Min = 120
            Max = 12000
            GetInput.Note.Text = "Range: 120 - 12000 Kg/cu.M"
        Else
            Min = 1
            Max = 100
            GetInput.Note.Text = "Range: 1 - 100 Lb/Gal"
        End If
        GetInput.ShowDialog()
        If UpdateData Then
            If Val(GetInput.NewValue.Text) >= Min And Val(GetInput.NewValue.Text) <= Max Then
                MudWeight = GetInput.NewValue.Text
                Dim WriteMudWt As String
                If DepthUnits = "M" Then
                    ' 0.008345404 converts Kg/cu.M to Lb/Gal, so 1200 becomes 10.0144848 and the
                    ' command reads "B10.0144848".
                    WriteMudWt = Str(Val(MudWeight) * 0.008345404)
                Else
                    WriteMudWt = MudWeight
                End If
                If TimeDrive = False Then
                    TimeDrive = True
                    oCP.ClearBothBuffers()
                    WritePort = "B" & WriteMudWt.Trim
                    Dim aEncoding As New System.Text.ASCIIEncoding()
                    Dim TransmitMessage As Byte() = aEncoding.GetBytes(WritePort & ControlChars.Cr)
                    Try
                        oCP.WriteToPort(TransmitMessage)
                    Catch ex As Exception
                        MessageBox.Show("Unable To Send B To Comm Port!")
                    End Try
                    TimeDrive = False
                End If
                Comment = "Set Mud Weight Command From Hoistman"
                Try          'Save To File
                    PrintLine(FileHandle, TimeString & " " & MudWeight & " " & Comment)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
                Try          'Save To Mirror File
                    PrintLine(MirrorLogFileHandle, TimeString & " " & MudWeight & " " & Comment)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
            Else
                MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
            End If
        End If
    End Sub
    '****************************************************************************************************

    '****************************************************************************************************
    Private Sub ActualStretchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualStretchButton.Click
        ' When TimeDrive is already set the click does nothing at all, with no message.
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()
            WritePort = "C%"
            Dim aEncoding As New System.Text.ASCIIEncoding()
            Dim TransmitMessage As Byte() = aEncoding.GetBytes(WritePort & ControlChars.Cr)
            Try
                oCP.WriteToPort(TransmitMessage)
            Catch ex As Exception
                MessageBox.Show("Unable To Send C% To Comm Port!")
            End Try
            Try
                ' A failed or short read is reported, and whatever InputStreamString then holds is
                ' shown as the stretch.
                If oCP.Read(7) <> 7 Then MessageBox.Show("Unable To Read C% From Comm Port!")
            Catch wd As Exception
            End Try
            ' The text from the C% reply is stored without unit conversion and shown as the actual
            ' stretch.
            ActualStretch = oCP.InputStreamString
            oCP.ClearBothBuffers()
            RawEncoder.Note1.Text = "Actual Stretch"
            RawEncoder.RawEncoderTextBox.Text = ActualStretch
            ' TimeDrive stays set until the modal RawEncoder dialog closes, so handlers that check
            ' the flag skip the port meanwhile.
            RawEncoder.ShowDialog()
            TimeDrive = False
        End If
    End Sub
    '****************************************************************************************************

    '****************************************************************************************************
    Private Sub CalculatedStretchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculatedStretchButton.Click
        If TimeDrive = False Then
            TimeDrive = True
            oCP.ClearBothBuffers()
            WritePort = "C^"
            Dim aEncoding As New System.Text.ASCIIEncoding()
            Dim TransmitMessage As Byte() = aEncoding.GetBytes(WritePort & ControlChars.Cr)
            Try
                oCP.WriteToPort(TransmitMessage)
            Catch ex As Exception
                MessageBox.Show("Unable To Send C^ To Comm Port!")
            End Try
            Try
                ' A failed or short read is reported, and whatever InputStreamString then holds is
                ' shown as the stretch.
                If oCP.Read(7) <> 7 Then MessageBox.Show("Unable To Read C^ From Comm Port!")
            Catch wd As Exception
            End Try
            ' Same exchange as the actual-stretch query, but the C^ reply fills CalculatedStretch.
            CalculatedStretch = oCP.InputStreamString
            oCP.ClearBothBuffers()
            RawEncoder.Note1.Text = "Calculated Stretch"
            RawEncoder.RawEncoderTextBox.Text = CalculatedStretch
            RawEncoder.ShowDialog()
            TimeDrive = False
        End If
    End Sub
    '****************************************************************************************************

    '****************************************************************************************************
    Private Sub StretchProfileButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StretchProfileButton.Click
        Dim Comment As String = " "
        Respond.ResponseLabel.Text = "Do You Want To View / Save Stretch Profile Table?"
        ' Nothing happens unless Response is true after the dialog closes; it is then reset at
        ' once, so a leftover true cannot act on a later prompt.
        Respond.ShowDialog()
        If Response = True Then
            Response = False
            ' Cleared so the table is built from this read only.
            WholeStringFormatted = ""
            If TimeDrive = False Then
                TimeDrive = True
                oCP.ClearBothBuffers()
                WritePort = "d"
                Dim aEncoding As New System.Text.ASCIIEncoding()
                ' Unlike the other commands, "d" is sent without a carriage return.
                Dim TransmitMessage As Byte() = aEncoding.GetBytes(WritePort)
                Try
                    oCP.WriteToPort(TransmitMessage)
                Catch ex As Exception
                    MessageBox.Show("Unable To Send d To Comm Port!")
                End Try
                ' Timer1 on MainMenu is disabled for the long read and re-enabled on both the
                ' failure exit and the success path.
                MainMenu.Timer1.Enabled = False
                Dim CrLf As String = ControlChars.CrLf
                Dim CharsRead As Integer = -1
                Try
                    ' 2709 characters are 301 fixed fields of 9 characters each.
                    CharsRead = oCP.Read(2709)
                Catch wd As Exception
                End Try
                ' A short or failed read leaves no table to show or save.
                If CharsRead <> 2709 Then
                    oCP.ClearBothBuffers()
                    TimeDrive = False
                    MainMenu.Timer1.Enabled = True
                    MessageBox.Show("Unable To Read d From Comm Port!")
                    Exit Sub
                End If
                Dim whole_string As String = oCP.InputStreamString
                Dim i, step_size As Integer
                Dim one_piece As String
                ' The first 9-character field is copied as it is and is never converted to meters.
                one_piece = Mid(whole_string, 1, 9)
                WholeStringFormatted = WholeStringFormatted & one_piece & CrLf
                For i = 1 To 300
                    ' step_size is the 1-based start of field i: i = 1 gives 10, and i = 300 gives
                    ' 2701, whose field ends at 2709, the last character read.
                    step_size = (i * 9) + 1
                    one_piece = Mid(whole_string, step_size, 9)
                    If DepthUnits = "M" Then
                        ' In metric mode each field is converted from feet to meters with two
                        ' decimals: "100.00" gives "30.48", and a field with no leading number
                        ' gives ".00".
                        one_piece = Format(Val(one_piece) * 0.3048, ".00")
                    End If
                    WholeStringFormatted = WholeStringFormatted & one_piece & CrLf
                Next i
                ' The text box then holds 301 lines, each ending in CrLf.
                ProfileTable.ProfileTextBox.Text = WholeStringFormatted
                oCP.ClearBothBuffers()
                ' TimeDrive and the timer are released here, before the log writes, the file save
                ' and the Cb query.
                TimeDrive = False
                MainMenu.Timer1.Enabled = True
                Comment = "View & Save Stretch Profile Table Command From Hoistman"
                Try          'Save To File
                    PrintLine(FileHandle, TimeString & " " & Comment)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
                Try          'Save To Mirror File
                    PrintLine(MirrorLogFileHandle, TimeString & " " & Comment)
                Catch
                    MsgBox("Error Appending To Hoistman Log File")
                Finally
                End Try
                ' SaveProfileTable runs before UnitsLabel and FirstMarkOffsetTextBox are filled in
                ' on ProfileTable.
                SaveProfileTable()     ' To Automatically Save Profile Table to File
                If DepthUnits = "M" Then
                    ProfileTable.UnitsLabel.Text = "METERS"
                Else
                    ProfileTable.UnitsLabel.Text = "FEET"
                End If
                oCP.ClearBothBuffers()
                ' The Cb reply is read as 7 characters. Unlike the table read, the count isn't
                ' compared, so whatever text InputStreamString holds becomes FirstMarkOffset.
                WritePort = "Cb"
                TransmitMessage = aEncoding.GetBytes(WritePort & ControlChars.Cr)
                Try
                    oCP.WriteToPort(TransmitMessage)
                Catch ex As Exception
                    MessageBox.Show("Unable To Send Cb To Comm Port!")
                End Try
                Try
                    oCP.Read(7)
                Catch wd As Exception
                End Try
                FirstMarkOffset = oCP.InputStreamString
                If DepthUnits = "M" Then        'Convert To Meters
                    ' Uses the same feet-to-meters conversion as the table: "12.5" gives "3.81".
                    FirstMarkOffset = Format(Val(FirstMarkOffset) * 0.3048, ".00")
                End If
                ProfileTable.FirstMarkOffsetTextBox.Text = FirstMarkOffset
                oCP.ClearBothBuffers()
                ' Selecting ExitButton gives it the focus when the modal ProfileTable opens.
                ProfileTable.ExitButton.Select()
                ProfileTable.ShowDialog()
            End If
        End If
    End Sub
    '****************************************************************************************************

    '****************************************************************************************************
    Private Sub LineWeightButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineWeightButton.Click
        Dim Comment As String = "Line Weight Command From Hoistman"
        ' The speed lockout refuses only values strictly beyond plus or minus 1, before any dialog
        ' opens: "1" or "-0.5" pass, "1.2" is refused, and an empty SPEED reads as 0.
        If (Val(SPEED) > 1 Or Val(SPEED) < -1) Then
            MsgBox("YOU CAN'T CHANGE LINE WEIGHT WHILE MOVING!", MsgBoxStyle.Critical, "                   OPERATION LOCKED-OUT!")
            Exit Sub
        End If
        GetInput.PreviousValue.Text = LineWeight
        Dim Min, Max As Double
        ' The Kg limits of 0.45 to 453 are the pound limits of 1 to 1000 divided by about 2.205.
        If TensionUnits = "K" Then
            Min = 0.45
            Max = 453
            GetInput.NewLabel.Text = "Line Wt(Air)Kgs/Kft Range: .45 -> 453"
        Else
            Min = 1.0
            Max = 1000.0
            GetInput.NewLabel.Text = "Line Wt(Air)Lbs/Kft Range: 1 -> 1000"
        End If
        GetInput.Note.Text = "Line Size Must Be 'OTHER'"
        GetInput.ShowDialog()
        If UpdateData = True Then
            ' LineOther is checked only after the dialog closes; when it is false the entry is
            ' thrown away with an error, even if it is in range.
            If LineOther = True Then
                If Val(GetInput.NewValue.Text) >= Min And Val(GetInput.NewValue.Text) <= Max Then
                    LineWeight = GetInput.NewValue.Text
                    Dim WriteLineWt As String
                    If TensionUnits = "K" Then
                        ' Sent in pounds per thousand feet: 10 Kg gives "s22.05".
                        WriteLineWt = Str(Val(LineWeight) * 2.205)
                    Else
                        WriteLineWt = LineWeight
                    End If
                    If TimeDrive = False Then
                        TimeDrive = True
                        oCP.ClearBothBuffers()
                        WritePort = "s" & WriteLineWt.Trim
                        Dim aEncoding As New System.Text.ASCIIEncoding()
                        Dim TransmitMessage As Byte() = aEncoding.GetBytes(WritePort & ControlChars.Cr)
                        Try
                            oCP.WriteToPort(TransmitMessage)
                        Catch ex As Exception
                            MessageBox.Show("Unable To Send s To Comm Port!")
                        End Try
                        ' Here both log writes sit inside the TimeDrive check, so when the flag is
                        ' held nothing is sent or logged, although LineWeight has already changed.
                        Try          'Save To File
                            PrintLine(FileHandle, TimeString & " " & LineWeight & " " & Comment)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try          'Save To Mirror File
                            PrintLine(MirrorLogFileHandle, TimeString & " " & LineWeight & " " & Comment)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        TimeDrive = False
                    End If
                Else
                    MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
                End If
            Else
                MessageBox.Show("Line Size Must Be Set To: OTHER!", "                 ERROR!")
            End If
        End If
    End Sub

    '****************************************************************************************************
    Private Sub LineVolumeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineVolumeButton.Click
        Dim Comment As String = "Line Volume Command From Hoistman"
        ' Uses the same speed lockout as line weight: only readings beyond plus or minus 1 block
        ' the change.
        If (Val(SPEED) > 1 Or Val(SPEED) < -1) Then
            MsgBox("YOU CAN'T CHANGE LINE VOLUME WHILE MOVING!", MsgBoxStyle.Critical, "                   OPERATION LOCKED-OUT!")
            Exit Sub
        End If
        GetInput.PreviousValue.Text = LineVolume
        ' The range is fixed at 1 to 100 whatever the unit settings, and the value goes out as
        ' typed after the "p" prefix and Trim.
        GetInput.NewLabel.Text = "Line Vol Gals/Kft Range: 1 -> 100"
        GetInput.Note.Text = "Line Size Must Be 'OTHER'"
        GetInput.ShowDialog()
        If UpdateData = True Then
            If LineOther = True Then
                If Val(GetInput.NewValue.Text) >= 1 And Val(GetInput.NewValue.Text) <= 100 Then
                    LineVolume = GetInput.NewValue.Text
                    ' As with line weight, both the send and the log writes depend on TimeDrive
                    ' being clear, while LineVolume is updated either way.
                    If TimeDrive = False Then
                        TimeDrive = True
                        oCP.ClearBothBuffers()
                        WritePort = "p" & LineVolume.Trim
                        Dim aEncoding As New System.Text.ASCIIEncoding()
                        Dim TransmitMessage As Byte() = aEncoding.GetBytes(WritePort & ControlChars.Cr)
                        Try
                            oCP.WriteToPort(TransmitMessage)
                        Catch ex As Exception
                            MessageBox.Show("Unable To Send p To Comm Port!")
                        End Try
                        Try          'Save To File
                            PrintLine(FileHandle, TimeString & " " & LineVolume & " " & Comment)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try          'Save To Mirror File
                            PrintLine(MirrorLogFileHandle, TimeString & " " & LineVolume & " " & Comment)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        TimeDrive = False
                    End If
                Else
                    MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
                End If
            Else
                MessageBox.Show("Line Size Must Be Set To: OTHER!", "                 ERROR!")
            End If
        End If
    End Sub

    '****************************************************************************************************
    Private Sub StretchCoefButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StretchCoefButton.Click
        Dim Comment As String = "Cable Elastic Stretch Coefficient Command From Hoistman"
        If (Val(SPEED) > 1 Or Val(SPEED) < -1) Then
            MsgBox("YOU CAN'T CHANGE CABLE STRETCH COEF WHILE MOVING!", MsgBoxStyle.Critical, "                   OPERATION LOCKED-OUT!")
            Exit Sub
        End If
        GetInput.PreviousValue.Text = StretchCoef
        ' The limits of 0.01 to 10 apply to the typed number; the label gives the e-6 scale, and
        ' the number is sent unscaled after "c".
        GetInput.NewLabel.Text = "Cable Strch Coef Range: .01 -> 10 e-6"
        GetInput.Note.Text = "Line Size Must Be 'OTHER'"
        GetInput.ShowDialog()
        If UpdateData = True Then
            If LineOther = True Then
                If Val(GetInput.NewValue.Text) >= 0.01 And Val(GetInput.NewValue.Text) <= 10.0 Then
                    StretchCoef = GetInput.NewValue.Text
                    ' The send and log follow the same TimeDrive rule as line volume, so
                    ' StretchCoef can change without being sent or logged.
                    If TimeDrive = False Then
                        TimeDrive = True
                        oCP.ClearBothBuffers()
                        WritePort = "c" & StretchCoef.Trim
                        Dim aEncoding As New System.Text.ASCIIEncoding()
                        Dim TransmitMessage As Byte() = aEncoding.GetBytes(WritePort & ControlChars.Cr)
                        Try
                            oCP.WriteToPort(TransmitMessage)
                        Catch ex As Exception
                            MessageBox.Show("Unable To Send c To Comm Port!")
                        End Try
                        Try          'Save To File
                            PrintLine(FileHandle, TimeString & " " & StretchCoef & " " & Comment)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        Try          'Save To Mirror File
                            PrintLine(MirrorLogFileHandle, TimeString & " " & StretchCoef & " " & Comment)
                        Catch
                            MsgBox("Error Appending To Hoistman Log File")
                        Finally
                        End Try
                        TimeDrive = False
                    End If
                Else
                    MessageBox.Show("Out-Of-Range Value NOT Accepted!", "                   ERROR!")
                End If
            Else
                MessageBox.Show("Line Size Must Be Set To: OTHER!", "                 ERROR!")
            End If
        End If
    End Sub

    '****************************************************************************************************
    Private Sub AdjustProfileButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdjustProfileButton.Click
    End Sub
    '****************************************************************************************************
#End Region
End Class
