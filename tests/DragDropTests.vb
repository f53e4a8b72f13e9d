Imports System.IO

''' <summary>
''' Drives the main form's drag-and-drop handlers with built data objects, then checks the outcome
''' on disk under AppSession.Site, which every assertion here reads as the SharePoint side's store.
''' </summary>
Public Class DragDropTests
    ''' <summary>
    ''' Puts AppSession.Site in front of the given parts and joins them in order, then reports
    ''' whether a file (not a folder) is there. For example, InStore(Library, "Sub", "loose.doc")
    ''' checks Site\Library\Sub\loose.doc.
    ''' </summary>
    Private Shared Function InStore(ByVal ParamArray Parts As String()) As Boolean
        Return File.Exists(Path.Combine({AppSession.Site}.Concat(Parts).ToArray))
    End Function

    <Fact>
    Public Sub FilesAndFoldersFromTheFileManagerLandInAFolderALibraryAndAWeb()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Library As String = AppSession.NewLibrary("Drop")
                 ' The Sub folder is made straight in the store so SelectMoss(Library, "Sub") has
                 ' a node to select before anything is uploaded.
                 Directory.CreateDirectory(Path.Combine(AppSession.Site, Library, "Sub"))
                 Dim Loose As String = WriteFile(App.Local, "loose.doc")
                 Dim Moved As String = WriteFile(App.Local, "moved.doc")
                 ' Each name gets the first six hex characters of a fresh GUID so that runs do not
                 ' share libraries. The "#" in the first name tests the name mapping that
                 ' MapBadChars applies further down.
                 Dim Folders As String() = {"Web#A", "WebB", "WebC"}.Select(Function(n) n & Guid.NewGuid.ToString("N").Substring(0, 6)).ToArray
                 For Each Folder As String In Folders
                     ' Every folder holds an in.doc, so each library made from a folder has a file
                     ' to look for.
                     WriteFile(Path.Combine(App.Local, Folder), "in.doc")
                 Next
                 App.Connect()
                 App.SelectMoss(Library, "Sub")
                 ' Key state 1 is the left mouse button and the current effect starts as None. The
                 ' handler must set Effect itself, which is checked right after the call.
                 Dim Over As New DragEventArgs(New DataObject(DataFormats.FileDrop, {Loose}), 1, 0, 0, DragDropEffects.All, DragDropEffects.None)
                 AppSession.Raise(App.Form.ToolStripLabelMOSSPath, "OnDragOver", Over)
                 Assert.Equal(DragDropEffects.Copy, Over.Effect)
                 ' Library\Sub is the selected node, so the file dropped on the tree is expected
                 ' in that folder.
                 AppSession.Drop(App.Form.TreeViewAdvMOSS, New DataObject(DataFormats.FileDrop, {Loose}))
                 Assert.True(InStore(Library, "Sub", "loose.doc"))
                 App.SelectMoss(Library)
                 ' The trailing True makes this drop a move. The file must arrive in the library
                 ' root and also leave the local folder.
                 AppSession.Drop(App.Form.ListViewMOSS, New DataObject(DataFormats.FileDrop, {Moved}), True)
                 Assert.True(InStore(Library, "moved.doc"))
                 Assert.False(File.Exists(Moved))
                 ' With no parts, SelectMoss selects the web itself. A file dragged over the list
                 ' at web level must still be offered as a copy.
                 App.SelectMoss()
                 Dim OverWeb As New DragEventArgs(New DataObject(DataFormats.FileDrop, {Loose}), 1, 0, 0, DragDropEffects.All, DragDropEffects.None)
                 AppSession.Raise(App.Form.ListViewMOSS, "OnDragOver", OverWeb)
                 Assert.Equal(DragDropEffects.Copy, OverWeb.Effect)
                 ' Two folders in one run each get the original path; the mapped name finds its
                 ' library again on a second drop.
                 App.Form.CheckBoxAdvOriginalPath.Checked = True
                 ' Two folders dropped at web level in one drop each become a library named by
                 ' MapBadChars. The Original Path setting applies to both.
                 AppSession.Drop(App.Form.TreeViewAdvMOSS, New DataObject(DataFormats.FileDrop, {Path.Combine(App.Local, Folders(0)), Path.Combine(App.Local, Folders(1))}))
                 WriteFile(Path.Combine(App.Local, Folders(0)), "again.doc")
                 ' The second drop of the first folder adds again.doc. The check on again.doc
                 ' shows that this drop finds the library named by MapBadChars.
                 AppSession.Drop(App.Form.TreeViewAdvMOSS, New DataObject(DataFormats.FileDrop, {Path.Combine(App.Local, Folders(0))}))
                 ' The third folder is dropped on the list instead of the tree, and it must also
                 ' become a library. Only the first two folders are checked for Original Path
                 ' below.
                 AppSession.Drop(App.Form.ListViewMOSS, New DataObject(DataFormats.FileDrop, {Path.Combine(App.Local, Folders(2))}))
                 ' Expected library names are the folder names after MapBadChars, the same mapping
                 ' the drop is expected to use.
                 Dim Libraries As String() = Folders.Select(Function(f) SharedModule.MapBadChars(f)).ToArray
                 For Each Folder As String In Libraries
                     Assert.True(InStore(Folder, "in.doc"), Folder)
                 Next
                 Assert.True(InStore(Libraries(0), "again.doc"))
                 For Each Folder As String In Libraries.Take(2)
                     ' The item's "Original Path" field must hold a value for each folder of the
                     ' two-folder drop.
                     Assert.NotNull(AppSession.SharePointItem("/" & Folder & "/in.doc").Item("Original Path"))
                 Next
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub ListItemsAndSharePointNodesDragBetweenTheLocalAndSharePointSides()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Library As String = AppSession.NewLibrary("Lists")
                 WriteFile(App.Local, "item.doc")
                 ' NewFolder supplies separate local folders that serve as download targets for
                 ' the later drops.
                 Dim Back As String = NewFolder("back")
                 ' The local folder is selected before connecting so ListViewFiles already lists
                 ' item.doc when its rows are dragged.
                 App.SelectLocal(App.Local)
                 App.Connect()
                 ' With no node selected, a drop on the tree says why nothing was copied.
                 App.Form.TreeViewAdvMOSS.SelectedNode = Nothing
                 ' One answer is queued for each drop. The count must rise by exactly two, so each
                 ' of the two drops shows one message.
                 Dim Answered As Integer = MessagesAnswered
                 AnswerMessage("Object reference", "OK")
                 AnswerMessage("Object reference", "OK")
                 AppSession.Drop(App.Form.TreeViewAdvMOSS, New DataObject(DataFormats.FileDrop, {Path.Combine(App.Local, "item.doc")}))
                 ' This second drop carries the local list's rows in an ArrayList instead of a
                 ' file-drop path list.
                 AppSession.Drop(App.Form.TreeViewAdvMOSS, New DataObject(New ArrayList(App.Form.ListViewFiles.Items)))
                 Assert.Equal(Answered + 2, MessagesAnswered)
                 AppSession.Drop(App.Form.ListViewMOSS, New DataObject(New ArrayList(App.Form.ListViewFiles.Items)))
                 App.SelectMoss(Library)
                 ' Once the library is selected, the same rows dropped on the SharePoint list
                 ' upload item.doc.
                 AppSession.Drop(App.Form.ListViewMOSS, New DataObject(New ArrayList(App.Form.ListViewFiles.Items)))
                 Assert.True(InStore(Library, "item.doc"))

                 ' The SharePoint rows are copied into an ArrayList now. There must be exactly
                 ' one, item.doc, so each later drop carries only that file.
                 Dim SharePointItems As New ArrayList(App.Form.ListViewMOSS.Items)
                 Assert.Equal(1, SharePointItems.Count)
                 App.SelectLocal(Back)
                 ' SharePoint rows dropped on the local list download into the local folder that
                 ' is selected, Back.
                 AppSession.Drop(App.Form.ListViewFiles, New DataObject(SharePointItems))
                 Assert.True(File.Exists(Path.Combine(Back, "item.doc")))
                 Dim ToTree As String = NewFolder("tree")
                 App.SelectLocal(ToTree)
                 ' The same rows dropped on the local tree download into the selected local
                 ' folder.
                 AppSession.Drop(App.Form.TreeViewAdvFiles, New DataObject(SharePointItems))
                 Assert.True(File.Exists(Path.Combine(ToTree, "item.doc")))

                 Dim Whole As String = NewFolder("whole")
                 App.SelectLocal(Whole)
                 ' The dragged object here is the selected library node, not rows, so the whole
                 ' library's files come down.
                 AppSession.Drop(App.Form.ListViewFiles, New DataObject(App.Form.TreeViewAdvMOSS.SelectedNode))
                 Assert.True(File.Exists(Path.Combine(Whole, "item.doc")))

                 Dim Moved As String = NewFolder("moved")
                 App.SelectLocal(Moved)
                 ' As a move, the download must also remove item.doc from the library.
                 AppSession.Drop(App.Form.ListViewFiles, New DataObject(SharePointItems), True)
                 Assert.True(File.Exists(Path.Combine(Moved, "item.doc")))
                 Assert.False(InStore(Library, "item.doc"))
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub SharePointFoldersAndLibrariesDragOntoFoldersLibrariesAndWebs()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Source As String = AppSession.NewLibrary("From")
                 Dim Target As String = AppSession.NewLibrary("To")
                 ' A random folder name keeps both the folder and the subweb named after it apart
                 ' from earlier runs.
                 Dim Folder As String = "F" & Guid.NewGuid.ToString("N").Substring(0, 6)
                 WriteFile(Path.Combine(AppSession.Site, Source, Folder), "x.doc")
                 WriteFile(Path.Combine(AppSession.Site, Source, "Moving"), "y.doc")
                 WriteFile(Path.Combine(AppSession.Site, Source, "Stale"), "s.doc")
                 ' G starts empty in the target library so that later checks see only what the
                 ' drops put in it.
                 Directory.CreateDirectory(Path.Combine(AppSession.Site, Target, "G"))
                 ' The site is described by Site & ".xml". A Web element added there under the
                 ' root's Web, and saved before Connect, appears as a subweb named "web" & Folder.
                 Dim Doc As XDocument = XDocument.Load(AppSession.Site & ".xml")
                 Doc.Root.Element("Web").Add(New XElement("Web", New XAttribute("Name", "web" & Folder), New XAttribute("Title", "Sub")))
                 Doc.Save(AppSession.Site & ".xml")
                 App.Connect()
                 ' The web and both library nodes are kept as drop targets for the steps below.
                 Dim Web = App.SelectMoss()
                 Dim FromNode = App.SelectMoss(Source)
                 Dim ToNode = App.SelectMoss(Target)
                 ' A folder dragged over the library it already sits in must be refused.
                 Assert.Equal(DragDropEffects.None, App.DragOverNode(App.SelectMoss(Source, Folder), FromNode).Effect)
                 ' The folder's contents land in Target's root, not in a new subfolder. The source
                 ' keeps its copy because this is not a move.
                 App.DropNode(App.SelectMoss(Source, Folder), ToNode)
                 Assert.True(InStore(Target, "x.doc"))
                 Assert.True(InStore(Source, Folder, "x.doc"))

                 App.SelectMoss(Target, "G")
                 ' The move puts y.doc into G and removes the whole Moving folder from the source
                 ' library.
                 App.DropNode(App.SelectMoss(Source, "Moving"), App.SelectMoss(Target, "G"), True)
                 Assert.True(InStore(Target, "G", "y.doc"))
                 Assert.False(Directory.Exists(Path.Combine(AppSession.Site, Source, "Moving")))

                 ' A folder dropped on the web asks whether to make a library. With Yes, a library
                 ' named after the folder receives x.doc.
                 AnswerMessage("Create a new document library from dropped folder?", "Yes")
                 App.DropNode(App.SelectMoss(Source, Folder), Web)
                 Assert.True(InStore(Folder, "x.doc"))

                 ' A library dropped on a folder brings its own subfolders along, so y.doc ends up
                 ' at Source\Folder\G\y.doc.
                 App.DropNode(App.SelectMoss(Target), App.SelectMoss(Source, Folder))
                 Assert.True(InStore(Source, Folder, "G", "y.doc"))

                 ' A library dropped on the subweb is recreated there under the same name, with
                 ' the x.doc copied into Target earlier.
                 App.DropNode(App.SelectMoss(Target), App.SelectMoss("web" & Folder))
                 Assert.True(InStore("web" & Folder, Target, "x.doc"))

                 ' A folder removed since the tree was read copies nothing, and the run ends.
                 Directory.Delete(Path.Combine(AppSession.Site, Source, "Stale"), True)
                 ' StatusLog is cleared so the check below sees only this drop's status messages.
                 StatusLog = Nothing
                 App.DropNode(App.SelectMoss(Source, "Stale"), App.SelectMoss(Target))
                 ' A completion line with zero files processed is still logged for the failed run.
                 Assert.Contains("Completed - Files Processed: 0", StatusLog)
                 App.Close()
             End Sub)
    End Sub
End Class
