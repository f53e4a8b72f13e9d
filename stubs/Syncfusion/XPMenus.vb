' Stands in for Syncfusion's WinForms controls (Syncfusion.Windows.Forms.Tools.XPMenus): the main
' menu bar, built as a real MenuStrip on the form.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Namespace Syncfusion.Windows.Forms.Tools.XPMenus

    ''' <summary>
    ''' Turns its bars into a MenuStrip on its form when initialised (EndInit): each bar item
    ''' becomes a top-level menu.
    ''' </summary>
    Public Class MainFrameBarManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(ByVal form As System.Windows.Forms.Form)
            Me.Form = form
        End Sub

        Public Property Form As System.Windows.Forms.Form
        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property Categories As New List(Of String)
        ''' <summary>
        ''' Every item of the menus, as a flat list.
        ''' </summary>
        Public ReadOnly Property Items As New BarItems(Nothing)
        Public Property Font As Font
        Public Property BarPositionInfo As MemoryStream
        Public Property CurrentBaseFormType As String
        Public Property Office2007Theme As Office2007Theme
        Public Property ResetCustomization As Boolean
        Public Property Style As VisualStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Dim strip As New MenuStrip()
            For Each b As Bar In Bars
                For Each item As BarItem In b.Items
                    strip.Items.Add(item.MenuItem)
                Next
            Next
            Form.Controls.Add(strip)
            Form.MainMenuStrip = strip
        End Sub
    End Class

    Public Class Bar
        Public Sub New(ByVal manager As MainFrameBarManager, ByVal barName As String)
            Me.Manager = manager
            Me.BarName = barName
        End Sub

        Public Property Manager As MainFrameBarManager
        Public Property BarName As String
        Public Property BarStyle As BarStyle
        Public Property Caption As String
        Public ReadOnly Property Items As New BarItems(Nothing)
    End Class

    ''' <summary>
    ''' A menu command. It is shown by a ToolStripMenuItem, whose clicks it raises as its own Click
    ''' with itself as sender.
    ''' </summary>
    Public Class BarItem
        Inherits Component

        Friend ReadOnly MenuItem As New ToolStripMenuItem()
        Private _Visible As Boolean = True

        Public Event Click As EventHandler

        Public Sub New()
            AddHandler MenuItem.Click, AddressOf MenuItem_Click
        End Sub

        Public Sub New(ByVal text As String)
            Me.New()
            Me.Text = text
        End Sub

        Public Property Text As String
            Get
                Return MenuItem.Text
            End Get
            Set(ByVal value As String)
                MenuItem.Text = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _Visible
            End Get
            Set(ByVal value As Boolean)
                _Visible = value
                MenuItem.Visible = value
            End Set
        End Property

        Public Property Tag As Object
        Public Property ID As String
        Public Property CategoryIndex As Integer
        Public Property CustomTextFont As Font

        Private Sub MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub
    End Class

    ''' <summary>
    ''' A menu that drops down its Items; the drop-down follows changes to Items at run time.
    ''' </summary>
    Public Class ParentBarItem
        Inherits BarItem

        Public Sub New()
            Items = New BarItems(Me)
        End Sub

        Public ReadOnly Property Items As BarItems
        Public Property Style As VisualStyle

        Friend Sub RebuildDropDown()
            MenuItem.DropDownItems.Clear()
            For Each item As BarItem In Items
                MenuItem.DropDownItems.Add(item.MenuItem)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A list of bar items; for a ParentBarItem, each change rebuilds its drop-down.
    ''' </summary>
    Public Class BarItems
        Inherits Collection(Of BarItem)

        Private ReadOnly _Owner As ParentBarItem

        Friend Sub New(ByVal owner As ParentBarItem)
            _Owner = owner
        End Sub

        Public Sub AddRange(ByVal items As BarItem())
            For Each item As BarItem In items
                Add(item)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As BarItem)
            MyBase.InsertItem(index, item)
            Changed()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As BarItem)
            MyBase.SetItem(index, item)
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed()
        End Sub

        Private Sub Changed()
            If _Owner IsNot Nothing Then _Owner.RebuildDropDown()
        End Sub
    End Class

    Public Enum BarStyle
        None = 0
    End Enum

End Namespace
