Partial Friend Class DemoFileMigrateMainForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNodeAdvStyleInfo1 As Syncfusion.Windows.Forms.Tools.TreeNodeAdvStyleInfo = New Syncfusion.Windows.Forms.Tools.TreeNodeAdvStyleInfo()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DemoFileMigrateMainForm))
        Dim TreeNodeAdvStyleInfo2 As Syncfusion.Windows.Forms.Tools.TreeNodeAdvStyleInfo = New Syncfusion.Windows.Forms.Tools.TreeNodeAdvStyleInfo()
        Me.LabelSourceFolder = New System.Windows.Forms.Label()
        Me.SplitContainerAdv1 = New Syncfusion.Windows.Forms.Tools.SplitContainerAdv()
        Me.SplitContainerAdv3 = New Syncfusion.Windows.Forms.Tools.SplitContainerAdv()
        Me.TreeViewAdvFiles = New Syncfusion.Windows.Forms.Tools.TreeViewAdv()
        Me.ContextMenuStripExfileTree = New Syncfusion.Windows.Forms.Tools.ContextMenuStripEx()
        Me.MenuRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddUNCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ListViewFiles = New System.Windows.Forms.ListView()
        Me.ToolStripEx2 = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.ToolStripLabelFilePath = New System.Windows.Forms.ToolStripLabel()
        Me.SplitContainerAdv2 = New Syncfusion.Windows.Forms.Tools.SplitContainerAdv()
        Me.TreeViewAdvMOSS = New Syncfusion.Windows.Forms.Tools.TreeViewAdv()
        Me.ContextMenuStripExMossTree = New Syncfusion.Windows.Forms.Tools.ContextMenuStripEx()
        Me.CreateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentLibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhotoLibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckInAllItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApproveAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenInSharePointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmptyRecycleBinToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmptyAllSiteRecycleBinsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListViewMOSS = New System.Windows.Forms.ListView()
        Me.ContextMenuStripExMOSSFiles = New Syncfusion.Windows.Forms.Tools.ContextMenuStripEx()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckinToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApproveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtractToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IconViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PropertiesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEx1 = New Syncfusion.Windows.Forms.Tools.ToolStripEx()
        Me.ToolStripLabelMOSSPath = New System.Windows.Forms.ToolStripLabel()
        Me.CheckBoxAdvModified = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.CheckBoxAdvCreated = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.CheckBoxAdvOnlyCopyTypes = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.TextBoxExtExtentions = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.CheckBoxAdvDeleteOnceCopied = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.ButtonAdv1 = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.ButtonAdvRefreshMOSS = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.TextBoxMOSSServer = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButtonAdvAddVersion = New Syncfusion.Windows.Forms.Tools.RadioButtonAdv()
        Me.RadioButtonAdvSkipIfSame = New Syncfusion.Windows.Forms.Tools.RadioButtonAdv()
        Me.RadioButtonAdvOverwrite = New Syncfusion.Windows.Forms.Tools.RadioButtonAdv()
        Me.AutoLabel2 = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.CheckBoxAdvSubFolders = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.CheckBoxAdvOwner = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.DateTimePickerAdvStartDate = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv()
        Me.DateTimePickerAdvEndDate = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv()
        Me.CheckBoxAdvDateRange = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDownExtFileSize = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.CheckBoxAdvMaxFileSize = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.RadioButtonAdvFile2Moss = New Syncfusion.Windows.Forms.Tools.RadioButtonAdv()
        Me.RadioButtonAdvMoss2File = New Syncfusion.Windows.Forms.Tools.RadioButtonAdv()
        Me.GradientPanel1 = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.ImageListAdv1 = New Syncfusion.Windows.Forms.Tools.ImageListAdv(Me.components)
        Me.CheckBoxAdvOriginalPath = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.CheckBoxAdvCreateTopFolder = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.ParentBarItem1 = New Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem()
        Me.ButtonAdvMappings = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.CheckBoxAdvAutoApprove = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.CheckBoxAdvAutoCheckIn = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.CheckBoxAdvRecycle = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.MainFrameBarManager1 = New Syncfusion.Windows.Forms.Tools.XPMenus.MainFrameBarManager(Me)
        Me.Bar1 = New Syncfusion.Windows.Forms.Tools.XPMenus.Bar(Me.MainFrameBarManager1, "MainForm")
        Me.ParentBarItem3 = New Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem()
        Me.BarItemSaveProfile = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.ParentBarItemRecent = New Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem()
        Me.BarItemProfiles = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.BarItemSearch = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.ParentBarItem2 = New Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem()
        Me.BarItemScheduler = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.BarItemStartScheduler = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.BarItemStopScheduler = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.BarItemLogs = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.BarItemExit = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.ParentBarItem6 = New Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem()
        Me.BarItemAbout = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.BarItemHelp = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.BarItemLoadProfile = New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem()
        Me.LabelDestMossPath = New System.Windows.Forms.Label()
        CType(Me.SplitContainerAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerAdv1.Panel1.SuspendLayout()
        Me.SplitContainerAdv1.Panel2.SuspendLayout()
        Me.SplitContainerAdv1.SuspendLayout()
        CType(Me.SplitContainerAdv3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerAdv3.Panel1.SuspendLayout()
        Me.SplitContainerAdv3.Panel2.SuspendLayout()
        Me.SplitContainerAdv3.SuspendLayout()
        CType(Me.TreeViewAdvFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripExfileTree.SuspendLayout()
        Me.ToolStripEx2.SuspendLayout()
        CType(Me.SplitContainerAdv2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerAdv2.Panel1.SuspendLayout()
        Me.SplitContainerAdv2.Panel2.SuspendLayout()
        Me.SplitContainerAdv2.SuspendLayout()
        CType(Me.TreeViewAdvMOSS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripExMossTree.SuspendLayout()
        Me.ContextMenuStripExMOSSFiles.SuspendLayout()
        Me.ToolStripEx1.SuspendLayout()
        CType(Me.CheckBoxAdvModified, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvCreated, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvOnlyCopyTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvDeleteOnceCopied, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioButtonAdvAddVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioButtonAdvSkipIfSame, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioButtonAdvOverwrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvSubFolders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePickerAdvStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePickerAdvStartDate.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePickerAdvEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePickerAdvEndDate.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvDateRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownExtFileSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvMaxFileSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioButtonAdvFile2Moss, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioButtonAdvMoss2File, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GradientPanel1.SuspendLayout()
        CType(Me.CheckBoxAdvOriginalPath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvCreateTopFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvAutoApprove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvAutoCheckIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvRecycle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainFrameBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'LabelSourceFolder
        Me.LabelSourceFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelSourceFolder.AutoSize = True
        Me.LabelSourceFolder.BackColor = System.Drawing.Color.Transparent
        Me.LabelSourceFolder.Location = New System.Drawing.Point(12, 595)
        Me.LabelSourceFolder.Name = "LabelSourceFolder"
        Me.LabelSourceFolder.Size = New System.Drawing.Size(95, 13)
        Me.LabelSourceFolder.TabIndex = 8
        Me.LabelSourceFolder.Text = "No Source Path"
        Me.LabelSourceFolder.Visible = False
        'SplitContainerAdv1
        Me.SplitContainerAdv1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerAdv1.HotExpandLine = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.SplitContainerAdv1.Location = New System.Drawing.Point(14, 80)
        Me.SplitContainerAdv1.Name = "SplitContainerAdv1"
        'SplitContainerAdv1.Panel1
        Me.SplitContainerAdv1.Panel1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(203, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(231, Byte), Integer)))
        Me.SplitContainerAdv1.Panel1.Controls.Add(Me.SplitContainerAdv3)
        Me.SplitContainerAdv1.Panel1.Controls.Add(Me.ToolStripEx2)
        'SplitContainerAdv1.Panel2
        Me.SplitContainerAdv1.Panel2.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(203, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(231, Byte), Integer)))
        Me.SplitContainerAdv1.Panel2.Controls.Add(Me.SplitContainerAdv2)
        Me.SplitContainerAdv1.Panel2.Controls.Add(Me.ToolStripEx1)
        Me.SplitContainerAdv1.Size = New System.Drawing.Size(661, 538)
        Me.SplitContainerAdv1.SplitterDistance = 272
        Me.SplitContainerAdv1.Style = Syncfusion.Windows.Forms.Tools.Enums.Style.Office2003
        Me.SplitContainerAdv1.TabIndex = 9
        Me.SplitContainerAdv1.Text = "No Source Path"
        Me.SplitContainerAdv1.ThemesEnabled = True
        'SplitContainerAdv3
        Me.SplitContainerAdv3.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(221, Byte), Integer)))
        Me.SplitContainerAdv3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerAdv3.HotBackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(171, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(103, Byte), Integer)))
        Me.SplitContainerAdv3.HotExpandLine = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.SplitContainerAdv3.Location = New System.Drawing.Point(0, 16)
        Me.SplitContainerAdv3.Name = "SplitContainerAdv3"
        Me.SplitContainerAdv3.Orientation = System.Windows.Forms.Orientation.Vertical
        'SplitContainerAdv3.Panel1
        Me.SplitContainerAdv3.Panel1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(203, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(231, Byte), Integer)))
        Me.SplitContainerAdv3.Panel1.Controls.Add(Me.TreeViewAdvFiles)
        'SplitContainerAdv3.Panel2
        Me.SplitContainerAdv3.Panel2.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(203, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(231, Byte), Integer)))
        Me.SplitContainerAdv3.Panel2.Controls.Add(Me.ListViewFiles)
        Me.SplitContainerAdv3.Size = New System.Drawing.Size(272, 522)
        Me.SplitContainerAdv3.SplitterDistance = 325
        Me.SplitContainerAdv3.Style = Syncfusion.Windows.Forms.Tools.Enums.Style.Office2003
        Me.SplitContainerAdv3.TabIndex = 20
        Me.SplitContainerAdv3.Text = "SplitContainerAdv3"
        'TreeViewAdvFiles
        Me.TreeViewAdvFiles.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.WhileMouseDown
        Me.TreeViewAdvFiles.AllowDrop = True
        TreeNodeAdvStyleInfo1.EnsureDefaultOptionedChild = True
        Me.TreeViewAdvFiles.BaseStylePairs.AddRange(New Syncfusion.Windows.Forms.Tools.StyleNamePair() {New Syncfusion.Windows.Forms.Tools.StyleNamePair("Standard", TreeNodeAdvStyleInfo1)})
        Me.TreeViewAdvFiles.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.TreeViewAdvFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeViewAdvFiles.ContextMenuStrip = Me.ContextMenuStripExfileTree
        Me.TreeViewAdvFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewAdvFiles.HelpTextControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeViewAdvFiles.HelpTextControl.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewAdvFiles.HelpTextControl.Name = "helpText"
        Me.TreeViewAdvFiles.HelpTextControl.Size = New System.Drawing.Size(49, 15)
        Me.TreeViewAdvFiles.HelpTextControl.TabIndex = 0
        Me.TreeViewAdvFiles.HelpTextControl.Text = "help text"
        Me.TreeViewAdvFiles.LeftImageList = Me.ImageList1
        Me.TreeViewAdvFiles.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewAdvFiles.Name = "TreeViewAdvFiles"
        Me.TreeViewAdvFiles.Size = New System.Drawing.Size(272, 325)
        Me.TreeViewAdvFiles.TabIndex = 19
        Me.TreeViewAdvFiles.Text = "TreeViewAdv1"
        Me.TreeViewAdvFiles.ToolTipControl.BackColor = System.Drawing.SystemColors.Info
        Me.TreeViewAdvFiles.ToolTipControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeViewAdvFiles.ToolTipControl.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewAdvFiles.ToolTipControl.Name = "toolTip"
        Me.TreeViewAdvFiles.ToolTipControl.Size = New System.Drawing.Size(41, 15)
        Me.TreeViewAdvFiles.ToolTipControl.TabIndex = 1
        Me.TreeViewAdvFiles.ToolTipControl.Text = "toolTip"
        'ContextMenuStripExfileTree
        Me.ContextMenuStripExfileTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuRefresh, Me.AddUNCToolStripMenuItem, Me.NewFolderToolStripMenuItem, Me.DeleteToolStripMenuItem2, Me.RenameToolStripMenuItem1})
        Me.ContextMenuStripExfileTree.Name = "ContextMenuStripEx1"
        Me.ContextMenuStripExfileTree.Size = New System.Drawing.Size(167, 114)
        'MenuRefresh
        Me.MenuRefresh.Name = "MenuRefresh"
        Me.MenuRefresh.Size = New System.Drawing.Size(166, 22)
        Me.MenuRefresh.Text = "Refresh"
        'AddUNCToolStripMenuItem
        Me.AddUNCToolStripMenuItem.Name = "AddUNCToolStripMenuItem"
        Me.AddUNCToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.AddUNCToolStripMenuItem.Text = "Add Path or UNC"
        'NewFolderToolStripMenuItem
        Me.NewFolderToolStripMenuItem.Name = "NewFolderToolStripMenuItem"
        Me.NewFolderToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.NewFolderToolStripMenuItem.Text = "New Folder"
        'DeleteToolStripMenuItem2
        Me.DeleteToolStripMenuItem2.Name = "DeleteToolStripMenuItem2"
        Me.DeleteToolStripMenuItem2.Size = New System.Drawing.Size(166, 22)
        Me.DeleteToolStripMenuItem2.Text = "Delete"
        'RenameToolStripMenuItem1
        Me.RenameToolStripMenuItem1.Name = "RenameToolStripMenuItem1"
        Me.RenameToolStripMenuItem1.Size = New System.Drawing.Size(166, 22)
        Me.RenameToolStripMenuItem1.Text = "Rename"
        'ImageList1
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "diskdrive.ico")
        Me.ImageList1.Images.SetKeyName(1, "earth_network.ico")
        Me.ImageList1.Images.SetKeyName(2, "folder_closed.ico")
        Me.ImageList1.Images.SetKeyName(3, "folder.ico")
        Me.ImageList1.Images.SetKeyName(4, "folder_network.ico")
        Me.ImageList1.Images.SetKeyName(5, "titlegraphic.gif")
        Me.ImageList1.Images.SetKeyName(6, "STSICON.GIF")
        Me.ImageList1.Images.SetKeyName(7, "ITDL.GIF")
        Me.ImageList1.Images.SetKeyName(8, "DWS.GIF")
        Me.ImageList1.Images.SetKeyName(9, "DLICON.GIF")
        Me.ImageList1.Images.SetKeyName(10, "Network.ico")
        Me.ImageList1.Images.SetKeyName(11, "Network_Drive.ico")
        Me.ImageList1.Images.SetKeyName(12, "computer.ico")
        Me.ImageList1.Images.SetKeyName(13, "Hard_Drive.ico")
        Me.ImageList1.Images.SetKeyName(14, "DWSHOME.GIF")
        Me.ImageList1.Images.SetKeyName(15, "navigate_right2.ico")
        Me.ImageList1.Images.SetKeyName(16, "navigate_left2.ico")
        'ListViewFiles
        Me.ListViewFiles.AllowDrop = True
        Me.ListViewFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewFiles.Location = New System.Drawing.Point(0, 0)
        Me.ListViewFiles.Name = "ListViewFiles"
        Me.ListViewFiles.Size = New System.Drawing.Size(272, 190)
        Me.ListViewFiles.TabIndex = 2
        Me.ListViewFiles.UseCompatibleStateImageBehavior = False
        'ToolStripEx2
        Me.ToolStripEx2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripEx2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripEx2.Image = Nothing
        Me.ToolStripEx2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabelFilePath})
        Me.ToolStripEx2.LauncherStyle = Syncfusion.Windows.Forms.Tools.LauncherStyle.VS2005
        Me.ToolStripEx2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStripEx2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripEx2.Name = "ToolStripEx2"
        Me.ToolStripEx2.Office12Mode = False
        Me.ToolStripEx2.OfficeColorScheme = Syncfusion.Windows.Forms.Tools.ToolStripEx.ColorScheme.Silver
        Me.ToolStripEx2.Size = New System.Drawing.Size(272, 16)
        Me.ToolStripEx2.TabIndex = 2
        Me.ToolStripEx2.Text = "ToolStripEx2"
        'ToolStripLabelFilePath
        Me.ToolStripLabelFilePath.Name = "ToolStripLabelFilePath"
        Me.ToolStripLabelFilePath.Size = New System.Drawing.Size(56, 13)
        Me.ToolStripLabelFilePath.Text = "Local Path"
        'SplitContainerAdv2
        Me.SplitContainerAdv2.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(221, Byte), Integer)))
        Me.SplitContainerAdv2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerAdv2.HotBackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(171, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(103, Byte), Integer)))
        Me.SplitContainerAdv2.HotExpandLine = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.SplitContainerAdv2.Location = New System.Drawing.Point(0, 16)
        Me.SplitContainerAdv2.Name = "SplitContainerAdv2"
        Me.SplitContainerAdv2.Orientation = System.Windows.Forms.Orientation.Vertical
        'SplitContainerAdv2.Panel1
        Me.SplitContainerAdv2.Panel1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(203, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(231, Byte), Integer)))
        Me.SplitContainerAdv2.Panel1.Controls.Add(Me.TreeViewAdvMOSS)
        'SplitContainerAdv2.Panel2
        Me.SplitContainerAdv2.Panel2.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(203, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(231, Byte), Integer)))
        Me.SplitContainerAdv2.Panel2.Controls.Add(Me.ListViewMOSS)
        Me.SplitContainerAdv2.Size = New System.Drawing.Size(382, 522)
        Me.SplitContainerAdv2.SplitterDistance = 324
        Me.SplitContainerAdv2.Style = Syncfusion.Windows.Forms.Tools.Enums.Style.Office2003
        Me.SplitContainerAdv2.TabIndex = 21
        Me.SplitContainerAdv2.Text = "SplitContainerAdv2"
        Me.SplitContainerAdv2.ThemesEnabled = True
        'TreeViewAdvMOSS
        Me.TreeViewAdvMOSS.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.WhileMouseDown
        Me.TreeViewAdvMOSS.AllowDrop = True
        TreeNodeAdvStyleInfo2.EnsureDefaultOptionedChild = True
        Me.TreeViewAdvMOSS.BaseStylePairs.AddRange(New Syncfusion.Windows.Forms.Tools.StyleNamePair() {New Syncfusion.Windows.Forms.Tools.StyleNamePair("Standard", TreeNodeAdvStyleInfo2)})
        Me.TreeViewAdvMOSS.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.TreeViewAdvMOSS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeViewAdvMOSS.ContextMenuStrip = Me.ContextMenuStripExMossTree
        Me.TreeViewAdvMOSS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewAdvMOSS.HelpTextControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeViewAdvMOSS.HelpTextControl.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewAdvMOSS.HelpTextControl.Name = "helpText"
        Me.TreeViewAdvMOSS.HelpTextControl.Size = New System.Drawing.Size(49, 15)
        Me.TreeViewAdvMOSS.HelpTextControl.TabIndex = 0
        Me.TreeViewAdvMOSS.HelpTextControl.Text = "help text"
        Me.TreeViewAdvMOSS.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewAdvMOSS.Name = "TreeViewAdvMOSS"
        Me.TreeViewAdvMOSS.Size = New System.Drawing.Size(382, 324)
        Me.TreeViewAdvMOSS.TabIndex = 20
        Me.TreeViewAdvMOSS.Text = "TreeViewAdv2"
        Me.TreeViewAdvMOSS.ToolTipControl.BackColor = System.Drawing.SystemColors.Info
        Me.TreeViewAdvMOSS.ToolTipControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeViewAdvMOSS.ToolTipControl.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewAdvMOSS.ToolTipControl.Name = "toolTip"
        Me.TreeViewAdvMOSS.ToolTipControl.Size = New System.Drawing.Size(41, 15)
        Me.TreeViewAdvMOSS.ToolTipControl.TabIndex = 1
        Me.TreeViewAdvMOSS.ToolTipControl.Text = "toolTip"
        'ContextMenuStripExMossTree
        Me.ContextMenuStripExMossTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.RefreshToolStripMenuItem, Me.RenameToolStripMenuItem2, Me.CheckInAllItemToolStripMenuItem, Me.ApproveAllToolStripMenuItem, Me.OpenInSharePointToolStripMenuItem, Me.EmptyRecycleBinToolStripMenuItem, Me.EmptyAllSiteRecycleBinsToolStripMenuItem, Me.PropertiesToolStripMenuItem})
        Me.ContextMenuStripExMossTree.Name = "ContextMenuStripEx2"
        Me.ContextMenuStripExMossTree.Size = New System.Drawing.Size(213, 224)
        'CreateToolStripMenuItem
        Me.CreateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DocumentLibraryToolStripMenuItem, Me.PhotoLibraryToolStripMenuItem, Me.FolderToolStripMenuItem})
        Me.CreateToolStripMenuItem.Name = "CreateToolStripMenuItem"
        Me.CreateToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CreateToolStripMenuItem.Text = "Create"
        'DocumentLibraryToolStripMenuItem
        Me.DocumentLibraryToolStripMenuItem.Name = "DocumentLibraryToolStripMenuItem"
        Me.DocumentLibraryToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.DocumentLibraryToolStripMenuItem.Text = "Document Library"
        'PhotoLibraryToolStripMenuItem
        Me.PhotoLibraryToolStripMenuItem.Name = "PhotoLibraryToolStripMenuItem"
        Me.PhotoLibraryToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.PhotoLibraryToolStripMenuItem.Text = "Photo Library"
        'FolderToolStripMenuItem
        Me.FolderToolStripMenuItem.Name = "FolderToolStripMenuItem"
        Me.FolderToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.FolderToolStripMenuItem.Text = "Folder"
        'DeleteToolStripMenuItem
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        'RefreshToolStripMenuItem
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        'RenameToolStripMenuItem2
        Me.RenameToolStripMenuItem2.Name = "RenameToolStripMenuItem2"
        Me.RenameToolStripMenuItem2.Size = New System.Drawing.Size(212, 22)
        Me.RenameToolStripMenuItem2.Text = "Rename"
        'CheckInAllItemToolStripMenuItem
        Me.CheckInAllItemToolStripMenuItem.Name = "CheckInAllItemToolStripMenuItem"
        Me.CheckInAllItemToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CheckInAllItemToolStripMenuItem.Text = "Bulk Check-In"
        'ApproveAllToolStripMenuItem
        Me.ApproveAllToolStripMenuItem.Name = "ApproveAllToolStripMenuItem"
        Me.ApproveAllToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ApproveAllToolStripMenuItem.Text = "Bulk Approve"
        'OpenInSharePointToolStripMenuItem
        Me.OpenInSharePointToolStripMenuItem.Name = "OpenInSharePointToolStripMenuItem"
        Me.OpenInSharePointToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.OpenInSharePointToolStripMenuItem.Text = "Open Link Location"
        'EmptyRecycleBinToolStripMenuItem
        Me.EmptyRecycleBinToolStripMenuItem.Name = "EmptyRecycleBinToolStripMenuItem"
        Me.EmptyRecycleBinToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.EmptyRecycleBinToolStripMenuItem.Text = "Empty Site Recycle Bin"
        'EmptyAllSiteRecycleBinsToolStripMenuItem
        Me.EmptyAllSiteRecycleBinsToolStripMenuItem.Name = "EmptyAllSiteRecycleBinsToolStripMenuItem"
        Me.EmptyAllSiteRecycleBinsToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.EmptyAllSiteRecycleBinsToolStripMenuItem.Text = "Empty All Site Recycle Bins"
        'PropertiesToolStripMenuItem
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.PropertiesToolStripMenuItem.Text = "Properties"
        'ListViewMOSS
        Me.ListViewMOSS.AllowDrop = True
        Me.ListViewMOSS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewMOSS.ContextMenuStrip = Me.ContextMenuStripExMOSSFiles
        Me.ListViewMOSS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewMOSS.Location = New System.Drawing.Point(0, 0)
        Me.ListViewMOSS.Name = "ListViewMOSS"
        Me.ListViewMOSS.Size = New System.Drawing.Size(382, 191)
        Me.ListViewMOSS.TabIndex = 1
        Me.ListViewMOSS.UseCompatibleStateImageBehavior = False
        'ContextMenuStripExMOSSFiles
        Me.ContextMenuStripExMOSSFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.DeleteToolStripMenuItem1, Me.RenameToolStripMenuItem, Me.VersionsToolStripMenuItem, Me.CheckinToolStripMenuItem, Me.ApproveToolStripMenuItem, Me.ExtractToolStripMenuItem, Me.ViewToolStripMenuItem, Me.PropertiesToolStripMenuItem1})
        Me.ContextMenuStripExMOSSFiles.Name = "ContextMenuStripEx3"
        Me.ContextMenuStripExMOSSFiles.Size = New System.Drawing.Size(135, 202)
        'OpenToolStripMenuItem
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        'DeleteToolStripMenuItem1
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(134, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        'RenameToolStripMenuItem
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.RenameToolStripMenuItem.Text = "Rename"
        Me.RenameToolStripMenuItem.Visible = False
        'VersionsToolStripMenuItem
        Me.VersionsToolStripMenuItem.Name = "VersionsToolStripMenuItem"
        Me.VersionsToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.VersionsToolStripMenuItem.Text = "Versions"
        Me.VersionsToolStripMenuItem.Visible = False
        'CheckinToolStripMenuItem
        Me.CheckinToolStripMenuItem.Name = "CheckinToolStripMenuItem"
        Me.CheckinToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.CheckinToolStripMenuItem.Text = "Check-In"
        'ApproveToolStripMenuItem
        Me.ApproveToolStripMenuItem.Name = "ApproveToolStripMenuItem"
        Me.ApproveToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.ApproveToolStripMenuItem.Text = "Approve"
        'ExtractToolStripMenuItem
        Me.ExtractToolStripMenuItem.Name = "ExtractToolStripMenuItem"
        Me.ExtractToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.ExtractToolStripMenuItem.Text = "Extract"
        'ViewToolStripMenuItem
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IconViewToolStripMenuItem, Me.DetailViewToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.ViewToolStripMenuItem.Text = "View"
        'IconViewToolStripMenuItem
        Me.IconViewToolStripMenuItem.Name = "IconViewToolStripMenuItem"
        Me.IconViewToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.IconViewToolStripMenuItem.Text = "Icon View"
        'DetailViewToolStripMenuItem
        Me.DetailViewToolStripMenuItem.Name = "DetailViewToolStripMenuItem"
        Me.DetailViewToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.DetailViewToolStripMenuItem.Text = "Detail View"
        'PropertiesToolStripMenuItem1
        Me.PropertiesToolStripMenuItem1.Name = "PropertiesToolStripMenuItem1"
        Me.PropertiesToolStripMenuItem1.Size = New System.Drawing.Size(134, 22)
        Me.PropertiesToolStripMenuItem1.Text = "Properties"
        'ToolStripEx1
        Me.ToolStripEx1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ToolStripEx1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripEx1.Image = Nothing
        Me.ToolStripEx1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabelMOSSPath})
        Me.ToolStripEx1.LauncherStyle = Syncfusion.Windows.Forms.Tools.LauncherStyle.VS2005
        Me.ToolStripEx1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStripEx1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripEx1.Name = "ToolStripEx1"
        Me.ToolStripEx1.Office12Mode = False
        Me.ToolStripEx1.OfficeColorScheme = Syncfusion.Windows.Forms.Tools.ToolStripEx.ColorScheme.Silver
        Me.ToolStripEx1.Size = New System.Drawing.Size(382, 16)
        Me.ToolStripEx1.TabIndex = 1
        Me.ToolStripEx1.Text = "ToolStripEx1"
        'ToolStripLabelMOSSPath
        Me.ToolStripLabelMOSSPath.Name = "ToolStripLabelMOSSPath"
        Me.ToolStripLabelMOSSPath.Size = New System.Drawing.Size(60, 13)
        Me.ToolStripLabelMOSSPath.Text = "MOSS Path"
        'CheckBoxAdvModified
        Me.CheckBoxAdvModified.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvModified.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvModified.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.CheckBoxAdvModified.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvModified.Checked = True
        Me.CheckBoxAdvModified.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAdvModified.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvModified.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvModified.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvModified.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvModified.Location = New System.Drawing.Point(684, 157)
        Me.CheckBoxAdvModified.Name = "CheckBoxAdvModified"
        Me.CheckBoxAdvModified.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvModified.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvModified.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvModified.Size = New System.Drawing.Size(188, 21)
        Me.CheckBoxAdvModified.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvModified.TabIndex = 9
        Me.CheckBoxAdvModified.Text = "Copy Date &Modified"
        Me.CheckBoxAdvModified.ThemesEnabled = True
        'CheckBoxAdvCreated
        Me.CheckBoxAdvCreated.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvCreated.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvCreated.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.CheckBoxAdvCreated.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvCreated.Checked = True
        Me.CheckBoxAdvCreated.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAdvCreated.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvCreated.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvCreated.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvCreated.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvCreated.Location = New System.Drawing.Point(684, 180)
        Me.CheckBoxAdvCreated.Name = "CheckBoxAdvCreated"
        Me.CheckBoxAdvCreated.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvCreated.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvCreated.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvCreated.Size = New System.Drawing.Size(188, 21)
        Me.CheckBoxAdvCreated.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvCreated.TabIndex = 10
        Me.CheckBoxAdvCreated.Text = "Copy Date &Created"
        Me.CheckBoxAdvCreated.ThemesEnabled = True
        'CheckBoxAdvOnlyCopyTypes
        Me.CheckBoxAdvOnlyCopyTypes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvOnlyCopyTypes.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvOnlyCopyTypes.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.CheckBoxAdvOnlyCopyTypes.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvOnlyCopyTypes.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvOnlyCopyTypes.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvOnlyCopyTypes.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvOnlyCopyTypes.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvOnlyCopyTypes.Location = New System.Drawing.Point(686, 341)
        Me.CheckBoxAdvOnlyCopyTypes.Name = "CheckBoxAdvOnlyCopyTypes"
        Me.CheckBoxAdvOnlyCopyTypes.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvOnlyCopyTypes.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvOnlyCopyTypes.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvOnlyCopyTypes.Size = New System.Drawing.Size(188, 21)
        Me.CheckBoxAdvOnlyCopyTypes.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvOnlyCopyTypes.TabIndex = 14
        Me.CheckBoxAdvOnlyCopyTypes.Text = "Only Copy Types:"
        Me.CheckBoxAdvOnlyCopyTypes.ThemesEnabled = True
        'TextBoxExtExtentions
        Me.TextBoxExtExtentions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxExtExtentions.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.TextBoxExtExtentions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExtExtentions.Enabled = False
        Me.TextBoxExtExtentions.Location = New System.Drawing.Point(684, 368)
        Me.TextBoxExtExtentions.Multiline = True
        Me.TextBoxExtExtentions.Name = "TextBoxExtExtentions"
        Me.TextBoxExtExtentions.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxExtExtentions.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxExtExtentions.Size = New System.Drawing.Size(188, 77)
        Me.TextBoxExtExtentions.TabIndex = 15
        Me.TextBoxExtExtentions.Text = ".doc; .docx; .xls; .xlsx; .ppt; .pptx; .pdf; .msg; .eml; .xml; .html; .htm; .bmp; " & _
            ".tif; .mdi; .jpg; .jpeg; .gif; .png;"
        Me.TextBoxExtExtentions.UseSystemPasswordChar = True
        'CheckBoxAdvDeleteOnceCopied
        Me.CheckBoxAdvDeleteOnceCopied.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvDeleteOnceCopied.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvDeleteOnceCopied.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.CheckBoxAdvDeleteOnceCopied.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvDeleteOnceCopied.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvDeleteOnceCopied.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvDeleteOnceCopied.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvDeleteOnceCopied.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvDeleteOnceCopied.Location = New System.Drawing.Point(684, 203)
        Me.CheckBoxAdvDeleteOnceCopied.Name = "CheckBoxAdvDeleteOnceCopied"
        Me.CheckBoxAdvDeleteOnceCopied.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvDeleteOnceCopied.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvDeleteOnceCopied.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvDeleteOnceCopied.Size = New System.Drawing.Size(188, 21)
        Me.CheckBoxAdvDeleteOnceCopied.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvDeleteOnceCopied.TabIndex = 11
        Me.CheckBoxAdvDeleteOnceCopied.Text = "Delete Once Copied"
        Me.CheckBoxAdvDeleteOnceCopied.ThemesEnabled = True
        'ButtonAdv1
        Me.ButtonAdv1.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.ButtonAdv1.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.Office2007
        Me.ButtonAdv1.Location = New System.Drawing.Point(12, 32)
        Me.ButtonAdv1.Name = "ButtonAdv1"
        Me.ButtonAdv1.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.ButtonAdv1.Size = New System.Drawing.Size(108, 37)
        Me.ButtonAdv1.TabIndex = 1
        Me.ButtonAdv1.Text = "Start &Copy"
        Me.ButtonAdv1.UseVisualStyle = True
        'ButtonAdvRefreshMOSS
        Me.ButtonAdvRefreshMOSS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdvRefreshMOSS.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.ButtonAdvRefreshMOSS.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.Office2007
        Me.ButtonAdvRefreshMOSS.Location = New System.Drawing.Point(580, 48)
        Me.ButtonAdvRefreshMOSS.Name = "ButtonAdvRefreshMOSS"
        Me.ButtonAdvRefreshMOSS.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.ButtonAdvRefreshMOSS.Size = New System.Drawing.Size(93, 22)
        Me.ButtonAdvRefreshMOSS.TabIndex = 4
        Me.ButtonAdvRefreshMOSS.Text = "&Refresh"
        Me.ButtonAdvRefreshMOSS.UseVisualStyle = True
        'TextBoxMOSSServer
        Me.TextBoxMOSSServer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxMOSSServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMOSSServer.Location = New System.Drawing.Point(413, 49)
        Me.TextBoxMOSSServer.Name = "TextBoxMOSSServer"
        Me.TextBoxMOSSServer.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMOSSServer.Size = New System.Drawing.Size(163, 21)
        Me.TextBoxMOSSServer.TabIndex = 3
        'Label1
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(410, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "SharePoint Site:"
        'RadioButtonAdvAddVersion
        Me.RadioButtonAdvAddVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonAdvAddVersion.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonAdvAddVersion.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvAddVersion.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.RadioButtonAdvAddVersion.GradientStart = System.Drawing.SystemColors.Control
        Me.RadioButtonAdvAddVersion.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvAddVersion.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.RadioButtonAdvAddVersion.Location = New System.Drawing.Point(684, 54)
        Me.RadioButtonAdvAddVersion.Name = "RadioButtonAdvAddVersion"
        Me.RadioButtonAdvAddVersion.ShadowColor = System.Drawing.Color.Black
        Me.RadioButtonAdvAddVersion.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.RadioButtonAdvAddVersion.Size = New System.Drawing.Size(188, 21)
        Me.RadioButtonAdvAddVersion.TabIndex = 5
        Me.RadioButtonAdvAddVersion.Text = "Add As &Version (if Enabled)"
        Me.RadioButtonAdvAddVersion.ThemesEnabled = False
        'RadioButtonAdvSkipIfSame
        Me.RadioButtonAdvSkipIfSame.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonAdvSkipIfSame.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonAdvSkipIfSame.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvSkipIfSame.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.RadioButtonAdvSkipIfSame.GradientStart = System.Drawing.SystemColors.Control
        Me.RadioButtonAdvSkipIfSame.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvSkipIfSame.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.RadioButtonAdvSkipIfSame.Location = New System.Drawing.Point(684, 98)
        Me.RadioButtonAdvSkipIfSame.Name = "RadioButtonAdvSkipIfSame"
        Me.RadioButtonAdvSkipIfSame.ShadowColor = System.Drawing.Color.Black
        Me.RadioButtonAdvSkipIfSame.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.RadioButtonAdvSkipIfSame.Size = New System.Drawing.Size(150, 21)
        Me.RadioButtonAdvSkipIfSame.TabIndex = 7
        Me.RadioButtonAdvSkipIfSame.Text = "Overwrite If &Different"
        Me.RadioButtonAdvSkipIfSame.ThemesEnabled = False
        'RadioButtonAdvOverwrite
        Me.RadioButtonAdvOverwrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonAdvOverwrite.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonAdvOverwrite.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvOverwrite.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.RadioButtonAdvOverwrite.GradientStart = System.Drawing.SystemColors.Control
        Me.RadioButtonAdvOverwrite.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvOverwrite.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.RadioButtonAdvOverwrite.Location = New System.Drawing.Point(684, 76)
        Me.RadioButtonAdvOverwrite.Name = "RadioButtonAdvOverwrite"
        Me.RadioButtonAdvOverwrite.ShadowColor = System.Drawing.Color.Black
        Me.RadioButtonAdvOverwrite.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.RadioButtonAdvOverwrite.Size = New System.Drawing.Size(150, 21)
        Me.RadioButtonAdvOverwrite.TabIndex = 6
        Me.RadioButtonAdvOverwrite.Text = "&Overwrite Allways"
        Me.RadioButtonAdvOverwrite.ThemesEnabled = False
        'AutoLabel2
        Me.AutoLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AutoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel2.DX = 0
        Me.AutoLabel2.DY = 0
        Me.AutoLabel2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel2.Location = New System.Drawing.Point(685, 37)
        Me.AutoLabel2.Name = "AutoLabel2"
        Me.AutoLabel2.Size = New System.Drawing.Size(93, 13)
        Me.AutoLabel2.TabIndex = 17
        Me.AutoLabel2.Text = "If File Exists:"
        'CheckBoxAdvSubFolders
        Me.CheckBoxAdvSubFolders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvSubFolders.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvSubFolders.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.CheckBoxAdvSubFolders.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvSubFolders.Checked = True
        Me.CheckBoxAdvSubFolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAdvSubFolders.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvSubFolders.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvSubFolders.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvSubFolders.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvSubFolders.Location = New System.Drawing.Point(685, 134)
        Me.CheckBoxAdvSubFolders.Name = "CheckBoxAdvSubFolders"
        Me.CheckBoxAdvSubFolders.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvSubFolders.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvSubFolders.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvSubFolders.Size = New System.Drawing.Size(188, 21)
        Me.CheckBoxAdvSubFolders.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvSubFolders.TabIndex = 8
        Me.CheckBoxAdvSubFolders.Text = "Copy Sub folders (recursive)"
        Me.CheckBoxAdvSubFolders.ThemesEnabled = True
        'CheckBoxAdvOwner
        Me.CheckBoxAdvOwner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvOwner.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvOwner.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.CheckBoxAdvOwner.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvOwner.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvOwner.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvOwner.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvOwner.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvOwner.Location = New System.Drawing.Point(685, 624)
        Me.CheckBoxAdvOwner.Name = "CheckBoxAdvOwner"
        Me.CheckBoxAdvOwner.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvOwner.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvOwner.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvOwner.Size = New System.Drawing.Size(188, 21)
        Me.CheckBoxAdvOwner.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvOwner.TabIndex = 10
        Me.CheckBoxAdvOwner.Text = "Set Owner"
        Me.CheckBoxAdvOwner.ThemesEnabled = True
        Me.CheckBoxAdvOwner.Visible = False
        'DateTimePickerAdvStartDate
        Me.DateTimePickerAdvStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimePickerAdvStartDate.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.DateTimePickerAdvStartDate.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.DateTimePickerAdvStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateTimePickerAdvStartDate.Calendar.AllowMultipleSelection = False
        Me.DateTimePickerAdvStartDate.Calendar.Culture = New System.Globalization.CultureInfo("en-GB")
        Me.DateTimePickerAdvStartDate.Calendar.DaysFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.DateTimePickerAdvStartDate.Calendar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DateTimePickerAdvStartDate.Calendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerAdvStartDate.Calendar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateTimePickerAdvStartDate.Calendar.GridLines = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.DateTimePickerAdvStartDate.Calendar.HeaderEndColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.DateTimePickerAdvStartDate.Calendar.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerAdvStartDate.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.DateTimePickerAdvStartDate.Calendar.HeadForeColor = System.Drawing.SystemColors.ControlText
        Me.DateTimePickerAdvStartDate.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.DateTimePickerAdvStartDate.Calendar.Name = "monthCalendar"
        Me.DateTimePickerAdvStartDate.Calendar.Office2007Theme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.DateTimePickerAdvStartDate.Calendar.ScrollButtonSize = New System.Drawing.Size(24, 24)
        Me.DateTimePickerAdvStartDate.Calendar.SelectedDates = New Date(-1) {}
        Me.DateTimePickerAdvStartDate.Calendar.Size = New System.Drawing.Size(206, 174)
        Me.DateTimePickerAdvStartDate.Calendar.SizeToFit = True
        Me.DateTimePickerAdvStartDate.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.DateTimePickerAdvStartDate.Calendar.TabIndex = 0
        Me.DateTimePickerAdvStartDate.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.DateTimePickerAdvStartDate.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        Me.DateTimePickerAdvStartDate.Calendar.NoneButton.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Custom
        Me.DateTimePickerAdvStartDate.Calendar.NoneButton.Location = New System.Drawing.Point(134, 0)
        Me.DateTimePickerAdvStartDate.Calendar.NoneButton.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.DateTimePickerAdvStartDate.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.DateTimePickerAdvStartDate.Calendar.NoneButton.Text = "None"
        Me.DateTimePickerAdvStartDate.Calendar.NoneButton.UseVisualStyle = True
        Me.DateTimePickerAdvStartDate.Calendar.TodayButton.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Custom
        Me.DateTimePickerAdvStartDate.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.DateTimePickerAdvStartDate.Calendar.TodayButton.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.DateTimePickerAdvStartDate.Calendar.TodayButton.Size = New System.Drawing.Size(134, 20)
        Me.DateTimePickerAdvStartDate.Calendar.TodayButton.Text = "Today"
        Me.DateTimePickerAdvStartDate.Calendar.TodayButton.UseVisualStyle = True
        Me.DateTimePickerAdvStartDate.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerAdvStartDate.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.DateTimePickerAdvStartDate.CalendarTitleForeColor = System.Drawing.SystemColors.ControlText
        Me.DateTimePickerAdvStartDate.CustomFormat = "dd/MM/yyyy hh:mm tt"
        Me.DateTimePickerAdvStartDate.DropDownImage = Nothing
        Me.DateTimePickerAdvStartDate.Enabled = False
        Me.DateTimePickerAdvStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerAdvStartDate.Location = New System.Drawing.Point(686, 474)
        Me.DateTimePickerAdvStartDate.MinValue = New Date(CType(0, Long))
        Me.DateTimePickerAdvStartDate.Name = "DateTimePickerAdvStartDate"
        Me.DateTimePickerAdvStartDate.Office2007Theme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.DateTimePickerAdvStartDate.ShowCheckBox = False
        Me.DateTimePickerAdvStartDate.ShowUpDown = True
        Me.DateTimePickerAdvStartDate.ShowUpDownOnFocus = True
        Me.DateTimePickerAdvStartDate.Size = New System.Drawing.Size(162, 20)
        Me.DateTimePickerAdvStartDate.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.DateTimePickerAdvStartDate.TabIndex = 17
        Me.DateTimePickerAdvStartDate.ThemesEnabled = True
        Me.DateTimePickerAdvStartDate.Value = New Date(2009, 3, 28, 17, 42, 4, 450)
        'DateTimePickerAdvEndDate
        Me.DateTimePickerAdvEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimePickerAdvEndDate.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.DateTimePickerAdvEndDate.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.DateTimePickerAdvEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateTimePickerAdvEndDate.Calendar.AllowMultipleSelection = False
        Me.DateTimePickerAdvEndDate.Calendar.Culture = New System.Globalization.CultureInfo("en-GB")
        Me.DateTimePickerAdvEndDate.Calendar.DaysFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.DateTimePickerAdvEndDate.Calendar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DateTimePickerAdvEndDate.Calendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerAdvEndDate.Calendar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateTimePickerAdvEndDate.Calendar.GridLines = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.DateTimePickerAdvEndDate.Calendar.HeaderEndColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.DateTimePickerAdvEndDate.Calendar.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DateTimePickerAdvEndDate.Calendar.HeaderHeight = 20
        Me.DateTimePickerAdvEndDate.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.DateTimePickerAdvEndDate.Calendar.HeadForeColor = System.Drawing.SystemColors.ControlText
        Me.DateTimePickerAdvEndDate.Calendar.HeadGradient = True
        Me.DateTimePickerAdvEndDate.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.DateTimePickerAdvEndDate.Calendar.Name = "monthCalendar"
        Me.DateTimePickerAdvEndDate.Calendar.Office2007Theme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.DateTimePickerAdvEndDate.Calendar.ScrollButtonSize = New System.Drawing.Size(24, 24)
        Me.DateTimePickerAdvEndDate.Calendar.SelectedDates = New Date(-1) {}
        Me.DateTimePickerAdvEndDate.Calendar.Size = New System.Drawing.Size(206, 174)
        Me.DateTimePickerAdvEndDate.Calendar.SizeToFit = True
        Me.DateTimePickerAdvEndDate.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.DateTimePickerAdvEndDate.Calendar.TabIndex = 0
        Me.DateTimePickerAdvEndDate.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.DateTimePickerAdvEndDate.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        Me.DateTimePickerAdvEndDate.Calendar.NoneButton.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Custom
        Me.DateTimePickerAdvEndDate.Calendar.NoneButton.Location = New System.Drawing.Point(134, 0)
        Me.DateTimePickerAdvEndDate.Calendar.NoneButton.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.DateTimePickerAdvEndDate.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.DateTimePickerAdvEndDate.Calendar.NoneButton.Text = "None"
        Me.DateTimePickerAdvEndDate.Calendar.NoneButton.UseVisualStyle = True
        Me.DateTimePickerAdvEndDate.Calendar.TodayButton.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Custom
        Me.DateTimePickerAdvEndDate.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.DateTimePickerAdvEndDate.Calendar.TodayButton.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.DateTimePickerAdvEndDate.Calendar.TodayButton.Size = New System.Drawing.Size(134, 20)
        Me.DateTimePickerAdvEndDate.Calendar.TodayButton.Text = "Today"
        Me.DateTimePickerAdvEndDate.Calendar.TodayButton.UseVisualStyle = True
        Me.DateTimePickerAdvEndDate.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerAdvEndDate.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.DateTimePickerAdvEndDate.CalendarTitleForeColor = System.Drawing.SystemColors.ControlText
        Me.DateTimePickerAdvEndDate.CustomFormat = "dd/MM/yyyy hh:mm tt"
        Me.DateTimePickerAdvEndDate.DropDownImage = Nothing
        Me.DateTimePickerAdvEndDate.Enabled = False
        Me.DateTimePickerAdvEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerAdvEndDate.Location = New System.Drawing.Point(686, 513)
        Me.DateTimePickerAdvEndDate.MinValue = New Date(CType(0, Long))
        Me.DateTimePickerAdvEndDate.Name = "DateTimePickerAdvEndDate"
        Me.DateTimePickerAdvEndDate.Office2007Theme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.DateTimePickerAdvEndDate.ShowCheckBox = False
        Me.DateTimePickerAdvEndDate.ShowUpDown = True
        Me.DateTimePickerAdvEndDate.ShowUpDownOnFocus = True
        Me.DateTimePickerAdvEndDate.Size = New System.Drawing.Size(162, 20)
        Me.DateTimePickerAdvEndDate.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.DateTimePickerAdvEndDate.TabIndex = 18
        Me.DateTimePickerAdvEndDate.ThemesEnabled = True
        Me.DateTimePickerAdvEndDate.Value = New Date(2009, 3, 28, 17, 42, 4, 450)
        'CheckBoxAdvDateRange
        Me.CheckBoxAdvDateRange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvDateRange.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvDateRange.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.CheckBoxAdvDateRange.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvDateRange.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvDateRange.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvDateRange.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvDateRange.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvDateRange.Location = New System.Drawing.Point(684, 451)
        Me.CheckBoxAdvDateRange.Name = "CheckBoxAdvDateRange"
        Me.CheckBoxAdvDateRange.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvDateRange.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvDateRange.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvDateRange.Size = New System.Drawing.Size(197, 21)
        Me.CheckBoxAdvDateRange.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvDateRange.TabIndex = 16
        Me.CheckBoxAdvDateRange.Text = "Copy Files Modified Between:"
        Me.CheckBoxAdvDateRange.ThemesEnabled = True
        'Label2
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(685, 498)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "And:"
        'NumericUpDownExtFileSize
        Me.NumericUpDownExtFileSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDownExtFileSize.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.NumericUpDownExtFileSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownExtFileSize.ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.NumericUpDownExtFileSize.Location = New System.Drawing.Point(686, 569)
        Me.NumericUpDownExtFileSize.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownExtFileSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownExtFileSize.Name = "NumericUpDownExtFileSize"
        Me.NumericUpDownExtFileSize.Size = New System.Drawing.Size(92, 21)
        Me.NumericUpDownExtFileSize.TabIndex = 20
        Me.NumericUpDownExtFileSize.ThemesEnabled = True
        Me.NumericUpDownExtFileSize.Value = New Decimal(New Integer() {10, 0, 0, 0})
        'CheckBoxAdvMaxFileSize
        Me.CheckBoxAdvMaxFileSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvMaxFileSize.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvMaxFileSize.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.CheckBoxAdvMaxFileSize.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvMaxFileSize.Checked = True
        Me.CheckBoxAdvMaxFileSize.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAdvMaxFileSize.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvMaxFileSize.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvMaxFileSize.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvMaxFileSize.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvMaxFileSize.Location = New System.Drawing.Point(685, 542)
        Me.CheckBoxAdvMaxFileSize.Name = "CheckBoxAdvMaxFileSize"
        Me.CheckBoxAdvMaxFileSize.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvMaxFileSize.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvMaxFileSize.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvMaxFileSize.Size = New System.Drawing.Size(188, 21)
        Me.CheckBoxAdvMaxFileSize.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvMaxFileSize.TabIndex = 19
        Me.CheckBoxAdvMaxFileSize.Text = "Maximum File Size (MB)"
        Me.CheckBoxAdvMaxFileSize.ThemesEnabled = True
        'RadioButtonAdvFile2Moss
        Me.RadioButtonAdvFile2Moss.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonAdvFile2Moss.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvFile2Moss.Checked = True
        Me.RadioButtonAdvFile2Moss.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.RadioButtonAdvFile2Moss.GradientStart = System.Drawing.SystemColors.Control
        Me.RadioButtonAdvFile2Moss.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvFile2Moss.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.RadioButtonAdvFile2Moss.Location = New System.Drawing.Point(4, 3)
        Me.RadioButtonAdvFile2Moss.Name = "RadioButtonAdvFile2Moss"
        Me.RadioButtonAdvFile2Moss.ShadowColor = System.Drawing.Color.Black
        Me.RadioButtonAdvFile2Moss.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.RadioButtonAdvFile2Moss.Size = New System.Drawing.Size(192, 21)
        Me.RadioButtonAdvFile2Moss.TabIndex = 2
        Me.RadioButtonAdvFile2Moss.Text = "File &System To SharePoint"
        Me.RadioButtonAdvFile2Moss.ThemesEnabled = False
        'RadioButtonAdvMoss2File
        Me.RadioButtonAdvMoss2File.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonAdvMoss2File.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvMoss2File.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.RadioButtonAdvMoss2File.GradientStart = System.Drawing.SystemColors.Control
        Me.RadioButtonAdvMoss2File.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvMoss2File.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.RadioButtonAdvMoss2File.Location = New System.Drawing.Point(4, 25)
        Me.RadioButtonAdvMoss2File.Name = "RadioButtonAdvMoss2File"
        Me.RadioButtonAdvMoss2File.ShadowColor = System.Drawing.Color.Black
        Me.RadioButtonAdvMoss2File.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.RadioButtonAdvMoss2File.Size = New System.Drawing.Size(192, 21)
        Me.RadioButtonAdvMoss2File.TabIndex = 2
        Me.RadioButtonAdvMoss2File.Text = "Share&Point To File System"
        Me.RadioButtonAdvMoss2File.ThemesEnabled = False
        'GradientPanel1
        Me.GradientPanel1.BackColor = System.Drawing.Color.Transparent
        Me.GradientPanel1.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.GradientPanel1.BorderColor = System.Drawing.Color.Black
        Me.GradientPanel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GradientPanel1.Controls.Add(Me.RadioButtonAdvFile2Moss)
        Me.GradientPanel1.Controls.Add(Me.RadioButtonAdvMoss2File)
        Me.GradientPanel1.Location = New System.Drawing.Point(126, 26)
        Me.GradientPanel1.Name = "GradientPanel1"
        Me.GradientPanel1.Size = New System.Drawing.Size(238, 48)
        Me.GradientPanel1.TabIndex = 20
        'ImageListAdv1
        Me.ImageListAdv1.Images.AddRange(New System.Drawing.Image() {CType(resources.GetObject("ImageListAdv1.Images"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images1"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images2"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images3"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images4"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images5"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images6"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images7"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images8"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images9"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images10"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images11"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images12"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images13"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images14"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images15"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images16"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images17"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images18"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images19"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images20"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images21"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images22"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images23"), System.Drawing.Image), CType(resources.GetObject("ImageListAdv1.Images24"), System.Drawing.Image)})
        'CheckBoxAdvOriginalPath
        Me.CheckBoxAdvOriginalPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvOriginalPath.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvOriginalPath.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.CheckBoxAdvOriginalPath.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvOriginalPath.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvOriginalPath.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvOriginalPath.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvOriginalPath.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvOriginalPath.Location = New System.Drawing.Point(685, 249)
        Me.CheckBoxAdvOriginalPath.Name = "CheckBoxAdvOriginalPath"
        Me.CheckBoxAdvOriginalPath.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvOriginalPath.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvOriginalPath.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvOriginalPath.Size = New System.Drawing.Size(188, 21)
        Me.CheckBoxAdvOriginalPath.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvOriginalPath.TabIndex = 12
        Me.CheckBoxAdvOriginalPath.Text = "Add Originating Path Field"
        Me.CheckBoxAdvOriginalPath.ThemesEnabled = True
        'CheckBoxAdvCreateTopFolder
        Me.CheckBoxAdvCreateTopFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvCreateTopFolder.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvCreateTopFolder.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.CheckBoxAdvCreateTopFolder.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvCreateTopFolder.Checked = True
        Me.CheckBoxAdvCreateTopFolder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAdvCreateTopFolder.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvCreateTopFolder.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvCreateTopFolder.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvCreateTopFolder.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvCreateTopFolder.Location = New System.Drawing.Point(685, 272)
        Me.CheckBoxAdvCreateTopFolder.Name = "CheckBoxAdvCreateTopFolder"
        Me.CheckBoxAdvCreateTopFolder.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvCreateTopFolder.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvCreateTopFolder.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvCreateTopFolder.Size = New System.Drawing.Size(188, 21)
        Me.CheckBoxAdvCreateTopFolder.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvCreateTopFolder.TabIndex = 13
        Me.CheckBoxAdvCreateTopFolder.Text = "Create Top Level Folder"
        Me.CheckBoxAdvCreateTopFolder.ThemesEnabled = True
        'ButtonAdvMappings
        Me.ButtonAdvMappings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdvMappings.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.ButtonAdvMappings.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.Office2007
        Me.ButtonAdvMappings.Location = New System.Drawing.Point(684, 596)
        Me.ButtonAdvMappings.Name = "ButtonAdvMappings"
        Me.ButtonAdvMappings.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.ButtonAdvMappings.Size = New System.Drawing.Size(93, 22)
        Me.ButtonAdvMappings.TabIndex = 4
        Me.ButtonAdvMappings.Text = "Mappings"
        Me.ButtonAdvMappings.UseVisualStyle = True
        'CheckBoxAdvAutoApprove
        Me.CheckBoxAdvAutoApprove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvAutoApprove.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvAutoApprove.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.CheckBoxAdvAutoApprove.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvAutoApprove.Checked = True
        Me.CheckBoxAdvAutoApprove.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAdvAutoApprove.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvAutoApprove.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvAutoApprove.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvAutoApprove.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvAutoApprove.Location = New System.Drawing.Point(686, 318)
        Me.CheckBoxAdvAutoApprove.Name = "CheckBoxAdvAutoApprove"
        Me.CheckBoxAdvAutoApprove.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvAutoApprove.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvAutoApprove.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvAutoApprove.Size = New System.Drawing.Size(188, 21)
        Me.CheckBoxAdvAutoApprove.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvAutoApprove.TabIndex = 13
        Me.CheckBoxAdvAutoApprove.Text = "Auto Approve (If Enabled)"
        Me.CheckBoxAdvAutoApprove.ThemesEnabled = True
        'CheckBoxAdvAutoCheckIn
        Me.CheckBoxAdvAutoCheckIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvAutoCheckIn.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvAutoCheckIn.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.CheckBoxAdvAutoCheckIn.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvAutoCheckIn.Checked = True
        Me.CheckBoxAdvAutoCheckIn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAdvAutoCheckIn.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvAutoCheckIn.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvAutoCheckIn.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvAutoCheckIn.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvAutoCheckIn.Location = New System.Drawing.Point(686, 295)
        Me.CheckBoxAdvAutoCheckIn.Name = "CheckBoxAdvAutoCheckIn"
        Me.CheckBoxAdvAutoCheckIn.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvAutoCheckIn.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvAutoCheckIn.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvAutoCheckIn.Size = New System.Drawing.Size(188, 21)
        Me.CheckBoxAdvAutoCheckIn.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvAutoCheckIn.TabIndex = 12
        Me.CheckBoxAdvAutoCheckIn.Text = "Auto Check-In (If Enabled)"
        Me.CheckBoxAdvAutoCheckIn.ThemesEnabled = True
        'CheckBoxAdvRecycle
        Me.CheckBoxAdvRecycle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvRecycle.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvRecycle.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.CheckBoxAdvRecycle.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvRecycle.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvRecycle.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvRecycle.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvRecycle.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvRecycle.Location = New System.Drawing.Point(685, 226)
        Me.CheckBoxAdvRecycle.Name = "CheckBoxAdvRecycle"
        Me.CheckBoxAdvRecycle.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvRecycle.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvRecycle.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvRecycle.Size = New System.Drawing.Size(188, 21)
        Me.CheckBoxAdvRecycle.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvRecycle.TabIndex = 11
        Me.CheckBoxAdvRecycle.Text = "Use Recycle When Deleting"
        Me.CheckBoxAdvRecycle.ThemesEnabled = True
        'MainFrameBarManager1
        Me.MainFrameBarManager1.BarPositionInfo = CType(resources.GetObject("MainFrameBarManager1.BarPositionInfo"), System.IO.MemoryStream)
        Me.MainFrameBarManager1.Bars.Add(Me.Bar1)
        Me.MainFrameBarManager1.Categories.Add("File")
        Me.MainFrameBarManager1.Categories.Add("About")
        Me.MainFrameBarManager1.CurrentBaseFormType = ""
        Me.MainFrameBarManager1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainFrameBarManager1.Form = Me
        Me.MainFrameBarManager1.Items.AddRange(New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem() {Me.ParentBarItem3, Me.ParentBarItemRecent, Me.BarItemSaveProfile, Me.BarItemExit, Me.ParentBarItem6, Me.BarItemHelp, Me.BarItemLogs, Me.BarItemLoadProfile, Me.BarItemProfiles, Me.BarItemAbout, Me.BarItemScheduler, Me.ParentBarItem2, Me.BarItemStartScheduler, Me.BarItemStopScheduler, Me.BarItemSearch})
        Me.MainFrameBarManager1.Office2007Theme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.MainFrameBarManager1.ResetCustomization = False
        Me.MainFrameBarManager1.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        'Bar1
        Me.Bar1.BarName = "MainForm"
        Me.Bar1.BarStyle = CType(27, Syncfusion.Windows.Forms.Tools.XPMenus.BarStyle)
        Me.Bar1.Caption = "MainForm"
        Me.Bar1.Items.AddRange(New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem() {Me.ParentBarItem3, Me.ParentBarItem2, Me.ParentBarItem6})
        Me.Bar1.Manager = Me.MainFrameBarManager1
        'ParentBarItem3
        Me.ParentBarItem3.CategoryIndex = 0
        Me.ParentBarItem3.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParentBarItem3.ID = "File"
        Me.ParentBarItem3.Items.AddRange(New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem() {Me.BarItemSaveProfile, Me.ParentBarItemRecent, Me.BarItemProfiles, Me.BarItemSearch, Me.BarItemLogs, Me.BarItemExit})
        Me.ParentBarItem3.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.ParentBarItem3.Text = "&File"
        'BarItemSaveProfile
        Me.BarItemSaveProfile.CategoryIndex = 0
        Me.BarItemSaveProfile.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarItemSaveProfile.ID = "Save As Profile"
        Me.BarItemSaveProfile.Text = "Save As Profile"
        Me.BarItemSaveProfile.Visible = False
        'ParentBarItemRecent
        Me.ParentBarItemRecent.CategoryIndex = 0
        Me.ParentBarItemRecent.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParentBarItemRecent.ID = "Recent"
        Me.ParentBarItemRecent.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.ParentBarItemRecent.Text = "Recent"
        Me.ParentBarItemRecent.Visible = False
        'BarItemProfiles
        Me.BarItemProfiles.CategoryIndex = 0
        Me.BarItemProfiles.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarItemProfiles.ID = "Profiles"
        Me.BarItemProfiles.Text = "Profiles"
        Me.BarItemProfiles.Visible = False
        'BarItemSearch
        Me.BarItemSearch.CategoryIndex = 0
        Me.BarItemSearch.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarItemSearch.ID = "Search"
        Me.BarItemSearch.Text = "Search"
        'ParentBarItem2
        Me.ParentBarItem2.CategoryIndex = 0
        Me.ParentBarItem2.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParentBarItem2.ID = "Scheduler_1"
        Me.ParentBarItem2.Items.AddRange(New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem() {Me.BarItemScheduler, Me.BarItemStartScheduler, Me.BarItemStopScheduler})
        Me.ParentBarItem2.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.ParentBarItem2.Text = "Scheduler Settings"
        'BarItemScheduler
        Me.BarItemScheduler.CategoryIndex = 0
        Me.BarItemScheduler.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarItemScheduler.ID = "Scheduler"
        Me.BarItemScheduler.Text = "Scheduler"
        'BarItemStartScheduler
        Me.BarItemStartScheduler.CategoryIndex = 0
        Me.BarItemStartScheduler.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarItemStartScheduler.ID = "Start Scheduler"
        Me.BarItemStartScheduler.Text = "Start Scheduler Service"
        'BarItemStopScheduler
        Me.BarItemStopScheduler.CategoryIndex = 0
        Me.BarItemStopScheduler.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarItemStopScheduler.ID = "Stop Scheduler"
        Me.BarItemStopScheduler.Text = "Stop Scheduler Service"
        'BarItemLogs
        Me.BarItemLogs.CategoryIndex = 0
        Me.BarItemLogs.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarItemLogs.ID = "Logs"
        Me.BarItemLogs.Text = "Logs"
        'BarItemExit
        Me.BarItemExit.CategoryIndex = 0
        Me.BarItemExit.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarItemExit.ID = "Exit"
        Me.BarItemExit.Text = "Exit"
        'ParentBarItem6
        Me.ParentBarItem6.CategoryIndex = 2
        Me.ParentBarItem6.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParentBarItem6.ID = "About"
        Me.ParentBarItem6.Items.AddRange(New Syncfusion.Windows.Forms.Tools.XPMenus.BarItem() {Me.BarItemAbout, Me.BarItemHelp})
        Me.ParentBarItem6.Text = "&Help"
        'BarItemAbout
        Me.BarItemAbout.CategoryIndex = 2
        Me.BarItemAbout.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarItemAbout.ID = "About_1"
        Me.BarItemAbout.Text = "About"
        'BarItemHelp
        Me.BarItemHelp.CategoryIndex = 2
        Me.BarItemHelp.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarItemHelp.ID = "Help"
        Me.BarItemHelp.Text = "Help"
        'BarItemLoadProfile
        Me.BarItemLoadProfile.CategoryIndex = 0
        Me.BarItemLoadProfile.CustomTextFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarItemLoadProfile.ID = "Load Profile_1"
        Me.BarItemLoadProfile.Text = "Load Profile"
        Me.BarItemLoadProfile.Visible = False
        'LabelDestMossPath
        Me.LabelDestMossPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelDestMossPath.AutoSize = True
        Me.LabelDestMossPath.BackColor = System.Drawing.Color.Transparent
        Me.LabelDestMossPath.Location = New System.Drawing.Point(12, 615)
        Me.LabelDestMossPath.Name = "LabelDestMossPath"
        Me.LabelDestMossPath.Size = New System.Drawing.Size(81, 13)
        Me.LabelDestMossPath.TabIndex = 7
        Me.LabelDestMossPath.Text = "No Dest Path"
        Me.LabelDestMossPath.Visible = False
        'DemoFileMigrateMainForm
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(881, 645)
        Me.ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.Controls.Add(Me.ButtonAdv1)
        Me.Controls.Add(Me.AutoLabel2)
        Me.Controls.Add(Me.TextBoxMOSSServer)
        Me.Controls.Add(Me.ButtonAdvRefreshMOSS)
        Me.Controls.Add(Me.RadioButtonAdvSkipIfSame)
        Me.Controls.Add(Me.RadioButtonAdvOverwrite)
        Me.Controls.Add(Me.SplitContainerAdv1)
        Me.Controls.Add(Me.RadioButtonAdvAddVersion)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBoxAdvDeleteOnceCopied)
        Me.Controls.Add(Me.CheckBoxAdvRecycle)
        Me.Controls.Add(Me.NumericUpDownExtFileSize)
        Me.Controls.Add(Me.DateTimePickerAdvStartDate)
        Me.Controls.Add(Me.CheckBoxAdvCreated)
        Me.Controls.Add(Me.CheckBoxAdvOwner)
        Me.Controls.Add(Me.CheckBoxAdvSubFolders)
        Me.Controls.Add(Me.LabelSourceFolder)
        Me.Controls.Add(Me.CheckBoxAdvOriginalPath)
        Me.Controls.Add(Me.CheckBoxAdvModified)
        Me.Controls.Add(Me.CheckBoxAdvAutoCheckIn)
        Me.Controls.Add(Me.CheckBoxAdvCreateTopFolder)
        Me.Controls.Add(Me.TextBoxExtExtentions)
        Me.Controls.Add(Me.CheckBoxAdvAutoApprove)
        Me.Controls.Add(Me.LabelDestMossPath)
        Me.Controls.Add(Me.CheckBoxAdvOnlyCopyTypes)
        Me.Controls.Add(Me.CheckBoxAdvDateRange)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonAdvMappings)
        Me.Controls.Add(Me.CheckBoxAdvMaxFileSize)
        Me.Controls.Add(Me.DateTimePickerAdvEndDate)
        Me.Controls.Add(Me.GradientPanel1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DemoFileMigrateMainForm"
        Me.Text = "TortaNix Live SharePoint File Migrate - Trial Version"
        Me.UseOffice2007SchemeBackColor = True
        Me.SplitContainerAdv1.Panel1.ResumeLayout(False)
        Me.SplitContainerAdv1.Panel1.PerformLayout()
        Me.SplitContainerAdv1.Panel2.ResumeLayout(False)
        Me.SplitContainerAdv1.Panel2.PerformLayout()
        CType(Me.SplitContainerAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerAdv1.ResumeLayout(False)
        Me.SplitContainerAdv3.Panel1.ResumeLayout(False)
        Me.SplitContainerAdv3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerAdv3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerAdv3.ResumeLayout(False)
        CType(Me.TreeViewAdvFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripExfileTree.ResumeLayout(False)
        Me.ToolStripEx2.ResumeLayout(False)
        Me.ToolStripEx2.PerformLayout()
        Me.SplitContainerAdv2.Panel1.ResumeLayout(False)
        Me.SplitContainerAdv2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerAdv2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerAdv2.ResumeLayout(False)
        CType(Me.TreeViewAdvMOSS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripExMossTree.ResumeLayout(False)
        Me.ContextMenuStripExMOSSFiles.ResumeLayout(False)
        Me.ToolStripEx1.ResumeLayout(False)
        Me.ToolStripEx1.PerformLayout()
        CType(Me.CheckBoxAdvModified, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvCreated, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvOnlyCopyTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvDeleteOnceCopied, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioButtonAdvAddVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioButtonAdvSkipIfSame, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioButtonAdvOverwrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvSubFolders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvOwner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePickerAdvStartDate.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePickerAdvStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePickerAdvEndDate.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePickerAdvEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvDateRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownExtFileSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvMaxFileSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioButtonAdvFile2Moss, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioButtonAdvMoss2File, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GradientPanel1.ResumeLayout(False)
        CType(Me.CheckBoxAdvOriginalPath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvCreateTopFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvAutoApprove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvAutoCheckIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvRecycle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainFrameBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
