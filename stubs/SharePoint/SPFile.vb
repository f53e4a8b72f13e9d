' Stands in for SharePoint's server object model (Microsoft.SharePoint, MOSS 2007), kept in a
' folder named by SHAREPOINT_STORE (see the README): files (real files, with a File element in the
' XML holding their fields, version, check-out and approval state) and their versions.
Imports System.IO
Imports System.Xml.Linq

Namespace Microsoft.SharePoint

    Public Class SPFile
        Friend ReadOnly R As Ref
        Friend ReadOnly Site As SPSite
        Friend _Item As SPListItem

        Public Enum SPCheckOutStatus
            None = 0
            ShortTerm = 1
            LongTerm = 2
        End Enum

        ''' <summary>El Nothing: a file that does not exist at MissingUrl.</summary>
        Friend Sub New(ByVal Site As SPSite, ByVal El As XElement, Optional ByVal MissingUrl As String = Nothing)
            Me.Site = Site
            R = New Ref(Site.S, El, MissingUrl)
        End Sub

        Private ReadOnly Property S As Store
            Get
                Return Site.S
            End Get
        End Property

        ''' <summary>Live: False once the file was deleted or recycled, through this object or another.</summary>
        Public ReadOnly Property Exists As Boolean
            Get
                Return S.Locked(Function() R.Exists())
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return S.Locked(Function() If(R.El() Is Nothing, R.Url.Substring(R.Url.LastIndexOf("/"c) + 1), Store.A(R.El(), "Name")))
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

        ''' <summary>Relative to the web, e.g. "Shared Documents/a.doc".</summary>
        Public ReadOnly Property Url As String
            Get
                Return S.Locked(Function() S.WebRelativeUrl(R.Live()))
            End Get
        End Property

        Public ReadOnly Property ParentFolder As SPFolder
            Get
                Return S.Locked(Function() New SPFolder(Site, R.Live().Parent))
            End Get
        End Property

        ''' <summary>The item field Created, in UTC.</summary>
        Public ReadOnly Property TimeCreated As DateTime
            Get
                Return S.Locked(Function() Store.ToTime(Store.A(R.Live(), "Created")))
            End Get
        End Property

        ''' <summary>The item field Modified, in UTC.</summary>
        Public ReadOnly Property TimeLastModified As DateTime
            Get
                Return S.Locked(Function() Store.ToTime(Store.A(R.Live(), "Modified")))
            End Get
        End Property

        Public ReadOnly Property Length As Long
            Get
                Return S.Locked(Function() New FileInfo(S.DiskPath(R.Live())).Length)
            End Get
        End Property

        Public Function OpenBinary() As Byte()
            Return S.Locked(Function() File.ReadAllBytes(S.DiskPath(R.Live())))
        End Function

        ''' <summary>A copy of the content in memory, so the file stays free for writing.</summary>
        Public Function OpenBinaryStream() As Stream
            Return New MemoryStream(OpenBinary(), False)
        End Function

        ''' <summary>The file's list item, the same object on each access.</summary>
        Public ReadOnly Property Item As SPListItem
            Get
                If _Item Is Nothing Then _Item = S.Locked(Function() New SPListItem(Site, R.Live(), Me))
                Return _Item
            End Get
        End Property

        ''' <summary>Saves the file's own properties, of which the stand-in keeps none: fields are saved by Item.Update.</summary>
        Public Sub Update()
            S.Locked(Sub() R.Live())
        End Sub

        ''' <summary>Moves the file into its web's recycle bin.</summary>
        Public Sub Recycle()
            S.Locked(Sub() S.Recycle(R.Live()))
        End Sub

        ''' <summary>Deletes the file and its earlier versions for good.</summary>
        Public Sub Delete()
            S.Locked(Sub() S.Remove(R.Live()))
        End Sub

        Public ReadOnly Property CheckOutStatus As SPCheckOutStatus
            Get
                Return S.Locked(Function() If(Store.A(R.Live(), "CheckedOutTo") Is Nothing, SPCheckOutStatus.None, SPCheckOutStatus.LongTerm))
            End Get
        End Property

        Public Sub CheckOut()
            S.Locked(Sub() S.CheckOut(R.Live()))
        End Sub

        ''' <summary>Checks in as a minor version (a major one where minor versions are off).</summary>
        Public Sub CheckIn(ByVal comment As String)
            CheckIn(comment, SPCheckinType.MinorCheckIn)
        End Sub

        ''' <summary>
        ''' Ends the check-out. With versioning the content checked out becomes an earlier version
        ''' and the checked-in content the next one; a first check-in gives 0.1 or 1.0.
        ''' </summary>
        Public Sub CheckIn(ByVal comment As String, ByVal checkinType As SPCheckinType)
            S.Locked(Sub()
                Dim F As XElement = R.Live()
                If Store.A(F, "CheckedOutTo") Is Nothing Then Throw New InvalidOperationException("The file """ & S.Url(F) & """ is not checked out.")
                F.SetAttributeValue("CheckedOutTo", Nothing)
                If Store.Flag(F, "NeverCheckedIn") Then
                    F.SetAttributeValue("NeverCheckedIn", Nothing)
                    F.SetAttributeValue("Version", If(checkinType = SPCheckinType.MinorCheckIn AndAlso Store.MinorOn(Store.ListOf(F)), "0.1", "1.0"))
                    Store.SetModerationForNew(F, Store.GetLabel(F).Minor <> 0)
                ElseIf checkinType <> SPCheckinType.OverwriteCheckIn Then
                    S.NewVersion(F, checkinType = SPCheckinType.MinorCheckIn, True)
                End If
                S.Save()
            End Sub)
        End Sub

        ''' <summary>Replaces the content; where the library forces check-out the file must be checked out.</summary>
        Public Sub SaveBinary(ByVal file As Byte())
            S.Locked(Sub()
                Dim F As XElement = R.Live()
                If Store.A(F, "CheckedOutTo") Is Nothing AndAlso Store.Flag(Store.ListOf(F), "ForceCheckout") Then Throw New InvalidOperationException("The file """ & S.Url(F) & """ is not checked out.  You must first check out this document before making changes.")
                S.Overwrite(F, file)
            End Sub)
        End Sub

        ''' <summary>Checkout while checked out; Draft for a minor version or one not yet approved; else Published.</summary>
        Public ReadOnly Property Level As SPFileLevel
            Get
                Return S.Locked(Function()
                    Dim F As XElement = R.Live()
                    If Store.A(F, "CheckedOutTo") IsNot Nothing Then Return SPFileLevel.Checkout
                    If Store.GetLabel(F).Minor <> 0 OrElse (Store.Moderated(Store.ListOf(F)) AndAlso Store.A(F, "ModerationStatus") <> SPModerationStatusType.Approved.ToString) Then Return SPFileLevel.Draft
                    Return SPFileLevel.Published
                End Function)
            End Get
        End Property

        ''' <summary>Makes a minor version the next major one (0.3 → 1.0), Pending where approval is on.</summary>
        Public Sub Publish(ByVal comment As String)
            S.Locked(Sub()
                Dim F As XElement = R.Live()
                If Store.A(F, "CheckedOutTo") IsNot Nothing Then Throw New InvalidOperationException("The file """ & S.Url(F) & """ is checked out and cannot be published.")
                If Not Store.MinorOn(Store.ListOf(F)) OrElse Store.GetLabel(F).Minor = 0 Then Throw New InvalidOperationException("The file """ & S.Url(F) & """ has no minor version to publish.")
                S.NewVersion(F, False)
                S.Save()
            End Sub)
        End Sub

        ''' <summary>Approves a version that is Pending; throws where approval is off or nothing is pending.</summary>
        Public Sub Approve(ByVal comment As String)
            S.Locked(Sub()
                Dim F As XElement = R.Live()
                If Not Store.Moderated(Store.ListOf(F)) Then Throw New InvalidOperationException("Content approval is not enabled for the library of """ & S.Url(F) & """.")
                If Store.A(F, "CheckedOutTo") IsNot Nothing OrElse Store.A(F, "ModerationStatus") <> SPModerationStatusType.Pending.ToString Then Throw New InvalidOperationException("The file """ & S.Url(F) & """ is not pending approval.")
                F.SetAttributeValue("ModerationStatus", SPModerationStatusType.Approved.ToString)
                F.SetAttributeValue("ModerationComment", comment)
                S.Save()
            End Sub)
        End Sub

        Public ReadOnly Property UIVersionLabel As String
            Get
                Return S.Locked(Function() Store.GetLabel(R.Live()).ToString)
            End Get
        End Property

        ''' <summary>The earlier versions, without the current one.</summary>
        Public ReadOnly Property Versions As SPFileVersionCollection
            Get
                Return S.Locked(Function() New SPFileVersionCollection(R.Live().Elements("Version").Select(Function(v) New SPFileVersion(Me, Store.A(v, "Label"))).ToList()))
            End Get
        End Property
    End Class

    Public Class SPFileCollection
        Implements IEnumerable

        Private ReadOnly Folder As SPFolder

        Friend Sub New(ByVal Folder As SPFolder)
            Me.Folder = Folder
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Folder.R.S.Locked(Function() Folder.R.Live().Elements("File").Select(Function(e) New SPFile(Folder.Site, e)).ToList()).GetEnumerator()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Folder.R.S.Locked(Function() Folder.R.Live().Elements("File").Count())
            End Get
        End Property

        ''' <summary>Adds a file at a server-relative URL (or name); throws if it exists.</summary>
        Public Function Add(ByVal urlOfFile As String, ByVal file As Byte()) As SPFile
            Return Add(urlOfFile, file, False)
        End Function

        ''' <summary>Adds a file; with overwrite an existing file gets the new content (as a new version where versioning is on).</summary>
        Public Function Add(ByVal urlOfFile As String, ByVal file As Byte(), ByVal overwrite As Boolean) As SPFile
            Dim S As Store = Folder.R.S
            Return S.Locked(Function()
                Dim Parent As XElement = Nothing
                Dim Name As String = Nothing
                S.SplitUrl(urlOfFile, Folder.R.Live(), Parent, Name)
                Dim F As XElement = Store.Child(Parent, "File", "Name", Name)
                If F IsNot Nothing Then
                    If Not overwrite Then Throw New InvalidOperationException("A file with the name " & S.Url(F) & " already exists. It was last modified by " & Store.A(F, "Modified_x0020_By") & ".")
                    S.Overwrite(F, file)
                Else
                    If Store.Child(Parent, "Folder", "Name", Name) IsNot Nothing Then Throw New InvalidOperationException("A folder with the name " & Name & " already exists.")
                    F = S.AddFile(Parent, Name, file)
                End If
                Return New SPFile(Folder.Site, F)
            End Function)
        End Function
    End Class

    Public Class SPFileVersion
        Private ReadOnly _File As SPFile
        Private ReadOnly _Label As String

        Friend Sub New(ByVal File As SPFile, ByVal Label As String)
            _File = File
            _Label = Label
        End Sub

        Public ReadOnly Property File As SPFile
            Get
                Return _File
            End Get
        End Property

        Public ReadOnly Property VersionLabel As String
            Get
                Return _Label
            End Get
        End Property

        ''' <summary>As SharePoint writes it: _vti_history/(512 × major + minor)/&lt;file Url&gt;.</summary>
        Public ReadOnly Property Url As String
            Get
                Dim Parts As String() = _Label.Split("."c)
                Return "_vti_history/" & (512 * CInt(Parts(0)) + CInt(Parts(1))) & "/" & _File.Url
            End Get
        End Property
    End Class

    Public Class SPFileVersionCollection
        Implements IEnumerable

        Private ReadOnly Versions As List(Of SPFileVersion)

        Friend Sub New(ByVal Versions As List(Of SPFileVersion))
            Me.Versions = Versions
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Versions.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Versions.GetEnumerator()
        End Function
    End Class

End Namespace
