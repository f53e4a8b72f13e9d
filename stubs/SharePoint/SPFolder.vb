' Stands in for SharePoint's server object model (Microsoft.SharePoint, MOSS 2007), kept in a
' folder named by SHAREPOINT_STORE (see the README): folders (real folders, with a Folder element
' in the XML; a library's root folder is the library's own folder).
Imports System.IO
Imports System.Xml.Linq

Namespace Microsoft.SharePoint

    Public Class SPFolder
        Friend ReadOnly R As Ref
        Friend ReadOnly Site As SPSite
        Friend _Item As SPListItem
        Private _ParentWeb As SPWeb

        ''' <summary>El Nothing: a folder that does not exist at MissingUrl.</summary>
        Friend Sub New(ByVal Site As SPSite, ByVal El As XElement, Optional ByVal MissingUrl As String = Nothing)
            Me.Site = Site
            R = New Ref(Site.S, El, MissingUrl)
        End Sub

        Private ReadOnly Property S As Store
            Get
                Return Site.S
            End Get
        End Property

        Public ReadOnly Property Exists As Boolean
            Get
                Return S.Locked(Function() R.Exists())
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return S.Locked(Function() If(R.El() Is Nothing, R.Url.Substring(R.Url.LastIndexOf("/"c) + 1), Store.Leaf(R.El())))
            End Get
        End Property

        Public ReadOnly Property UniqueId As Guid
            Get
                Return S.Locked(Function() New Guid(Store.A(R.Live(), "Id")))
            End Get
        End Property

        Public ReadOnly Property ServerRelativeUrl As String
            Get
                Return S.Locked(Function() If(R.Exists(), S.Url(R.El()), R.Url))
            End Get
        End Property

        ''' <summary>Relative to the web, e.g. "Shared Documents/sub".</summary>
        Public ReadOnly Property Url As String
            Get
                Return S.Locked(Function() S.WebRelativeUrl(R.Live()))
            End Get
        End Property

        Public ReadOnly Property ParentWeb As SPWeb
            Get
                If _ParentWeb Is Nothing Then _ParentWeb = S.Locked(Function() New SPWeb(Site, Store.WebOf(R.Live())))
                Return _ParentWeb
            End Get
        End Property

        ''' <summary>The parent folder; Nothing for a library's root folder.</summary>
        Public ReadOnly Property ParentFolder As SPFolder
            Get
                Return S.Locked(Function() If(Store.Kind(R.Live()) = "List", Nothing, New SPFolder(Site, R.Live().Parent)))
            End Get
        End Property

        Public ReadOnly Property ParentListId As Guid
            Get
                Return ContainingDocumentLibrary
            End Get
        End Property

        Public ReadOnly Property ContainingDocumentLibrary As Guid
            Get
                Return S.Locked(Function() New Guid(Store.A(Store.ListOf(R.Live()), "Id")))
            End Get
        End Property

        ''' <summary>Sub-folders as a snapshot; a library's root folder has its Forms folder among them.</summary>
        Public ReadOnly Property SubFolders As SPFolderCollection
            Get
                Return New SPFolderCollection(Me)
            End Get
        End Property

        Public ReadOnly Property Files As SPFileCollection
            Get
                Return New SPFileCollection(Me)
            End Get
        End Property

        ''' <summary>The folder's list item, the same object on each access; Nothing for a root or Forms folder.</summary>
        Public ReadOnly Property Item As SPListItem
            Get
                If _Item Is Nothing Then
                    _Item = S.Locked(Function()
                        Dim El As XElement = R.Live()
                        If Store.Kind(El) = "List" OrElse Store.IsForms(El) Then Return Nothing
                        Return New SPListItem(Site, El, Me)
                    End Function)
                End If
                Return _Item
            End Get
        End Property

        ''' <summary>The property bag: vti_timecreated is the folder's Created time (UTC).</summary>
        Public ReadOnly Property Properties As Hashtable
            Get
                Return S.Locked(Function()
                    Dim Bag As New Hashtable
                    Bag("vti_timecreated") = Store.ToTime(Store.A(R.Live(), "Created"))
                    Return Bag
                End Function)
            End Get
        End Property

        ''' <summary>Nothing to save beyond the item, which saves itself; throws if the folder is gone.</summary>
        Public Sub Update()
            S.Locked(Sub() R.Live())
        End Sub

        ''' <summary>Moves the folder and all it holds into the web's recycle bin.</summary>
        Public Sub Recycle()
            S.Locked(Sub() S.Recycle(Deletable()))
        End Sub

        Public Sub Delete()
            S.Locked(Sub() S.Remove(Deletable()))
        End Sub

        Private Function Deletable() As XElement
            Dim El As XElement = R.Live()
            If Store.Kind(El) = "List" Then Throw New InvalidOperationException("The root folder of a list cannot be deleted.")
            Return El
        End Function
    End Class

    Public Class SPFolderCollection
        Implements IEnumerable

        Private ReadOnly Folder As SPFolder

        Friend Sub New(ByVal Folder As SPFolder)
            Me.Folder = Folder
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Folder.R.S.Locked(Function() Folder.R.Live().Elements("Folder").Select(Function(e) New SPFolder(Folder.Site, e)).ToList()).GetEnumerator()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Folder.R.S.Locked(Function() Folder.R.Live().Elements("Folder").Count())
            End Get
        End Property

        ''' <summary>Makes the folder at a server-relative URL (or name) and returns it; an existing one is returned as it is.</summary>
        Public Function Add(ByVal strUrl As String) As SPFolder
            Return Folder.R.S.Locked(Function()
                Dim Parent As XElement = Nothing
                Dim Name As String = Nothing
                Folder.R.S.SplitUrl(strUrl, Folder.R.Live(), Parent, Name)
                Dim El As XElement = Store.Child(Parent, "Folder", "Name", Name)
                If El Is Nothing Then El = Folder.R.S.AddFolder(Parent, Name)
                Return New SPFolder(Folder.Site, El)
            End Function)
        End Function
    End Class

End Namespace
