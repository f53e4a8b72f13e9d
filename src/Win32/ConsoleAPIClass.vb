' Declares the kernel32 AllocConsole and FreeConsole calls, so a windowed process can open a
' console and later release it.
Imports System.Runtime.InteropServices

Namespace Win32
Public Class ConsoleAPIClass


    <DllImport("kernel32.dll", EntryPoint:="AllocConsole")> _
    Public Shared Function AllocConsole() As Boolean
    End Function

    <DllImport("kernel32.dll", EntryPoint:="FreeConsole")> _
    Public Shared Function FreeConsole() As Boolean
    End Function

End Class
End Namespace
