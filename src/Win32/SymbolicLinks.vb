' Declares kernel32 CreateSymbolicLink with Unicode paths. Its one-byte Boolean is nonzero on
' success, and a dwFlags value of 1 makes a directory link.
Imports System.Runtime.InteropServices

Namespace Win32
Public Class SymbolicLinks

    <DllImport("kernel32.dll", EntryPoint:="CreateSymbolicLink", CharSet:=CharSet.Unicode)> _
    Public Shared Function CreateSymbolicLink(ByVal lpSymlinkFileName As String, ByVal lpTargetFileName As String, ByVal dwFlags As Integer) As <MarshalAs(UnmanagedType.I1)> Boolean
    End Function

End Class
End Namespace
