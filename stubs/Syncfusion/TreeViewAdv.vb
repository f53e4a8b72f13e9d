' Stands in for Syncfusion's WinForms controls (Syncfusion.Windows.Forms.Tools): the tree view, its
' nodes and label editing, on WinForms' TreeView and TreeNode.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Syncfusion.Windows.Forms.Tools

    ''' <summary>
    ''' A TreeView of TreeNodeAdv nodes. Dragging a node raises ItemDrag with an array of the
    ''' dragged nodes; a label edit started by BeginEdit raises NodeEditorValidating and
    ''' NodeEditorValidated once the new text is on the node.
    ''' </summary>
    Public Class TreeViewAdv
        Inherits System.Windows.Forms.TreeView
        Implements ISupportInitialize

        Public Event NodeEditorValidating(ByVal sender As Object, ByVal e As TreeNodeAdvCancelableEditEventArgs)
        Public Event NodeEditorValidated(ByVal sender As Object, ByVal e As TreeNodeAdvEditEventArgs)

        Public Property AccelerateScrolling As AccelerateScrollingBehavior
        Public Property Border3DStyle As Border3DStyle
        Public ReadOnly Property BaseStylePairs As New List(Of StyleNamePair)
        Public ReadOnly Property HelpTextControl As New System.Windows.Forms.Label
        Public ReadOnly Property ToolTipControl As New System.Windows.Forms.Label

        Public Shadows Property SelectedNode As TreeNodeAdv
            Get
                Return TryCast(MyBase.SelectedNode, TreeNodeAdv)
            End Get
            Set(ByVal value As TreeNodeAdv)
                MyBase.SelectedNode = value
            End Set
        End Property

        ''' <summary>
        ''' The images that the nodes' LeftImageIndices point into.
        ''' </summary>
        Public Property LeftImageList As ImageList
            Get
                Return ImageList
            End Get
            Set(ByVal value As ImageList)
                ImageList = value
            End Set
        End Property

        Public Function GetNodeAtPoint(ByVal pt As Point) As TreeNodeAdv
            Return TryCast(GetNodeAt(pt), TreeNodeAdv)
        End Function

        ''' <summary>
        ''' Starts editing the node's label; the edit ends with Enter, Escape or leaving the box.
        ''' </summary>
        Public Sub BeginEdit(ByVal node As TreeNodeAdv)
            LabelEdit = True
            node.BeginEdit()
        End Sub

        Protected Overrides Sub OnAfterLabelEdit(ByVal e As NodeLabelEditEventArgs)
            MyBase.OnAfterLabelEdit(e)
            LabelEdit = False
            Dim node As TreeNodeAdv = TryCast(e.Node, TreeNodeAdv)
            If e.CancelEdit OrElse node Is Nothing Then Return
            ' The label is Nothing when the text was left as it was.
            If e.Label IsNot Nothing Then node.Text = e.Label
            ' The text is in place already, so the base class has nothing left to apply (the
            ' handlers may even have removed the node).
            e.CancelEdit = True
            RaiseEvent NodeEditorValidating(Me, New TreeNodeAdvCancelableEditEventArgs(node, node.Text))
            RaiseEvent NodeEditorValidated(Me, New TreeNodeAdvEditEventArgs(node, node.Text))
        End Sub

        Protected Overrides Sub OnItemDrag(ByVal e As ItemDragEventArgs)
            Dim node As TreeNodeAdv = TryCast(e.Item, TreeNodeAdv)
            If node Is Nothing Then
                MyBase.OnItemDrag(e)
            Else
                MyBase.OnItemDrag(New ItemDragEventArgs(e.Button, New TreeNodeAdv() {node}))
            End If
        End Sub

        Private GettingFocus As Boolean

        ''' <summary>
        ''' WinForms' TreeView selects its top node when it gets the focus with none selected; under
        ''' Mono the handlers of that selection then swallow the click that gave the focus. This
        ''' tree selects no node on getting the focus, so that click selects the node clicked.
        ''' </summary>
        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            GettingFocus = True
            Try
                MyBase.OnGotFocus(e)
            Finally
                GettingFocus = False
            End Try
        End Sub

        Protected Overrides Sub OnBeforeSelect(ByVal e As TreeViewCancelEventArgs)
            e.Cancel = GettingFocus
            MyBase.OnBeforeSelect(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' A TreeNode whose Nodes is an ArrayList (as Syncfusion's is) kept as a view on the node's
    ''' children, and whose Parent is the parent TreeNodeAdv (Nothing for a top-level node).
    ''' </summary>
    Public Class TreeNodeAdv
        Inherits System.Windows.Forms.TreeNode

        Private ReadOnly _Nodes As TreeNodeAdvCollection
        Private _LeftImageIndices As Integer()

        Public Sub New(ByVal text As String)
            MyBase.New(text)
            _Nodes = New TreeNodeAdvCollection(MyBase.Nodes)
        End Sub

        Public Shadows ReadOnly Property Nodes As TreeNodeAdvCollection
            Get
                Return _Nodes
            End Get
        End Property

        Public Shadows ReadOnly Property Parent As TreeNodeAdv
            Get
                Return TryCast(MyBase.Parent, TreeNodeAdv)
            End Get
        End Property

        Public ReadOnly Property Expanded As Boolean
            Get
                Return IsExpanded
            End Get
        End Property

        Public Function PrevSelectableNode() As TreeNodeAdv
            Return TryCast(PrevVisibleNode, TreeNodeAdv)
        End Function

        ''' <summary>
        ''' Indices into the tree's LeftImageList; the first is shown before the text.
        ''' </summary>
        Public Property LeftImageIndices As Integer()
            Get
                Return _LeftImageIndices
            End Get
            Set(ByVal value As Integer())
                _LeftImageIndices = value
                If value IsNot Nothing AndAlso value.Length > 0 Then
                    ImageIndex = value(0)
                    SelectedImageIndex = value(0)
                End If
            End Set
        End Property

        Public Property ClosedImgIndex As Integer
    End Class

    ''' <summary>
    ''' The children of a TreeNodeAdv as an ArrayList: reads and changes go to the node's
    ''' TreeNodeCollection, so the list always matches the tree.
    ''' </summary>
    Public Class TreeNodeAdvCollection
        Inherits ArrayList

        Private ReadOnly _Nodes As TreeNodeCollection

        Friend Sub New(ByVal nodes As TreeNodeCollection)
            _Nodes = nodes
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _Nodes.Count
            End Get
        End Property

        Default Public Overrides Property Item(ByVal index As Integer) As Object
            Get
                Return _Nodes(index)
            End Get
            Set(ByVal value As Object)
                _Nodes.RemoveAt(index)
                _Nodes.Insert(index, CType(value, TreeNode))
            End Set
        End Property

        Public Overrides Function Add(ByVal value As Object) As Integer
            Return _Nodes.Add(CType(value, TreeNode))
        End Function

        Public Overrides Sub Clear()
            _Nodes.Clear()
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _Nodes.GetEnumerator()
        End Function
    End Class

    Public Class TreeNodeAdvEditEventArgs
        Inherits EventArgs

        Public Sub New(ByVal node As TreeNodeAdv, ByVal label As String)
            Me.Node = node
            Me.Label = label
        End Sub

        Public ReadOnly Property Node As TreeNodeAdv
        Public ReadOnly Property Label As String
    End Class

    Public Class TreeNodeAdvCancelableEditEventArgs
        Inherits TreeNodeAdvEditEventArgs

        Public Sub New(ByVal node As TreeNodeAdv, ByVal label As String)
            MyBase.New(node, label)
        End Sub
    End Class

    Public Class TreeNodeAdvStyleInfo
        Public Property EnsureDefaultOptionedChild As Boolean
    End Class

    Public Class StyleNamePair
        Public Sub New(ByVal name As String, ByVal style As TreeNodeAdvStyleInfo)
        End Sub
    End Class

End Namespace
