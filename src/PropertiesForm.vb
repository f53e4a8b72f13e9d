' A Windows Forms dialog that edits SharePoint metadata for a document library, a folder, one file
' or an array of files. LoadProperties stores the chosen object in Me.Tag, records its web and
' site, and puts the library's content types in the selection label's Tag. It then sorts the
' content type names into folder and file lists that fill the content type combo box. Choosing a
' content type rebuilds Panel1 with a lock checkbox, a label and a disabled editor for each field,
' and Apply sends the changed, unlocked values to UpdateMetaData for every target. LoadProperties
' must run first, because the combo handler and Apply both read the state it sets.
Imports Microsoft.SharePoint
Class PropertiesForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

    ''' <summary>
    ''' Set on each LoadProperties and dropped at the start of the next one. They belong to the
    ''' caller's objects, so they are not disposed here.
    ''' </summary>
    Dim Site As SPSite
    Dim ActiveWeb As SPWeb
    ''' <summary>
    ''' Names of content types whose display form template is "ListForm". Membership in this list
    ''' decides whether Apply updates folders or files, and what the details label says.
    ''' </summary>
    Dim FolderContentTypes As New ArrayList 'only add list/lib content types
    ''' <summary>
    ''' Names of content types whose display form template is "DocumentLibraryForm". These are the
    ''' only names offered when the target is a file or an array of files.
    ''' </summary>
    Dim FileContentTypes As New ArrayList 'only add list/lib content types
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region
    ''' <summary>
    ''' Raised at the end of every Apply, including when an error message was shown.
    ''' </summary>
    Public Event PropertyActionComplete(ByVal sender As Object)

    ''' <summary>
    ''' Maps each field's internal name to the editor control built for it. It is replaced on each
    ''' content type selection and read by the lock checkboxes and by Apply.
    ''' </summary>
    Dim ActiveProps As Hashtable

    ''' <summary>
    ''' Accepts an SPDocumentLibrary, SPFolder, SPFile or SPFile array. Any other object clears the
    ''' panel and labels and returns early, with Me.Tag still holding that object.
    ''' </summary>
    Public Sub LoadProperties(ByVal MOSSObj As Object)
        'Reset the form.
        FileContentTypes.Clear()
        FolderContentTypes.Clear()
        If ActiveProps Is Nothing Then
            ActiveProps = New Hashtable
        End If
        ActiveProps.Clear()
        ProgressBarAdv1.Value = 0
        ' Me.Tag is the target that Apply later updates; the single-file branch replaces it with a
        ' reopened copy.
        Me.Tag = MOSSObj
        ' The web and site from the previous load are dropped before new ones are taken.
        ActiveWeb = Nothing
        Site = Nothing
        Dim File As SPFile = Nothing
        Dim [Lib] As SPDocumentLibrary = Nothing
        Dim Folder As SPFolder = Nothing
        ComboBoxAdvContentType.Items.Clear()
        If TypeOf MOSSObj Is SPDocumentLibrary Then
            'To collect each doc lib item's content type and include a Folder option and another for files.
            'Possible liability if app code relies on certain changeable content types, but it seems more logical.
            Me.CheckBoxAdvRecursive.Enabled = True
            ' A library target allows recursion, and its own content types drive the combo box.
            ActiveWeb = CType(MOSSObj, SPDocumentLibrary).ParentWeb
            Site = ActiveWeb.Site
            Me.AutoLabelSelectedObjects.Text = "Document Library: " & CType(MOSSObj, SPDocumentLibrary).Title
            Me.AutoLabelSelectedObjects.Tag = CType(MOSSObj, SPDocumentLibrary).ContentTypes
            Folder = MOSSObj.RootFolder
        ElseIf TypeOf MOSSObj Is SPFolder Then
            ActiveWeb = CType(MOSSObj, SPFolder).ParentWeb
            Site = ActiveWeb.Site
            Me.AutoLabelSelectedObjects.Text = "Folder: " & CType(MOSSObj, SPFolder).ServerRelativeUrl
            ' The folder's library is looked up in the web's Lists by its
            ' ContainingDocumentLibrary id, and that library's content types are used.
            Me.AutoLabelSelectedObjects.Tag = ActiveWeb.Lists(CType(MOSSObj, SPFolder).ContainingDocumentLibrary).ContentTypes
            Folder = MOSSObj
            Me.CheckBoxAdvRecursive.Enabled = True
        ElseIf TypeOf MOSSObj Is SPFile Then
            Me.CheckBoxAdvRecursive.Enabled = False
            ActiveWeb = CType(MOSSObj, SPFile).ParentFolder.ParentWeb
            Site = ActiveWeb.Site
            Me.AutoLabelSelectedObjects.Text = "File: " & CType(MOSSObj, SPFile).ServerRelativeUrl
            ' For a file, the content types come from the library that holds its parent folder.
            Me.AutoLabelSelectedObjects.Tag = ActiveWeb.Lists(CType(MOSSObj, SPFile).ParentFolder.ContainingDocumentLibrary).ContentTypes
            File = CType(MOSSObj, SPFile)
            ' The file is reopened through ActiveWeb, so later reads and writes go through the web
            ' of the file passed in.
            Me.Tag = ActiveWeb.GetFile(File.UniqueId)
        ElseIf TypeOf MOSSObj Is SPFile() Then 'many files selected
            Me.CheckBoxAdvRecursive.Enabled = False

            ' Only the first file is read for the web, the folder label and the content types, so
            ' all files are treated as belonging to that library. An empty array makes MOSSObj(0)
            ' throw, and this method does not catch it.
            Me.ActiveWeb = CType(MOSSObj(0), SPFile).ParentFolder.ParentWeb
            Me.Site = ActiveWeb.Site
            Me.AutoLabelSelectedObjects.Text = MOSSObj.Length & " Files In: " & CType(MOSSObj(0), SPFile).ParentFolder.ServerRelativeUrl
            Me.AutoLabelSelectedObjects.Tag = ActiveWeb.Lists(CType(MOSSObj(0), SPFile).ParentFolder.ContainingDocumentLibrary).ContentTypes
            ' Tag keeps the array itself; Apply reopens each file through its own web.
            Me.Tag = MOSSObj
        Else
            ' The fallback for unsupported objects leaves the panel empty, so Apply finds no
            ' fields to write.
            Me.Panel1.Controls.Clear()
            Me.ComboBoxAdvContentType.Items.Clear()
            Me.AutoLabelSelectedObjects.Text = ""
            Me.AutoLabelSelectedObjects.Tag = Nothing
            Me.AutoLabelDetails.Text = ""
            Exit Sub
        End If
        Me.ComboBoxAdvContentType.Items.Clear()
        For Each CT As SPContentType In CType(Me.AutoLabelSelectedObjects.Tag, SPContentTypeCollection)
            ' A content type whose template name cannot be read is skipped instead of stopping the
            ' load. A type that matches neither template name lands in neither list and is never
            ' offered.
            Try
                'How to find out if the content type is a Folder or a file content type ? answer: SPContentType.DisplayFormTemplateName = "ListForm" is a
                'folder content type. SPContentType.DisplayFormTemplateName = "DocumentLibraryForm"
                If CT.DisplayFormTemplateName = "ListForm" Then
                    FolderContentTypes.Add(CT.Name)
                End If
                If CT.DisplayFormTemplateName = "DocumentLibraryForm" Then
                    FileContentTypes.Add(CT.Name)
                End If
            Catch ex As Exception
            End Try
        Next
        ' File targets get only file content types. Folder and library targets get the folder
        ' types first and then the file types, so the user's choice decides which kind of item
        ' Apply updates.
        If TypeOf Me.Tag Is SPFile Or TypeOf Me.Tag Is SPFile() Then
            For Each ContentType As String In FileContentTypes
                Me.ComboBoxAdvContentType.Items.Add(ContentType)
            Next

            If Not File Is Nothing Then
                ' For a single file, its current content type is preselected; otherwise the check
                ' below picks the first entry.
                Me.ComboBoxAdvContentType.SelectedItem = File.Item.ContentType.Name
            End If
        Else
            'Populate
            For Each ContentType As String In FolderContentTypes
                Me.ComboBoxAdvContentType.Items.Add(ContentType)
            Next
            For Each ContentType As String In FileContentTypes
                Me.ComboBoxAdvContentType.Items.Add(ContentType)
            Next
        End If
        ' Setting an index raises SelectedIndexChanged, which builds the field rows for that
        ' content type.
        If Me.ComboBoxAdvContentType.SelectedIndex < 0 Then
            Me.ComboBoxAdvContentType.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Returns a table keyed by content type name, where each value is the hash
    ''' BuildContentTypeFieldsHash builds for that type. Hidden content types are left out.
    ''' Hashtable.Add throws if two visible types share a name.
    ''' </summary>
    Public Function GetContentTypeFieldsForDocLib(ByVal Obj As Object) As Hashtable
        Dim CTFields As New Hashtable
        For Each CurCT As SPContentType In CType(Obj, SPDocumentLibrary).ContentTypes
            If CurCT.Hidden = False Then
                CTFields.Add(CurCT.Name, BuildContentTypeFieldsHash(CurCT))
            End If
        Next
        Return CTFields
    End Function


    ''' <summary>
    ''' Finds the list by id in the site's root web only. It collects the given column's value from
    ''' each item, in List.Items order. Items whose column cannot be read are skipped, so the result
    ''' can be shorter than the list.
    ''' </summary>
    Public Function GetListValues(ByVal ListId As System.Guid, ByVal Column As String) As ArrayList
        Dim Tmp As New ArrayList
        Dim List As SPList = Site.RootWeb.Lists.GetList(ListId, False)
        For Each Item As SPListItem In List.Items
            Try
                Tmp.Add(Item(Column))
            Catch ex As Exception
            End Try
        Next
        Return Tmp
    End Function

    ''' <summary>
    ''' The combo's Tag holds the control it was laid over. Choosing a login copies it into that
    ''' control's Text, then disposes the combo so the control underneath shows again. Errors are
    ''' ignored.
    ''' </summary>
    Public Sub ComboBoxAdvUsers_SelectedIndex(ByVal sender As Object, ByVal e As EventArgs)
        Try
            CType(sender, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).Tag.Text = CType(sender, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).SelectedItem
            CType(sender, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).Dispose()
            sender = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lays a temporary combo listing the web's user logins exactly over the double-clicked
    ''' control, using its width, height, top and left. sender is late-bound, so it must expose
    ''' those members. Any failure leaves the panel unchanged.
    ''' </summary>
    Private Sub TextBox_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            Dim TmpUserCombo As New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
            TmpUserCombo.Tag = sender
            AddHandler TmpUserCombo.SelectedIndexChanged, AddressOf ComboBoxAdvUsers_SelectedIndex
            ' Logins come from ActiveWeb, so LoadProperties must have set it.
            For Each User As SPUser In ActiveWeb.Users
                TmpUserCombo.Items.Add(User.LoginName)
            Next
            TmpUserCombo.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007Outlook
            TmpUserCombo.Office2007ColorTheme = Syncfusion.Windows.Forms.Office2007Theme.Black
            TmpUserCombo.Width = sender.Width
            TmpUserCombo.Height = sender.Height
            TmpUserCombo.Top = sender.Top
            TmpUserCombo.Left = sender.Left
            Me.Panel1.Controls.Add(TmpUserCombo)
            TmpUserCombo.BringToFront()
            TmpUserCombo.Visible = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds Panel1 whenever the content type changes: first the Apply button and the lock-all
    ''' box, then a row for each editable field of the selected type. Editors are keyed in a new
    ''' ActiveProps table, so values typed under the previous type are dropped.
    ''' </summary>
    Private Sub ComboBoxAdvContnetType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxAdvContentType.SelectedIndexChanged

        Me.SuspendLayout()
        Me.Panel1.Controls.Clear()
        Dim TempButton As New Syncfusion.Windows.Forms.ButtonAdv
        TempButton.Text = "&Apply"
        TempButton.Left = 380
        TempButton.Top = 5
        TempButton.Width = 60
        TempButton.Height = 25
        TempButton.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        TempButton.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.Office2007
        TempButton.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Black
        TempButton.UseVisualStyle = True
        AddHandler TempButton.Click, AddressOf ButtonApply_Click

        ' Rows start below the Apply button and the lock-all box. Each row is placed the label's
        ' height plus 20 below the previous one, or below its editor when that is taller.
        Dim LabelPosition As Integer = 45
        ' The lock-all box has no SPField in its Tag, and its handler recognizes it by its text,
        ' so that text must not be changed on its own.
        Dim TempCheckAll As New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        AddHandler TempCheckAll.CheckStateChanged, AddressOf Locked_CheckBox_CheckStateChanged
        TempCheckAll.Top = 10
        TempCheckAll.Left = 10
        TempCheckAll.Text = "Lock/&Unlock All Fields"
        TempCheckAll.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        TempCheckAll.BackColor = Color.Transparent
        Me.Panel1.Controls.Add(TempCheckAll)


        Me.Panel1.Controls.Add(TempButton)
        ' A new table, so that no editors from an earlier selection are reachable from Apply.
        ActiveProps = New Hashtable
        For Each CT As SPContentType In CType(Me.AutoLabelSelectedObjects.Tag, SPContentTypeCollection)
            ' Only the content type whose name equals the selected item produces rows.
            If CT.Name = Me.ComboBoxAdvContentType.SelectedItem Then
                ' Choice, User, Lookup and MultiChoice editors read their "Choices" list from this
                ' table, keyed by field Title.
                Dim ContentTypeFields As Hashtable = BuildContentTypeFieldsHash(CT)
                For Each Field As SPField In CT.Fields

                    Try
                        ' Name and Title are offered only for a single file. For folders,
                        ' libraries and file arrays these fields are never shown and never
                        ' written.
                        If Not TypeOf Me.Tag Is SPFile And (Field.Title = "Name" Or Field.Title = "Title") Then
                            Continue For
                        End If
                        ' Author and editor columns are never shown.
                        If Field.InternalName = "Created_x0020_By" Or Field.InternalName = "Modified_x0020_By" Then
                            Continue For
                        End If
                        ' The content type is taken from the combo box and added to the update
                        ' hash separately, so it gets no row here.
                        If Not Field.InternalName = "ContentType" And Not Field.InternalName = "SelectFilename" Then
                            Dim Cb As New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
                            Cb.Left = 10
                            Cb.Width = 20
                            Dim Textbox As Object

                            Dim Al As New Syncfusion.Windows.Forms.Tools.AutoLabel
                            Al.Left = 30
                            Al.Top = LabelPosition
                            Cb.Top = LabelPosition
                            Cb.SendToBack()
                            Al.BringToFront()
                            Al.Text = Field.Title
                            Me.Panel1.Controls.Add(Cb)
                            Me.Panel1.Controls.Add(Al)
                            ' With the first row at 45 and a label 20 high, the next row would
                            ' start at 85; the Math.Max step below can push it further.
                            LabelPosition += Al.Height + 20
                            Dim FieldValue As Object
                            ' Values are read only for a single file. For every other target
                            ' FieldValue stays Nothing, so editors start empty and their Tag is
                            ' Nothing.
                            If TypeOf Me.Tag Is SPFile Then
                                FieldValue = CType(Me.Tag, SPFile).Item(Field.InternalName)
                            End If
                            Select Case Field.Type
                                Case SPFieldType.Text, SPFieldType.Note, SPFieldType.File
                                    Textbox = New Syncfusion.Windows.Forms.Tools.TextBoxExt
                                    Textbox.Width = 250
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.TextBoxExt).BorderStyle = BorderStyle.FixedSingle
                                    If Field.Type = SPFieldType.Note Then
                                        CType(Textbox, Syncfusion.Windows.Forms.Tools.TextBoxExt).Multiline = True
                                        CType(Textbox, Syncfusion.Windows.Forms.Tools.TextBoxExt).Height = 60
                                    End If
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.TextBoxExt).Text = FieldValue
                                Case SPFieldType.Choice, SPFieldType.User
                                    Textbox = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
                                    ' If the field's Title is missing from ContentTypeFields, the
                                    ' catch below drops the rest of this row. The checkbox and
                                    ' label already added stay on the panel, and ActiveProps has
                                    ' no entry for the field.
                                    For Each Field1 As String In ContentTypeFields.Item(Field.Title).Item("Choices")
                                        CType(Textbox, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).Items.Add(Field1)
                                    Next
                                    ' User fields use the same combo with the Choices list from
                                    ' ContentTypeFields, not the web's user list.
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).SelectedItem = FieldValue
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).Office2007ColorTheme = Syncfusion.Windows.Forms.Office2007Theme.Black
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).Border3DStyle = Border3DStyle.Flat
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
                                Case SPFieldType.DateTime
                                    Textbox = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).ShowUpDown = False
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).ShowCheckBox = False
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Format = DateTimePickerFormat.Custom
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).CustomFormat = "dddd, dd MMMM yyyy hh:mm:ss"
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).BorderStyle = BorderStyle.FixedSingle
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).ShowUpDown = True
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value = FieldValue
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).ThemesEnabled = True
                                Case SPFieldType.Boolean
                                    Textbox = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked = FieldValue
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).ThemesEnabled = True
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Black
                                Case SPFieldType.Lookup, SPFieldType.MultiChoice
                                    Textbox = New System.Windows.Forms.CheckedListBox
                                    CType(Textbox, System.Windows.Forms.CheckedListBox).BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                                    For Each Field1 As String In ContentTypeFields.Item(Field.Title).Item("Choices")
                                        ' Example: the stored value "1;#Alpha;#2;#Beta" becomes
                                        ' ";#1;#Alpha;#2;#Beta;#". The choice "Beta" is found as
                                        ' ";#Beta;#" and ticked, while "Alph" is not found,
                                        ' because the separators must match on both sides.
                                        If Not FieldValue Is Nothing Then
                                            ' A choice is ticked when it is one of the ";#"
                                            ' separated values of the stored value's string form.
                                            CType(Textbox, System.Windows.Forms.CheckedListBox).Items.Add(Field1, IIf((";#" & FieldValue.ToString & ";#").IndexOf(";#" & Field1 & ";#") >= 0, True, False))
                                        Else
                                            CType(Textbox, System.Windows.Forms.CheckedListBox).Items.Add(Field1, False)
                                        End If
                                    Next
                                    ' The fixed height of 80 makes the Math.Max step move the next
                                    ' row below the list.
                                    CType(Textbox, System.Windows.Forms.CheckedListBox).Height = 80
                                Case SPFieldType.Number
                                    Textbox = New Syncfusion.Windows.Forms.Tools.NumericTextBox
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.NumericTextBox).ThemesEnabled = True
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.NumericTextBox).Border3DStyle = Border3DStyle.Flat
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.NumericTextBox).BorderStyle = BorderStyle.FixedSingle
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.NumericTextBox).Text = FieldValue
                                Case SPFieldType.Currency
                                    Textbox = New Syncfusion.Windows.Forms.Tools.CurrencyEdit
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.CurrencyEdit).Border3DStyle = Border3DStyle.Flat
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.CurrencyEdit).Text = FieldValue
                                Case SPFieldType.URL
                                    Textbox = New Syncfusion.Windows.Forms.Tools.TextBoxExt
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.TextBoxExt).Text = FieldValue
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.TextBoxExt).Border3DStyle = Border3DStyle.Flat
                                Case Else
                                    Textbox = New Syncfusion.Windows.Forms.Tools.TextBoxExt
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.TextBoxExt).BorderStyle = BorderStyle.FixedSingle
                                    CType(Textbox, Syncfusion.Windows.Forms.Tools.TextBoxExt).Border3DStyle = Border3DStyle.Flat
                                    Textbox.Text = FieldValue
                            End Select
                            'Set some visual placement attributes.
                            Textbox.left = 170
                            ' The editor sits 3 pixels above its label so their text lines up.
                            Textbox.Top = Al.Top - 3
                            ' A taller editor (a note or a list) pushes the next row down below it.
                            LabelPosition = Math.Max(LabelPosition, Textbox.Top + Textbox.Height + 5)
                            Cb.Top = Textbox.Top
                            ' The SPField in Tag marks this as a lock box. The lock-all handler
                            ' and Apply rely on it to tell lock boxes apart from the lock-all box
                            ' and from Boolean editors, which are also CheckBoxAdv but hold a
                            ' value in Tag.
                            Cb.Tag = Field
                            Cb.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
                            Cb.BackColor = Color.Transparent
                            Cb.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007

                            ' The editor's Name becomes the key written into the update hash.
                            Textbox.Name = Field.InternalName
                            ' Tag keeps the loaded value, and Apply compares against it to skip
                            ' fields that did not change.
                            Textbox.Tag = FieldValue
                            ' Editors start locked; ticking the row's checkbox enables them.
                            Textbox.Enabled = False
                            ' Linking the label to its checkbox lets a click on the label toggle
                            ' the lock.
                            Al.Tag = Cb

                            AddHandler Al.Click, AddressOf AutoLabel_Click
                            AddHandler Cb.CheckStateChanged, AddressOf Locked_CheckBox_CheckStateChanged
                            ' A second field with the same internal name throws here, and the
                            ' catch keeps its editor off the panel.
                            ActiveProps.Add(Field.InternalName, Textbox)
                            Al.BackColor = Color.Transparent
                            Al.FlatStyle = FlatStyle.Standard
                            Al.Width = 150
                            Me.Panel1.Controls.Add(Textbox)
                        End If
                    Catch ex As Exception
                    End Try
                Next
            End If
        Next
        ' Only rows that reached ActiveProps count, so a content type whose fields were all
        ' skipped also shows this notice.
        If ActiveProps.Count = 0 Then
            Dim Al As New Syncfusion.Windows.Forms.Tools.AutoLabel
            Al.Text = "No user fields - content types can still be changed"
            Al.Left = 10
            Al.Top = 35
            Me.Panel1.Controls.Add(Al)
        End If
        ' This uses the same membership test that Apply uses to choose between updating folders
        ' and updating files.
        If FolderContentTypes.Contains(Me.ComboBoxAdvContentType.SelectedItem) Then
            Me.AutoLabelDetails.Text = "This is a folder content type"
        Else
            Me.AutoLabelDetails.Text = "This is a file content type"
        End If

        'Graphical style corrections
        Me.ScrollersFrame1.VisualStyle = Syncfusion.Windows.Forms.ScrollBarCustomDrawStyles.Office2007
        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Changing the lock-all box sets every field lock box to its state. Each of those changes
    ''' raises this handler again, which enables or disables that row's editor through ActiveProps.
    ''' Enabled is set late-bound, because ActiveProps holds Object values.
    ''' </summary>
    Private Sub Locked_CheckBox_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim TmpCB As Syncfusion.Windows.Forms.Tools.CheckBoxAdv = CType(sender, Syncfusion.Windows.Forms.Tools.CheckBoxAdv)
            If TmpCB.Text = "Lock/&Unlock All Fields" Then
                For Each Textbox As Control In Panel1.Controls
                    If TypeOf Textbox Is Syncfusion.Windows.Forms.Tools.CheckBoxAdv And Not Textbox Is TmpCB And TypeOf Textbox.Tag Is SPField Then
                        CType(Textbox, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked = TmpCB.Checked
                    End If
                Next
            Else
                ActiveProps.Item(CType(TmpCB.Tag, SPField).InternalName).Enabled = TmpCB.Checked
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both checkboxes are wired here, but only CheckBoxAdvTop's state is read, to keep the form on
    ''' top.
    ''' </summary>
    Private Sub CheckBoxAdvTop_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxAdvTop.CheckStateChanged, CheckBoxAdvRecursive.CheckStateChanged
        Me.TopMost = CheckBoxAdvTop.Checked
    End Sub

    Private Sub ButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The stored "Bytes" count is checked before anything is written. Above the limit the user
        ' is told, the About form is shown, and the method returns without updating.
        Dim ConfigHash As Hashtable = GetConfigSetting("FormLayout")

        If ConfigHash("Bytes") > 52428800.0 Then 'limit trial to 50 MB
            MsgBox("Trial has expired or maximum available data has been used by this install", MsgBoxStyle.OkOnly, "Trial Expired")
            ShowAbout()
            Exit Sub
        End If

        ' The button stays disabled while updates run and is enabled again after the catch,
        ' whether or not an error occurred.
        sender.Enabled = False
        Try
            Dim NewPropsHash As New Hashtable
            ' The selected content type is always sent, even when unchanged, so every target item
            ' receives it.
            NewPropsHash.Add("ContentType", Me.ComboBoxAdvContentType.SelectedItem)
            For Each Textbox As Control In Panel1.Controls

                ' Only ticked rows contribute, and the SPField check leaves out the lock-all box
                ' and Boolean editors.
                If TypeOf Textbox Is Syncfusion.Windows.Forms.Tools.CheckBoxAdv AndAlso CType(Textbox, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked And TypeOf Textbox.Tag Is SPField Then
                    Dim TmpControl As Control = ActiveProps.Item(CType(Textbox.Tag, SPField).InternalName)
                    Try
                        'Populate a Hash to write back to the server
                        If TypeOf TmpControl Is Syncfusion.Windows.Forms.Tools.TextBoxExt Then
                            ' Continue For moves on to the next panel control, so values equal to
                            ' the loaded ones are not written.
                            If TmpControl.Text = TmpControl.Tag Then Continue For
                            NewPropsHash.Add(TmpControl.Name, TmpControl.Text)
                        ElseIf TypeOf TmpControl Is Syncfusion.Windows.Forms.Tools.CheckBoxAdv Then
                            If CType(TmpControl, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked = TmpControl.Tag Then Continue For
                            ' Booleans are sent as the strings "True" or "False".
                            NewPropsHash.Add(TmpControl.Name, CType(TmpControl, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked.ToString)
                        ElseIf TypeOf TmpControl Is Syncfusion.Windows.Forms.Tools.DateTimePickerAdv Then
                            If CType(TmpControl, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value = TmpControl.Tag Then Continue For
                            NewPropsHash.Add(TmpControl.Name, CType(TmpControl, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value)
                        ElseIf TypeOf TmpControl Is Syncfusion.Windows.Forms.Tools.NumericTextBox Then
                            If CType(TmpControl, Syncfusion.Windows.Forms.Tools.NumericTextBox).Text = TmpControl.Tag Then Continue For
                            NewPropsHash.Add(TmpControl.Name, CType(TmpControl, Syncfusion.Windows.Forms.Tools.NumericTextBox).Text)
                        ElseIf TypeOf TmpControl Is Syncfusion.Windows.Forms.Tools.CurrencyEdit Then
                            If CType(TmpControl, Syncfusion.Windows.Forms.Tools.CurrencyEdit).Text = TmpControl.Tag Then Continue For
                            NewPropsHash.Add(TmpControl.Name, CType(TmpControl, Syncfusion.Windows.Forms.Tools.CurrencyEdit).Text)
                        ElseIf TypeOf TmpControl Is System.Windows.Forms.CheckedListBox Then
                            ' Checked lists are sent even when unchanged, as an ArrayList of
                            ' ticked choice strings, which is empty when nothing is ticked.
                            Dim Tmp As New ArrayList
                            For Each Item As String In CType(TmpControl, System.Windows.Forms.CheckedListBox).CheckedItems
                                Tmp.Add(Item)
                            Next
                            NewPropsHash.Add(TmpControl.Name, Tmp)
                        ElseIf TypeOf TmpControl Is Syncfusion.Windows.Forms.Tools.ComboBoxAdv Then
                            If CType(TmpControl, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).SelectedItem = TmpControl.Tag Then Continue For
                            NewPropsHash.Add(TmpControl.Name, CType(TmpControl, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).SelectedItem)
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Next
            Dim TmpCount As Integer = 0
            If TypeOf Me.Tag Is SPFile() Then 'more than one file
                Me.ProgressBarAdv1.Maximum = Me.Tag.Length
                ' Each file is reopened through its own web from Site.AllWebs, and that web is
                ' disposed after its update. Every call gets a clone of the hash, so one call's
                ' changes to it do not reach the next.
                For Each TmpF As SPFile In Me.Tag
                    Dim TempWeb As SPWeb = Site.AllWebs(TmpF.ParentFolder.ParentWeb.ID)
                    Dim TempFile As SPListItem = TempWeb.GetFile(TmpF.UniqueId).Item
                    UpdateMetaData(TempFile, NewPropsHash.Clone)
                    TempWeb.Dispose()
                    TmpCount += 1
                    Try
                        ' Progress is advanced after every file; a failed progress update is
                        ' ignored and the loop goes on.
                        Me.ProgressBarAdv1.Value = TmpCount
                    Catch ex As exception
                    End Try
                Next
            ElseIf TypeOf Me.Tag Is SPFile Then 'one file selected
                Me.ProgressBarAdv1.Minimum = 0
                Me.ProgressBarAdv1.Maximum = 1
                ' A single file is reopened the same way, and the hash is passed without cloning
                ' because there is only one call.
                Dim TempWeb As SPWeb = Site.AllWebs(CType(Me.Tag, SPFile).ParentFolder.ParentWeb.ID)
                Dim TempFile As SPListItem = TempWeb.GetFile(CType(Me.Tag, SPFile).UniqueId).Item
                UpdateMetaData(TempFile, NewPropsHash)
                TempWeb.Dispose()
                Me.ProgressBarAdv1.Value = 1
            ElseIf TypeOf Me.Tag Is SPFolder Then
                Me.ProgressBarAdv1.Minimum = 0
                ' For a folder target, the folder itself is not updated. Only its subfolders are
                ' updated, or its files (plus subfolders), depending on the kind of content type
                ' chosen, and the counters size the progress bar to match.
                If FolderContentTypes.Contains(Me.ComboBoxAdvContentType.SelectedItem) Then
                    Me.ProgressBarAdv1.Maximum = GetTotalFolderInFolder(Me.Tag, Me.CheckBoxAdvRecursive.Checked)
                    UpdateFolders(Me.Tag, NewPropsHash, Me.CheckBoxAdvRecursive.Checked)
                Else
                    Me.ProgressBarAdv1.Maximum = GetTotalFilesInFolder(Me.Tag, Me.CheckBoxAdvRecursive.Checked)
                    UpdateFilesInFolder(Me.Tag, NewPropsHash, Me.CheckBoxAdvRecursive.Checked)
                End If
            ElseIf TypeOf Me.Tag Is SPDocumentLibrary Then
                Me.ProgressBarAdv1.Minimum = 0
                ' A library is handled through its root folder, with the same folder-or-file
                ' choice.
                If FolderContentTypes.Contains(Me.ComboBoxAdvContentType.SelectedItem) Then
                    Me.ProgressBarAdv1.Maximum = GetTotalFolderInFolder(Me.Tag.RootFolder, Me.CheckBoxAdvRecursive.Checked)
                    UpdateFolders(CType(Me.Tag, SPDocumentLibrary).RootFolder, NewPropsHash, Me.CheckBoxAdvRecursive.Checked)
                Else
                    Me.ProgressBarAdv1.Maximum = GetTotalFilesInFolder(Me.Tag.RootFolder, Me.CheckBoxAdvRecursive.Checked)
                    UpdateFilesInFolder(Me.Tag.RootFolder, NewPropsHash, Me.CheckBoxAdvRecursive.Checked)
                End If
            End If
        Catch ex As Exception
            ' The first exception stops all remaining updates and is shown. Items updated before
            ' it keep their changes.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
        sender.Enabled = True
        RaiseEvent PropertyActionComplete(Me)
    End Sub

    ''' <summary>
    ''' Adds this folder's direct subfolder count and recurses when asked. Example: a root with 2
    ''' subfolders, each holding 3 subfolders, gives 2 without recursion and 2 + 3 + 3 = 8 with it.
    ''' </summary>
    Sub EnumFolder(ByVal curF As SPFolder, ByRef Count As Integer, ByVal Recursive As Boolean)
        Count += curF.SubFolders.Count
        If Recursive Then
            For Each f As SPFolder In curF.SubFolders
                EnumFolder(f, Count, Recursive)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds the files directly in this folder and, when recursive, the files in every folder below
    ''' it. Example: 4 root files and 2 subfolders with 5 files each give 4 without recursion and 14
    ''' with it.
    ''' </summary>
    Sub EnumFilesInFolder(ByVal curF As SPFolder, ByRef Count As Integer, ByVal Recursive As Boolean)
        Count += curF.Files.Count
        If Recursive Then
            For Each f As SPFolder In curF.SubFolders
                EnumFilesInFolder(f, Count, Recursive)
            Next
        End If
    End Sub

    ''' <summary>
    ''' No return type is declared, so the Integer count is returned as Object.
    ''' </summary>
    Public Function GetTotalFilesInFolder(ByVal Folder As SPFolder, ByVal Recursive As Boolean)
        Dim cntFiles As Integer = 0
        EnumFilesInFolder(Folder, cntFiles, Recursive)

        Return cntFiles
    End Function

    Public Function GetTotalFolderInFolder(ByVal Folder As SPFolder, ByVal Recursive As Boolean)
        Dim cntFolders As Integer = 0
        EnumFolder(Folder, cntFolders, Recursive)
        Return cntFolders
    End Function

    ''' <summary>
    ''' Besides the files, each subfolder's own item is updated with the same properties before the
    ''' method recurses into it. Ids are collected first, and each item is reopened through
    ''' CurrentWeb, so the update loops do not iterate the live SubFolders or Files collections.
    ''' </summary>
    Public Sub UpdateFilesInFolder(ByVal SourceFolder As SPFolder, ByVal Properties As Hashtable, ByVal Recursive As Boolean)
        ' Each level opens a web of its own, as it disposes it at the end.
        Dim CurrentWeb As SPWeb = Site.AllWebs(SourceFolder.ParentWeb.ID)
        'Find folders in current folder and update metadata
        Dim TmpArrayList As New ArrayList
        For Each Folder As SPFolder In SourceFolder.SubFolders
            TmpArrayList.Add(Folder.UniqueId)
        Next
        For Each FolderId As Guid In TmpArrayList
            UpdateMetaData(CurrentWeb.GetFolder(FolderId).Item, Properties.Clone)
            If Recursive Then
                UpdateFilesInFolder(CurrentWeb.GetFolder(FolderId), Properties, Recursive)
            End If
        Next
        'Find files and update metadata
        TmpArrayList.Clear()

        For Each Folder As SPFile In SourceFolder.Files
            TmpArrayList.Add(Folder.UniqueId)
        Next
        For Each FolderId As Guid In TmpArrayList
            UpdateMetaData(CurrentWeb.GetFile(FolderId).Item, Properties.Clone)
        Next
        ' Each level opens its own web, so each level disposes only the web it opened.
        CurrentWeb.Dispose()
    End Sub

    ''' <summary>
    ''' Updates the item of each subfolder, and recursively the subfolders below it when asked.
    ''' Files are never touched, and the starting folder's own item is not updated.
    ''' </summary>
    Public Sub UpdateFolders(ByVal SourceFolder As SPFolder, ByVal Properties As Hashtable, ByVal Recursive As Boolean)
        Dim CurrentWeb As SPWeb = Site.AllWebs(SourceFolder.ParentWeb.ID)
        'Find folders in current folder and update metadata
        Dim TmpArrayList As New ArrayList
        For Each Folder As SPFolder In SourceFolder.SubFolders
            TmpArrayList.Add(Folder.UniqueId)
        Next
        For Each FolderId As Guid In TmpArrayList
            UpdateMetaData(CurrentWeb.GetFolder(FolderId).Item, Properties.Clone)
            If Recursive Then
                UpdateFolders(CurrentWeb.GetFolder(FolderId), Properties, Recursive)
            End If
        Next
        CurrentWeb.Dispose()
    End Sub

    ''' <summary>
    ''' Sets both the content type id and the name from the combo box's current selection, looking
    ''' the id up in the item's parent list by that name. SystemUpdate saves the item without
    ''' changing its Modified and Editor values. Failures are ignored.
    ''' </summary>
    Public Sub ChangeContentType(ByVal l As SPListItem, ByVal ContentType As String)
        Try
            Dim OldProps As Hashtable = l.Properties
            l("ContentTypeId") = l.ParentList.ContentTypes(Me.ComboBoxAdvContentType.SelectedItem).Id
            l("ContentType") = Me.ComboBoxAdvContentType.SelectedItem
            l.SystemUpdate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps each login name to its display name for the users of the site's root web. Hashtable.Add
    ''' throws on a duplicate login.
    ''' </summary>
    Public Function GetUsers() As Hashtable
        Dim TmpHash As New Hashtable
        For Each User As SPUser In Site.RootWeb.Users
            TmpHash.Add(User.LoginName, User.Name)
        Next
        Return TmpHash
    End Function

    ''' <summary>
    ''' Toggling the row's checkbox raises its CheckStateChanged handler, which enables or disables
    ''' the editor the same way a direct click does.
    ''' </summary>
    Private Sub AutoLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender.Tag Is Syncfusion.Windows.Forms.Tools.CheckBoxAdv Then
            CType(sender.Tag, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked = Not CType(sender.Tag, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked
        End If
    End Sub
End Class
