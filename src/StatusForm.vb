''' <summary>
''' Runs one sync and shows its progress. Load calls Start on the MossClass instance, whose
''' Status_Update, Percentage_Complete, Waiting and Finished events drive the log box, the progress
''' bar and a closing countdown. Cancel, Pause and closing the window talk back only by setting the
''' Abort or Pause flags on ClassSetting. MossClass must be assigned before the form loads, because
''' Load and FormClosing dereference it.
''' </summary>
Friend Class StatusForm

   Public WithEvents MossClass As MOSSSyncClass

   Public Delegate Sub AddLogEntry_Delegate(ByVal LogEntry As String)
   Public Delegate Sub UpdatePercentComplete_Delegate(ByVal pct As Integer)

   Public Sub New()
       MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

   End Sub

   Private Sub StatusForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      ' Every way of closing the window passes through here, so a running sync is always asked to
      ' abort.
      MossClass.ClassSetting.Abort = True
   End Sub

    Private Sub StatusForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ButtonAdvCancel.Text = "Cancel"
        ButtonAdvMinimize.Text = "Pause"
        ShowAbout()
        ' Under Mono, Visible = True inside Load leaves the window unmapped until Load returns;
        ' hiding it first and showing it again maps it. DoEvents then lets the form paint before
        ' Start runs inside Load.
        Me.Visible = False
        Me.Visible = True
        System.Windows.Forms.Application.DoEvents()
        MossClass.Start()
    End Sub

   Public Sub AddLogEntry(ByVal LogEntry As String)
      ' Invoke calls this same method again on the UI thread with the same text, and the calling
      ' thread waits for it to finish.
      If TextBoxExt1.InvokeRequired Then
         Me.Invoke(New AddLogEntry_Delegate(AddressOf AddLogEntry), LogEntry)
      Else
         ' Past 30000 characters, each new entry drops just the oldest line, so the text stays
         ' near that size rather than shrinking.
         If TextBoxExt1.Text.Length > 30000 Then
            TextBoxExt1.Lines = TextBoxExt1.Lines.Skip(1).ToArray()   ' deletes first line
         End If
         TextBoxExt1.AppendText(LogEntry & vbCrLf)
         TextBoxExt1.ScrollToCaret()
         WriteToLogEntry(LogEntry, WarningLevel.Log, "")
         System.Windows.Forms.Application.DoEvents()
      End If
   End Sub

   Private Sub MossClass_Finished(ByVal sender As Object) Handles MossClass.Finished
      ButtonAdvCancel.Text = "Close"

      ' With i from 0 to 10, the caption counts from "Closing in 10" down to "Closing in 0", about
      ' eleven seconds. DoEvents lets a click set Abort and end the wait early.
      For i As Integer = 0 To 10
         ButtonAdvCancel.Text = String.Format("Closing in {0}", 10 - i)
         If MossClass.ClassSetting.Abort Then Exit For
         Threading.Thread.Sleep(1000)
         System.Windows.Forms.Application.DoEvents()
      Next
      ButtonAdvCancel.Text = "Close"
      MossClass.ClassSetting.Abort = True
      Me.Close()
   End Sub

   Public Sub UpdatePercentComplete(ByVal pct As Integer)
      If ProgressBarAdv1.InvokeRequired Then
         Me.Invoke(New UpdatePercentComplete_Delegate(AddressOf UpdatePercentComplete), pct)
      Else
         ProgressBarAdv1.Value = pct
      End If
   End Sub

   Private Sub MossClass_Percentage_Complete(ByVal sender As Object, ByVal Percentage As Integer) Handles MossClass.Percentage_Complete
      UpdatePercentComplete(Percentage)
      System.Windows.Forms.Application.DoEvents()
   End Sub

   Private Sub MossClass_Status_Update(ByVal sender As System.Object, ByVal Message As String) Handles MossClass.Status_Update
      AddLogEntry(Message)
   End Sub

   Private Sub ButtonAdvCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdvCancel.Click
      ' The caption reads exactly "Close" only after the countdown. While it shows "Closing in N",
      ' the Else branch runs instead.
      If ButtonAdvCancel.Text = "Close" Then
         ButtonAdvCancel.Text = "Cancel"
         Me.Close()
      Else
         MossClass.ClassSetting.Abort = True
         Me.Close()
      End If
   End Sub

   Private Sub ButtonAdvMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdvMinimize.Click
      If ButtonAdvMinimize.Text = "Resume" Then
         ButtonAdvMinimize.Text = CStr(ButtonAdvMinimize.Tag)
         MossClass.ClassSetting.Pause = False
      Else
         ' Tag keeps the old caption so that Resume can restore it.
         ButtonAdvMinimize.Tag = ButtonAdvMinimize.Text
         ButtonAdvMinimize.Text = "Resume"
         MossClass.ClassSetting.Pause = True
      End If
   End Sub


   Private Sub MossClass_Waiting(ByVal sender As System.Object) Handles MossClass.Waiting
      Try
         ' Exceptions raised while pumping messages are ignored, so this handler never fails.
         System.Windows.Forms.Application.DoEvents()
      Catch ex As Exception
      End Try
   End Sub

End Class
