' Sets a file's creation, last-access and last-write times through Win32 SetFileTime on an open
' handle, after ToFileTime turns each DateTime into the 64-bit FILETIME count the API expects.
Imports System.IO

Namespace Win32
Public Class FileTimeStamps

#Region " API Declarations "

    Private Declare Function SetFileTime Lib "kernel32" (ByVal hFile As IntPtr, ByRef lpCreationTime As Long, ByRef lpLastAccessedTime As Long, ByRef lpLastWriteTime As Long) As Boolean

#End Region

    ''' <summary>
    ''' Copies all three stamps from the source onto the target; the target must already exist,
    ''' because FileMode.Open throws otherwise.
    ''' </summary>
    Private Shared Sub Set_Time_Stamps(ByVal oSource_File_Info As FileInfo, ByVal oTarget_File_Info As FileInfo)

        Dim oFile As FileStream = File.Open(oTarget_File_Info.FullName, FileMode.Open, FileAccess.Write)
        SetFileTime(oFile.Handle, oSource_File_Info.CreationTime.ToFileTime, oSource_File_Info.LastAccessTime.ToFileTime, oSource_File_Info.LastWriteTime.ToFileTime) '--  TimeStamps are set

        oFile.Close()

    End Sub


    Public Function SetFileTimeStamps(ByVal FileName As String, ByVal CreationTime As DateTime, ByVal LastAccessTime As DateTime, ByVal LastWriteTime As DateTime) As Boolean

        Dim oFile As FileStream
        Dim _ret As Boolean = False
        'Open file 
        Try
            oFile = New FileStream(FileName, FileMode.Open, FileAccess.ReadWrite)
            ' If opening throws, _ret stays False, so the caller gets a failure result instead of
            ' an exception.
            _ret = SetFileTime(oFile.SafeFileHandle.DangerousGetHandle, CreationTime.ToFileTime, LastAccessTime.ToFileTime, LastWriteTime.ToFileTime)
        Catch ex As Exception
        End Try

        ' Closing has its own Try because oFile is still Nothing when the open failed.
        Try
            'Close file
            oFile.Close()
        Catch ex As Exception
        End Try

        Return _ret

    End Function


End Class
End Namespace
