' Stands in for SharePoint's server object model (Microsoft.SharePoint, MOSS 2007), kept in a
' folder named by SHAREPOINT_STORE (see the README): document and picture libraries (a folder of
' a web, with a List element in the XML holding its settings, columns and content types).
Imports System.IO
Imports System.Xml.Linq

Namespace Microsoft.SharePoint

    ''' <summary>
    ''' Reads a library's settings from its List element in the store and answers queries over its
    ''' File and Folder elements, with each call holding the store's lock. GetItems parses the
    ''' query's CAML and view attributes, collects candidates through ItemsUnder at the requested
    ''' depth while skipping any Forms folder, and keeps those whose item fields pass Matches.
    ''' SPListCollection builds the right library subclass from each List element on every access,
    ''' and SPListItemCollection wraps the matched elements as items.
    ''' </summary>
    Public Class SPList
        Friend ReadOnly R As Ref
        Friend ReadOnly Site As SPSite
        Private _ParentWeb As SPWeb
        Private _RootFolder As SPFolder
        Private _NewTitle As String

        Friend Sub New(ByVal Site As SPSite, ByVal El As XElement)
            Me.Site = Site
            R = New Ref(Site.S, El)
        End Sub

        ''' <summary>An SPPictureLibrary for a picture library, otherwise an SPDocumentLibrary.</summary>
        Friend Shared Function Create(ByVal Site As SPSite, ByVal El As XElement) As SPList
            If String.Equals(Store.A(El, "Template"), SPListTemplateType.PictureLibrary.ToString, StringComparison.OrdinalIgnoreCase) Then Return New SPPictureLibrary(Site, El)
            Return New SPDocumentLibrary(Site, El)
        End Function

        Private ReadOnly Property S As Store
            Get
                Return Site.S
            End Get
        End Property

        Private Function Setting(ByVal Name As String) As Boolean
            Return S.Locked(Function() Store.Flag(R.Live(), Name))
        End Function

        Public ReadOnly Property ID As Guid
            Get
                Return New Guid(R.Id)
            End Get
        End Property

        ''' <summary>The display title; setting it (then Update) does not change the URL.</summary>
        Public Property Title As String
            Get
                If _NewTitle IsNot Nothing Then Return _NewTitle
                Return S.Locked(Function() Store.A(R.Live(), "Title"))
            End Get
            Set(ByVal value As String)
                _NewTitle = value
            End Set
        End Property

        Public Sub Update()
            S.Locked(Sub()
                Dim L As XElement = R.Live()
                If _NewTitle IsNot Nothing AndAlso _NewTitle <> Store.A(L, "Title") Then
                    If Store.Child(L.Parent, "List", "Title", _NewTitle) IsNot Nothing Then Throw New InvalidOperationException("A list, survey, discussion board, or document library with the specified title already exists in this Web site.  Please choose another title.")
                    L.SetAttributeValue("Title", _NewTitle)
                End If
                _NewTitle = Nothing
                S.Save()
            End Sub)
        End Sub

        Public ReadOnly Property RootFolder As SPFolder
            Get
                If _RootFolder Is Nothing Then _RootFolder = S.Locked(Function() New SPFolder(Site, R.Live()))
                Return _RootFolder
            End Get
        End Property

        Public ReadOnly Property ParentWeb As SPWeb
            Get
                If _ParentWeb Is Nothing Then _ParentWeb = S.Locked(Function() New SPWeb(Site, Store.WebOf(R.Live())))
                Return _ParentWeb
            End Get
        End Property

        Public ReadOnly Property BaseTemplate As SPListTemplateType
            Get
                Return If(TypeOf Me Is SPPictureLibrary, SPListTemplateType.PictureLibrary, SPListTemplateType.DocumentLibrary)
            End Get
        End Property

        ''' <summary>
        ''' Hidden and the three settings below it can only be read in this stub, while SharePoint's
        ''' SPList properties of these names can also be set.
        ''' </summary>
        Public ReadOnly Property Hidden As Boolean
            Get
                Return Setting("Hidden")
            End Get
        End Property

        Public ReadOnly Property EnableVersioning As Boolean
            Get
                Return Setting("EnableVersioning")
            End Get
        End Property

        Public ReadOnly Property EnableModeration As Boolean
            Get
                Return Setting("EnableModeration")
            End Get
        End Property

        Public ReadOnly Property ForceCheckout As Boolean
            Get
                Return Setting("ForceCheckout")
            End Get
        End Property

        Public ReadOnly Property ContentTypes As SPContentTypeCollection
            Get
                Return S.Locked(Function() New SPContentTypeCollection(ParentWeb, R.Live()))
            End Get
        End Property

        ''' <summary>Moves the library with all it holds into its web's recycle bin.</summary>
        Public Sub Recycle()
            S.Locked(Sub() S.Recycle(R.Live()))
        End Sub

        Public Sub Delete()
            S.Locked(Sub() S.Remove(R.Live()))
        End Sub

        ''' <summary>All items: every file and folder of the library (the Forms folder holds none).</summary>
        Public ReadOnly Property Items As SPListItemCollection
            Get
                Return S.Locked(Function() New SPListItemCollection(Site, ItemsUnder(R.Live(), True, True)))
            End Get
        End Property

        ''' <summary>
        ''' Runs a query: its Where (And, Or, Eq, Contains) over the items directly in Query.Folder
        ''' (the root folder when Nothing), or under it with Scope="Recursive" (files only) or
        ''' Scope="RecursiveAll". Query text that is not well-formed throws.
        ''' </summary>
        Public Function GetItems(ByVal query As SPQuery) As SPListItemCollection
            Return S.Locked(Function()
                Dim L As XElement = R.Live()
                Dim Parsed As XElement
                Dim Scope As String
                Try
                    Parsed = XElement.Parse("<Query>" & query.Query & "</Query>")
                    Scope = Store.A(XElement.Parse("<View " & query.ViewAttributes & "/>"), "Scope")
                Catch ex As Exception
                    Throw New InvalidOperationException("Cannot complete this action." & vbCrLf & vbCrLf & "Please try again.", ex)
                End Try
                Dim Start As XElement = L
                If query.Folder IsNot Nothing Then Start = S.Find(query.Folder.R.Id)
                Dim Found As New List(Of XElement)
                If S.IsLive(Start) AndAlso Store.ListOf(Start) Is L Then
                    Dim Candidates As IEnumerable(Of XElement)
                    If String.Equals(Scope, "Recursive", StringComparison.OrdinalIgnoreCase) Then
                        Candidates = ItemsUnder(Start, True, False)
                    ElseIf String.Equals(Scope, "RecursiveAll", StringComparison.OrdinalIgnoreCase) Then
                        Candidates = ItemsUnder(Start, True, True)
                    Else
                        Candidates = ItemsUnder(Start, False, True)
                    End If
                    ' Only the Where is evaluated: an OrderBy in the query is ignored here, so
                    ' items come back in store order, whereas SharePoint sorts them as the OrderBy
                    ' asks.
                    Dim Where As XElement = Parsed.Element("Where")
                    For Each El As XElement In Candidates
                        Dim Item As New SPListItem(Site, El, Nothing)
                        If Where Is Nothing OrElse Where.Elements().All(Function(c) Matches(c, Item)) Then Found.Add(El)
                    Next
                End If
                Return New SPListItemCollection(Site, Found)
            End Function)
        End Function

        Private Shared Function ItemsUnder(ByVal Start As XElement, ByVal Deep As Boolean, ByVal WithFolders As Boolean) As List(Of XElement)
            Dim Result As New List(Of XElement)
            For Each C As XElement In Start.Elements()
                If Store.Kind(C) = "File" Then Result.Add(C)
                If Store.Kind(C) = "Folder" AndAlso Not Store.IsForms(C) Then
                    If WithFolders Then Result.Add(C)
                    If Deep Then Result.AddRange(ItemsUnder(C, True, WithFolders))
                End If
            Next
            Return Result
        End Function

        ''' <summary>One CAML condition: And, Or, Eq or Contains of a FieldRef and a Value.</summary>
        Private Shared Function Matches(ByVal Condition As XElement, ByVal Item As SPListItem) As Boolean
            Select Case Condition.Name.LocalName
                Case "And"
                    Return Condition.Elements().All(Function(c) Matches(c, Item))
                Case "Or"
                    Return Condition.Elements().Any(Function(c) Matches(c, Item))
                Case "Eq", "Contains"
                    Dim Ref As XElement = Condition.Element("FieldRef")
                    Dim Value As XElement = Condition.Element("Value")
                    If Ref Is Nothing OrElse Value Is Nothing Then Throw New InvalidOperationException("Cannot complete this action." & vbCrLf & vbCrLf & "Please try again.")
                    Dim Actual As Object = Item(Store.A(Ref, "Name"))
                    If Actual Is Nothing Then Return False
                    If Condition.Name.LocalName = "Contains" Then Return CStr(Actual).IndexOf(Value.Value, StringComparison.OrdinalIgnoreCase) >= 0
                    If TypeOf Actual Is DateTime Then
                        Dim Wanted As DateTime = CDate(Value.Value)
                        If String.Equals(Store.A(Ref, "IncludeTimeValue"), "True", StringComparison.OrdinalIgnoreCase) Then Return Math.Abs((CDate(Actual) - Wanted).TotalSeconds) < 1
                        Return CDate(Actual).Date = Wanted.Date
                    End If
                    If TypeOf Actual Is Boolean Then Return CBool(Actual) = (Value.Value = "1" Or String.Equals(Value.Value, "True", StringComparison.OrdinalIgnoreCase))
                    If TypeOf Actual Is Double Then Return CDbl(Actual) = Double.Parse(Value.Value, Globalization.CultureInfo.InvariantCulture)
                    If String.Equals(CStr(Actual), Value.Value, StringComparison.OrdinalIgnoreCase) Then Return True
                    ' A user may be stored by login and searched by display name, or the other way round.
                    If SPField.FieldTypeOf(SPListItem.FieldDef(Store.ListOf(Item.R.El()), Store.A(Ref, "Name"))) <> SPFieldType.User Then Return False
                    Return Item.R.S.UsersOf(Store.WebOf(Item.R.El())).Any(Function(u) (String.Equals(Store.A(u, "LoginName"), CStr(Actual), StringComparison.OrdinalIgnoreCase) And String.Equals(Store.A(u, "Name"), Value.Value, StringComparison.OrdinalIgnoreCase)) Or (String.Equals(Store.A(u, "Name"), CStr(Actual), StringComparison.OrdinalIgnoreCase) And String.Equals(Store.A(u, "LoginName"), Value.Value, StringComparison.OrdinalIgnoreCase)))
                ' Any other operator, such as Neq, Gt, Lt, IsNull or BeginsWith, throws in this
                ' stub, though SharePoint's CAML supports them.
                Case Else
                    Throw New InvalidOperationException("Cannot complete this action." & vbCrLf & vbCrLf & "Please try again.")
            End Select
        End Function
    End Class

    Public Class SPDocumentLibrary
        Inherits SPList

        Friend Sub New(ByVal Site As SPSite, ByVal El As XElement)
            MyBase.New(Site, El)
        End Sub
    End Class

    Public Class SPPictureLibrary
        Inherits SPDocumentLibrary

        Friend Sub New(ByVal Site As SPSite, ByVal El As XElement)
            MyBase.New(Site, El)
        End Sub
    End Class

    ''' <summary>The lists of a web, enumerated as a snapshot; by ID, by position, or added.</summary>
    Public Class SPListCollection
        Implements IEnumerable

        Private ReadOnly Web As SPWeb
        Private ReadOnly Source As Func(Of IEnumerable(Of XElement))

        Friend Sub New(ByVal Web As SPWeb, ByVal Source As Func(Of IEnumerable(Of XElement)))
            Me.Web = Web
            Me.Source = Source
        End Sub

        Private Function Snapshot() As List(Of SPList)
            Return Web.R.S.Locked(Function() Source().Select(Function(e) SPList.Create(Web.Site, e)).ToList())
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Snapshot().GetEnumerator()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Web.R.S.Locked(Function() Source().Count())
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As SPList
            Get
                Return Snapshot()(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal uniqueID As Guid) As SPList
            Get
                Return Web.R.S.Locked(Function()
                    Dim L As XElement = Source().FirstOrDefault(Function(e) Store.A(e, "Id") = uniqueID.ToString("D"))
                    If L Is Nothing Then Throw New ArgumentException("List does not exist." & vbCrLf & vbCrLf & "The page you selected contains a list that does not exist.  It may have been deleted by another user.")
                    Return SPList.Create(Web.Site, L)
                End Function)
            End Get
        End Property

        ''' <summary>
        ''' fetchMetadata is ignored in this stub, and the full list is always returned.
        ''' </summary>
        Public Function GetList(ByVal uniqueID As Guid, ByVal fetchMetadata As Boolean) As SPList
            Return Item(uniqueID)
        End Function

        ''' <summary>Makes a library whose URL is its title, with a Forms folder and the default content types.</summary>
        Public Function Add(ByVal title As String, ByVal description As String, ByVal templateType As SPListTemplateType) As Guid
            Return Web.R.S.Locked(Function() New Guid(Store.A(Web.R.S.AddList(Web.R.Live(), title, description, templateType), "Id")))
        End Function
    End Class

    Public Class SPQuery
        ''' <summary>CAML without the Query element: a Where and/or an OrderBy.</summary>
        Public Property Query As String = ""
        ''' <summary>The folder to search in; Nothing for the library's root folder.</summary>
        Public Property Folder As SPFolder
        ''' <summary>Attributes of the view, e.g. Scope="Recursive".</summary>
        Public Property ViewAttributes As String = ""
    End Class

    Public Class SPListItemCollection
        Implements IEnumerable

        Private ReadOnly Items As List(Of SPListItem)

        Friend Sub New(ByVal Site As SPSite, ByVal Elements As List(Of XElement))
            Items = Elements.Select(Function(e) New SPListItem(Site, e, Nothing)).ToList()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

End Namespace
