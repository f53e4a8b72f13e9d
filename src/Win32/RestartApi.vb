' Reboots Windows by first enabling the shutdown privilege in the current process token and then
' calling ExitWindowsEx. Restart is the only public entry point. AdjustToken must run before the
' reboot request, because the request is refused when the token lacks SeShutdownPrivilege.
Namespace Win32
Public Class RestartApi

    Private Declare Function OpenProcessToken Lib "advapi32" (ByVal ProcessHandle As IntPtr, ByVal DesiredAccess As Integer, ByRef TokenHandle As IntPtr) As Integer

    Private Declare Function LookupPrivilegeValue Lib "advapi32" Alias _
        "LookupPrivilegeValueA" (ByVal lpSystemName As String, ByVal _
        lpName As String, ByRef lpLuid As LUID) As Integer

    Private Declare Function AdjustTokenPrivileges Lib "advapi32" (ByVal _
        TokenHandle As IntPtr, ByVal DisableAllPrivileges As Boolean, _
        ByRef NewState As TOKEN_PRIVILEGES, ByVal BufferLength As Integer, _
        ByRef PreviousState As TOKEN_PRIVILEGES, ByRef ReturnLength As _
        Integer) As Integer

    Private Declare Function ExitWindowsEx Lib "user32" (ByVal _
        shutdownType As Integer, ByVal dwReserved As Integer) As Integer

    ''' <summary>
    ''' Mirrors the 64-bit Win32 LUID as two 32-bit halves, and LookupPrivilegeValue fills both.
    ''' </summary>
    Private Structure LUID
        Dim UsedPart As Integer
        Dim IgnoredForNowHigh32BitPart As Integer
    End Structure

    ''' <summary>
    ''' Matches TOKEN_PRIVILEGES with room for exactly one LUID and attribute pair, which is why
    ''' PrivilegeCount is set to 1.
    ''' </summary>
    Private Structure TOKEN_PRIVILEGES
        Dim PrivilegeCount As Integer
        Dim TheLuid As LUID
        Dim Attributes As Integer

    End Structure

    ''' <summary>
    ''' Opens the token with TOKEN_ADJUST_PRIVILEGES so it can be changed and TOKEN_QUERY so the
    ''' previous state can be returned, then turns on only the shutdown privilege.
    ''' </summary>
    Private Sub AdjustToken()
        Const TOKEN_ADJUST_PRIVILEGES = &H20
        Const TOKEN_QUERY = &H8
        Const SE_PRIVILEGE_ENABLED = &H2
        Dim hdlProcessHandle As IntPtr
        Dim hdlTokenHandle As IntPtr
        Dim tmpLuid As LUID
        Dim tkp As TOKEN_PRIVILEGES
        Dim tkpNewButIgnored As TOKEN_PRIVILEGES
        Dim lBufferNeeded As Integer

        'Get the current process handle.
        hdlProcessHandle = System.Diagnostics.Process.GetCurrentProcess.Handle()

        'Get the access token associated with our process, passing a reference to our
        'token handle field.
        OpenProcessToken(hdlProcessHandle, (TOKEN_ADJUST_PRIVILEGES Or TOKEN_QUERY), hdlTokenHandle)

        'Now obtain the system wide LUID that identifies the shutdown privilege.
        LookupPrivilegeValue("", "SeShutdownPrivilege", tmpLuid)

        'Now use this LUID in the access token that represents our process.
        tkp.PrivilegeCount = 1
        tkp.TheLuid = tmpLuid
        tkp.Attributes = SE_PRIVILEGE_ENABLED
        ' Len of the structure supplies the buffer size for the previous state, which receives the
        ' old settings but is never read.
        AdjustTokenPrivileges(hdlTokenHandle, False, tkp, Len(tkpNewButIgnored), tkpNewButIgnored, lBufferNeeded)

    End Sub

    Public Sub Restart()
        Const EWX_REBOOT = 2
        AdjustToken()
        ' The flags value EWX_REBOOT (2) asks for a shutdown followed by a restart; the second
        ' argument is reserved and passed as 0.
        ExitWindowsEx(EWX_REBOOT, 0)
    End Sub
End Class
End Namespace
