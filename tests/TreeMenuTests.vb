Imports System.IO
Imports Microsoft.SharePoint

''' <summary>
''' The SharePoint tree's menu and keys.
''' </summary>
Public Class TreeMenuTests
    Private Shared Function Store() As XDocument
        ' Opening the site writes its XML when no test has opened it yet.
        Dim Opened As New SPSite("http://localhost")
        ' The file is loaded again on each call, so every assertion sees the latest writes to the
        ' store.
        Return XDocument.Load(AppSession.Site & ".xml")
    End Function

    <Fact>
    Public Sub CreatesLibrariesAndFoldersAndRenamesWebsLibrariesAndFolders()
        OnUi(Sub()
                 Dim App As New AppSession
                 ' A six-character tag keeps these names apart from those of other tests that
                 ' share the same store.
                 Dim Tag As String = Guid.NewGuid.ToString("N").Substring(0, 6)
                 Dim Doc As XDocument = Store()
                 ' A sub web is written straight into the store's XML. The Connect that follows
                 ' makes the tree read it.
                 Doc.Root.Element("Web").Add(New XElement("Web", New XAttribute("Name", "sub" & Tag), New XAttribute("Title", "Sub")))
                 Doc.Save(AppSession.Site & ".xml")
                 App.Connect()
                 Dim Web = App.SelectMoss()
                 AppSession.OpenMenu(App.Form.ContextMenuStripExMossTree)
                 ' With the web node selected, Folder is disabled and New Folder is enabled.
                 Assert.False(App.Form.FolderToolStripMenuItem.Enabled)
                 Assert.True(App.Form.NewFolderToolStripMenuItem.Enabled)
                 ' Children reads the web node's children again on each call, so each check sees
                 ' the tree as it is after the previous menu action.
                 Dim Children = Function() Web.Nodes.Cast(Of Syncfusion.Windows.Forms.Tools.TreeNodeAdv).Select(Function(n) n.Text).ToArray
                 AnswerInput("Docs" & Tag)
                 App.Form.DocumentLibraryToolStripMenuItem.PerformClick()
                 Assert.Contains("Docs" & Tag, Children())
                 ' After each new library is added, the tree must still list the sub web.
                 Assert.Contains("sub" & Tag, Children())
                 AnswerInput("Pics" & Tag)
                 App.Form.PhotoLibraryToolStripMenuItem.PerformClick()
                 Assert.Contains("Pics" & Tag, Children())
                 Assert.Contains("sub" & Tag, Children())
                 Dim Root As SPWeb = New SPSite("http://localhost").RootWeb
                 ' A library made through the photo item must come back as a picture library.
                 Assert.IsType(Of SPPictureLibrary)(Root.Lists.Cast(Of SPList).Single(Function(l) l.Title = "Pics" & Tag))

                 Dim Library = App.SelectMoss("Docs" & Tag)
                 AppSession.OpenMenu(App.Form.ContextMenuStripExMossTree)
                 App.Form.FolderToolStripMenuItem.PerformClick()
                 ' The new folder becomes the library node's first child, and editing its label to
                 ' "Made" creates that folder under the library in the store.
                 AppSession.EditLabel(App.Form.TreeViewAdvMOSS, Library.Nodes(0), "Made")
                 Assert.True(Directory.Exists(Path.Combine(AppSession.Site, "Docs" & Tag, "Made")))

                 App.SelectMoss("Docs" & Tag, "Made")
                 App.Form.RenameToolStripMenuItem2.PerformClick()
                 AppSession.EditLabel(App.Form.TreeViewAdvMOSS, App.Form.TreeViewAdvMOSS.SelectedNode, "Renamed")
                 Assert.True(Directory.Exists(Path.Combine(AppSession.Site, "Docs" & Tag, "Renamed")))
                 App.SelectMoss("Docs" & Tag)
                 App.Form.RenameToolStripMenuItem2.PerformClick()
                 ' Renaming a library is checked by its list title, not by a folder on disk.
                 AppSession.EditLabel(App.Form.TreeViewAdvMOSS, App.Form.TreeViewAdvMOSS.SelectedNode, "Papers" & Tag)
                 Assert.Contains("Papers" & Tag, New SPSite("http://localhost").RootWeb.Lists.Cast(Of SPList).Select(Function(l) l.Title))
                 ' The app reconnects before the sub web is selected, so the tree holds a fresh
                 ' node for it.
                 App.Connect()
                 App.SelectMoss("sub" & Tag)
                 App.Form.RenameToolStripMenuItem2.PerformClick()
                 AppSession.EditLabel(App.Form.TreeViewAdvMOSS, App.Form.TreeViewAdvMOSS.SelectedNode, "moved" & Tag)
                 Assert.True(Directory.Exists(Path.Combine(AppSession.Site, "moved" & Tag)))
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub ChecksInAndApprovesAllRecyclesDeletesAndEmptiesTheRecycleBins()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Library As String = AppSession.NewLibrary("Bulk", "ForceCheckout", "True", "EnableModeration", "True")
                 Dim Folder As SPFolder = New SPSite("http://localhost").RootWeb.GetFolder("/" & Library)
                 Folder.Files.Add("/" & Library & "/a.doc", New Byte() {1, 2})
                 Folder.SubFolders.Add("/" & Library & "/Sub").Files.Add("/" & Library & "/Sub/b.doc", New Byte() {3})
                 App.Connect()
                 App.SelectMoss(Library)
                 AppSession.OpenMenu(App.Form.ContextMenuStripExMossTree)
                 App.Form.CheckInAllItemToolStripMenuItem.PerformClick()
                 ' The checked-in file sits in Sub, which shows that Check In All reaches files in
                 ' subfolders.
                 Assert.Equal(SPFile.SPCheckOutStatus.None, AppSession.SharePointItem("/" & Library & "/Sub/b.doc").CheckOutStatus)
                 App.Form.ApproveAllToolStripMenuItem.PerformClick()
                 Assert.Equal(SPModerationStatusType.Approved, AppSession.SharePointItem("/" & Library & "/a.doc").Item.ModerationInformation.Status)

                 Launched()
                 App.Form.OpenInSharePointToolStripMenuItem.PerformClick()
                 Assert.Contains("explorer http://localhost/" & Library, Launched())

                 Folder.SubFolders.Add("/" & Library & "/Late")
                 App.Form.RefreshToolStripMenuItem.PerformClick()
                 ' A folder added behind the app's back shows up under the selected node only
                 ' after Refresh.
                 Assert.Contains("Late", App.Form.TreeViewAdvMOSS.SelectedNode.Nodes.Cast(Of Syncfusion.Windows.Forms.Tools.TreeNodeAdv).Select(Function(n) n.Text))

                 ' The recycle bin's entries are counted first, so the later check can expect
                 ' exactly two more.
                 Dim Binned As Integer = Store().Root.Element("Web").Elements("RecycleBin").Elements.Count
                 App.Form.CheckBoxAdvRecycle.Checked = True
                 App.SelectMoss(Library, "Late")
                 ' Late is deleted from the menu with no confirmation. Sub is deleted with the
                 ' Delete key, which asks first and is answered Yes.
                 App.Form.DeleteToolStripMenuItem.PerformClick()
                 App.SelectMoss(Library, "Sub")
                 AnswerMessage("Delete Folder?", "Yes")
                 ' OnKeyUp is protected, so AppSession.Raise calls it to send the tree a Delete
                 ' key press.
                 AppSession.Raise(App.Form.TreeViewAdvMOSS, "OnKeyUp", New KeyEventArgs(Keys.Delete))
                 Assert.False(Directory.Exists(Path.Combine(AppSession.Site, Library, "Sub")))
                 Assert.Equal(Binned + 2, Store().Root.Element("Web").Element("RecycleBin").Elements.Count)
                 App.SelectMoss()
                 AppSession.OpenMenu(App.Form.ContextMenuStripExMossTree)
                 ' Emptying the root web's bin removes every entry, including both deletions
                 ' above.
                 App.Form.EmptyRecycleBinToolStripMenuItem.PerformClick()
                 Assert.Empty(Store().Root.Element("Web").Element("RecycleBin").Elements)

                 App.SelectMoss(Library)
                 App.Form.DeleteToolStripMenuItem.PerformClick()
                 App.SelectMoss()
                 AppSession.OpenMenu(App.Form.ContextMenuStripExMossTree)
                 ' The library goes to the bin first, and emptying all the site's bins removes it
                 ' along with its folder.
                 App.Form.EmptyAllSiteRecycleBinsToolStripMenuItem.PerformClick()
                 Assert.Empty(Store().Root.Element("Web").Element("RecycleBin").Elements)
                 Assert.False(Directory.Exists(Path.Combine(AppSession.Site, Library)))

                 Dim Gone As String = AppSession.NewLibrary("Gone")
                 App.Connect()
                 ' With recycling off, the deleted library is removed outright and the bin stays
                 ' empty.
                 App.Form.CheckBoxAdvRecycle.Checked = False
                 App.SelectMoss(Gone)
                 App.Form.DeleteToolStripMenuItem.PerformClick()
                 Assert.False(Directory.Exists(Path.Combine(AppSession.Site, Gone)))
                 Assert.Empty(Store().Root.Element("Web").Element("RecycleBin").Elements)
                 ' After each delete, no busy window may stay visible, including after the attempt
                 ' to delete the root web below.
                 Assert.False(Application.OpenForms.OfType(Of ValmeRa.FormBusy).Any(Function(f) f.Visible))
                 App.SelectMoss()
                 App.Form.DeleteToolStripMenuItem.PerformClick()
                 Assert.False(Application.OpenForms.OfType(Of ValmeRa.FormBusy).Any(Function(f) f.Visible))
                 App.Close()
             End Sub)
    End Sub
End Class
