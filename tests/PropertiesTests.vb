Imports System.IO
Imports Microsoft.SharePoint

Public Class PropertiesTests
    ''' <summary>
    ''' Picks the last visible PropertiesForm among the open forms. Last throws if no visible one is
    ''' found.
    ''' </summary>
    Private Shared Function Properties() As ValmeRa.PropertiesForm
        Return Application.OpenForms.OfType(Of ValmeRa.PropertiesForm).Last(Function(f) f.Visible)
    End Function

    ''' <summary>
    ''' Unlocks the row of the field InternalName and returns its editor.
    ''' </summary>
    Private Shared Function Unlock(ByVal Form As ValmeRa.PropertiesForm, ByVal InternalName As String) As Control
        ' The lock for a field is the CheckBoxAdv whose Tag is the SPField with that internal
        ' name. First throws if the field has no lock.
        Dim Lock = Form.Panel1.Controls.OfType(Of Syncfusion.Windows.Forms.Tools.CheckBoxAdv).First(Function(c) TypeOf c.Tag Is SPField AndAlso CType(c.Tag, SPField).InternalName = InternalName)
        Lock.Checked = True
        ' The editor is found by control name, which equals the field's internal name. The
        ' assertion shows that checking the lock enabled it.
        Dim Editor As Control = Form.Panel1.Controls(InternalName)
        Assert.True(Editor.Enabled)
        Return Editor
    End Function

    Private Shared Sub Apply(ByVal Form As ValmeRa.PropertiesForm)
        Click(Form.Panel1, "Apply")
    End Sub

    <Fact>
    Public Sub OneFileShowsItsFieldsWithTheirChoicesAndApplyChangesFieldsAndContentType()
        OnUi(Sub()
                 Dim App As New AppSession
                 ' The library offers a Contract content type; the fields below are shown once it
                 ' is chosen.
                 Dim Library As String = AppSession.NewContractLibrary()
                 Dim Added = New SPSite("http://localhost").RootWeb.GetFolder("/" & Library).Files.Add("/" & Library & "/a.doc", New Byte() {1})
                 App.Connect()
                 App.SelectMoss(Library)
                 App.Form.ListViewMOSS.Items(0).Selected = True
                 App.Form.PropertiesToolStripMenuItem1.PerformClick()
                 Dim Form = Properties()
                 ' A newly added file starts with the Document content type.
                 Assert.Equal("Document", Form.ComboBoxAdvContentType.SelectedItem)
                 Form.ComboBoxAdvContentType.SelectedItem = "Contract"
                 Dim Colour = CType(Unlock(Form, "Colour"), ComboBox)
                 Assert.Equal({"Red", "Blue"}, Colour.Items.Cast(Of String))
                 ' Owner and Customer are only read here, without unlocking. Owner must offer the
                 ' current user and Customer exactly one choice.
                 Assert.Contains(Environment.UserName, CType(Form.Panel1.Controls("Owner"), ComboBox).Items.Cast(Of String))
                 Assert.Equal({"Acme"}, CType(Form.Panel1.Controls("Customer"), CheckedListBox).Items.Cast(Of String))
                 Colour.SelectedItem = "Blue"
                 Dim Tags = CType(Unlock(Form, "Tags"), CheckedListBox)
                 ' Ticking the first two Tags entries stores both in one value. The checks only
                 ' need Legal and Sales to appear in it.
                 Tags.SetItemChecked(0, True)
                 Tags.SetItemChecked(1, True)
                 Unlock(Form, "Title").Text = "New title"
                 ' One Apply writes the content type and all the unlocked fields together.
                 Apply(Form)
                 Dim Item As SPListItem = AppSession.SharePointItem("/" & Library & "/a.doc").Item
                 Assert.Equal("Contract", Item.ContentType.Name)
                 Assert.Equal("Blue", Item("Colour"))
                 Assert.Equal("New title", Item("Title"))
                 Assert.Contains("Legal", CStr(Item("Tags")))
                 Assert.Contains("Sales", CStr(Item("Tags")))

                 ' A choice that is only part of the stored one is not ticked.
                 AppSession.AddContract("/" & Library & "/b.doc", "Tags", ";#Sales Leads;#")
                 ' The form left open follows the new list selection, so its Tags box now shows
                 ' b.doc's value.
                 App.SelectMoss(Library)
                 For Each Row As ListViewItem In App.Form.ListViewMOSS.Items
                     Row.Selected = Row.Text = "b.doc"
                 Next
                 Assert.Equal({"Sales Leads"}, CType(Form.Panel1.Controls("Tags"), CheckedListBox).CheckedItems.Cast(Of String))
                 Form.Close()
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub SeveralFilesAFolderAndALibraryGetTheChosenTypeAndValues()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Library As String = AppSession.NewContractLibrary()
                 Dim Root As SPFolder = New SPSite("http://localhost").RootWeb.GetFolder("/" & Library)
                 Root.Files.Add("/" & Library & "/a.doc", New Byte() {1})
                 Root.Files.Add("/" & Library & "/b.doc", New Byte() {1})
                 Root.SubFolders.Add("/" & Library & "/Sub").Files.Add("/" & Library & "/Sub/c.doc", New Byte() {1})
                 App.Connect()
                 App.SelectMoss(Library)
                 ' Every row is selected. c.doc inside Sub must get no Colour, so applying to
                 ' selected rows does not reach into a subfolder.
                 For Each Row As ListViewItem In App.Form.ListViewMOSS.Items
                     Row.Selected = True
                 Next
                 App.Form.PropertiesToolStripMenuItem1.PerformClick()
                 Dim Form = Properties()
                 Form.ComboBoxAdvContentType.SelectedItem = "Contract"
                 ' With several items selected, no Title editor is offered.
                 Assert.Null(Form.Panel1.Controls("Title"))
                 CType(Unlock(Form, "Colour"), ComboBox).SelectedItem = "Red"
                 Apply(Form)
                 For Each Name As String In {"a.doc", "b.doc"}
                     Assert.Equal("Red", AppSession.SharePointItem("/" & Library & "/" & Name).Item("Colour"))
                 Next
                 Assert.Null(AppSession.SharePointItem("/" & Library & "/Sub/c.doc").Item("Colour"))

                 App.SelectMoss(Library, "Sub")
                 ' The folder menu entry shows the same form object again, which is why Form is
                 ' reused. Apply then covers the files in Sub only, and a.doc keeps Red.
                 App.Form.PropertiesToolStripMenuItem.PerformClick()
                 Form.ComboBoxAdvContentType.SelectedItem = "Contract"
                 CType(Unlock(Form, "Colour"), ComboBox).SelectedItem = "Blue"
                 Apply(Form)
                 Assert.Equal("Blue", AppSession.SharePointItem("/" & Library & "/Sub/c.doc").Item("Colour"))
                 Assert.Equal("Red", AppSession.SharePointItem("/" & Library & "/a.doc").Item("Colour"))

                 App.SelectMoss(Library)
                 App.Form.PropertiesToolStripMenuItem.PerformClick()
                 Form.ComboBoxAdvContentType.SelectedItem = "Contract"
                 CType(Unlock(Form, "Reviewed"), CheckBox).Checked = True
                 Apply(Form)
                 ' Reviewed is stored as a yes/no value and reads back as "True" through CStr.
                 Assert.Equal("True", CStr(AppSession.SharePointItem("/" & Library & "/a.doc").Item("Reviewed")))
                 Form.Close()
                 App.Close()
             End Sub)
    End Sub
End Class
