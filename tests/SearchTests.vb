Imports System.IO
Imports Microsoft.SharePoint

Public Class SearchTests
    ''' <summary>
    ''' Each call scans the open forms again and takes the last visible search window, so a window
    ''' opened after an earlier call is still found; if no search window is visible, Last throws.
    ''' </summary>
    Private Shared Function Search() As ValmeRa.SearchForm
        Return Application.OpenForms.OfType(Of ValmeRa.SearchForm).Last(Function(f) f.Visible)
    End Function

    ''' <summary>
    ''' Picks the Contract type, fills the inputs given as internal name and value pairs, searches
    ''' and returns the names found, sorted.
    ''' </summary>
    Private Shared Function Find(ByVal ParamArray Inputs As String()) As String()
        Dim Form = Search()
        Form.ComboBoxAdvContentType.SelectedItem = "Contract"
        For I As Integer = 0 To Inputs.Length - 1 Step 2
            ' Controls are found by their name in Panel1. A name the panel doesn't hold gives
            ' Nothing, and the Text assignment below then throws.
            Dim Input As Control = Form.Panel1.Controls(Inputs(I))
            If TypeOf Input Is ComboBox Then
                CType(Input, ComboBox).SelectedItem = Inputs(I + 1)
            ElseIf TypeOf Input Is CheckBox Then
                ' CBool turns "True" or "False" into a Boolean. Any other text throws
                ' InvalidCastException.
                CType(Input, CheckBox).Checked = CBool(Inputs(I + 1))
            Else
                Input.Text = Inputs(I + 1)
            End If
        Next
        ' The result list is read straight after the click, so the search must fill it before the
        ' click returns.
        Form.ButtonAdvSearch.PerformClick()
        ' The names are sorted so the assertions can compare them with fixed arrays, whatever
        ' order the list shows them in.
        Return Form.ListViewSearchResults.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(n) n).ToArray
    End Function

    <Fact>
    Public Sub SearchesALibraryAFolderAndAWebByOneFieldAndByFour()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Library As String = AppSession.NewContractLibrary()
                 ' The subfolder is made through the object model, so that alpha2.doc can sit one
                 ' level below the library root.
                 Dim Made = New SPSite("http://localhost").RootWeb.GetFolder("/" & Library).SubFolders.Add("/" & Library & "/Sub")
                 ' Three files are Red: alpha1 and alpha2 are Reviewed True and alpha3 is False.
                 ' beta is Blue, so no Red search finds it.
                 AppSession.AddContract("/" & Library & "/alpha1.doc", "Title", "alpha report", "Colour", "Red", "Reviewed", "True")
                 AppSession.AddContract("/" & Library & "/beta.doc", "Title", "beta", "Colour", "Blue")
                 AppSession.AddContract("/" & Library & "/Sub/alpha2.doc", "Title", "alpha two", "Colour", "Red", "Reviewed", "True")
                 AppSession.AddContract("/" & Library & "/alpha3.doc", "Title", "alpha three", "Colour", "Red", "Reviewed", "False")
                 App.Connect()
                 App.SelectMoss(Library)
                 App.ClickMenu("File", "Search")
                 ' The recursive box is in the state the window opened with, and the search also
                 ' finds alpha2.doc inside Sub.
                 Assert.Equal({"alpha1.doc", "alpha2.doc", "alpha3.doc"}, Find("Colour", "Red"))
                 Search().CheckBoxAdvRecursive.Checked = False
                 ' Turning recursion off leaves out alpha2.doc, because it sits in Sub.
                 Assert.Equal({"alpha1.doc", "alpha3.doc"}, Find("Colour", "Red"))
                 Search().CheckBoxAdvRecursive.Checked = True
                 ' The name and Title both contain "alpha" for all three alpha files, and Colour
                 ' Red keeps all three. Reviewed True then drops alpha3, which leaves alpha1 and
                 ' alpha2.
                 Assert.Equal({"alpha1.doc", "alpha2.doc"}, Find("FileLeafRef", "alpha", "Title", "alpha", "Colour", "Red", "Reviewed", "True"))
                 ' Once the Sub folder is selected, the search covers only that folder.
                 App.SelectMoss(Library, "Sub")
                 Assert.Equal({"alpha2.doc"}, Find("Colour", "Red"))
                 ' An open properties window, which takes no web, leaves the search following.
                 App.Form.PropertiesToolStripMenuItem.PerformClick()
                 ' Calling SelectMoss with no arguments selects the web node, and the label shows
                 ' that the search window followed it there.
                 App.SelectMoss()
                 Assert.StartsWith("Web:", Search().AutoLabelSelectedObjects.Text)
                 ' At web level, the Title and Colour search reaches the library root and its
                 ' subfolder, so it finds all three Red files.
                 Assert.Equal({"alpha1.doc", "alpha2.doc", "alpha3.doc"}, Find("Title", "alpha", "Colour", "Red"))
                 ' Both windows opened in this test are closed here, so no visible search or
                 ' properties window is left for a later Last lookup.
                 Search().Close()
                 Application.OpenForms.OfType(Of ValmeRa.PropertiesForm).Last(Function(f) f.Visible).Close()
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub SearchResultsCanBeOpenedChangedExtractedDeletedDraggedAndShownInProperties()
        OnUi(Sub()
                 Dim App As New AppSession
                 ' The library forces checkout and has versioning and moderation turned on, so
                 ' Versions, Check In and Approve all have something to work on below.
                 Dim Library As String = AppSession.NewContractLibrary("EnableVersioning", "True", "EnableModeration", "True", "ForceCheckout", "True")
                 AppSession.AddContract("/" & Library & "/a.doc", "Colour", "Red")
                 Dim Versioned As SPFile = AppSession.SharePointItem("/" & Library & "/a.doc")
                 Versioned.CheckIn("")
                 Versioned.CheckOut()
                 Versioned.SaveBinary(New Byte() {9})
                 Versioned.CheckIn("")
                 Versioned.CheckOut()
                 ' Each zip holds one document named after the zip, such as "z-inside.doc", so
                 ' each extraction can be checked on its own.
                 For Each Name As String In {"z", "y", "x"}
                     AppSession.AddContract("/" & Library & "/" & Name & ".zip", "Colour", "Red")
                     AppSession.SharePointItem("/" & Library & "/" & Name & ".zip").SaveBinary(FileMenuTests.Zip(Name & "-inside.doc"))
                 Next
                 App.SelectLocal(App.Local)
                 App.Connect()
                 App.SelectMoss(Library)
                 App.ClickMenu("File", "Search")
                 ' The returned names are not used here. The call only fills the result list for
                 ' the steps that follow.
                 Find("Colour", "Red")
                 Dim Form = Search()
                 Dim Results As ListView = Form.ListViewSearchResults
                 ' Pick selects exactly the row with the given name and clears every other row. It
                 ' then opens the results context menu with that selection in place.
                 Dim Pick = Sub(Name As String)
                                For Each Row As ListViewItem In Results.Items
                                    Row.Selected = Row.Text = Name
                                Next
                                AppSession.OpenMenu(Form.ContextMenuStripExMOSSFiles)
                            End Sub

                 ' Launched is called here to clear any launch records left by earlier steps.
                 Launched()
                 Pick("a.doc")
                 Form.OpenToolStripMenuItem.PerformClick()
                 Assert.Contains("explorer http://localhost//" & Library & "/a.doc", Launched())
                 ' The first item in the Versions submenu opens an address under _vti_history,
                 ' which is where the earlier version of a.doc lives.
                 Form.VersionsToolStripMenuItem.DropDownItems(0).PerformClick()
                 Assert.Contains("_vti_history/", Launched())
                 Form.CheckinToolStripMenuItem.PerformClick()
                 Assert.Equal(SPFile.SPCheckOutStatus.None, AppSession.SharePointItem("/" & Library & "/a.doc").CheckOutStatus)
                 Form.ApproveToolStripMenuItem.PerformClick()
                 Assert.Equal(SPModerationStatusType.Approved, AppSession.SharePointItem("/" & Library & "/a.doc").Item.ModerationInformation.Status)

                 Form.PropertiesToolStripMenuItem1.PerformClick()
                 Dim Props = Application.OpenForms.OfType(Of ValmeRa.PropertiesForm).Last(Function(f) f.Visible)
                 Assert.Equal("Contract", Props.ComboBoxAdvContentType.SelectedItem)
                 Assert.Equal("Red", CType(Props.Panel1.Controls("Colour"), ComboBox).SelectedItem)
                 Props.Close()

                 ' SelectedItems changes whenever the selection changes, so it is copied into an
                 ' ArrayList. That lets the same a.doc payload be dropped twice.
                 Dim Dragged As New ArrayList(Results.SelectedItems)
                 AppSession.Drop(App.Form.ListViewFiles, New DataObject(Dragged))
                 Assert.True(File.Exists(Path.Combine(App.Local, "a.doc")))
                 Dim Other As String = AppSession.NewLibrary("Other")
                 ' The app reconnects so the tree lists the new Other library before it is
                 ' selected as the drop target.
                 App.Connect()
                 App.SelectMoss(Other)
                 AppSession.Drop(App.Form.TreeViewAdvMOSS, New DataObject(Dragged))
                 Assert.True(AppSession.SharePointItem("/" & Other & "/a.doc").Exists)

                 ' The answer is queued before the click, because Rename opens a modal input box
                 ' that the timer must fill with "b.doc". The row still selected is a.doc.
                 AnswerInput("b.doc")
                 Form.RenameToolStripMenuItem.PerformClick()
                 Assert.True(AppSession.SharePointItem("/" & Library & "/b.doc").Exists)
                 Pick("z.zip")
                 Form.ExtractToolStripMenuItem.PerformClick()
                 ' Extract does not finish within the click, so the test polls for the extracted
                 ' file for up to 30 seconds.
                 Assert.True(WaitFor(Function() AppSession.SharePointItem("/" & Library & "/z-inside.doc").Exists))
                 ' A later Extract in the same window, of two zips at once, extracts both.
                 For Each Row As ListViewItem In Results.Items
                     ' Both zips are selected together, which checks that a second Extract in the
                     ' same window handles every selected row.
                     Row.Selected = Row.Text = "y.zip" Or Row.Text = "x.zip"
                 Next
                 Form.ExtractToolStripMenuItem.PerformClick()
                 Assert.True(WaitFor(Function() AppSession.SharePointItem("/" & Library & "/y-inside.doc").Exists And AppSession.SharePointItem("/" & Library & "/x-inside.doc").Exists))
                 Pick("z.zip")
                 Form.DeleteToolStripMenuItem1.PerformClick()
                 Assert.False(AppSession.SharePointItem("/" & Library & "/z.zip").Exists)
                 Form.Close()
                 App.Close()
             End Sub)
    End Sub
End Class
