' A form that edits a table of schedule entries and runs those entries on two background threads.
' Entries are keyed by GUID strings and are read and written whole through GetScheduleHash and
' SaveScheduleHash, and ListView1 shows them. Run re-reads the table in a loop and queues the file
' path of each due profile in ConfigsToProcess. DoActions takes paths from the front of that
' queue, loads each file's settings into MOSSSyncClass and starts the sync. Stop raises StopNow
' and waits; Run joins ActionsThread and then clears StopNow.
Imports TortaNixLiveFile.MossSyncSettingsClass

Class SchedulerForm

    ''' <summary>
    ''' Run creates this object when it starts and sets it to Nothing after DoActions has ended.
    ''' Each queued profile replaces its ClassSetting before calling Start.
    ''' </summary>
    Dim MOSSSyncClass As MOSSSyncClass
    ''' <summary>
    ''' Run adds to this list and DoActions removes from it on another thread, hence the
    ''' synchronized wrapper. Its items are profile file paths, and most queueing paths first check
    ''' Contains so a path waits in the list only once.
    ''' </summary>
    Dim ConfigsToProcess As ArrayList = ArrayList.Synchronized(New ArrayList)
    ''' <summary>
    ''' Set by Stop and polled by both worker loops. Run resets it to False only after both loops
    ''' have ended, so Stop reads False as "finished".
    ''' </summary>
    Dim StopNow As Boolean = False
    ''' <summary>
    ''' Kept in a field so that Run can Join it before it clears the shared state.
    ''' </summary>
    Dim ActionsThread As System.Threading.Thread
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ButtonAdvClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The count list depends on the interval: 1-59 for Minutes, 1-23 for Hour(s), 1-30 for Day(s)
    ''' and 1-12 for Monthly. Every other interval, such as a weekday or Mon-Fri, gets a single
    ''' disabled "N/A" entry. The closing Try selects the first count and ignores any error.
    ''' </summary>
    Private Sub ComboBoxAdvInterval_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxAdvInterval.SelectedIndexChanged
        ComboBoxAdvSchedule.Items.Clear()
        ComboBoxAdvSchedule.Enabled = True
        ComboBoxAdvSchedule.Text = 1
        Select Case ComboBoxAdvInterval.SelectedItem
            Case "Minutes"
                For I As Integer = 1 To 59
                    ComboBoxAdvSchedule.Items.Add(I)
                Next
            Case "Hour(s)"
                For I As Integer = 1 To 23
                    ComboBoxAdvSchedule.Items.Add(I)
                Next
            Case "Day(s)"
                For I As Integer = 1 To 30
                    ComboBoxAdvSchedule.Items.Add(I)
                Next
            Case "Monthly"
                For I As Integer = 1 To 12
                    ComboBoxAdvSchedule.Items.Add(I)
                Next
            Case Else
                ComboBoxAdvSchedule.Items.Clear()
                ComboBoxAdvSchedule.Items.Add("N/A")
                ComboBoxAdvSchedule.SelectedIndex = 0
                ComboBoxAdvSchedule.Enabled = False

        End Select
        Try
            ComboBoxAdvSchedule.SelectedIndex = 0
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds an entry with the keys Profile, Interval, Schedule, RunOnce and StartTime. For a
    ''' run-once entry, Interval and Schedule are stored as "N/A" and the time comes from the
    ''' one-off picker. LastProcessed is not set here. A fresh GUID key lets the same profile appear
    ''' in several entries.
    ''' </summary>
    Private Sub ButtonAdvAddSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdvAddSchedule.Click
        Dim Schedule As Hashtable = GetScheduleHash()
        Dim Item As New Hashtable

        If ComboBoxAdvProfiles.SelectedItem Is Nothing Then
            Exit Sub
        End If

        Item.Add("Profile", ComboBoxAdvProfiles.SelectedItem)
        Item.Add("Interval", IIf(RadioButtonAdvRunOnce.Checked, "N/A", ComboBoxAdvInterval.SelectedItem))
        Item.Add("Schedule", IIf(RadioButtonAdvRunOnce.Checked, "N/A", ComboBoxAdvSchedule.SelectedItem))
        Item.Add("RunOnce", RadioButtonAdvRunOnce.Checked)
        Item.Add("StartTime", IIf(RadioButtonAdvRunOnce.Checked, DateTimePickerAdvOnce.Value, DateTimePickerAdvStartTime.Value))

        Schedule.Add(Guid.NewGuid.ToString, Item)
        SaveScheduleHash(Schedule)

        LoadProfiles()
    End Sub

    ''' <summary>
    ''' Each row's Tag holds its GUID key, so the table is loaded, changed and saved once per
    ''' selected row before the list is rebuilt.
    ''' </summary>
    Private Sub ButtonAdvDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdvDelete.Click
        Dim S As Hashtable

        Try
            For Each item As ListViewItem In ListView1.SelectedItems
                S = GetScheduleHash()
                S.Remove(item.Tag)
                SaveScheduleHash(S)
            Next
            LoadProfiles()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Profile names are only ever added to the combo, never removed. The list view is rebuilt from
    ''' the saved table, and any entry that throws while being read is left out of it.
    ''' </summary>
    Sub LoadProfiles()

        For Each Prof As String In GetProfiles()
            If Not ComboBoxAdvProfiles.Items.Contains(Prof) Then
                ComboBoxAdvProfiles.Items.Add(Prof)
            End If
        Next


        Dim S As Hashtable = GetScheduleHash()

        ListView1.Items.Clear()

        For Each key As String In S.Keys
            Try
                Dim LVI As ListViewItem = ListView1.Items.Add(S.Item(key).Item("Profile"))
                LVI.Tag = key
                LVI.SubItems.Add(S.Item(key).Item("Schedule"))
                LVI.SubItems.Add(S.Item(key).Item("Interval"))
                LVI.SubItems.Add(S.Item(key).Item("RunOnce"))
                ' Run-once entries show the full start date and time; recurring entries show only
                ' the time of day.
                LVI.SubItems.Add(IIf(S.Item(key).Item("RunOnce") = True, S.Item(key).Item("StartTime"), CDate(S.Item(key).Item("StartTime")).ToShortTimeString))

            Catch ex As Exception

            End Try
        Next
    End Sub
    Sub SaveProfiles()
    End Sub
    Private Sub SchedulerForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DateTimePickerAdvOnce.Value = Now
        DateTimePickerAdvStartTime.Value = Now
        ' The columns are added only when the designer has defined none.
        If ListView1.Columns.Count = 0 Then
            ListView1.Columns.Add("Profile", 100)
            ListView1.Columns.Add("Schedule", 100)
            ListView1.Columns.Add("Interval", 100)
            ListView1.Columns.Add("Run Once", 100)
            ListView1.Columns.Add("Start Time", 100)
        End If
        LoadProfiles()
    End Sub

    Private Sub RadioButtonAdvRunOnce_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAdvRunOnce.CheckChanged
        DateTimePickerAdvOnce.Enabled = RadioButtonAdvRunOnce.Checked
    End Sub

    Private Sub RadioButtonAdvRunEvery_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAdvRunEvery.CheckChanged
        DateTimePickerAdvOnce.Enabled = RadioButtonAdvRunOnce.Checked
    End Sub
    ''' <summary>
    ''' Queues P only when today is the given weekday, no run has been recorded on this day of the
    ''' year, and the current hour and minute equal StartTime's. Example: a Wed entry set for 14:30
    ''' and last run on Tuesday is queued at Wednesday 14:30:20 and stamped. The pass at 14:31:05
    ''' then skips it, because both the day of the year and the minute differ.
    ''' </summary>
    Sub AddItemToProcess(ByVal schedule As Hashtable, ByVal DayOfWeek As DayOfWeek, ByVal s As Hashtable, ByVal f As String, ByVal P As String)
        Dim LastRun As Date
        LastRun = schedule.Item("LastProcessed")
        If DayOfWeek = Now.DayOfWeek And Now.DayOfYear <> LastRun.DayOfYear Then
            Dim T As Date = schedule.Item("StartTime")
            If T.Hour = Now.Hour And CDate(schedule.Item("StartTime")).Minute = Now.Minute Then
                ConfigsToProcess.Add(P)
                UpdateSchedule(s, schedule, f)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Run is started first because it creates MOSSSyncClass. It later joins ActionsThread, which
    ''' must therefore be assigned before Run reaches its end.
    ''' </summary>
    Public Sub DoProcess()
        Dim T As New System.Threading.Thread(AddressOf Run)
        T.Start()

        ActionsThread = New System.Threading.Thread(AddressOf DoActions)
        ActionsThread.Start()
    End Sub
    Sub Start()
        DoProcess()
    End Sub
    ''' <summary>
    ''' Polls once a second and handles one path at a time. The sync runs on this thread, so the
    ''' next profile waits until Start returns. The front path is removed whether or not its load or
    ''' run failed, so a bad file does not hold up the queue.
    ''' </summary>
    Sub DoActions()
        While True
            If StopNow Then
                Exit While
            End If
            If ConfigsToProcess.Count > 0 Then
                Dim C As String = ConfigsToProcess(0)

                Try
                    MOSSSyncClass.ClassSetting = DeSerializeObject(IO.File.ReadAllBytes(C))
                    MOSSSyncClass.Start()
                Catch ex As Exception

                End Try
                Try
                    ConfigsToProcess.RemoveAt(0)
                Catch ex As Exception

                End Try

            End If
            System.Threading.Thread.Sleep(1000)
        End While
    End Sub
    Sub [Stop]()
        Try
            ' Run clears StopNow once it and DoActions have left their loops; the wait below ends
            ' on that, or after about 15 seconds.
            StopNow = True
            Dim sw As New Stopwatch
            sw.Start()
            ' No setting is there before the first profile runs.
            If MOSSSyncClass IsNot Nothing AndAlso MOSSSyncClass.ClassSetting IsNot Nothing Then MOSSSyncClass.ClassSetting.Abort = True
            Do
                System.Threading.Thread.Sleep(1000)
                GC.Collect()
                If (Not StopNow) Or (sw.Elapsed.Seconds > 15) Then
                    Exit Do
                End If
            Loop

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Stamps LastProcessed with the current time, puts the entry back under key f and saves the
    ''' whole table. The interval and day checks in Run measure from this stamp.
    ''' </summary>
    Sub UpdateSchedule(ByVal S As Hashtable, ByVal Schedule As Hashtable, ByVal f As String)
        Schedule.Item("LastProcessed") = Now
        S.Item(f) = Schedule
        SaveScheduleHash(S)
    End Sub
    Sub Run()
        MOSSSyncClass = New MOSSSyncClass
        Do
            If StopNow Then
                Exit Do
            End If
            Try
                ' The table is re-read on every pass, so entries added or deleted in the form take
                ' effect on the next pass.
                Dim S As Hashtable = GetScheduleHash()
                ' The keys are copied, as an entry due now is changed or removed inside the loop.
                For Each f As String In New ArrayList(S.Keys)
                    If StopNow Then
                        Exit Do
                    End If
                    Try
                        Dim Schedule As Hashtable = S.Item(f)
                        Dim P As String = GetProfileFilename(Schedule("Profile"))

                        ' A run-once entry is removed from the table and saved as soon as it is
                        ' due, so it is queued at most once.
                        If Schedule.Item("RunOnce") = True Then
                            If Now >= Schedule.Item("StartTime") Then
                                If Not ConfigsToProcess.Contains(P) Then
                                    ConfigsToProcess.Add(P)
                                End If
                                S.Remove(f)
                                SaveScheduleHash(S)
                            End If
                        Else
                            Dim LastRun As Date = Schedule.Item("LastProcessed")

                            ' "N/A" or any other non-numeric count becomes 0, so such an entry is
                            ' due whenever one whole unit has passed.
                            Dim LastRunScheduleInterval As Integer = IIf(IsNumeric(Schedule.Item("Schedule")), Schedule.Item("Schedule"), 0)
                            Select Case Schedule.Item("Interval")

                                Case "Minutes"


                                    ' An entry with no LastProcessed converts to the default Date,
                                    ' #12:00:00 AM#, so it runs on the first pass. Example: with a
                                    ' count of 5 and a last run at 10:00:00, the check at 10:05:40
                                    ' gives Floor(5.67) = 5, which is not greater than 5; the
                                    ' check at 10:06:10 gives 6 and queues the entry.
                                    If Math.Floor(Now.Subtract(LastRun).TotalMinutes) > LastRunScheduleInterval Or LastRun = #12:00:00 AM# Then
                                        ' If the path is already waiting, the stamp is not
                                        ' updated, so the entry is checked again on the next pass.
                                        If Not ConfigsToProcess.Contains(P) Then
                                            ConfigsToProcess.Add(P)
                                            UpdateSchedule(S, Schedule, f)
                                        End If
                                    End If
                                Case "Hour(s)"


                                    If Math.Floor(Now.Subtract(LastRun).TotalHours) > LastRunScheduleInterval Or LastRun = #12:00:00 AM# Then
                                        If Not ConfigsToProcess.Contains(P) Then
                                            ConfigsToProcess.Add(P)
                                            UpdateSchedule(S, Schedule, f)
                                        End If
                                    End If
                                Case "Day(s)"
                                    ' Days is the whole-day part of the gap. Example: with a count
                                    ' of 1 and a last run Monday 09:00, Tuesday 10:00 gives 1,
                                    ' which is not enough, and Wednesday 09:00 gives 2 and queues
                                    ' the entry.
                                    If Now.Subtract(LastRun).Days > LastRunScheduleInterval Or LastRun = #12:00:00 AM# Then
                                        If Not ConfigsToProcess.Contains(P) Then
                                            ConfigsToProcess.Add(P)
                                            UpdateSchedule(S, Schedule, f)
                                        End If
                                    End If
                                Case "Mon"
                                    AddItemToProcess(Schedule, DayOfWeek.Monday, S, f, P)
                                Case "Tue"
                                    AddItemToProcess(Schedule, DayOfWeek.Tuesday, S, f, P)
                                Case "Wed"
                                    AddItemToProcess(Schedule, DayOfWeek.Wednesday, S, f, P)
                                Case "Thu"
                                    AddItemToProcess(Schedule, DayOfWeek.Thursday, S, f, P)
                                Case "Fri"
                                    AddItemToProcess(Schedule, DayOfWeek.Friday, S, f, P)
                                Case "Sat"
                                    AddItemToProcess(Schedule, DayOfWeek.Saturday, S, f, P)
                                Case "Sun"
                                    AddItemToProcess(Schedule, DayOfWeek.Sunday, S, f, P)
                                Case "Mon-Fri"
                                    'Add Item Mon - Fri, do not add Sat and Sun

                                    If Now.DayOfWeek <> DayOfWeek.Saturday And Now.DayOfWeek <> DayOfWeek.Sunday And Now.DayOfYear <> LastRun.DayOfYear Then
                                        ' Same hour-and-minute match as AddItemToProcess, applied
                                        ' on any weekday. This branch also skips a path that is
                                        ' already queued.
                                        Dim T As Date = Schedule.Item("StartTime")
                                        If T.Hour = Now.Hour And CDate(Schedule.Item("StartTime")).Minute = Now.Minute Then
                                            If Not ConfigsToProcess.Contains(P) Then
                                                ConfigsToProcess.Add(P)
                                                UpdateSchedule(S, Schedule, f)
                                            End If
                                        End If
                                    End If

                            End Select
                        End If
                        ' Checked after each entry so that Stop does not wait for the whole table
                        ' to be scanned.
                        If StopNow Then
                            Exit Do
                        End If
                    Catch ex As Exception

                    End Try
                Next

            Catch ex As Exception

            End Try
            ' The 45 second pause is under a minute, so every minute gets at least one pass for
            ' the weekday and Mon-Fri entries, which match on hour and minute only. It ends at
            ' once on Stop.
            For Second As Integer = 1 To 45
                If StopNow Then Exit For
                System.Threading.Thread.Sleep(1000)
            Next
        Loop
        ' Waits for DoActions to leave its loop before MOSSSyncClass is dropped. Setting StopNow
        ' back to False is the signal that ends the wait in Stop.
        ActionsThread.Join()
        MOSSSyncClass = Nothing
        StopNow = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Start()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        [Stop]()
    End Sub
End Class
