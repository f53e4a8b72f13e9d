Partial Class DemoFileMigrateMainForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Friend WithEvents CheckBoxAdvCreated As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents CheckBoxAdvOnlyCopyTypes As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents TextBoxExtExtentions As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents CheckBoxAdvDeleteOnceCopied As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents ButtonAdv1 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ButtonAdvRefreshMOSS As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents TextBoxMOSSServer As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonAdvAddVersion As Syncfusion.Windows.Forms.Tools.RadioButtonAdv
    Friend WithEvents RadioButtonAdvSkipIfSame As Syncfusion.Windows.Forms.Tools.RadioButtonAdv
    Friend WithEvents RadioButtonAdvOverwrite As Syncfusion.Windows.Forms.Tools.RadioButtonAdv
    Friend WithEvents AutoLabel2 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents CheckBoxAdvSubFolders As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents CheckBoxAdvOwner As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents DateTimePickerAdvStartDate As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
    Friend WithEvents DateTimePickerAdvEndDate As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
    Friend WithEvents CheckBoxAdvDateRange As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownExtFileSize As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents CheckBoxAdvMaxFileSize As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents RadioButtonAdvFile2Moss As Syncfusion.Windows.Forms.Tools.RadioButtonAdv
    Friend WithEvents RadioButtonAdvMoss2File As Syncfusion.Windows.Forms.Tools.RadioButtonAdv
    Friend WithEvents GradientPanel1 As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents ImageListAdv1 As Syncfusion.Windows.Forms.Tools.ImageListAdv
    Friend WithEvents ToolStripEx1 As Syncfusion.Windows.Forms.Tools.ToolStripEx
    Friend WithEvents ToolStripLabelMOSSPath As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripEx2 As Syncfusion.Windows.Forms.Tools.ToolStripEx
    Friend WithEvents ToolStripLabelFilePath As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CheckBoxAdvOriginalPath As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents CheckBoxAdvCreateTopFolder As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents ContextMenuStripExfileTree As Syncfusion.Windows.Forms.Tools.ContextMenuStripEx
    Friend WithEvents MenuRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddUNCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParentBarItem1 As Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem
    Friend WithEvents ContextMenuStripExMossTree As Syncfusion.Windows.Forms.Tools.ContextMenuStripEx
    Friend WithEvents CreateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DocumentLibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhotoLibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonAdvMappings As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents OpenInSharePointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxAdvAutoApprove As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents CheckBoxAdvAutoCheckIn As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents CheckBoxAdvRecycle As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents MainFrameBarManager1 As Syncfusion.Windows.Forms.Tools.XPMenus.MainFrameBarManager
    Friend WithEvents Bar1 As Syncfusion.Windows.Forms.Tools.XPMenus.Bar
    Friend WithEvents BarItemExit As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Friend WithEvents ParentBarItemRecent As Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem
    Friend WithEvents ParentBarItem3 As Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem
    Friend WithEvents ParentBarItem6 As Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem
    Friend WithEvents BarItemHelp As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Friend WithEvents BarItemSaveProfile As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Friend WithEvents BarItemLoadProfile As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Friend WithEvents BarItemProfiles As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Friend WithEvents BarItemLogs As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Friend WithEvents SplitContainerAdv2 As Syncfusion.Windows.Forms.Tools.SplitContainerAdv
    Friend WithEvents ListViewMOSS As System.Windows.Forms.ListView
    Friend WithEvents SplitContainerAdv3 As Syncfusion.Windows.Forms.Tools.SplitContainerAdv
    Friend WithEvents ListViewFiles As System.Windows.Forms.ListView
    Friend WithEvents CheckInAllItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApproveAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripExMOSSFiles As Syncfusion.Windows.Forms.Tools.ContextMenuStripEx
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VersionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckinToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApproveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtractToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarItemAbout As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Friend WithEvents NewFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarItemScheduler As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Friend WithEvents ParentBarItem2 As Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem
    Friend WithEvents BarItemStartScheduler As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Friend WithEvents BarItemStopScheduler As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Friend WithEvents RenameToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelDestMossPath As System.Windows.Forms.Label
    Friend WithEvents EmptyRecycleBinToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmptyAllSiteRecycleBinsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IconViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DetailViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarItemSearch As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem
    Private components As System.ComponentModel.IContainer
    Friend WithEvents LabelSourceFolder As System.Windows.Forms.Label
    Friend WithEvents SplitContainerAdv1 As Syncfusion.Windows.Forms.Tools.SplitContainerAdv
    Friend WithEvents TreeViewAdvFiles As Syncfusion.Windows.Forms.Tools.TreeViewAdv
    Friend WithEvents TreeViewAdvMOSS As Syncfusion.Windows.Forms.Tools.TreeViewAdv
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CheckBoxAdvModified As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Private SearchForm As SearchForm
    Private MappingForm As MappingForm
    Private ProfileForm As ProfilesForm
    Private FileTypes As System.Collections.ArrayList
    Private _MOSSSite As Microsoft.SharePoint.SPSite
    Private Users As Microsoft.SharePoint.SPUserCollection
    Private StatusForm As StatusForm
    Private treeViewDragHighlightTracker As Syncfusion.Windows.Forms.Tools.TreeViewAdvDragHighlightTracker
    Private currentSourceNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
    Private About As AboutDemoForm
    Private LogForm As LoggingForm
End Class
