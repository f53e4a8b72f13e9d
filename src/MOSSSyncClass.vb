' Copies documents between local disk folders, zip archives and SharePoint document libraries,
' driven by the settings object held in ClassSetting. Start is the entry point: it either invokes
' a named public method through reflection or picks a route from ClassSetting.Action, resolves the
' source and destination folders, and hands off to the recursive copy methods. Most of these send
' single files through AddFileToSPFolder (into SharePoint) or CopySPFile (onto disk). The shared
' counters FilesProcessed, TotalItems and BytesProcessed drive the Percentage_Complete events and
' a cap of 50 files or 10,240,000 bytes, which the per-file methods check. The copy loops poll
' ClassSetting.Pause and ClassSetting.Abort, so a run can be suspended or stopped by changing
' those settings. A single SPSite is cached in _MOSSSite and released at the start and end of
' Start.
Imports Microsoft.SharePoint.Utilities
Imports Microsoft.SharePoint
Imports System.IO
Imports System.Reflection
Imports TortaNixLiveFile
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Checksums

Public Class MOSSSyncClass

    ''' <summary>
    ''' Denominator for progress events. Copy methods set it from a file count or a recursive
    ''' SPQuery count, and some leave it alone when it is already non-zero.
    ''' </summary>
    Public TotalItems As Integer
    ''' <summary>
    ''' Incremented before a file is tried, not after it succeeds. Files skipped by the filters
    ''' therefore still count toward progress and toward the 50-file cap.
    ''' </summary>
    Public Totalfiles As Integer
    Public FilesProcessed As Integer
    ''' <summary>
    ''' Running byte total for the current run. Start adds it to the stored "Bytes" setting.
    ''' Per-file methods stop copying once it passes 10,240,000.
    ''' </summary>
    Private BytesProcessed As Long
    Private _MOSSSite As SPSite
    ''' <summary>
    ''' Set by SetMOSSSourceFolder or directly in Start. Only Start reads it, so it must be resolved
    ''' before the copy branch runs.
    ''' </summary>
    Dim SourceMOSSFolder As SPFolder
    Dim DestMOSSFolder As SPFolder
    ''' <summary>
    ''' Must be assigned before any other member is used. MOSSSite reads MossServer from it, and
    ''' every copy method reads its flags.
    ''' </summary>
    Public ClassSetting As MossSyncSettingsClass.MOSSSyncSettings

    ''' <summary>
    ''' Called without parentheses as MOSSSite.AllWebs. Each call returns the same cached SPSite
    ''' until Recycle or ReleaseResources clears it. The next call then opens a new one from
    ''' ClassSetting.MossServer.
    ''' </summary>
    Public Function MOSSSite(Optional ByVal Recycle As Boolean = False) As SPSite
        If Recycle Then
            ' When nothing is cached yet, Dispose throws on Nothing. The empty Catch swallows
            ' that, and _MOSSSite is already Nothing, so a new site is still created below.
            Try
                _MOSSSite.Dispose()
                _MOSSSite = Nothing
            Catch ex As Exception
            End Try
        End If
        If _MOSSSite Is Nothing Then
            _MOSSSite = New SPSite(ClassSetting.MossServer)
            Return _MOSSSite
        Else
            Return _MOSSSite
        End If
    End Function

#Region "Events"
    Public Event Starting(ByVal sender As Object)
    Public Event Finished(ByVal sender As Object)
    Public Event Waiting(ByVal sender As Object)
    ''' <summary>
    ''' Percentage arrives as an Integer, converted from a Double ratio. For example, 3 of 8 files
    ''' gives 37.5, which VB rounds to 38.
    ''' </summary>
    Public Event Percentage_Complete(ByVal sender As Object, ByVal Percentage As Integer)
    Public Event Status_Update(ByVal sender As Object, ByVal Message As String)
#End Region

 
    ''' <summary>
    ''' Empties the recycle bin of every web in the cached site collection.
    ''' </summary>
    Sub ClearRecycleBinAllWebs()
        Dim AllWebs As New ArrayList
        ' Only IDs are kept, and each enumerated web is disposed at once. EmptyRecycle then opens
        ' its own SPWeb per ID, so only one web from this pass is held open at a time.
        For Each tw As SPWeb In MOSSSite.AllWebs
            AllWebs.Add(tw.ID)
            tw.Dispose()
        Next

        For Each WebID As Guid In AllWebs
            EmptyRecycle(WebID)
        Next
    End Sub

    ''' <summary>
    ''' Has no declared return type and returns Nothing. Failures are reported through Status_Update
    ''' rather than thrown, so one bad web does not stop ClearRecycleBinAllWebs from moving on to
    ''' the rest.
    ''' </summary>
    Function EmptyRecycle(ByVal WebID As Guid)
        Try
            Dim CurWeb As SPWeb = MOSSSite.AllWebs(WebID)
            RaiseEvent Status_Update(Me, "Empty recycle Bin: " & CurWeb.Title)
            CurWeb.RecycleBin.DeleteAll()
            CurWeb.Dispose()
        Catch ex As Exception
            RaiseEvent Status_Update(Me, ex.Message)
        End Try
    End Function

    Public Sub New()

    End Sub


    Sub CopySPFolder(ByVal SourceFolder As SPFolder, ByVal DestFolder As SPFolder)

    End Sub

    ''' <summary>
    ''' Searches every web in the site for FileUrl and returns the first SPFile that reports Exists.
    ''' It returns Nothing when no web has the file.
    ''' </summary>
    Function GetFile(ByVal FileUrl As String) As SPFile
        Dim tFile As SPFile = Nothing
        For Each cWeb As SPWeb In MOSSSite.AllWebs
            Try
                tFile = cWeb.GetFile(FileUrl)
                If tFile.Exists Then
                    ' Exit For skips the reset below, so the found file survives. The Finally
                    ' still disposes cWeb before the loop is left.
                    Exit For
                End If
            Catch ex As Exception

            Finally
                cWeb.Dispose()
            End Try
            ' Reached when the file does not exist in this web or GetFile threw. It clears the
            ' result so a non-existent SPFile is never returned.
            tFile = Nothing
        Next
        Return tFile
    End Function

    ''' <summary>
    ''' Walks every web and keeps the first folder that Exists. If none matches, DestMOSSFolder is
    ''' left holding the last web's non-existent folder, or Nothing if every GetFolder call threw.
    ''' </summary>
    Sub SetMOSSDestFolder(ByVal Url As String)
        DestMOSSFolder = Nothing
        For Each cWeb As SPWeb In MOSSSite.AllWebs
            Try
                DestMOSSFolder = cWeb.GetFolder(Url)
                If DestMOSSFolder.Exists Then
                    Exit For
                End If
            Catch ex As Exception

            Finally
                cWeb.Dispose()
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Same search as SetMOSSDestFolder, but it fills SourceMOSSFolder. Start later tests Exists on
    ''' the result to confirm the lookup found something.
    ''' </summary>
    Sub SetMOSSSourceFolder(ByVal Url As String)
        SourceMOSSFolder = Nothing
        For Each cWeb As SPWeb In MOSSSite.AllWebs
            Try
                SourceMOSSFolder = cWeb.GetFolder(Url)
                If SourceMOSSFolder.Exists Then
                    Exit For
                End If
            Catch ex As Exception

            Finally
                cWeb.Dispose()
            End Try
        Next
    End Sub

    ''' <summary>
    ''' For the web whose ServerRelativeUrl equals DestWebUrl exactly, copies each local folder into
    ''' a document library whose title matches the folder's mapped name. The library is created when
    ''' missing.
    ''' </summary>
    Sub CopyFoldersToMOSSSite(ByVal SourceFolders As ArrayList, ByVal DestWebUrl As String)
        For Each oWeb As SPWeb In MOSSSite.AllWebs
            ' Every other web is only enumerated and disposed. An unmatched DestWebUrl therefore
            ' copies nothing and raises no message.
            If oWeb.ServerRelativeUrl = DestWebUrl Then
                For Each s As String In SourceFolders
                    Try
                        Dim SourceFolder As DirectoryInfo
                        SourceFolder = New DirectoryInfo(s)
                        Dim NewList As SPDocumentLibrary = Nothing
                        For Each oList As SPDocumentLibrary In oWeb.GetListsOfType(SPBaseType.DocumentLibrary)
                            ' The title comparison here is case-sensitive, unlike the ToLower
                            ' matching in CopyLocalFoldersToSpWeb.
                            If oList.Title = MapBadChars(SourceFolder.Name) Then
                                NewList = oList
                                Exit For
                            Else
                                ' Clearing on each miss means NewList is non-Nothing after the
                                ' loop only if Exit For ran on a match.
                                NewList = Nothing
                            End If
                        Next
                        If IsNothing(NewList) Then
                            RaiseEvent Status_Update(Me, "Create New Document Library")
                            ' Lists.Add takes title, description and template. The mapped name
                            ' becomes the title, and the raw folder name becomes the description.
                            Dim ListID As Guid = oWeb.Lists.Add(MapBadChars(SourceFolder.Name), SourceFolder.Name, SPListTemplateType.DocumentLibrary)
                            NewList = oWeb.GetListsOfType(SPBaseType.DocumentLibrary)(ListID)
                        End If
                        ' Errors for one source folder are caught below, so the remaining folders
                        ' in SourceFolders are still tried.
                        CopyFiles(s, NewList.RootFolder)
                    Catch ex As Exception
                        RaiseEvent Status_Update(Me, "Error copying folder: " & s)
                        RaiseEvent Status_Update(Me, ex.Message)
                    End Try
                Next
            End If
            oWeb.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Returns the child of CurFolder whose name equals the mapped FolderName, ignoring case, and
    ''' creates the child when none exists. The Title field keeps the unmapped FolderName. Any
    ''' exception is reported, and whatever tMOSSFolder holds at that point is returned.
    ''' </summary>
    Function CreateSpFolder(ByVal CurFolder As SPFolder, ByVal FolderName As String) As SPFolder
        Dim tMOSSFolder As SPFolder = Nothing
        Try
            Dim sName As String = MapBadChars(FolderName)
            ' The loop variable doubles as the result. Each miss resets it to Nothing, so after a
            ' full pass it is Nothing unless Exit For fired on a match.
            For Each tMOSSFolder In CurFolder.SubFolders
                If tMOSSFolder.Name.ToLower = sName.ToLower Then
                    Exit For
                Else
                    tMOSSFolder = Nothing
                End If
            Next
            If tMOSSFolder Is Nothing Then
                'ok we create it
                Dim oWeb As SPWeb = CurFolder.ParentWeb
                ' When CurFolder is the library's own root folder, the new subfolder is added
                ' through the list's RootFolder. Deeper folders add through CurFolder.SubFolders
                ' directly.
                If CurFolder.ServerRelativeUrl = oWeb.Lists((CurFolder.ParentListId)).RootFolder.ServerRelativeUrl Then
                    tMOSSFolder = oWeb.Lists((CurFolder.ParentListId)).RootFolder.SubFolders.Add(CurFolder.ServerRelativeUrl & "/" & sName)
                Else
                    tMOSSFolder = CurFolder.SubFolders.Add(CurFolder.ServerRelativeUrl & "/" & sName)
                End If
                ' The item's Title carries the original, unmapped name. For example, a folder
                ' whose name holds characters MapBadChars replaces keeps its real spelling as the
                ' display title.
                tMOSSFolder.Item("Title") = FolderName
                tMOSSFolder.Item.Update()
                RaiseEvent Status_Update(Me, "Create Folder: " & tMOSSFolder.ServerRelativeUrl)
                oWeb.Dispose()
            End If
        Catch ex As Exception
            RaiseEvent Status_Update(Me, ex.Message)
        End Try
        Return tMOSSFolder
    End Function

    ''' <summary>
    ''' Copies each existing local folder into a library in DestWeb named after the folder. The
    ''' library is created when absent. FilesProcessed and TotalItems are reset for each folder, so
    ''' progress restarts from zero for every folder.
    ''' </summary>
    Sub CopyLocalFoldersToSpWeb(ByVal Folders As ArrayList, ByVal DestWeb As SPWeb)
        ' Only the ID is kept, and the web is reopened from the cached site for each folder, then
        ' disposed after that folder is copied.
        Dim DestWebID As Guid = DestWeb.ID
        For Each s As String In Folders
            Dim di As New DirectoryInfo(s)
            If di.Exists Then
                Dim CurWeb As SPWeb = MOSSSite.AllWebs(DestWebID)
                Dim LibraryID As Guid = Guid.Empty
                For Each li As SPList In CurWeb.Lists
                    ' The title is matched with the mapped name it was created with. The match
                    ' ignores case and has no Exit For, so if several lists match, the last one wins.
                    If li.Title.ToLower = MapBadChars(di.Name).ToLower Then
                        LibraryID = li.ID
                    End If
                Next
                If LibraryID = Guid.Empty Then
                    ' no library, create it
                    RaiseEvent Status_Update(Me, "Create Library: " & di.Name)
                    LibraryID = CurWeb.Lists.Add(MapBadChars(di.Name), di.Name, SPListTemplateType.DocumentLibrary)
                End If
                FilesProcessed = 0
                ' Counts every file under the folder, recursively, so the percentage covers the
                ' whole tree that CopyFiles will walk.
                TotalItems = Directory.GetFiles(s, "*.*", SearchOption.AllDirectories).Length
                ' The library is looked up again by ID, whether it was found or just created, to
                ' get an SPDocumentLibrary for its RootFolder.
                CopyFiles(s, CurWeb.GetListsOfType(SPBaseType.DocumentLibrary)(LibraryID).RootFolder)
                CurWeb.Dispose()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Disposes the cached SPSite so the next MOSSSite call opens a fresh one. Errors during
    ''' disposal are ignored.
    ''' </summary>
    Sub ReleaseResources()
        Try
            If Not _MOSSSite Is Nothing Then
                _MOSSSite.Dispose()
                _MOSSSite = Nothing
                ' GetTotalMemory(True) waits for a collection before returning. The GC.Collect
                ' that follows runs a further collection.
                GC.GetTotalMemory(True)
                GC.Collect()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public SourceObject As Object
    Public DestObject As Object

    ''' <summary>
    ''' Runs one sync job end to end. It releases any cached site, raises Starting, resets the
    ''' counters, performs the configured action, adds the bytes copied to the stored FormLayout
    ''' settings, then releases the site again and raises Finished.
    ''' </summary>
    Sub Start()
        ReleaseResources()
        RaiseEvent Starting(Me)
        TotalItems = 0
        FilesProcessed = 0


        ' Any value other than "Start" names a public method of this class. That method is invoked
        ' with the object array stored under "MethodValues", and the Action-based routing below is
        ' skipped entirely.
        If Not ClassSetting.ActionProperties("Method") = "Start" Then
            ' calling another func with args from our hashtable
            Dim EV As MethodInfo = Me.GetType.GetMethod(ClassSetting.ActionProperties("Method"))
            Dim Args As Object() = ClassSetting.ActionProperties("MethodValues")
            EV.Invoke(Me, Args)
        Else

            Select Case ClassSetting.Action
                Case MossSyncSettingsClass.SyncAction.LocalDir2OsCloud, MossSyncSettingsClass.SyncAction.OsCloud2LocalDir
                    Try
                        ' File2Moss selects upload to SharePoint. Otherwise the branch downloads
                        ' from SourceMOSSFolderUrl to ClassSetting.DestFolder.
                        If ClassSetting.File2Moss Then
                            SetMOSSDestFolder(ClassSetting.DestMOSSFolderUrl)
                            ' Unsafe updates are switched on for the destination web during the
                            ' upload and switched back off at the end of this branch.
                            DestMOSSFolder.ParentWeb.AllowUnsafeUpdates = True
                            DestMOSSFolder.ParentWeb.Update()

                            ' loop via config files / configuration
                            Dim CurMossFolder As SPFolder = Nothing
                            CurMossFolder = DestMOSSFolder
                            ' A non-empty SourceItems list drives the upload. Directories are
                            ' copied as trees first, and whatever entries remain are treated as
                            ' individual files. Otherwise the single ClassSetting.SourceFolder is
                            ' copied.
                            If ClassSetting.SourceItems.Count > 0 Then
                                Try
                                    ' Iterating over a clone lets the loop remove each directory
                                    ' from SourceItems without disturbing the enumeration.
                                    For Each d As String In ClassSetting.SourceItems.Clone
                                        If Directory.Exists(d) Then
                                            'copy directory to Moss
                                            'is Directory
                                            RaiseEvent Status_Update(Me, "Scanning for items")
                                            FilesProcessed = 0
                                            ' Progress for each directory starts from zero, with
                                            ' TotalItems set to that directory's recursive file
                                            ' count.
                                            TotalItems = Directory.GetFiles(d, "*.*", SearchOption.AllDirectories).Length
                                            Dim DirName As String = New System.IO.DirectoryInfo(d).Name
                                            ' create folder first
                                            If ClassSetting.CreateTopLevelFolder Then CurMossFolder = CreateSpFolder(DestMOSSFolder, DirName)
                                            CopyFiles(d, CurMossFolder)
                                            ' Removing copied directories leaves only
                                            ' non-directory entries. Those are then passed as file
                                            ' paths to CopyLocalFilesToSPF.
                                            ClassSetting.SourceItems.Remove(d)
                                        End If
                                    Next
                                    If ClassSetting.SourceItems.Count > 0 Then
                                        Dim Temp(ClassSetting.SourceItems.Count - 1) As String
                                        For I = 0 To Temp.Length - 1
                                            Try
                                                ' An index that fails is left as Nothing in Temp.
                                                ' CopyLocalFilesToSPF builds no FileInfo for it, and
                                                ' AddFileToSPFolder returns without copying.
                                                Temp(I) = ClassSetting.SourceItems(I)
                                            Catch ex As Exception

                                            End Try
                                        Next
                                        If Temp.Length > 0 Then
                                            CopyLocalFilesToSPF(Temp, DestMOSSFolder)
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                                ClassSetting.SourceItems.Clear()


                            Else
                                RaiseEvent Status_Update(Me, "Scanning for items")
                                TotalItems = Directory.GetFiles(ClassSetting.SourceFolder, "*.*", SearchOption.AllDirectories).Length
                                Dim DirName As String = New System.IO.DirectoryInfo(ClassSetting.SourceFolder).Name
                                If ClassSetting.CreateTopLevelFolder Then
                                    CurMossFolder = CreateSpFolder(DestMOSSFolder, DirName)
                                Else
                                    CurMossFolder = DestMOSSFolder
                                End If
                                CopyFiles(ClassSetting.SourceFolder, CurMossFolder)
                            End If
                            ClassSetting.SourceItems.Clear()
                            DestMOSSFolder.ParentWeb.AllowUnsafeUpdates = False
                            DestMOSSFolder.ParentWeb.Update()
                        Else
                            ' copy from moss to local disk
                            SetMOSSSourceFolder(ClassSetting.SourceMOSSFolderUrl)
                            TotalItems = 0
                            RaiseEvent Status_Update(Me, "Scanning for items")
                            ' A recursive SPQuery on the source folder counts every item beneath
                            ' it. That count is used as TotalItems, so CopyFilesMOSSToLocal does
                            ' not recount.
                            Dim qu = New SPQuery
                            qu.Query = "<OrderBy><FieldRef Name='Title'/></OrderBy>"
                            qu.Folder = SourceMOSSFolder
                            qu.ViewAttributes = "Scope=""Recursive"""
                            TotalItems = MOSSSite.AllWebs(SourceMOSSFolder.ParentWeb.ID).Lists(SourceMOSSFolder.ContainingDocumentLibrary).GetItems(qu).Count
                            Dim NewFolderName As String
                            Dim BaseLocalFolder As String
                            ' With CreateTopLevelFolder, files go into a local subfolder named
                            ' after the SharePoint folder, created if needed. Otherwise they go
                            ' straight into DestFolder.
                            If ClassSetting.CreateTopLevelFolder Then
                                NewFolderName = SourceMOSSFolder.Name
                                If Not Directory.Exists(System.IO.Path.Combine(ClassSetting.DestFolder, NewFolderName)) Then Directory.CreateDirectory(System.IO.Path.Combine(ClassSetting.DestFolder, NewFolderName))
                                BaseLocalFolder = System.IO.Path.Combine(ClassSetting.DestFolder, NewFolderName)
                            Else
                                BaseLocalFolder = ClassSetting.DestFolder
                            End If
                            CopyFilesMOSSToLocal(SourceMOSSFolder, BaseLocalFolder)
                        End If
                    Catch ex As Exception
                        ' Any failure in either direction ends the branch and is reported through
                        ' Status_Update via AddLogEntry.
                        AddLogEntry(ex.Message)
                    End Try

                Case Else

                    Select Case ClassSetting.Action
                        Case MossSyncSettingsClass.SyncAction.LocalFolderToMossLibrary

                            SetMOSSDestFolder(ClassSetting.DestMOSSFolderUrl)
                            SetMOSSSourceFolder(ClassSetting.SourceMOSSFolderUrl)


                        Case MossSyncSettingsClass.SyncAction.MossFolderToMossRoot
                            ' Get Destination Folder
                            SetMOSSSourceFolder(ClassSetting.SourceMOSSFolderUrl)
                            ' GetObject resolves DestMOSSFolderUrl, and the result is used as the
                            ' destination web. A library there whose title equals the source
                            ' folder's name becomes the destination, and one is created with the
                            ' mapped name when none matches.
                            Dim DestWeb As SPWeb = MOSSSite.RootWeb.GetObject(ClassSetting.DestMOSSFolderUrl)
                            Dim ParentListId As Guid
                            DestMOSSFolder = Nothing
                            For Each oList As SPDocumentLibrary In DestWeb.GetListsOfType(SPBaseType.DocumentLibrary)
                                If oList.Title = SourceMOSSFolder.Name Then
                                    DestMOSSFolder = oList.RootFolder
                                    Exit For
                                End If
                            Next
                            If DestMOSSFolder Is Nothing Then
                                ParentListId = DestWeb.Lists.Add(MapBadChars(SourceMOSSFolder.Name), SourceMOSSFolder.Name, SPListTemplateType.DocumentLibrary)
                                DestMOSSFolder = DestWeb.GetListsOfType(SPBaseType.DocumentLibrary)(ParentListId).RootFolder
                            End If
                            DestWeb.Dispose()

                        Case MossSyncSettingsClass.SyncAction.MossFolderToMossLibrary
                            ' The destination is the root folder of the list at DestMOSSFolderUrl,
                            ' resolved from the site's root web.
                            DestMOSSFolder = MOSSSite.RootWeb.GetList(ClassSetting.DestMOSSFolderUrl).RootFolder
                            SetMOSSSourceFolder(ClassSetting.SourceMOSSFolderUrl)

                        Case MossSyncSettingsClass.SyncAction.MossFolderToMossFolder
                            SetMOSSSourceFolder(ClassSetting.SourceMOSSFolderUrl)
                            SetMOSSDestFolder(ClassSetting.DestMOSSFolderUrl)

                    End Select

                    ' TypeOf ... Is returns False for Nothing, and Exists is False for a URL no web
                    ' holds, so this checks that both folders were found.
                    If TypeOf SourceMOSSFolder Is SPFolder AndAlso SourceMOSSFolder.Exists AndAlso TypeOf DestMOSSFolder Is SPFolder AndAlso DestMOSSFolder.Exists Then
                        RaiseEvent Status_Update(Me, "Scanning for items")
                        Dim qu = New SPQuery
                        qu.Query = "<OrderBy><FieldRef Name='Title'/></OrderBy>"
                        qu.Folder = SourceMOSSFolder
                        qu.ViewAttributes = "Scope=""Recursive"""
                        ' Counts every item under the source folder for progress before any
                        ' copying starts.
                        TotalItems = MOSSSite.AllWebs(SourceMOSSFolder.ParentWeb.ID).Lists(SourceMOSSFolder.ContainingDocumentLibrary).GetItems(qu).Count
                        If ClassSetting.CreateTopLevelFolder Then
                            ' With CreateTopLevelFolder, a folder named after the source folder is
                            ' added under the destination, and everything is copied into that new
                            ' folder.
                            Dim CreateFolder As SPFolder = DestMOSSFolder.SubFolders.Add(DestMOSSFolder.ServerRelativeUrl & "/" & SourceMOSSFolder.Name)
                            CreateFolder.Update()
                            DestMOSSFolder = CreateFolder
                        End If
                        Try
                            ' Both arms call CopyFoldersAcrossSites with the Move flag. When
                            ' source and destination share a web, FilesProcessed is also forced to
                            ' TotalItems afterward, so the final message reports the queried item
                            ' count.
                            If SourceMOSSFolder.ParentWeb.ID = DestMOSSFolder.ParentWeb.ID Then
                                If ClassSetting.Move Then
                                    RaiseEvent Status_Update(Me, "Moving Folders - Cross Web Mode")
                                    CopyFoldersAcrossSites(SourceMOSSFolder, DestMOSSFolder, ClassSetting.Move)
                                    FilesProcessed = TotalItems
                                Else
                                    RaiseEvent Status_Update(Me, "Copying Folders - Cross Web Mode")
                                    CopyFoldersAcrossSites(SourceMOSSFolder, DestMOSSFolder, ClassSetting.Move)
                                    FilesProcessed = TotalItems
                                End If
                            Else
                                CopyFoldersAcrossSites(SourceMOSSFolder, DestMOSSFolder, ClassSetting.Move)
                            End If
                        Catch ex As Exception
                            RaiseEvent Status_Update(Me, "Error: " & ex.Message)
                        End Try

                    End If
            End Select
        End If
        ' FormLayout is a settings hashtable. If the current time is earlier than its stored
        ' LastRun value, End terminates the whole process here, and the byte total is never saved.
        Dim FormLayout As Hashtable = SharedModule.GetConfigSetting("FormLayout")
        If Now < FormLayout("LastRun") Then
            End
        End If
        ' The run's byte count is added to the stored running total and saved back through
        ' SetConfigSetting.
        FormLayout("Bytes") += BytesProcessed
        SetConfigSetting("FormLayout", FormLayout)
        ' Reports that the cap stopped the run early. The per-file methods refuse new work once 50
        ' files are counted or more than 10,240,000 bytes are copied.
        If FilesProcessed >= 50 Or BytesProcessed > 10240000 Then
            RaiseEvent Status_Update(Me, "Trial File/Data Limit Reached")
        End If
        ReleaseResources()
        RaiseEvent Status_Update(Me, "Completed - Files Processed: " & FilesProcessed)
        RaiseEvent Finished(Me)
    End Sub

    ''' <summary>
    ''' Routes a log message to the Status_Update event. The class writes no log of its own.
    ''' </summary>
    Sub AddLogEntry(ByVal Message As String)
        RaiseEvent Status_Update(Me, Message)
    End Sub

    ''' <summary>
    ''' Downloads one SharePoint file into DestDir after the cap, pause, abort, file type, date
    ''' range and size checks. An existing local file is kept, replaced or deleted according to the
    ''' overwrite and recycle settings. The local file's dates can be set to match the source, and
    ''' the source can be removed afterward. It does not touch FilesProcessed, so callers count
    ''' files themselves.
    ''' </summary>
    Sub CopySPFile(ByVal SPF As SPFile, ByVal DestDir As String)
        If FilesProcessed >= 50 Or BytesProcessed > 10240000 Then
            Exit Sub
        End If
        If ClassSetting.Pause Then
            ' Blocks this thread while paused, raising Waiting every 100 ms until Pause is cleared
            ' or Abort is set.
            Do
                RaiseEvent Waiting(Me)
                System.Threading.Thread.Sleep(100)
            Loop Until ClassSetting.Abort Or ClassSetting.Pause = False
        End If
        If ClassSetting.Abort Then
            Exit Sub
        End If
        Dim FileExists As Boolean = True

        Try
            Dim FileName As String = Path.Combine(DestDir, SPF.Name)
            ' The extension is lower-cased before lookup, so "Report.PDF" is matched as ".pdf".
            ' FileTypes entries must therefore be lower-case with a leading dot.
            If ClassSetting.OnlyFileTypes AndAlso ClassSetting.FileTypes.Contains(System.IO.Path.GetExtension(SPF.Name).ToLower) = False Then
                RaiseEvent Status_Update(Me, "File type not matched: " & SPF.ServerRelativeUrl)
                Exit Sub
            End If
            If ClassSetting.DateRange AndAlso (SPF.TimeLastModified < ClassSetting.ModifiedStartDate Or SPF.TimeLastModified > ClassSetting.ModifiedEndDate) Then
                RaiseEvent Status_Update(Me, "Skip file exceeds size limit: " & SPF.ServerRelativeUrl)
                Exit Sub
            End If
            ' Size in this check is bytes / 1000 / 1024. For example, 5,120,000 bytes gives
            ' exactly 5, which is skipped only when MaxFileSizeLimit is below 5.
            If ClassSetting.MaxFileSize AndAlso SPF.Length / 1000 / 1024 > ClassSetting.MaxFileSizeLimit Then
                RaiseEvent Status_Update(Me, "Skip file exceed size limit: " & FileName)
                Exit Sub

            End If
            If FileExists Then
                If File.Exists(FileName) Then
                    Dim NewFileInfo As New FileInfo(FileName)
                    ' With OverwriteIfDifferent, an existing file is skipped only when both length
                    ' and last-write time match the source. In every other case WriteAllBytes
                    ' below overwrites it in place.
                    If ClassSetting.OverwriteIfDifferent Then
                        If NewFileInfo.Length = SPF.Length And SPF.TimeLastModified = NewFileInfo.LastWriteTime Then
                            RaiseEvent Status_Update(Me, "Skipping file is the same: " & FileName)
                            Exit Sub
                        End If
                    Else
                        Try
                            ' Otherwise the existing local file is removed first, either to the
                            ' Windows recycle bin or permanently. A delete failure is swallowed
                            ' and the write below is still attempted.
                            If ClassSetting.UseRecycle Then
                                Try
                                    FileIO.FileSystem.DeleteFile(FileName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                                    RaiseEvent Status_Update(Me, String.Format("Send To Recycle {0}", FileName))
                                Catch ex As Exception
                                    ' A failed recycle turns UseRecycle off in the shared
                                    ' settings, so later files in this run are deleted permanently
                                    ' without another recycle attempt.
                                    ClassSetting.UseRecycle = False
                                    File.Delete(FileName)
                                End Try
                            Else
                                File.Delete(FileName)
                                RaiseEvent Status_Update(Me, String.Format("Delete {0}", FileName))
                            End If
                        Catch ex As Exception
                        End Try
                        FileExists = True
                    End If
                End If

                RaiseEvent Status_Update(Me, String.Format("Copy {0} to {1}", SPF.ServerRelativeUrl, FileName))
                RaiseEvent Status_Update(Me, "Copy File: " & FileName)
                File.WriteAllBytes(FileName, SPF.OpenBinary)
                ' Bytes are counted from the written file's size on disk, after the write
                ' succeeds.
                BytesProcessed += New System.IO.FileInfo(FileName).Length

                If ClassSetting.FixCreationDate Then
                    RaiseEvent Status_Update(Me, "Set Created Property: " & FileName)
                    File.SetCreationTime(FileName, SPF.TimeCreated)
                End If
                If ClassSetting.FixModificationDate Then
                    RaiseEvent Status_Update(Me, "Set Modified Property: " & FileName)
                    File.SetLastWriteTime(FileName, SPF.TimeLastModified)
                End If
                ' With DeleteOnceCopied the source is removed from SharePoint after the download,
                ' sent to the SharePoint recycle bin when UseRecycle is still on.
                If ClassSetting.DeleteOnceCopied Then
                    RaiseEvent Status_Update(Me, String.Format("Delete {0}", SPF.ServerRelativeUrl))
                    If ClassSetting.UseRecycle Then
                        SPF.Recycle()
                    Else
                        SPF.Delete()
                    End If

                End If
            End If
        Catch ex As Exception
            RaiseEvent Status_Update(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Recursively downloads a SharePoint folder into DestDir. Files come first, and then each
    ''' subfolder when CopySubFolders is set. The cap is checked once per folder here, and
    ''' CopySPFile checks it again for each file.
    ''' </summary>
    Sub CopyFilesMOSSToLocal(ByVal SrcFolder As SPFolder, ByVal DestDir As String)

        If FilesProcessed >= 50 Or BytesProcessed > 10240000 Then
            Exit Sub
        End If

        ' Only the first call, when the caller has not set a total, runs the recursive count.
        ' Nested calls see the non-zero TotalItems and skip the query.
        If TotalItems = 0 Then
            Dim qu = New SPQuery
            qu.Query = "<OrderBy><FieldRef Name='Title'/></OrderBy>"
            qu.Folder = SrcFolder
            qu.ViewAttributes = "Scope=""Recursive"""
            TotalItems = MOSSSite.AllWebs(SrcFolder.ParentWeb.ID).Lists(SrcFolder.ContainingDocumentLibrary).GetItems(qu).Count
        End If

        If ClassSetting.Pause Then
            Do
                RaiseEvent Waiting(Me)
                System.Threading.Thread.Sleep(100)
            Loop Until ClassSetting.Abort Or ClassSetting.Pause = False
        End If
        If ClassSetting.Abort Then
            Exit Sub
        End If
        For Each df As SPFile In SrcFolder.Files
            If ClassSetting.Pause Then
                Do
                    RaiseEvent Waiting(Me)
                    System.Threading.Thread.Sleep(100)
                Loop Until ClassSetting.Abort Or ClassSetting.Pause = False
            End If
            If ClassSetting.Abort Then
                Exit Sub
            End If

            ' Counted before CopySPFile runs, so filtered or failed files still advance the
            ' progress and the 50-file cap.
            FilesProcessed += 1
            If TotalItems > 0 Then
                RaiseEvent Percentage_Complete(Me, (FilesProcessed / TotalItems) * 100)
            End If
            CopySPFile(df, DestDir)
        Next

        If ClassSetting.CopySubFolders Then
            For Each pf As SPFolder In SrcFolder.SubFolders
                Try
                    RaiseEvent Status_Update(Me, String.Format("Sync Folder {0}", pf.ServerRelativeUrl))

                    ' Skips the folder named "forms", in any case, that sits directly under the
                    ' library root. Folders with that name at deeper levels are still copied.
                    If pf.ParentWeb.Lists(pf.ContainingDocumentLibrary).RootFolder.ServerRelativeUrl = pf.ParentFolder.ServerRelativeUrl And pf.Name.ToLower = "forms" Then
                        RaiseEvent Status_Update(Me, "Skip System Form Folder")
                    Else
                        Dim NewFolder As New DirectoryInfo(System.IO.Path.Combine(DestDir, pf.Name))
                        If Not NewFolder.Exists Then NewFolder.Create()
                        Try
                            ' Takes the local folder's creation time from the folder's
                            ' "vti_timecreated" property. A missing or unconvertible value is
                            ' ignored and the folder keeps the time it was created with.
                            NewFolder.CreationTime = pf.Properties("vti_timecreated")
                        Catch ex As Exception

                        End Try

                        CopyFilesMOSSToLocal(pf, NewFolder.FullName)
                    End If
                Catch ex As Exception

                End Try

            Next
        End If
    End Sub

    ''' <summary>
    ''' Unpacks each SharePoint zip file in the list into DestDir, recreating the archive's folder
    ''' paths as SharePoint folders and uploading each entry that does not already exist. It opens a
    ''' fresh SPSite through MOSSSite(True) and reads the destination web from it.
    ''' </summary>
    Sub ExtractFile(ByVal SpZipFile As ArrayList, ByVal DestDir As SPFolder)
        Dim DestWeb As SPWeb = MOSSSite(True).AllWebs(DestDir.ParentWeb.ID)
        Dim DestDirListItems As SPFolder
        ' Each zip starts from the folder given, not from the previous zip's top-level folder.
        Dim DestDirId As Guid = DestDir.UniqueId
        Try
            For Each tSpZipFile As SPFile In SpZipFile
                DestDirListItems = DestWeb.GetFolder(DestDirId)

                ' With CreateTopLevelFolder, each archive gets its own folder named after the zip
                ' without its extension, so "Photos.zip" unpacks into "Photos". An existing folder
                ' of that name is reused.
                If ClassSetting.CreateTopLevelFolder Then
                    Dim NewFolderTest As SPFolder = DestWeb.GetFolder(DestDirListItems.ServerRelativeUrl & "/" & System.IO.Path.GetFileNameWithoutExtension(tSpZipFile.Name))
                    If Not NewFolderTest.Exists Then
                        Dim CreateFolder As SPFolder = DestDirListItems.SubFolders.Add(DestDirListItems.ServerRelativeUrl & "/" & System.IO.Path.GetFileNameWithoutExtension(tSpZipFile.Name))
                        DestDir = CreateFolder
                    Else
                        DestDir = NewFolderTest
                    End If

                End If

                Try
                    Dim ZipFile As ZipInputStream = Nothing
                    Try
                        ZipFile = New ZipInputStream(tSpZipFile.OpenBinaryStream)
                        Dim ZipEntry As ZipEntry = ZipFile.GetNextEntry
                        While Not ZipEntry Is Nothing
                            If FilesProcessed >= 50 Or BytesProcessed > 10240000 Then
                                Exit While
                            End If
                            If ClassSetting.Pause Then
                                Do
                                    RaiseEvent Waiting(Me)
                                    System.Threading.Thread.Sleep(100)
                                Loop Until ClassSetting.Abort Or ClassSetting.Pause = False
                            End If

                            If ClassSetting.Abort Then
                                Exit Sub
                            End If

                            ' Each entry's folder walk starts again from the archive's base
                            ' folder, because entry names hold full paths from the archive root.
                            DestDirListItems = DestDir
                            Try
                                Dim FileName As String = ZipEntry.Name
                                ' FileName here becomes the entry's folder path. "a/b/" turns into
                                ' "a/b", and a file "a/b/c.txt" also turns into "a/b". A
                                ' root-level file has no "/" and skips folder creation.
                                If ZipEntry.IsDirectory Then
                                    If ZipEntry.Name.EndsWith("/") Then FileName = ZipEntry.Name.TrimEnd("/"c)
                                Else
                                    If ZipEntry.Name.IndexOf("/") >= 0 Then FileName = ZipEntry.Name.Substring(0, ZipEntry.Name.LastIndexOf("/"))
                                End If
                                If ZipEntry.Name.IndexOf("/") >= 0 Then
                                    'create folders
                                    For Each f As String In FileName.Split("/"c)
                                        Dim cFolder As SPFolder = DestWeb.GetFolder(DestDirListItems.ServerRelativeUrl & "/" & f)
                                        If Not cFolder.Exists Then
                                            DestDirListItems = DestDirListItems.SubFolders.Add(DestDirListItems.ServerRelativeUrl & "/" & f)
                                            RaiseEvent Status_Update(Me, "Create folder: " & cFolder.ServerRelativeUrl)
                                        Else
                                            DestDirListItems = cFolder
                                        End If
                                    Next
                                End If

                                If ZipEntry.IsFile Then
                                    Dim CleanName As String = MapBadChars(Path.GetFileName(ZipEntry.Name))
                                    ' The existence test uses the mapped name. Entries already
                                    ' present are left untouched and are not counted in
                                    ' FilesProcessed.
                                    Dim TestFile As SPFile = MOSSSite.AllWebs(DestDirListItems.ParentWeb.ID).GetFile(DestDirListItems.ServerRelativeUrl & "/" & CleanName)
                                    If Not TestFile.Exists Then
                                        FilesProcessed += 1
                                        RaiseEvent Status_Update(Me, "Unzip: " & CleanName)
                                        If Not CleanName = String.Empty Then
                                            Dim StreamToWriteTo As New IO.MemoryStream
                                            ' To copy  a file's data from the zip use ZipInputStream.Read
                                            ' which reads from the current entry
                                            Dim size As Integer = 2048
                                            ' VB sizes the array by its upper bound, so this
                                            ' buffer holds 2049 bytes. Read fills up to
                                            ' data.Length and returns 0 at the end of the current
                                            ' entry, which ends the loop.
                                            Dim data(size) As Byte

                                            While True
                                                size = ZipFile.Read(data, 0, data.Length)
                                                If size > 0 Then
                                                    StreamToWriteTo.Write(data, 0, size)
                                                Else
                                                    Exit While
                                                End If
                                            End While
                                            ' Whether an existing file at this URL is replaced is
                                            ' decided by ClassSetting.Overwrite, passed through to
                                            ' Files.Add.
                                            Dim NewSPF As SPFile = DestDirListItems.Files.Add(DestDirListItems.ServerRelativeUrl & "/" & MapBadChars(CleanName), StreamToWriteTo.ToArray, ClassSetting.Overwrite)
                                            BytesProcessed += StreamToWriteTo.ToArray.Length
                                            StreamToWriteTo.Close()
                                            If ClassSetting.FixModificationDate Then
                                                Dim curItem As SPListItem = NewSPF.Item
                                                ' With FixModificationDate, the item's Modified
                                                ' field takes the timestamp stored in the zip entry.
                                                curItem("Modified") = ZipEntry.DateTime
                                                curItem.Update()
                                            End If

                                            NewSPF.Item("Title") = Path.GetFileName(CleanName)
                                            NewSPF.Update()
                                        End If
                                    End If
                                Else
                                    ' Directory entries end here after their folders were created
                                    ' above.
                                    RaiseEvent Status_Update(Me, "Skipping - File Exists")
                                End If

                            Catch ex As Exception

                            End Try
                            ZipEntry = ZipFile.GetNextEntry
                        End While

                    Catch ex As Exception
                        RaiseEvent Status_Update(Me, "Unable to extract zip: " & ex.Message)
                    Finally
                        ' The Finally also runs when Abort triggers Exit Sub above, so the zip
                        ' stream is closed on that path too.
                        ZipFile.Close()
                    End Try
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception

        End Try
        DestWeb.Dispose()
    End Sub

    ''' <summary>
    ''' Uploads a flat list of local files into DestFolder. Elements may be FileInfo objects or path
    ''' strings, and anything else reaches AddFileToSPFolder as Nothing and is not copied. A
    ''' TotalItems value already set by the caller is kept.
    ''' </summary>
    Sub CopyLocalFilesToSPF(ByVal SrcFiles As Array, ByVal DestFolder As SPFolder)
        If TotalItems = 0 Then TotalItems = SrcFiles.Length
        For I = 0 To SrcFiles.Length - 1
            If ClassSetting.Pause Then
                Do
                    RaiseEvent Waiting(Me)
                    System.Threading.Thread.Sleep(100)
                Loop Until ClassSetting.Abort Or ClassSetting.Pause = False
            End If
            If ClassSetting.Abort Then
                Exit Sub
            End If
            Dim DoCopy As Boolean = True
            Dim cFileInfo As FileInfo = Nothing
            Try

                If TypeOf SrcFiles(I) Is FileInfo Then
                    cFileInfo = SrcFiles(I)
                Else
                    If TypeOf SrcFiles(I) Is String Then
                        cFileInfo = New FileInfo(SrcFiles(I))
                    End If
                End If
                ' FilesProcessed is advanced inside AddFileToSPFolder, so the percentage below
                ' already includes this file.
                AddFileToSPFolder(DestFolder,,cFileInfo)
                If TotalItems > 0 Then
                    RaiseEvent Percentage_Complete(Me, (FilesProcessed / TotalItems) * 100)
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Copies SharePoint files into another SharePoint folder. TotalItems is always replaced with
    ''' the array length, so progress covers only this batch. An element that is not an SPFile fails
    ''' the assignment, and the error is swallowed.
    ''' </summary>
    Sub CopySPFilesToSPF(ByVal SrcFiles As Array, ByVal DestFolder As SPFolder)

        TotalItems = SrcFiles.Length
        For I = 0 To SrcFiles.Length - 1
            If ClassSetting.Pause Then
                Do
                    RaiseEvent Waiting(Me)
                    System.Threading.Thread.Sleep(100)
                Loop Until ClassSetting.Abort Or ClassSetting.Pause = False
            End If
            If ClassSetting.Abort Then
                Exit Sub
            End If

            Dim DoCopy As Boolean = True
            Dim cFileInfo As FileInfo = Nothing
 
            Try
                Dim cSPF As SPFile = SrcFiles(I)
                AddFileToSPFolder(DestFolder, cSPF)
            Catch ex As Exception

            End Try


            If TotalItems > 0 Then
                RaiseEvent Percentage_Complete(Me, (FilesProcessed / TotalItems) * 100)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Downloads SharePoint files into a local folder. FilesProcessed is counted here, before each
    ''' CopySPFile call, because CopySPFile does not count.
    ''' </summary>
    Sub CopySPFilesToLocalDir(ByVal SrcFiles As SPFile(), ByVal DestDir As String)
        For I = 0 To SrcFiles.Length - 1
            If ClassSetting.Pause Then
                Do
                    RaiseEvent Waiting(Me)
                    System.Threading.Thread.Sleep(100)
                Loop Until ClassSetting.Abort Or ClassSetting.Pause = False
            End If
            If ClassSetting.Abort Then
                Exit Sub
            End If

            FilesProcessed += 1
            Dim cFileInfo As FileInfo = Nothing
            If TotalItems > 0 Then
                RaiseEvent Percentage_Complete(Me, (FilesProcessed / TotalItems) * 100)
            End If
            Try
                Dim cSPF As SPFile = SrcFiles(I)

                CopySPFile(cSPF, DestDir)


            Catch ex As Exception

            End Try
        Next

    End Sub

    ''' <summary>
    ''' Reopens the folder's web from the cached site and returns the list that contains the folder.
    ''' </summary>
    Function GetDocLibFromFolder(ByVal Folder As SPFolder) As SPDocumentLibrary
        Return MOSSSite.AllWebs(Folder.ParentWeb.ID).Lists(Folder.ContainingDocumentLibrary)
    End Function

    ''' <summary>
    ''' Copies one file, either an SPFile or a local FileInfo, into DestFolder, and returns the
    ''' resulting SPFile. It applies the size, date and type filters, the existing-file policy
    ''' (Overwrite, OverwriteIfDifferent or CreateVersions), the property fixes, check-in, approval
    ''' and, for Move or DeleteOnceCopied, removal of the source. It returns Nothing when the cap is
    ''' reached, on abort, or when both arguments are Nothing.
    ''' </summary>
    Function AddFileToSPFolder(ByVal DestFolder As SPFolder, Optional ByVal SP As SPFile = Nothing, Optional ByVal Finf As FileInfo = Nothing)
        If FilesProcessed >= 50 Or BytesProcessed > 10240000 Then
            Return Nothing
        End If
        If ClassSetting.Pause Then
            Do
                RaiseEvent Waiting(Me)
                System.Threading.Thread.Sleep(100)
            Loop Until ClassSetting.Abort Or ClassSetting.Pause = False
        End If
        If ClassSetting.Abort Then
            Return Nothing
        End If
        ' Counted before the argument and filter checks, so rejected files still use up one of the
        ' 50 allowed.
        FilesProcessed += 1
        Dim TempOwner As String = ""
        If SP Is Nothing And Finf Is Nothing Then
            Return Nothing
        Else
            Dim FileName As String
            Dim FilePath As String
            Dim CreationTime As DateTime
            Dim FileSize As Long
            Dim ModifiedTime As DateTime
            ' When both arguments are given, the SPFile wins and Finf is ignored.
            If SP Is Nothing Then
                FileName = Finf.Name
                FilePath = Finf.FullName
                CreationTime = Finf.CreationTime
                FileSize = Finf.Length
                ModifiedTime = Finf.LastWriteTime

            Else
                FileName = SP.Name
                FilePath = SP.ServerRelativeUrl
                CreationTime = SP.TimeCreated
                ModifiedTime = SP.TimeLastModified
                FileSize = SP.Length
            End If
            ' The destination name is the mapped one. The Title field is later set to the original
            ' FileName.
            Dim CleanFileName As String = MapBadChars(FileName)

            If ClassSetting.Move Then
                RaiseEvent Status_Update(Me, "Move: " & FileName)
            Else
                RaiseEvent Status_Update(Me, "Copy: " & FileName)
            End If

            Dim DestWeb As SPWeb = MOSSSite.AllWebs(DestFolder.ParentWeb.ID)

            Dim TestFile As SPFile = DestWeb.GetFile(DestFolder.ServerRelativeUrl & "/" & CleanFileName)
            Try

                If ClassSetting.FixOwner Then
                    Try
                    Catch ex As Exception
                        TempOwner = ""
                    End Try
                End If
                ' Size is bytes / 1024 / 1024 here. For example, 5,242,880 bytes gives exactly 5,
                ' which passes unless MaxFileSizeLimit is below 5.
                If (ClassSetting.MaxFileSize AndAlso FileSize / 1024 / 1024 > ClassSetting.MaxFileSizeLimit) Then
                    RaiseEvent Status_Update(Me, "File exceeds size limit")
                ElseIf (ClassSetting.DateRange AndAlso (ModifiedTime < ClassSetting.ModifiedStartDate Or ModifiedTime > ClassSetting.ModifiedEndDate)) Then
                    RaiseEvent Status_Update(Me, "File outside of date range")
                ElseIf ClassSetting.OnlyFileTypes AndAlso ClassSetting.FileTypes.Contains(System.IO.Path.GetExtension(FileName).ToLower) = False Then
                    RaiseEvent Status_Update(Me, "File type not matched")
                Else
                    If TestFile.Exists Then
                        If ClassSetting.Overwrite Then
                            RaiseEvent Status_Update(Me, "File Exists - Deleting")
                            TestFile.Delete()
                            RaiseEvent Status_Update(Me, "Done")
                        End If
                        If ClassSetting.OverwriteIfDifferent Then
                            ' With OverwriteIfDifferent, only modification times are compared,
                            ' converted to local time. Equal times return the existing file at
                            ' once, and none of the property or deletion steps below run.
                            If TestFile.TimeLastModified.ToLocalTime <> ModifiedTime.ToLocalTime Then
                                RaiseEvent Status_Update(Me, "Different File Being Copied - Deleting")
                                TestFile.Delete()
                                RaiseEvent Status_Update(Me, "Done")
                            Else
                                RaiseEvent Status_Update(Me, "Same file exists - skipping")
                                Return TestFile
                            End If
                        End If
                    End If
                    Dim FileData As Byte()
                    If Not SP Is Nothing Then
                        FileData = SP.OpenBinary
                    Else
                        FileData = File.ReadAllBytes(Finf.FullName)
                    End If
                    If TestFile.Exists Then
                        If ClassSetting.Overwrite Then
                            TestFile.Delete()
                        End If
                        ' This test deletes only when length, creation time and modification time
                        ' all differ, because the terms are joined with And.
                        If ClassSetting.OverwriteIfDifferent AndAlso (TestFile.Length <> IIf(SP Is Nothing, Finf.Length, SP.Length) And Not (TestFile.TimeCreated = CreationTime) And Not (TestFile.TimeLastModified = ModifiedTime)) Then
                            TestFile.Delete()
                        End If
                    End If
                    ' The choice here depends on whether the destination still reports existing.
                    ' Overwrite adds with overwrite on. OverwriteIfDifferent repeats the
                    ' all-three-differ test. CreateVersions checks the file out, saves the new
                    ' bytes and checks it in later. If none of these is set, the existing file is
                    ' kept unchanged.
                    If TestFile.Exists Then
                        If ClassSetting.Overwrite Then
                            RaiseEvent Status_Update(Me, "Copy file with overwrite: " & FileName)
                            RaiseEvent Status_Update(Me, "Destination: " & DestFolder.ServerRelativeUrl & "/" & CleanFileName)
                            TestFile = DestFolder.Files.Add(DestFolder.ServerRelativeUrl & "/" & CleanFileName, FileData, True)
                        ElseIf ClassSetting.OverwriteIfDifferent Then
                            If TestFile.Length <> IIf(SP Is Nothing, Finf.Length, SP.Length) And Not (TestFile.TimeCreated = CreationTime) And Not (TestFile.TimeLastModified = ModifiedTime) Then
                                RaiseEvent Status_Update(Me, "Copy different file with overwrite: " & FileName)
                                RaiseEvent Status_Update(Me, "Destination: " & DestFolder.ServerRelativeUrl & "/" & CleanFileName)
                                TestFile = DestFolder.Files.Add(DestFolder.ServerRelativeUrl & "/" & CleanFileName, FileData, True)
                            End If
                        ElseIf ClassSetting.CreateVersions Then
                            RaiseEvent Status_Update(Me, "Copy file with version " & FileName)
                            RaiseEvent Status_Update(Me, "Destination: " & DestFolder.ServerRelativeUrl & "/" & CleanFileName)
                            ' A file already checked out is checked in first, so the CheckOut
                            ' below starts a fresh checkout. Failures in either step are ignored.
                            If Not TestFile.CheckOutStatus = SPFile.SPCheckOutStatus.None Then
                                Try
                                    TestFile.CheckIn("")
                                Catch ex As Exception

                                End Try
                            End If
                            Try
                                TestFile.CheckOut()
                            Catch ex As Exception

                            End Try
                            TestFile.SaveBinary(FileData)
                            TestFile.Item("Title") = FileName
                            TestFile.Item.SystemUpdate()
                        End If
                    Else
                        RaiseEvent Status_Update(Me, "Copy File: " & FileName)
                        RaiseEvent Status_Update(Me, "Destination: " & DestFolder.ServerRelativeUrl & "/" & CleanFileName)
                        TestFile = DestFolder.Files.Add(DestFolder.ServerRelativeUrl & "/" & CleanFileName, FileData)
                    End If
                    ' Bytes are counted from the destination file's length, even when an existing
                    ' file was left unchanged.
                    BytesProcessed += TestFile.Length

                    RaiseEvent Status_Update(Me, "Set properties")
                    If ClassSetting.FixCreationDate Then

                        ' Created is written with SystemUpdate, which saves the field without
                        ' recording the change as a user edit.
                        TestFile.Item("Created") = CreationTime
                        TestFile.Item.SystemUpdate()

                    End If
                    If ClassSetting.FixModificationDate Then
                        TestFile.Item("Modified") = ModifiedTime
                    End If
                    TestFile.Item("Title") = FileName
                    ' Modified and Title are saved here. With CreateVersions, SystemUpdate(False)
                    ' saves them without adding another version on top of the one SaveBinary made.
                    If ClassSetting.CreateVersions Then
                        TestFile.Item.SystemUpdate(False)
                    Else
                        TestFile.Item.Update()
                    End If
                    If ClassSetting.InlcudeOriginalPath Then
                        ' The column is looked up for every file, as one run can copy into several
                        ' libraries. OrigFieldCreated records that this code added it.
                        If Not TestFile.Item.Fields.ContainsField("Original Path") Then
                            TestFile.Item.Fields.Add("Original Path", SPFieldType.Text, False)
                            TestFile.Item.SystemUpdate(False)
                            ClassSetting.OrigFieldCreated = True
                        End If
                        ' FilePath is the local full path for disk files or the server-relative
                        ' URL for SharePoint sources.
                        TestFile.Item("Original Path") = FilePath
                        TestFile.Item.SystemUpdate(False)

                    End If
                    Try
                        If Not TestFile.CheckOutStatus = SPFile.SPCheckOutStatus.None Then
                            ' Only a file left checked out, for example by the CreateVersions
                            ' path, is checked in, and only when AutoCheckin is set.
                            If ClassSetting.AutoCheckin Then
                                Try
                                    RaiseEvent Status_Update(Me, "Check In")
                                    If Not TestFile.CheckOutStatus = SPFile.SPCheckOutStatus.None Then TestFile.CheckIn("")
                                Catch ex As Exception

                                End Try
                            End If
                        End If
                        If ClassSetting.RequireApprovals AndAlso ClassSetting.AutoApprove Then
                            RaiseEvent Status_Update(Me, "Approve")
                            ' Approval is attempted only for files still at draft level, and a
                            ' failed Approve is ignored.
                            If TestFile.Level = SPFileLevel.Draft Then
                                Try
                                    TestFile.Approve("")
                                Catch ex As Exception

                                End Try

                            End If
                        End If

                        ' Move and DeleteOnceCopied both remove the source after a successful
                        ' copy. Local files go to the Windows recycle bin or are deleted, and
                        ' SharePoint sources are recycled or deleted.
                        If TestFile.Exists AndAlso (ClassSetting.DeleteOnceCopied Or ClassSetting.Move) Then
                            RaiseEvent Status_Update(Me, "Delete File: " & FileName)
                            ' send to recycle
                            If ClassSetting.UseRecycle Then
                                Try
                                    RaiseEvent Status_Update(Me, String.Format("Send To Recycle {0}", FileName))
                                    If SP Is Nothing Then
                                        FileIO.FileSystem.DeleteFile(Finf.FullName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                                    Else
                                        SP.Recycle()
                                    End If
                                Catch ex As Exception
                                    If SP Is Nothing Then
                                        ' Only a failed local recycle switches UseRecycle off for
                                        ' the rest of the run. A failed SharePoint recycle falls
                                        ' back to a permanent delete and leaves the setting as it
                                        ' is.
                                        ClassSetting.UseRecycle = False
                                        File.Delete(Finf.FullName)
                                    Else
                                        SP.Delete()
                                    End If
                                End Try
                            Else
                                If SP Is Nothing Then
                                    Finf.Delete()
                                Else
                                    SP.Delete()
                                End If
                                RaiseEvent Status_Update(Me, String.Format("Delete {0}", FileName))
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    RaiseEvent Status_Update(Me, "File copied to " & TestFile.ServerRelativeUrl)
                    DestWeb.Dispose()
                End If
            Catch ex As Exception

            End Try
            Return TestFile
        End If
    End Function

    ''' <summary>
    ''' Recursively copies a SharePoint folder tree into DestFolder. It goes depth-first: each
    ''' subfolder is recreated and filled before this folder's own files are copied. With Move, the
    ''' source files are removed as they are copied, and the source folder is removed afterward if
    ''' it is empty and not a library root.
    ''' </summary>
    Sub CopyFoldersAcrossSites(ByVal SourceFolder As SPFolder, ByVal DestFolder As SPFolder, ByVal Move As Boolean)
        RaiseEvent Status_Update(Me, "Scan for folders: " & SourceFolder.ServerRelativeUrl)
        ' A web of its own, as each level disposes it at the end.
        Dim SourceWeb As SPWeb = MOSSSite.AllWebs(SourceFolder.ParentWeb.ID)
        ' Subfolder and file IDs are gathered before any copying. Items are then fetched by ID, so
        ' deletions made during a move do not alter a collection that is still being enumerated.
        Dim FolderList As New ArrayList
        For Each KeyVal As SPFolder In SourceFolder.SubFolders
            FolderList.Add(KeyVal.UniqueId)
        Next
        For Each SubFolder As Guid In FolderList
            ' CreateSpFolder reuses an existing destination folder of the same name, ignoring
            ' case, so repeated runs merge into existing folders.
            Dim NewFolder As SPFolder = CreateSpFolder(DestFolder, SourceWeb.GetFolder(SubFolder).Name)
            NewFolder.Update()
            CopyFoldersAcrossSites(SourceWeb.GetFolder(SubFolder), NewFolder, Move)
        Next
        RaiseEvent Status_Update(Me, "Scan for files in: " & SourceFolder.ServerRelativeUrl)

        FolderList.Clear()
        For Each SPF As SPFile In SourceFolder.Files
            FolderList.Add(SPF.UniqueId)
        Next
        For Each SubFolder As Guid In FolderList
            ' Move and deletion for each file are driven by ClassSetting inside AddFileToSPFolder,
            ' not by this method's Move parameter.
            AddFileToSPFolder(DestFolder, SourceWeb.GetFile(SubFolder))
            If TotalItems > 0 Then RaiseEvent Percentage_Complete(Me, (FilesProcessed / TotalItems) * 100)
        Next
        If Move Then
            Try
                ' The folder is fetched again by URL after its contents were processed, so the
                ' Count checks below see its current state.
                Dim DelFol As SPFolder = SourceWeb.GetFolder(SourceFolder.ServerRelativeUrl)
                If DelFol.ServerRelativeUrl = SourceWeb.Lists(DelFol.ContainingDocumentLibrary).RootFolder.ServerRelativeUrl Then
                    ' do not delete root folder

                Else
                    If ClassSetting.UseRecycle Then
                        RaiseEvent Status_Update(Me, "Folder sent to recycle")
                        ' A folder still holding files or subfolders, for example ones skipped by
                        ' the filters or the cap, is kept.
                        If DelFol.Files.Count = 0 And DelFol.SubFolders.Count = 0 Then
                            DelFol.Recycle()
                        End If
                    Else
                        RaiseEvent Status_Update(Me, "Folder deleted")
                        If DelFol.Files.Count = 0 And DelFol.SubFolders.Count = 0 Then
                            DelFol.Delete()
                        End If
                    End If
                End If

            Catch ex As Exception

            End Try

        End If
        SourceWeb.Dispose()

    End Sub

    ''' <summary>
    ''' Recursively uploads a local directory into DestFolder. Its files come first, then each
    ''' subdirectory, which is created or reused through CreateSpFolder and given the local
    ''' directory's modified and created times before its contents are copied.
    ''' </summary>
    Sub CopyFiles(ByVal SrcDir As String, ByVal DestFolder As SPFolder)

        If ClassSetting.Pause Then
            Do
                RaiseEvent Waiting(Me)
                System.Threading.Thread.Sleep(100)
            Loop Until ClassSetting.Abort Or ClassSetting.Pause = False
        End If
        If ClassSetting.Abort Then
            Exit Sub
        End If
        RaiseEvent Status_Update(Me, "Read Files: " & SrcDir)
        For Each s As String In Directory.GetFiles(SrcDir)
            AddFileToSPFolder(DestFolder,, New FileInfo(s))
            ' The ratio is multiplied before conversion. For example, 5 of 20 files gives 25.
            If TotalItems > 0 Then RaiseEvent Percentage_Complete(Me, 100 * (FilesProcessed / TotalItems))
        Next
        RaiseEvent Status_Update(Me, "Read Dir: " & SrcDir)
        For Each s As String In Directory.GetDirectories(SrcDir)
            Try
                Dim cSPFolder = CreateSpFolder(DestFolder, New DirectoryInfo(s).Name)
                Dim cListItem = cSPFolder.Item
                Dim di As New DirectoryInfo(s)
                cListItem("Modified") = di.LastWriteTime
                cListItem("Created") = di.CreationTime
                cListItem.Update()
                Try
                    If ClassSetting.RequireApprovals AndAlso ClassSetting.AutoApprove Then
                        ' When the library requires approval and AutoApprove is set, each created
                        ' folder is marked approved. A failure here is ignored and the copy
                        ' continues.
                        cListItem.ModerationInformation.Status = SPModerationStatusType.Approved
                        cListItem.SystemUpdate(False)
                    End If
                Catch ex As Exception

                End Try

                ' Errors in one subdirectory, including a folder that could not be created, skip
                ' that subtree only, and the remaining directories are still processed.
                CopyFiles(s, cSPFolder)
            Catch ex As Exception

            End Try
        Next
    End Sub

End Class
