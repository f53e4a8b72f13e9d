Public Delegate Sub ToggleBusy_StatusDelegate(ByVal Message As String)
Public Delegate Sub ToggleBusy_Delegate()

''' <summary>
''' The busy window the main form shows around long work. ToggleBusy_Status writes its message into
''' AutoLabelStatus.
''' </summary>
Public Class FormBusy
    Inherits Syncfusion.Windows.Forms.Office2007Form

    Friend WithEvents AutoLabelStatus As Syncfusion.Windows.Forms.Tools.AutoLabel

    Public Sub New()
        Me.AutoLabelStatus = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.AutoLabelStatus.AutoSize = False
        Me.AutoLabelStatus.Dock = DockStyle.Fill
        Me.AutoLabelStatus.TextAlign = ContentAlignment.MiddleCenter
        Me.Controls.Add(Me.AutoLabelStatus)
        Me.Text = "Please wait..."
        Me.ClientSize = New Size(360, 80)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.TopMost = True
    End Sub
End Class
