' Keeps a table of character mappings in step with pairs of text boxes: the box named TextBoxChar
' plus a number holds a key, and the TextBoxMapChar box with the same number holds its
' replacement. On load, each replacement box is filled from Mappings, or an empty table is created
' if none was assigned. On close, the table is cleared and rebuilt from the boxes, so two key
' boxes with the same text make Hashtable.Add throw. The number comes from Substring(11), the
' length of the prefix, so TextBoxChar12 pairs with TextBoxMapChar12. The key handlers save a
' box's text on key down and restore it on key up if HasBadChars finds any listed character, such
' as a slash or colon. The link label and the other button each start a browser process and ignore
' any failure.
Partial Friend Class AboutDemoForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

#Region " Properties "
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Mappings As Hashtable
    Function HasBadChars(ByVal srcStr As String) As Boolean
        If srcStr Is Nothing Then
            Return False
        End If
        Dim badChars() As String = {"""", "#", "%", "&", "*", ":", "<", ">", "?", "\", "/", "{", "|", "}", "~"}
        Dim newStr As String = srcStr
        For Each s As String In badChars
            newStr = newStr.Replace(s, "_")
        Next
        If srcStr <> newStr Then
            Return True
        End If
        Return False
    End Function
    Public Sub SaveFields()
        Mappings.Clear()
        For Each c As Control In Controls
            If c.Name.IndexOf("TextBoxChar") = 0 Then
                Dim idx As Integer = CInt(c.Name.Substring(11))
                Dim k As String = c.Text
                Mappings.Add(k, Controls.Item("TextBoxMapChar" & idx).Text)
            End If
        Next
    End Sub
    Public Sub LoadFields()
        If Not Mappings Is Nothing Then
            For Each c As Control In Controls
                If c.Name.IndexOf("TextBoxChar") = 0 Then
                    Dim idx As Integer = CInt(c.Name.Substring(11))
                    Dim k As String = c.Text
                    Controls.Item("TextBoxMapChar" & idx).Text() = CStr(Mappings(k))
                End If
            Next
        Else
            Mappings = New Hashtable
        End If

    End Sub


    Private Sub MappingForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SaveFields()
    End Sub


    Private Sub MappingForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadFields()
    End Sub


    Private Sub ButtonAdvClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAdvClose.Click
        Me.Close()
    End Sub
    Private CurFieldVal As String
    Private Sub TextBoxMapChar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        CurFieldVal = sender.Text
    End Sub


    Private Sub TextBoxChar12_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub TextBoxMapChar1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub

    Private Sub TextBoxMapChar1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If HasBadChars(sender.Text) Then
            sender.Text() = CurFieldVal
        End If
    End Sub

#End Region

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            System.Diagnostics.Process.Start("IExplore", LinkLabel1.Text)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ButtonAdv1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdv1.Click
        Try
            System.Diagnostics.Process.Start("IExplore", "https://www.paypal.com/cgi-bin/webscr?cmd=_s-xclick&hosted_button_id=YOUR_BUTTON_ID")
        Catch ex As Exception
        End Try
    End Sub
End Class
