Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools 'Namespace for TextBoxExt and IntegerTextBox
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports Syncfusion.Collections

Imports Microsoft.SharePoint
Imports Microsoft.SharePoint.Administration

Imports System.IO
Imports System.Threading

Partial Friend Class DemoFileMigrateMainForm
    Inherits Syncfusion.Windows.Forms.Office2007Form
#Region "MOSS Interaction"
    Private WithEvents PropertiesForm As PropertiesForm

    ''' <summary>
    ''' Does nothing unless a live properties window exists and a file is selected. One file passes
    ''' its Tag, and several pass an SPFile array.
    ''' </summary>
    Public Sub LoadProperties()
        Try
            If PropertiesForm Is Nothing OrElse PropertiesForm.IsDisposed Then
                Exit Sub
            End If
            If ListViewMOSS.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            If ListViewMOSS.SelectedItems.Count = 1 Then
                PropertiesForm.LoadProperties(ListViewMOSS.SelectedItems(0).Tag)
            Else
                Dim Objects(ListViewMOSS.SelectedItems.Count - 1) As SPFile
                For X As Integer = 0 To ListViewMOSS.SelectedItems.Count - 1
                    Objects(X) = ListViewMOSS.SelectedItems(X).Tag
                Next
                PropertiesForm.LoadProperties(Objects)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the properties window, making a new one when there is none or it was closed, and loads
    ''' senderObject into it unless that is Nothing.
    ''' </summary>
    Public Sub SetupPropsForm(ByVal senderObject As Object)
        If PropertiesForm Is Nothing OrElse PropertiesForm.IsDisposed Then
            PropertiesForm = New PropertiesForm
        End If
        PropertiesForm.CheckBoxAdvTop.Checked = True
        PropertiesForm.Show()
        If Not senderObject Is Nothing Then
            PropertiesForm.LoadProperties(senderObject)
        End If
    End Sub

    ''' <summary>
    ''' Returns the cached site, opening it from the server box only when none is held. Passing True
    ''' drops the cached one so a changed server address is picked up.
    ''' </summary>
    Public Function MOSSSite(Optional ByVal RefreshSite As Boolean = False) As SPSite
        If RefreshSite Then
            _MOSSSite = Nothing
        End If
        If _MOSSSite Is Nothing Then
            _MOSSSite = New SPSite(TextBoxMOSSServer.Text)
        End If
        Return _MOSSSite
    End Function

    ''' <summary>
    ''' Invoke blocks the worker until the label is set, so status messages appear in call order.
    ''' </summary>
    Public Sub ToggleBusy_Status(ByVal Message As String)
        'call this using invoke to make sure it's running on the UI thread
        If Me.InvokeRequired Then
            Dim d As New ToggleBusy_StatusDelegate(AddressOf ToggleBusy_Status)
            Me.Invoke(d, New Object() {Message})
        Else
            BusyForm.AutoLabelStatus.Text = Message
            ' DoEvents lets the busy window repaint while this runs on the UI thread.
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Shows the busy window if hidden and hides it otherwise, so calls must come in pairs.
    ''' </summary>
    Public Sub ToggleBusy()
        'call this using invoke to make sure it's running on the UI thread
        If Me.InvokeRequired Then
            Dim d As New ToggleBusy_Delegate(AddressOf ToggleBusy)
            Me.Invoke(d)
        Else
            If BusyForm.Visible = False Then
                ' The busy window sits 200 pixels right of and below the main form's top-left
                ' corner.
                BusyForm.Left = Me.Left + 200
                BusyForm.Top = Me.Top + 200
                BusyForm.Show()
                Application.DoEvents()
            Else
                ' The status text is cleared on hide so the next show does not display an old
                ' message.
                BusyForm.AutoLabelStatus.Text = ""
                BusyForm.Hide()
            End If
        End If
    End Sub

    Private Sub TreeViewAdvMOSS_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeViewAdvMOSS.DragLeave
        ' Without this the drop highlight stays drawn after the cursor leaves the tree.
        treeViewDragHighlightTracker.ClearHighlightNode()
    End Sub

    Private Function CanDrop(ByVal sourceNode As TreeNodeAdv, ByVal destinationNode As TreeNodeAdv) As Boolean
        ' Rejects a missing target, the node itself, or its current parent, since dropping there
        ' would change nothing.
        Return Not ((destinationNode Is Nothing OrElse destinationNode Is sourceNode.Parent) OrElse destinationNode Is sourceNode)
    End Function

    ''' <summary>
    ''' Handles three kinds of drop: files from the file system, list view items, and nodes dragged
    ''' within this tree.
    ''' </summary>
    Private Sub TreeViewAdvMOSS_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeViewAdvMOSS.DragDrop
        Try
            If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
                'User has dragged something to this tree from the file system.
                Dim MyFiles As Array
                ' Assign the files to an array.
                MyFiles = e.Data.GetData(DataFormats.FileDrop)
                ' An empty file drop does nothing.
                If MyFiles.Length > 0 Then
                    Try
                        Dim MyFileList As New ArrayList
                        For Each MyFile As String In MyFiles
                            'sourcepath, spfolder sink, arraylist of source files
                            MyFileList.Add(MyFile)
                        Next
                        ' The target is the selected node, not the node under the cursor. Other
                        ' node types are ignored.
                        If TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPFolder Then
                            'Copy files to folder in new thread - source path, spfolder sink, arraylist of files
                            StartCopy(MyFiles(0), CType(TreeViewAdvMOSS.SelectedNode.Tag, SPFolder), TextBoxMOSSServer.Text, MyFileList, IIf(e.Effect = DragDropEffects.Move, True, False))
                        ElseIf TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPWeb Then
                            'copy files to SPWeb, i.e. to root of web...
                            RunMOSSAction("CopyLocalFoldersToSpWeb", New Object() {MyFileList, TreeViewAdvMOSS.SelectedNode.Tag}, IIf(e.Effect = DragDropEffects.Move, True, False))
                            'refresh parent node
                            Dim n As TreeNodeAdv = TreeViewAdvMOSS.SelectedNode
                            ' Children are cleared and reloaded so libraries and folders created
                            ' by the copy appear.
                            n.Nodes.Clear()

                            PopulateDocLibs(n.Tag, n)
                            PopulateTree(n.Tag, n)

                            'select the parent so we force the list view to show the new files
                            TreeViewAdvMOSS.SelectedNode = n
                        ElseIf TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPDocumentLibrary Then
                            ' make sure we use the rootfolder of the document library from the drop target
                            StartCopy(MyFiles(0), CType(TreeViewAdvMOSS.SelectedNode.Tag, SPDocumentLibrary).RootFolder, TextBoxMOSSServer.Text, MyFileList, IIf(e.Effect = DragDropEffects.Move, True, False))
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                    End Try
                End If
            ElseIf e.Data.GetDataPresent(GetType(System.Collections.ArrayList)) Then
                Dim SourceListViewItems As ArrayList = Nothing
                Try
                    SourceListViewItems = CType(e.Data.GetData(GetType(System.Collections.ArrayList)), ArrayList)
                    Dim TargetFolder As SPFolder = Nothing
                    If TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPFolder Then
                        TargetFolder = TreeViewAdvMOSS.SelectedNode.Tag
                    End If
                    If TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPDocumentLibrary Then
                        'target is a library, copy to root of that lib only
                        TargetFolder = TreeViewAdvMOSS.SelectedNode.Tag.RootFolder
                    End If
                    ' List items dropped on anything but a folder or library are ignored, and the
                    ' list view refresh at the end is skipped.
                    If TargetFolder Is Nothing Then Exit Sub

                    Dim ts As New ArrayList
                    For Each lvi As ListViewItem In SourceListViewItems
                        ts.Add(lvi.Tag)
                    Next
                    If ts.Count > 0 Then
                        ' The first item's type decides the action for the whole batch.
                        If TypeOf ts(0) Is SPFile Then
                            'MOSS file to MOSS folder                            
                            RunMOSSAction("CopySPFilesToSPF", New Object() {ts.ToArray, TargetFolder}, IIf(e.Effect = DragDropEffects.Move, True, False))
                        Else
                            'local file drop to MOSS folder
                            'Array ParamArray arguments for the action
                            RunMOSSAction("CopyLocalFilesToSPF", New Object() {ts.ToArray, TargetFolder}, IIf(e.Effect = DragDropEffects.Move, True, False))
                        End If

                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
            ElseIf e.Data.GetDataPresent(GetType(Syncfusion.Windows.Forms.Tools.TreeNodeAdv)) Then
                'dragging treenode around within screen
                Dim SourceNode As TreeNodeAdv = e.Data.GetData(GetType(Syncfusion.Windows.Forms.Tools.TreeNodeAdv))
                Dim DestNode As TreeNodeAdv = Nothing
                DestNode = treeViewDragHighlightTracker.HighlightNode
                ' Above or below a node means a drop beside it, so the target becomes its parent.
                ' A root node keeps itself as the target.
                If treeViewDragHighlightTracker.DropPosition = TreeViewDropPositions.AboveNode Or treeViewDragHighlightTracker.DropPosition = TreeViewDropPositions.BelowNode Then
                    If treeViewDragHighlightTracker.HighlightNode.Parent IsNot Nothing Then
                        DestNode = treeViewDragHighlightTracker.HighlightNode.Parent
                    End If
                End If
                ' The highlight is cleared before any server work so it does not stay drawn
                ' through a long copy.
                treeViewDragHighlightTracker.ClearHighlightNode()

                'drop on a node so we need to get the parent info if source is doc lib or folder
                If DestNode Is Nothing Then Exit Sub
                If TypeOf SourceNode.Tag Is SPFolder Then
                    If TypeOf DestNode.Tag Is SPWeb Then
                        'dragging a folder from some location in tree to web root- ask if we should create a new doc lib
                        Dim SourceFolder As SPFolder = SourceNode.Tag
                        Dim DestWeb As SPWeb = DestNode.Tag
                        If MsgBox("Create a new document library from dropped folder?", MsgBoxStyle.YesNo, "New Document Library") = MsgBoxResult.Yes Then
                            Try
                                'check if the parent folder is in a picture library or a document library
                                Dim MyNewDoclibUrl As Guid
                                ' The new library uses the picture library template when the
                                ' source folder lives in one, otherwise the document library
                                ' template.
                                If SourceFolder.ParentWeb.Lists(SourceFolder.ContainingDocumentLibrary).BaseTemplate = SPListTemplateType.PictureLibrary Then
                                    MyNewDoclibUrl = DestWeb.Lists.Add(SourceFolder.Name, "New document library created from " & SourceFolder.ServerRelativeUrl, SPListTemplateType.PictureLibrary)
                                Else
                                    MyNewDoclibUrl = DestWeb.Lists.Add(SourceFolder.Name, "New document library created from " & SourceFolder.ServerRelativeUrl, SPListTemplateType.DocumentLibrary)

                                End If
                                If e.Effect = DragDropEffects.Copy Then
                                    ' Contents go into the root folder of the library just
                                    ' created.
                                    PerformMOSSCopyOrMove(SourceNode.Tag, DestWeb.Lists(MyNewDoclibUrl).RootFolder, False)
                                Else
                                    PerformMOSSCopyOrMove(SourceNode.Tag, DestWeb.Lists(MyNewDoclibUrl).RootFolder, True)
                                End If
                                ' The web node is reloaded so the new library shows in the tree.
                                DestNode.Nodes.Clear()
                                PopulateDocLibs(DestWeb, DestNode)
                                PopulateTree(DestWeb, DestNode)
                                TreeViewAdvMOSS.SelectedNode = DestNode
                            Catch ex As Exception
                                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                            End Try

                        End If
                    ElseIf TypeOf DestNode.Tag Is SPFolder Or TypeOf DestNode.Tag Is SPDocumentLibrary Then
                        Dim SourceFolder As SPFolder = SourceNode.Tag
                        Dim DestFolder As SPFolder
                        If TypeOf DestNode.Tag Is SPDocumentLibrary Then
                            DestFolder = CType(DestNode.Tag, SPDocumentLibrary).RootFolder
                        Else
                            DestFolder = DestNode.Tag
                        End If
                        Try
                            ' The source node is removed only if the move returns without an
                            ' exception. On failure the tree is left as it was.
                            PerformMOSSCopyOrMove(SourceNode.Tag, DestFolder, IIf(e.Effect = DragDropEffects.Move, True, False))
                            If e.Effect = DragDropEffects.Move Then
                                SourceNode.Remove()
                            End If
                            DestNode.Nodes.Clear()
                            TreeViewAdvMOSS.SelectedNode = DestNode
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                        End Try

                    End If
                ElseIf TypeOf SourceNode.Tag Is SPDocumentLibrary Then
                    Dim SourceDoclib As SPDocumentLibrary = SourceNode.Tag
                    If TypeOf DestNode.Tag Is SPWeb Then
                        Dim DestWeb As SPWeb = DestNode.Tag
                        'dropping doclib from somewhere else into root of web...
                        'look for doclib the same name as the dropped one... if we find one, return and ask for use folder
                        Dim DestDoclibGuid As Guid = Guid.Empty
                        ' Libraries are matched by title. Answering No to the prompt aborts the
                        ' whole drop, including the list view refresh.
                        For Each sl As SPList In DestWeb.Lists
                            If sl.Title = CType(SourceNode.Tag, SPDocumentLibrary).Title Then
                                'found existing doclib

                                DestDoclibGuid = sl.ID
                                If MsgBox("Existsing library exists with this name - copy library contents?", MsgBoxStyle.YesNo, "Library Exists") = MsgBoxResult.Yes Then
                                    Exit For
                                Else
                                    'abort
                                    Exit Sub
                                End If

                            End If
                        Next
                        ' Guid.Empty means no library with that title was found, so one is created
                        ' with the source's title and template.
                        If DestDoclibGuid = Guid.Empty Then
                            DestDoclibGuid = DestWeb.Lists.Add(SourceDoclib.Title, "New document library created from " & SourceDoclib.RootFolder.ServerRelativeUrl, SourceDoclib.BaseTemplate)
                        End If
                        'update doclibs in tree
                        DestNode.Nodes.Clear()
                        ' The tree is reloaded before the copy so the new library is visible while
                        ' a large copy runs.
                        PopulateDocLibs(DestWeb, DestNode)
                        PopulateTree(DestWeb, DestNode)
                        'refresh parent node
                        TreeViewAdvMOSS.SelectedNode = DestNode
                        'copy the library - note that this may be a huge library
                        PerformMOSSCopyOrMove(SourceNode.Tag, DestWeb.Lists(DestDoclibGuid).RootFolder, IIf(e.Effect = DragDropEffects.Move, True, False))
                        ' This branch has no Try of its own, so a failed copy skips the node
                        ' removal and the final list view refresh.
                        If e.Effect = DragDropEffects.Move Then
                            SourceNode.Remove()
                        End If
                    ElseIf TypeOf DestNode.Tag Is SPDocumentLibrary Then
                        Try
                            ' Contents of the dragged library go into the root folder of the
                            ' target library.
                            PerformMOSSCopyOrMove(SourceNode.Tag, CType(DestNode.Tag, SPDocumentLibrary).RootFolder, IIf(e.Effect = DragDropEffects.Move, True, False))
                            If e.Effect = DragDropEffects.Move Then
                                SourceNode.Remove()
                            End If
                            DestNode.Nodes.Clear()
                            TreeViewAdvMOSS.SelectedNode = DestNode
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                        End Try
                    ElseIf TypeOf DestNode.Tag Is SPFolder Then
                        Try
                            ' Contents of the dragged library go into the target folder.
                            PerformMOSSCopyOrMove(SourceNode.Tag, DestNode.Tag, IIf(e.Effect = DragDropEffects.Move, True, False))
                            If e.Effect = DragDropEffects.Move Then
                                SourceNode.Remove()
                            End If

                            DestNode.Nodes.Clear()
                            TreeViewAdvMOSS.SelectedNode = DestNode
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                        End Try
                    End If
                End If
            End If
            'check if the listview was updated here
            LoadMOSSNodeIntoFolderListView()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the given text in a box titled "Feature not available".
    ''' </summary>
    Public Sub ShowUpdateDialog(ByVal Feature As String)
        MsgBox(Feature, MsgBoxStyle.OkOnly, "Feature not available")
    End Sub


#End Region


End Class
