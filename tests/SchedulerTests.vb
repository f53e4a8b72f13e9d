Imports System.IO

Public Class SchedulerTests
    <Fact>
    Public Sub SchedulesAreAddedAndDeletedAndTheSchedulerRunsADueProfileUntilStopped()
        OnUi(Sub()
                 Dim App As New AppSession
                 Dim Library As String = AppSession.NewLibrary("Scheduled")
                 Dim Target As String = Path.Combine(AppSession.Site, Library)
                 ' Forty files make the upload long enough for a stop to cut it short, which the
                 ' range check at the end relies on.
                 For I As Integer = 1 To 40
                     WriteFile(App.Local, "s" & I & ".doc")
                 Next
                 App.SelectLocal(App.Local)
                 App.Connect()
                 App.SelectMoss(Library)
                 ' The queued text becomes the profile name asked for by Save As Profile.
                 AnswerInput("Scheduled " & Library)
                 App.ClickMenu("File", "Save As Profile")
                 ' A stop before any profile ran leaves the scheduler ready to start again.
                 App.ClickMenu("Scheduler Settings", "Start Scheduler Service")
                 App.ClickMenu("Scheduler Settings", "Stop Scheduler Service")

                 Dim Listed As String() = Nothing
                 ' Answer handles the scheduler window when it opens. Listed is filled there and
                 ' read after the menu call returns.
                 Answer(Function(f) TypeOf f Is ValmeRa.SchedulerForm,
                        Sub(f)
                            Dim Scheduler = CType(f, ValmeRa.SchedulerForm)
                            Scheduler.ComboBoxAdvProfiles.SelectedItem = "Scheduled " & Library
                            Scheduler.RadioButtonAdvRunOnce.Checked = True
                            ' An entry a minute ahead is added and then deleted. Two entries
                            ' already due are then added for the same profile.
                            Scheduler.DateTimePickerAdvOnce.Value = Now.AddMinutes(1)
                            Scheduler.ButtonAdvAddSchedule.PerformClick()
                            Scheduler.ListView1.Items(0).Selected = True
                            Scheduler.ButtonAdvDelete.PerformClick()
                            Scheduler.DateTimePickerAdvOnce.Value = Now.AddMinutes(-1)
                            Scheduler.ButtonAdvAddSchedule.PerformClick()
                            Scheduler.ButtonAdvAddSchedule.PerformClick()
                            ' Each row is reduced to its profile name plus the fourth column's
                            ' text, and both rows must show "True".
                            Listed = Scheduler.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(3).Text).ToArray
                            f.Close()
                        End Sub)
                 App.ClickMenu("Scheduler Settings", "Scheduler")
                 Assert.Equal({"Scheduled " & Library & " True", "Scheduled " & Library & " True"}, Listed)

                 App.ClickMenu("Scheduler Settings", "Start Scheduler Service")
                 ' Starting the service runs the due profile, so the test waits until the first
                 ' file arrives in the library.
                 Assert.True(WaitFor(Function() Directory.GetFiles(Target).Length > 0))
                 ' Both due entries were taken in one pass.
                 Assert.Empty(SharedModule.GetScheduleHash())
                 App.ClickMenu("Scheduler Settings", "Stop Scheduler Service")
                 Dim Stopped As Integer = Directory.GetFiles(Target).Length
                 ' After two seconds the file count must not have grown, so no upload goes on
                 ' after the stop.
                 Threading.Thread.Sleep(2000)
                 Assert.Equal(Stopped, Directory.GetFiles(Target).Length)
                 ' At least one file but fewer than all forty shows the stop ended the run partway
                 ' through.
                 Assert.InRange(Stopped, 1, 39)
                 App.Close()
             End Sub)
    End Sub
End Class
