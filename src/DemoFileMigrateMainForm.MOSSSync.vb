' Lets the user browse a local folder tree and a SharePoint site tree, and starts copy, move or
' sync jobs between them. Selecting a SharePoint node re-fetches its object through
' MOSSSite(False), loads its child nodes the first time, and updates the destination path labels
' and the version options. RunMOSSAction, PerformMOSSCopyOrMove and StartCopy each check a stored
' byte count against a 50 MB limit. Each then builds settings through SetupMOSSAction, which
' reuses or recreates the shared StatusForm and fills the settings from the UI through
' SetupMOSSConfig. Each finally puts a Method/MethodValues hashtable into ActionProperties and
' shows StatusForm modally.
Imports System.IO
Imports Microsoft.SharePoint
Imports Syncfusion.Windows.Forms.Tools
Imports TortaNixLiveFile

Partial Class DemoFileMigrateMainForm
    Inherits Syncfusion.Windows.Forms.Office2007Form
#Region "Treeview Layout"

    ''' <summary>
    ''' Lists the files of the directory whose path is stored in the file tree's selected node Tag.
    ''' The image list and the six columns are created only on the first call, while LargeImageList
    ''' is still Nothing.
    ''' </summary>
    Public Sub LoadFileNodeIntoFolderListView()
        ListViewFiles.Items.Clear()
        If ListViewFiles.LargeImageList Is Nothing Then
            ListViewFiles.LargeImageList = New ImageList
            ListViewFiles.LargeImageList.ImageSize = New Size(32, 32)
            ListViewFiles.LargeImageList.ColorDepth = ColorDepth.Depth32Bit
            If ListViewFiles.Columns.Count = 0 Then
                ListViewFiles.Columns.Add("Name", 200, HorizontalAlignment.Left)
                ListViewFiles.Columns.Add("Type", 200, HorizontalAlignment.Left)
                ListViewFiles.Columns.Add("Size", 200, HorizontalAlignment.Left)
                ListViewFiles.Columns.Add("Created", 200, HorizontalAlignment.Left)
                ListViewFiles.Columns.Add("Last Modified", 200, HorizontalAlignment.Left)
                ListViewFiles.Columns.Add("Last Accessed", 200, HorizontalAlignment.Left)
            End If
        End If
        Dim largeImageList As ImageList = ListViewFiles.LargeImageList

        Try
            ' iIcon is incremented before the test, so the loop exits when it reaches 201 and at
            ' most 200 files are listed per folder.
            Dim iIcon As Integer = 0
            ' If no node is selected or its Tag is not an existing path, nothing is added. Any
            ' exception is swallowed, so the list is simply left empty.
            If Directory.Exists(TreeViewAdvFiles.SelectedNode.Tag) Then
                For Each FileItem As String In Directory.GetFiles(TreeViewAdvFiles.SelectedNode.Tag)
                    Dim fi As FileInfo
                    fi = New FileInfo(FileItem)
                    iIcon = iIcon + 1
                    If iIcon > 200 Then
                        Exit For
                    End If

                    Dim item As ListViewItem
                    item = ListViewFiles.Items.Add(fi.Name)
                    item.SubItems.Add(fi.Extension)
                    item.SubItems.Add(fi.Length)
                    item.SubItems.Add(fi.CreationTime)
                    item.SubItems.Add(fi.LastWriteTime)
                    item.SubItems.Add(fi.LastAccessTime)
                    item.Tag = fi
                    ' Icons are keyed by the lowercased extension, so each extension's icon is
                    ' fetched once and shared by all its files. For example, ".DOC" and ".doc"
                    ' both use the key ".doc".
                    If largeImageList.Images.ContainsKey(fi.Extension.ToLower) = False Then
                        largeImageList.Images.Add(fi.Extension.ToLower, IconAPI.GetIconFromExt(fi.Extension.ToLower))
                    End If
                    item.ImageKey = fi.Extension.ToLower
                Next
            End If
            ' Processes pending window messages so the freshly filled list repaints before the
            ' caller continues.
            Application.DoEvents()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TreeViewAdvMOSS_AfterSelect1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeViewAdvMOSS.AfterSelect

        If DesignMode Then Exit Sub

        Try
            Dim sel As SPDocumentLibrary = Nothing
            Dim Selection As TreeNodeAdv = CType(sender, Syncfusion.Windows.Forms.Tools.TreeViewAdv).SelectedNode
            ' Folder, site and library tags are replaced by objects fetched again by ID from
            ' MOSSSite(False), so the reads below use the current site object rather than the one
            ' stored when the node was built.
            If TypeOf Selection.Tag Is SPFolder Then
                Selection.Tag = MOSSSite(False).AllWebs(CType(Selection.Tag, SPFolder).ParentWeb.ID).GetFolder(CType(Selection.Tag, SPFolder).UniqueId)
            End If
            If TypeOf Selection.Tag Is SPWeb Then
                Selection.Tag = MOSSSite(False).AllWebs(CType(Selection.Tag, SPWeb).ID)
            End If
            ' If the library cannot be found again, the error is ignored and the old tag is kept.
            If TypeOf Selection.Tag Is SPDocumentLibrary Then
                Try
                    Dim WebID As Guid = CType(Selection.Tag, SPDocumentLibrary).ParentWeb.ID
                    Dim LibID As Guid = Selection.Tag.ID
                    Selection.Tag = MOSSSite(False).AllWebs(WebID).GetListsOfType(SPBaseType.DocumentLibrary)(LibID)
                Catch
                End Try
            End If
            ' The copy button is enabled only when the destination is a library or folder and the
            ' source folder label names an existing directory.
            If Not (TypeOf Selection.Tag Is SPDocumentLibrary Or TypeOf Selection.Tag Is SPFolder) Then
                ButtonAdv1.Enabled = False
            Else
                ButtonAdv1.Enabled = True
            End If
            If Not IO.Directory.Exists(LabelSourceFolder.Text) Then
                ButtonAdv1.Enabled = False
            End If

            If Selection Is Nothing Then Exit Sub
            ' The destination label's Tag carries the selected SharePoint object, whatever its
            ' type.
            LabelDestMossPath.Tag = Selection.Tag
            ' Child nodes are loaded only while the node has none, so selecting it again does not
            ' add duplicates. A library or folder with no subfolders is queried again on every
            ' selection.
            If Selection.Nodes.Count = 0 Then
                If TypeOf Selection.Tag Is SPDocumentLibrary Then
                    Dim doclib As SPDocumentLibrary = CType(Selection.Tag, SPDocumentLibrary)
                    sel = doclib
                    ' Hidden libraries get no child nodes, and subfolders named "Forms" are
                    ' skipped at every level.
                    If doclib.Hidden = False Then
                        For Each subfolder As SPFolder In doclib.ParentWeb.GetListsOfType(SPBaseType.DocumentLibrary)(doclib.ID).RootFolder.SubFolders
                            If (subfolder.Name <> "Forms") Then
                                Dim newnode As New TreeNodeAdv(subfolder.Name)
                                newnode.LeftImageIndices = New Integer() {18}
                                Selection.Nodes.Add(newnode)
                                newnode.Tag = subfolder
                            End If
                        Next
                    End If
                End If
                If TypeOf Selection.Tag Is SPFolder Then
                    Dim spfold As SPFolder = CType(Selection.Tag, SPFolder)
                    LabelDestMossPath.Text = spfold.ServerRelativeUrl
                    ToolStripLabelMOSSPath.Text = spfold.ServerRelativeUrl
                    For Each subfolder As SPFolder In spfold.ParentWeb.GetFolder(spfold.ServerRelativeUrl).SubFolders
                        If (subfolder.Name <> "Forms") Then
                            Dim newnode As New TreeNodeAdv(subfolder.Name)
                            newnode.LeftImageIndices = New Integer() {18}
                            Selection.Nodes.Add(newnode)
                            newnode.Tag = subfolder
                        End If
                    Next
                End If
                If TypeOf Selection.Tag Is SPWeb Then
                    PopulateDocLibs(CType(Selection.Tag, SPWeb), Selection)
                End If
            End If
            Try
                If TypeOf Selection.Tag Is SPDocumentLibrary Then
                    sel = CType(Selection.Tag, SPDocumentLibrary)
                    LabelDestMossPath.Text = sel.RootFolder.ServerRelativeUrl
                    ToolStripLabelMOSSPath.Text = sel.RootFolder.ServerRelativeUrl
                End If
                If TypeOf Selection.Tag Is SPWeb Then
                    LabelDestMossPath.Text = CType(Selection.Tag, SPWeb).Url
                    ToolStripLabelMOSSPath.Text = LabelDestMossPath.Text
                End If
                If TypeOf Selection.Tag Is SPFolder Then
                    LabelDestMossPath.Text = Selection.Tag.ServerRelativeUrl
                    ToolStripLabelMOSSPath.Text = LabelDestMossPath.Text
                    ' For a folder, scans its web's libraries and stops at the one whose ID
                    ' matches ContainingDocumentLibrary. That leaves sel as the folder's library,
                    ' which the versioning checks below use.
                    For Each sel In Selection.Tag.ParentWeb.GetListsOfType(SPBaseType.DocumentLibrary)
                        If sel.ID = CType(Selection.Tag.ContainingDocumentLibrary, Guid) Then
                            Exit For
                        End If
                    Next
                End If
                ' Open Properties and Search windows follow the new selection; closed or disposed
                ' ones are skipped.
                If Not (PropertiesForm Is Nothing) AndAlso Not PropertiesForm.IsDisposed Then
                    PropertiesForm.LoadProperties(TreeViewAdvMOSS.SelectedNode.Tag)
                End If
                If Not (SearchForm Is Nothing) AndAlso Not SearchForm.IsDisposed Then
                    SearchForm.LoadProperties(TreeViewAdvMOSS.SelectedNode.Tag)
                End If
                ' Add-version is allowed only for libraries with versioning. If it was chosen for
                ' a library without versioning, the choice falls back to skip-if-same before the
                ' option is disabled.
                RadioButtonAdvAddVersion.Enabled = True
                If RadioButtonAdvAddVersion.Checked And sel.EnableVersioning = False Then
                    RadioButtonAdvAddVersion.Checked = False
                    RadioButtonAdvSkipIfSame.Checked = True
                End If
                'Also disable if there can only be one version per file
                RadioButtonAdvAddVersion.Enabled = sel.EnableVersioning
            Catch
            End Try
        Catch ex As Exception
            ' Any failure while handling the selection removes the selected node from the tree,
            ' and a failure of that removal is ignored too.
            Try
                Dim BadNode As TreeNodeAdv = CType(sender, Syncfusion.Windows.Forms.Tools.TreeViewAdv).SelectedNode
                BadNode.Remove()
            Catch ex2 As Exception
            End Try
        End Try
        ' Runs after both success and failure, so the file list always follows the current
        ' selection.
        LoadMOSSNodeIntoFolderListView()
    End Sub

    ''' <summary>
    ''' Also fires on a double-click in the server box. Errors from LoadMOSS are swallowed so the
    ''' second ToggleBusy always runs and undoes the first.
    ''' </summary>
    Private Sub ButtonAdvRefreshMOSS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdvRefreshMOSS.Click, TextBoxMOSSServer.DoubleClick
        ToggleBusy()
        Try
            LoadMOSS()
        Catch ex As Exception

        End Try
        ToggleBusy()
    End Sub
#End Region

#Region "MOSS Sync"
    ''' <summary>
    ''' Hands a named method and its arguments to the status form's sync class through
    ''' ActionProperties, instead of a plain "Start".
    ''' </summary>
    Public Sub RunMOSSAction(ByVal Method As String, ByVal MethodValues As Object(), ByVal Move As Boolean)

        Dim result As Hashtable = CType(GetConfigSetting("FormLayout"), Hashtable)

        ' The "Bytes" entry of the FormLayout setting is compared with 50 × 1024 × 1024 =
        ' 52,428,800. At or below that value the action goes ahead; above it, the About screen is
        ' shown and nothing runs.
        If (result("Bytes") > 50.0 * 1024 * 1024) Then
            MsgBox("Trial has expired or maximum available data has been used by this install", MsgBoxStyle.OkOnly, "Trial Expired")
            ShowAbout()
            Exit Sub
        End If

        Dim Setting As MossSyncSettingsClass.MOSSSyncSettings = SetupMOSSAction()
        ' Move is set after SetupMOSSConfig, which does not set it.
        Setting.Move = Move


        Dim HS As New Hashtable
        HS.Add("Method", Method)
        HS.Add("MethodValues", MethodValues)

        ' Setting is written back to ClassSetting so that the Move change reaches the sync class
        ' before the properties are attached.
        StatusForm.MossClass.ClassSetting = Setting
        StatusForm.MossClass.ClassSetting.ActionProperties = HS
        ' ShowDialog blocks until the status form is closed.
        StatusForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Maps a dragged SharePoint source and target to a sync action. A library or folder source
    ''' goes to a site as AddFolder, using the site's server-relative URL, and to a library or
    ''' folder as Moss2Moss. For any other pairing the Action chosen by SetupMOSSConfig from the
    ''' radio buttons stays in place.
    ''' </summary>
    Public Sub PerformMOSSCopyOrMove(ByVal SourceObject As Object, ByVal DestObject As Object, ByVal Move As Boolean)
        Dim result As Hashtable = CType(GetConfigSetting("FormLayout"), Hashtable)

        If (result("Bytes") > 50.0 * 1024 * 1024) Then
            MsgBox("Trial has expired or maximum available data has been used by this install", MsgBoxStyle.OkOnly, "Trial Expired")
            ShowAbout()
            Exit Sub
        End If

        Dim Setting As MossSyncSettingsClass.MOSSSyncSettings = SetupMOSSAction()
        StatusForm.TextBoxExt1.Text = ""
        StatusForm.ProgressBarAdv1.Value = 0

        ' Site sources are rejected only after the trial check and after SetupMOSSAction has
        ' already reset the status form.
        If TypeOf SourceObject Is SPWeb Then
            ShowUpdateDialog("Moving of sites is not possible")
            Exit Sub
        End If
        Try
            If TypeOf SourceObject Is SPDocumentLibrary Then
                Setting.SourceMOSSFolderUrl = CType(SourceObject, SPDocumentLibrary).RootFolder.ServerRelativeUrl
                If TypeOf DestObject Is SPWeb Then
                    Setting.Action = MossSyncSettingsClass.SyncAction.AddFolder
                    Setting.DestMOSSFolderUrl = CType(DestObject, SPWeb).ServerRelativeUrl
                End If
                If TypeOf DestObject Is SPDocumentLibrary Then
                    Setting.DestMOSSFolderUrl = CType(DestObject, SPDocumentLibrary).RootFolder.ServerRelativeUrl
                    Setting.Action = MossSyncSettingsClass.SyncAction.Moss2Moss
                End If
                If TypeOf DestObject Is SPFolder Then
                    Setting.DestMOSSFolderUrl = CType(DestObject, SPFolder).ServerRelativeUrl
                    Setting.Action = MossSyncSettingsClass.SyncAction.Moss2Moss
                End If
            ElseIf TypeOf SourceObject Is SPFolder Then
                Setting.SourceMOSSFolderUrl = CType(SourceObject, SPFolder).ServerRelativeUrl
                If TypeOf DestObject Is SPWeb Then
                    Setting.Action = MossSyncSettingsClass.SyncAction.AddFolder
                    Setting.DestMOSSFolderUrl = CType(DestObject, SPWeb).ServerRelativeUrl
                End If
                If TypeOf DestObject Is SPDocumentLibrary Then
                    Setting.DestMOSSFolderUrl = CType(DestObject, SPDocumentLibrary).RootFolder.ServerRelativeUrl
                    Setting.Action = MossSyncSettingsClass.SyncAction.Moss2Moss
                End If
                If TypeOf DestObject Is SPFolder Then
                    Setting.DestMOSSFolderUrl = CType(DestObject, SPFolder).ServerRelativeUrl
                    Setting.Action = MossSyncSettingsClass.SyncAction.Moss2Moss
                End If
            End If

            StatusForm.MossClass.ClassSetting = Setting
            StatusForm.MossClass.ClassSetting.Move = Move


            Dim HS As New Hashtable
            ' "Start" with no values is the plain run request, the same one StartCopy sends.
            HS.Add("Method", "Start")
            HS.Add("MethodValues", Nothing)

            StatusForm.MossClass.ClassSetting.ActionProperties = HS
            StatusForm.ShowDialog()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Builds a new settings object from the current state of the option controls on every call.
    ''' Abort and Pause always start False.
    ''' </summary>
    Public Function SetupMOSSConfig() As MossSyncSettingsClass.MOSSSyncSettings
        Dim Settings As New MossSyncSettingsClass.MOSSSyncSettings

        Settings.DeleteOnceCopied = CheckBoxAdvDeleteOnceCopied.Checked
        Settings.CreateVersions = RadioButtonAdvAddVersion.Checked
        Settings.DateRange = CheckBoxAdvDateRange.Checked
        Settings.UseRecycle = CheckBoxAdvRecycle.Checked
        Settings.CopySubFolders = CheckBoxAdvSubFolders.Checked
        Settings.FixCreationDate = CheckBoxAdvCreated.Checked
        Settings.FixModificationDate = CheckBoxAdvModified.Checked


        Settings.MaxFileSize = CheckBoxAdvMaxFileSize.Checked
        ' CLng rounds the decimal to the nearest whole number with halves going to even, so 2.5
        ' becomes 2 and 3.5 becomes 4.
        Settings.MaxFileSizeLimit = CLng(NumericUpDownExtFileSize.Value)
        Settings.ModifiedEndDate = DateTimePickerAdvEndDate.Value
        Settings.ModifiedStartDate = DateTimePickerAdvStartDate.Value
        Settings.MossServer = TextBoxMOSSServer.Text
        Settings.OnlyFileTypes = CheckBoxAdvOnlyCopyTypes.Checked
        Settings.Overwrite = RadioButtonAdvOverwrite.Checked
        Settings.OverwriteIfDifferent = RadioButtonAdvSkipIfSame.Checked
        Settings.AutoApprove = CheckBoxAdvAutoApprove.Checked
        Settings.AutoCheckin = CheckBoxAdvAutoCheckIn.Checked
        Settings.InlcudeOriginalPath = CheckBoxAdvOriginalPath.Checked
        Settings.CreateTopLevelFolder = CheckBoxAdvCreateTopFolder.Checked
        ' The character replacement map is read from the BadCharMappings config setting.
        Settings.CharMap = CType(GetConfigSetting("BadCharMappings"), Hashtable)


        Settings.Abort = False
        Settings.Pause = False


        ' Only File2Moss or Moss2Folder are chosen here; other actions are set afterwards by the
        ' callers.
        If RadioButtonAdvFile2Moss.Checked Then
            Settings.Action = MossSyncSettingsClass.SyncAction.File2Moss
        Else
            Settings.Action = MossSyncSettingsClass.SyncAction.Moss2Folder
        End If

        ' Load Selected Items
        If Not (TreeViewAdvFiles.SelectedNode Is Nothing) AndAlso Not (TreeViewAdvMOSS.SelectedNode Is Nothing) Then
            If Not (TreeViewAdvMOSS.SelectedNode.Tag Is Nothing) And Not (TreeViewAdvFiles.SelectedNode.Tag Is Nothing) Then
                If RadioButtonAdvFile2Moss.Checked Then
                    ' In File2Moss mode the file tree gives the source and the SharePoint tree
                    ' gives the destination; otherwise the roles are swapped. The local path is
                    ' used only if the directory exists, and the SharePoint URL is set only for
                    ' folder or library tags, so a site tag leaves it unset.
                    If Directory.Exists(TreeViewAdvFiles.SelectedNode.Tag) Then Settings.SourceFolder = TreeViewAdvFiles.SelectedNode.Tag
                    If TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPFolder Then
                        Settings.DestMOSSFolderUrl = CType(TreeViewAdvMOSS.SelectedNode.Tag, SPFolder).ServerRelativeUrl
                    ElseIf TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPDocumentLibrary Then
                        Settings.DestMOSSFolderUrl = CType(TreeViewAdvMOSS.SelectedNode.Tag, SPDocumentLibrary).RootFolder.ServerRelativeUrl
                    End If
                Else
                    If Directory.Exists(TreeViewAdvFiles.SelectedNode.Tag) Then Settings.DestFolder = TreeViewAdvFiles.SelectedNode.Tag
                    If TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPFolder Then
                        Settings.SourceMOSSFolderUrl = CType(TreeViewAdvMOSS.SelectedNode.Tag, SPFolder).ServerRelativeUrl
                    ElseIf TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPDocumentLibrary Then
                        Settings.SourceMOSSFolderUrl = CType(TreeViewAdvMOSS.SelectedNode.Tag, SPDocumentLibrary).RootFolder.ServerRelativeUrl
                    End If
                End If

            End If
        End If


        ' FileTypes is made new on each call, so it holds only the types listed now.
        FileTypes = New ArrayList

        If (CheckBoxAdvOnlyCopyTypes.Checked) Then
            ' The extension box is split on ";", and each entry is trimmed and lowercased, with
            ' blanks and duplicates dropped. For example, " .DOC; .pdf;;.doc" gives ".doc" and
            ' ".pdf".
            For Each sType As String In TextBoxExtExtentions.Text.Split(New Char() {CChar(";")})
                Try
                    If sType.Trim.ToLower <> "" Then
                        If Not FileTypes.Contains(sType.Trim.ToLower) Then
                            FileTypes.Add(sType.Trim.ToLower)
                        End If
                    End If
                Catch

                End Try
            Next
        End If

        Settings.FileTypes = FileTypes

        ' File2Moss mirrors the same radio button that chose Action above.
        If RadioButtonAdvFile2Moss.Checked Then Settings.File2Moss = True Else Settings.File2Moss = False
        Return Settings


    End Function

    ''' <summary>
    ''' StatusForm, together with a new MOSSSyncClass, is created when it is missing or disposed and
    ''' reused otherwise. Either way its settings are replaced with a fresh UI snapshot and its log
    ''' and progress bar are cleared. The settings are returned typed as Object.
    ''' </summary>
    Public Function SetupMOSSAction() As Object
        If (StatusForm Is Nothing) Then
            StatusForm = New StatusForm
            StatusForm.MossClass = New MOSSSyncClass()
        ElseIf StatusForm.IsDisposed Then
            StatusForm = New StatusForm
            StatusForm.MossClass = New MOSSSyncClass()
        End If

        StatusForm.MossClass.ClassSetting = SetupMOSSConfig()

        StatusForm.TextBoxExt1.Text = ""
        StatusForm.ProgressBarAdv1.Value = 0

        Return StatusForm.MossClass.ClassSetting
    End Function

    ''' <summary>
    ''' Starts a sync between a local path and a SharePoint folder. The settings are saved to the
    ''' history directory and the job is added to the top of the Recent menu before the status form
    ''' runs.
    ''' </summary>
    Public Sub StartCopy(ByVal FilePath As String, ByVal MOSSFolder As SPFolder, ByVal MOSSServer As String, Optional ByVal FolderFileArr As ArrayList = Nothing, Optional ByVal IsDragDropMove As Boolean = False)

        Try

            Dim result As Hashtable = CType(GetConfigSetting("FormLayout"), Hashtable)

            If (result("Bytes") > 50.0 * 1024 * 1024) Then
                MsgBox("Trial has expired or maximum available data has been used by this install", MsgBoxStyle.OkOnly, "Trial Expired")
                ShowAbout()
                Exit Sub
            End If

            Dim Setting As MossSyncSettingsClass.MOSSSyncSettings = SetupMOSSAction()
            Dim RequiresApprovals As Boolean = False
            ' RequireApprovals copies EnableModeration from the library that contains MOSSFolder.
            ' If no library matches, it keeps the value set by SetupMOSSConfig.
            For Each doclib As SPDocumentLibrary In MOSSFolder.ParentWeb.GetListsOfType(SPBaseType.DocumentLibrary)
                If doclib.ID = MOSSFolder.ContainingDocumentLibrary Then
                    Setting.RequireApprovals = doclib.EnableModeration
                    Exit For
                End If
            Next

            ' A missing item list becomes an empty list, so SourceItems is never Nothing.
            If FolderFileArr Is Nothing Then FolderFileArr = New ArrayList

            Setting.SourceItems = FolderFileArr
            ' The same local path and SharePoint URL fill both the source and destination slots,
            ' so the call works for either direction that Action selects.
            Setting.SourceFolder = FilePath
            Setting.DestFolder = FilePath
            Setting.DestMOSSFolderUrl = MOSSFolder.ServerRelativeUrl
            Setting.SourceMOSSFolderUrl = MOSSFolder.ServerRelativeUrl

            ' This only turns Move on; otherwise Move keeps the value from the settings snapshot.
            If IsDragDropMove = True Then
                Setting.Move = True
            End If

            Dim HS As New Hashtable
            HS.Add("Method", "Start")
            HS.Add("MethodValues", Nothing)
            StatusForm.MossClass.ClassSetting = Setting
            StatusForm.MossClass.ClassSetting.ActionProperties = HS
            ' The history file is named after the current time with ":" and "/" replaced by "-" so
            ' the text is a valid file name. Two runs in the same second get the same name, and
            ' File.WriteAllBytes overwrites the earlier file.
            File.WriteAllBytes(Path.Combine(HistoryDir, Now.ToString.Replace(":", "-").Replace("/", "-")), SerializeObject(Setting))


            ' Keeps the Recent menu at ten entries at most. With ten entries the one at index 9 is
            ' removed, leaving nine, and the insert below brings it back to ten.
            If ParentBarItemRecent.Items.Count > 9 Then
                ParentBarItemRecent.Items.RemoveAt(9)
            End If
            ' The caption reads "source folder to SharePoint URL" for File2Moss and "SharePoint
            ' URL to destination folder" otherwise. The Tag keeps the settings so that
            ' RecentBarItem_Click receives them.
            Dim SelectionBar As New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem(IIf(Setting.Action = MossSyncSettingsClass.SyncAction.File2Moss, Setting.SourceFolder & " to " & Setting.DestMOSSFolderUrl, Setting.SourceMOSSFolderUrl & " to " & Setting.DestFolder))
            AddHandler SelectionBar.Click, AddressOf RecentBarItem_Click
            SelectionBar.Tag = Setting

            ParentBarItemRecent.Items.Insert(0, SelectionBar)

            StatusForm.ShowDialog()

        Catch ex As Exception
            ' Any error in this path is reported in a critical message box instead of being
            ' swallowed.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

    End Sub
#End Region


End Class
