Imports System.IO

''' <summary>
''' Character mappings, profiles and recent items, logs, About and Help.
''' </summary>
Public Class ToolsTests
    <Fact>
    Public Sub AnEditedMappingIsStoredAndNamesAreMappedWithItOnCopy()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Library As String = AppSession.NewLibrary("Map")
                 Dim Source As String = Path.Combine(App.Local, "Map")
                 Directory.CreateDirectory(Source)
                 File.WriteAllText(Path.Combine(Source, "x#y.doc"), "x")
                 ' The mapping window is modal, so its answer is queued before the button is
                 ' clicked. The text box holding "#" is found first. Substring(11) then strips the
                 ' "TextBoxChar" prefix, so "TextBoxChar3" gives "3", and the "-" goes into
                 ' "TextBoxMapChar3".
                 Answer(Function(f) TypeOf f Is ValmeRa.MappingForm,
                        Sub(f)
                            Dim Hash As Control = f.Controls.Cast(Of Control).First(Function(c) c.Name.StartsWith("TextBoxChar") AndAlso c.Text = "#")
                            f.Controls("TextBoxMapChar" & Hash.Name.Substring(11)).Text = "-"
                            Click(f, "Close")
                        End Sub)
                 App.Form.ButtonAdvMappings.PerformClick()
                 ' The mapping is stored as a Hashtable under BadCharMappings, keyed by the
                 ' character it replaces.
                 Assert.Equal("-", CType(SharedModule.GetConfigSetting("BadCharMappings"), Hashtable)("#"))
                 App.SelectLocal(Source)
                 App.Connect()
                 App.SelectMoss(Library)
                 App.StartCopy()
                 ' With the mapping in place, the local file "x#y.doc" reaches the library as
                 ' "x-y.doc".
                 Assert.True(AppSession.SharePointItem("/" & Library & "/x-y.doc").Exists)
                 Dim Shown As String = Nothing
                 ' The stored mapping is read back through the window and then cleared, so later
                 ' tests don't start with "#" mapped to "-". It is cleared only after the window
                 ' has shown "-".
                 Answer(Function(f) TypeOf f Is ValmeRa.MappingForm,
                        Sub(f)
                            Dim Hash As Control = f.Controls.Cast(Of Control).First(Function(c) c.Name.StartsWith("TextBoxChar") AndAlso c.Text = "#")
                            Shown = f.Controls("TextBoxMapChar" & Hash.Name.Substring(11)).Text
                            SharedModule.SetConfigSetting("BadCharMappings", Nothing)
                            Click(f, "Close")
                        End Sub)
                 App.Form.ButtonAdvMappings.PerformClick()
                 Assert.Equal("-", Shown)
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub AProfileIsSavedListedLoadedAndDeletedAndARecentItemReappliesARun()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Library As String = AppSession.NewLibrary("Profile")
                 App.SelectLocal(App.Local)
                 App.Connect()
                 App.SelectMoss(Library)
                 App.Form.CheckBoxAdvSubFolders.Checked = True
                 AnswerInput("Nightly")
                 App.ClickMenu("File", "Save As Profile")
                 App.Form.CheckBoxAdvSubFolders.Checked = False
                 ' With the box cleared and no tree node selected, an overwrite would save a
                 ' different profile. Answering No must leave the first one as it was.
                 App.Form.TreeViewAdvMOSS.SelectedNode = Nothing
                 ' Saving again under the same name, with no SharePoint node selected, and
                 ' answering No keeps the one profile.
                 AnswerInput("Nightly")
                 ' Both answers are queued before the menu click. The timer answers each window as
                 ' it appears, matching input boxes and message boxes separately.
                 AnswerMessage("Profile exists - overwrite?", "No")
                 App.ClickMenu("File", "Save As Profile")
                 Assert.Single(Directory.GetFiles(SharedModule.ProfileDir))
                 Dim Listed As String = Nothing
                 Answer(Function(f) TypeOf f Is ValmeRa.ProfilesForm,
                        Sub(f)
                            Dim Profiles = CType(f, ValmeRa.ProfilesForm).ListView1
                            ' The first row's name, local path and SharePoint path are joined with
                            ' spaces, such as "Nightly <local> /<library>".
                            Listed = Profiles.Items(0).Text & " " & Profiles.Items(0).SubItems(1).Text & " " & Profiles.Items(0).SubItems(2).Text
                            Profiles.Items(0).Selected = True
                            Click(f, "Load Profile")
                        End Sub)
                 App.ClickMenu("File", "Profiles")
                 Assert.Equal("Nightly " & App.Local & " /" & Library, Listed)
                 Assert.True(App.Form.CheckBoxAdvSubFolders.Checked)
                 ' Loading the profile reselects the library node that was selected at the first
                 ' save.
                 Assert.Equal("/" & Library, App.Form.TreeViewAdvMOSS.SelectedNode.Tag.ServerRelativeUrl)

                 Answer(Function(f) TypeOf f Is ValmeRa.ProfilesForm,
                        Sub(f)
                            CType(f, ValmeRa.ProfilesForm).ListView1.Items(0).Selected = True
                            Click(f, "Delete Selected Profiles")
                            ' The row count is read after the delete, and before the form is
                            ' closed by code.
                            Listed = CType(f, ValmeRa.ProfilesForm).ListView1.Items.Count.ToString
                            f.Close()
                        End Sub)
                 App.ClickMenu("File", "Profiles")
                 Assert.Equal("0", Listed)
                 Assert.Empty(Directory.GetFiles(SharedModule.ProfileDir))

                 App.SelectMoss(Library)
                 App.Form.CheckBoxAdvSubFolders.Checked = True
                 App.StartCopy()
                 App.Form.CheckBoxAdvSubFolders.Checked = False
                 App.ClickMenu("File", "Recent", App.Local & " to /" & Library)
                 ' The Recent entry restores the Sub folders setting that was on when the run was
                 ' made, because it was turned off just before.
                 Assert.True(App.Form.CheckBoxAdvSubFolders.Checked)

                 ' A run whose library is gone says so.
                 Dim Store As XDocument = XDocument.Load(AppSession.Site & ".xml")
                 ' The library is removed from the store's XML and its folder is deleted, so the
                 ' reconnected site no longer has it.
                 Store.Descendants("List").First(Function(l) CStr(l.Attribute("Title")) = Library).Remove()
                 Store.Save(AppSession.Site & ".xml")
                 Directory.Delete(Path.Combine(AppSession.Site, Library), True)
                 App.Connect()
                 Dim Answered As Integer = MessagesAnswered
                 AnswerMessage("SharePoint folder not found: /" & Library, "OK")
                 App.ClickMenu("File", "Recent", App.Local & " to /" & Library)
                 ' Comparing against the count taken before shows that exactly one message box,
                 ' the not-found one, was answered.
                 Assert.Equal(Answered + 1, MessagesAnswered)
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub TheLogViewerShowsTheProgramsLogFiles()
        OnUi(Sub()
                 Dim App As New AppSession
                 ' A new GUID makes the marker unique, so only the entry written in this test can
                 ' match.
                 Dim Marker As String = "marker " & Guid.NewGuid.ToString
                 SharedModule.WriteToLogEntry(Marker, SharedModule.WarningLevel.Log, "")
                 Dim Shown As String = Nothing
                 Answer(Function(f) TypeOf f Is ValmeRa.LoggingForm,
                        Sub(f)
                            Dim Viewer = CType(f, ValmeRa.LoggingForm)
                            Shown = String.Join(vbLf, Viewer.ListBoxLines.Items.Cast(Of String))
                            f.Close()
                        End Sub)
                 App.ClickMenu("File", "Logs")
                 Assert.Contains(Marker, Shown)
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub AboutOpensItsLinkAndBuyNowInTheBrowserAndHelpOpensTheHelpPage()
        OnUi(Sub()
                 Dim App As New AppSession
                 Launched()
                 Dim Closed As Boolean = False
                 Answer(Function(f) TypeOf f Is ValmeRa.AboutDemoForm,
                        Sub(f)
                            Dim About = CType(f, ValmeRa.AboutDemoForm)
                            ' OnLinkClicked is protected, so it is called through reflection with
                            ' the first link. This raises the same event a real click on the link
                            ' would.
                            About.LinkLabel1.GetType.GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(About.LinkLabel1, {New LinkLabelLinkClickedEventArgs(About.LinkLabel1.Links(0))})
                            Click(f, "Buy Now")
                            Click(f, "OK")
                            ' OK should hide the About window, and the flag records whether it
                            ' did.
                            Closed = Not f.Visible
                        End Sub)
                 App.ClickMenu("Help", "About")
                 Assert.True(Closed)
                 ' One Launched call collects both browser launches, from the link and from Buy
                 ' Now.
                 Dim Browsed As String = Launched()
                 Assert.Contains("IExplore http://www.filemigrate.example/", Browsed)
                 Assert.Contains("IExplore https://www.paypal.com/", Browsed)
                 App.ClickMenu("Help", "Help")
                 Assert.Contains("explorer http://www.vendor.example/sharepointlivefile", Launched())
                 App.Close()
             End Sub)
    End Sub
End Class
