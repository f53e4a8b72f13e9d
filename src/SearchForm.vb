' A search window over SharePoint document libraries. LoadProperties takes a library, folder or
' web as the scope, gathers the content types of its libraries into a combo box, and choosing a
' content type builds a label and an input control for each field in Panel1. The search button
' turns each input whose value differs from its Tag into a CAML condition, joins them with nested
' <And> elements and runs the query on every library in ActiveLibs. Result rows keep their SPFile
' or SPFolder in Tag, which the context-menu handlers and the properties window read.
Imports Microsoft.SharePoint
Imports Microsoft.VisualBasic.FileIO

Imports Syncfusion.Windows.Forms.Grid
Friend Class SearchForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

    ''' <summary>
    ''' Read for the server prefix of opened paths, the recycle choice on delete and the overwrite
    ''' flag on extract, and handed to the status window by RunMOSSAction.
    ''' </summary>
    Public ClassSettings As TortaNixLiveFile.MossSyncSettingsClass.MOSSSyncSettings

    ''' <summary>
    ''' Taken from the scope's web in LoadProperties(Object). GetListValues and GetUsers read its
    ''' RootWeb, so they need a library, folder or web to have been loaded first.
    ''' </summary>
    Private Site As SPSite
    ''' <summary>
    ''' Created by SetupPropsForm and created again once disposed. LoadProperties() does nothing
    ''' while it is Nothing or disposed.
    ''' </summary>
    Private PropsForm As PropertiesForm
    ''' <summary>
    ''' Libraries the search runs against: one for a library or folder scope, or each document
    ''' library of the web for a web scope. It is Nothing after an unsupported object is loaded.
    ''' </summary>
    Private ActiveLibs As SPDocumentLibrary()
    Private ActiveWeb As SPWeb
    Private FolderContentTypes As New ArrayList
    Private FileContentTypes As New ArrayList
    ''' <summary>
    ''' Becomes Query.Folder for the search. It is the library's root folder or the chosen folder,
    ''' and Nothing for a web scope.
    ''' </summary>
    Private ActiveFolder As SPFolder
    ''' <summary>
    ''' Field internal name to the input control built for it. The search looks controls up here by
    ''' their Name.
    ''' </summary>
    Private ActiveProps As Hashtable
    ''' <summary>
    ''' Field internal name to its SPField, so the search can choose the CAML value type from the
    ''' field's type.
    ''' </summary>
    Private ActiveFields As Hashtable

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub


    ''' <summary>
    ''' Sets the search scope from a library, folder or web and fills the content-type combo with
    ''' the unique content type names of the scope's libraries. Any other object clears the panel
    ''' and labels and returns, with ActiveLibs, ActiveWeb and Site left as Nothing.
    ''' </summary>
    Public Sub LoadProperties(ByVal MOSSObj As Object)
        Dim SPItem As SPFile = Nothing
        Dim Doclib As SPDocumentLibrary = Nothing
        Dim ParentWeb As SPWeb = Nothing
        Dim Folder As SPFolder = Nothing
        FileContentTypes.Clear()
        FolderContentTypes.Clear()


        ' ActiveProps starts as Nothing, so it is created on the first call and emptied on later
        ' ones. The content-type handler replaces it with a new table anyway.
        If ActiveProps Is Nothing Then
            ActiveProps = New Hashtable
        End If

        ActiveProps.Clear()
        ActiveLibs = Nothing
        ' The content-type handler reads current field values from this Tag, but only when it
        ' holds an SPFile.
        Me.Tag = MOSSObj

        ' Drop the web and site of the previous scope before new ones are taken from the
        ' selected object. They belong to the caller's objects, so they are not disposed here.
        ActiveWeb = Nothing
        Site = Nothing

        ComboBoxAdvContentType.Items.Clear()

        ' Library scope: the library itself is the only one searched, from its root folder down.
        If TypeOf MOSSObj Is SPDocumentLibrary Then
            ReDim ActiveLibs(0)
            ActiveLibs(0) = MOSSObj
            ActiveWeb = CType(MOSSObj, SPDocumentLibrary).ParentWeb
            Site = ActiveWeb.Site

            AutoLabelSelectedObjects.Text = "Document Library: " & CType(MOSSObj, SPDocumentLibrary).Title

            ' This Tag and those set in the other two branches are replaced at the end of the
            ' method by the merged content type list.
            AutoLabelSelectedObjects.Tag = CType(MOSSObj, SPDocumentLibrary).ContentTypes

            ' MOSSObj is typed Object, so RootFolder is reached by late binding.
            Folder = MOSSObj.RootFolder
            ActiveFolder = Folder
        ElseIf TypeOf MOSSObj Is SPFolder Then
            ActiveWeb = CType(MOSSObj, SPFolder).ParentWeb
            ReDim ActiveLibs(0)
            ' ParentListId indexes the web's lists, giving the library that holds the folder; the
            ' search runs on that library limited to this folder.
            ActiveLibs(0) = ActiveWeb.Lists(CType(MOSSObj, SPFolder).ParentListId)
            Site = ActiveWeb.Site
            AutoLabelSelectedObjects.Text = "Folder: " & CType(MOSSObj, SPFolder).ServerRelativeUrl
            AutoLabelSelectedObjects.Tag = ActiveWeb.Lists(CType(MOSSObj, SPFolder).ContainingDocumentLibrary).ContentTypes
            Folder = CType(MOSSObj, SPFolder)
            ActiveFolder = Folder
        ElseIf TypeOf MOSSObj Is SPWeb Then
            ActiveWeb = CType(MOSSObj, SPWeb)
            ' GetListsOfType returns only document libraries, so each cast in the loop below
            ' holds. A web without libraries gives an empty ActiveLibs, and the combo stays empty.
            Dim Lists As SPListCollection = ActiveWeb.GetListsOfType(SPBaseType.DocumentLibrary)
            Dim ListObjects(Lists.Count - 1) As Object
            ReDim ActiveLibs(Lists.Count - 1)

            For x = 0 To Lists.Count - 1
                ActiveLibs(x) = CType(Lists(x), SPDocumentLibrary)
            Next

            Site = ActiveWeb.Site
            AutoLabelSelectedObjects.Text = "Web: " & CType(MOSSObj, SPWeb).ServerRelativeUrl
            AutoLabelSelectedObjects.Tag = ActiveWeb.ContentTypes
            Folder = Nothing
            ActiveFolder = Nothing
        Else

            Panel1.Controls.Clear()
            ComboBoxAdvContentType.Items.Clear()
            AutoLabelSelectedObjects.Text = ""
            AutoLabelSelectedObjects.Tag = Nothing
            AutoLabelDetails.Text = ""
            Exit Sub
        End If

        ComboBoxAdvContentType.Items.Clear()

        Dim ContentTypeList As New ArrayList

        ' Content types are merged by name across all libraries. If two libraries both have a
        ' "Document" type, only the first library's SPContentType is kept, so its fields are the
        ' ones shown.
        For Each [Lib] As SPDocumentLibrary In ActiveLibs
            For Each ct As SPContentType In [Lib].ContentTypes
                Try

                    If Not ComboBoxAdvContentType.Items.Contains(ct.Name) Then
                        ComboBoxAdvContentType.Items.Add(ct.Name)
                        ContentTypeList.Add(ct)
                    End If

                Catch ex As Exception

                End Try
            Next
        Next

        ' The content-type handler walks this list and matches entries by name against the combo's
        ' selection.
        AutoLabelSelectedObjects.Tag = ContentTypeList

        ' Setting the index fires SelectedIndexChanged, which builds the field inputs for the
        ' first content type. A web without libraries has none.
        If ComboBoxAdvContentType.SelectedIndex < 0 AndAlso ComboBoxAdvContentType.Items.Count > 0 Then
            ComboBoxAdvContentType.SelectedIndex = 0
        End If


    End Sub
#Region "Support Functios"


    ''' <summary>
    ''' Maps each visible content type name of a document library to what BuildContentTypeFieldsHash
    ''' returns for it. Obj must be an SPDocumentLibrary, or the cast throws; the single-element
    ''' array makes the outer loop run once. Two visible types with the same name would make Add
    ''' throw.
    ''' </summary>
    Public Function GetContentTypeFieldsForDocLib(ByVal Obj As Object) As Hashtable
        Dim HTContentTypeDetails As New Hashtable
        For Each CT As SPDocumentLibrary In {CType(Obj, SPDocumentLibrary)}
            For Each SPCT As SPContentType In CT.ContentTypes
                If SPCT.Hidden = False Then
                    HTContentTypeDetails.Add(SPCT.Name, BuildContentTypeFieldsHash(SPCT))
                End If
            Next
        Next

        Return HTContentTypeDetails
    End Function


    ''' <summary>
    ''' Returns the value of one column for each item of a list in the site's root web. An item
    ''' whose column read throws is skipped, so the result can hold fewer entries than the list has
    ''' items.
    ''' </summary>
    Public Function GetListValues(ByVal ListId As System.Guid, ByVal Column As String) As ArrayList
        Dim ListValues As New ArrayList

        Dim list As SPList = Site.RootWeb.Lists.GetList(ListId, False)

        For Each ListItem As SPListItem In list.Items
            Try
                ListValues.Add(ListItem(Column))
            Catch ex As Exception

            End Try
        Next

        Return ListValues
    End Function

#End Region


    ''' <summary>
    ''' Writes the combo's selected item into the Text of the object held in the combo's own Tag,
    ''' through late binding, and then disposes the combo. Any failure, such as an empty Tag, is
    ''' ignored.
    ''' </summary>
    Public Sub ComboBoxAdvUsers_SelectedIndex(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            CType(sender, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).Tag.Text = CType(sender, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).SelectedItem
            CType(sender, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).Dispose()
            sender = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds Panel1 with one label and one input per field of the selected content type, and
    ''' refills ActiveProps and ActiveFields to match. Rows start at y = 45 and each label moves y
    ''' down by its height plus 20: a label 23 high puts the next row at 88.
    ''' </summary>
    Private Sub ComboBoxAdvContnetType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxAdvContentType.SelectedIndexChanged
        Me.SuspendLayout()
        Panel1.Controls.Clear()
        Dim y As Integer = 45
        ActiveProps = New Hashtable
        ActiveFields = New Hashtable

        ' The Tag holds the merged list from LoadProperties(Object). Only the entry whose name
        ' equals the selection is expanded.
        For Each item As SPContentType In AutoLabelSelectedObjects.Tag
            If item.Name = ComboBoxAdvContentType.SelectedItem Then

                Dim HTContentType As Hashtable = BuildContentTypeFieldsHash(item)
                For Each Field As SPField In item.Fields
                    Try
                        ' These two internal names get no input, so they are never searched.
                        If Field.InternalName <> "ContentType" And Field.InternalName <> "SelectFilename" Then

                            Dim Label As New Syncfusion.Windows.Forms.Tools.AutoLabel

                            Label.Left = 30
                            Label.Top = y
                            Label.BringToFront()
                            Label.Text = Field.Title

                            Panel1.Controls.Add(Label)
                            y = y + Label.Height + 20
                            Dim Item2 As Object
                            Dim FieldValue As Object

                            ' For a library, folder or web scope Me.Tag is not an SPFile, so
                            ' FieldValue stays Nothing, each input starts empty and its Tag is
                            ' Nothing.
                            If TypeOf Me.Tag Is SPFile Then
                                FieldValue = CType(Me.Tag, SPFile).Item.Item(Field.InternalName)
                            End If

                            ' The control type follows the field type. Any type not listed gets a
                            ' plain text box through Case Else.
                            Select Case Field.Type
                                Case SPFieldType.Text, SPFieldType.Note, SPFieldType.File

                                    Item2 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
                                    Item2.Width = 250
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.TextBoxExt).BorderStyle = BorderStyle.FixedSingle
                                    If Field.Type = SPFieldType.Note Then
                                        CType(Item2, Syncfusion.Windows.Forms.Tools.TextBoxExt).Multiline = True
                                        CType(Item2, Syncfusion.Windows.Forms.Tools.TextBoxExt).Height = 60
                                    End If

                                    AddHandler CType(Item2, Syncfusion.Windows.Forms.Tools.TextBoxExt).KeyUp, AddressOf CheckForEnter_KeyUp
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.TextBoxExt).Text = FieldValue

                                ' Choice and User fields both become a drop-down filled from the
                                ' "Choices" entry that BuildContentTypeFieldsHash gives for the
                                ' field's title.
                                Case SPFieldType.Choice, SPFieldType.User
                                    Item2 = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv

                                    For Each value As String In HTContentType(Field.Title).Item("Choices")
                                        CType(Item2, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).Items.Add(value)
                                    Next

                                    CType(Item2, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).SelectedItem = FieldValue
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).Office2007ColorTheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).Border3DStyle = Border3DStyle.Flat
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
                                    AddHandler CType(Item2, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).KeyUp, AddressOf CheckForEnter_KeyUp

                                Case SPFieldType.DateTime
                                    Item2 = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).ShowUpDown = False
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).ShowCheckBox = False
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Format = DateTimePickerFormat.Custom
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).CustomFormat = "dddd, dd MMMM yyyy hh:mm:ss"
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).BorderStyle = BorderStyle.FixedSingle
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).ShowUpDown = True
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value = FieldValue
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).ThemesEnabled = True

                                    AddHandler CType(Item2, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).KeyUp, AddressOf CheckForEnter_KeyUp
                                Case SPFieldType.Boolean
                                    Item2 = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked = FieldValue
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).ThemesEnabled = True
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
                                    AddHandler CType(Item2, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).KeyUp, AddressOf CheckForEnter_KeyUp
                                ' Each choice is checked when its text occurs anywhere in the
                                ' stored value's string, so a stored value containing both "Red"
                                ' and "Blue" checks both entries.
                                Case SPFieldType.Lookup, SPFieldType.MultiChoice
                                    Item2 = New CheckedListBox
                                    CType(Item2, CheckedListBox).BorderStyle = BorderStyle.FixedSingle
                                    For Each value As String In HTContentType(Field.Title).Item("Choices")
                                        If Not FieldValue Is Nothing Then
                                            CType(Item2, CheckedListBox).Items.Add(value, IIf(FieldValue.ToString.IndexOf(value) >= 0, True, False))
                                        Else
                                            CType(Item2, CheckedListBox).Items.Add(value, False)
                                        End If
                                    Next
                                    CType(Item2, CheckedListBox).Height = 80
                                    AddHandler CType(Item2, CheckedListBox).KeyUp, AddressOf CheckForEnter_KeyUp
                                Case SPFieldType.Number
                                    Item2 = New Syncfusion.Windows.Forms.Tools.NumericTextBox

                                    CType(Item2, Syncfusion.Windows.Forms.Tools.NumericTextBox).ThemesEnabled = True
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.NumericTextBox).Border3DStyle = Border3DStyle.Flat
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.NumericTextBox).BorderStyle = BorderStyle.FixedSingle
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.NumericTextBox).Text = FieldValue
                                    AddHandler CType(Item2, Syncfusion.Windows.Forms.Tools.NumericTextBox).KeyUp, AddressOf CheckForEnter_KeyUp

                                Case SPFieldType.Currency
                                    Item2 = New Syncfusion.Windows.Forms.Tools.CurrencyEdit


                                    CType(Item2, Syncfusion.Windows.Forms.Tools.CurrencyEdit).Border3DStyle = Border3DStyle.Flat
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.CurrencyEdit).Text = FieldValue
                                    AddHandler CType(Item2, Syncfusion.Windows.Forms.Tools.CurrencyEdit).KeyUp, AddressOf CheckForEnter_KeyUp
                                Case SPFieldType.URL
                                    Item2 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.TextBoxExt).Text = FieldValue
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.TextBoxExt).Border3DStyle = Border3DStyle.Flat
                                    AddHandler CType(Item2, Syncfusion.Windows.Forms.Tools.TextBoxExt).KeyUp, AddressOf CheckForEnter_KeyUp
                                Case Else

                                    Item2 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.TextBoxExt).BorderStyle = BorderStyle.FixedSingle
                                    CType(Item2, Syncfusion.Windows.Forms.Tools.TextBoxExt).Border3DStyle = Border3DStyle.Flat
                                    Item2.Text = FieldValue

                                    AddHandler CType(Item2, Syncfusion.Windows.Forms.Tools.TextBoxExt).KeyUp, AddressOf CheckForEnter_KeyUp

                            End Select
                            ' Item2 is typed Object, so these property sets are late-bound and
                            ' work for every control type chosen above.
                            Item2.left = 170
                            Item2.Top = Label.Top - 3
                            ' The search finds this control again through ActiveProps using its
                            ' Name, so Name must equal the internal name used as the key below.
                            Item2.Name = Field.InternalName

                            ' Holds the value the control was loaded with, and the search compares
                            ' against it to tell changed inputs from untouched ones.
                            Item2.Tag = FieldValue
                            ' A second field with the same internal name makes Add throw, and the
                            ' catch below skips that field.
                            ActiveProps.Add(Field.InternalName, Item2)
                            ActiveFields.Add(Field.InternalName, Field)
                            Label.BackColor = Color.Transparent
                            Label.FlatStyle = FlatStyle.Standard
                            Label.Width = 150
                            Panel1.Controls.Add(Item2)
                        End If
                    Catch ex As Exception

                    End Try
                Next
            End If
        Next
        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Disables the sender and collects changed values into NewValues, starting with the selected
    ''' content type name under "ContentType". It checks only CheckBoxAdv controls that are ticked
    ''' and have a Tag, takes an SPField from that Tag and compares the input stored under its
    ''' internal name with that input's own Tag.
    ''' </summary>
    Private Sub ButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sender.Enabled = False
        Dim NewValues As New Hashtable
        NewValues.Add("ContentType", ComboBoxAdvContentType.SelectedItem)
        For Each item As Control In Panel1.Controls
            If TypeOf item Is Syncfusion.Windows.Forms.Tools.CheckBoxAdv AndAlso (CType(item, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked And item.Tag IsNot Nothing) Then

                Dim FieldControl As Control = ActiveProps(CType(item.Tag, SPField).InternalName)
                Try
                    If TypeOf FieldControl Is Syncfusion.Windows.Forms.Tools.TextBoxExt Then
                        If FieldControl.Text <> FieldControl.Tag Then
                            NewValues.Add(FieldControl.Name, FieldControl.Text)
                        End If
                    ElseIf TypeOf FieldControl Is Syncfusion.Windows.Forms.Tools.CheckBoxAdv Then
                        If CType(FieldControl, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked <> FieldControl.Tag Then
                            NewValues.Add(FieldControl.Name, CType(FieldControl, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked.ToString)
                        End If
                    ElseIf TypeOf FieldControl Is Syncfusion.Windows.Forms.Tools.DateTimePickerAdv Then
                        If CType(FieldControl, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value <> FieldControl.Tag Then
                            NewValues.Add(FieldControl.Name, CType(FieldControl, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value)
                        End If
                    ElseIf TypeOf FieldControl Is Syncfusion.Windows.Forms.Tools.NumericTextBox Then
                        If CType(FieldControl, Syncfusion.Windows.Forms.Tools.NumericTextBox).Text <> FieldControl.Tag Then
                            NewValues.Add(FieldControl.Name, CType(FieldControl, Syncfusion.Windows.Forms.Tools.NumericTextBox).Text)
                        End If
                    ElseIf TypeOf FieldControl Is Syncfusion.Windows.Forms.Tools.CurrencyEdit Then
                        If CType(FieldControl, Syncfusion.Windows.Forms.Tools.CurrencyEdit).Text <> FieldControl.Tag Then
                            NewValues.Add(FieldControl.Name, CType(FieldControl, Syncfusion.Windows.Forms.Tools.CurrencyEdit).Text)
                        End If
                    ElseIf TypeOf FieldControl Is CheckedListBox Then
                        ' The checked items are always added, whether or not they differ from the
                        ' loaded value.
                        Dim checked As New ArrayList
                        For Each i As String In CType(FieldControl, CheckedListBox).CheckedItems
                            checked.Add(i)
                        Next
                        NewValues.Add(FieldControl.Name, checked)
                    ElseIf TypeOf FieldControl Is Syncfusion.Windows.Forms.Tools.ComboBoxAdv Then
                        If CType(FieldControl, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).SelectedItem <> FieldControl.Tag Then
                            NewValues.Add(FieldControl.Name, CType(FieldControl, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).SelectedItem)
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
        Next

        sender.Enabled = True
    End Sub

    ''' <summary>
    ''' Maps each user's login name to display name for the site's root web. A repeated login name
    ''' would make Add throw.
    ''' </summary>
    Public Function GetUsers() As Hashtable
        Dim HT As New Hashtable
        For Each user As SPUser In Site.RootWeb.Users
            HT.Add(user.LoginName, user.Name)
        Next
        Return HT
    End Function

    ''' <summary>
    ''' Reads every changed input into HTSearch, builds a CAML &lt;Where&gt; from the field types
    ''' that have a clause, runs it on each library in ActiveLibs within ActiveFolder, and lists the
    ''' matching files and folders.
    ''' </summary>
    Private Sub ButtonAdvSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAdvSearch.Click

        Dim HTSearch As Hashtable
        ' CheckForEnter_KeyUp passes ButtonAdvSearch as the sender, so searches started by the
        ' Enter key also get past this check.
        If sender Is Nothing Then
            Exit Sub
        End If
        ' The button stays disabled while the search runs. The enable at the end comes after every
        ' catch, so a failure does not leave it disabled.
        sender.Enabled = False
        Try
            HTSearch = New Hashtable
            ' Labels in the panel were given no Name, so their lookup in ActiveProps finds nothing
            ' and none of the branches below matches.
            For Each item As Control In Panel1.Controls

                Dim FieldControl As Control = ActiveProps(item.Name)
                Try
                    If TypeOf FieldControl Is Syncfusion.Windows.Forms.Tools.TextBoxExt Then
                        ' With Tag Nothing, VB compares Nothing as an empty string. An empty box
                        ' is left out, and a box holding "report" adds "report" under the field's
                        ' internal name.
                        If FieldControl.Text <> FieldControl.Tag Then
                            HTSearch.Add(FieldControl.Name, FieldControl.Text)
                        End If
                    ElseIf TypeOf FieldControl Is Syncfusion.Windows.Forms.Tools.CheckBoxAdv Then
                        ' Against a Nothing Tag, Checked is compared with False, so only ticked
                        ' boxes enter the search, as the string "True".
                        If CType(FieldControl, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked <> FieldControl.Tag Then
                            HTSearch.Add(FieldControl.Name, CType(FieldControl, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked.ToString)
                        End If
                    ElseIf TypeOf FieldControl Is Syncfusion.Windows.Forms.Tools.DateTimePickerAdv Then
                        If CType(FieldControl, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value <> FieldControl.Tag Then
                            HTSearch.Add(FieldControl.Name, CType(FieldControl, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value)
                        End If
                    ElseIf TypeOf FieldControl Is Syncfusion.Windows.Forms.Tools.NumericTextBox Then
                        If CType(FieldControl, Syncfusion.Windows.Forms.Tools.NumericTextBox).Text <> FieldControl.Tag Then
                            HTSearch.Add(FieldControl.Name, CType(FieldControl, Syncfusion.Windows.Forms.Tools.NumericTextBox).Text)
                        End If
                    ElseIf TypeOf FieldControl Is Syncfusion.Windows.Forms.Tools.CurrencyEdit Then
                        If CType(FieldControl, Syncfusion.Windows.Forms.Tools.CurrencyEdit).Text <> FieldControl.Tag Then
                            HTSearch.Add(FieldControl.Name, CType(FieldControl, Syncfusion.Windows.Forms.Tools.CurrencyEdit).Text)
                        End If
                    ElseIf TypeOf FieldControl Is CheckedListBox Then
                        ' The checked items are always added, even when none is checked. Lookup
                        ' and MultiChoice fields have no case in the query builder below, so they
                        ' add no clause.
                        Dim checked As New ArrayList
                        For Each i As String In CType(FieldControl, CheckedListBox).CheckedItems
                            checked.Add(i)
                        Next
                        HTSearch.Add(FieldControl.Name, checked)
                    ElseIf TypeOf FieldControl Is Syncfusion.Windows.Forms.Tools.ComboBoxAdv Then
                        If CType(FieldControl, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).SelectedItem <> FieldControl.Tag Then
                            HTSearch.Add(FieldControl.Name, CType(FieldControl, Syncfusion.Windows.Forms.Tools.ComboBoxAdv).SelectedItem)
                        End If
                    End If

                Catch ex As Exception

                End Try


            Next

            Dim Query As New SPQuery

            ' Query.Query starts empty, so these appends produce the whole <Where> text in order.
            Query.Query &= "<Where>"
            Query.Query &= vbCrLf
            Dim OrCount As Integer = 0
            Dim ValueList As New ArrayList
            For Each key As String In HTSearch.Keys

                Dim field As SPField = ActiveFields(key)
                Dim Value As String = ""

                ' Only File, Text, Note, User, Choice, DateTime and Boolean fields produce a
                ' clause. Values of other types stay in HTSearch but add nothing to ValueList.
                Select Case field.Type
                    Case SPFieldType.File

                        Value &= "<Contains>"
                        ' SecurityElement.Escape replaces XML special characters, so typed text
                        ' cannot break the CAML: "R&D" is written as "R&amp;D".
                        Value &= String.Format("<FieldRef Name='{0}'/><Value Type='File'>{1}</Value>", key, System.Security.SecurityElement.Escape(CStr(HTSearch(key))))
                        Value &= "</Contains>"
                        ValueList.Add(Value)
                    Case SPFieldType.Text
                        Value &= "<Contains>"
                        Value &= String.Format("<FieldRef Name='{0}'/><Value Type='Text'>{1}</Value>", key, System.Security.SecurityElement.Escape(CStr(HTSearch(key))))
                        Value &= "</Contains>"
                        ValueList.Add(Value)
                    Case SPFieldType.Note
                        Value &= "<Contains>"
                        Value &= String.Format("<FieldRef Name='{0}'/><Value Type='Note'>{1}</Value>", key, System.Security.SecurityElement.Escape(CStr(HTSearch(key))))
                        Value &= "</Contains>"
                        ValueList.Add(Value)
                    Case SPFieldType.User
                        Value &= "<Eq>"
                        Value &= String.Format("<FieldRef Name='{0}'/><Value Type='User'>{1}</Value>", key, System.Security.SecurityElement.Escape(CStr(HTSearch(key))))
                        Value &= "</Eq>"
                        ValueList.Add(Value)
                    Case SPFieldType.Choice
                        Value &= "<Eq>"
                        Value &= String.Format("<FieldRef Name='{0}'/><Value Type='Choice'>{1}</Value>", key, System.Security.SecurityElement.Escape(CStr(HTSearch(key))))
                        Value &= "</Eq>"
                        ValueList.Add(Value)
                    Case SPFieldType.DateTime
                        Value &= "<Eq>"
                        ' Dates match by day only. The time part is dropped both by the yyyy-MM-dd
                        ' format and by IncludeTimeValue='False', so any time on 3 March matches a
                        ' value of 3 March.
                        Value &= String.Format("<FieldRef Name='{0}' IncludeTimeValue='False'/><Value Type='DateTime'>{1}</Value>", key, Format(CDate(HTSearch(key)), "yyyy-MM-dd"))
                        Value &= "</Eq>"
                        ValueList.Add(Value)
                    Case SPFieldType.Boolean

                        Value &= "<Eq>"
                        ' The stored value is the string "True", which the late-bound comparison
                        ' converts to True, so the CAML value is 1.
                        Value &= String.Format("<FieldRef Name='{0}'/><Value Type='Boolean'>{1}</Value>", key, IIf(HTSearch(key) = True, 1, 0))
                        Value &= "</Eq>"
                        ValueList.Add(Value)
                End Select
            Next

            ' Opens ValueList.Count − 1 <And> elements, one for each clause after the first. When
            ' fewer than two clauses exist, the inner loop does not run and none are opened.
            If HTSearch.Count > 1 Then

                For x As Integer = 1 To ValueList.Count - 1
                    Query.Query &= "<And>"
                    Query.Query &= vbCrLf
                Next
            End If

            ' CAML <And> takes exactly two conditions, so the <And> tags opened above nest the
            ' clauses, each one after the first closing one of them. With four clauses A, B, C, D
            ' the text becomes <And><And><And>A B</And> C</And> D</And>. With two it is
            ' <And>A B</And>, and a single clause stands alone.
            For x As Integer = 0 To ValueList.Count - 1 Step 2
                Query.Query += vbCrLf & ValueList(x) & vbCrLf
                If x > 0 Then Query.Query += "</And>"


                ' An odd count leaves the last pass with one clause. With A, B and C, the pass at
                ' x = 2 writes C and the closing </And> from the line above and adds nothing here,
                ' giving <And><And>A B</And> C</And>.
                If x + 1 > ValueList.Count - 1 Then
                    Query.Query += vbCrLf
                Else
                    Query.Query += vbCrLf & ValueList(x + 1)
                End If

                Query.Query += vbCrLf
                Query.Query += IIf(x + 1 > ValueList.Count - 1, "", "</And>")

                Query.Query += vbCrLf
            Next

            ' With no clauses the loop above never ran, and the text is an empty <Where> element.
            Query.Query += vbCrLf
            Query.Query += vbCrLf
            Query.Query += "</Where>"
            Query.Query += vbCrLf
            ' Nothing for a web scope, so the query then sets no folder.
            Query.Folder = ActiveFolder
            ListViewSearchResults.Items.Clear()

            ' Recursive scope returns the files in every subfolder below Query.Folder, not only
            ' its direct children. It follows the Sub Folders box.
            Query.ViewAttributes = IIf(CheckBoxAdvRecursive.Checked, "Scope=""Recursive""", "")

            ' The columns are added on the first search only; later searches clear just the rows.
            If ListViewSearchResults.Columns.Count = 0 Then
                ListViewSearchResults.Columns.Add("Name", 150)
                ListViewSearchResults.Columns.Add("Path", 100)
                ListViewSearchResults.Columns.Add("Type", 50)
                ListViewSearchResults.Columns.Add("Size", 50)
                ListViewSearchResults.Columns.Add("Created", 90)
                ListViewSearchResults.Columns.Add("Modified", 90)
            End If

            Try

                ListViewSearchResults.FullRowSelect = True
                ListViewSearchResults.AllowDrop = True

                ' The same query runs on every library in the scope. A library whose query throws
                ' is skipped by the inner catch, and rows from the other libraries are still
                ' listed.
                For Each [Lib] As SPDocumentLibrary In ActiveLibs

                    Try
                        For Each Item As SPListItem In [Lib].GetItems(Query)
                            Dim LVI As ListViewItem = ListViewSearchResults.Items.Add(Item.Name)

                            ' Tag gets the SPFile or SPFolder the row stands for, and the
                            ' context-menu and properties code read it from there. Rows of other
                            ' object types get no Tag.
                            If Item.FileSystemObjectType = SPFileSystemObjectType.File Then

                                LVI.Tag = Item.File
                                LVI.SubItems.Add(Item.File.ServerRelativeUrl)
                                LVI.SubItems.Add("File")
                                ' SPFile.Length is the size in bytes. Folder and unknown rows show
                                ' 0.
                                LVI.SubItems.Add(Item.File.Length)

                            ElseIf Item.FileSystemObjectType = SPFileSystemObjectType.Folder Then
                                LVI.Tag = Item.Folder
                                LVI.SubItems.Add(Item.Folder.ServerRelativeUrl)
                                LVI.SubItems.Add("Folder")
                                LVI.SubItems.Add(0)
                            Else
                                LVI.SubItems.Add(Item.Url)
                                LVI.SubItems.Add("Unknown")
                                LVI.SubItems.Add(0)
                            End If

                            LVI.SubItems.Add(Item("Created"))
                            LVI.SubItems.Add(Item("Modified"))


                        Next
                    Catch ex As Exception

                    End Try

                Next
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

        sender.Enabled = True
    End Sub

    ''' <summary>
    ''' Drags an ArrayList of the selected ListViewItems, so a drop target receives the rows with
    ''' the SharePoint objects in their Tags.
    ''' </summary>
    Private Sub ListViewSearchResults_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListViewSearchResults.ItemDrag
        Dim selectedLinks As New ArrayList
        For Each item As ListViewItem In DirectCast(sender, ListView).SelectedItems
            selectedLinks.Add(item)
        Next

        'Drag the selected items
        Me.ListViewSearchResults.DoDragDrop(selectedLinks, DragDropEffects.All)
    End Sub

    ''' <summary>
    ''' Handles both check boxes, but TopMost always follows only the Top box. A change to the
    ''' Recursive box just sets it again to the same value.
    ''' </summary>
    Private Sub CheckBoxAdvTop_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxAdvTop.CheckStateChanged, CheckBoxAdvRecursive.CheckStateChanged
        Me.TopMost = CheckBoxAdvTop.Checked
    End Sub

    ''' <summary>
    ''' The sender is a Versions submenu entry whose Tag the menu's Opening handler set to an
    ''' SPFileVersion. The path is MossServer, then the web's server-relative URL, a slash and the
    ''' version's Url, and it is opened through explorer.
    ''' </summary>
    Private Sub Version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Version As SPFileVersion = sender.Tag
        Try
            Dim FilePath As String = ClassSettings.MossServer & Version.File.ParentFolder.ParentWeb.ServerRelativeUrl & "/" & Version.Url
            Shell("explorer """ & FilePath & """", vbMinimizedFocus)

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Sets the menu items up for the first selected row. If nothing is selected or the Tag is not
    ''' an SPFile, the catch leaves the items as they were.
    ''' </summary>
    Private Sub ContextMenuStripExMOSSFiles_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripExMOSSFiles.Opening
        Try

            Dim item As SPFile = ListViewSearchResults.SelectedItems(0).Tag

            PropertiesToolStripMenuItem1.Enabled = True
            OpenToolStripMenuItem.Enabled = True
            DeleteToolStripMenuItem1.Enabled = True

            ExtractToolStripMenuItem.Enabled = False
            ' Extract is enabled only for a .zip extension, matched case-insensitively through
            ' ToLower.
            If System.IO.Path.GetExtension(item.Name).ToLower = ".zip" Then
                ExtractToolStripMenuItem.Enabled = True
            End If

            ' With several rows selected, Rename and the library-dependent items keep their
            ' previous state.
            If ListViewSearchResults.SelectedItems.Count > 1 Then
                Exit Sub
            End If
            RenameToolStripMenuItem.Visible = True
            RenameToolStripMenuItem.Enabled = True

            ' The library's settings decide which of the next three items are enabled.
            Dim [lib] As SPDocumentLibrary = item.ParentFolder.ParentWeb.Lists(item.ParentFolder.ContainingDocumentLibrary)

            VersionsToolStripMenuItem.Enabled = [lib].EnableVersioning
            ' Check In is enabled only when the library forces check-out.
            CheckinToolStripMenuItem.Enabled = [lib].ForceCheckout
            ApproveToolStripMenuItem.Enabled = [lib].EnableModeration

            If VersionsToolStripMenuItem.Enabled Then
                VersionsToolStripMenuItem.Visible = True
                ' The Versions submenu is rebuilt on each opening, one entry per version, and each
                ' entry keeps its SPFileVersion in Tag for Version_Click.
                VersionsToolStripMenuItem.DropDownItems.Clear()

                For Each Version As SPFileVersion In item.Versions
                    Dim mi As ToolStripItem = VersionsToolStripMenuItem.DropDownItems.Add(Version.VersionLabel)
                    mi.Tag = Version
                    AddHandler mi.Click, AddressOf Version_Click
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks in each selected file with an empty comment. A file that fails is skipped and the
    ''' rest are still processed.
    ''' </summary>
    Private Sub CheckinToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckinToolStripMenuItem.Click
        Try
            For Each lvi As ListViewItem In ListViewSearchResults.SelectedItems
                Dim item As SPFile = lvi.Tag
                Try
                    item.CheckIn("")
                Catch ex As Exception
                End Try

            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Publishes and then approves each selected file. Each call has its own Try, so Approve is
    ''' still tried when Publish fails.
    ''' </summary>
    Private Sub ApproveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApproveToolStripMenuItem.Click
        For Each lvi As ListViewItem In ListViewSearchResults.SelectedItems
            Dim item As SPFile = lvi.Tag

            Try
                Try
                    item.Publish("")
                Catch ex As Exception

                End Try
                Try
                    item.Approve("")
                Catch ex As Exception

                End Try

            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            For Each lvi As ListViewItem In ListViewSearchResults.SelectedItems
                Dim item As SPFile = lvi.Tag
                Try

                    ' The same path form as Version_Click is used: MossServer, the web's
                    ' server-relative URL, a slash and the file's Url, opened through explorer.
                    Shell("explorer """ & ClassSettings.MossServer & item.ParentFolder.ParentWeb.ServerRelativeUrl & "/" & item.Url & """", vbMinimizedFocus)
                Catch ex As Exception
                End Try

            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        Try
            For Each lvi As ListViewItem In ListViewSearchResults.SelectedItems
                Dim item As SPFile = lvi.Tag
                Try
                    ' UseRecycle chooses between moving the file to the recycle bin and deleting
                    ' it outright. The row stays in the list either way.
                    If ClassSettings.UseRecycle Then
                        item.Recycle()
                    Else
                        item.Delete()
                    End If
                Catch ex As Exception
                End Try

            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Renames the first selected file through its Name field. An unchanged name and a blank entry,
    ''' which is also what a cancelled InputBox returns, are both ignored.
    ''' </summary>
    Private Sub RenameToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RenameToolStripMenuItem.Click
        Try
            Dim item As SPFile = ListViewSearchResults.SelectedItems(0).Tag
            Dim StrNewName As String = InputBox("Enter New Name", "Enter New Name:", item.Name)
            If item.Name <> StrNewName And StrNewName.Trim <> "" Then
                ' The new name passes through SharedModule.MapBadChars before it is stored.
                item.Item("Name") = SharedModule.MapBadChars(StrNewName)
                ' SystemUpdate saves the item without changing its Modified and Modified By values
                ' or creating a new version.
                item.Item.SystemUpdate()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub VersionsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VersionsToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Starts one "ExtractFile" action for each selected file, passing a one-file list and the
    ''' file's parent folder. ClassSettings.Overwrite goes in as the Move flag.
    ''' </summary>
    Private Sub ExtractToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtractToolStripMenuItem.Click
        Try
            Dim List As New ArrayList

            For Each item As ListViewItem In ListViewSearchResults.SelectedItems
                List.Add(item.Tag)
            Next

            Dim ParentFolder As SPFolder = Nothing

            For Each file As SPFile In List
                ParentFolder = file.ParentFolder
                RunMOSSAction("ExtractFile", New Object() {New ArrayList(New SPFile() {file}), ParentFolder}, ClassSettings.Overwrite)
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hands the action name and its arguments to StatusForm.MossClass under the keys "Method" and
    ''' "MethodValues", with Move set and Abort and Pause cleared, and then shows StatusForm.
    ''' </summary>
    Public Sub RunMOSSAction(ByVal Method As String, ByVal MethodValues As Object(), ByVal Move As Boolean)

        Dim ClassSetting As TortaNixLiveFile.MossSyncSettingsClass.MOSSSyncSettings = Me.ClassSettings
        ClassSetting.Move = Move
        ' The status window sets Abort when a run ends, and these settings serve every run.
        ClassSetting.Abort = False
        ClassSetting.Pause = False
        Dim ActionProperties As New Hashtable
        ActionProperties.Add("Method", Method)
        ActionProperties.Add("MethodValues", MethodValues)
        ' The status window's MossClass is created only on first use and reused for later actions.
        If StatusForm.MossClass Is Nothing Then StatusForm.MossClass = New MOSSSyncClass
        StatusForm.MossClass.ClassSetting = ClassSetting
        StatusForm.MossClass.ClassSetting.ActionProperties = ActionProperties
        ' StatusForm here is the project's default form instance, so each action reuses the same
        ' window.
        StatusForm.Show()
    End Sub


    ''' <summary>
    ''' Sends the selected rows to PropsForm. It does nothing unless PropsForm exists, is not
    ''' disposed and at least one row is selected. One row sends its Tag object, and several rows
    ''' send an SPFile array.
    ''' </summary>
    Public Sub LoadProperties()
        Try
            If Not PropsForm Is Nothing Then
                If PropsForm.IsDisposed Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
            If ListViewSearchResults.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            Dim item As SPFile = ListViewSearchResults.SelectedItems(0).Tag
            If ListViewSearchResults.SelectedItems.Count = 1 Then
                PropsForm.LoadProperties(ListViewSearchResults.SelectedItems(0).Tag)
            Else
                Dim Objects(ListViewSearchResults.SelectedItems.Count - 1) As SPFile
                For X As Integer = 0 To ListViewSearchResults.SelectedItems.Count - 1
                    Objects(X) = ListViewSearchResults.SelectedItems(X).Tag

                Next
                PropsForm.LoadProperties(Objects)
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' SetupPropsForm must run first, because LoadProperties() returns at once while PropsForm is
    ''' Nothing.
    ''' </summary>
    Private Sub PropertiesToolStripMenuItemTree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PropertiesToolStripMenuItem1.Click
        SetupPropsForm(Nothing)
        LoadProperties()

    End Sub

    ''' <summary>
    ''' Creates PropsForm when it is missing or disposed, keeps it on top and shows it. A
    ''' non-Nothing senderObject is loaded straight into it.
    ''' </summary>
    Public Sub SetupPropsForm(ByVal senderObject As Object)

        If PropsForm Is Nothing Then
            PropsForm = New PropertiesForm
        ElseIf PropsForm.IsDisposed Then
            PropsForm = New PropertiesForm
        End If
        PropsForm.CheckBoxAdvTop.Checked = True
        PropsForm.Show()
        If Not senderObject Is Nothing Then
            PropsForm.LoadProperties(senderObject)
        End If
    End Sub

    ''' <summary>
    ''' MouseUp and KeyUp refresh the properties window for any selection, including several rows.
    ''' </summary>
    Private Sub ListViewSearchResults_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewSearchResults.MouseUp
        LoadProperties()

    End Sub

    Private Sub ListViewSearchResults_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewSearchResults.KeyUp
        LoadProperties()
    End Sub

    ''' <summary>
    ''' A selection change refreshes the properties window only when exactly one row is selected.
    ''' Multi-row selections reach it through MouseUp or KeyUp.
    ''' </summary>
    Private Sub ListViewSearchResults_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewSearchResults.SelectedIndexChanged
        If ListViewSearchResults.SelectedItems.Count = 1 Then
            LoadProperties()
        End If
    End Sub

    ''' <summary>
    ''' KeyData includes modifier keys, so only a plain Enter in an input starts the search;
    ''' Shift+Enter does not.
    ''' </summary>
    Private Sub CheckForEnter_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyData = Keys.Enter Then
            ButtonAdvSearch_Click(ButtonAdvSearch, Nothing)
        End If
    End Sub

End Class
