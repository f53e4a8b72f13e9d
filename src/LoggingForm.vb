Imports System.IO

''' <summary>
''' The log viewer opened by File > Logs: the log files that WriteToLogEntry writes into LogDir,
''' newest first, and the lines of the one chosen.
''' </summary>
Public Class LoggingForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

    Friend WithEvents ListBoxLogs As ListBox
    Friend WithEvents ListBoxLines As ListBox

    Public Sub New()
        Me.ListBoxLogs = New ListBox
        Me.ListBoxLogs.Dock = DockStyle.Left
        Me.ListBoxLogs.Width = 280
        Me.ListBoxLines = New ListBox
        Me.ListBoxLines.Dock = DockStyle.Fill
        Me.ListBoxLines.HorizontalScrollbar = True
        Me.Controls.Add(Me.ListBoxLines)
        Me.Controls.Add(Me.ListBoxLogs)
        Me.Text = "Logs"
        Me.ClientSize = New Size(900, 500)
    End Sub

    Private Sub LoggingForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim Logs As FileInfo() = New DirectoryInfo(LogDir).GetFiles("*.log")
            Array.Sort(Logs, Function(a As FileInfo, b As FileInfo) b.LastWriteTime.CompareTo(a.LastWriteTime))
            For Each Log As FileInfo In Logs
                ListBoxLogs.Items.Add(Log.Name)
            Next
            If ListBoxLogs.Items.Count > 0 Then ListBoxLogs.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ListBoxLogs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxLogs.SelectedIndexChanged
        ListBoxLines.Items.Clear()
        Try
            ' The current log is still open for writing, so it is read with sharing allowed.
            Using Reader As New StreamReader(New FileStream(Path.Combine(LogDir, ListBoxLogs.SelectedItem), FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                Do While Reader.Peek >= 0
                    ListBoxLines.Items.Add(Reader.ReadLine)
                Loop
            End Using
        Catch ex As Exception
        End Try
    End Sub
End Class
