''' <summary>
''' Runs a scenario in a process of its own, for the tests that end the program (StartTests).
''' </summary>
Public Module Program
    Public Sub Main(ByVal Args As String())
        ' Only the "start-and-exit" scenario is handled. It prints what was restored at start,
        ' changes the server text and the subfolder setting, then leaves through File, Exit.
        If Args(0) = "start-and-exit" Then
            OnUi(Sub()
                     Dim App As New AppSession
                     Console.WriteLine("restored: " & App.Form.TextBoxMOSSServer.Text & " " & App.Form.CheckBoxAdvSubFolders.Checked)
                     Console.WriteLine("trial record: " & (SharedModule.GetConfigSetting("FormLayout") IsNot Nothing))
                     Console.WriteLine("about box: " & (AboutBoxesClosed = 1))
                     Console.WriteLine("local drives: " & (App.Form.TreeViewAdvFiles.Nodes(0).Nodes(0).Nodes.Count > 0))
                     App.Form.TextBoxMOSSServer.Text = "http://saved.example"
                     App.Form.CheckBoxAdvSubFolders.Checked = True
                     ' Output is flushed before Exit so the calling test gets every printed line
                     ' even if the process ends at once.
                     Console.Out.Flush()
                     App.ClickMenu("File", "Exit")
                 End Sub)
        End If
    End Sub
End Module
