' Wraps shell32 and user32 calls that fetch Windows icons as managed Icon objects. Each
' ExtractIcon helper gets a native icon handle, clones it into an Icon and then destroys the
' handle, so the caller holds only the managed copy. The outer class caches icons by extension in
' two Hashtables, one for each size, so the shell is queried once per extension for each instance.
Imports System.Runtime.InteropServices

Namespace Win32
Public Class IconAPIClass

#Region " ExtractIcon class "
    Class ExtractIcon

#Region " Enumerations "
        ''' <summary>
        ''' Chooses the size for GetIcon; any value other than SmallIcon gives a large icon.
        ''' </summary>
        Enum IconType
            SmallIcon = -1
            LargeIcon = 0
        End Enum
        ''' <summary>
        ''' Bit flags for SHGetFileInfo: Icon asks for an icon handle, SmallIcon picks the small
        ''' size, and UseFileAttributes lets the path be just an extension with no real file behind
        ''' it.
        ''' </summary>
        <Flags()> Private Enum SHGFI As Integer
            SmallIcon = &H1
            LargeIcon = &H0
            Icon = &H100
            DisplayName = &H200
            Typename = &H400
            SysIconIndex = &H4000
            UseFileAttributes = &H10
        End Enum
#End Region

#Region " Structures "
        ''' <summary>
        ''' Receives the output of SHGetFileInfo, of which only hIcon is read. The Boolean
        ''' constructor zeroes every field, because a Structure cannot declare a parameterless
        ''' constructor.
        ''' </summary>
        Private Structure SHFILEINFO
            Public hIcon As IntPtr
            Public iIcon As Int32
            Public dwAttributes As Int32
            <MarshalAs(UnmanagedType.LPStr)> _
            Public szDisplayName As String
            <MarshalAs(UnmanagedType.LPStr)> _
            Public szTypeName As String
            Public Sub New(ByVal B As Boolean)
                hIcon = IntPtr.Zero
                iIcon = 0
                dwAttributes = 0
                szDisplayName = Nothing
                szTypeName = Nothing
            End Sub
        End Structure
#End Region

#Region " Win32 API "
        'Used to get system files icons
        Private Declare Auto Function SHGetFileInfo Lib "shell32" _
           (ByVal pszPath As String, _
            ByVal dwFileAttributes As Int32, _
            ByRef psfi As SHFILEINFO, _
            ByVal cbFileInfo As Int32, _
            ByVal uFlagsn As SHGFI) As Integer
        'Used to get 32x32 icons from Shell32.dll and other Thes can be viewed through WindowsExplorer 
        'searchfilter = *.dll or *.icl
        <DllImport("shell32.dll", EntryPoint:="ExtractIcon")> _
        Private Shared Function ExtractIcon(ByVal hIcon As IntPtr, _
                                            ByVal lpszExeFileName As String, _
                                            ByVal nIconIndex As Int32) _
                                            As IntPtr
        End Function
        'used to Destroy Icon objects
        <DllImport("user32", EntryPoint:="DestroyIcon")> _
        Private Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
        End Function

        ''' <summary>
        ''' The index is a zero-based position among the icon resources of shell32.dll.
        ''' </summary>
        Public Shared Function GetShellIcon(ByVal iconIdx As Integer) As Icon
            Dim iconHnd As IntPtr = ExtractIcon(IntPtr.Zero, _
                               "shell32.dll", iconIdx)
            ' The clone owns its own copy, so the native handle is destroyed here.
            Dim copy As Icon = DirectCast(System.Drawing.Icon.FromHandle(iconHnd).Clone, Icon)
            DestroyIcon(iconHnd)
            Return copy
        End Function

        Public Shared Function GetIcon(ByVal Path As String, _
                                       Optional ByVal Ico As IconType _
                                       = IconType.SmallIcon) As Icon
            Dim fi As New SHFILEINFO(True)
            Dim Sz As Integer = Marshal.SizeOf(fi)
            ' Flags start at Icon (&H100). Adding SmallIcon gives &H101, and adding LargeIcon adds
            ' 0. The values share no bits, so += works like Or here.
            Dim iconFlags As SHGFI = SHGFI.Icon
            Select Case Ico
                Case IconType.SmallIcon
                    iconFlags += SHGFI.SmallIcon
                Case Else
                    iconFlags += SHGFI.LargeIcon
            End Select
            ' UseFileAttributes is not set, so the attribute value 256 is ignored and Path must
            ' name a real file or folder.
            SHGetFileInfo(Path, 256, fi, Sz, iconFlags)
            Dim copy As Icon = DirectCast(Icon.FromHandle(fi.hIcon).Clone, Icon)
            DestroyIcon(fi.hIcon)
            Return copy
        End Function
#End Region
        ''' <summary>
        ''' UseFileAttributes with attributes 0 lets ext be an extension such as ".txt", and the
        ''' shell returns the small icon registered for that type without reading the disk.
        ''' </summary>
        Public Shared Function GetSmallIconByExt(ByVal ext As String) As Icon
            Dim shInfo As SHFILEINFO

            Dim hImg As IntPtr = SHGetFileInfo(ext, 0, shInfo, _
               Marshal.SizeOf(GetType(SHFILEINFO)), _
               IconAPIClass.ExtractIcon.SHGFI.SmallIcon Or _
               IconAPIClass.ExtractIcon.SHGFI.Icon Or _
               IconAPIClass.ExtractIcon.SHGFI.UseFileAttributes)
            Dim myIcon As System.Drawing.Icon = Icon.FromHandle(shInfo.hIcon)
            Dim copy As Icon = DirectCast(myIcon.Clone, Icon)
            DestroyIcon(myIcon.Handle)
            Return copy
        End Function
        ''' <summary>
        ''' Same as GetSmallIconByExt but without SmallIcon, so the large size is returned.
        ''' </summary>
        Public Shared Function GetIconByExt(ByVal ext As String) As Icon
            Dim shInfo As SHFILEINFO

            Dim hImg As IntPtr = SHGetFileInfo(ext, 0, shInfo, _
               Marshal.SizeOf(GetType(SHFILEINFO)), _
               IconAPIClass.ExtractIcon.SHGFI.Icon Or _
               IconAPIClass.ExtractIcon.SHGFI.UseFileAttributes)
            Dim myIcon As System.Drawing.Icon = Icon.FromHandle(shInfo.hIcon)
            Dim copy As Icon = DirectCast(myIcon.Clone, Icon)
            DestroyIcon(myIcon.Handle)
            Return copy
        End Function
    End Class
#End Region
    ''' <summary>
    ''' Keys are the ext strings exactly as given and compare case-sensitively, so ".txt" and ".TXT"
    ''' are cached separately; callers share the cached Icon objects.
    ''' </summary>
    Private IconCache As New Hashtable
    Private SmallIconCache As New Hashtable
    Public Function GetIconFromExt(ByVal ext As String) As Icon
        If Not IconCache.ContainsKey(ext) Then
            Try
                IconCache.Add(ext, IconAPIClass.ExtractIcon.GetIconByExt(ext))
            Catch ex As Exception
                ' Without the shell a plain default icon stands for the extension.
                IconCache.Add(ext, SystemIcons.Application)
            End Try
        End If
        Return CType(IconCache.Item(ext), Icon)
    End Function
    Public Function GetSmallIconFromExt(ByVal ext As String) As Icon
        If Not SmallIconCache.ContainsKey(ext) Then
            Try
                SmallIconCache.Add(ext, IconAPIClass.ExtractIcon.GetSmallIconByExt(ext))
            Catch ex As Exception
                ' The fallback is cached as well, so an extension that fails is not retried.
                SmallIconCache.Add(ext, SystemIcons.Application)
            End Try
        End If
        Return CType(SmallIconCache.Item(ext), Icon)
    End Function

End Class
End Namespace
