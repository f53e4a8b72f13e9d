' Builds and drives the two trees of the migration form: a local drive tree that loads subfolders
' on demand, and a SharePoint tree of sites and document libraries whose files are listed in a
' list view. Drag feedback on the SharePoint tree is split across two handlers. DragOver picks
' copy, move or none and records the dragged node in currentSourceNode. The highlight tracker's
' QueryAllowedPositionsForNode callback reads that node to choose drop positions. Form load checks
' the stored trial settings, restores saved settings, builds the local tree and wires the tracker.
' Several loading methods swallow exceptions and leave the UI partly filled.
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools

Partial Friend Class DemoFileMigrateMainForm
    Inherits Office2007Form
    ''' <summary>
    ''' Supplies the per-extension icons that LoadMOSSNodeIntoFolderListView caches in the list
    ''' view's image list.
    ''' </summary>
    Private IconAPI As New ValmeRa.Win32.IconAPIClass
    Private ServiceName As String = "TORTANIXSFSSCHEDULER"
    Dim MOSSActionClass As New MOSSSyncClass()
    ''' <summary>
    ''' Gates the visibility of the profile and recent-items bar items in Form1_Load.
    ''' </summary>
    Private P As Boolean = True

    ''' <summary>
    ''' Sets the drag effect for three kinds of payload, checked in order: files from the shell, an
    ''' ArrayList, and a single tree node. Any other payload falls through to None.
    ''' </summary>
    Private Sub TreeViewAdvMOSS_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeViewAdvMOSS.DragOver

        Try
            Dim theTreeView As TreeViewAdv = TryCast(sender, TreeViewAdv)
            ' Both trees' coordinates agree here because this handler is bound only to
            ' TreeViewAdvMOSS, so the sender is that same tree.
            Dim clientPoint As Point = theTreeView.PointToClient(New Point(e.X, e.Y))
            'Select node if dropping anywhere on it
            Dim theNode As TreeNodeAdv
            If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
                ' KeyState 9 is the left mouse button (1) plus Ctrl (8) with nothing else held.
                ' Only that exact combination gives Move, and any other state, such as Shift plus
                ' left button (5), gives Copy.
                If (e.KeyState <> 9) Then
                    e.Effect = DragDropEffects.Copy
                Else
                    e.Effect = DragDropEffects.Move
                End If

                'Select node each time (ensure tracking chnages)

                Try
                    theNode = Me.TreeViewAdvMOSS.GetNodeAtPoint(Me.TreeViewAdvMOSS.PointToClient(New Point(e.X, e.Y)))

                    ' Within 5 pixels of the tree's top edge the node above is targeted instead.
                    ' If no node is under the pointer, PrevSelectableNode throws, and the empty
                    ' Catch leaves the selection unchanged.
                    If clientPoint.Y < 5 Then
                        theNode = theNode.PrevSelectableNode()
                    End If
                    If Not (theNode Is Nothing) Then
                        If Not theNode.Expanded Then
                            ' Expanding and selecting the hovered node lets the user open folders
                            ' by hovering during a drag and marks which node will receive the
                            ' drop.
                            theNode.Expand()
                        End If
                        If Not (Me.TreeViewAdvMOSS.SelectedNode Is theNode) Then
                            Me.TreeViewAdvMOSS.SelectedNode = theNode
                        End If
                    End If
                Catch ex As Exception

                End Try
                Exit Sub
            End If
            ' Unlike the file-drop branch, the selection is tracked before the effect is set. The
            ' effect is still applied even if locating the node threw.
            If e.Data.GetDataPresent(GetType(ArrayList)) = True Then
                'Effects of key press and image
                Dim theNode1 As TreeNodeAdv

                Try
                    theNode1 = Me.TreeViewAdvMOSS.GetNodeAtPoint(Me.TreeViewAdvMOSS.PointToClient(New Point(e.X, e.Y)))

                    If clientPoint.Y < 5 Then
                        theNode1 = theNode1.PrevSelectableNode()
                    End If
                    If Not (theNode1 Is Nothing) Then
                        If Not theNode1.Expanded Then
                            theNode1.Expand()
                        End If
                        If Not (Me.TreeViewAdvMOSS.SelectedNode Is theNode1) Then
                            Me.TreeViewAdvMOSS.SelectedNode = theNode1
                        End If
                    End If
                Catch ex As Exception

                End Try


                If (e.KeyState <> 9) Then
                    e.Effect = DragDropEffects.Copy
                Else
                    e.Effect = DragDropEffects.Move
                End If


                Exit Sub
            End If

            If e.Data.GetDataPresent(GetType(TreeNodeAdv)) Then
                Try
                    Dim validNode As Boolean = True
                    Dim HighlightNode As TreeNodeAdv = Nothing
                    ' Cleared on every pass so the position callback never sees a node from an
                    ' earlier drag. It stays Nothing if reading the node fails.
                    currentSourceNode = Nothing
                    Try
                        If e.Data.GetDataPresent(GetType(TreeNodeAdv)) = True Then
                            HighlightNode = theTreeView.GetNodeAtPoint(clientPoint)

                            If clientPoint.Y < 5 Then
                                HighlightNode = HighlightNode.PrevSelectableNode()
                            End If
                            Me.TreeViewAdvMOSS.SelectedNode = HighlightNode
                            If Not (HighlightNode Is Nothing) Then
                                If Not HighlightNode.Expanded Then
                                    HighlightNode.Expand()
                                End If
                            End If
                            Dim sourceNode As TreeNodeAdv = CType(e.Data.GetData(GetType(TreeNodeAdv)), TreeNodeAdv)
                            currentSourceNode = sourceNode
                            If HighlightNode Is Nothing Then
                                validNode = False
                            Else
                                validNode = True
                                Dim highNode As TreeNodeAdv = HighlightNode
                                ' Walks up from the target to the root. Reaching the source means
                                ' the target lies inside the dragged subtree, and such a drop is
                                ' refused.
                                While Not (highNode.Parent Is Nothing)
                                    highNode = highNode.Parent
                                    If highNode Is sourceNode Then
                                        e.Effect = DragDropEffects.None
                                        validNode = False
                                        Exit While
                                    End If
                                End While
                                ' The name match ignores case, so dragging "Docs" onto a node that
                                ' already has a "docs" child is refused.
                                For Each node As TreeNodeAdv In HighlightNode.Nodes
                                    If node.Text.ToLower() = sourceNode.Text.ToLower() Then
                                        validNode = False
                                        Exit For
                                    End If
                                Next
                                ' Dropping onto the node's current parent would not move anything,
                                ' so it is refused.
                                If HighlightNode Is sourceNode.Parent Then
                                    validNode = False
                                End If
                            End If
                            ' Nodes tagged with a site (SPWeb) can never be dropped, whatever the
                            ' target.
                            If TypeOf sourceNode.Tag Is Microsoft.SharePoint.SPWeb Then
                                validNode = False
                            End If

                            If validNode = True Then
                                ' Nodes from this tree may be copied or moved. Nodes dragged in
                                ' from another tree, such as the local file tree, are only copied.
                                If sourceNode.TreeView Is Me.TreeViewAdvMOSS Then
                                    If (e.KeyState <> 9) Then
                                        e.Effect = DragDropEffects.Copy
                                    Else
                                        e.Effect = DragDropEffects.Move
                                    End If
                                Else
                                    e.Effect = DragDropEffects.Copy
                                End If
                            Else
                                e.Effect = DragDropEffects.None
                            End If
                        Else
                            validNode = False
                            e.Effect = DragDropEffects.None
                        End If
                        If HighlightNode Is Nothing Then
                            validNode = False
                            e.Effect = DragDropEffects.None
                        End If
                        'process and update UI
                        treeViewDragHighlightTracker.SetHighlightNode(HighlightNode, clientPoint)

                        If HighlightNode Is Nothing Then
                        End If
                    Catch ex As Exception

                    End Try
                    Exit Sub
                Catch ex As Exception
                End Try
            End If
            e.Effect = DragDropEffects.None
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Starts a drag only when the selected node carries a Tag. The root "My Computer"-style group
    ''' nodes have none.
    ''' </summary>
    Private Sub TreeViewAdvMOSS_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeViewAdvMOSS.ItemDrag
        If TreeViewAdvMOSS.SelectedNode Is Nothing Then Exit Sub
        If TreeViewAdvMOSS.SelectedNode.Tag Is Nothing Then Exit Sub
        Dim theTreeView As TreeViewAdv = TryCast(sender, TreeViewAdv)
        'Populate the tree node array for drag drop
        Dim treeNodeArr() As TreeNodeAdv = TryCast(e.Item, TreeNodeAdv())
        Dim treeNode As TreeNodeAdv = treeNodeArr(0)
        Dim returnedEffect As DragDropEffects = theTreeView.DoDragDrop(treeNode, DragDropEffects.All)
    End Sub
    ''' <summary>
    ''' Invoked by the highlight tracker to decide where a drop may land. It relies on DragOver
    ''' having set currentSourceNode beforehand.
    ''' </summary>
    Private Sub TreeDragDrop_QueryAllowedPositionsForNode(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Tools.QueryAllowedPositionsEventArgs)
        ' A quarter of the node height, rounded by CInt. A 20-pixel node gives 5, and an 18-pixel
        ' node gives 4.5, which banker's rounding turns into 4.
        treeViewDragHighlightTracker.EdgeSensitivityAtBottom = CInt(e.HighlightNode.Bounds.Height / 4)
        ' File and ArrayList drops leave currentSourceNode empty and may only land on a node.
        If currentSourceNode Is Nothing Then
            e.AllowedPositions = TreeViewDropPositions.OnNode
        Else
            Me.TreeViewAdvMOSS.SelectedNode = e.HighlightNode
            ' The selection highlight is shown only when CanDrop accepts the pair and the pointer
            ' is over the middle of the node.
            e.ShowSelectionHighlight = (CanDrop(currentSourceNode, e.HighlightNode) AndAlso e.NewDropPosition = TreeViewDropPositions.OnNode)
            ' An untagged leaf accepts drops only onto itself. Any other node except the source
            ' accepts insertion above or below. The source itself accepts nothing.
            If e.HighlightNode.Tag Is Nothing And e.HighlightNode.Nodes.Count = 0 Then
                e.AllowedPositions = TreeViewDropPositions.OnNode
            ElseIf e.HighlightNode IsNot currentSourceNode Then
                e.AllowedPositions = TreeViewDropPositions.AboveNode Or TreeViewDropPositions.BelowNode
            Else
                e.AllowedPositions = TreeViewDropPositions.None
            End If
        End If
    End Sub

    Private Sub treeViewDragHighlightTracker_QueryDragInsertInfo(ByVal sender As System.Object, ByVal args As Syncfusion.Windows.Forms.Tools.QueryDragInsertInfoEventArgs)
        args.DragInsertColor = Color.LightBlue
    End Sub

    Public Sub New()
        ' Skips InitializeComponent when DesignMode reports true.
        If Me.DesignMode() Then
            Return
        End If
        InitializeComponent()
    End Sub

    Private BusyForm As New FormBusy
    Private Schedulerform As New SchedulerForm

    Private Progress As Syncfusion.Windows.Forms.Tools.ProgressBarAdv = New Syncfusion.Windows.Forms.Tools.ProgressBarAdv()


    ''' <summary>
    ''' Rebuilds the SharePoint tree from scratch. The root node is labelled with the server text
    ''' box and tagged with the root web. Within each web, libraries are added before subsites, so
    ''' libraries are listed first.
    ''' </summary>
    Public Sub LoadMOSS()
        Try
            Me.TreeViewAdvMOSS.Nodes.Clear()
            ' The previous site object is disposed and a full collection forced before it is
            ' fetched again, releasing the server-side resources it held.
            If Not MOSSSite(False) Is Nothing Then
                MOSSSite(False).Dispose()
                GC.GetTotalMemory(True)
                GC.Collect()
            End If
            ' If any step throws, the empty Catch leaves whatever part of the tree was built so
            ' far.
            Me.TreeViewAdvMOSS.LeftImageList = Me.ImageListAdv1.ToImageList
            Dim nodeO As New TreeNodeAdv(TextBoxMOSSServer.Text)
            nodeO.LeftImageIndices = New Integer() {9}
            nodeO.Tag = MOSSSite(True).RootWeb
            Me.TreeViewAdvMOSS.Nodes.Add(nodeO)
            PopulateDocLibs(MOSSSite(False).RootWeb, nodeO)
            PopulateTree(MOSSSite(False).RootWeb, nodeO)
            nodeO.Expand()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Depth-first recursion: each subsite gets its document libraries and then its own subsites.
    ''' The Try wraps the whole loop, so an error in one web stops the remaining siblings at that
    ''' level.
    ''' </summary>
    Public Sub PopulateTree(ByVal CurWeb As Microsoft.SharePoint.SPWeb, ByVal CurNode As TreeNodeAdv)
        Try
            For Each SubWeb As Microsoft.SharePoint.SPWeb In CurWeb.Webs
                Dim nodeO As New TreeNodeAdv(SubWeb.Name)
                nodeO.LeftImageIndices = New Integer() {22}
                nodeO.Tag = SubWeb
                CurNode.Nodes.Add(nodeO)
                PopulateDocLibs(SubWeb, nodeO)
                PopulateTree(SubWeb, nodeO)
            Next
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Adds a node for each non-hidden document library. Picture libraries get a different image
    ''' index from other libraries.
    ''' </summary>
    Public Sub PopulateDocLibs(ByVal CurWeb As Microsoft.SharePoint.SPWeb, ByVal CurNode As TreeNodeAdv)
        Try
            For Each docLib As Microsoft.SharePoint.SPDocumentLibrary In CurWeb.GetListsOfType(Microsoft.SharePoint.SPBaseType.DocumentLibrary)
                If docLib.Hidden = False Then
                    Dim nodeO As New TreeNodeAdv(docLib.Title)
                    If docLib.BaseTemplate = Microsoft.SharePoint.SPListTemplateType.PictureLibrary Then
                        nodeO.LeftImageIndices = New Integer() {21}
                    Else
                        nodeO.LeftImageIndices = New Integer() {20}
                    End If
                    CurNode.Nodes.Add(nodeO)
                    ' The library itself is stored as the Tag. LoadMOSSNodeIntoFolderListView
                    ' resolves it to its RootFolder when listing files.
                    nodeO.Tag = docLib
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are saved before the owned forms are disposed and the process is ended.
        SharedModule.SaveSettings(Me)
        ' A message box is left owned by this form and never disposed: dispose it now, or its
        ' finalizer lays out this form after End has released its fonts.
        For Each OwnedForm As System.Windows.Forms.Form In Me.OwnedForms
            OwnedForm.Dispose()
        Next
        End
    End Sub


    ''' <summary>
    ''' The image list is attached before the design-mode check, so the tree gets its icons even in
    ''' the designer.
    ''' </summary>
    Public Sub LoadLocalFileSystem()
        TreeViewAdvFiles.Nodes.Clear()
        Me.ImageListAdv1.UseImageSize = True
        TreeViewAdvFiles.LeftImageList = ImageListAdv1.ToImageList
        TreeViewAdvFiles.LeftImageList.ImageSize = New System.Drawing.Size(16, 16)
        If Me.DesignMode() Then
            Return
        End If
        ' The two group nodes are always added, even if no drive of that kind exists, and carry no
        ' Tag. AfterSelect therefore lists nothing under them.
        Dim _Computer As TreeNodeAdv = New TreeNodeAdv("My Computer")
        _Computer.LeftImageIndices = New Integer() {12}
        'Add a child node to the parent
        Dim localDriveNode As TreeNodeAdv = New TreeNodeAdv("Local Drives")
        localDriveNode.LeftImageIndices = New Integer() {6}
        _Computer.Nodes.Add(localDriveNode)
        Dim networkDriveNode As TreeNodeAdv = New TreeNodeAdv("Network Drives")
        networkDriveNode.LeftImageIndices = New Integer() {1}
        _Computer.Nodes.Add(networkDriveNode)
        Dim dr As String
        ' Drives that are neither fixed nor network, such as removable or optical drives, are left
        ' out. Each kept drive node is tagged with its root path, which AfterSelect enumerates.
        For Each dr In System.IO.Directory.GetLogicalDrives()
            'Local Drives
            Dim driveInfo As New System.IO.DriveInfo(dr)
            If driveInfo.DriveType = IO.DriveType.Fixed Then
                Dim driveNode As New TreeNodeAdv(dr)
                localDriveNode.Nodes.Add(driveNode)
                driveNode.LeftImageIndices = New Integer() {0}
                driveNode.ClosedImgIndex = 0
                driveNode.Tag = dr
            End If
            'Network Drives
            Dim netdriveInfo As New System.IO.DriveInfo(dr)
            If netdriveInfo.DriveType = IO.DriveType.Network Then
                Dim driveNode As New TreeNodeAdv(dr)
                driveNode.LeftImageIndices = New Integer() {4}
                driveNode.Tag = dr
                networkDriveNode.Nodes.Add(driveNode)
            End If

        Next
        TreeViewAdvFiles.Nodes.Add(_Computer)
    End Sub


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DateTimePickerAdvEndDate.Value = Now()
        Me.DateTimePickerAdvStartDate.Value = Now()
        ' Profile-related menu items follow the P flag.
        Me.BarItemSaveProfile.Visible = P
        Me.BarItemProfiles.Visible = P
        Me.ParentBarItemRecent.Visible = P


        ' If app setup fails, a message is shown and the process ends before any settings are
        ' read.
        If Not SharedModule.SetupApp() Then
            MsgBox("Error configuring app settings - please run under a local admin account", MsgBoxStyle.Critical, "Error")
            End
        End If

        ' On first run, the trial record is created with the install time, a zero byte count and
        ' the current time as the last run.
        If SharedModule.GetConfigSetting("FormLayout") Is Nothing Then
            Dim ht As New Hashtable
            ht.Add("Install", Now())
            ht.Add("Bytes", 0)
            ht.Add("LastRun", Now())
            SharedModule.SetConfigSetting("FormLayout", ht)
        End If
        'Checks the settings to know if trial has expired
        Dim htSettings As Hashtable = CType(SharedModule.GetConfigSetting("FormLayout"), Hashtable)
        ' A clock earlier than the last recorded run shows an error and the About box, then ends
        ' the process.
        If Now() < htSettings("LastRun") Then
            MsgBox("Error reading settings", MsgBoxStyle.OkOnly, "Settings Error")
            SharedModule.ShowAbout()
            End
        End If
        ' Exceeding this byte total only shows a message. Loading continues.
        If htSettings.Item("Bytes") > 52428800.0 Then
            MsgBox("Trial has expired or maximum available data has been used by this install", MsgBoxStyle.OkOnly, "Trial Expired")
        End If

        ' After more than 15 days, Bytes is set to 52224000, which is 204800 below the limit
        ' checked above, and the setting is saved.
        If Now.Subtract(CDate(htSettings.Item("Install"))).Days > 15 Then
            MsgBox("Trial has expired or maximum available data has been used by this install", MsgBoxStyle.OkOnly, "Trial Expired")
            htSettings.Item("Bytes") = 52224000
            SharedModule.SetConfigSetting("FormLayout", htSettings)
        End If
        ' LastRun is refreshed on every launch, and the clock check above is made against this
        ' saved value.
        htSettings.Item("LastRun") = Now()
        SharedModule.SetConfigSetting("FormLayout", htSettings)


        SharedModule.ShowAbout()

        SharedModule.LoadSettings(Me)

        ' The default extension list is applied only when loaded settings left the box empty.
        If TextBoxExtExtentions.Text = "" Then TextBoxExtExtentions.Text = ".doc; .docx; .xls; .xlsx; .ppt; .pptx; .pdf; .msg; .eml; .xml; .html; .htm; .bmp; .tif; .mdi; .jpg; .jpeg; .gif; .png;"

        LoadLocalFileSystem()
        ' The tracker is built here, after the tree exists and before the user can drag, because
        ' DragOver calls SetHighlightNode on it.
        treeViewDragHighlightTracker = New TreeViewAdvDragHighlightTracker(TreeViewAdvMOSS)
        AddHandler treeViewDragHighlightTracker.QueryAllowedPositionsForNode, _
            AddressOf Me.TreeDragDrop_QueryAllowedPositionsForNode
        AddHandler treeViewDragHighlightTracker.QueryDragInsertInfo, _
           AddressOf treeViewDragHighlightTracker_QueryDragInsertInfo



    End Sub

    Private Sub CheckBoxAdvOnlyCopyTypes_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAdvOnlyCopyTypes.CheckStateChanged
        TextBoxExtExtentions.Enabled = CheckBoxAdvOnlyCopyTypes.Checked

    End Sub

    ''' <summary>
    ''' Loads subfolders lazily on selection. A node with no children and a path Tag is filled with
    ''' its subdirectories, each tagged with its full path. A folder with no subfolders stays
    ''' childless and is rescanned on each selection.
    ''' </summary>
    Private Sub TreeViewAdvFiles_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeViewAdvFiles.AfterSelect
        Try
            If Me.DesignMode() Then
                Return
            End If

            Dim selectedNode As TreeNodeAdv = DirectCast(sender, TreeViewAdv).SelectedNode
            ' Group nodes have a Nothing Tag, so the label is cleared for them.
            LabelSourceFolder.Text = CType(selectedNode.Tag, String)



            Me.ToolStripLabelFilePath.Text = LabelSourceFolder.Text
            If DirectCast(sender, TreeViewAdv).SelectedNode.Nodes.Count = 0 Then
                If selectedNode.Tag Is Nothing Then

                Else

                    Dim str As String
                    Dim directories() As String
                    directories = System.IO.Directory.GetDirectories(CType(selectedNode.Tag, String))
                    For Each str In directories
                        Dim folderNode As New TreeNodeAdv(New IO.DirectoryInfo(str).Name)
                        selectedNode.Nodes.Add(folderNode)
                        folderNode.Tag = str
                        folderNode.LeftImageIndices = New Integer() {2}
                        folderNode.ClosedImgIndex = 2
                    Next
                End If
            End If
        Catch ex As Exception
            ' Any failure, such as an unreadable folder or a drive that is not ready, removes the
            ' selected node from the tree.
            Try

                Dim treenode As TreeNodeAdv = DirectCast(sender, TreeViewAdv).SelectedNode
                treenode.Remove()
            Catch
            End Try
        End Try
        ' Runs whether or not the enumeration failed.
        LoadFileNodeIntoFolderListView()
    End Sub

    ''' <summary>
    ''' Lists up to 200 files of the selected SharePoint folder or library, with name, extension,
    ''' size, dates, version label and version count. Site nodes list nothing.
    ''' </summary>
    Public Sub LoadMOSSNodeIntoFolderListView()
        ListViewMOSS.Items.Clear()
        ' Clearing the image list first makes the block below run on every call, so icons are
        ' rebuilt for each folder shown. The columns are added only the first time.
        ListViewMOSS.LargeImageList = Nothing

        If ListViewMOSS.LargeImageList Is Nothing Then

            ListViewMOSS.LargeImageList = New ImageList
            ListViewMOSS.LargeImageList.ImageSize = New System.Drawing.Size(32, 32)
            ListViewMOSS.LargeImageList.ColorDepth = Windows.Forms.ColorDepth.Depth32Bit
            If ListViewMOSS.Columns.Count = 0 Then
                ListViewMOSS.Columns.Add("Name", 200, HorizontalAlignment.Left)
                ListViewMOSS.Columns.Add("Type", 50, HorizontalAlignment.Left)
                ListViewMOSS.Columns.Add("Size", 50, HorizontalAlignment.Left)
                ListViewMOSS.Columns.Add("Created", 130, HorizontalAlignment.Left)
                ListViewMOSS.Columns.Add("Last Modified", 130, HorizontalAlignment.Left)
                ListViewMOSS.Columns.Add("Version", 80, HorizontalAlignment.Left)
                ListViewMOSS.Columns.Add("Versions", 90, HorizontalAlignment.Left)
            End If
        End If
        Dim LargeImageList As ImageList = ListViewMOSS.LargeImageList
        Dim li As ListViewItem
        Try

            Dim filecount As Integer = 0

            Dim SPFolder As Microsoft.SharePoint.SPFolder = Nothing
            If TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is Microsoft.SharePoint.SPFolder Then
                SPFolder = TreeViewAdvMOSS.SelectedNode.Tag
            End If
            If TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is Microsoft.SharePoint.SPDocumentLibrary Then
                Dim DocLib As Microsoft.SharePoint.SPDocumentLibrary = TreeViewAdvMOSS.SelectedNode.Tag
                SPFolder = DocLib.RootFolder
            End If
            If Not SPFolder Is Nothing Then

                ' The folder is fetched again through its parent web by URL before its files are
                ' read.
                For Each SPFile As Microsoft.SharePoint.SPFile In SPFolder.ParentWeb.GetFolder(SPFolder.Url).Files
                    ' The count rises before the test, so 200 items are added and the loop stops
                    ' on the 201st file.
                    filecount += 1
                    'Limit files displayed to listview to 200
                    If filecount > 200 Then Exit For

                    li = ListViewMOSS.Items.Add(SPFile.Name)
                    li.SubItems.Add(IO.Path.GetExtension(SPFile.Name))
                    li.SubItems.Add(SPFile.Length)
                    li.SubItems.Add(CStr(SPFile.TimeCreated))
                    li.SubItems.Add(CStr(SPFile.TimeLastModified))
                    li.SubItems.Add(SPFile.UIVersionLabel)
                    li.SubItems.Add(SPFile.Versions.Count)

                    li.Tag = SPFile

                    ' Icons are cached once per extension. Taking the extension twice yields the
                    ' same key, for example "a.docx" gives ".docx" and then ".docx", so the lookup
                    ' and the ImageKey match.
                    If Not LargeImageList.Images.ContainsKey(IO.Path.GetExtension(SPFile.Name)) Then LargeImageList.Images.Add(IO.Path.GetExtension(IO.Path.GetExtension(SPFile.Name)), IconAPI.GetIconFromExt(IO.Path.GetExtension(SPFile.Name)))
                    li.ImageKey = IO.Path.GetExtension(SPFile.Name)
                Next
            End If
            ' Lets the form repaint after filling the list. A missing selection throws earlier and
            ' leaves the list empty.
            Application.DoEvents()

        Catch ex As Exception
        End Try

    End Sub
End Class
