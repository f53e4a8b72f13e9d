''' <summary>
''' Shows the saved sync profiles found in ProfileDir in a ListView and lets the user pick one to
''' load or delete some. LoadProfiles deserializes each file into sync settings and adds a row
''' tagged with the file's path. Form load, refresh and delete all rebuild the list through it.
''' SelectedConfig holds the chosen profile's path and is empty when nothing was chosen.
''' </summary>
Friend Class ProfilesForm
    Public Mappings As Hashtable
    Public SelectedConfig As String = ""
    Private Sub ButtonAdvClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAdvLoadProfile.Click
        Try
            ' SelectedItems(0) throws when no row is selected, so the catch leaves SelectedConfig
            ' empty for the caller.
            SelectedConfig = ListView1.SelectedItems(0).Tag
        Catch ex As Exception
            SelectedConfig = ""
        End Try
        Me.Close()
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub LoadProfiles()
        ListView1.Items.Clear()
        ' A file that cannot be read or deserialized is skipped silently, as is a profile with an
        ' empty name.
        For Each File As String In System.IO.Directory.GetFiles(ProfileDir)
            Try
                Dim Config As TortaNixLiveFile.MossSyncSettingsClass.MOSSSyncSettings = DeSerializeObject(System.IO.File.ReadAllBytes(File))
                If Config.ProfileName <> "" Then
                    Dim Item As New ListViewItem(Config.ProfileName) : Item.Tag = File
                    ' Sub-items fill the columns as source, destination, direction; an action
                    ' other than these two gives a row with only the name.
                    If Config.Action = TortaNixLiveFile.MossSyncSettingsClass.SyncAction.MOSSToFile Then
                        Item.SubItems.Add(Config.SourceMOSSFolderUrl)
                        Item.SubItems.Add(Config.DestFolder)
                        Item.SubItems.Add("MOSS to File")
                    End If
                    If Config.Action = TortaNixLiveFile.MossSyncSettingsClass.SyncAction.FileToMOSS Then
                        Item.SubItems.Add(Config.SourceFolder)
                        Item.SubItems.Add(Config.DestMOSSFolderUrl)
                        Item.SubItems.Add("File to MOSS")
                    End If
                    ListView1.Items.Add(Item)
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub
    Private Sub ButtonAdvRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAdvRefresh.Click
        Me.LoadProfiles()
    End Sub

    Private Sub ProfilesForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ButtonAdvRefresh_Click(Nothing, Nothing)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Try
            ' With no selection the previous path is kept, unlike the load button, which clears
            ' it.
            SelectedConfig = ListView1.SelectedItems(0).Tag
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonAdvDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdvDelete.Click
        Try
            For Each Item As ListViewItem In ListView1.SelectedItems
                Try
                    ' Each failed delete is swallowed on its own, so the remaining selected files
                    ' are still tried before the list is reloaded.
                    System.IO.File.Delete(Item.Tag)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        Me.LoadProfiles()
    End Sub
End Class
