Option Strict Off
Option Explicit On

Imports System.TimeSpan
Imports System.IO
Imports System.Text
Imports System.DBNull
Imports System.Object
Imports System.Convert
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Array


Partial Public Module MainModule

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the thread that shows MainMenu and the
    ''' other forms used below, so this entry point is marked with STAThread.
    ''' </summary>
    <STAThread()> _
    Public Sub Main()

        Dim outdata As String

        Dim Ascii As New System.Text.ASCIIEncoding()

        Dim szT As String
        Dim LogName As String
        Dim LogDiskName As String
        Dim lf As String

        szT = " "

        Dim myBuffer() As Byte

        'Perform the conversion from String to Byte()
        myBuffer = Ascii.GetBytes(szT + Chr(13))

        ' Ensure that the application is not already running
        If AppIsAlreadyRunning() Then
            ' End stops the process at once, so nothing below runs for a second copy. No port is
            ' opened and no log file is rotated or truncated.
            MessageBox.Show("Another Instance Of This Program Is Already Running!") ' Display a message
            End ' Exit the program
        End If

        '*****************Read total disk capacity in bytes into DiskSize************************
        retValue = GetDiskFreeSpace("C:\", Sectors, Bytes, freeClusters, totalClusters)

        ' if error, retValue is zero
        If (retValue > 0) Then
            ' Each factor is turned into a Double before multiplying, because the byte count can
            ' pass the 32-bit range. For example, 8 sectors per cluster * 512 bytes per sector *
            ' 1,000,000 clusters gives 4,096,000,000 bytes, which only a floating-point product
            ' holds here.
            DiskSize = CDbl(Sectors) * CDbl(Bytes) * totalClusters
            FreeSpace = CDbl(Sectors) * CDbl(Bytes) * freeClusters

            ' Dividing by 1024 twice turns bytes into megabytes. For example, 4,096,000,000 /
            ' 1,048,576 is about 3906.25 MB. Both DiskSize and FreeSpace are kept in MB from here
            ' on.
            DiskSize = DiskSize / 1024 / 1024                ' Convert to Megabytes
            FreeSpace = FreeSpace / 1024 / 1024                ' Convert to Megabytes

            ' A low-space result only warns the user. Startup goes on and the log files below are
            ' still rotated and opened.
            If FreeSpace < 100 Then ' Watch for low free space on hard drive

                ' The 100 MB limit is tested against FreeSpace only after it has been turned into
                ' megabytes, so the two units must stay in step.
                MessageBox.Show("Free Space On Drive C: Is < 100 MegaBytes! - Delete Old Log Files Soon!", "Hoistman Display Warning!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If


        ' ProgramStart stays True for all of startup. Any handler that checks it, as the line-size
        ' handler does, returns at once while Main sets check boxes such as the tension scale
        ' buttons below. It is cleared only just before MainMenu is shown.
        ProgramStart = True
        CommMenu.Visible = False

        ' The display revision set here is also written to both the Hoistman log and the mirror
        ' log further down, after those files are open.
        HDRevLevel = "2.03" ' Hoistman Display (HD) Software Revision Level
        AboutMenu.HDRevTextBox.Text = HDRevLevel

        ARevLevel = "1.00" ' Acquisition (A) Software Revision Level
        AboutMenu.ARevTextBox.Text = ARevLevel

        ' Set Defaults For Com Port Configuration Command Line Options
        intCommPort = 1
        ' These module-level port defaults are set before CommMenu.Form1_Load and
        ' CommConnect_Click run below, so the setup those calls make starts from these values.
        intBaud = 38400
        bytParity = Rs232.DataParity.Parity_None
        SelParity = "None"
        intData = 8
        bytStop = Rs232.DataStopBit.StopBit_1
        intStop = 1
        ' While TimeDrive is set, the line-size handler exits before any serial exchange. Main
        ' sets it here and does not clear it itself.
        TimeDrive = True

        SetDefaultParameters()

        ' Establish Default Communication Port Settings
        CommMenu.Form1_Load(Nothing, Nothing) ' Call Comm Setup

        Try
            ' The connect handler is called directly with Nothing arguments. If it throws, the
            ' user is told and startup continues without the acquisition link. Later port work is
            ' then guarded by CommMenu.CommPortOpen.
            Call CommMenu.CommConnect_Click(Nothing, Nothing) ' Open Comm Port
        Catch
            MessageBox.Show("Unable To Open Comm Port! No Communication With Acquisition Board")
        End Try

        'Setting up the Communications Protocol for COM port 2 for CCL and Battery Information

        If mComs(1) = True Then

            Try
                ' The second port is opened on port 2 at 38400 baud with 8 data bits, no parity
                ' and one stop bit. Com2PortOpen is set only after Open returns, and that flag
                ' decides below whether the initial gain command is sent.
                mCP.Open(2, 38400, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 1024)
                Com2PortOpen = True
            Catch

                ' A failed open leaves Com2PortOpen unchanged, so the gain command further down is
                ' skipped.
                MessageBox.Show("Error Opening COM2 Port - No CCL Or Battery Voltage Information")

            End Try

        Else

            ' When mComs(1) is False, no attempt is made on the second port at all, and
            ' Com2PortOpen is not set here.
            MessageBox.Show("COM2 Port NON-EXISTENT - NO CCL Or Battery Voltage Information!")

        End If


        '**********************Create Sharable Copy Of Log File************************

        lf = TimeString

        ' TimeString has the form HH:mm:ss. Removing the character at index 2 drops the first
        ' colon, and removing index 4 of the shorter string drops the second. For example,
        ' "14:05:32" becomes "140532".
        lf = lf.Remove(2, 1)
        lf = lf.Remove(4, 1)

        ' The mirror log is named by the start time, e.g. "140532.xyz". Two starts in the same
        ' second give the same name, and the Output open below then truncates the earlier file.
        MirrorLogFileName = lf + ".xyz"

        MirrorLogFileName = "C:\WINDOWS\SECURITY\logs\" + MirrorLogFileName

        ' FreeFile returns the next unused file number. MirrorLogFileHandle is a module field that
        ' stays open after Main, and the line-size handler writes to it next to FileHandle.
        MirrorLogFileHandle = FreeFile()

        ' OpenMode.Output creates the file, or truncates it if it exists, so each run starts a
        ' fresh mirror log.
        FileOpen(MirrorLogFileHandle, MirrorLogFileName, OpenMode.Output)

        PrintLine(MirrorLogFileHandle, "Hoistman Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

        '**********************Setup The Drum Length/Cable Tension Log File************************

        LogDiskName = Dir("C:\DLOG5.TXT") ' Locate most recent log file
        ' Dir returns only the file name when the file exists and an empty string when it does
        ' not. LogName is therefore either "C:\DLOG5.TXT" or just "C:\". The same test is used for
        ' every slot below.
        LogName = "C:\" & LogDiskName

        ' The rotation branch runs only when DLogFileName already holds the path just built.
        ' Inside this method DLogFileName is assigned only in the Else branch, so its value on
        ' entry chooses the branch.
        If LogName = DLogFileName Then

            LogDiskName = Dir("C:\DLOG1.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\DLOG1.TXT" Then
                Try
                    ' Slots are shifted from the lowest up: 1 to 0, then 2 to 1, 3 to 2 and 4 to
                    ' 3. Each copy overwrites the lower slot before that slot's own content is
                    ' needed, so reversing the order would lose older logs.
                    FileCopy("C:\DLOG1.TXT", "C:\DLOG0.TXT")
                Catch
                    MsgBox("Error COPYing Hoistman D Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    ' When a slot is missing, a file holding only a header is written in its place
                    ' instead of copying. This keeps every slot from 1 to 4 present for later
                    ' runs.
                    DFileHandle = FreeFile()
                    ' The header file is closed in the Finally block, so DFileHandle is free again
                    ' before the next slot is checked.
                    FileOpen(DFileHandle, "C:\DLOG1.TXT", OpenMode.Output)
                    PrintLine(DFileHandle, "D Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

                Catch
                    MsgBox("Error Creating D Log File")
                Finally
                    FileClose(DFileHandle)
                End Try
            End If

            LogDiskName = Dir("C:\DLOG2.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\DLOG2.TXT" Then
                Try
                    FileCopy("C:\DLOG2.TXT", "C:\DLOG1.TXT")
                Catch
                    MsgBox("Error COPYing D Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    DFileHandle = FreeFile()
                    FileOpen(DFileHandle, "C:\DLOG2.TXT", OpenMode.Output)
                    PrintLine(DFileHandle, "D Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

                Catch
                    MsgBox("Error Creating D Log File")
                Finally
                    FileClose(DFileHandle)
                End Try
            End If

            LogDiskName = Dir("C:\DLOG3.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\DLOG3.TXT" Then
                Try
                    FileCopy("C:\DLOG3.TXT", "C:\DLOG2.TXT")
                Catch
                    MsgBox("Error COPYing D Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    DFileHandle = FreeFile()
                    FileOpen(DFileHandle, "C:\DLOG3.TXT", OpenMode.Output)
                    PrintLine(DFileHandle, "D Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

                Catch
                    MsgBox("Error Creating D Log File")
                Finally
                    FileClose(DFileHandle)
                End Try
            End If

            LogDiskName = Dir("C:\DLOG4.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\DLOG4.TXT" Then
                Try
                    FileCopy("C:\DLOG4.TXT", "C:\DLOG3.TXT")
                Catch
                    MsgBox("Error COPYing D Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    DFileHandle = FreeFile()
                    FileOpen(DFileHandle, "C:\DLOG4.TXT", OpenMode.Output)
                    PrintLine(DFileHandle, "D Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

                Catch
                    MsgBox("Error Creating D Log File")
                Finally
                    FileClose(DFileHandle)
                End Try
            End If

            Try
                ' The newest log, DLOG5, is copied into slot 4 last. DLogFileName is not changed
                ' in this branch, so the Output open below writes DLOG5 again and truncates the
                ' content that was just copied.
                FileCopy("C:\DLOG5.TXT", "C:\DLOG4.TXT")
            Catch
                MsgBox("Error COPYing D Log File")
            End Try

        Else

            ' Slots are tested from 4 down to 0, and the first one found decides the new file: the
            ' name one above it. For example, if DLOG0 and DLOG1 exist but not DLOG2, DLogFileName
            ' becomes "C:\DLOG2.TXT". If no slot exists, logging starts at DLOG0.
            LogDiskName = Dir("C:\DLOG4.TXT")
            LogName = "C:\" & LogDiskName

            If LogName = "C:\DLOG4.TXT" Then
                ' Finding DLOG4 selects DLOG5, the top slot. On the next run with DLOG5 present,
                ' the rotation branch above can apply.
                DLogFileName = "C:\DLOG5.TXT"
            Else
                LogDiskName = Dir("C:\DLOG3.TXT")
                LogName = "C:\" & LogDiskName

                If LogName = "C:\DLOG3.TXT" Then
                    DLogFileName = "C:\DLOG4.TXT"
                Else
                    LogDiskName = Dir("C:\DLOG2.TXT")
                    LogName = "C:\" & LogDiskName

                    If LogName = "C:\DLOG2.TXT" Then
                        DLogFileName = "C:\DLOG3.TXT"
                    Else
                        LogDiskName = Dir("C:\DLOG1.TXT")
                        LogName = "C:\" & LogDiskName

                        If LogName = "C:\DLOG1.TXT" Then
                            DLogFileName = "C:\DLOG2.TXT"
                        Else
                            LogDiskName = Dir("C:\DLOG0.TXT")
                            LogName = "C:\" & LogDiskName

                            If LogName = "C:\DLOG0.TXT" Then
                                DLogFileName = "C:\DLOG1.TXT"
                            Else
                                DLogFileName = "C:\DLOG0.TXT"
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Try
            DFileHandle = FreeFile()
            ' Opening with Output first creates or empties the chosen file and writes the start
            ' header. The file is then closed and reopened in Append mode so the handle stays open
            ' for writes during the rest of the program.
            FileOpen(DFileHandle, DLogFileName, OpenMode.Output)
            PrintLine(DFileHandle, "D Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

        Catch
            MsgBox("Error Creating D Log File")
        Finally
            FileClose(DFileHandle)
            ' The Append open sits in Finally, so it is tried even after a failed Output open. An
            ' exception it raises is not caught in this method.
            FileOpen(DFileHandle, DLogFileName, OpenMode.Append)
        End Try


        '**********************Setup The Hoistman Log File************************

        LogDiskName = Dir("C:\HOISLOG5.TXT") ' Locate most recent log file
        ' The Hoistman log follows the same scheme as the D log: probe slot 5, rotate 1 to 0
        ' through 5 to 4 when LogFileName matches, otherwise pick the slot after the highest one
        ' present.
        LogName = "C:\" & LogDiskName

        If LogName = LogFileName Then

            LogDiskName = Dir("C:\HOISLOG1.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\HOISLOG1.TXT" Then
                Try
                    ' The copy order from low to high keeps each older log until it has been moved
                    ' down one slot.
                    FileCopy("C:\HOISLOG1.TXT", "C:\HOISLOG0.TXT")
                Catch
                    MsgBox("Error COPYing Hoistman Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    ' FileHandle is reused for each header-only file and closed in Finally, so it
                    ' is free for the final open of the chosen log.
                    FileHandle = FreeFile()
                    FileOpen(FileHandle, "C:\HOISLOG1.TXT", OpenMode.Output)
                    PrintLine(FileHandle, "Hoistman Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)
                Catch
                    MsgBox("Error Creating Hoistman Log File")
                Finally
                    FileClose(FileHandle)
                End Try
            End If

            LogDiskName = Dir("C:\HOISLOG2.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\HOISLOG2.TXT" Then
                Try
                    FileCopy("C:\HOISLOG2.TXT", "C:\HOISLOG1.TXT")
                Catch
                    MsgBox("Error COPYing Hoistman Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    FileHandle = FreeFile()
                    FileOpen(FileHandle, "C:\HOISLOG2.TXT", OpenMode.Output)
                    PrintLine(FileHandle, "Hoistman Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)
                Catch
                    MsgBox("Error Creating Hoistman Log File")
                Finally
                    FileClose(FileHandle)
                End Try
            End If

            LogDiskName = Dir("C:\HOISLOG3.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\HOISLOG3.TXT" Then
                Try
                    FileCopy("C:\HOISLOG3.TXT", "C:\HOISLOG2.TXT")
                Catch
                    MsgBox("Error COPYing Hoistman Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    FileHandle = FreeFile()
                    FileOpen(FileHandle, "C:\HOISLOG3.TXT", OpenMode.Output)
                    PrintLine(FileHandle, "Hoistman Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)
                Catch
                    MsgBox("Error Creating Hoistman Log File")
                Finally
                    FileClose(FileHandle)
                End Try
            End If

            LogDiskName = Dir("C:\HOISLOG4.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\HOISLOG4.TXT" Then
                Try
                    FileCopy("C:\HOISLOG4.TXT", "C:\HOISLOG3.TXT")
                Catch
                    MsgBox("Error COPYing Hoistman Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    FileHandle = FreeFile()
                    FileOpen(FileHandle, "C:\HOISLOG4.TXT", OpenMode.Output)
                    PrintLine(FileHandle, "Hoistman Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)
                Catch
                    MsgBox("Error Creating Hoistman Log File")
                Finally
                    FileClose(FileHandle)
                End Try
            End If

            Try
                ' Slot 5 is copied into slot 4 last. LogFileName keeps pointing at slot 5, which
                ' the Output open below then empties and restarts.
                FileCopy("C:\HOISLOG5.TXT", "C:\HOISLOG4.TXT")
            Catch
                MsgBox("Error COPYing Hoistman Log File")
            End Try

        Else

            LogDiskName = Dir("C:\HOISLOG4.TXT")
            LogName = "C:\" & LogDiskName

            ' Example: with HOISLOG0 through HOISLOG3 present and HOISLOG4 absent, the check on 4
            ' fails and the check on 3 succeeds, so LogFileName becomes "C:\HOISLOG4.TXT".
            If LogName = "C:\HOISLOG4.TXT" Then
                LogFileName = "C:\HOISLOG5.TXT"
            Else
                LogDiskName = Dir("C:\HOISLOG3.TXT")
                LogName = "C:\" & LogDiskName

                If LogName = "C:\HOISLOG3.TXT" Then
                    LogFileName = "C:\HOISLOG4.TXT"
                Else
                    LogDiskName = Dir("C:\HOISLOG2.TXT")
                    LogName = "C:\" & LogDiskName

                    If LogName = "C:\HOISLOG2.TXT" Then
                        LogFileName = "C:\HOISLOG3.TXT"
                    Else
                        LogDiskName = Dir("C:\HOISLOG1.TXT")
                        LogName = "C:\" & LogDiskName

                        If LogName = "C:\HOISLOG1.TXT" Then
                            LogFileName = "C:\HOISLOG2.TXT"
                        Else
                            LogDiskName = Dir("C:\HOISLOG0.TXT")
                            LogName = "C:\" & LogDiskName

                            If LogName = "C:\HOISLOG0.TXT" Then
                                LogFileName = "C:\HOISLOG1.TXT"
                            Else
                                LogFileName = "C:\HOISLOG0.TXT"
                            End If
                        End If
                    End If
                End If
            End If

        End If

        Try
            FileHandle = FreeFile()
            ' After the header is written, the file is reopened for Append in Finally. FileHandle
            ' stays open as the module-level Hoistman log handle, and the line-size handler prints
            ' each event to it.
            FileOpen(FileHandle, LogFileName, OpenMode.Output)
            PrintLine(FileHandle, "Hoistman Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)
        Catch
            MsgBox("Error Creating Hoistman Log File")
        Finally
            FileClose(FileHandle)
            ' The line-size handler and the version lines below write through this handle, so this
            ' Append open must come before them.
            FileOpen(FileHandle, LogFileName, OpenMode.Append)
        End Try

        '**********************Setup The CCL Log File************************

        LogDiskName = Dir("C:\CCLLOG5.TXT") ' Locate most recent log file
        ' The CCL log uses the same slot scheme, with CCLLogFileName deciding between rotation and
        ' picking the next free slot.
        LogName = "C:\" & LogDiskName

        If LogName = CCLLogFileName Then

            LogDiskName = Dir("C:\CCLLOG1.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\CCLLOG1.TXT" Then
                Try
                    ' Copying 1 to 0 first, then upward, preserves each slot's content until it
                    ' has been moved.
                    FileCopy("C:\CCLLOG1.TXT", "C:\CCLLOG0.TXT")
                Catch
                    MsgBox("Error COPYing CCL Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    ' A missing CCL slot gets a header-only file. CCLFileHandle is closed in
                    ' Finally before the next check reuses it.
                    CCLFileHandle = FreeFile()
                    FileOpen(CCLFileHandle, "C:\CCLLOG1.TXT", OpenMode.Output)
                    PrintLine(CCLFileHandle, "CCL Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

                Catch
                    MsgBox("Error Creating CCL Log File")
                Finally
                    FileClose(CCLFileHandle)
                End Try
            End If

            LogDiskName = Dir("C:\CCLLOG2.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\CCLLOG2.TXT" Then
                Try
                    FileCopy("C:\CCLLOG2.TXT", "C:\CCLLOG1.TXT")
                Catch
                    MsgBox("Error COPYing CCL Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    CCLFileHandle = FreeFile()
                    FileOpen(CCLFileHandle, "C:\CCLLOG2.TXT", OpenMode.Output)
                    PrintLine(CCLFileHandle, "CCL Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

                Catch
                    MsgBox("Error Creating CCL Log File")
                Finally
                    FileClose(CCLFileHandle)
                End Try
            End If

            LogDiskName = Dir("C:\CCLLOG3.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\CCLLOG3.TXT" Then
                Try
                    FileCopy("C:\CCLLOG3.TXT", "C:\CCLLOG2.TXT")
                Catch
                    MsgBox("Error COPYing CCL Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    CCLFileHandle = FreeFile()
                    FileOpen(CCLFileHandle, "C:\CCLLOG3.TXT", OpenMode.Output)
                    PrintLine(CCLFileHandle, "CCL Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

                Catch
                    MsgBox("Error Creating CCL Log File")
                Finally
                    FileClose(CCLFileHandle)
                End Try
            End If

            LogDiskName = Dir("C:\CCLLOG4.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\CCLLOG4.TXT" Then
                Try
                    FileCopy("C:\CCLLOG4.TXT", "C:\CCLLOG3.TXT")
                Catch
                    MsgBox("Error COPYing CCL Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    CCLFileHandle = FreeFile()
                    FileOpen(CCLFileHandle, "C:\CCLLOG4.TXT", OpenMode.Output)
                    PrintLine(CCLFileHandle, "CCL Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

                Catch
                    MsgBox("Error Creating CCL Log File")
                Finally
                    FileClose(CCLFileHandle)
                End Try
            End If

            Try
                ' CCLLOG5 is copied into slot 4 last. The Output open below then empties CCLLOG5
                ' for this run, because CCLLogFileName is not changed here.
                FileCopy("C:\CCLLOG5.TXT", "C:\CCLLOG4.TXT")
            Catch
                MsgBox("Error COPYing CCL Log File")
            End Try

        Else

            LogDiskName = Dir("C:\CCLLOG4.TXT")
            LogName = "C:\" & LogDiskName

            ' Slots are probed from 4 down to 0, and the log after the highest slot present is
            ' chosen. With none present, logging starts at CCLLOG0.
            If LogName = "C:\CCLLOG4.TXT" Then
                CCLLogFileName = "C:\CCLLOG5.TXT"
            Else
                LogDiskName = Dir("C:\CCLLOG3.TXT")
                LogName = "C:\" & LogDiskName

                If LogName = "C:\CCLLOG3.TXT" Then
                    CCLLogFileName = "C:\CCLLOG4.TXT"
                Else
                    LogDiskName = Dir("C:\CCLLOG2.TXT")
                    LogName = "C:\" & LogDiskName

                    If LogName = "C:\CCLLOG2.TXT" Then
                        CCLLogFileName = "C:\CCLLOG3.TXT"
                    Else
                        LogDiskName = Dir("C:\CCLLOG1.TXT")
                        LogName = "C:\" & LogDiskName

                        If LogName = "C:\CCLLOG1.TXT" Then
                            CCLLogFileName = "C:\CCLLOG2.TXT"
                        Else
                            LogDiskName = Dir("C:\CCLLOG0.TXT")
                            LogName = "C:\" & LogDiskName

                            If LogName = "C:\CCLLOG0.TXT" Then
                                CCLLogFileName = "C:\CCLLOG1.TXT"
                            Else
                                CCLLogFileName = "C:\CCLLOG0.TXT"
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Try
            CCLFileHandle = FreeFile()
            ' The file is created or emptied, given a header, closed, and then reopened for
            ' Append. CCLFileHandle stays open beyond Main.
            FileOpen(CCLFileHandle, CCLLogFileName, OpenMode.Output)
            PrintLine(CCLFileHandle, "CCL Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

        Catch
            MsgBox("Error Creating CCL Log File")
        Finally
            FileClose(CCLFileHandle)
            FileOpen(CCLFileHandle, CCLLogFileName, OpenMode.Append)
        End Try

        '**********************Setup The MMK Log File************************

        LogDiskName = Dir("C:\MMKLOG5.TXT") ' Locate most recent log file
        ' The MMK log repeats the same rotation and slot selection, driven by MMKLogFileName.
        LogName = "C:\" & LogDiskName

        If LogName = MMKLogFileName Then

            LogDiskName = Dir("C:\MMKLOG1.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\MMKLOG1.TXT" Then
                Try
                    ' The low-to-high copy order keeps each MMK slot's content until it has been
                    ' shifted down.
                    FileCopy("C:\MMKLOG1.TXT", "C:\MMKLOG0.TXT")
                Catch
                    MsgBox("Error COPYing MMK Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    ' A missing slot gets a header-only file, closed in Finally, so every slot
                    ' from 1 to 4 exists afterwards.
                    MMKFileHandle = FreeFile()
                    FileOpen(MMKFileHandle, "C:\MMKLOG1.TXT", OpenMode.Output)
                    PrintLine(MMKFileHandle, "MMK Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

                Catch
                    MsgBox("Error Creating MMK Log File")
                Finally
                    FileClose(MMKFileHandle)
                End Try
            End If

            LogDiskName = Dir("C:\MMKLOG2.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\MMKLOG2.TXT" Then
                Try
                    FileCopy("C:\MMKLOG2.TXT", "C:\MMKLOG1.TXT")
                Catch
                    MsgBox("Error COPYing MMK Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    MMKFileHandle = FreeFile()
                    FileOpen(MMKFileHandle, "C:\MMKLOG2.TXT", OpenMode.Output)
                    PrintLine(MMKFileHandle, "MMK Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

                Catch
                    MsgBox("Error Creating MMK Log File")
                Finally
                    FileClose(MMKFileHandle)
                End Try
            End If

            LogDiskName = Dir("C:\MMKLOG3.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\MMKLOG3.TXT" Then
                Try
                    FileCopy("C:\MMKLOG3.TXT", "C:\MMKLOG2.TXT")
                Catch
                    MsgBox("Error COPYing MMK Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    MMKFileHandle = FreeFile()
                    FileOpen(MMKFileHandle, "C:\MMKLOG3.TXT", OpenMode.Output)
                    PrintLine(MMKFileHandle, "MMK Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

                Catch
                    MsgBox("Error Creating MMK Log File")
                Finally
                    FileClose(MMKFileHandle)
                End Try
            End If

            LogDiskName = Dir("C:\MMKLOG4.TXT")
            LogName = "C:\" & LogDiskName

            ' Cycle log file names
            If LogName = "C:\MMKLOG4.TXT" Then
                Try
                    FileCopy("C:\MMKLOG4.TXT", "C:\MMKLOG3.TXT")
                Catch
                    MsgBox("Error COPYing MMK Log File")
                End Try
            Else ' Create New Log File First Time
                Try
                    MMKFileHandle = FreeFile()
                    FileOpen(MMKFileHandle, "C:\MMKLOG4.TXT", OpenMode.Output)
                    PrintLine(MMKFileHandle, "MMK Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

                Catch
                    MsgBox("Error Creating MMK Log File")
                Finally
                    FileClose(MMKFileHandle)
                End Try
            End If

            Try
                ' MMKLOG5 is copied into slot 4 last. The Output open below then restarts MMKLOG5,
                ' since MMKLogFileName is not changed in this branch.
                FileCopy("C:\MMKLOG5.TXT", "C:\MMKLOG4.TXT")
            Catch
                MsgBox("Error COPYing MMK Log File")
            End Try

        Else

            LogDiskName = Dir("C:\MMKLOG4.TXT")
            LogName = "C:\" & LogDiskName

            ' The first slot found, testing from 4 downward, decides the name one above it. For
            ' example, finding MMKLOG2 selects "C:\MMKLOG3.TXT".
            If LogName = "C:\MMKLOG4.TXT" Then
                MMKLogFileName = "C:\MMKLOG5.TXT"
            Else
                LogDiskName = Dir("C:\MMKLOG3.TXT")
                LogName = "C:\" & LogDiskName

                If LogName = "C:\MMKLOG3.TXT" Then
                    MMKLogFileName = "C:\MMKLOG4.TXT"
                Else
                    LogDiskName = Dir("C:\MMKLOG2.TXT")
                    LogName = "C:\" & LogDiskName

                    If LogName = "C:\MMKLOG2.TXT" Then
                        MMKLogFileName = "C:\MMKLOG3.TXT"
                    Else
                        LogDiskName = Dir("C:\MMKLOG1.TXT")
                        LogName = "C:\" & LogDiskName

                        If LogName = "C:\MMKLOG1.TXT" Then
                            MMKLogFileName = "C:\MMKLOG2.TXT"
                        Else
                            LogDiskName = Dir("C:\MMKLOG0.TXT")
                            LogName = "C:\" & LogDiskName

                            If LogName = "C:\MMKLOG0.TXT" Then
                                MMKLogFileName = "C:\MMKLOG1.TXT"
                            Else
                                MMKLogFileName = "C:\MMKLOG0.TXT"
                            End If
                        End If
                    End If
                End If
            End If

        End If

        Try
            MMKFileHandle = FreeFile()
            ' As with the other logs, the file is written once in Output mode for the header, then
            ' reopened for Append in Finally and kept open.
            FileOpen(MMKFileHandle, MMKLogFileName, OpenMode.Output)
            PrintLine(MMKFileHandle, "MMK Log Begins On: " & DateString & " At: " & TimeString & vbNewLine)

        Catch
            MsgBox("Error Creating MMK Log File")
        Finally
            FileClose(MMKFileHandle)
            FileOpen(MMKFileHandle, MMKLogFileName, OpenMode.Append)
        End Try


        ' The version line goes to both the Hoistman log and the mirror log, each in its own Try,
        ' so a failure on one still lets the other be written.
        outdata = "Hoistman Display Software Version"


        Try
            ' Entries have the form "time revision text", e.g. "14:05:32 2.03 Hoistman Display
            ' Software Version".
            PrintLine(FileHandle, TimeString & " " & HDRevLevel & " " & outdata)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally
        End Try

        Try
            PrintLine(MirrorLogFileHandle, TimeString & " " & HDRevLevel & " " & outdata)
        Catch
            MsgBox("Error Appending To Hoistman Log File")
        Finally
        End Try

        'Get Initial Drum Length Setting

        Call GetParametersCaller()

        '**************************Open Hoistman File In Hard Disk Directory*******************************

        LogDiskName = Dir("C:\HOISTMAN.DAT")
        ' Dir gives "HOISTMAN.DAT" only if the file exists, so LogName is "C:\HOISTMAN.DAT" or
        ' "C:\".
        LogName = "C:\" & LogDiskName

        ' The saved settings are read only when DATFileName matches the path built above.
        ' Otherwise all scale, mode, volume, gain and depth settings keep whatever values they had
        ' before this point.
        If LogName = DATFileName Then
            Try
                DATFileHandle = FreeFile()
                FileOpen(DATFileHandle, DATFileName, OpenMode.Input)

                ' Input reads the fields in a fixed order: maximum tension, analogue meter scale,
                ' meter mode, alarm volume, controller gain and well marker depth. The file must
                ' hold them in that same order.
                Input(DATFileHandle, szT)                                ' Read Max Tension
                ' Only "2000", "5000" and "10000" are matched. Any other value, including a
                ' missing or damaged field, falls through to the 0–20000 scale.
                If szT = "2000" Then
                    SetTensionScale.BarScale0_2000.Checked = True
                    If TensionUnits = "P" Then
                        MainMenu.AxSlider.TicMaxNumber = 2
                        MainMenu.AxSlider.TicLineNum = 10
                        MainMenu.AxSlider.Max = 2000
                        MainMenu.TenAlarmBar.Maximum = 2000
                        MainMenu.AxSlider.TicEnd = 2000
                    Else
                        ' When TensionUnits is not "P", Max and TenAlarmBar.Maximum are halved.
                        ' TicEnd stays at the pound value, except on the 2000 scale where it is
                        ' also 1000. TenAlarmBar.Maximum is the cap the line-size handler uses
                        ' when it sets the alarm bar.
                        MainMenu.AxSlider.TicMaxNumber = 1
                        MainMenu.AxSlider.TicLineNum = 10
                        MainMenu.AxSlider.Max = 1000
                        MainMenu.TenAlarmBar.Maximum = 1000
                        MainMenu.AxSlider.TicEnd = 1000
                    End If
                ElseIf szT = "5000" Then
                    SetTensionScale.BarScale0_5000.Checked = True
                    If TensionUnits = "P" Then
                        MainMenu.AxSlider.TicMaxNumber = 5
                        MainMenu.AxSlider.TicLineNum = 10
                        MainMenu.AxSlider.Max = 5000
                        MainMenu.TenAlarmBar.Maximum = 5000
                        MainMenu.AxSlider.TicEnd = 5000
                    Else
                        MainMenu.AxSlider.TicMaxNumber = 5
                        MainMenu.AxSlider.TicLineNum = 20
                        MainMenu.AxSlider.Max = 2500
                        MainMenu.TenAlarmBar.Maximum = 2500
                        ' For example, on the 5000 scale in non-pound units, the slider runs to
                        ' 2500 while TicEnd stays at 5000.
                        MainMenu.AxSlider.TicEnd = 5000
                    End If
                ElseIf szT = "10000" Then
                    SetTensionScale.BarScale0_10000.Checked = True
                    If TensionUnits = "P" Then
                        MainMenu.AxSlider.TicMaxNumber = 10
                        MainMenu.AxSlider.TicLineNum = 20
                        MainMenu.AxSlider.Max = 10000
                        MainMenu.TenAlarmBar.Maximum = 10000
                        MainMenu.AxSlider.TicEnd = 10000
                    Else
                        MainMenu.AxSlider.TicMaxNumber = 10
                        MainMenu.AxSlider.TicLineNum = 20
                        MainMenu.AxSlider.Max = 5000
                        MainMenu.TenAlarmBar.Maximum = 5000
                        MainMenu.AxSlider.TicEnd = 10000
                    End If
                Else
                    ' The fallback 20000 scale in non-pound units uses a 10000 maximum, the same
                    ' half-range rule as the other scales.
                    SetTensionScale.BarScale0_20000.Checked = True
                    If TensionUnits = "P" Then
                        MainMenu.AxSlider.TicMaxNumber = 20
                        MainMenu.AxSlider.TicLineNum = 20
                        MainMenu.AxSlider.Max = 20000
                        MainMenu.TenAlarmBar.Maximum = 20000
                        MainMenu.AxSlider.TicEnd = 20000
                    Else
                        MainMenu.AxSlider.TicMaxNumber = 10
                        MainMenu.AxSlider.TicLineNum = 20
                        MainMenu.AxSlider.Max = 10000
                        MainMenu.TenAlarmBar.Maximum = 10000
                        MainMenu.AxSlider.TicEnd = 10000
                    End If
                End If

                Input(DATFileHandle, szT)                                ' Read Analogue Meter Max Scale Factor And Initialize Hoistman Color Coded Bargraph

                ' Only "500" selects the ±500 meter. Any other value selects ±1000. In non-pound
                ' units, each range is halved to ±250 or ±500.
                If szT = "500" Then
                    SetTensionScale.AnalogButton0_500.Checked = True
                    If TensionUnits = "P" Then
                        MainMenu.AxMeter.TicMaxNumber = 500
                        MainMenu.AxMeter.TicMinNumber = -500
                        MainMenu.AxMeter.PanelMax = 500
                        MainMenu.AxMeter.PanelMin = -500
                    Else
                        MainMenu.AxMeter.TicMaxNumber = 250
                        MainMenu.AxMeter.TicMinNumber = -250
                        MainMenu.AxMeter.PanelMax = 250
                        MainMenu.AxMeter.PanelMin = -250
                    End If
                Else
                    SetTensionScale.AnalogButton0_1000.Checked = True
                    If TensionUnits = "P" Then
                        MainMenu.AxMeter.TicMaxNumber = 1000
                        MainMenu.AxMeter.TicMinNumber = -1000
                        MainMenu.AxMeter.PanelMax = 1000
                        MainMenu.AxMeter.PanelMin = -1000
                    Else
                        MainMenu.AxMeter.TicMaxNumber = 500
                        MainMenu.AxMeter.TicMinNumber = -500
                        MainMenu.AxMeter.PanelMax = 500
                        MainMenu.AxMeter.PanelMin = -500
                    End If
                End If

                Input(DATFileHandle, szT)                                ' Read Tension Meter Mode
                ' Only the exact text "Incremental" selects incremental mode. Any other value
                ' gives differential mode.
                If szT = "Incremental" Then
                    SetTensionScale.IncrementalButton.Checked = True
                    DiffTension = False
                    MainMenu.DiffIncLabel.Text = "INCREMENTAL"
                    ' In incremental mode, the current TENSION value is saved as the zero
                    ' reference and the meter hand is reset to 0, so the meter starts from the
                    ' tension present now.
                    DiffTenZero = Val(TENSION)
                    MainMenu.AxMeter.HandValue = 0
                Else
                    SetTensionScale.DifferentialButton.Checked = True
                    DiffTension = True
                    MainMenu.DiffIncLabel.Text = "DIFFERENTIAL"
                End If

                Input(DATFileHandle, szT)                                ' Read Alarm Volume
                ' The text read from the file is assigned straight to the slider's Value. Option
                ' Strict Off allows this implicit conversion, and a non-numeric value ends up in
                ' the Catch below.
                AlarmVolume.AxSlider2.Value = szT
                Input(DATFileHandle, szT)                                ' Read Controller Gain
                MainMenu.AxSlider1.Value = szT
                ' The gain slider value is scaled by 25.5. For example, 10 gives 255, Str turns it
                ' into " 255" with a leading space, and Trim leaves "255" for the gain command
                ' sent below.
                GainValue = (MainMenu.AxSlider1.Value) * 25.5
                SliderValue = Str(GainValue)
                SliderValue = SliderValue.Trim

                Input(DATFileHandle, szT)                                ' Read Well Marker Depth
                ' The well marker depth is kept as the text read from the file, with no numeric
                ' conversion here.
                FixedWellMarkerDepth = szT

                ' The tolerances are 20 m and 10 m. In feet they are written as 65.62 and 32.81,
                ' since 20 / 0.3048 ≈ 65.62.
                If DepthUnits = "M" Then
                    FixedWellMarkerTolerance20M = "20.00"
                    FixedWellMarkerTolerance10M = "10.00"
                Else
                    FixedWellMarkerTolerance20M = "65.62"
                    FixedWellMarkerTolerance10M = "32.81"
                End If
            Catch
                ' Any read or conversion failure stops at that field. Settings already applied
                ' from earlier fields stay in effect, and the file is closed in Finally.
                MsgBox("Error Opening Hoistman Data File")
            Finally
                FileClose(DATFileHandle)
            End Try

        End If

        If Com2PortOpen = True Then

            Dim initgain As String
            ' The gain goes out as "c0" followed by the trimmed gain text, e.g. "c0255", and it is
            ' sent only when the second port opened.
            initgain = "c0" & SliderValue

            ' The buffers are cleared before and after the write, so stale input is not mixed with
            ' the exchange.
            mCP.ClearBothBuffers()

            ' The command is sent as ASCII with a trailing carriage return. myBuffer is rebuilt
            ' here from the gain text.
            myBuffer = Ascii.GetBytes(initgain + Chr(13))
            Try
                mCP.WriteToPort(myBuffer)
            Catch ex As Exception
                MessageBox.Show("Unable To Write Init Slider Value To Comm Port 4!")
            End Try

            mCP.ClearBothBuffers()
        End If

        CommMenu.Button1_Click(Nothing, Nothing) ' Call Setup

        ' Clear The Input Buffer Of Any Garbage
        If CommMenu.CommPortOpen Then
            Try
                ' Bytes are read one at a time until Read returns -1, and an exception also ends
                ' the loop. This empties the acquisition port before the buffers are cleared.
                Do
                Loop Until oCP.Read(1) = -1
            Catch ex As Exception

            End Try
            ' The drain and clear run only when CommMenu reports the port open, so a failed
            ' connect earlier skips both.
            oCP.ClearBothBuffers() ' Clear The Rx Buffer For Comm Port
        End If

        ' ProgramStart is cleared only once all startup check-box changes are done, so from now on
        ' user changes reach the handlers' serial and logging code.
        ProgramStart = False

        ' ShowDialog blocks until MainMenu closes. Main returns only after that, and the log
        ' handles opened above stay open until then.
        MainMenu.ShowDialog() ' Show form

    End Sub
End Module
