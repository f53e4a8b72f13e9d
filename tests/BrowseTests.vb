Imports System.IO
Imports Microsoft.SharePoint

''' <summary>
''' Checks how the main window browses both sides. Connecting to the site fills the SharePoint tree,
''' and selecting a folder on either tree lists its files with their icons. Add Path and Refresh
''' change the local tree. Each test opens its own session on the UI thread and hides the window at
''' the end.
''' </summary>
Public Class BrowseTests
    <Fact>
    Public Sub RefreshOrADoubleClickFillsTheTreeWithWebsAndLibrariesAndAWrongAddressLeavesItEmpty()
        OnUi(Sub()
                 Dim App As New AppSession
                 ' An address with no site behind it must leave the SharePoint tree with no nodes
                 ' at all.
                 App.Connect("http://nosuchsite")
                 Assert.Equal(0, App.Form.TreeViewAdvMOSS.Nodes.Count)
                 App.Form.TextBoxMOSSServer.Text = "http://localhost"
                 ' Double-clicking the address box is the second way to connect. It is raised
                 ' through the box's protected handler because no real mouse click takes place.
                 AppSession.Raise(App.Form.TextBoxMOSSServer, "OnDoubleClick", EventArgs.Empty)
                 Dim Root = App.Form.TreeViewAdvMOSS.Nodes(0)
                 Assert.Equal("http://localhost", Root.Text)
                 ' The root node carries the web object itself in its Tag, which later steps read
                 ' to reach the site.
                 Assert.IsAssignableFrom(Of SPWeb)(Root.Tag)
                 Assert.Contains("Shared Documents", Root.Nodes.Cast(Of Syncfusion.Windows.Forms.Tools.TreeNodeAdv).Select(Function(n) n.Text))
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub FoldersAndLibrariesListTheirFilesWithVersionsAndIcons()
        OnUi(Sub()
                 Dim App As New AppSession
                 File.WriteAllText(Path.Combine(App.Local, "a.txt"), "local")
                 App.SelectLocal(App.Local)
                 Assert.Equal({"a.txt"}, App.Form.ListViewFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                 Assert.True(App.Form.ListViewFiles.LargeImageList.Images.ContainsKey(".txt"))

                 Directory.CreateDirectory(App.SharePointFile("Shared Documents", "Browse"))
                 File.WriteAllText(App.SharePointFile("Shared Documents", "Browse", "b.doc"), "sp")
                 App.Connect()
                 App.SelectMoss("Shared Documents", "Browse")
                 Dim Row As ListViewItem = App.Form.ListViewMOSS.Items.Cast(Of ListViewItem).Single
                 Assert.Equal("b.doc", Row.Text)
                 ' Sub-item five holds the version and sub-item six a count. A file written
                 ' straight into the site's folder shows version 1.0 and 0.
                 Assert.Equal("1.0", Row.SubItems(5).Text)
                 Assert.Equal("0", Row.SubItems(6).Text)
                 Assert.True(App.Form.ListViewMOSS.LargeImageList.Images.ContainsKey(".doc"))
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub AddPathPutsAnExistingFolderOnTheTreeAndRefreshStartsAgainFromTheDrives()
        OnUi(Sub()
                 Dim App As New AppSession
                 AnswerInput(App.Local)
                 App.Form.AddUNCToolStripMenuItem.PerformClick()
                 Assert.Contains(App.Local, App.Form.TreeViewAdvFiles.Nodes.Cast(Of Syncfusion.Windows.Forms.Tools.TreeNodeAdv).Select(Function(n) CStr(n.Tag)))
                 ' A path that does not exist adds nothing, so the node count stays at the two it
                 ' had after the first Add Path.
                 AnswerInput(Path.Combine(App.Local, "missing"))
                 App.Form.AddUNCToolStripMenuItem.PerformClick()
                 Assert.Equal(2, App.Form.TreeViewAdvFiles.Nodes.Count)
                 ' Refresh drops every added path and rebuilds the tree from its single drive
                 ' root.
                 App.Form.MenuRefresh.PerformClick()
                 Assert.Equal({"My Computer"}, App.Form.TreeViewAdvFiles.Nodes.Cast(Of Syncfusion.Windows.Forms.Tools.TreeNodeAdv).Select(Function(n) n.Text))
                 App.Close()
             End Sub)
    End Sub
End Class
