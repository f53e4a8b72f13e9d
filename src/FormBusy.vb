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

    Private FocusedControl As Control

    ''' <summary>
    ''' Under Mono, once this window has been shown and hidden, clicks no longer give a list or tree
    ''' the keyboard focus (their KeyUp never comes) until something calls Focus(). So the control
    ''' that had the focus when this window was shown gets it back when it is hidden.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Me.Visible Then
            FocusedControl = Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot Me AndAlso f.ContainsFocus).Select(Function(f) f.ActiveControl).FirstOrDefault
        ElseIf FocusedControl IsNot Nothing Then
            FocusedControl.Focus()
        End If
    End Sub
End Class
