' Stands in for SharePoint's server object model (Microsoft.SharePoint, MOSS 2007), kept in a
' folder named by SHAREPOINT_STORE (see the README): a web (the root web is the site folder, a
' sub-web a folder named in the XML), its users and its recycle bin.
Imports System.IO
Imports System.Xml.Linq

Namespace Microsoft.SharePoint

    Public Class SPWeb
        Implements IDisposable

        Friend ReadOnly R As Ref
        Private ReadOnly _Site As SPSite
        Private _NewName As String

        Friend Sub New(ByVal Site As SPSite, ByVal El As XElement)
            _Site = Site
            R = New Ref(Site.S, El)
        End Sub

        Private ReadOnly Property S As Store
            Get
                Return _Site.S
            End Get
        End Property

        Public ReadOnly Property ID As Guid
            Get
                Return New Guid(R.Id)
            End Get
        End Property

        Public ReadOnly Property Title As String
            Get
                Return S.Locked(Function() Store.A(R.Live(), "Title"))
            End Get
        End Property

        ''' <summary>The URL leaf (empty for the root web). Setting it renames the web at Update.</summary>
        Public Property Name As String
            Get
                If _NewName IsNot Nothing Then Return _NewName
                Return S.Locked(Function() Store.A(R.Live(), "Name"))
            End Get
            Set(ByVal value As String)
                _NewName = value
            End Set
        End Property

        Public Property AllowUnsafeUpdates As Boolean

        ''' <summary>Does nothing: the web and everything taken from it stay usable.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Public Sub Update()
            S.Locked(Sub()
                Dim W As XElement = R.Live()
                If _NewName IsNot Nothing Then S.Rename(W, _NewName)
                _NewName = Nothing
                S.Save()
            End Sub)
        End Sub

        ''' <summary>Deletes the web for good; the root web and a web with sub-webs cannot be deleted.</summary>
        Public Sub Delete()
            S.Locked(Sub()
                Dim W As XElement = R.Live()
                If IsRootWeb OrElse W.Elements("Web").Any() Then Throw New InvalidOperationException("Error deleting Web site """ & S.Url(W) & """. You can't delete a site that has subsites.")
                S.Remove(W)
            End Sub)
        End Sub

        Public ReadOnly Property Site As SPSite
            Get
                Return _Site
            End Get
        End Property

        Public ReadOnly Property IsRootWeb As Boolean
            Get
                Return S.Locked(Function() Store.Kind(R.Live().Parent) = "Site")
            End Get
        End Property

        Public ReadOnly Property ParentWebId As Guid
            Get
                Return S.Locked(Function() If(IsRootWeb, Guid.Empty, New Guid(Store.A(R.Live().Parent, "Id"))))
            End Get
        End Property

        Public ReadOnly Property ServerRelativeUrl As String
            Get
                Return S.Locked(Function() S.Url(R.Live()))
            End Get
        End Property

        Public ReadOnly Property Url As String
            Get
                Dim U As String = ServerRelativeUrl
                Return _Site.Authority & If(U = "/", "", U)
            End Get
        End Property

        Public ReadOnly Property Webs As SPWebCollection
            Get
                Return New SPWebCollection(_Site, Function() R.Live().Elements("Web"))
            End Get
        End Property

        Public ReadOnly Property Lists As SPListCollection
            Get
                Return New SPListCollection(Me, Function() R.Live().Elements("List"))
            End Get
        End Property

        ''' <summary>Every list of the web is a document library (picture libraries included).</summary>
        Public Function GetListsOfType(ByVal baseType As SPBaseType) As SPListCollection
            Return New SPListCollection(Me, Function() R.Live().Elements("List").Where(Function(e) baseType = SPBaseType.DocumentLibrary))
        End Function

        ''' <summary>A file by URL (absolute, server-relative or relative to this web); Exists is False when there is none.</summary>
        Public Function GetFile(ByVal strUrl As String) As SPFile
            Return S.Locked(Function()
                Dim El As XElement = S.Resolve(strUrl, R.Live())
                If El IsNot Nothing AndAlso Store.Kind(El) = "File" Then Return New SPFile(_Site, El)
                Return New SPFile(_Site, Nothing, S.Normalize(strUrl, R.Live()))
            End Function)
        End Function

        Public Function GetFile(ByVal uniqueId As Guid) As SPFile
            Return S.Locked(Function() New SPFile(_Site, Own(uniqueId, "File")))
        End Function

        ''' <summary>A folder by URL; a library's URL gives its root folder. Exists is False when there is none.</summary>
        Public Function GetFolder(ByVal strUrl As String) As SPFolder
            Return S.Locked(Function()
                Dim El As XElement = S.Resolve(strUrl, R.Live())
                If El IsNot Nothing AndAlso (Store.Kind(El) = "Folder" Or Store.Kind(El) = "List") Then Return New SPFolder(_Site, El)
                Return New SPFolder(_Site, Nothing, S.Normalize(strUrl, R.Live()))
            End Function)
        End Function

        Public Function GetFolder(ByVal uniqueId As Guid) As SPFolder
            Return S.Locked(Function() New SPFolder(_Site, Own(uniqueId, "Folder", "List")))
        End Function

        ''' <summary>The file or folder of this web with that ID (a library's ID gives its root folder).</summary>
        Private Function Own(ByVal Id As Guid, ByVal ParamArray Kinds As String()) As XElement
            Dim El As XElement = S.Find(Id.ToString("D"))
            If Not S.IsLive(El) OrElse Not Kinds.Contains(Store.Kind(El)) OrElse Store.WebOf(El) IsNot R.Live() Then Throw New FileNotFoundException("File Not Found: there is no file or folder with the ID " & Id.ToString & " in this web.")
            Return El
        End Function

        ''' <summary>The web, list, folder or file at a URL.</summary>
        Public Function GetObject(ByVal strUrl As String) As Object
            Return S.Locked(Function() As Object
                Dim El As XElement = S.Resolve(strUrl, R.Live())
                If El Is Nothing Then Throw New FileNotFoundException("There is nothing at " & strUrl & ".")
                Select Case Store.Kind(El)
                    Case "Web"
                        Return New SPWeb(_Site, El)
                    Case "List"
                        Return SPList.Create(_Site, El)
                    Case "Folder"
                        Return New SPFolder(_Site, El)
                    Case Else
                        Return New SPFile(_Site, El)
                End Select
            End Function)
        End Function

        ''' <summary>The list at a URL (its root folder or anything in it).</summary>
        Public Function GetList(ByVal strUrl As String) As SPList
            Return S.Locked(Function()
                Dim El As XElement = S.Resolve(strUrl, R.Live())
                If El IsNot Nothing Then El = Store.ListOf(El)
                If El Is Nothing Then Throw New FileNotFoundException("There is no list at " & strUrl & ".")
                Return SPList.Create(_Site, El)
            End Function)
        End Function

        ''' <summary>The web's users (User elements in the XML); a sub-web without any has the root web's.</summary>
        Public ReadOnly Property Users As SPUserCollection
            Get
                Return S.Locked(Function() New SPUserCollection(S.UsersOf(R.Live()).Select(Function(e) New SPUser(Store.A(e, "LoginName"), If(Store.A(e, "Name"), Store.A(e, "LoginName")))).ToList()))
            End Get
        End Property

        ''' <summary>The web's content types: those every library starts with (Document and Folder).</summary>
        Public ReadOnly Property ContentTypes As SPContentTypeCollection
            Get
                Dim Template As New XElement("List")
                Store.ListDefaults(Template)
                Return New SPContentTypeCollection(Me, Template)
            End Get
        End Property

        Public ReadOnly Property RecycleBin As SPRecycleBinItemCollection
            Get
                Return New SPRecycleBinItemCollection(Me)
            End Get
        End Property
    End Class

    ''' <summary>The recycle bin of a web: the RecycleBin element in the XML and &lt;site&gt;.recycle on disk.</summary>
    Public Class SPRecycleBinItemCollection
        Private ReadOnly Web As SPWeb

        Friend Sub New(ByVal Web As SPWeb)
            Me.Web = Web
        End Sub

        ''' <summary>Deletes everything in the bin for good.</summary>
        Public Sub DeleteAll()
            Web.R.S.Locked(Sub()
                Dim Bin As XElement = Web.R.Live().Element("RecycleBin")
                If Bin Is Nothing Then Return
                For Each El As XElement In Bin.Elements().ToList()
                    Web.R.S.Remove(El)
                Next
            End Sub)
        End Sub
    End Class

    Public Class SPUserCollection
        Implements IEnumerable

        Private ReadOnly Users As List(Of SPUser)

        Friend Sub New(ByVal Users As List(Of SPUser))
            Me.Users = Users
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Users.GetEnumerator()
        End Function
    End Class

    Public Class SPUser
        Private ReadOnly _LoginName As String
        Private ReadOnly _Name As String

        Friend Sub New(ByVal LoginName As String, ByVal Name As String)
            _LoginName = LoginName
            _Name = Name
        End Sub

        Public ReadOnly Property LoginName As String
            Get
                Return _LoginName
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property
    End Class

End Namespace
