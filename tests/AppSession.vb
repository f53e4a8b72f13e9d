Imports System.IO
Imports System.Drawing
Imports ValmeRa

''' <summary>
''' The main window as the program opens it, with the test's own local folder, SharePoint site
''' (http://localhost in the run's store, with a library "Shared Documents") and program folders.
''' Use it on the UI thread (TestEnvironment.OnUi).
''' </summary>
Friend Class AppSession
    Public ReadOnly Form As DemoFileMigrateMainForm
    Public ReadOnly Local As String
    Public Shared ReadOnly Site As String = Path.Combine(Environment.GetEnvironmentVariable("SHAREPOINT_STORE"), "localhost")

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Site, "Shared Documents"))
        Local = NewFolder("local")
        Form = New DemoFileMigrateMainForm
        Form.Show()
        Assert.True(WaitFor(Function() Form.Visible))
        ' The program keeps profiles, history and logs beside its executable: here, the test's own.
        Dim AppFolder As String = NewFolder("app")
        SharedModule.ProfileDir = Directory.CreateDirectory(Path.Combine(AppFolder, "Profiles")).FullName
        SharedModule.HistoryDir = Directory.CreateDirectory(Path.Combine(AppFolder, "History")).FullName
        SharedModule.ScheduleFile = Path.Combine(AppFolder, "Schedule.cfg")
    End Sub

    ''' <summary>
    ''' Types the site address and presses Refresh.
    ''' </summary>
    Public Sub Connect(Optional ByVal Address As String = "http://localhost")
        Form.TextBoxMOSSServer.Text = Address
        Form.ButtonAdvRefreshMOSS.PerformClick()
    End Sub

    ''' <summary>
    ''' Selects the node of the SharePoint tree reached by the texts of Path below the site node.
    ''' </summary>
    Public Function SelectMoss(ByVal ParamArray Path As String()) As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
        Dim Node As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = Form.TreeViewAdvMOSS.Nodes(0)
        Form.TreeViewAdvMOSS.SelectedNode = Nothing
        Form.TreeViewAdvMOSS.SelectedNode = Node
        For Each Text As String In Path
            Node = Node.Nodes.Cast(Of Syncfusion.Windows.Forms.Tools.TreeNodeAdv).First(Function(n) n.Text = Text)
            Form.TreeViewAdvMOSS.SelectedNode = Node
        Next
        Return Node
    End Function

    ''' <summary>
    ''' Puts a node for Folder on the local tree and selects it, as Add Path does.
    ''' </summary>
    Public Sub SelectLocal(ByVal Folder As String)
        Dim Node As New Syncfusion.Windows.Forms.Tools.TreeNodeAdv(Folder)
        Node.Tag = Folder
        Form.TreeViewAdvFiles.Nodes.Add(Node)
        Form.TreeViewAdvFiles.SelectedNode = Node
    End Sub

    ''' <summary>
    ''' Clicks the menu item reached by the texts of Path (access keys left out).
    ''' </summary>
    Public Sub ClickMenu(ByVal ParamArray Path As String())
        Dim Items As ToolStripItemCollection = Form.MainMenuStrip.Items
        Dim Item As ToolStripMenuItem = Nothing
        For Each Text As String In Path
            Item = Items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text.Replace("&", "") = Text)
            Items = Item.DropDownItems
        Next
        Item.PerformClick()
    End Sub

    Public Function SharePointFile(ByVal ParamArray Parts As String()) As String
        Return Path.Combine({Site}.Concat(Parts).ToArray)
    End Function

    ''' <summary>
    ''' A new document library of the test's own in the site, with the settings given as attribute
    ''' and value pairs of its List element in the stand-in's XML (EnableVersioning, True, ...).
    ''' </summary>
    Public Shared Function NewLibrary(ByVal Name As String, ByVal ParamArray Settings As String()) As String
        Dim Title As String = Name & "-" & Guid.NewGuid.ToString("N").Substring(0, 6)
        Directory.CreateDirectory(Path.Combine(Site, Title))
        Dim Opened As New Microsoft.SharePoint.SPSite("http://localhost")
        Dim Doc As XDocument = XDocument.Load(Site & ".xml")
        Dim List As XElement = Doc.Descendants("List").First(Function(l) CStr(l.Attribute("Title")) = Title)
        For I As Integer = 0 To Settings.Length - 1 Step 2
            List.SetAttributeValue(Settings(I), Settings(I + 1))
        Next
        Doc.Save(Site & ".xml")
        Return Title
    End Function

    ''' <summary>
    ''' The file at a server-relative URL, read through a new connection to the site.
    ''' </summary>
    Public Shared Function SharePointItem(ByVal Url As String) As Microsoft.SharePoint.SPFile
        Return New Microsoft.SharePoint.SPSite("http://localhost").RootWeb.GetFile(Url)
    End Function

    ''' <summary>
    ''' Presses Start Copy and returns once the status window has closed.
    ''' </summary>
    Public Sub StartCopy()
        Assert.True(Form.ButtonAdv1.Enabled)
        Form.ButtonAdv1.PerformClick()
    End Sub

    ''' <summary>
    ''' Calls a control's protected On... method, as the control does when the event happens.
    ''' </summary>
    Public Shared Sub Raise(ByVal Target As Object, ByVal Method As String, ByVal Args As EventArgs)
        Target.GetType.GetMethod(Method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(Target, {Args})
    End Sub

    ''' <summary>
    ''' Drops Data on Target as a drag with the left button does, or a Ctrl-drag (a move).
    ''' </summary>
    Public Shared Sub Drop(ByVal Target As Control, ByVal Data As DataObject, Optional ByVal Move As Boolean = False)
        Raise(Target, "OnDragDrop", New DragEventArgs(Data, If(Move, 9, 1), 0, 0, DragDropEffects.All, If(Move, DragDropEffects.Move, DragDropEffects.Copy)))
    End Sub

    ''' <summary>
    ''' Drags the SharePoint tree's node Source over the middle of Target, coming from a place that
    ''' took a copy, and returns the event as the tree left it.
    ''' </summary>
    Public Function DragOverNode(ByVal Source As Syncfusion.Windows.Forms.Tools.TreeNodeAdv, ByVal Target As Syncfusion.Windows.Forms.Tools.TreeNodeAdv, Optional ByVal Move As Boolean = False) As DragEventArgs
        Target.EnsureVisible()
        Dim At As Point = Form.TreeViewAdvMOSS.PointToScreen(New Point(Target.Bounds.Left + 5, Target.Bounds.Top + Target.Bounds.Height \ 2))
        Dim Over As New DragEventArgs(New DataObject(Source), If(Move, 9, 1), At.X, At.Y, DragDropEffects.All, DragDropEffects.Copy)
        Raise(Form.TreeViewAdvMOSS, "OnDragOver", Over)
        Return Over
    End Function

    ''' <summary>
    ''' Drags the SharePoint tree's node Source over the middle of Target and drops it there.
    ''' </summary>
    Public Sub DropNode(ByVal Source As Syncfusion.Windows.Forms.Tools.TreeNodeAdv, ByVal Target As Syncfusion.Windows.Forms.Tools.TreeNodeAdv, Optional ByVal Move As Boolean = False)
        Dim Over As DragEventArgs = DragOverNode(Source, Target, Move)
        Raise(Form.TreeViewAdvMOSS, "OnDragDrop", New DragEventArgs(Over.Data, Over.KeyState, Over.X, Over.Y, DragDropEffects.All, If(Move, DragDropEffects.Move, DragDropEffects.Copy)))
    End Sub

    ''' <summary>
    ''' Types Label into the label editor open on Node and ends the edit with it.
    ''' </summary>
    Public Shared Sub EditLabel(ByVal Tree As Control, ByVal Node As TreeNode, ByVal Label As String)
        Tree.Controls.OfType(Of TextBox).Single.Text = Label
        Node.EndEdit(False)
    End Sub

    ''' <summary>
    ''' Opens a context menu as a right click does: its Opening handler runs.
    ''' </summary>
    Public Shared Sub OpenMenu(ByVal Menu As ContextMenuStrip)
        Raise(Menu, "OnOpening", New System.ComponentModel.CancelEventArgs)
    End Sub

    ''' <summary>
    ''' A new library with the content type Contract (Name, Title, Colour a Choice, Reviewed a
    ''' Boolean, Tags a MultiChoice, Owner a User, Customer a Lookup on the titles of the files in a
    ''' second new library, which holds one file titled Acme).
    ''' </summary>
    Public Shared Function NewContractLibrary(ByVal ParamArray Settings As String()) As String
        Dim Customers As String = NewLibrary("Customers")
        Dim Opened As New Microsoft.SharePoint.SPSite("http://localhost")
        Dim Acme = Opened.RootWeb.GetFolder("/" & Customers).Files.Add("/" & Customers & "/acme.doc", New Byte() {1})
        Acme.Item("Title") = "Acme"
        Acme.Item.Update()
        Dim Title As String = NewLibrary("Contracts", Settings)
        Dim Doc As XDocument = XDocument.Load(Site & ".xml")
        Dim List As XElement = Doc.Descendants("List").First(Function(l) CStr(l.Attribute("Title")) = Title)
        List.Add(XElement.Parse("<Field Name='Colour' DisplayName='Colour' Type='Choice'><Choice>Red</Choice><Choice>Blue</Choice></Field>"),
                 XElement.Parse("<Field Name='Reviewed' DisplayName='Reviewed' Type='Boolean'/>"),
                 XElement.Parse("<Field Name='Tags' DisplayName='Tags' Type='MultiChoice'><Choice>Legal</Choice><Choice>Sales</Choice><Choice>Sales Leads</Choice></Field>"),
                 XElement.Parse("<Field Name='Owner' DisplayName='Owner' Type='User'/>"),
                 XElement.Parse("<Field Name='Customer' DisplayName='Customer' Type='Lookup' List='" & Customers & "' ShowField='Title'/>"),
                 XElement.Parse("<ContentType Name='Contract' DisplayFormTemplateName='DocumentLibraryForm'>" & String.Concat({"FileLeafRef", "Title", "Colour", "Reviewed", "Tags", "Owner", "Customer"}.Select(Function(f) "<FieldRef Name='" & f & "'/>")) & "</ContentType>"))
        Doc.Save(Site & ".xml")
        Return Title
    End Function

    ''' <summary>
    ''' Adds a file of the Contract type with the given field values (internal name, value pairs).
    ''' </summary>
    Public Shared Sub AddContract(ByVal Url As String, ByVal ParamArray Fields As String())
        Dim Opened As New Microsoft.SharePoint.SPSite("http://localhost")
        Dim Added = Opened.RootWeb.GetFolder(Url.Substring(0, Url.LastIndexOf("/"))).Files.Add(Url, New Byte() {1, 2, 3})
        Added.Item("ContentTypeId") = Added.Item.ParentList.ContentTypes("Contract").Id
        For I As Integer = 0 To Fields.Length - 1 Step 2
            Added.Item(Fields(I)) = Fields(I + 1)
        Next
        Added.Item.Update()
    End Sub

    Public Sub Close()
        ' Closing the main window would end the process (its FormClosing runs End), so the test
        ' hides it instead.
        Form.Hide()
    End Sub
End Class
