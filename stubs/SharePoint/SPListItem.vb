' Stands in for SharePoint's server object model (Microsoft.SharePoint, MOSS 2007), kept in a
' folder named by SHAREPOINT_STORE (see the README): list items, whose fields are attributes of
' the File or Folder element in the XML, and their approval state.
Imports System.Globalization
Imports System.Xml.Linq

Namespace Microsoft.SharePoint

    ''' <summary>
    ''' The item of a file or folder. Fields set through the indexer are kept until Update or
    ''' SystemUpdate saves them; setting Name (FileLeafRef) renames, Created and Modified move the
    ''' file's TimeCreated and TimeLastModified.
    ''' </summary>
    Public Class SPListItem
        Friend ReadOnly R As Ref
        Private ReadOnly Site As SPSite
        Private ReadOnly Owner As Object
        ''' <summary>Values set but not saved yet, by internal name, in the form the XML keeps them.</summary>
        Private ReadOnly Pending As New Dictionary(Of String, String)
        Private _Moderation As SPModerationInformation

        Friend Sub New(ByVal Site As SPSite, ByVal El As XElement, ByVal Owner As Object)
            Me.Site = Site
            Me.Owner = Owner
            R = New Ref(Site.S, El)
        End Sub

        Private ReadOnly Property S As Store
            Get
                Return Site.S
            End Get
        End Property

        ''' <summary>The list column with that internal or display name; ArgumentException when there is none.</summary>
        Friend Shared Function FieldDef(ByVal List As XElement, ByVal Name As String) As XElement
            Dim F As XElement = List.Elements("Field").FirstOrDefault(Function(e) Store.A(e, "Name") = Name)
            If F Is Nothing Then F = List.Elements("Field").FirstOrDefault(Function(e) Store.A(e, "DisplayName") = Name)
            If F Is Nothing Then Throw New ArgumentException("Value does not fall within the expected range.")
            Return F
        End Function

        ''' <summary>FileLeafRef is kept as the element's Name; other fields under their internal name.</summary>
        Private Shared Function AttributeName(ByVal InternalName As String) As String
            Return If(InternalName = "FileLeafRef", "Name", InternalName)
        End Function

        Private Function ContentTypeElement(ByVal El As XElement) As XElement
            Dim Name As String = Nothing
            If Not Pending.TryGetValue("ContentType", Name) Then Name = Store.A(El, "ContentType")
            Return Store.ListOf(El).Elements("ContentType").FirstOrDefault(Function(e) Store.A(e, "Name") = Name)
        End Function

        ''' <summary>
        ''' A field by internal or display name: DateTime in local time, Boolean, Double for Number and
        ''' Currency, otherwise the text (";#a;#b;#" for several values). Unknown names throw.
        ''' </summary>
        Default Public Property Item(ByVal fieldName As String) As Object
            Get
                Return S.Locked(Function() As Object
                    Dim El As XElement = R.Live()
                    If fieldName = "ContentTypeId" Then Return New SPContentTypeId(SPContentType.IdOf(ContentTypeElement(El)))
                    Dim F As XElement = FieldDef(Store.ListOf(El), fieldName)
                    Dim Raw As String = Nothing
                    If Not Pending.TryGetValue(Store.A(F, "Name"), Raw) Then Raw = Store.A(El, AttributeName(Store.A(F, "Name")))
                    If Raw Is Nothing Then Return Nothing
                    Select Case SPField.FieldTypeOf(F)
                        Case SPFieldType.DateTime
                            Return Store.ToTime(Raw).ToLocalTime
                        Case SPFieldType.Boolean
                            Return Raw = "1" OrElse String.Equals(Raw, "True", StringComparison.OrdinalIgnoreCase)
                        Case SPFieldType.Number, SPFieldType.Currency
                            Return Double.Parse(Raw, CultureInfo.InvariantCulture)
                        Case Else
                            Return Raw
                    End Select
                End Function)
            End Get
            Set(ByVal value As Object)
                S.Locked(Sub()
                    Dim El As XElement = R.Live()
                    Dim List As XElement = Store.ListOf(El)
                    If fieldName = "ContentTypeId" Then
                        Dim Id As String = If(TypeOf value Is SPContentTypeId, CType(value, SPContentTypeId).Value, CStr(value))
                        Dim CT As XElement = List.Elements("ContentType").FirstOrDefault(Function(e) String.Equals(SPContentType.IdOf(e), Id, StringComparison.OrdinalIgnoreCase))
                        If CT Is Nothing Then Throw New ArgumentException("Value does not fall within the expected range.")
                        Pending("ContentType") = Store.A(CT, "Name")
                        Return
                    End If
                    Dim F As XElement = FieldDef(List, fieldName)
                    Dim Raw As String = Nothing
                    If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
                        Select Case SPField.FieldTypeOf(F)
                            Case SPFieldType.DateTime
                                Raw = Store.ToText(CDate(value))
                            Case SPFieldType.Boolean
                                Raw = If(CBool(value), "True", "False")
                            Case SPFieldType.Number, SPFieldType.Currency
                                Raw = CDbl(value).ToString(CultureInfo.InvariantCulture)
                            Case Else
                                Raw = CStr(value)
                        End Select
                    End If
                    If Store.A(F, "Name") = "ContentType" AndAlso Not List.Elements("ContentType").Any(Function(e) Store.A(e, "Name") = Raw) Then Throw New ArgumentException("Value does not fall within the expected range.")
                    Pending(Store.A(F, "Name")) = Raw
                End Sub)
            End Set
        End Property

        ''' <summary>
        ''' Saves the fields set; Modified and Modified By become now and the current user unless set.
        ''' A file not checked out gets a new version where versioning is on; approval starts again.
        ''' </summary>
        Public Sub Update()
            Commit(True, True)
        End Sub

        ''' <summary>Saves the fields set without touching Modified or making a version.</summary>
        Public Sub SystemUpdate()
            Commit(False, False)
        End Sub

        Public Sub SystemUpdate(ByVal incrementListItemVersion As Boolean)
            Commit(False, incrementListItemVersion)
        End Sub

        Private Sub Commit(ByVal Normal As Boolean, ByVal Increment As Boolean)
            S.Locked(Sub()
                Dim El As XElement = R.Live()
                Dim IsFile As Boolean = Store.Kind(El) = "File"
                If IsFile AndAlso Increment AndAlso Store.A(El, "CheckedOutTo") Is Nothing Then S.NewVersion(El, True)
                Dim NewName As String = Nothing
                If Pending.TryGetValue("FileLeafRef", NewName) AndAlso NewName IsNot Nothing Then S.Rename(El, NewName)
                For Each Pair As KeyValuePair(Of String, String) In Pending
                    If Pair.Key = "FileLeafRef" Then Continue For
                    If Pair.Key = "Modified" AndAlso Pair.Value IsNot Nothing Then
                        S.SetModified(El, Pair.Value)
                    Else
                        El.SetAttributeValue(Pair.Key, Pair.Value)
                    End If
                Next
                If Normal Then
                    If Not Pending.ContainsKey("Modified") Then S.SetModified(El, Store.ToText(DateTime.UtcNow))
                    If Not Pending.ContainsKey("Modified_x0020_By") Then El.SetAttributeValue("Modified_x0020_By", Store.UserName)
                    If Not IsFile AndAlso Store.Moderated(Store.ListOf(El)) Then El.SetAttributeValue("ModerationStatus", SPModerationStatusType.Pending.ToString)
                End If
                If _Moderation IsNot Nothing Then _Moderation.Save(El)
                Pending.Clear()
                S.Save()
            End Sub)
        End Sub

        ''' <summary>The list's columns (Add puts a new one in the list and its content types).</summary>
        Public ReadOnly Property Fields As SPFieldCollection
            Get
                Return S.Locked(Function() New SPFieldCollection(S, Store.ListOf(R.Live()), Nothing))
            End Get
        End Property

        ''' <summary>Nothing where the library has no content approval; otherwise the same object each time.</summary>
        Public ReadOnly Property ModerationInformation As SPModerationInformation
            Get
                Return S.Locked(Function()
                    If Not Store.Moderated(Store.ListOf(R.Live())) Then Return Nothing
                    If _Moderation Is Nothing Then _Moderation = New SPModerationInformation(Me)
                    Return _Moderation
                End Function)
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return S.Locked(Function() Store.A(R.Live(), "Name"))
            End Get
        End Property

        Public ReadOnly Property FileSystemObjectType As SPFileSystemObjectType
            Get
                Return S.Locked(Function() If(Store.Kind(R.Live()) = "File", SPFileSystemObjectType.File, SPFileSystemObjectType.Folder))
            End Get
        End Property

        ''' <summary>The file of a file item (Nothing for a folder item); its Item is this item.</summary>
        Public ReadOnly Property File As SPFile
            Get
                If TypeOf Owner Is SPFile Then Return CType(Owner, SPFile)
                Return S.Locked(Function() As SPFile
                    If Store.Kind(R.Live()) <> "File" Then Return Nothing
                    Dim F As New SPFile(Site, R.Live())
                    F._Item = Me
                    Return F
                End Function)
            End Get
        End Property

        ''' <summary>The folder of a folder item (Nothing for a file item); its Item is this item.</summary>
        Public ReadOnly Property Folder As SPFolder
            Get
                If TypeOf Owner Is SPFolder Then Return CType(Owner, SPFolder)
                Return S.Locked(Function() As SPFolder
                    If Store.Kind(R.Live()) <> "Folder" Then Return Nothing
                    Dim F As New SPFolder(Site, R.Live())
                    F._Item = Me
                    Return F
                End Function)
            End Get
        End Property

        Public ReadOnly Property Url As String
            Get
                Return S.Locked(Function() S.WebRelativeUrl(R.Live()))
            End Get
        End Property

        Public ReadOnly Property ContentType As SPContentType
            Get
                Return S.Locked(Function()
                    Dim CT As XElement = ContentTypeElement(R.Live())
                    Return If(CT Is Nothing, Nothing, New SPContentType(New SPWeb(Site, Store.WebOf(CT)), S, CT))
                End Function)
            End Get
        End Property

        Public ReadOnly Property ParentList As SPList
            Get
                Return S.Locked(Function() SPList.Create(Site, Store.ListOf(R.Live())))
            End Get
        End Property

        ''' <summary>The stored values, by attribute name.</summary>
        Public ReadOnly Property Properties As Hashtable
            Get
                Return S.Locked(Function()
                    Dim Bag As New Hashtable
                    For Each At As XAttribute In R.Live().Attributes()
                        Bag(At.Name.LocalName) = At.Value
                    Next
                    Return Bag
                End Function)
            End Get
        End Property
    End Class

    ''' <summary>The approval state of an item; a changed Status is saved by the item's next Update or SystemUpdate.</summary>
    Public Class SPModerationInformation
        Private ReadOnly Item As SPListItem
        Private _Status As SPModerationStatusType
        Private _Comment As String
        Private StatusSet As Boolean
        Private CommentSet As Boolean

        Friend Sub New(ByVal Item As SPListItem)
            Me.Item = Item
        End Sub

        Public Property Status As SPModerationStatusType
            Get
                If StatusSet Then Return _Status
                Return Item.R.S.Locked(Function() CType([Enum].Parse(GetType(SPModerationStatusType), If(Store.A(Item.R.Live(), "ModerationStatus"), "Approved"), True), SPModerationStatusType))
            End Get
            Set(ByVal value As SPModerationStatusType)
                _Status = value
                StatusSet = True
            End Set
        End Property

        Public Property Comment As String
            Get
                If CommentSet Then Return _Comment
                Return Item.R.S.Locked(Function() Store.A(Item.R.Live(), "ModerationComment"))
            End Get
            Set(ByVal value As String)
                _Comment = value
                CommentSet = True
            End Set
        End Property

        Friend Sub Save(ByVal El As XElement)
            If StatusSet Then El.SetAttributeValue("ModerationStatus", _Status.ToString)
            If CommentSet Then El.SetAttributeValue("ModerationComment", _Comment)
            StatusSet = False
            CommentSet = False
        End Sub
    End Class

End Namespace
