' Stands in for SharePoint's server object model (Microsoft.SharePoint, MOSS 2007): a small working
' store kept in a folder named by the environment variable SHAREPOINT_STORE (see the README).
' Webs, libraries, folders and files are real folders and files under <store>/<host>; everything
' else (IDs, titles, list settings, fields, content types, versions, check-out, approval, recycle
' bins) is kept in the plain XML file <store>/<host>.xml beside them.
Imports System.Globalization
Imports System.IO
Imports System.Xml
Imports System.Xml.Linq

Namespace Microsoft.SharePoint

    ''' <summary>
    ''' One site collection on disk: its content folder, its XML file, the bytes of earlier versions
    ''' (<site>.versions/<file id>/<label>) and of recycled items (<site>.recycle/<item id>/<name>).
    ''' One instance per folder is shared by every SPSite in the process; all access holds Lock.
    ''' </summary>
    Friend Class Store
        Friend ReadOnly Lock As New Object
        Friend Doc As XDocument
        ''' <summary>Raised when the XML is read again from disk, so objects find their element anew.</summary>
        Friend Generation As Integer
        Friend ReadOnly ContentDir As String
        Friend ReadOnly XmlPath As String
        Friend ReadOnly VersionsDir As String
        Friend ReadOnly RecycleDir As String
        ''' <summary>Server-relative path of the root web: "" for a site at the host root.</summary>
        Friend ReadOnly SitePath As String
        Private LoadedStamp As DateTime
        Private Depth As Integer
        Private Shared ReadOnly Stores As New Dictionary(Of String, Store)
        Friend Shared ReadOnly UserName As String = Environment.UserName
        Friend Shared ReadOnly ReservedNames As String() = {"Id", "Name", "Version", "CheckedOutTo", "NeverCheckedIn", "ModerationStatus", "ModerationComment", "DirName", "Deleted"}

        Private Sub New(ByVal Dir As String, ByVal SitePath As String)
            ContentDir = Dir
            XmlPath = Dir & ".xml"
            VersionsDir = Dir & ".versions"
            RecycleDir = Dir & ".recycle"
            Me.SitePath = SitePath
        End Sub

#Region "Opening, loading and saving"
        ''' <summary>
        ''' Maps http://host[:port][/path] to $SHAREPOINT_STORE/host[_port][/path], reads the XML
        ''' again if it changed on disk, adopts folders and files it does not know yet and saves.
        ''' </summary>
        Friend Shared Function Open(ByVal Url As String) As Store
            Dim Root As String = Environment.GetEnvironmentVariable("SHAREPOINT_STORE")
            Dim U As Uri = Nothing
            If String.IsNullOrEmpty(Root) OrElse Not Uri.TryCreate(Url, UriKind.Absolute, U) OrElse (U.Scheme <> "http" And U.Scheme <> "https") Then Throw NotFound(Url)
            Dim SitePath As String = Uri.UnescapeDataString(U.AbsolutePath).TrimEnd("/"c)
            Dim Dir As String = Path.GetFullPath(Path.Combine(Root, U.Host & If(U.IsDefaultPort, "", "_" & U.Port) & SitePath))
            If Not Directory.Exists(Dir) Then Throw NotFound(Url)
            Dim S As Store = Nothing
            SyncLock Stores
                If Not Stores.TryGetValue(Dir, S) Then
                    S = New Store(Dir, SitePath)
                    Stores.Add(Dir, S)
                End If
            End SyncLock
            SyncLock S.Lock
                S.Refresh(True)
            End SyncLock
            Return S
        End Function

        Private Shared Function NotFound(ByVal Url As String) As Exception
            Return New FileNotFoundException("The Web application at " & Url & " could not be found. Verify that you have typed the URL correctly. If the URL should be serving existing content, the system administrator may need to add a new request URL mapping to the intended application.")
        End Function

        Friend Shared Function Gone(ByVal Url As String) As Exception
            Return New FileNotFoundException("The file or folder " & Url & " does not exist. It may have been deleted, moved or renamed.")
        End Function

        ''' <summary>
        ''' Reads the XML again if a person changed it, and then takes in what is new on disk. Open
        ''' always takes in the disk; every other use of the store checks the XML first, so an edit
        ''' made while the program runs is never overwritten.
        ''' </summary>
        Private Sub Refresh(ByVal Always As Boolean)
            Dim Stamp As DateTime = If(File.Exists(XmlPath), File.GetLastWriteTimeUtc(XmlPath), DateTime.MinValue)
            If Not Always AndAlso Doc IsNot Nothing AndAlso Stamp = LoadedStamp Then Return
            If Doc Is Nothing OrElse Stamp <> LoadedStamp Then
                Doc = If(File.Exists(XmlPath), XDocument.Load(XmlPath), New XDocument(New XElement("Site")))
                Generation += 1
            End If
            Reconcile()
            Save()
        End Sub

        ''' <summary>Writes the XML after each change, so a person sees the state at once.</summary>
        Friend Sub Save()
            Doc.Save(XmlPath)
            LoadedStamp = File.GetLastWriteTimeUtc(XmlPath)
        End Sub

        Friend Function Locked(Of T)(ByVal Work As Func(Of T)) As T
            SyncLock Lock
                If Depth = 0 Then Refresh(False)
                Depth += 1
                Try
                    Return Work()
                Finally
                    Depth -= 1
                End Try
            End SyncLock
        End Function

        Friend Sub Locked(ByVal Work As Action)
            Locked(Function()
                Work()
                Return True
            End Function)
        End Sub
#End Region

#Region "Small helpers"
        Friend Shared Function A(ByVal El As XElement, ByVal Name As String) As String
            Dim At As XAttribute = El.Attribute(Name)
            Return If(At Is Nothing, Nothing, At.Value)
        End Function

        Friend Shared Function Flag(ByVal El As XElement, ByVal Name As String) As Boolean
            Return String.Equals(A(El, Name), "True", StringComparison.OrdinalIgnoreCase)
        End Function

        Friend Shared Function Kind(ByVal El As XElement) As String
            Return El.Name.LocalName
        End Function

        ''' <summary>Times are kept as UTC in the XML, e.g. 2024-05-01T10:20:30.1234567Z.</summary>
        Friend Shared Function ToText(ByVal Value As DateTime) As String
            If Value.Kind <> DateTimeKind.Utc Then Value = Value.ToUniversalTime
            Return Value.ToString("yyyy-MM-ddTHH:mm:ss.FFFFFFFZ", CultureInfo.InvariantCulture)
        End Function

        Friend Shared Function ToTime(ByVal Text As String) As DateTime
            Return DateTime.Parse(Text, CultureInfo.InvariantCulture, DateTimeStyles.AssumeUniversal Or DateTimeStyles.AdjustToUniversal)
        End Function

        Friend Shared Function Child(ByVal Parent As XElement, ByVal ElementName As String, ByVal AttributeName As String, ByVal Value As String) As XElement
            Return Parent.Elements(ElementName).FirstOrDefault(Function(e) String.Equals(A(e, AttributeName), Value, StringComparison.OrdinalIgnoreCase))
        End Function

        Friend Function Find(ByVal Id As String) As XElement
            If Id Is Nothing Then Return Nothing
            Return Doc.Root.Descendants().FirstOrDefault(Function(e) A(e, "Id") = Id)
        End Function

        ''' <summary>The User elements of a web, or of the root web where it has none.</summary>
        Friend Function UsersOf(ByVal Web As XElement) As IEnumerable(Of XElement)
            Return If(Web.Elements("User").Any(), Web, RootWeb()).Elements("User")
        End Function

        ''' <summary>In the tree and not in a recycle bin.</summary>
        Friend Function IsLive(ByVal El As XElement) As Boolean
            Return El IsNot Nothing AndAlso El.Document Is Doc AndAlso Not El.Ancestors("RecycleBin").Any()
        End Function

        Friend Function RootWeb() As XElement
            Return Doc.Root.Element("Web")
        End Function

        Friend Shared Function WebOf(ByVal El As XElement) As XElement
            Return El.AncestorsAndSelf("Web").FirstOrDefault()
        End Function

        Friend Shared Function ListOf(ByVal El As XElement) As XElement
            Return El.AncestorsAndSelf("List").FirstOrDefault()
        End Function

        ''' <summary>The URL leaf: a list's Url, otherwise its Name.</summary>
        Friend Shared Function Leaf(ByVal El As XElement) As String
            Return A(El, If(Kind(El) = "List", "Url", "Name"))
        End Function

        ''' <summary>The Forms folder of a library holds no list items.</summary>
        Friend Shared Function IsForms(ByVal El As XElement) As Boolean
            Return Kind(El) = "Folder" AndAlso Kind(El.Parent) = "List" AndAlso String.Equals(A(El, "Name"), "Forms", StringComparison.OrdinalIgnoreCase)
        End Function

        Friend Shared Function Versioning(ByVal List As XElement) As Boolean
            Return Flag(List, "EnableVersioning")
        End Function

        Friend Shared Function MinorOn(ByVal List As XElement) As Boolean
            Return Flag(List, "EnableVersioning") AndAlso Flag(List, "EnableMinorVersions")
        End Function

        Friend Shared Function Moderated(ByVal List As XElement) As Boolean
            Return Flag(List, "EnableModeration")
        End Function

        Friend Shared Function Join(ByVal Base As String, ByVal Name As String) As String
            Return If(Base.EndsWith("/"), Base & Name, Base & "/" & Name)
        End Function
#End Region

#Region "Paths and URLs"
        Friend Function DiskPath(ByVal El As XElement) As String
            If Kind(El.Parent) = "RecycleBin" Then Return Path.Combine(RecycleDir, A(El, "Id"), Leaf(El))
            If Kind(El) = "Web" AndAlso Kind(El.Parent) = "Site" Then Return ContentDir
            Return Path.Combine(DiskPath(El.Parent), Leaf(El))
        End Function

        ''' <summary>Server-relative URL: "/" for the root web, otherwise no trailing slash.</summary>
        Friend Function Url(ByVal El As XElement) As String
            If Kind(El.Parent) = "RecycleBin" Then Return Join(A(El, "DirName"), Leaf(El))
            If Kind(El) = "Web" AndAlso Kind(El.Parent) = "Site" Then Return If(SitePath = "", "/", SitePath)
            Return Join(Url(El.Parent), Leaf(El))
        End Function

        ''' <summary>URL relative to the owning web, e.g. "Shared Documents/a.doc".</summary>
        Friend Function WebRelativeUrl(ByVal El As XElement) As String
            Dim WebUrl As String = Url(WebOf(El))
            Return Url(El).Substring(If(WebUrl = "/", 1, WebUrl.Length + 1))
        End Function

        ''' <summary>Server-relative form of an absolute, server-relative or web-relative URL.</summary>
        Friend Function Normalize(ByVal RequestUrl As String, ByVal Web As XElement) As String
            Dim U As String = RequestUrl.Replace("\", "/")
            If U.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Or U.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then U = Uri.UnescapeDataString(New Uri(U).AbsolutePath)
            If Not U.StartsWith("/") Then U = Join(Url(Web), U)
            If U.Length > 1 Then U = U.TrimEnd("/"c)
            Return U
        End Function

        ''' <summary>The folder a new folder or file goes into, and its name, from a URL or a bare name.</summary>
        Friend Sub SplitUrl(ByVal RequestUrl As String, ByVal Base As XElement, ByRef Parent As XElement, ByRef Name As String)
            Dim U As String = RequestUrl.Replace("\", "/").TrimEnd("/"c)
            Dim I As Integer = U.LastIndexOf("/"c)
            Name = U.Substring(I + 1)
            Parent = If(I < 0, Base, Resolve(U.Substring(0, I), WebOf(Base)))
            If Parent Is Nothing OrElse Not (Kind(Parent) = "List" Or Kind(Parent) = "Folder") OrElse Name = "" Then Throw New ArgumentException("The URL " & RequestUrl & " is not in a document library.")
        End Sub

        ''' <summary>Finds the web, list, folder or file at a URL (case ignored), or Nothing.</summary>
        Friend Function Resolve(ByVal RequestUrl As String, ByVal Web As XElement) As XElement
            Dim U As String = Normalize(RequestUrl, Web)
            If SitePath <> "" Then
                If Not (U.Equals(SitePath, StringComparison.OrdinalIgnoreCase) Or U.StartsWith(SitePath & "/", StringComparison.OrdinalIgnoreCase)) Then Return Nothing
                U = U.Substring(SitePath.Length)
            End If
            Dim Cur As XElement = RootWeb()
            For Each Segment As String In U.Split("/"c)
                If Segment = "" Then Continue For
                Dim NextEl As XElement
                Select Case Kind(Cur)
                    Case "Web"
                        NextEl = If(Child(Cur, "Web", "Name", Segment), Child(Cur, "List", "Url", Segment))
                    Case "List", "Folder"
                        NextEl = If(Child(Cur, "Folder", "Name", Segment), Child(Cur, "File", "Name", Segment))
                    Case Else
                        NextEl = Nothing
                End Select
                If NextEl Is Nothing Then Return Nothing
                Cur = NextEl
            Next
            Return Cur
        End Function
#End Region

#Region "Adopting what is on disk"
        Private Shared Sub EnsureId(ByVal El As XElement)
            Dim G As Guid
            If Not Guid.TryParse(If(A(El, "Id"), ""), G) Then G = Guid.NewGuid
            El.SetAttributeValue("Id", G.ToString("D"))
        End Sub

        Private Shared Sub SetDefault(ByVal El As XElement, ByVal Name As String, ByVal Value As String)
            If El.Attribute(Name) Is Nothing Then El.SetAttributeValue(Name, Value)
        End Sub

        Private Sub Reconcile()
            Dim Web As XElement = RootWeb()
            If Web Is Nothing Then
                Web = New XElement("Web", New XAttribute("Name", ""), New XAttribute("Title", Path.GetFileName(ContentDir)))
                Doc.Root.AddFirst(Web)
            End If
            If Not Web.Elements("User").Any() Then Web.AddFirst(New XElement("User", New XAttribute("LoginName", UserName), New XAttribute("Name", UserName)))
            SyncWeb(Web, ContentDir)
        End Sub

        ''' <summary>Webs and lists named in the XML get their folder; unknown folders become libraries.</summary>
        Private Sub SyncWeb(ByVal Web As XElement, ByVal Dir As String)
            EnsureId(Web)
            SetDefault(Web, "Title", A(Web, "Name"))
            Directory.CreateDirectory(Dir)
            For Each W As XElement In Web.Elements("Web").ToList()
                SyncWeb(W, Path.Combine(Dir, A(W, "Name")))
            Next
            For Each L As XElement In Web.Elements("List").ToList()
                SyncList(L, Dir)
            Next
            For Each D As String In Directory.GetDirectories(Dir)
                Dim N As String = Path.GetFileName(D)
                If Child(Web, "Web", "Name", N) Is Nothing AndAlso Child(Web, "List", "Url", N) Is Nothing Then
                    Dim L As New XElement("List", New XAttribute("Title", N), New XAttribute("Url", N))
                    Web.Add(L)
                    SyncList(L, Dir)
                End If
            Next
        End Sub

        ''' <summary>The default settings, fields and content types (Document and Folder) of a library.</summary>
        Friend Shared Sub ListDefaults(ByVal List As XElement)
            SetDefault(List, "Title", A(List, "Url"))
            SetDefault(List, "Url", A(List, "Title"))
            SetDefault(List, "Template", SPListTemplateType.DocumentLibrary.ToString)
            SetDefault(List, "Description", "")
            For Each Name As String In {"Hidden", "EnableVersioning", "EnableMinorVersions", "EnableModeration", "ForceCheckout"}
                SetDefault(List, Name, "False")
            Next
            SetDefault(List, "Created", ToText(DateTime.UtcNow))
            If Not List.Elements("Field").Any() Then
                For Each F As String() In {New String() {"FileLeafRef", "Name", "File"}, New String() {"Title", "Title", "Text"}, New String() {"Created", "Created", "DateTime"}, New String() {"Modified", "Modified", "DateTime"}, New String() {"Created_x0020_By", "Document Created By", "Text"}, New String() {"Modified_x0020_By", "Document Modified By", "Text"}, New String() {"ContentType", "Content Type", "Computed"}, New String() {"SelectFilename", "Select", "Computed"}}
                    List.Add(New XElement("Field", New XAttribute("Name", F(0)), New XAttribute("DisplayName", F(1)), New XAttribute("Type", F(2))))
                Next
            End If
            If Not List.Elements("ContentType").Any() Then
                List.Add(New XElement("ContentType", New XAttribute("Id", "0x0101"), New XAttribute("Name", "Document"), New XAttribute("DisplayFormTemplateName", "DocumentLibraryForm"),
                    From N In {"FileLeafRef", "Title", "Created", "Modified", "Created_x0020_By", "Modified_x0020_By", "ContentType", "SelectFilename"} Select New XElement("FieldRef", New XAttribute("Name", N))))
                List.Add(New XElement("ContentType", New XAttribute("Id", "0x0120"), New XAttribute("Name", "Folder"), New XAttribute("DisplayFormTemplateName", "ListForm"),
                    From N In {"ContentType", "FileLeafRef", "Title"} Select New XElement("FieldRef", New XAttribute("Name", N))))
            End If
        End Sub

        ''' <summary>Fills in what a hand-written List lacks and gives it its folder and Forms folder.</summary>
        Private Sub SyncList(ByVal List As XElement, ByVal WebDir As String)
            EnsureId(List)
            ListDefaults(List)
            Dim Dir As String = Path.Combine(WebDir, A(List, "Url"))
            Directory.CreateDirectory(Path.Combine(Dir, "Forms"))
            SyncFolder(List, Dir)
        End Sub

        ''' <summary>Folders and files follow the disk: new ones are adopted, vanished ones dropped.</summary>
        Private Sub SyncFolder(ByVal Folder As XElement, ByVal Dir As String)
            For Each C As XElement In Folder.Elements().Where(Function(e) Kind(e) = "Folder" Or Kind(e) = "File").ToList()
                Dim P As String = Path.Combine(Dir, If(A(C, "Name"), ""))
                If If(Kind(C) = "Folder", Directory.Exists(P), File.Exists(P)) AndAlso A(C, "Name") <> "" Then
                    EnsureId(C)
                    FillItem(C, P)
                    If Kind(C) = "Folder" Then SyncFolder(C, P)
                Else
                    C.Remove()
                End If
            Next
            For Each D As String In Directory.GetDirectories(Dir)
                If Not Folder.Elements("Folder").Any(Function(e) A(e, "Name") = Path.GetFileName(D)) Then
                    Dim F As New XElement("Folder", New XAttribute("Id", Guid.NewGuid.ToString("D")), New XAttribute("Name", Path.GetFileName(D)))
                    Folder.Add(F)
                    FillItem(F, D)
                    SyncFolder(F, D)
                End If
            Next
            For Each P As String In Directory.GetFiles(Dir)
                If Not Folder.Elements("File").Any(Function(e) A(e, "Name") = Path.GetFileName(P)) Then
                    Dim F As New XElement("File", New XAttribute("Id", Guid.NewGuid.ToString("D")), New XAttribute("Name", Path.GetFileName(P)))
                    Folder.Add(F)
                    FillItem(F, P)
                End If
            Next
        End Sub

        ''' <summary>Item fields a folder or file gets when it appears, taken from the disk.</summary>
        Private Sub FillItem(ByVal El As XElement, ByVal DiskItem As String)
            Dim IsFile As Boolean = Kind(El) = "File"
            Dim Info As FileSystemInfo = If(IsFile, CType(New FileInfo(DiskItem), FileSystemInfo), New DirectoryInfo(DiskItem))
            Dim Form As String = If(IsFile, "DocumentLibraryForm", "ListForm")
            Dim CT As XElement = ListOf(El).Elements("ContentType").FirstOrDefault(Function(e) A(e, "DisplayFormTemplateName") = Form)
            SetDefault(El, "ContentType", If(CT Is Nothing, If(IsFile, "Document", "Folder"), A(CT, "Name")))
            SetDefault(El, "Created", ToText(If(Info.CreationTimeUtc < Info.LastWriteTimeUtc, Info.CreationTimeUtc, Info.LastWriteTimeUtc)))
            SetDefault(El, "Modified", ToText(Info.LastWriteTimeUtc))
            SetDefault(El, "Created_x0020_By", UserName)
            SetDefault(El, "Modified_x0020_By", UserName)
            If IsFile Then SetDefault(El, "Version", "1.0")
            SetDefault(El, "ModerationStatus", SPModerationStatusType.Approved.ToString)
        End Sub
#End Region

#Region "Changes"
        Friend Function AddList(ByVal Web As XElement, ByVal Title As String, ByVal Description As String, ByVal Template As SPListTemplateType) As XElement
            If String.IsNullOrEmpty(Title) Then Throw New ArgumentException("The title of a list cannot be empty.")
            If Child(Web, "List", "Title", Title) IsNot Nothing OrElse Child(Web, "List", "Url", Title) IsNot Nothing OrElse Child(Web, "Web", "Name", Title) IsNot Nothing OrElse Directory.Exists(Path.Combine(DiskPath(Web), Title)) Then
                Throw New InvalidOperationException("A list, survey, discussion board, or document library with the specified title already exists in this Web site.  Please choose another title.")
            End If
            Dim L As New XElement("List", New XAttribute("Title", Title), New XAttribute("Url", Title), New XAttribute("Description", If(Description, "")), New XAttribute("Template", Template.ToString))
            Web.Add(L)
            SyncList(L, DiskPath(Web))
            Save()
            Return L
        End Function

        Friend Function AddFolder(ByVal Parent As XElement, ByVal Name As String) As XElement
            Dim P As String = Path.Combine(DiskPath(Parent), Name)
            Directory.CreateDirectory(P)
            Dim F As New XElement("Folder", New XAttribute("Id", Guid.NewGuid.ToString("D")), New XAttribute("Name", Name))
            Parent.Add(F)
            FillItem(F, P)
            SetModerationForNew(F, False)
            Save()
            Return F
        End Function

        ''' <summary>A new file is checked out where the library forces it, Pending or Draft where approval is on.</summary>
        Friend Function AddFile(ByVal Parent As XElement, ByVal Name As String, ByVal Data As Byte()) As XElement
            Dim P As String = Path.Combine(DiskPath(Parent), Name)
            File.WriteAllBytes(P, Data)
            Dim F As New XElement("File", New XAttribute("Id", Guid.NewGuid.ToString("D")), New XAttribute("Name", Name))
            Parent.Add(F)
            Dim List As XElement = ListOf(F)
            If Flag(List, "ForceCheckout") Then
                F.SetAttributeValue("Version", "0.1")
                F.SetAttributeValue("CheckedOutTo", UserName)
                F.SetAttributeValue("NeverCheckedIn", "True")
            Else
                F.SetAttributeValue("Version", If(MinorOn(List), "0.1", "1.0"))
            End If
            FillItem(F, P)
            SetModerationForNew(F, GetLabel(F).Minor <> 0)
            Save()
            Return F
        End Function

        Friend Shared Sub SetModerationForNew(ByVal El As XElement, ByVal Minor As Boolean)
            Dim Status As SPModerationStatusType = SPModerationStatusType.Approved
            If Moderated(ListOf(El)) Then Status = If(Minor, SPModerationStatusType.Draft, SPModerationStatusType.Pending)
            El.SetAttributeValue("ModerationStatus", Status.ToString)
        End Sub

        ''' <summary>Sets Modified and the time stamp on disk, so both show the same moment.</summary>
        Friend Sub SetModified(ByVal El As XElement, ByVal Text As String)
            El.SetAttributeValue("Modified", Text)
            Try
                If Kind(El) = "File" Then
                    File.SetLastWriteTimeUtc(DiskPath(El), ToTime(Text))
                Else
                    Directory.SetLastWriteTimeUtc(DiskPath(El), ToTime(Text))
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>Renames a web, folder or file on disk and in the XML. Siblings may not share the name.</summary>
        Friend Sub Rename(ByVal El As XElement, ByVal NewName As String)
            If String.IsNullOrEmpty(NewName) OrElse NewName.Contains("/") Then Throw New ArgumentException("The name """ & NewName & """ is not valid.")
            If NewName = A(El, "Name") Then Return
            Dim Kinds As String() = If(Kind(El) = "Web", {"Web", "List"}, {"Folder", "File"})
            Dim Clash As Boolean = El.Parent.Elements().Any(Function(e) e IsNot El AndAlso Kinds.Contains(Kind(e)) AndAlso String.Equals(Leaf(e), NewName, StringComparison.OrdinalIgnoreCase))
            If Clash Then Throw New InvalidOperationException("A file or folder with the name " & NewName & " already exists.")
            Dim OldPath As String = DiskPath(El)
            Dim NewPath As String = Path.Combine(Path.GetDirectoryName(OldPath), NewName)
            If Kind(El) = "File" Then File.Move(OldPath, NewPath) Else Directory.Move(OldPath, NewPath)
            El.SetAttributeValue("Name", NewName)
        End Sub

        ''' <summary>Moves a file, folder or list into the recycle bin of its web.</summary>
        Friend Sub Recycle(ByVal El As XElement)
            Dim OldPath As String = DiskPath(El)
            Dim DirName As String = Url(El.Parent)
            Dim Web As XElement = WebOf(El)
            Dim Bin As XElement = Web.Element("RecycleBin")
            If Bin Is Nothing Then
                Bin = New XElement("RecycleBin")
                Web.Add(Bin)
            End If
            El.Remove()
            El.SetAttributeValue("DirName", DirName)
            El.SetAttributeValue("Deleted", ToText(DateTime.UtcNow))
            Bin.Add(El)
            Directory.CreateDirectory(Path.Combine(RecycleDir, A(El, "Id")))
            If Kind(El) = "File" Then File.Move(OldPath, DiskPath(El)) Else Directory.Move(OldPath, DiskPath(El))
            Save()
        End Sub

        ''' <summary>Deletes for good: content, earlier versions and (for a web) its recycle bin.</summary>
        Friend Sub Remove(ByVal El As XElement)
            Dim P As String = DiskPath(El)
            If Kind(El) = "File" Then
                File.Delete(P)
            ElseIf Directory.Exists(P) Then
                Directory.Delete(P, True)
            End If
            If Kind(El.Parent) = "RecycleBin" Then Directory.Delete(Path.Combine(RecycleDir, A(El, "Id")), True)
            For Each B As XElement In El.DescendantsAndSelf("RecycleBin").Elements().ToList()
                Remove(B)
            Next
            For Each F As XElement In El.DescendantsAndSelf("File")
                Dim V As String = Path.Combine(VersionsDir, A(F, "Id"))
                If Directory.Exists(V) Then Directory.Delete(V, True)
            Next
            El.Remove()
            Save()
        End Sub
        ''' <summary>
        ''' New content for a file: kept for check-in where it is checked out (or where the library
        ''' forces check-out, which checks it out), otherwise saved as the next version.
        ''' </summary>
        Friend Sub Overwrite(ByVal El As XElement, ByVal Data As Byte())
            Dim List As XElement = ListOf(El)
            If A(El, "CheckedOutTo") Is Nothing Then
                If Flag(List, "ForceCheckout") Then
                    CheckOut(El)
                Else
                    NewVersion(El, True)
                End If
            End If
            File.WriteAllBytes(DiskPath(El), Data)
            SetModified(El, ToText(DateTime.UtcNow))
            El.SetAttributeValue("Modified_x0020_By", UserName)
            Save()
        End Sub

        Friend Sub CheckOut(ByVal El As XElement)
            If A(El, "CheckedOutTo") IsNot Nothing Then Throw New InvalidOperationException("The file """ & Url(El) & """ is checked out for editing by " & A(El, "CheckedOutTo") & ".")
            El.SetAttributeValue("CheckedOutTo", UserName)
            If Versioning(ListOf(El)) Then KeepBytes(El)
            Save()
        End Sub
#End Region

#Region "Versions"
        Friend Structure Label
            Friend Major As Integer
            Friend Minor As Integer
            Public Overrides Function ToString() As String
                Return Major & "." & Minor
            End Function
        End Structure

        Friend Shared Function GetLabel(ByVal El As XElement) As Label
            Dim Parts As String() = If(A(El, "Version"), "1.0").Split("."c)
            Return New Label With {.Major = CInt(Parts(0)), .Minor = If(Parts.Length > 1, CInt(Parts(1)), 0)}
        End Function

        ''' <summary>Keeps the current bytes under the current label, before they change, with their Modified time.</summary>
        Friend Sub KeepBytes(ByVal El As XElement)
            Dim Dir As String = Path.Combine(VersionsDir, A(El, "Id"))
            Directory.CreateDirectory(Dir)
            Dim Kept As String = Path.Combine(Dir, GetLabel(El).ToString)
            File.Copy(DiskPath(El), Kept, True)
            File.SetLastWriteTimeUtc(Kept, ToTime(A(El, "Modified")))
        End Sub

        ''' <summary>
        ''' Makes the current state an earlier version and starts the next one: minor (0.1 → 0.2) or
        ''' major (0.2 → 1.0, 1.0 → 2.0). Without versioning the label stays. Approval then starts
        ''' again: Draft for a minor version, Pending for a major one where approval is on.
        ''' BytesKept: the bytes of the current label were kept at check-out.
        ''' </summary>
        Friend Sub NewVersion(ByVal El As XElement, ByVal Minor As Boolean, Optional ByVal BytesKept As Boolean = False)
            Dim List As XElement = ListOf(El)
            Dim L As Label = GetLabel(El)
            If Versioning(List) Then
                Dim Kept As New FileInfo(Path.Combine(VersionsDir, A(El, "Id"), L.ToString))
                If Not (BytesKept AndAlso Kept.Exists) Then KeepBytes(El)
                Kept.Refresh()
                El.Add(New XElement("Version", New XAttribute("Label", L.ToString), New XAttribute("Modified", ToText(Kept.LastWriteTimeUtc)), New XAttribute("Length", Kept.Length)))
                If Minor And MinorOn(List) Then
                    L.Minor += 1
                Else
                    L.Major += 1
                    L.Minor = 0
                End If
                El.SetAttributeValue("Version", L.ToString)
            End If
            SetModerationForNew(El, L.Minor <> 0)
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' How an object of the model finds its XML element: by reference while the XML stays loaded,
    ''' by ID after it was read again from disk. A Ref without ID stands for a URL with nothing behind it.
    ''' </summary>
    Friend Class Ref
        Friend ReadOnly S As Store
        Friend ReadOnly Id As String
        Friend ReadOnly Url As String
        Private _El As XElement
        Private _Gen As Integer

        Friend Sub New(ByVal S As Store, ByVal El As XElement, Optional ByVal MissingUrl As String = Nothing)
            Me.S = S
            _El = El
            _Gen = S.Generation
            If El IsNot Nothing Then
                Id = Store.A(El, "Id")
                If El.Document IsNot Nothing Then Url = S.Url(El)
            Else
                Url = MissingUrl
            End If
        End Sub

        Friend Function El() As XElement
            If _Gen <> S.Generation Then
                _El = S.Find(Id)
                _Gen = S.Generation
            End If
            Return _El
        End Function

        Friend Function Exists() As Boolean
            Return S.IsLive(El())
        End Function

        ''' <summary>The element, or FileNotFoundException when it is gone.</summary>
        Friend Function Live() As XElement
            If Not Exists() Then Throw Store.Gone(Url)
            Return _El
        End Function
    End Class

End Namespace
