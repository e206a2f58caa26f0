' Stand-in for GetDiskFreeSpace from kernel32, a Windows DLL that is not to be had here. It gives
' the figures of the drive that holds the run folder (the program's "C:\") and returns non-zero,
' or 0 on failure.
Public Module DiskSpace

    Public Function GetDiskFreeSpace(ByVal lpRootPathName As String, ByRef lpSectorsPerCluster As Integer, ByRef lpBytesPerSector As Integer, ByRef lpNumberOfFreeClusters As Integer, ByRef lpTtoalNumberOfClusters As Integer) As Integer
        Try
            Dim Folder As String = IO.Directory.GetCurrentDirectory()
            Dim Drive As IO.DriveInfo = Nothing
            ' The drive is the mount point with the longest path that holds the run folder.
            For Each Candidate As IO.DriveInfo In IO.DriveInfo.GetDrives()
                Dim Root As String = Candidate.RootDirectory.FullName
                If Folder.StartsWith(Root) AndAlso (Drive Is Nothing OrElse Root.Length > Drive.RootDirectory.FullName.Length) Then
                    Drive = Candidate
                End If
            Next
            If Drive Is Nothing Then
                Return 0
            End If
            lpBytesPerSector = 512
            lpSectorsPerCluster = 8
            Dim ClusterBytes As Long = lpBytesPerSector * CLng(lpSectorsPerCluster)
            ' Larger clusters keep the counts within an Integer on large drives.
            Do While Drive.TotalSize \ ClusterBytes > Integer.MaxValue
                lpSectorsPerCluster *= 2
                ClusterBytes *= 2
            Loop
            lpTtoalNumberOfClusters = CInt(Drive.TotalSize \ ClusterBytes)
            lpNumberOfFreeClusters = CInt(Drive.AvailableFreeSpace \ ClusterBytes)
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

End Module
