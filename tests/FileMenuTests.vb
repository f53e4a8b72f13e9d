Imports System.IO
Imports Microsoft.SharePoint

''' <summary>
''' The SharePoint file list's menu and keys.
''' </summary>
Public Class FileMenuTests
    ''' <summary>
    ''' Builds a zip in memory with one entry per name, each holding the two bytes 65 and 66. Names
    ''' with a slash, such as "in/one.doc", become entries inside a folder.
    ''' </summary>
    Friend Shared Function Zip(ByVal ParamArray Names As String()) As Byte()
        Dim Buffer As New MemoryStream
        Using Writer As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(Buffer)
            For Each Name As String In Names
                Writer.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(Name))
                Writer.Write(New Byte() {65, 66}, 0, 2)
            Next
        End Using
        ' The buffer is read after the Using block, once the writer has finished the archive.
        ' MemoryStream.ToArray still works after the stream is closed.
        Return Buffer.ToArray
    End Function

    ''' <summary>
    ''' Sets Selected on every row, true only where the text equals Name, so any earlier selection
    ''' is cleared.
    ''' </summary>
    Private Shared Sub SelectOnly(ByVal List As ListView, ByVal Name As String)
        For Each Item As ListViewItem In List.Items
            Item.Selected = Item.Text = Name
        Next
    End Sub

    <Fact>
    Public Sub TheListKeepsTheKeyboardFocusAcrossTheBusyWindow()
        OnUi(Sub()
                 Dim App As New AppSession
                 App.Form.ListViewMOSS.Focus()
                 Assert.True(WaitFor(Function() App.Form.ListViewMOSS.Focused, 5))
                 ' The busy state is turned on and back off. Focus must come back to the
                 ' SharePoint list afterwards.
                 App.Form.ToggleBusy()
                 App.Form.ToggleBusy()
                 Assert.True(WaitFor(Function() App.Form.ListViewMOSS.Focused, 5))
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub OpensAVersionChecksInApprovesRenamesExtractsAndDeletes()
        OnUi(Sub()
                 Dim App As New AppSession
                 ' Versioning and moderation are turned on so the file menu can offer Versions and
                 ' Approve.
                 Dim Library As String = AppSession.NewLibrary("Files", "EnableVersioning", "True", "EnableModeration", "True")
                 Dim Folder As SPFolder = New SPSite("http://localhost").RootWeb.GetFolder("/" & Library)
                 Folder.Files.Add("/" & Library & "/a.doc", New Byte() {1})
                 ' Adding a.doc again with overwrite True makes a second version, so Versions has
                 ' an earlier entry to open.
                 Folder.Files.Add("/" & Library & "/a.doc", New Byte() {1, 2}, True)
                 ' c.doc is left checked out so Check In is enabled for it.
                 Folder.Files.Add("/" & Library & "/c.doc", New Byte() {3}).CheckOut()
                 ' The archive has one entry inside a folder and one at the top, so Extract must
                 ' keep the folder.
                 Folder.Files.Add("/" & Library & "/z.zip", Zip("in/one.doc", "two.doc"))
                 App.Connect()
                 App.SelectMoss(Library)
                 Dim Files As ListView = App.Form.ListViewMOSS
                 Launched()
                 SelectOnly(Files, "a.doc")
                 App.Form.OpenToolStripMenuItem.PerformClick()
                 ' Open hands the file's address to explorer.
                 Assert.Contains("explorer http://localhost//" & Library & "/a.doc", Launched())
                 AppSession.OpenMenu(App.Form.ContextMenuStripExMOSSFiles)
                 Assert.True(App.Form.ApproveToolStripMenuItem.Enabled, "approve")
                 ' The first Versions entry opens an address under _vti_history for a.doc.
                 App.Form.VersionsToolStripMenuItem.DropDownItems(0).PerformClick()
                 Assert.Contains("_vti_history/512/" & Library & "/a.doc", Launched())
                 App.Form.ApproveToolStripMenuItem.PerformClick()
                 Assert.Equal(SPModerationStatusType.Approved, AppSession.SharePointItem("/" & Library & "/a.doc").Item.ModerationInformation.Status)

                 SelectOnly(Files, "c.doc")
                 AppSession.OpenMenu(App.Form.ContextMenuStripExMOSSFiles)
                 Assert.True(App.Form.CheckinToolStripMenuItem.Enabled, "checkin")
                 App.Form.CheckinToolStripMenuItem.PerformClick()
                 Assert.Equal(SPFile.SPCheckOutStatus.None, AppSession.SharePointItem("/" & Library & "/c.doc").CheckOutStatus)
                 ' c.doc is still the only selected row, so the queued answer renames it to d.doc.
                 AnswerInput("d.doc")
                 App.Form.RenameToolStripMenuItem.PerformClick()
                 Assert.True(AppSession.SharePointItem("/" & Library & "/d.doc").Exists, "d")

                 SelectOnly(Files, "z.zip")
                 AppSession.OpenMenu(App.Form.ContextMenuStripExMOSSFiles)
                 App.Form.ExtractToolStripMenuItem.PerformClick()
                 ' Extract keeps the entry's folder: in/one.doc becomes a subfolder in plus its
                 ' file.
                 Assert.True(AppSession.SharePointItem("/" & Library & "/in/one.doc").Exists, "one")
                 Assert.True(AppSession.SharePointItem("/" & Library & "/two.doc").Exists)
                 ' Several zips with a top-level folder each: every folder lands in the library.
                 Folder.Files.Add("/" & Library & "/x.zip", Zip("x.doc"))
                 Folder.Files.Add("/" & Library & "/y.zip", Zip("y.doc"))
                 App.SelectMoss(Library)
                 For Each Item As ListViewItem In Files.Items
                     ' Only the two new archives are selected, so one Extract handles several
                     ' zips.
                     Item.Selected = Item.Text = "x.zip" Or Item.Text = "y.zip"
                 Next
                 App.Form.CheckBoxAdvCreateTopFolder.Checked = True
                 App.Form.ExtractToolStripMenuItem.PerformClick()
                 ' With Create Top Folder on, each archive goes into a folder named after it
                 ' without the extension, so x.zip gives x/x.doc.
                 Assert.True(AppSession.SharePointItem("/" & Library & "/x/x.doc").Exists, "x")
                 Assert.True(AppSession.SharePointItem("/" & Library & "/y/y.doc").Exists, "y")

                 App.SelectMoss(Library)
                 SelectOnly(Files, "two.doc")
                 AppSession.OpenMenu(App.Form.ContextMenuStripExMOSSFiles)
                 App.Form.DeleteToolStripMenuItem1.PerformClick()
                 Assert.False(AppSession.SharePointItem("/" & Library & "/two.doc").Exists)
                 App.SelectMoss(Library)
                 ' Ctrl+A arrives through OnKeyUp, and every row must be selected afterwards.
                 AppSession.Raise(Files, "OnKeyUp", New KeyEventArgs(Keys.A Or Keys.Control))
                 Assert.Equal(Files.Items.Count, Files.SelectedItems.Count)
                 AppSession.Raise(Files, "OnKeyUp", New KeyEventArgs(Keys.Delete))
                 Assert.Equal(0, Files.Items.Count)
                 ' GetFiles looks only at the library's top level, so folders left by Extract do
                 ' not count here.
                 Assert.Empty(Directory.GetFiles(Path.Combine(AppSession.Site, Library)))
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub WithoutApprovalTheMenuStillOffersRenameCheckInAndVersionsAndTheViewSwitches()
        OnUi(Sub()
                 Dim App As New AppSession
                 ' Versioning is on but moderation is not, so Approve must be disabled while the
                 ' other entries stay available.
                 Dim Library As String = AppSession.NewLibrary("Plain", "EnableVersioning", "True")
                 Dim Folder As SPFolder = New SPSite("http://localhost").RootWeb.GetFolder("/" & Library)
                 Folder.Files.Add("/" & Library & "/a.doc", New Byte() {1}).CheckOut()
                 App.Connect()
                 App.SelectMoss(Library)
                 SelectOnly(App.Form.ListViewMOSS, "a.doc")
                 AppSession.OpenMenu(App.Form.ContextMenuStripExMOSSFiles)
                 Assert.False(App.Form.ApproveToolStripMenuItem.Enabled)
                 Assert.True(App.Form.CheckinToolStripMenuItem.Enabled, "checkin")
                 Assert.True(App.Form.RenameToolStripMenuItem.Enabled)
                 Assert.True(App.Form.VersionsToolStripMenuItem.Enabled)
                 ' The two view entries switch the SharePoint list between large icons and
                 ' details.
                 App.Form.IconViewToolStripMenuItem.PerformClick()
                 Assert.Equal(View.LargeIcon, App.Form.ListViewMOSS.View)
                 App.Form.DetailViewToolStripMenuItem.PerformClick()
                 Assert.Equal(View.Details, App.Form.ListViewMOSS.View)
                 App.Close()
             End Sub)
    End Sub
End Class
