Imports System.IO

''' <summary>
''' Drives copies between a local folder and a document library through the main window's own
''' controls. Each test checks what lands on each side and what the status window logged. A test
''' creates files and a fresh library, selects the source and target on the two trees, sets options
''' and presses Start Copy. Start Copy returns only after the status window has closed, so results
''' can be checked straight away. The pause and cancel test therefore queues its answers for the
''' status window before starting.
''' </summary>
Public Class CopyTests

    <Fact>
    Public Sub CopiesALocalFolderIntoALibraryUnderATopFolderWithDatesOriginalPathAndFileTypes()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Library As String = AppSession.NewLibrary("Copy")
                 Dim Source As String = Path.Combine(App.Local, "Reports")
                 ' The first file gets a fixed write time so that the library's Modified value can
                 ' be compared exactly after the copy.
                 WriteFile(Source, "a.doc", #1/2/2020 10:00:00 AM#)
                 ' The upper-case name checks that the type filter ignores case: the listed
                 ' extension still matches B.DOC.
                 WriteFile(Source, "B.DOC")
                 WriteFile(Source, "c.txt")
                 ' A file in a subfolder must land under the same relative folder in the library,
                 ' as the sub/d.doc check shows.
                 WriteFile(Source, Path.Combine("sub", "d.doc"))
                 App.SelectLocal(Source)
                 App.Connect()
                 App.SelectMoss(Library)
                 ' With the top-folder option, the selected folder's own name becomes a folder in
                 ' the library, so every URL checked below starts with /Reports.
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
                 ' Four files are counted as processed even though c.txt was dropped by the type
                 ' filter, so skipped files still count.
                 Assert.Contains("File type not matched", StatusLog)
                 Assert.Contains("Completed - Files Processed: 4", StatusLog)
                 Assert.Equal(100, StatusProgress)

                 ' A type taken off the list is not copied on the next run.
                 Dim Second As String = AppSession.NewLibrary("Types")
                 ' The options from the first run stay set, so only the extension list changes and
                 ' the copy again creates Reports under the new library.
                 App.Connect()
                 App.SelectMoss(Second)
                 App.Form.TextBoxExtExtentions.Text = ".txt"
                 App.StartCopy()
                 Assert.True(AppSession.SharePointItem("/" & Second & "/Reports/c.txt").Exists)
                 Assert.False(AppSession.SharePointItem("/" & Second & "/Reports/a.doc").Exists)
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub AnExistingFileIsOverwrittenSkippedWhenTheSameOrAddedAsAVersion()
        OnUi(Sub()
                 Dim App As New AppSession
                 ' Versioning is switched on so that the add-as-version mode can keep the earlier
                 ' file in the history.
                 Dim Library As String = AppSession.NewLibrary("Exists", "EnableVersioning", "True")
                 Dim Source As String = Path.Combine(App.Local, "Exists")
                 Dim A As String = WriteFile(Source, "a.doc", #3/4/2021 9:00:00 AM#)
                 App.SelectLocal(Source)
                 App.Connect()
                 App.SelectMoss(Library)
                 App.Form.CheckBoxAdvModified.Checked = True
                 App.Form.RadioButtonAdvOverwrite.Checked = True
                 App.StartCopy()
                 ' The content changes but the write time is put back, so in skip mode the file
                 ' looks the same as the copy already in the library.
                 File.WriteAllText(A, "changed")
                 File.SetLastWriteTime(A, #3/4/2021 9:00:00 AM#)
                 App.Form.RadioButtonAdvSkipIfSame.Checked = True
                 App.StartCopy()
                 Assert.Contains("Same file exists - skipping", StatusLog)
                 ' A length of 10 is the first copy's size. The seven-byte text "changed" would
                 ' give 7, so the skip left the old file in place.
                 Assert.Equal(10, AppSession.SharePointItem("/" & Library & "/a.doc").Length)
                 App.Form.RadioButtonAdvOverwrite.Checked = True
                 ' Overwrite ignores the matching date and replaces the content.
                 App.StartCopy()
                 Assert.Equal("changed", Text.Encoding.ASCII.GetString(AppSession.SharePointItem("/" & Library & "/a.doc").OpenBinary))
                 File.WriteAllText(A, "version two")
                 App.Form.RadioButtonAdvAddVersion.Checked = True
                 App.StartCopy()
                 Dim Copied = AppSession.SharePointItem("/" & Library & "/a.doc")
                 Assert.Equal("version two", Text.Encoding.ASCII.GetString(Copied.OpenBinary))
                 ' After the add-as-version run, the history holds exactly one earlier version.
                 Assert.Equal(1, Copied.Versions.Count)
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub DateRangeAndSizeLimitSkipFilesAndDeleteOnceCopiedRemovesTheSources()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Library As String = AppSession.NewLibrary("Filter")
                 Dim Source As String = Path.Combine(App.Local, "Filter")
                 Dim Kept As String = WriteFile(Source, "in.doc", #6/1/2022#)
                 Dim Old As String = WriteFile(Source, "old.doc", #6/1/2019#)
                 ' The size is 2 * 1024 * 1024 + 1 = 2,097,153 bytes, one byte over the limit of 2
                 ' set below. So big.doc is skipped for size although its date is in range.
                 Dim Big As String = WriteFile(Source, "big.doc", #6/1/2022#, 2 * 1024 * 1024 + 1)
                 App.SelectLocal(Source)
                 App.Connect()
                 App.SelectMoss(Library)
                 App.Form.CheckBoxAdvDateRange.Checked = True
                 ' old.doc falls before the start of this range and is skipped, while in.doc and
                 ' big.doc fall inside it.
                 App.Form.DateTimePickerAdvStartDate.Value = #1/1/2022#
                 App.Form.DateTimePickerAdvEndDate.Value = #1/1/2023#
                 App.Form.CheckBoxAdvMaxFileSize.Checked = True
                 App.Form.NumericUpDownExtFileSize.Value = 2
                 ' Only copied sources are deleted, here with the recycle option on too. in.doc is
                 ' gone afterwards, while the skipped old.doc and big.doc remain.
                 App.Form.CheckBoxAdvDeleteOnceCopied.Checked = True
                 App.Form.CheckBoxAdvRecycle.Checked = True
                 App.StartCopy()
                 Assert.True(AppSession.SharePointItem("/" & Library & "/in.doc").Exists)
                 Assert.False(AppSession.SharePointItem("/" & Library & "/old.doc").Exists)
                 Assert.False(AppSession.SharePointItem("/" & Library & "/big.doc").Exists)
                 Assert.Contains("File outside of date range", StatusLog)
                 Assert.Contains("File exceeds size limit", StatusLog)
                 Assert.False(File.Exists(Kept))
                 Assert.True(File.Exists(Old) And File.Exists(Big))
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub AutoCheckInAndApproveLeaveACopiedFilePublished()
        OnUi(Sub()
                 Dim App As New AppSession
                 ' With check-out required and approval on, a copied file stays checked out and
                 ' unapproved unless the auto options act.
                 Dim Library As String = AppSession.NewLibrary("Approve", "ForceCheckout", "True", "EnableModeration", "True")
                 Dim Source As String = Path.Combine(App.Local, "Approve")
                 WriteFile(Source, "a.doc")
                 WriteFile(Source, Path.Combine("sub", "b.doc"))
                 App.SelectLocal(Source)
                 App.Connect()
                 App.SelectMoss(Library)
                 App.StartCopy()
                 Dim Waiting = AppSession.SharePointItem("/" & Library & "/a.doc")
                 ' Without auto check-in, the file from the first run is still checked out.
                 Assert.NotEqual(Microsoft.SharePoint.SPFile.SPCheckOutStatus.None, Waiting.CheckOutStatus)
                 App.Form.CheckBoxAdvAutoCheckIn.Checked = True
                 App.Form.CheckBoxAdvAutoApprove.Checked = True
                 ' Overwrite is needed because both files already exist from the first run.
                 App.Form.RadioButtonAdvOverwrite.Checked = True
                 App.StartCopy()
                 ' Both the top-level file and the one in a subfolder must end checked in and
                 ' approved.
                 For Each Url As String In {"/a.doc", "/sub/b.doc"}
                     Dim Copied = AppSession.SharePointItem("/" & Library & Url)
                     Assert.Equal(Microsoft.SharePoint.SPFile.SPCheckOutStatus.None, Copied.CheckOutStatus)
                     Assert.Equal(Microsoft.SharePoint.SPModerationStatusType.Approved, Copied.Item.ModerationInformation.Status)
                 Next
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub PauseHoldsTheCopyUntilResumeAndCancelStopsIt()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Library As String = AppSession.NewLibrary("Pause")
                 Dim Target As String = Path.Combine(AppSession.Site, Library)
                 Dim Source As String = Path.Combine(App.Local, "Pause")
                 ' Thirty files make the copy last long enough for the pause to fall in the middle
                 ' of it.
                 For I As Integer = 1 To 30
                     WriteFile(Source, "f" & I & ".doc")
                 Next
                 App.SelectLocal(Source)
                 App.Connect()
                 App.SelectMoss(Library)
                 ' Picks the status window out of any open form, giving Nothing for every other
                 ' form.
                 Dim Status As Func(Of Form, ValmeRa.StatusForm) = Function(f) TryCast(f, ValmeRa.StatusForm)
                 Dim PausedAt As Date, CountWhilePaused As Integer, CountAtResume As Integer = -1
                 ' Answers are queued before Start Copy because that call returns only after the
                 ' status window closes. The first answer presses the pause button once a file
                 ' copy has begun and records the time.
                 Answer(Function(f) Status(f) IsNot Nothing AndAlso Status(f).TextBoxExt1.Text.Contains("Copy File:"),
                        Sub(f)
                            Status(f).ButtonAdvMinimize.PerformClick()
                            PausedAt = Now
                        End Sub)
                 ' Half a second into the pause, the number of files in the library's folder is
                 ' recorded.
                 Answer(Function(f) Status(f) IsNot Nothing AndAlso PausedAt <> Nothing AndAlso Now > PausedAt.AddSeconds(0.5),
                        Sub(f) CountWhilePaused = Directory.GetFiles(Target).Length)
                 ' A second later the count is read again and the same button resumes the copy.
                 Answer(Function(f) Status(f) IsNot Nothing AndAlso PausedAt <> Nothing AndAlso Now > PausedAt.AddSeconds(1.5),
                        Sub(f)
                            CountAtResume = Directory.GetFiles(Target).Length
                            Status(f).ButtonAdvMinimize.PerformClick()
                        End Sub)
                 App.StartCopy()
                 ' Fewer than 30 files at resume shows the pause came mid-copy. Equal counts show
                 ' nothing was copied while paused, and all 30 files arrive after resuming.
                 Assert.True(CountAtResume < 30)
                 Assert.Equal(CountWhilePaused, CountAtResume)
                 Assert.Equal(30, Directory.GetFiles(Target).Length)

                 Dim Second As String = Path.Combine(App.Local, "Cancel")
                 For I As Integer = 1 To 30
                     WriteFile(Second, "g" & I & ".doc")
                 Next
                 App.SelectLocal(Second)
                 ' The same library is selected again; the second run's g-files are counted apart
                 ' from the first run's f-files.
                 App.SelectMoss(Library)
                 Answer(Function(f) Status(f) IsNot Nothing AndAlso Status(f).TextBoxExt1.Text.Contains("Copy File:"),
                        Sub(f) Status(f).ButtonAdvCancel.PerformClick())
                 App.StartCopy()
                 ' Between 1 and 29 g-files shows the copy had started but stopped before the last
                 ' file.
                 Assert.InRange(Directory.GetFiles(Target, "g*").Length, 1, 29)
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub CopiesALibraryToALocalFolderWithSubFoldersDatesAndFileTypes()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Library As String = AppSession.NewLibrary("Back")
                 ' Files written straight into the library's folder on the site are read by the
                 ' program as library files.
                 WriteFile(Path.Combine(AppSession.Site, Library), "a.DOC", #5/6/2021 8:00:00 AM#)
                 WriteFile(Path.Combine(AppSession.Site, Library), "c.txt")
                 WriteFile(Path.Combine(AppSession.Site, Library), Path.Combine("sub", "b.doc"))
                 App.SelectLocal(App.Local)
                 App.Connect()
                 App.SelectMoss(Library)
                 ' This option reverses the direction, copying from the library into the selected
                 ' local folder.
                 App.Form.RadioButtonAdvMoss2File.Checked = True
                 App.Form.CheckBoxAdvSubFolders.Checked = True
                 App.Form.CheckBoxAdvCreateTopFolder.Checked = True
                 App.Form.CheckBoxAdvModified.Checked = True
                 App.Form.CheckBoxAdvOnlyCopyTypes.Checked = True
                 App.Form.TextBoxExtExtentions.Text = ".doc"
                 App.StartCopy()
                 ' The top-folder option makes the library's own name the folder created in the
                 ' local folder.
                 Dim Copied As String = Path.Combine(App.Local, Library)
                 ' With the modified option on, the local file takes the write time it had in the
                 ' library.
                 Assert.Equal(#5/6/2021 8:00:00 AM#, File.GetLastWriteTime(Path.Combine(Copied, "a.DOC")))
                 Assert.True(File.Exists(Path.Combine(Copied, "sub", "b.doc")))
                 Assert.False(File.Exists(Path.Combine(Copied, "c.txt")))
                 ' No Forms folder may appear in the local copy of the library.
                 Assert.False(Directory.Exists(Path.Combine(Copied, "Forms")))
                 App.Close()
             End Sub)
    End Sub
End Class
