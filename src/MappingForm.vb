' Edits a table of character mappings, where each TextBoxCharN holds a source value and
' TextBoxMapCharN holds its replacement, paired by the number after the name prefix. On load,
' LoadFields fills the replacement boxes from Mappings, or creates an empty table if none was
' supplied. On closing, SaveFields rebuilds Mappings from the boxes. The replacement boxes record
' their text on KeyDown and restore it on KeyUp if a listed character appeared.
Imports System.Windows.Forms.Design

Partial Class MappingForm

    Public Mappings As Hashtable
    Private CurFieldVal As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Replaces each listed character with an underscore and compares the result with the input, so
    ''' any difference means one was present. For example, "a:b" becomes "a_b" and the function
    ''' returns True.
    ''' </summary>
    Public Function HasBadChars(ByVal srcStr As String) As Boolean
        If srcStr Is Nothing Then
            Return False
        End If

        Dim badCharList As String() = {"""", "#", "%", "&", "*", ":", "<", ">", "?", "\", "/", _
            "{", "|", "}", "~"}
        Dim tempSrcStr As String = srcStr
        Dim badChar As String
        For Each badChar In badCharList
            tempSrcStr = tempSrcStr.Replace(badChar, "_")
        Next badChar

        If srcStr <> tempSrcStr Then
            Return True
        Else
            Return False
        End If

    End Function
    Public Sub SaveFields()
        Dim cont As System.Windows.Forms.Control
        Dim ctlIndex As Integer
        Dim fromVal As String

        ' Clearing first stops mappings for changed source values from surviving. Add throws if
        ' two source boxes hold the same text.
        Mappings.Clear()

        For Each cont In Controls
            If cont.Name.IndexOf("TextBoxChar") = 0 Then
                ' Substring(11) drops the "TextBoxChar" prefix, so "TextBoxChar12" gives 12 and
                ' finds TextBoxMapChar12. Names starting "TextBoxMapChar" never match at index 0.
                ctlIndex = cont.Name.Substring(11)
                fromVal = cont.Text
                Mappings.Add(fromVal, Controls("TextBoxMapChar" & ctlIndex).Text)
            End If
        Next cont
    End Sub

    Public Sub LoadFields()
        Dim cont As System.Windows.Forms.Control
        Dim ctlIndex As Integer
        Dim fromVal As String

        If Not Mappings Is Nothing Then
            For Each cont In Controls
                If cont.Name.IndexOf("TextBoxChar") = 0 Then
                    ctlIndex = cont.Name.Substring(11)
                    fromVal = cont.Text
                    ' A source value missing from the table gives Nothing, which leaves the
                    ' partner box empty.
                    Controls("TextBoxMapChar" & ctlIndex).Text = Mappings(fromVal)
                End If
            Next cont
        Else
            ' With no table supplied, the boxes stay as designed and SaveFields still has a table
            ' to clear.
            Mappings = New Hashtable()
        End If
    End Sub

    Private Sub MappingForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveFields()
    End Sub

    Private Sub MappingForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadFields()
    End Sub

    Private Sub ButtonAdvClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdvClose.Click
        Me.Close()
    End Sub

    Private Sub TextBoxMapChar_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxMapChar2.KeyDown, TextBoxMapChar5.KeyDown, TextBoxMapChar9.KeyDown, TextBoxMapChar4.KeyDown, TextBoxMapChar3.KeyDown, TextBoxMapChar14.KeyDown, TextBoxMapChar13.KeyDown, TextBoxMapChar12.KeyDown, TextBoxMapChar11.KeyDown, TextBoxMapChar10.KeyDown, TextBoxMapChar1.KeyDown, TextBoxMapChar8.KeyDown, TextBoxMapChar7.KeyDown, TextBoxMapChar6.KeyDown, TextBoxMapChar15.KeyDown
        ' Keeps the text from before this key takes effect, so KeyUp can put it back.
        CurFieldVal = sender.Text()
    End Sub

    Private Sub TextBoxChar12_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxChar12.KeyDown
    End Sub

    Private Sub TextBoxMapChar1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMapChar1.KeyPress
    End Sub

    Private Sub TextBoxMapChar1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        TextBoxMapChar1.KeyUp, TextBoxMapChar2.KeyUp, TextBoxMapChar3.KeyUp, TextBoxMapChar4.KeyUp, TextBoxMapChar5.KeyUp, TextBoxMapChar6.KeyUp, TextBoxMapChar7.KeyUp, TextBoxMapChar8.KeyUp, TextBoxMapChar10.KeyUp, TextBoxMapChar11.KeyUp, TextBoxMapChar12.KeyUp, TextBoxMapChar13.KeyUp, TextBoxMapChar14.KeyUp, TextBoxMapChar15.KeyUp, TextBoxMapChar9.KeyUp

        ' Reverts to the KeyDown text, which undoes only the latest keystroke.
        If HasBadChars(sender.Text()) Then
            sender.Text = CurFieldVal
        End If
    End Sub

End Class
