Imports System.IO

''' <summary>
''' Checks the local side's folder tree and file list against the real local folder.
''' </summary>
Public Class LocalTests
    <Fact>
    Public Sub TheLocalTreeMakesRenamesAndDeletesFolders()
        OnUi(Sub()
                 Dim App As New AppSession
                 App.SelectLocal(App.Local)
                 App.Form.NewFolderToolStripMenuItem.PerformClick()
                 ' The new folder appears as the first child of the selected node. It exists on
                 ' disk under the name given in the label edit.
                 Dim Made = App.Form.TreeViewAdvFiles.SelectedNode.Nodes(0)
                 AppSession.EditLabel(App.Form.TreeViewAdvFiles, Made, "Made")
                 Assert.True(Directory.Exists(Path.Combine(App.Local, "Made")))
                 App.Form.TreeViewAdvFiles.SelectedNode = Made
                 ' Rename then a second label edit moves the folder: the new name exists and the
                 ' old one is gone.
                 App.Form.RenameToolStripMenuItem1.PerformClick()
                 AppSession.EditLabel(App.Form.TreeViewAdvFiles, Made, "Renamed")
                 Assert.True(Directory.Exists(Path.Combine(App.Local, "Renamed")))
                 Assert.False(Directory.Exists(Path.Combine(App.Local, "Made")))
                 ' Delete asks a "Delete Directory" question, which is answered Yes here.
                 AnswerMessage("Delete Directory", "Yes")
                 App.Form.DeleteToolStripMenuItem2.PerformClick()
                 Assert.False(Directory.Exists(Path.Combine(App.Local, "Renamed")))
                 App.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub TheLocalListSelectsAllAndDeletesWithTheDeleteKey()
        OnUi(Sub()
                 Dim App As New AppSession
                 WriteFile(App.Local, "one.txt")
                 WriteFile(App.Local, "two.txt")
                 App.SelectLocal(App.Local)
                 ' Ctrl+A sent through OnKeyUp must select both files.
                 AppSession.Raise(App.Form.ListViewFiles, "OnKeyUp", New KeyEventArgs(Keys.A Or Keys.Control))
                 Assert.Equal(2, App.Form.ListViewFiles.SelectedItems.Count)
                 ' The Delete key removes the selected files from disk and from the list. No
                 ' answer is queued for it.
                 AppSession.Raise(App.Form.ListViewFiles, "OnKeyUp", New KeyEventArgs(Keys.Delete))
                 Assert.Empty(Directory.GetFiles(App.Local))
                 Assert.Equal(0, App.Form.ListViewFiles.Items.Count)
                 App.Close()
             End Sub)
    End Sub
End Class
