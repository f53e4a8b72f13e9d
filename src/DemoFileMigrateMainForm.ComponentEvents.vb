' Event handlers for a form that moves files between a local folder tree and file list and a
' SharePoint tree and file list. On the local side they handle drag hover, select-all and delete
' keys, and creating, renaming and deleting folders. On the SharePoint side they open, delete,
' rename and extract files, and recursively approve or check in library contents. Creating and
' renaming nodes in either tree takes two steps: a menu handler starts a label edit, and the
' matching NodeEditorValidated handler does the file-system or SharePoint work. Node Tags carry
' the backing object, which is a path string locally and a SharePoint web, library or folder
' remotely. Context menu items carry the target object that ContextMenuStripExMossTree_Opening
' stores in their Tag, so that handler must run before their Click handlers.
Option Explicit On
Imports System.Windows.Forms
Imports System.IO

Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools.XPMenus
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.SharePoint
Partial Class DemoFileMigrateMainForm
    Inherits Syncfusion.Windows.Forms.Office2007Form


#Region " Components Events "

#Region "MOSS Tree"

    ''' <summary>
    ''' Only an ArrayList payload is accepted. When the drag comes from elsewhere, hovering expands
    ''' and selects the node under the pointer, so the selected node tracks the drop target.
    ''' </summary>
    Private Sub TreeViewAdvFiles_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeViewAdvFiles.DragOver
        If e.Data.GetDataPresent(GetType(ArrayList)) Then

            ' KeyState is a bit mask of mouse buttons and modifier keys. Only the exact value 9
            ' gives Move, and every other combination gives Copy.
            If e.KeyState <> 9 Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.Move
            End If

            Try
                Dim aryItems As ArrayList = CType(e.Data.GetData(GetType(ArrayList)), ArrayList)
                ' The drop effect is already set when this returns. Drags that start in the local
                ' file list keep their effect but do not move the tree selection. An empty list
                ' makes aryItems(0) throw, and the empty Catch absorbs it.
                If aryItems(0).ListView Is ListViewFiles Then
                    Exit Sub
                End If

                ' e.X and e.Y are screen coordinates, so they are converted to tree client
                ' coordinates before the hit test.
                Dim t As TreeNodeAdv = TreeViewAdvFiles.GetNodeAtPoint(TreeViewAdvFiles.PointToClient(New Point(e.X, e.Y)))
                If t IsNot Nothing Then
                    If Not t.Expanded Then
                        t.Expand()
                    End If
                    ' DragOver fires repeatedly while the pointer hovers, so the selection is
                    ' assigned only when it actually changes.
                    If TreeViewAdvFiles.SelectedNode IsNot t Then
                        TreeViewAdvFiles.SelectedNode = t
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

#End Region

#Region "File List"

    ''' <summary>
    ''' Ctrl+A selects every item. Delete removes each selected file from disk and drops its list
    ''' item.
    ''' </summary>
    Private Sub ListViewFiles_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewFiles.KeyUp
        If e.KeyCode = Keys.A And e.Control Then
            For Each itm As ListViewItem In ListViewFiles.Items
                itm.Selected = True
            Next
        ElseIf e.KeyCode = Keys.Delete Then
            ' The selected items are copied into a separate list first, because itm.Remove()
            ' changes SelectedItems while the loop is still enumerating it.
            Dim aryitms As New ArrayList
            For Each itm As ListViewItem In ListViewFiles.SelectedItems
                aryitms.Add(itm)
            Next
            For Each itm As ListViewItem In aryitms
                ' Each local list item's Tag holds the FileInfo of its file.
                Dim lviTMP As System.IO.FileInfo = CType(itm.Tag, System.IO.FileInfo)
                Try
                    ' When the recycle check box is checked, files go to the recycle bin;
                    ' otherwise they are deleted permanently.
                    If CheckBoxAdvRecycle.Checked Then
                        FileSystem.DeleteFile(lviTMP.FullName, UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                    Else
                        File.Delete(lviTMP.FullName)
                    End If
                    ' An item is removed only after its delete succeeds. A failed delete leaves
                    ' the item in place, and the loop moves on to the next one.
                    itm.Remove()
                Catch ex As Exception

                End Try
            Next
        End If
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            For Each itm As ListViewItem In ListViewMOSS.SelectedItems
                Dim cSPFile As SPFile = CType(itm.Tag, SPFile)
                Try
                    ' The address is the server box text, then the web's server-relative URL, then
                    ' "/", then the file URL. For example, text S, web "/sites/a" and file
                    ' "Docs/x.doc" give "S/sites/a/Docs/x.doc", which is then handed to explorer.
                    Shell("explorer " & TextBoxMOSSServer.Text & cSPFile.ParentFolder.ParentWeb.ServerRelativeUrl & "/" & cSPFile.Url)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        ' The two ToggleBusy calls bracket the whole loop, and per-file errors are caught inside
        ' it, so the second call is always reached.
        ToggleBusy()
        Try
            For Each itm As ListViewItem In ListViewMOSS.SelectedItems
                Dim cSPFile As SPFile = CType(itm.Tag, SPFile)
                Try
                    ToggleBusy_Status("Delete: " & cSPFile.Name)
                    If CheckBoxAdvRecycle.Checked Then
                        ' The recycle check box also decides whether SharePoint files go to the
                        ' recycle bin or are deleted outright.
                        cSPFile.Recycle()
                    Else
                        cSPFile.Delete()
                    End If
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        ToggleBusy()
        ' The list is reloaded after the loop, so it shows only the files that were actually
        ' removed.
        LoadMOSSNodeIntoFolderListView()
    End Sub

    Private Sub RenameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameToolStripMenuItem.Click
        Try
            ' Only the first selected file is renamed. With no selection, SelectedItems(0) throws
            ' and the error is ignored.
            Dim cSPFile As SPFile = CType(ListViewMOSS.SelectedItems(0).Tag, SPFile)
            Dim strNewName As String = InputBox("Enter New Name", "Enter New Name:", cSPFile.Name)
            ' InputBox returns an empty string on Cancel, so the Trim check turns Cancel into a
            ' no-op, just as an unchanged name is.
            If cSPFile.Name <> strNewName And strNewName.Trim <> "" Then
                ' The rename goes through the list item's "Name" field after MapBadChars, and
                ' SystemUpdate saves it without creating a normal user edit.
                cSPFile.Item.Item("Name") = MapBadChars(strNewName)
                cSPFile.Item.SystemUpdate()
                LoadMOSSNodeIntoFolderListView()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub IconViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IconViewToolStripMenuItem.Click
        ListViewMOSS.View = View.LargeIcon
    End Sub

    Private Sub DetailViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailViewToolStripMenuItem.Click
        ListViewMOSS.View = View.Details
    End Sub

    Private Sub VersionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionsToolStripMenuItem.Click

    End Sub


    Private Sub ExtractToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtractToolStripMenuItem.Click
        Try
            ' The list item Tags hold SPFile objects, and these become the files to extract.
            Dim aryMOSSItems As New ArrayList
            For Each itm As ListViewItem In ListViewMOSS.SelectedItems
                aryMOSSItems.Add(itm.Tag)
            Next
            Dim cTOSPFolder As SPFolder = Nothing
            ' A library node targets its root folder and a folder node targets itself. Any other
            ' selection leaves cTOSPFolder as Nothing, and no action runs.
            If TypeOf (TreeViewAdvMOSS.SelectedNode.Tag) Is SPDocumentLibrary Then
                cTOSPFolder = CType(TreeViewAdvMOSS.SelectedNode.Tag, SPDocumentLibrary).RootFolder
            ElseIf TypeOf (TreeViewAdvMOSS.SelectedNode.Tag) Is SPFolder Then
                cTOSPFolder = CType(TreeViewAdvMOSS.SelectedNode.Tag, SPFolder)
            End If

            If cTOSPFolder IsNot Nothing Then
                ' The action receives the file list and the target folder in that order. The
                ' overwrite radio button supplies the third argument.
                RunMOSSAction("ExtractFile", New Object() {aryMOSSItems, cTOSPFolder}, RadioButtonAdvOverwrite.Checked)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ContextMenuStripExMossTree_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripExMossTree.Opening
        ' Every optional item is disabled or hidden and its Tag cleared each time the menu opens,
        ' so nothing from an earlier selection carries over.
        FolderToolStripMenuItem.Enabled = False
        DocumentLibraryToolStripMenuItem.Enabled = False
        PhotoLibraryToolStripMenuItem.Enabled = False
        ApproveAllToolStripMenuItem.Enabled = False
        CheckInAllItemToolStripMenuItem.Enabled = False
        EmptyAllSiteRecycleBinsToolStripMenuItem.Tag = Nothing
        EmptyRecycleBinToolStripMenuItem.Tag = Nothing
        EmptyAllSiteRecycleBinsToolStripMenuItem.Visible = False
        EmptyRecycleBinToolStripMenuItem.Visible = False
        Try
            ' A web node enables creating libraries and emptying its recycle bin. The root web
            ' also shows the all-sites option.
            If TypeOf (TreeViewAdvMOSS.SelectedNode.Tag) Is SPWeb Then
                DocumentLibraryToolStripMenuItem.Enabled = True
                PhotoLibraryToolStripMenuItem.Enabled = True
                If CType(TreeViewAdvMOSS.SelectedNode.Tag, SPWeb).IsRootWeb Then
                    EmptyAllSiteRecycleBinsToolStripMenuItem.Tag = TreeViewAdvMOSS.SelectedNode.Tag
                    EmptyAllSiteRecycleBinsToolStripMenuItem.Visible = True
                End If
                EmptyRecycleBinToolStripMenuItem.Visible = True
                EmptyRecycleBinToolStripMenuItem.Tag = TreeViewAdvMOSS.SelectedNode.Tag
            End If
            ' The tree node itself, not the SharePoint object, is stored here, because
            ' FolderToolStripMenuItem_Click adds a child node to it.
            If TypeOf (TreeViewAdvMOSS.SelectedNode.Tag) Is SPDocumentLibrary Or TypeOf (TreeViewAdvMOSS.SelectedNode.Tag) Is SPFolder Then
                FolderToolStripMenuItem.Enabled = True
                FolderToolStripMenuItem.Tag = TreeViewAdvMOSS.SelectedNode
            End If
        Catch ex As Exception

        End Try
        ' This is a separate Try, so the moderation and checkout checks still run if the block
        ' above throws.
        Try
            If TypeOf (TreeViewAdvMOSS.SelectedNode.Tag) Is SPDocumentLibrary Then
                Dim doclib As SPDocumentLibrary = CType(TreeViewAdvMOSS.SelectedNode.Tag, SPDocumentLibrary)
                ' Approve All is offered only for moderated libraries, and Check In All only for
                ' libraries that force checkout. Each stores the library for its Click handler.
                If doclib.EnableModeration Then
                    ApproveAllToolStripMenuItem.Enabled = True
                    ApproveAllToolStripMenuItem.Tag = doclib
                End If
                If doclib.ForceCheckout Then
                    CheckInAllItemToolStripMenuItem.Enabled = True
                    CheckInAllItemToolStripMenuItem.Tag = doclib
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Recurses depth-first: it processes all subfolders before this folder's files. A pending
    ''' folder item is marked approved. Each file goes through check-in if checked out, then
    ''' publish, then approve, and each step has its own Try so one failing step does not stop the
    ''' others.
    ''' </summary>
    Sub ApproveFolder(ByVal CurFolder As SPFolder)
        Dim itm1 As SPFolder
        For Each itm1 In CurFolder.SubFolders
            ApproveFolder(itm1)
            Try
                ' A failure on one folder's moderation data is caught here, so the loop continues
                ' with the sibling folders.
                Dim mS As SPModerationInformation = itm1.Item.ModerationInformation
                If mS.Status = SPModerationStatusType.Pending Then
                    mS.Status = SPModerationStatusType.Approved
                    mS.Comment = ""
                    itm1.Item.Update()
                End If
            Catch ex As Exception

            End Try
            itm1 = Nothing
        Next
        Dim itm As SPFile
        For Each itm In CurFolder.Files
            Try
                If itm.Level = SPFileLevel.Checkout Then
                    ' A checked-out file gets a minor check-in with no comment before it is
                    ' published.
                    itm.CheckIn(String.Empty, SPCheckinType.MinorCheckIn)
                    itm.Update()
                End If
                Try
                    itm.Publish("")
                    itm.Update()
                Catch ex As Exception

                End Try
                Try
                    ' Approve acts on a newly fetched copy of the file, looked up by UniqueId,
                    ' rather than on itm after its check-in and publish. Only this step writes its
                    ' error to the console.
                    itm.ParentFolder.ParentWeb.GetFile(itm.UniqueId).Approve("")

                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try
            Catch ex As Exception

            End Try
            itm = Nothing
        Next

    End Sub
    ''' <summary>
    ''' Depth-first like ApproveFolder, but it checks in only files that have a checkout status.
    ''' Folder items are not touched.
    ''' </summary>
    Sub CheckinFolder(ByVal CurFolder As SPFolder)
        ' The recursive call has no Try around it. An exception while walking a subfolder
        ' therefore leaves the whole walk and reaches the Try in
        ' CheckInAllItemToolStripMenuItem_Click.
        For Each itm1 As SPFolder In CurFolder.SubFolders
            CheckinFolder(itm1)
        Next
        For Each itm As SPFile In CurFolder.Files
            Try
                If itm.CheckOutStatus <> SPFile.SPCheckOutStatus.None Then
                    ToggleBusy_Status("Check-In: " & itm.Name)
                    itm.CheckIn("")
                End If
            Catch ex As Exception

            End Try
        Next


    End Sub

    Private Sub ApproveAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApproveAllToolStripMenuItem.Click
        ToggleBusy()
        Try
            ' sender.Tag is read late-bound and holds the library that the menu's Opening handler
            ' stored.
            Dim doclib As SPDocumentLibrary = sender.Tag
            ApproveFolder(doclib.RootFolder)
        Catch ex As Exception

        End Try
        ToggleBusy()
    End Sub

    Private Sub CheckInAllItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckInAllItemToolStripMenuItem.Click
        ToggleBusy()
        Try
            Dim doclib As SPDocumentLibrary = sender.Tag
            ' ToggleBusy brackets the recursive walk, and the walk updates the busy status per
            ' file.
            CheckinFolder(doclib.RootFolder)
        Catch ex As Exception

        End Try
        ToggleBusy()
    End Sub


    ''' <summary>
    ''' Opens the search over the selected web, library or folder. TreeViewAdvMOSS_AfterSelect1 keeps
    ''' an open search in step with the selection.
    ''' </summary>
    Private Sub BarItemSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarItemSearch.Click
        ' A new search form is created on the first use or after the previous one was closed and
        ' disposed. Its settings are refreshed on every click.
        If SearchForm Is Nothing OrElse SearchForm.IsDisposed Then
            SearchForm = New SearchForm
        End If
        SearchForm.ClassSettings = SetupMOSSConfig()
        SearchForm.Show()
        Try
            ' With no tree selection, this throws and the error is ignored, but the form stays
            ' open.
            SearchForm.LoadProperties(TreeViewAdvMOSS.SelectedNode.Tag)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertiesToolStripMenuItem.Click
        Try
            ' Shows properties for the SharePoint tree selection; no selection is absorbed by the
            ' Catch.
            SetupPropsForm(TreeViewAdvMOSS.SelectedNode.Tag)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PropertiesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertiesToolStripMenuItem1.Click
        ' The properties form is set up with no tree object before LoadProperties fills it from
        ' the list selection.
        SetupPropsForm(Nothing)
        LoadProperties()
    End Sub

    Private Sub ListViewMOSS_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewMOSS.MouseUp
        ' This runs for any selection size, including several files.
        LoadProperties()
    End Sub

    ''' <summary>
    ''' Only single selections are handled here. MouseUp and KeyUp reload for several files.
    ''' </summary>
    Private Sub ListViewMOSS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewMOSS.SelectedIndexChanged
        If ListViewMOSS.SelectedItems.Count = 1 Then
            LoadProperties()
        End If
    End Sub

    Private Sub BarItemScheduler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarItemScheduler.Click
        Schedulerform.ShowDialog()
    End Sub

    Private Sub BarItemStartScheduler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarItemStartScheduler.Click
        Schedulerform.Start()
    End Sub

    Private Sub BarItemStopScheduler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarItemStopScheduler.Click
        ' Stop is a Visual Basic keyword, so the method name is bracketed.
        Schedulerform.[Stop]()
    End Sub

    Private Sub BarItemAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarItemAbout.Click
        ' The two checks are separate because calling IsDisposed on Nothing would throw. A closed
        ' About form is rebuilt before it is shown again.
        If About Is Nothing Then
            About = New AboutDemoForm
        End If
        If About.IsDisposed Then
            About = New AboutDemoForm
        End If
        About.ShowDialog()
    End Sub


    ''' <summary>
    ''' There is no Handles clause, so this runs only where it is attached with AddHandler. The
    ''' clicked item's Tag carries the settings passed to ConfigureMOSSSettings.
    ''' </summary>
    Private Sub RecentBarItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ConfigureMOSSSettings(sender.Tag)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub NewFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewFolderToolStripMenuItem.Click
        Try
            ' This acts only when the selected node's Tag is an existing directory path.
            If TreeViewAdvFiles.SelectedNode Is Nothing Then
                Exit Sub
            End If
            Dim strPath As String = TreeViewAdvFiles.SelectedNode.Tag
            If Directory.Exists(strPath) Then
                ' The placeholder node keeps Tag Nothing, which tells
                ' TreeViewAdvFiles_NodeEditorValidated to create the directory once the edit is
                ' committed.
                Dim NewNode As New TreeNodeAdv("New Folder")
                NewNode.LeftImageIndices = New Integer() {2}
                TreeViewAdvFiles.SelectedNode.Nodes.Add(NewNode)
                TreeViewAdvFiles.SelectedNode.Expand()
                TreeViewAdvFiles.BeginEdit(NewNode)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DeleteToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem2.Click
        Try
            If TreeViewAdvFiles.SelectedNode Is Nothing Then
                Exit Sub
            End If
            Dim strPath As String = TreeViewAdvFiles.SelectedNode.Tag
            ' Nothing is deleted unless the user answers Yes.
            If MsgBox("Delete Directory", MsgBoxStyle.YesNo, "Delete Directory?") = MsgBoxResult.Yes Then
                If Directory.Exists(strPath) Then
                    If CheckBoxAdvRecycle.Checked Then
                        FileSystem.DeleteDirectory(strPath, UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                    Else
                        ' A permanent delete is recursive and removes the folder with all its
                        ' contents.
                        Directory.Delete(strPath, True)
                    End If
                    ' The node is removed only after the directory delete returns without error.
                    TreeViewAdvFiles.SelectedNode.Remove()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RenameToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameToolStripMenuItem1.Click
        Try
            If TreeViewAdvFiles.SelectedNode Is Nothing Then
                Exit Sub
            End If
            Dim strPath As String = TreeViewAdvFiles.SelectedNode.Tag
            If Directory.Exists(strPath) Then
                ' Only the label edit starts here; TreeViewAdvFiles_NodeEditorValidated moves the
                ' directory.
                TreeViewAdvFiles.BeginEdit(TreeViewAdvFiles.SelectedNode)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderToolStripMenuItem.Click
        Try
            ' Tag Nothing marks the node as new. TreeViewAdvMOSS_NodeEditorValidated then creates
            ' the folder under the parent node's library or folder.
            Dim NewNode As New TreeNodeAdv("New Folder")
            NewNode.Tag = Nothing
            NewNode.LeftImageIndices = New Integer() {18}
            ' The parent is the tree node that the Opening handler stored in this item's Tag.
            CType(FolderToolStripMenuItem.Tag, TreeNodeAdv).Nodes.Add(NewNode)
            CType(FolderToolStripMenuItem.Tag, TreeNodeAdv).Expand()
            TreeViewAdvMOSS.BeginEdit(NewNode)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Starts editing the selected node's label; TreeViewAdvMOSS_NodeEditorValidated renames it.
    ''' </summary>
    Private Sub RenameToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameToolStripMenuItem2.Click
        Try
            TreeViewAdvMOSS.BeginEdit(TreeViewAdvMOSS.SelectedNode)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub EmptyRecycleBinToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmptyRecycleBinToolStripMenuItem.Click
        Try
            ' The menu's Opening handler put the web in Tag.
            RunMOSSAction("EmptyRecycle", New Object() {CType(sender.Tag, SPWeb).ID}, False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub EmptyAllSiteRecycleBinsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmptyAllSiteRecycleBinsToolStripMenuItem.Click
        ' No arguments are passed, and the web stored in this item's Tag by the Opening handler is
        ' not read.
        RunMOSSAction("ClearRecycleBinAllWebs", Nothing, False)
    End Sub

    Private Sub TreeViewAdvMOSS_NodeEditorValidating(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Tools.TreeNodeAdvCancelableEditEventArgs) Handles TreeViewAdvMOSS.NodeEditorValidating

    End Sub

    ''' <summary>
    ''' Commits SharePoint label edits, choosing the work by the node's Tag type. A library is
    ''' retitled, a web is renamed, a folder is renamed, and Nothing means a new folder is created.
    ''' Errors here are shown to the user rather than ignored.
    ''' </summary>
    Private Sub TreeViewAdvMOSS_NodeEditorValidated(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Tools.TreeNodeAdvEditEventArgs) Handles TreeViewAdvMOSS.NodeEditorValidated
        ToggleBusy()
        Try
            ' A name that is blank, or empty after MapBadChars, drops the node. For a new node
            ' this cancels the creation; for an existing node it only removes it from the tree.
            If e.Label.Trim = "" Or MapBadChars(e.Label) = "" Then
                e.Node.Remove()
                ' Exit Try, not Exit Sub, so the closing ToggleBusy still runs.
                Exit Try
            End If
            ' A sibling with the same text, ignoring case, also drops the edited node.
            For Each itm As TreeNodeAdv In CType(e.Node.Parent.Nodes, ArrayList)
                If itm.Text.ToLower = e.Node.Text.ToLower And itm IsNot e.Node Then
                    e.Node.Remove()
                    Exit Try
                End If
            Next
            Dim cFolder As SPFolder = Nothing

            If TypeOf (e.Node.Tag) Is SPDocumentLibrary Then
                CType(e.Node.Tag, SPDocumentLibrary).Title = MapBadChars(e.Label)
                CType(e.Node.Tag, SPDocumentLibrary).Update()
                ' After the title update, the library is fetched again by its ID, so the Tag holds
                ' a current object.
                e.Node.Tag = CType(e.Node.Tag, SPDocumentLibrary).ParentWeb.GetListsOfType(SPBaseType.DocumentLibrary)(CType(e.Node.Tag, SPDocumentLibrary).ID)
            End If

            If TypeOf (e.Node.Tag) Is SPWeb Then
                Dim curweb As SPWeb = CType(e.Node.Tag, SPWeb)
                ' The parent ID is captured before the rename. The renamed web is then looked up
                ' again under its parent by its new name, and its children are rebuilt from that
                ' new web.
                Dim ParentID As Guid = curweb.ParentWebId
                curweb.Name = MapBadChars(e.Label)
                curweb.Update()
                e.Node.Tag = Nothing
                e.Node.Tag = MOSSSite(True).AllWebs(ParentID).Webs(MapBadChars(e.Label))
                e.Node.Nodes.Clear()
                PopulateDocLibs(e.Node.Tag, e.Node)
            End If

            If TypeOf (e.Node.Tag) Is SPFolder Then
                Dim curFolder As SPFolder = CType(e.Node.Tag, SPFolder)
                Dim curId As Guid = curFolder.UniqueId
                Dim curWeb As SPWeb = curFolder.ParentWeb
                ' The folder is renamed through its list item's "Name" field. It is then fetched
                ' again by UniqueId, because its URL changes with the name.
                curFolder.Item.Item("Name") = MapBadChars(e.Label)
                curFolder.Item.SystemUpdate()
                e.Node.Tag = curWeb.GetFolder(curId)
            End If


            ' Only placeholder nodes reach this with Tag Nothing. The new folder's URL is the
            ' parent folder's URL, "/", and the cleaned label: "/sites/a/Docs/Old" with "New"
            ' gives "/sites/a/Docs/Old/New". Any other parent type creates nothing.
            If e.Node.Tag Is Nothing Then
                If TypeOf (e.Node.Parent.Tag) Is SPFolder Then
                    Dim aNewFolder As SPFolder = CType(e.Node.Parent.Tag, SPFolder).SubFolders.Add(CType(e.Node.Parent.Tag, SPFolder).ServerRelativeUrl & "/" & MapBadChars(e.Label))
                    e.Node.Tag = aNewFolder
                ElseIf TypeOf (e.Node.Parent.Tag) Is SPDocumentLibrary Then
                    Dim aNewFolder As SPFolder = CType(e.Node.Parent.Tag, SPDocumentLibrary).RootFolder.SubFolders.Add(CType(e.Node.Parent.Tag, SPDocumentLibrary).RootFolder.ServerRelativeUrl & "/" & MapBadChars(e.Label))
                    e.Node.Tag = aNewFolder
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
        ToggleBusy()

    End Sub
#End Region

    Private Sub TreeViewAdvFiles_NodeEditorValidated(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Tools.TreeNodeAdvEditEventArgs) Handles TreeViewAdvFiles.NodeEditorValidated
        Try
            ' An empty label does nothing, so a placeholder from NewFolderToolStripMenuItem_Click
            ' stays in the tree with Tag Nothing.
            If e.Label.Trim = "" Then
                Exit Sub
            End If
            If e.Node.Tag Is Nothing Then
                ' The new path is the parent node's path combined with the cleaned label, so
                ' "C:\Data" and "Reports" give "C:\Data\Reports". If that directory already
                ' exists, nothing is created and the Tag stays Nothing.
                Dim itm As String = Path.Combine(e.Node.Parent.Tag, MapBadChars(e.Label))
                If Not Directory.Exists(itm) Then
                    Directory.CreateDirectory(itm)
                    e.Node.Tag = itm
                    e.Node.Expand()
                End If

            Else
                Dim itm As String = Path.Combine(e.Node.Parent.Tag, MapBadChars(e.Label))
                ' The comparison ignores case, so an unchanged name, or one that differs only in
                ' case, skips the move.
                If itm.ToLower = e.Node.Tag.ToString().ToLower() Then
                    Exit Sub
                End If

                If Directory.Exists(itm) Then
                    ' The directory is not moved when the target already exists.
                    MsgBox("Directory Already Exists")
                Else
                    Directory.Move(e.Node.Tag, itm)
                    e.Node.Tag = itm
                    ' The sub-folder nodes hold the old paths: they are read again on the next
                    ' selection.
                    e.Node.Nodes.Clear()
                    e.Node.Expand()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region


End Class
