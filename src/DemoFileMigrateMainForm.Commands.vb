' Event handlers for the main form that moves files between local or UNC folders and SharePoint,
' plus the saving and loading of named settings profiles. Two trees drive everything. Nodes in
' TreeViewAdvFiles carry a folder path string in Tag, and nodes in TreeViewAdvMOSS carry an SPWeb,
' SPDocumentLibrary or SPFolder. Each handler branches on the Tag's type to decide what to copy,
' create, delete or open. Profiles are settings objects serialized to files in ProfileDir.
' ConfigureMOSSSettings pushes a loaded profile back into the option controls and seeds both trees
' with the profile's folders, so the copy button can run against them.
Imports System.IO
Imports System.Collections.ArrayList
Imports System.Collections.Hashtable
Imports Microsoft.SharePoint
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools

Partial Friend Class DemoFileMigrateMainForm
    Inherits Office2007Form


#Region "Windows Form Designer generated code "
#End Region
    'Class level variables for embedded child forms

    'Buttons
    Private Sub ButtonAdv1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdv1.Click

        ' Usage is read from the "FormLayout" config hashtable. Its "Bytes" entry is compared
        ' late-bound against 50 * 1024 * 1024 = 52,428,800. Any larger total blocks the copy and
        ' shows the About box instead.
        Dim hash As Hashtable = GetConfigSetting("FormLayout")
        If hash.Item("Bytes") > 50 * 1024 * 1024.0 Then
            MsgBox("Trial has expired or maximum available data has been used by this install", , "Trial Expired")
            ShowAbout()
            Exit Sub
        End If

        ' Both labels must already hold a chosen source and destination. If either is blank, the
        ' click does nothing and shows no message.
        If LabelSourceFolder.Text = "" Or LabelDestMossPath.Text = "" Then
            Exit Sub
        Else

            Try
                Dim DestFolder As SPFolder = Nothing
                ' The destination label's Tag decides the target folder. A library is copied into
                ' its RootFolder and a folder is used as is. Any other Tag leaves DestFolder as
                ' Nothing, and that Nothing is still passed to StartCopy.
                If TypeOf LabelDestMossPath.Tag Is SPDocumentLibrary Then
                    DestFolder = CType(LabelDestMossPath.Tag, SPDocumentLibrary).RootFolder
                ElseIf TypeOf LabelDestMossPath.Tag Is SPFolder Then
                    DestFolder = CType(LabelDestMossPath.Tag, SPFolder)
                End If

                Dim frelease As Boolean = False

                ' An exception from the copy is shown in a message box.
                StartCopy(LabelSourceFolder.Text, DestFolder, TextBoxMOSSServer.Text, Nothing, False)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try

        End If


    End Sub

    Private Sub CheckBoxAdvDateRange_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxAdvDateRange.CheckStateChanged
        ' Both date pickers follow the checkbox, so the range can only be edited while it is
        ' switched on.
        DateTimePickerAdvEndDate.Enabled = CheckBoxAdvDateRange.Checked
        DateTimePickerAdvStartDate.Enabled = CheckBoxAdvDateRange.Checked
    End Sub

    Private Sub CheckBoxAdvMaxFileSize_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxAdvMaxFileSize.CheckStateChanged
        ' The size limit box is editable only while the maximum file size option is checked.
        NumericUpDownExtFileSize.Enabled = CheckBoxAdvMaxFileSize.Checked
    End Sub

    Private Sub AddUNCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddUNCToolStripMenuItem.Click

        Try
            ' Cancel returns an empty string, which fails Directory.Exists, so no node is added.
            ' An unreachable share is skipped silently in the same way.
            Dim uncpath As String = InputBox("Enter UNC Path", "Add UNC", "\\Server\Share")
            If Directory.Exists(uncpath) Then
                Dim tn As TreeNodeAdv = New TreeNodeAdv(uncpath)
                tn.LeftImageIndices = New Integer(0) {4}
                ' The path itself goes in Tag, the same form as other file-tree nodes, so later
                ' Directory.Exists checks on the selected node work for UNC entries too.
                tn.Tag = uncpath
                Me.TreeViewAdvFiles.Nodes.Add(tn)
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub MenuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRefresh.Click
        LoadLocalFileSystem()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        ' ToggleBusy is called once before and once after the Try block. Every early Exit Try
        ' still reaches the second call, so the busy state is always toggled back.
        ToggleBusy()
        Try
            Dim SelectedNode As TreeNodeAdv
            Dim library As SPDocumentLibrary = Nothing
            SelectedNode = TreeViewAdvMOSS.SelectedNode
            If SelectedNode Is Nothing Then
                Exit Try
            End If

            ' Only library or folder nodes can be deleted. Webs and any other nodes leave the tree
            ' unchanged.
            If Not (TypeOf SelectedNode.Tag Is SPDocumentLibrary Or TypeOf SelectedNode.Tag Is SPFolder) Then
                Exit Try
            End If

            If TypeOf SelectedNode.Tag Is SPDocumentLibrary Or TypeOf SelectedNode.Tag Is SPPictureLibrary Then
                Dim doclib As SPDocumentLibrary = SelectedNode.Tag
                ' The recycle checkbox chooses between sending the library to the recycle bin and
                ' deleting it permanently.
                If CheckBoxAdvRecycle.Checked Then
                    doclib.Recycle()
                Else
                    doclib.Delete()
                End If
                ' A failure from Update after the library is gone is ignored, so the node is still
                ' removed from the tree.
                Try
                    doclib.Update()
                Catch ex As Exception

                End Try
                SelectedNode.Remove()
            Else
                If TypeOf SelectedNode.Tag Is SPFolder Then
                    ' The folder is fetched afresh from the root web by its server-relative URL,
                    ' so the existence check reflects the server's current state rather than the
                    ' cached object in Tag.
                    Dim sf As SPFolder = MOSSSite(False).RootWeb.GetFolder(CType(SelectedNode.Tag, SPFolder).ServerRelativeUrl)
                    If sf.Exists Then
                        If CheckBoxAdvRecycle.Checked Then
                            sf.Recycle()
                        Else
                            sf.Delete()
                        End If
                        SelectedNode.Remove()
                    Else
                        ' When the fresh lookup finds nothing, the object stored in Tag is
                        ' recycled or deleted through late binding instead.
                        If CheckBoxAdvRecycle.Checked Then
                            SelectedNode.Tag.Recycle()
                        Else
                            SelectedNode.Tag.Delete()
                        End If
                        SelectedNode.Remove()
                    End If

                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
        ToggleBusy()
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        Dim tn As TreeNodeAdv = Me.TreeViewAdvMOSS.SelectedNode
        ' Clearing the selection first makes the reassignment below a real change of selection.
        ' The node's children are emptied in between.
        Me.TreeViewAdvMOSS.SelectedNode = Nothing
        If Not tn Is Nothing Then
            tn.Nodes.Clear()
            Me.TreeViewAdvMOSS.SelectedNode = tn
        End If
    End Sub

    Private Sub DocumentLibraryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocumentLibraryToolStripMenuItem.Click

        Try

            Dim tn As TreeNodeAdv = Me.TreeViewAdvMOSS.SelectedNode
            ' Libraries can only be created under a web node. For any other node nothing happens,
            ' and a missing selection throws into the empty Catch.
            If TypeOf tn.Tag Is SPWeb Then
                Dim libName As String = "New Document Library"
                Try
                    ' The default name is the name of the folder selected in the file tree,
                    ' trimmed. If nothing usable is selected, the error is swallowed and "New
                    ' Document Library" stays as the default.
                    If Directory.Exists(TreeViewAdvFiles.SelectedNode.Tag) Then
                        Dim tempLibName As String = New DirectoryInfo(TreeViewAdvFiles.SelectedNode.Tag).Name.Trim
                        libName = tempLibName
                    End If

                Catch ex As Exception

                End Try

                Dim newLibName As String = InputBox("Enter new document library name", "Enter new name", libName).Trim

                ' SPListCollection.Add takes title, description and template. The title gets the
                ' name after MapBadChars, and the description keeps the name exactly as typed.
                CType(tn.Tag, SPWeb).Lists.Add(SharedModule.MapBadChars(newLibName), newLibName, SPListTemplateType.DocumentLibrary)
                ' The web's children are rebuilt so the new library shows in the tree beside its
                ' sub-webs.
                tn.Nodes.Clear()
                PopulateDocLibs(CType(tn.Tag, SPWeb), tn)
                PopulateTree(CType(tn.Tag, SPWeb), tn)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PhotoLibraryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PhotoLibraryToolStripMenuItem.Click
        Try
            Dim tn As TreeNodeAdv = Me.TreeViewAdvMOSS.SelectedNode
            ' This mirrors DocumentLibraryToolStripMenuItem_Click step for step but creates the
            ' list from the PictureLibrary template.
            If TypeOf tn.Tag Is SPWeb Then
                Dim libName As String = "New Photo Library"
                Try
                    If Directory.Exists(TreeViewAdvFiles.SelectedNode.Tag) Then
                        Dim tempLibName As String = New DirectoryInfo(TreeViewAdvFiles.SelectedNode.Tag).Name.Trim
                        libName = tempLibName
                    End If

                Catch ex As Exception

                End Try

                Dim newLibName As String = InputBox("Enter new document library name", "Enter new name", libName).Trim

                CType(tn.Tag, SPWeb).Lists.Add(SharedModule.MapBadChars(newLibName), newLibName, SPListTemplateType.PictureLibrary)
                tn.Nodes.Clear()
                PopulateDocLibs(CType(tn.Tag, SPWeb), tn)
                PopulateTree(CType(tn.Tag, SPWeb), tn)
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ButtonAdvMappings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdvMappings.Click

        ' The form is reused across clicks and recreated only when it was never made or has been
        ' disposed.
        If Me.MappingForm Is Nothing Then
            Me.MappingForm = New MappingForm
        Else
            If Me.MappingForm.IsDisposed Then
                Me.MappingForm = New MappingForm
            End If
        End If
        ' Current mappings are loaded into the dialog before it opens. Whatever the dialog holds
        ' afterwards is written back, whichever way it was closed.
        Me.MappingForm.Mappings = GetConfigSetting("BadCharMappings")
        Me.MappingForm.ShowDialog()
        SetConfigSetting("BadCharMappings", Me.MappingForm.Mappings)


    End Sub

    Private Sub OpenInSharePointToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenInSharePointToolStripMenuItem.Click

        Try
            If TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPFolder Then
                ' Each URL is the server text joined directly to a server-relative path, so
                ' TextBoxMOSSServer must not end with a slash. A library opens at its RootFolder.
                Shell("explorer " & TextBoxMOSSServer.Text & CType(TreeViewAdvMOSS.SelectedNode.Tag, SPFolder).ServerRelativeUrl)
            ElseIf TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPWeb Then
                Shell("explorer " & TextBoxMOSSServer.Text & CType(TreeViewAdvMOSS.SelectedNode.Tag, SPWeb).ServerRelativeUrl)
            ElseIf TypeOf TreeViewAdvMOSS.SelectedNode.Tag Is SPDocumentLibrary Then
                Shell("explorer " & TextBoxMOSSServer.Text & CType(TreeViewAdvMOSS.SelectedNode.Tag, SPList).RootFolder.ServerRelativeUrl)
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub BarItemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarItemExit.Click
        Me.Close()
    End Sub

    Private Sub BarItemHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarItemHelp.Click
        ' Opens the help page in a separate explorer process.
        Shell("explorer http://www.vendor.example/sharepointlivefile")
    End Sub

    Public Sub ConfigureMOSSSettings(ByVal MossClassSettings As TortaNixLiveFile.MossSyncSettingsClass.MOSSSyncSettings)
        ' The profile's options are copied onto the controls first. They remain applied even if
        ' the folder lookups below fail and the method exits early.
        CheckBoxAdvDeleteOnceCopied.Checked = MossClassSettings.DeleteOnceCopied
        RadioButtonAdvAddVersion.Checked = MossClassSettings.CreateVersions
        CheckBoxAdvDateRange.Checked = MossClassSettings.DateRange
        CheckBoxAdvRecycle.Checked = MossClassSettings.UseRecycle
        CheckBoxAdvSubFolders.Checked = MossClassSettings.CopySubFolders
        CheckBoxAdvCreated.Checked = MossClassSettings.FixCreationDate
        CheckBoxAdvModified.Checked = MossClassSettings.FixModificationDate
        CheckBoxAdvMaxFileSize.Checked = MossClassSettings.MaxFileSize
        NumericUpDownExtFileSize.Value = MossClassSettings.MaxFileSizeLimit
        DateTimePickerAdvEndDate.Value = MossClassSettings.ModifiedEndDate
        DateTimePickerAdvStartDate.Value = MossClassSettings.ModifiedStartDate
        TextBoxMOSSServer.Text = MossClassSettings.MossServer
        CheckBoxAdvOnlyCopyTypes.Checked = MossClassSettings.OnlyFileTypes
        RadioButtonAdvOverwrite.Checked = MossClassSettings.Overwrite
        RadioButtonAdvSkipIfSame.Checked = MossClassSettings.OverwriteIfDifferent
        CheckBoxAdvAutoApprove.Checked = MossClassSettings.AutoApprove
        CheckBoxAdvAutoCheckIn.Checked = MossClassSettings.AutoCheckin
        CheckBoxAdvOriginalPath.Checked = MossClassSettings.InlcudeOriginalPath
        CheckBoxAdvCreateTopFolder.Checked = MossClassSettings.CreateTopLevelFolder

        ' Abort and Pause are cleared on the settings object itself, so a loaded profile never
        ' starts out stopped or paused.
        MossClassSettings.Abort = False
        MossClassSettings.Pause = False
        ' Action 0 means file system to SharePoint. The local SourceFolder seeds the file tree and
        ' DestMOSSFolderUrl seeds the SharePoint tree.
        If MossClassSettings.Action = 0 Then

            RadioButtonAdvFile2Moss.Checked = True
            RadioButtonAdvMoss2File.Checked = False
            'see if there is a treenode for this file
            For Each tn As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In TreeViewAdvFiles.Nodes
                ' Only top-level nodes are compared, by folder name. The first match is removed so
                ' the profile's node is not added twice.
                If tn.Text = New DirectoryInfo(MossClassSettings.SourceFolder).Name Then
                    tn.Remove()
                    Exit For
                End If
            Next
            Dim filen As New TreeNodeAdv(New DirectoryInfo(MossClassSettings.SourceFolder).Name)
            filen.Tag = MossClassSettings.SourceFolder
            filen.LeftImageIndices = New Integer() {2}
            TreeViewAdvFiles.Nodes.Add(filen)
            TreeViewAdvFiles.SelectedNode = filen

            ' When no web holds the URL, mossfold is Nothing: the user is told, and the SharePoint
            ' side is left as it was.
            Dim mossfold As SPFolder = GetSpFolderFromURL(MossClassSettings.DestMOSSFolderUrl)
            If mossfold Is Nothing Then
                MsgBox("SharePoint folder not found: " & MossClassSettings.DestMOSSFolderUrl, MsgBoxStyle.Critical, "Error")
                Exit Sub
            End If
            ' The file tree has already been updated by this point, so a missing SharePoint folder
            ' leaves only the file side changed.
            For Each tn As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In TreeViewAdvMOSS.Nodes
                If tn.Text = mossfold.Name Then
                    tn.Remove()
                    Exit For
                End If
            Next

            Dim tnew As New TreeNodeAdv(mossfold.Name)
            tnew.Tag = mossfold
            tnew.LeftImageIndices = New Integer() {18}
            TreeViewAdvMOSS.Nodes.Add(tnew)
            TreeViewAdvMOSS.SelectedNode = tnew
        End If

        ' Action 1 reverses the roles: DestFolder goes in the file tree and SourceMOSSFolderUrl in
        ' the SharePoint tree.
        If MossClassSettings.Action = 1 Then
            RadioButtonAdvFile2Moss.Checked = False
            RadioButtonAdvMoss2File.Checked = True


            For Each tn As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In TreeViewAdvFiles.Nodes
                If tn.Text = New DirectoryInfo(MossClassSettings.DestFolder).Name Then
                    tn.Remove()
                    Exit For
                End If
            Next
            Dim filen As New TreeNodeAdv(New DirectoryInfo(MossClassSettings.DestFolder).Name)
            filen.LeftImageIndices = New Integer() {2}
            filen.Tag = MossClassSettings.DestFolder
            TreeViewAdvFiles.Nodes.Add(filen)
            TreeViewAdvFiles.SelectedNode = filen

            Dim mossfold As SPFolder = GetSpFolderFromURL(MossClassSettings.SourceMOSSFolderUrl)
            If mossfold Is Nothing Then
                MsgBox("SharePoint folder not found: " & MossClassSettings.SourceMOSSFolderUrl, MsgBoxStyle.Critical, "Error")
                Exit Sub
            End If
            For Each tn As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In TreeViewAdvMOSS.Nodes
                If tn.Text = mossfold.Name Then
                    tn.Remove()
                    Exit For
                End If
            Next

            Dim tnew As New TreeNodeAdv(mossfold.Name)
            tnew.Tag = mossfold
            tnew.LeftImageIndices = New Integer() {18}
            TreeViewAdvMOSS.Nodes.Add(tnew)
            TreeViewAdvMOSS.SelectedNode = tnew
        End If
    End Sub

    Private Sub BarItemProfiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarItemProfiles.Click
        Dim MossClassSettings As TortaNixLiveFile.MossSyncSettingsClass.MOSSSyncSettings

        Try

            ' The profile dialog is recreated when it is missing or disposed. SelectedConfig holds
            ' the path of the chosen profile file and stays empty when none is picked.
            If ProfileForm Is Nothing Then
                ProfileForm = New ProfilesForm()
            End If
            If ProfileForm.IsDisposed Then
                ProfileForm = New ProfilesForm()
            End If
            ProfileForm.ShowDialog()
            If Not ProfileForm.SelectedConfig = "" Then
                MossClassSettings = SharedModule.DeSerializeObject(System.IO.File.ReadAllBytes(ProfileForm.SelectedConfig))
                ' Applying a profile needs a live SharePoint tree. The code connects once if the
                ' tree is empty and gives up if it is still empty afterwards.
                If TreeViewAdvMOSS.Nodes.Count = 0 Then
                    LoadMOSS()
                End If
                If TreeViewAdvMOSS.Nodes.Count = 0 Then
                    MsgBox("You need to be conncted to MOSS to load a profile", , "Not connected to MOSS")

                    Exit Sub
                End If
                ' A profile with an empty ProfileName is read but never applied. Any read or
                ' deserialization error is swallowed by the outer Catch.
                If Not MossClassSettings.ProfileName = "" Then
                    ConfigureMOSSSettings(MossClassSettings)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub



    Public Function GetSpFolderFromURL(ByVal Url As String) As SPFolder
        ' Every web in the site collection is tried in AllWebs order, and the first one whose
        ' GetFolder finds an existing folder wins. Webs that throw are skipped. If no web matches,
        ' the loop ends and the function returns Nothing by default, which callers check for.
        For Each site As SPWeb In MOSSSite(False).AllWebs
            Try
                Dim tf As SPFolder = site.GetFolder(Url)

                If tf.Exists Then
                    Return tf
                End If
            Catch ex As Exception

            End Try
        Next

    End Function

    Private Sub BarItemLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarItemLogs.Click
        If Me.LogForm Is Nothing Then
            Me.LogForm = New LoggingForm
        End If
        If Me.LogForm.IsDisposed Then
            Me.LogForm = New LoggingForm
        End If
        ' The log form is shown modally and the reference is dropped afterwards, so each click
        ' opens a fresh LoggingForm.
        Me.LogForm.ShowDialog()
        Me.LogForm = Nothing
    End Sub

    Private Sub BarItemSaveProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarItemSaveProfile.Click
        Dim filename As String = InputBox("Enter Profile Name", "Save Profile", "New Profile")
        ' Cancel returns an empty name, and no profile is saved.
        If filename = "" Then Exit Sub
        Dim profileFile As String = ""
        Dim mossfileconfig As TortaNixLiveFile.MossSyncSettingsClass.MOSSSyncSettings = SetupMOSSConfig()

        ' Profiles are matched on the ProfileName stored inside each file, not on file names. The
        ' typed name is assigned after the scan below.
        mossfileconfig.ProfileName = ""
        ' Every file in ProfileDir is deserialized. Files that cannot be read are skipped, and the
        ' scan stops at the first profile with the same name.
        For Each profileFile In Directory.GetFiles(ProfileDir)
            Try
                Dim TempConfigFile As TortaNixLiveFile.MossSyncSettingsClass.MOSSSyncSettings = SharedModule.DeSerializeObject(System.IO.File.ReadAllBytes(profileFile))
                If TempConfigFile.ProfileName = filename Then
                    ' Answering Yes deletes the old file and the new settings are written below to
                    ' a fresh GUID-named file. Answering No saves nothing.
                    If MsgBox("Profile exists - overwrite?", MsgBoxStyle.YesNo, "Overwrite profile?") = MsgBoxResult.No Then
                        Exit Sub
                    Else
                        File.Delete(profileFile)
                        Exit For
                    End If
                End If
            Catch ex As Exception

            End Try

        Next

        If mossfileconfig.ProfileName = "" Then
            mossfileconfig.ProfileName = filename
        End If

        ' Each save writes to a new GUID-named file, so two profiles never share a file name. A
        ' same-named profile only disappears when the user agrees to overwrite it.
        System.IO.File.WriteAllBytes(Path.Combine(ProfileDir, System.Guid.NewGuid().ToString), SharedModule.SerializeObject(mossfileconfig))

    End Sub

    Private Sub BarItemUseRecycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


#Region "File List View"

    Private Sub ListViewMOSS_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewMOSS.DoubleClick
        Try
            ' The first selected item's Tag must be an SPFile. With no selection, Item(0) throws
            ' and the outer Catch ignores the double-click.
            Dim sf As SPFile = CType(ListViewMOSS.SelectedItems.Item(0).Tag, SPFile)
            Try
                ' The URL is the server text, then the web's server-relative URL, then "/" and the
                ' file's web-relative Url. For example, server S, web /sites/a and file Docs/x.doc
                ' give S/sites/a/Docs/x.doc.
                Shell("explorer " & TextBoxMOSSServer.Text & sf.ParentFolder.ParentWeb.ServerRelativeUrl & "/" & sf.Url)
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try

    End Sub


#End Region

End Class
