Imports System.IO
Imports System.Windows.Forms

Module SharedModule
    ''' <summary>
    ''' Full path of the log file being written; an empty string means no log file has been opened
    ''' yet in this run.
    ''' </summary>
    Private CurLogFile As String = ""
    ''' <summary>
    ''' The writer and the stream under it always open and close together; TS being Nothing is the
    ''' signal for WriteToLogEntry to start a new file.
    ''' </summary>
    Private TS As StreamWriter
    Private fs As FileStream
    Private About As AboutDemoForm
    Public AppDir As String
    Public LogDir As String
    Public ProfileDir As String
    Public HistoryDir As String
    Public ScheduleFile As String
    ''' <summary>
    ''' Every setting goes through this one instance via GetConfigSetting and SetConfigSetting.
    ''' </summary>
    Private AppCfg As New ConfigClass

    Public Sub CreateDir(ByVal Dir As String)
        Try
            ' A path that cannot be created is silently ignored, so callers cannot tell whether
            ' the folder exists afterwards.
            If Not System.IO.Directory.Exists(Dir) Then
                System.IO.Directory.CreateDirectory(Dir)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Must run before any logging or profile or schedule access, because LogDir, ProfileDir,
    ''' HistoryDir and ScheduleFile stay Nothing until it sets them.
    ''' </summary>
    Public Function SetupApp() As Boolean

        Try
            ' Argument 0 is the executable's own path, so every data folder sits beside the
            ' program.
            AppDir = System.IO.Path.GetDirectoryName(System.Environment.GetCommandLineArgs(0))
            ScheduleFile = IO.Path.Combine(AppDir, "Schedule.cfg")
            LogDir = IO.Path.Combine(AppDir, "Logs")
            ProfileDir = IO.Path.Combine(AppDir, "Profiles")
            HistoryDir = IO.Path.Combine(AppDir, "History")

            CreateDir(LogDir)
            CreateDir(ProfileDir)
            CreateDir(HistoryDir)

            Return True

        Catch ex As Exception
        End Try
        ' Reached only when an exception skipped the Return True; CreateDir swallows its own
        ' errors, so a failed folder creation still returns True.
        Return False
    End Function

    Enum WarningLevel
        [Error]
        Warning
        Log
        Information
    End Enum

    Public Sub WriteToLogEntry(ByVal Message As String, ByVal Warning As WarningLevel, ByVal AdditionalInfo As String)

        Try
            ' A file is rolled over only when one is already open; the first call of the run skips
            ' this check and falls through to create one.
            If CurLogFile <> "" AndAlso TS IsNot Nothing Then
                Dim fi As FileInfo

                fi = New FileInfo(CurLogFile)

                ' Length is in bytes, so the limit is about 5000 KiB; for example 5,200,000 / 1024
                ' is about 5078, which is over 5000 and starts a new file.
                If (fi.Length / 1024) > 5000 Then
                    'we need to create a new file
                    TS.AutoFlush = True

                    ' The closing blank line is written with AutoFlush on, so it reaches the file
                    ' before the writer and stream are closed.
                    TS.WriteLine()
                    TS.Close()
                    fs.Close()
                    TS = Nothing
                End If
            End If

            If TS Is Nothing Then

                ' Each log file gets a fresh GUID name, so rollover never overwrites an earlier
                ' log; CreateNew would throw if the name already existed.
                CurLogFile = IO.Path.Combine(LogDir, String.Concat(Guid.NewGuid.ToString, ".log"))
                fs = New FileStream(CurLogFile, FileMode.CreateNew)
                TS = New StreamWriter(fs)
                TS.AutoFlush = False

                ' This recursive call finds TS already set, so it writes a "Create New Log" line
                ' holding the new path, then the caller's own message follows.
                WriteToLogEntry("Create New Log", WarningLevel.Information, CurLogFile)
            End If
            Dim WarningType As String = ""
            Select Case Warning
                Case WarningLevel.Error
                    WarningType = "Error"
                Case WarningLevel.Information
                    WarningType = "Information"
                Case WarningLevel.Log
                    WarningType = "Log"
                Case WarningLevel.Warning
                    WarningType = "Warning"
            End Select

            ' Each line is tab-separated in the order time, message, level, extra info; {0} is the
            ' tab and {1} is Now.
            TS.WriteLine(String.Format("{1}{0}{2}{0}{3}{0}{4}", vbTab, Now, Message, WarningType, AdditionalInfo))

            ' Flushing after every line keeps the file length current, which the size check above
            ' depends on for the next call.
            TS.Flush()

        Catch ex As Exception

        End Try
    End Sub

    Public Function GetConfigSetting(ByVal KeyName As String) As Object
        Return AppCfg.GetAppSetting(KeyName)
    End Function

    Public Sub SetConfigSetting(ByVal KeyName As String, ByVal Value As Object)
        AppCfg.SetAppSetting(KeyName, Value)
    End Sub

    Public Sub LoadSettings(ByVal SenderForm As System.Windows.Forms.Form)
        Try
            ' Only the form's direct children are visited, so controls inside panels or group
            ' boxes are neither loaded nor saved.
            For Each ctrl As Control In SenderForm.Controls
                ' The inner Try lets one control whose setting is missing or of the wrong type be
                ' skipped without stopping the rest.
                Try
                    ' Select Case True runs only the first matching TypeOf branch, so a control
                    ' that fits two cases is handled by the earlier one.
                    Select Case True
                        Case TypeOf ctrl Is Syncfusion.Windows.Forms.Tools.CheckBoxAdv
                            ' The control's Name is the settings key, so renaming a control loses
                            ' its stored value.
                            DirectCast(ctrl, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked = GetConfigSetting(ctrl.Name)
                        Case TypeOf ctrl Is Syncfusion.Windows.Forms.Tools.TextBoxExt
                            DirectCast(ctrl, System.Windows.Forms.TextBox).Text = GetConfigSetting(ctrl.Name)
                        Case TypeOf ctrl Is Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
                            DirectCast(ctrl, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value = GetConfigSetting(ctrl.Name)
                        Case TypeOf ctrl Is Syncfusion.Windows.Forms.Tools.NumericUpDownExt
                            DirectCast(ctrl, Syncfusion.Windows.Forms.Tools.NumericUpDownExt).Value = GetConfigSetting(ctrl.Name)
                        Case TypeOf ctrl Is Syncfusion.Windows.Forms.Tools.RadioButtonAdv
                            DirectCast(ctrl, Syncfusion.Windows.Forms.Tools.RadioButtonAdv).Checked = GetConfigSetting(ctrl.Name)
                        Case TypeOf ctrl Is System.Windows.Forms.ComboBox
                            DirectCast(ctrl, System.Windows.Forms.ComboBox).SelectedItem = GetConfigSetting(ctrl.Name)
                    End Select
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public Sub SaveSettings(ByVal SenderForm As System.Windows.Forms.Form)
        Try
            For Each ctrl As Control In SenderForm.Controls()
                Try
                    Select Case True
                        Case TypeOf ctrl Is Syncfusion.Windows.Forms.Tools.CheckBoxAdv
                            SetConfigSetting(ctrl.Name, DirectCast(ctrl, Syncfusion.Windows.Forms.Tools.CheckBoxAdv).Checked)
                        ' Any TextBox is matched here, so this case must stay ahead of any later
                        ' case that a TextBox subclass could also match.
                        Case TypeOf ctrl Is System.Windows.Forms.TextBox
                            SetConfigSetting(ctrl.Name, DirectCast(ctrl, System.Windows.Forms.TextBox).Text)
                        Case TypeOf ctrl Is System.Windows.Forms.ComboBox
                            ' SelectedItem is stored as an object; LoadSettings restores it by
                            ' assigning SelectedItem, which selects only an item equal to the
                            ' stored one.
                            SetConfigSetting(ctrl.Name, DirectCast(ctrl, System.Windows.Forms.ComboBox).SelectedItem)
                        Case TypeOf ctrl Is Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
                            SetConfigSetting(ctrl.Name, DirectCast(ctrl, Syncfusion.Windows.Forms.Tools.DateTimePickerAdv).Value)
                        Case TypeOf ctrl Is Syncfusion.Windows.Forms.Tools.NumericUpDownExt
                            SetConfigSetting(ctrl.Name, DirectCast(ctrl, Syncfusion.Windows.Forms.Tools.NumericUpDownExt).Value)
                        Case TypeOf ctrl Is Syncfusion.Windows.Forms.Tools.RadioButtonAdv
                            SetConfigSetting(ctrl.Name, DirectCast(ctrl, Syncfusion.Windows.Forms.Tools.RadioButtonAdv).Checked)
                    End Select
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public Function RetrieveLinkerTimestamp() As DateTime
        Const PeHeaderOffset As Integer = 60
        Const LinkerTimestampOffset As Integer = 8
        ' Only the first 2048 bytes are read, so the PE header must begin within them or the reads
        ' below throw.
        Dim b(2047) As Byte
        Dim s As Stream = Nothing
        Try
            s = New FileStream(System.Environment.GetCommandLineArgs(0), FileMode.Open, FileAccess.Read)
            ' The Finally closes the file even when reading fails; the exception then reaches the
            ' caller, since there is no Catch.
            s.Read(b, 0, 2048)
        Finally
            If (Not s Is Nothing) Then
                s.Close()
            End If
        End Try
        ' The 32-bit value at offset 60 of the DOS header is the file offset of the PE signature.
        Dim i As Integer = BitConverter.ToInt32(b, PeHeaderOffset)
        ' The linker timestamp lies 8 bytes past the PE signature; if that offset is 128, the
        ' seconds are read from bytes 136 to 139.
        Dim SecondsSince1970 As Integer = BitConverter.ToInt32(b, i + LinkerTimestampOffset)
        Dim dt As New DateTime(1970, 1, 1, 0, 0, 0)
        dt = dt.AddSeconds(SecondsSince1970)
        ' The timestamp counts UTC seconds since 1970, so the local UTC offset is added to give
        ' local time.
        dt = dt.Add(TimeZone.CurrentTimeZone.GetUtcOffset(dt))
        Return dt
    End Function

    ''' <summary>
    ''' Replaces characters such as quotes, colons, slashes and pipes in a trimmed string, for
    ''' example "a:b?" becomes "a_b_" with the default mappings.
    ''' </summary>
    Public Function MapBadChars(ByVal SrcString As String) As String
        Dim BadChars() As String = {"""", "#", "%", "&", "*", ":", "<", ">", "?", "\", "/", "{", "|", "}", "~"}
        Dim RetVal As String
        Dim h As Hashtable

        'Get the Hash Table of Bad Char Mappings
        h = GetConfigSetting("BadCharMappings")

        ' Nothing returns Nothing, while an empty string passes through and comes back empty.
        If IsNothing(SrcString) Then
            Return Nothing
        Else
            RetVal = SrcString.Trim
        End If

        'Add Default Bad Chars
        If h Is Nothing Then
            h = New Hashtable
        End If

        ' Defaults are filled in only when the key count differs from the 15 bad characters; any
        ' missing character is mapped to "_".
        If h.Keys.Count <> BadChars.Length Then
            For Each BadChar In BadChars
                If Not h.ContainsKey(BadChar) Then
                    h.Add(BadChar, "_")
                End If
            Next
        End If

        'Do the Mapping
        For Each BadChar In BadChars
            Dim MapToChar As String = "_"
            ' In Visual Basic a missing entry (Nothing) compares equal to "", so both a missing
            ' and an empty mapping fall back to "_".
            If h(BadChar) <> "" Then
                MapToChar = CStr(h(BadChar))
            End If
            If RetVal.IndexOf(BadChar) >= 0 Then
                RetVal = RetVal.Replace(BadChar, MapToChar)
            End If
        Next

        Return RetVal
    End Function

    ''' <summary>
    ''' Uses BinaryFormatter, so only serializable objects succeed; any failure returns Nothing
    ''' instead of throwing.
    ''' </summary>
    Public Function SerializeObject(ByVal SrcObj As Object) As Byte()
        Try
            Dim BinFormat As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Dim MStream As New MemoryStream
            BinFormat.Serialize(MStream, SrcObj)
            Return MStream.ToArray
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Public Function DeSerializeObject(ByVal SrcBytes() As Byte) As Object
        Try
            Dim BinFormat As New Runtime.Serialization.Formatters.Binary.BinaryFormatter

            ' Returns Nothing for bytes that fail to deserialize, so callers must check for
            ' Nothing before using the result.
            Return BinFormat.Deserialize(New MemoryStream(SrcBytes))
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Public Function ClientId() As String
        ' A missing setting also compares equal to "", so the first call creates and stores a GUID
        ' and later calls return that same value.
        If GetConfigSetting("ClientId") = "" Then
            SetConfigSetting("ClientId", Guid.NewGuid.ToString)
        End If
        Return GetConfigSetting("ClientId")
    End Function

    Public Function GetProfileFilename(ByVal ProfileName As String) As String
        Dim SyncSettings As TortaNixLiveFile.MossSyncSettingsClass.MOSSSyncSettings

        ' Each file in the profile folder is read and deserialized; files that fail or are not
        ' settings objects are skipped by the Catch.
        For Each s As String In IO.Directory.GetFiles(SharedModule.ProfileDir)
            Try
                SyncSettings = DeSerializeObject(IO.File.ReadAllBytes(s))
                ' The first file whose profile name matches wins, in the order GetFiles returns
                ' them; Nothing means no file matched.
                If SyncSettings.ProfileName = ProfileName Then
                    Return s
                End If
            Catch ex As Exception
            End Try
        Next
        Return Nothing
    End Function

    Public Function GetProfiles() As ArrayList
        ' The result starts empty, so a folder without readable profiles yields an empty list, not
        ' Nothing.
        GetProfiles = New ArrayList


        Dim SyncSettings As TortaNixLiveFile.MossSyncSettingsClass.MOSSSyncSettings
        For Each s As String In IO.Directory.GetFiles(SharedModule.ProfileDir)
            Try
                SyncSettings = DeSerializeObject(IO.File.ReadAllBytes(s))
                ' Profiles with an empty name are left out; two files with the same name both add
                ' it, so duplicates are possible.
                If SyncSettings.ProfileName <> "" Then
                    GetProfiles.Add(SyncSettings.ProfileName)
                End If
            Catch ex As Exception
            End Try
        Next
    End Function

    Public Function GetScheduleHash() As Hashtable
        If IO.File.Exists(ScheduleFile) Then
            ' There is no Try here, so a read error reaches the caller, and bytes that fail to
            ' deserialize yield Nothing instead of a table.
            Return DeSerializeObject(IO.File.ReadAllBytes(ScheduleFile))
        Else
            ' A missing file gives an empty table, so first-run callers can add entries at once.
            Return New Hashtable
        End If
    End Function

    Public Sub SaveScheduleHash(ByVal H As Hashtable)
        Try
            ' The old file stays when the table can't be written.
            Dim Bytes As Byte() = SharedModule.SerializeObject(H)
            If Bytes Is Nothing Then Exit Sub
            If IO.File.Exists(ScheduleFile) Then
                IO.File.Delete(ScheduleFile)
            End If

            ' The whole table is rewritten each time; the file holds only the last saved table.
            IO.File.WriteAllBytes(ScheduleFile, Bytes)
        Catch ex As Exception
        End Try
    End Sub

    Public Function ServiceExists(ByVal ServiceName As String) As Boolean

        Try
            ' Get all Services.
            For Each s As System.ServiceProcess.ServiceController In System.ServiceProcess.ServiceController.GetServices()
                ' Names are matched case-insensitively by lowering both sides.
                If s.ServiceName.ToLower = ServiceName.ToLower Then
                    Return True
                End If
            Next
        Catch ex As Exception
        End Try

        Return False
    End Function

    Public Function ServiceStart(ByVal ServiceName As String) As Boolean

        Try
            ' Get all Services.
            For Each s As System.ServiceProcess.ServiceController In System.ServiceProcess.ServiceController.GetServices()
                If s.ServiceName.ToLower = ServiceName.ToLower Then
                    s.Start()
                    ' Waits at most 10 seconds; a timeout throws, which the Catch turns into False
                    ' even though the start was already requested.
                    s.WaitForStatus(System.ServiceProcess.ServiceControllerStatus.Running, _
                            New System.TimeSpan(0, 0, 10))
                    Return True
                End If
            Next
        Catch ex As Exception
        End Try
        Return False
    End Function

    Public Function ServiceStop(ByVal ServiceName As String) As Boolean

        Try
            ' Get all Services.
            For Each s As System.ServiceProcess.ServiceController In System.ServiceProcess.ServiceController.GetServices()
                If s.ServiceName.ToLower = ServiceName.ToLower Then
                    s.Stop()
                    ' As with starting, a stop that takes longer than 10 seconds returns False
                    ' although the stop request was sent.
                    s.WaitForStatus(System.ServiceProcess.ServiceControllerStatus.Stopped, _
                            New System.TimeSpan(0, 0, 10))
                    Return True
                End If
            Next
        Catch ex As Exception
        End Try

        Return False
    End Function

    Public Sub ShowAbout()
        ' The one dialog instance is created on first use and reused for later calls.
        If IsNothing(About) Then
            About = New AboutDemoForm
        End If
        ' ShowDialog blocks the caller until the About form closes.
        About.ShowDialog()
    End Sub

    ''' <summary>
    ''' Maps each field of a content type, by Title, to a table whose "Choices" lists what the field
    ''' offers: a Choice or MultiChoice field's choices, a User field's users of the web and a Lookup
    ''' field's values of the looked-up column. Other fields get an empty list.
    ''' </summary>
    Public Function BuildContentTypeFieldsHash(ByVal ContentType As Microsoft.SharePoint.SPContentType) As Hashtable
        Dim FieldsHash As New Hashtable
        For Each Field As Microsoft.SharePoint.SPField In ContentType.Fields
            Dim Choices As New ArrayList
            Try
                ' An exception while reading one field's choices leaves its list partly filled,
                ' and the field is still added below.
                Select Case Field.Type
                    Case Microsoft.SharePoint.SPFieldType.Choice, Microsoft.SharePoint.SPFieldType.MultiChoice
                        For Each Choice As String In CType(Field, Microsoft.SharePoint.SPFieldMultiChoice).Choices
                            Choices.Add(Choice)
                        Next
                    Case Microsoft.SharePoint.SPFieldType.User
                        For Each User As Microsoft.SharePoint.SPUser In ContentType.ParentWeb.Users
                            Choices.Add(User.LoginName)
                        Next
                    Case Microsoft.SharePoint.SPFieldType.Lookup
                        Dim Lookup As Microsoft.SharePoint.SPFieldLookup = CType(Field, Microsoft.SharePoint.SPFieldLookup)
                        ' LookupList holds the target list's GUID as a string; each item's value
                        ' in the lookup column is added through CStr.
                        For Each Item As Microsoft.SharePoint.SPListItem In ContentType.ParentWeb.Lists(New Guid(Lookup.LookupList)).Items
                            Choices.Add(CStr(Item(Lookup.LookupField)))
                        Next
                End Select
            Catch ex As Exception
            End Try
            Dim Details As New Hashtable
            Details.Add("Choices", Choices)
            ' Keyed by Title, so a later field with the same title replaces an earlier one.
            FieldsHash(Field.Title) = Details
        Next
        Return FieldsHash
    End Function

    ''' <summary>
    ''' Sets the content type named under "ContentType" and every other field of the table, keyed by
    ''' internal name, then saves the item. Several values (an ArrayList) are stored as ";#a;#b;#".
    ''' A field the item does not have is skipped, and so is a folder without an item (Forms).
    ''' </summary>
    Public Sub UpdateMetaData(ByVal Item As Microsoft.SharePoint.SPListItem, ByVal Properties As Hashtable)
        Try
            For Each Key As String In Properties.Keys
                Try
                    If Key = "ContentType" Then
                        ' The content type is looked up by name in the item's parent list, and its
                        ' Id is written to the ContentTypeId field.
                        Item("ContentTypeId") = Item.ParentList.ContentTypes(CStr(Properties(Key))).Id
                    ElseIf TypeOf Properties(Key) Is ArrayList Then
                        ' ToArray(GetType(String)) needs every element to be a String; otherwise
                        ' it throws and this key is skipped.
                        Item(Key) = ";#" & String.Join(";#", CType(CType(Properties(Key), ArrayList).ToArray(GetType(String)), String())) & ";#"
                    Else
                        Item(Key) = Properties(Key)
                    End If
                Catch ex As Exception
                End Try
            Next
            ' All fields are set first and saved with a single Update; a failing Update is
            ' swallowed, so the caller gets no sign that nothing was saved.
            Item.Update()
        Catch ex As Exception
        End Try
    End Sub
End Module
