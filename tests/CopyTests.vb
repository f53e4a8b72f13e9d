Imports System.IO

Public Class CopyTests
    Shared Sub New()
        Prepare()
    End Sub

    Private Shared Function Write(ByVal Folder As String, ByVal Name As String, Optional ByVal Modified As Date = Nothing, Optional ByVal Size As Integer = 10) As String
        Dim FilePath As String = Path.Combine(Folder, Name)
        Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
        File.WriteAllBytes(FilePath, Enumerable.Repeat(CByte(65), Size).ToArray)
        If Modified <> Nothing Then File.SetLastWriteTime(FilePath, Modified)
        Return FilePath
    End Function

    <Fact>
    Public Sub CopiesALocalFolderIntoALibraryUnderATopFolderWithDatesOriginalPathAndFileTypes()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Library As String = AppSession.NewLibrary("Copy")
                 Dim Source As String = Path.Combine(App.Local, "Reports")
                 Write(Source, "a.doc", #1/2/2020 10:00:00 AM#)
                 Write(Source, "B.DOC")
                 Write(Source, "c.txt")
                 Write(Source, Path.Combine("sub", "d.doc"))
                 App.SelectLocal(Source)
                 App.Connect()
                 App.SelectMoss(Library)
                 App.Form.CheckBoxAdvCreateTopFolder.Checked = True
                 App.Form.CheckBoxAdvModified.Checked = True
                 App.Form.CheckBoxAdvOriginalPath.Checked = True
                 App.Form.CheckBoxAdvOnlyCopyTypes.Checked = True
                 App.Form.TextBoxExtExtentions.Text = ".doc"
                 App.StartCopy()

                 Dim A = AppSession.SharePointItem("/" & Library & "/Reports/a.doc")
                 Assert.True(A.Exists)
                 Assert.Equal(#1/2/2020 10:00:00 AM#, CDate(A.Item("Modified")))
                 Assert.Equal(Path.Combine(Source, "a.doc"), A.Item("Original Path"))
                 Assert.True(AppSession.SharePointItem("/" & Library & "/Reports/B.DOC").Exists)
                 Assert.True(AppSession.SharePointItem("/" & Library & "/Reports/sub/d.doc").Exists)
                 Assert.False(AppSession.SharePointItem("/" & Library & "/Reports/c.txt").Exists)
                 Assert.Contains("File type not matched", StatusLog)
                 Assert.Contains("Completed - Files Processed: 4", StatusLog)
                 Assert.Equal(100, StatusProgress)
                 App.Close()
             End Sub)
    End Sub
End Class
