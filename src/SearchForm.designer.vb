Partial Class SearchForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

    Friend WithEvents ListViewSearchResults As System.Windows.Forms.ListView
    Friend WithEvents CheckBoxAdvRecursive As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents AutoLabelDetails As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents AutoLabel1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents ComboBoxAdvContentType As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents ButtonAdvSearch As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents AutoLabel2 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents AutoLabelSelectedObjects As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxAdvTop As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents ContextMenuStripExMOSSFiles As Syncfusion.Windows.Forms.Tools.ContextMenuStripEx
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VersionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckinToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApproveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtractToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainerAdv1 As Syncfusion.Windows.Forms.Tools.SplitContainerAdv
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchForm))
        Me.SplitContainerAdv1 = New Syncfusion.Windows.Forms.Tools.SplitContainerAdv
        Me.CheckBoxAdvTop = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.AutoLabelSelectedObjects = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.ButtonAdvSearch = New Syncfusion.Windows.Forms.ButtonAdv
        Me.CheckBoxAdvRecursive = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        Me.AutoLabelDetails = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.AutoLabel2 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.AutoLabel1 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.ComboBoxAdvContentType = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.ListViewSearchResults = New System.Windows.Forms.ListView
        Me.ContextMenuStripExMOSSFiles = New Syncfusion.Windows.Forms.Tools.ContextMenuStripEx
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VersionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckinToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ApproveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExtractToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PropertiesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.SplitContainerAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerAdv1.Panel1.SuspendLayout()
        Me.SplitContainerAdv1.Panel2.SuspendLayout()
        Me.SplitContainerAdv1.SuspendLayout()
        CType(Me.CheckBoxAdvTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvRecursive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxAdvContentType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripExMOSSFiles.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerAdv1
        '
        Me.SplitContainerAdv1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(221, Byte), Integer)))
        Me.SplitContainerAdv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerAdv1.HotBackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(171, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(103, Byte), Integer)))
        Me.SplitContainerAdv1.HotExpandLine = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.SplitContainerAdv1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerAdv1.Name = "SplitContainerAdv1"
        Me.SplitContainerAdv1.Orientation = System.Windows.Forms.Orientation.Vertical
        '
        'SplitContainerAdv1.Panel1
        '
        Me.SplitContainerAdv1.Panel1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(203, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(231, Byte), Integer)))
        Me.SplitContainerAdv1.Panel1.Controls.Add(Me.CheckBoxAdvTop)
        Me.SplitContainerAdv1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainerAdv1.Panel1.Controls.Add(Me.AutoLabelSelectedObjects)
        Me.SplitContainerAdv1.Panel1.Controls.Add(Me.ButtonAdvSearch)
        Me.SplitContainerAdv1.Panel1.Controls.Add(Me.CheckBoxAdvRecursive)
        Me.SplitContainerAdv1.Panel1.Controls.Add(Me.AutoLabelDetails)
        Me.SplitContainerAdv1.Panel1.Controls.Add(Me.AutoLabel2)
        Me.SplitContainerAdv1.Panel1.Controls.Add(Me.AutoLabel1)
        Me.SplitContainerAdv1.Panel1.Controls.Add(Me.ComboBoxAdvContentType)
        Me.SplitContainerAdv1.Panel1.ThemesEnabled = True
        '
        'SplitContainerAdv1.Panel2
        '
        Me.SplitContainerAdv1.Panel2.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(203, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(231, Byte), Integer)))
        Me.SplitContainerAdv1.Panel2.Controls.Add(Me.ListViewSearchResults)
        Me.SplitContainerAdv1.Size = New System.Drawing.Size(502, 439)
        Me.SplitContainerAdv1.SplitterDistance = 321
        Me.SplitContainerAdv1.Style = Syncfusion.Windows.Forms.Tools.Enums.Style.Office2003
        Me.SplitContainerAdv1.TabIndex = 0
        Me.SplitContainerAdv1.Text = "SplitContainerAdv1"
        Me.SplitContainerAdv1.ThemesEnabled = True
        '
        'CheckBoxAdvTop
        '
        Me.CheckBoxAdvTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvTop.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvTop.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvTop.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAdvTop.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvTop.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvTop.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvTop.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvTop.Location = New System.Drawing.Point(429, 0)
        Me.CheckBoxAdvTop.Name = "CheckBoxAdvTop"
        Me.CheckBoxAdvTop.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvTop.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvTop.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvTop.Size = New System.Drawing.Size(73, 21)
        Me.CheckBoxAdvTop.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvTop.TabIndex = 30
        Me.CheckBoxAdvTop.Text = "Top Most"
        Me.CheckBoxAdvTop.ThemesEnabled = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(12, 105)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(478, 196)
        Me.Panel1.TabIndex = 29
        '
        'AutoLabelSelectedObjects
        '
        Me.AutoLabelSelectedObjects.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AutoLabelSelectedObjects.AutoSize = False
        Me.AutoLabelSelectedObjects.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabelSelectedObjects.DX = 0
        Me.AutoLabelSelectedObjects.DY = 0
        Me.AutoLabelSelectedObjects.Location = New System.Drawing.Point(12, 22)
        Me.AutoLabelSelectedObjects.Name = "AutoLabelSelectedObjects"
        Me.AutoLabelSelectedObjects.Size = New System.Drawing.Size(478, 39)
        Me.AutoLabelSelectedObjects.TabIndex = 28
        '
        'ButtonAdvSearch
        '
        Me.ButtonAdvSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdvSearch.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.ButtonAdvSearch.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.Office2007
        Me.ButtonAdvSearch.Location = New System.Drawing.Point(387, 78)
        Me.ButtonAdvSearch.Name = "ButtonAdvSearch"
        Me.ButtonAdvSearch.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.ButtonAdvSearch.Size = New System.Drawing.Size(103, 23)
        Me.ButtonAdvSearch.TabIndex = 10
        Me.ButtonAdvSearch.Text = "Search"
        Me.ButtonAdvSearch.UseVisualStyle = True
        '
        'CheckBoxAdvRecursive
        '
        Me.CheckBoxAdvRecursive.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvRecursive.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvRecursive.Checked = True
        Me.CheckBoxAdvRecursive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAdvRecursive.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAdvRecursive.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvRecursive.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvRecursive.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvRecursive.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvRecursive.Location = New System.Drawing.Point(265, 78)
        Me.CheckBoxAdvRecursive.Name = "CheckBoxAdvRecursive"
        Me.CheckBoxAdvRecursive.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.CheckBoxAdvRecursive.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvRecursive.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvRecursive.Size = New System.Drawing.Size(114, 21)
        Me.CheckBoxAdvRecursive.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvRecursive.TabIndex = 9
        Me.CheckBoxAdvRecursive.Text = "Sub Folders"
        Me.CheckBoxAdvRecursive.ThemesEnabled = False
        '
        'AutoLabelDetails
        '
        Me.AutoLabelDetails.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabelDetails.DX = 0
        Me.AutoLabelDetails.DY = 0
        Me.AutoLabelDetails.Location = New System.Drawing.Point(371, 153)
        Me.AutoLabelDetails.Name = "AutoLabelDetails"
        Me.AutoLabelDetails.Size = New System.Drawing.Size(0, 13)
        Me.AutoLabelDetails.TabIndex = 8
        '
        'AutoLabel2
        '
        Me.AutoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel2.DX = 0
        Me.AutoLabel2.DY = 0
        Me.AutoLabel2.Location = New System.Drawing.Point(12, 9)
        Me.AutoLabel2.Name = "AutoLabel2"
        Me.AutoLabel2.Size = New System.Drawing.Size(52, 13)
        Me.AutoLabel2.TabIndex = 6
        Me.AutoLabel2.Text = "Search:"
        '
        'AutoLabel1
        '
        Me.AutoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel1.DX = 0
        Me.AutoLabel1.DY = 0
        Me.AutoLabel1.Location = New System.Drawing.Point(12, 61)
        Me.AutoLabel1.Name = "AutoLabel1"
        Me.AutoLabel1.Size = New System.Drawing.Size(84, 13)
        Me.AutoLabel1.TabIndex = 6
        Me.AutoLabel1.Text = "Content Type"
        '
        'ComboBoxAdvContentType
        '
        Me.ComboBoxAdvContentType.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.ComboBoxAdvContentType.IgnoreThemeBackground = True
        Me.ComboBoxAdvContentType.Location = New System.Drawing.Point(12, 77)
        Me.ComboBoxAdvContentType.Name = "ComboBoxAdvContentType"
        Me.ComboBoxAdvContentType.Office2007ColorTheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.ComboBoxAdvContentType.Size = New System.Drawing.Size(247, 22)
        Me.ComboBoxAdvContentType.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.ComboBoxAdvContentType.SuppressDropDownEvent = False
        Me.ComboBoxAdvContentType.TabIndex = 4
        '
        'ListViewSearchResults
        '
        Me.ListViewSearchResults.AllowDrop = True
        Me.ListViewSearchResults.ContextMenuStrip = Me.ContextMenuStripExMOSSFiles
        Me.ListViewSearchResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewSearchResults.Location = New System.Drawing.Point(0, 0)
        Me.ListViewSearchResults.Name = "ListViewSearchResults"
        Me.ListViewSearchResults.Size = New System.Drawing.Size(502, 111)
        Me.ListViewSearchResults.TabIndex = 0
        Me.ListViewSearchResults.UseCompatibleStateImageBehavior = False
        Me.ListViewSearchResults.View = System.Windows.Forms.View.Details
        '
        'ContextMenuStripExMOSSFiles
        '
        Me.ContextMenuStripExMOSSFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.DeleteToolStripMenuItem1, Me.RenameToolStripMenuItem, Me.VersionsToolStripMenuItem, Me.CheckinToolStripMenuItem, Me.ApproveToolStripMenuItem, Me.ExtractToolStripMenuItem, Me.PropertiesToolStripMenuItem1})
        Me.ContextMenuStripExMOSSFiles.Name = "ContextMenuStripEx3"
        Me.ContextMenuStripExMOSSFiles.Size = New System.Drawing.Size(135, 180)
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(134, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.RenameToolStripMenuItem.Text = "Rename"
        Me.RenameToolStripMenuItem.Visible = False
        '
        'VersionsToolStripMenuItem
        '
        Me.VersionsToolStripMenuItem.Name = "VersionsToolStripMenuItem"
        Me.VersionsToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.VersionsToolStripMenuItem.Text = "Versions"
        Me.VersionsToolStripMenuItem.Visible = False
        '
        'CheckinToolStripMenuItem
        '
        Me.CheckinToolStripMenuItem.Name = "CheckinToolStripMenuItem"
        Me.CheckinToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.CheckinToolStripMenuItem.Text = "Check-In"
        '
        'ApproveToolStripMenuItem
        '
        Me.ApproveToolStripMenuItem.Name = "ApproveToolStripMenuItem"
        Me.ApproveToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.ApproveToolStripMenuItem.Text = "Approve"
        '
        'ExtractToolStripMenuItem
        '
        Me.ExtractToolStripMenuItem.Name = "ExtractToolStripMenuItem"
        Me.ExtractToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.ExtractToolStripMenuItem.Text = "Extract"
        '
        'PropertiesToolStripMenuItem1
        '
        Me.PropertiesToolStripMenuItem1.Name = "PropertiesToolStripMenuItem1"
        Me.PropertiesToolStripMenuItem1.Size = New System.Drawing.Size(134, 22)
        Me.PropertiesToolStripMenuItem1.Text = "Properties"
        '
        'SearchForm
        '
        Me.ClientSize = New System.Drawing.Size(502, 439)
        Me.ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.Controls.Add(Me.SplitContainerAdv1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SearchForm"
        Me.Text = "TortaNix Live SharePoint File Migrate Quick Search"
        Me.UseOffice2007SchemeBackColor = True
        Me.SplitContainerAdv1.Panel1.ResumeLayout(False)
        Me.SplitContainerAdv1.Panel1.PerformLayout()
        Me.SplitContainerAdv1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerAdv1.ResumeLayout(False)
        CType(Me.CheckBoxAdvTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvRecursive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxAdvContentType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripExMOSSFiles.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
