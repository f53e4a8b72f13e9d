' Handles the form's drag-and-drop, keyboard and context-menu actions that move files between
' local folders and SharePoint sites, libraries and folders. Each drag starts in
' ListView_ItemDrag, which packs the selected ListViewItems into an ArrayList, or in an OS file
' drop or a dragged tree node. The DragOver handlers pick Copy or Move from the key state. The
' DragDrop handlers then read the selected node's Tag to find the target, and either copy inline
' or hand the work to StartCopy or RunMOSSAction. Long operations are wrapped in paired ToggleBusy
' calls, and most handlers end by reloading the affected list view.
Imports System.IO
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Zip
Imports ValmeRa.MOSS
Imports MOSSSyncWS.MOSSSyncSettings
Imports MOSSSyncWS.MOSS
Imports System.Xml
Imports System.Runtime.InteropServices
Imports Microsoft.SharePoint
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows
Imports Syncfusion.Styles
Imports ValmeRa.SharedModule
Imports System.Collections.Generic
Imports System.Security.Principal
Imports System.ComponentModel
Imports ValmeRa.FileManagerApp

Partial Friend Class DemoFileMigrateMainForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

#Region "Drag and drop routines"
    ''' <summary>
    ''' Drop onto the SharePoint list. OS file drops go through StartCopy, and list-item drops go
    ''' through RunMOSSAction. In both cases Move is passed as True only when DragOver chose
    ''' DragDropEffects.Move.
    ''' </summary>
    Private Sub ListViewMOSS_DragDrop(ByVal sender As Object, _
      ByVal e As DragEventArgs) Handles ListViewMOSS.DragDrop
        Dim a As Array

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            ' Handle FileDrop data.
            a = CType(e.Data.GetData(DataFormats.FileDrop), Array)

            ' Any failure in the file-drop branch, including a null SelectedNode, is reported in
            ' one message box and stops the remaining copies.
            If a.Length > 0 Then
                Try
                    Dim fileList As New ArrayList
                    For Each s As String In a
                        Dim file As String = s
                        fileList.Add(file)
                    Next

                    ' Assumes that you have one file in the path.
                    If TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPFolder Then
                        ' For a folder target, the first dropped path and the full list of dropped
                        ' paths are both handed to StartCopy.
                        StartCopy(a(0), TreeViewAdvMOSS.SelectedNode.Tag, TextBoxMOSSServer.Text, fileList, IIf(e.Effect = DragDropEffects.Move, True, False))
                    ElseIf TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPWeb Then
                        ' The web ID is read once, and for each dropped directory the web is
                        ' looked up again from MOSSSite by that ID.
                        Dim localSPWebID As Guid = CType(TreeViewAdvMOSS.SelectedNode.Tag, SPWeb).ID
                        For Each dir As String In a
                            Dim CurrentDirectory As New DirectoryInfo(dir)
                            ' Dropped entries that are not existing directories, such as plain
                            ' files, are skipped when the target is a site.
                            If CurrentDirectory.Exists Then
                                Dim spWeb As SPWeb = MOSSSite(False).AllWebs(localSPWebID)
                                ' Each directory becomes a new document library, with its title
                                ' passed through MapBadChars and the raw name used as the
                                ' description. The returned Guid is then used to find the library,
                                ' and its RootFolder is passed to StartCopy with no file list.
                                Dim listGUID As Guid = spWeb.Lists.Add(MapBadChars(CurrentDirectory.Name), CurrentDirectory.Name, SPListTemplateType.DocumentLibrary)
                                'build a new list or doc lib and pass the instance to a new startcopy
                                StartCopy(CurrentDirectory.FullName, spWeb.GetListsOfType(SPBaseType.DocumentLibrary)(listGUID).RootFolder, TextBoxMOSSServer.Text, Nothing, IIf(e.Effect = DragDropEffects.Move, True, False))
                            End If
                        Next
                    ElseIf TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPDocumentLibrary Then
                        StartCopy(a(0), CType(TreeViewAdvMOSS.SelectedNode.Tag, SPDocumentLibrary).RootFolder, TextBoxMOSSServer.Text, fileList, IIf(e.Effect = DragDropEffects.Move, True, False))
                    End If

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                End Try

            End If
        ElseIf e.Data.GetDataPresent(GetType(ArrayList)) Then

            ' A list-item drop carries the ArrayList of ListViewItems built by ListView_ItemDrag.
            Dim s As ArrayList = CType(e.Data.GetData(GetType(ArrayList)), ArrayList)
            Dim AList As New ArrayList

            For Each item As ListViewItem In s
                ' Only items tagged with a local FileInfo are collected, so SPFile items dragged
                ' within the SharePoint list add nothing.
                If TypeOf item.Tag Is FileInfo Then
                    AList.Add(CType(item.Tag, FileInfo).FullName)
                End If
            Next
            Dim destinationFolder As SPFolder = Nothing
            ' This empty branch guards the Tag checks below against a null SelectedNode.
            If TreeViewAdvMOSS.SelectedNode Is Nothing Then
            ElseIf TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPFolder Then
                destinationFolder = TreeViewAdvMOSS.SelectedNode.Tag
            ElseIf TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPDocumentLibrary Then
                destinationFolder = CType(TreeViewAdvMOSS.SelectedNode.Tag, SPDocumentLibrary).RootFolder
            End If

            ' If no node or a site is selected, nothing is copied for a list-item drop.
            If destinationFolder IsNot Nothing Then
                ' The full local paths and the target folder are passed as one argument array for
                ' the "CopyLocalFilesToSPF" action.
                RunMOSSAction("CopyLocalFilesToSPF", New Object() {AList.ToArray, destinationFolder}, IIf(e.Effect = DragDropEffects.Move, True, False))
            End If

        End If

        ' Runs after either drop branch, and also when the data is in neither format.
        LoadMOSSNodeIntoFolderListView()

    End Sub

    Private Sub ListViewMOSS_DragEnter(ByVal sender As Object, _
      ByVal e As DragEventArgs) Handles ListViewMOSS.DragEnter

    End Sub

    ''' <summary>
    ''' Also handles drags over the path label. If neither If matches, the Effect keeps its incoming
    ''' value, which the drop handler then receives.
    ''' </summary>
    Private Sub ListViewMOSS_DragOver(ByVal sender As Object, _
      ByVal e As DragEventArgs) Handles ListViewMOSS.DragOver, ToolStripLabelMOSSPath.DragOver

        ' OS file drops are accepted only when the selected SharePoint node is a folder, library
        ' or site, which are the three targets the drop handler handles.
        If e.Data.GetDataPresent(DataFormats.FileDrop) AndAlso TreeViewAdvMOSS.SelectedNode IsNot Nothing AndAlso (TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPFolder Or TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPDocumentLibrary Or TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPWeb) Then
            ' KeyState 9 is the left button (1) plus Ctrl (8), and that gives Move. Ctrl+Shift
            ' with the left button gives 13, so it falls back to Copy.
            If e.KeyState <> 9 Then 'ctrl button
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.Move
            End If

        End If
        ' ListViewItem drags are accepted whatever node is selected, and the drop handler skips
        ' them when there is no folder or library target.
        If e.Data.GetDataPresent(GetType(ArrayList)) Then
            If e.KeyState <> 9 Then 'ctrl button
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.Move
            End If
        End If


    End Sub


#End Region

#Region "ListView routines"

    Private Sub ListViewFiles_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewFiles.DoubleClick

        Try
            ' The path is wrapped in quotes before being opened. Any failure, such as no selection
            ' or a Tag that is not a FileInfo, is ignored silently.
            Process.Start("""" & CType(ListViewFiles.SelectedItems(0).Tag, FileInfo).FullName & """")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies SharePoint files into the local folder held in the selected node's Tag of
    ''' TreeViewAdvFiles, not into the node under the cursor.
    ''' </summary>
    Private Sub ListViewFiles_DragDrop(ByVal sender As Object, _
    ByVal e As DragEventArgs) Handles ListViewFiles.DragDrop

        Try
            Dim localPath As String = ""

            ' If the selected node's Tag is not an existing directory, the drop is abandoned
            ' before any busy state or copying begins.
            If Directory.Exists(TreeViewAdvFiles.SelectedNode.Tag) Then
                localPath = TreeViewAdvFiles.SelectedNode.Tag
            Else
                Return
            End If


            If e.Data.GetDataPresent(GetType(ArrayList)) Then
                ToggleBusy()

                Try
                    Dim s As ArrayList = CType(e.Data.GetData(GetType(ArrayList)), ArrayList)

                    ' Each SharePoint file is copied separately. A failure shows a message for
                    ' that file, and the loop continues with the next one.
                    For Each item As ListViewItem In s
                        If TypeOf item.Tag Is SPFile Then

                            Dim datafile As SPFile = CType(item.Tag, SPFile)
                            ToggleBusy_Status("Copying: " & datafile.Name)

                            Try
                                Dim dbfile As String = Path.Combine(localPath, datafile.Name)
                                ' If a local file of the same name exists, it goes to the Recycle
                                ' Bin when Recycle is checked, or is deleted when Overwrite is
                                ' selected. With neither option, WriteAllBytes still replaces its
                                ' contents.
                                If System.IO.File.Exists(dbfile) Then
                                    If CheckBoxAdvRecycle.Checked Then
                                        FileIO.FileSystem.DeleteFile(dbfile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                                    End If
                                    If RadioButtonAdvOverwrite.Checked Then
                                        If System.IO.File.Exists(dbfile) Then
                                            System.IO.File.Delete(dbfile)
                                        End If
                                    End If
                                End If
                                ' The whole file is read from SharePoint into memory with
                                ' OpenBinary and then written in one call.
                                File.WriteAllBytes(dbfile, datafile.OpenBinary)
                                ' do settings, including dates
                                Dim fInfo As New FileInfo(dbfile)
                                ' These time settings run after the write, so they replace the
                                ' times the write itself set.
                                If CheckBoxAdvCreated.Checked Then
                                    fInfo.CreationTime = datafile.TimeCreated
                                End If

                                If CheckBoxAdvModified.Checked Then
                                    fInfo.LastWriteTime = datafile.TimeLastModified
                                End If
                                ' A move removes the SharePoint file once it is written here.
                                If e.Effect = DragDropEffects.Move Then
                                    ' The SharePoint source is removed only after the local write
                                    ' and the date settings have succeeded.
                                    If CheckBoxAdvRecycle.Checked Then datafile.Recycle() Else datafile.Delete()
                                End If

                            Catch ex As Exception
                                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                            End Try

                        End If
                    Next
                Catch ex As Exception

                End Try

                ' Matches the ToggleBusy before the loop. The inner Catch ensures this call is
                ' reached even if reading the data fails.
                ToggleBusy()

            ElseIf e.Data.GetDataPresent(GetType(TreeNodeAdv)) Then
                ' A dragged SharePoint tree node copies a whole library (through its RootFolder)
                ' or a folder. If its Tag is neither, destination stays Nothing and is still
                ' passed on.
                Dim listclicked As TreeNodeAdv = e.Data.GetData(GetType(TreeNodeAdv))

                Dim destination As SPFolder = Nothing
                If TypeOf listclicked.Tag Is SPDocumentLibrary Then
                    destination = CType(listclicked.Tag, SPDocumentLibrary).RootFolder
                ElseIf TypeOf listclicked.Tag Is SPFolder Then
                    destination = CType(listclicked.Tag, SPFolder)
                End If
                ' The folder to copy from and the local path form the argument array for the
                ' "CopyFilesMOSSToLocal" action.
                RunMOSSAction("CopyFilesMOSSToLocal", New Object() {destination, localPath}, IIf(e.Effect = DragDropEffects.Move, True, False))

            End If
            ' Errors anywhere in the handler, such as a null SelectedNode, are swallowed by the
            ' outer Catch, which also skips this reload.
            LoadFileNodeIntoFolderListView()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ListViewFiles_DragOver(ByVal sender As Object, _
       ByVal e As DragEventArgs) Handles ListViewFiles.DragOver

        ' Both ListViewItem batches and dragged tree nodes are accepted, using the same Ctrl rule
        ' (KeyState 9 = Move) as the SharePoint list.
        If e.Data.GetDataPresent(GetType(ArrayList)) Or e.Data.GetDataPresent(GetType(TreeNodeAdv)) Then
            If e.KeyState <> 9 Then 'ctrl button
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.Move
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the ArrayList data format that every DragOver and DragDrop handler here tests for.
    ''' Drop handlers tell local items from SharePoint items by whether the Tag is a FileInfo or an
    ''' SPFile.
    ''' </summary>
    Private Sub ListView_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListViewMOSS.ItemDrag, ListViewFiles.ItemDrag
        ' Dumps the selected listview items into an array list
        Dim selectedListViewItemArrayList As New ArrayList

        For Each item As ListViewItem In CType(sender, ListView).SelectedItems
            selectedListViewItemArrayList.Add(item)
        Next

        ' dumps the array list into the drag/drop datasource
        ListViewMOSS.DoDragDrop(selectedListViewItemArrayList, DragDropEffects.All)

    End Sub

#End Region

#Region "File actions"

    Private Sub ListViewMOSS_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewMOSS.KeyUp
        Try
            ' Ctrl+A selects every item and returns from inside the Try, so LoadProperties at the
            ' end is not reached for this shortcut.
            If e.KeyCode = Keys.A And e.Control Then
                For Each item As ListViewItem In ListViewMOSS.Items
                    item.Selected = True
                Next
                Return
            ElseIf e.KeyCode = Keys.Delete Then
                ToggleBusy()
                Try
                    Dim AList As New ArrayList
                    For Each item As ListViewItem In ListViewMOSS.SelectedItems
                        Try
                            ' Each file is fetched again through MOSSSite, using its parent web's
                            ' ID and its UniqueId, before it is recycled or deleted.
                            Dim srcFileCheckin As SPFile = MOSSSite(Nothing).AllWebs(CType(item.Tag, SPFile).ParentFolder.ParentWeb.ID).GetFile(CType(item.Tag, SPFile).UniqueId)
                            ToggleBusy_Status("Deleting " & srcFileCheckin.Name)

                            If CheckBoxAdvRecycle.Checked Then
                                srcFileCheckin.Recycle()
                                ' Only items whose recycle or delete succeeded are collected. A
                                ' failed item is skipped silently and stays in the list.
                                AList.Add(item)
                            Else
                                srcFileCheckin.Delete()
                                AList.Add(item)
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                    ' Removing items happens after the loop, because removing them while
                    ' enumerating SelectedItems would change that collection during the loop.
                    For Each item As ListViewItem In AList
                        item.Remove()
                    Next
                Catch ex As Exception

                End Try
                ToggleBusy()

            End If

        Catch ex As Exception

        End Try

        LoadProperties()
    End Sub

    ''' <summary>
    ''' Deletes the selected SharePoint library, folder or site after a Yes/No confirmation. An
    ''' error, or a null selection, ends the handler in the outer Catch without reloading.
    ''' </summary>
    Private Sub TreeViewAdvMOSS_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeViewAdvMOSS.KeyUp

        Dim treeItem As TreeNodeAdv
        Try
            treeItem = TreeViewAdvMOSS.SelectedNode
            If e.KeyCode = Keys.Delete Then
                If TypeOf treeItem.Tag Is SPDocumentLibrary Then
                    If MsgBox("Delete Document Library?", MsgBoxStyle.YesNo, "Delete?") = MsgBoxResult.No Then Return
                ElseIf TypeOf treeItem.Tag Is SPFolder Then
                    If MsgBox("Delete Folder?", MsgBoxStyle.YesNo, "Delete?") = MsgBoxResult.No Then Return
                ElseIf TypeOf treeItem.Tag Is SPWeb Then
                    ' The root web is never deleted. Pressing Delete on it returns without a
                    ' prompt.
                    If CType(treeItem.Tag, SPWeb).IsRootWeb Then Return
                    If MsgBox("Delete Site - this cannot be undone?", MsgBoxStyle.YesNo, "Delete?") = MsgBoxResult.No Then Return
                    ToggleBusy()
                    Try
                        ' Site deletion is complete here. Because an SPWeb Tag fails the
                        ' library/folder test below, the second block is skipped.
                        CType(treeItem.Tag, SPWeb).Delete()
                        treeItem.Remove()
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                    End Try
                    ToggleBusy()
                End If

                If TypeOf treeItem.Tag Is SPDocumentLibrary Or TypeOf treeItem.Tag Is SPFolder Then
                    ToggleBusy()
                    Try
                        If CheckBoxAdvRecycle.Checked Then

                            If TypeOf treeItem.Tag Is SPFolder Then
                                ' Recycling re-fetches the folder from its ParentWeb by
                                ' ServerRelativeUrl. Libraries are recycled through a late-bound
                                ' call on the Tag.
                                Dim srcFolder As SPFolder = CType(treeItem.Tag, SPFolder).ParentWeb.GetFolder(CType(treeItem.Tag, SPFolder).ServerRelativeUrl)
                                srcFolder.Recycle()
                            Else
                                treeItem.Tag.Recycle()
                            End If
                        Else
                            If TypeOf treeItem.Tag Is SPFolder Then
                                ' Deleting re-fetches the folder through MOSSSite, using its
                                ' parent web ID and UniqueId.
                                Dim srcFolderNoCheckin As SPFolder = MOSSSite(Nothing).AllWebs(CType(treeItem.Tag, SPFolder).ParentWeb.ID).GetFolder(CType(treeItem.Tag, SPFolder).UniqueId)
                                srcFolderNoCheckin.Delete()
                            Else
                                treeItem.Tag.Delete()
                            End If
                            ' The tree node is removed only on this delete path. A recycled
                            ' library or folder keeps its node.
                            treeItem.Remove()
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                    End Try
                    ToggleBusy()

                End If

            End If
        Catch ex As Exception
        End Try

        LoadMOSSNodeIntoFolderListView()
    End Sub

#End Region

#Region "Version history"
    Private Sub Version_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender is a version item created in ContextMenuStripExMOSSFiles_Opening, whose Tag
        ' holds its SPFileVersion.
        Dim version As SPFileVersion = sender.Tag
        Try
            ' The URL is the server text, followed by the web's server-relative URL, "/" and the
            ' version's URL.
            Dim srcFile As String = TextBoxMOSSServer.Text & version.File.ParentFolder.ParentWeb.ServerRelativeUrl & "/" & version.Url
            ' Double quotes are replaced with %22 so the whole URL stays inside the single quoted
            ' argument passed to explorer.
            Shell("explorer """ & srcFile.Replace("""", "%22") & """")
        Catch ex As Exception
        End Try

    End Sub
#End Region

    Private Sub ContextMenuStripExMOSSFiles_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripExMOSSFiles.Opening

        Try
            ViewToolStripMenuItem.Enabled = True
            ViewToolStripMenuItem.Visible = True
            ' The menu's states are based on the first selected file. With no selection this line
            ' throws, and the Catch leaves the items as they were.
            Dim file1 As SPFile = ListViewMOSS.SelectedItems(0).Tag
            ' Every item except View is disabled first. Then only the actions that apply to the
            ' current selection are enabled again.
            For Each item As ToolStripItem In ContextMenuStripExMOSSFiles.Items
                If item IsNot ViewToolStripMenuItem Then item.Enabled = False
            Next

            PropertiesToolStripMenuItem1.Enabled = True
            OpenToolStripMenuItem.Enabled = True
            DeleteToolStripMenuItem1.Enabled = True

            ' The extension is compared in lower case, so "Report.ZIP" gives ".zip" and enables
            ' Extract.
            If Path.GetExtension(file1.Name).ToLower = ".zip" Then
                ExtractToolStripMenuItem.Enabled = True
            End If


            ' With several files selected, the method returns here, so Approve, Check in, Rename
            ' and Versions stay disabled from the loop above.
            If ListViewMOSS.SelectedItems.Count > 1 Then Return

            ' ModerationInformation is Nothing in a library without content approval.
            If file1.Item.ModerationInformation IsNot Nothing AndAlso file1.Item.ModerationInformation.Status <> SPModerationStatusType.Approved Then
                ApproveToolStripMenuItem.Enabled = True
            Else
                ApproveToolStripMenuItem.Enabled = False
            End If

            ' Check in is enabled for any checkout state other than None.
            If file1.CheckOutStatus <> SPFile.SPCheckOutStatus.None Then
                CheckinToolStripMenuItem.Enabled = True
            Else
                CheckinToolStripMenuItem.Enabled = False
            End If

            RenameToolStripMenuItem.Visible = True
            RenameToolStripMenuItem.Enabled = True

            ' The file's containing library is found by its ID in the parent web's Lists, so the
            ' versioning setting can be read.
            Dim docLib As SPDocumentLibrary = file1.ParentFolder.ParentWeb.Lists(file1.ParentFolder.ContainingDocumentLibrary)

            'Populate version history
            VersionsToolStripMenuItem.Enabled = docLib.EnableVersioning

            If VersionsToolStripMenuItem.Enabled Then
                VersionsToolStripMenuItem.Visible = True
                ' Clearing first stops entries from piling up across repeated openings. Each
                ' version then gets one entry, labelled with its VersionLabel and wired to
                ' Version_Click.
                VersionsToolStripMenuItem.DropDownItems.Clear()
                For Each version As SPFileVersion In file1.Versions
                    Dim item As ToolStripItem = VersionsToolStripMenuItem.DropDownItems.Add(version.VersionLabel)
                    item.Tag = version

                    AddHandler item.Click, AddressOf Version_Click
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

#Region "File Actions"
    Private Sub CheckinToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckinToolStripMenuItem.Click

        Try
            For Each item As ListViewItem In ListViewMOSS.SelectedItems
                Dim checkedoutitem As SPFile = CType(item.Tag, SPFile)
                Try
                    ' Each selected file is checked in with an empty comment. Failures are ignored
                    ' for each item, and the list is not reloaded.
                    checkedoutitem.CheckIn("")

                Catch ex As Exception

                End Try
            Next

        Catch ex As Exception

        End Try



    End Sub

    Private Sub ApproveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApproveToolStripMenuItem.Click

        For Each item As ListViewItem In ListViewMOSS.SelectedItems
            Dim approveitem As SPFile = CType(item.Tag, SPFile)
            Try
                Try
                    ' Publish and Approve each have their own Try, so Approve is still attempted
                    ' when Publish throws.
                    approveitem.Publish("")
                Catch ex As Exception

                End Try

                Try
                    approveitem.Approve("")
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try
        Next

    End Sub
#End Region

#Region "Splitter panel"
    Private Sub SplitContainerAdv2_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles SplitContainerAdv2.DoubleClick
        ' A double-click collapses the second panel.
        SplitContainerAdv2.Panel2Collapsed = True
    End Sub

    Private Sub SplitContainerAdv3_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles SplitContainerAdv3.DoubleClick
        SplitContainerAdv3.Panel2Collapsed = True
    End Sub
#End Region

    ''' <summary>
    ''' Handles the same SharePoint-to-local copy as ListViewFiles_DragDrop, but for drops on the
    ''' local tree, targeting its selected node's folder.
    ''' </summary>
    Private Sub TreeViewAdvFiles_DragDrop(ByVal sender As Object, _
    ByVal e As DragEventArgs) Handles TreeViewAdvFiles.DragDrop

        ToggleBusy()
        Try
            If e.Data.GetDataPresent(GetType(ArrayList)) Then
                Dim s As ArrayList = CType(e.Data.GetData(GetType(ArrayList)), ArrayList)
                Dim localPath As String = ""

                If Directory.Exists(TreeViewAdvFiles.SelectedNode.Tag) Then
                    localPath = TreeViewAdvFiles.SelectedNode.Tag
                Else
                    ' The extra ToggleBusy before the early Return keeps the calls paired with the
                    ' one at the start.
                    ToggleBusy()
                    Return
                End If

                For Each item As ListViewItem In s
                    If TypeOf item.Tag Is SPFile Then

                        Dim datafile As SPFile = CType(item.Tag, SPFile)
                        ToggleBusy_Status("Copying: " & datafile.Name)

                        Try
                            Dim dbfile As String = Path.Combine(localPath, datafile.Name)
                            ' A move (Ctrl, in e.Effect) recycles or deletes a local file of the same
                            ' name first.
                            If e.Effect = DragDropEffects.Move AndAlso System.IO.File.Exists(dbfile) Then
                                If CheckBoxAdvRecycle.Checked Then
                                    FileIO.FileSystem.DeleteFile(dbfile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                                End If
                                If RadioButtonAdvOverwrite.Checked Then
                                    If System.IO.File.Exists(dbfile) Then
                                        System.IO.File.Delete(dbfile)
                                    End If
                                End If
                            End If
                            File.WriteAllBytes(dbfile, datafile.OpenBinary)
                            ' do settings, including dates
                            Dim fInfo As New FileInfo(dbfile)
                            If CheckBoxAdvCreated.Checked Then
                                fInfo.CreationTime = datafile.TimeCreated
                            End If

                            If CheckBoxAdvModified.Checked Then
                                fInfo.LastWriteTime = datafile.TimeLastModified
                            End If
                            If e.Effect = DragDropEffects.Move Then
                                If CheckBoxAdvRecycle.Checked Then datafile.Recycle() Else datafile.Delete()
                            End If

                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                        End Try

                    End If
                Next
            End If
            LoadFileNodeIntoFolderListView()
        Catch ex As Exception
        End Try
        ' Runs on every path except the early Return, including after an exception caught by the
        ' outer Try.
        ToggleBusy()

    End Sub

End Class
