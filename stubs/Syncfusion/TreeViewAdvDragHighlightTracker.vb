' Stands in for Syncfusion's WinForms controls (Syncfusion.Windows.Forms.Tools): the helper that
' tracks where a node dragged over a TreeViewAdv would be dropped.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Syncfusion.Windows.Forms.Tools

    ''' <summary>
    ''' Works out, for the node under the cursor, whether a drop goes above it, onto it or below it,
    ''' lets the owner restrict that through QueryAllowedPositionsForNode, and draws the insert line
    ''' for a drop above or below. HighlightNode and DropPosition then describe the drop.
    ''' </summary>
    Public Class TreeViewAdvDragHighlightTracker
        Private ReadOnly _Tree As TreeViewAdv
        Private _HighlightNode As TreeNodeAdv
        Private _DropPosition As TreeViewDropPositions = TreeViewDropPositions.None
        Private _InsertLine As Rectangle = Rectangle.Empty

        Public Event QueryAllowedPositionsForNode(ByVal sender As Object, ByVal e As QueryAllowedPositionsEventArgs)
        Public Event QueryDragInsertInfo(ByVal sender As Object, ByVal e As QueryDragInsertInfoEventArgs)

        Public Sub New(ByVal tree As TreeViewAdv)
            _Tree = tree
        End Sub

        ''' <summary>
        ''' Height in pixels of the band at the bottom of a node that means a drop below it.
        ''' </summary>
        Public Property EdgeSensitivityAtBottom As Integer = 4

        Public ReadOnly Property HighlightNode As TreeNodeAdv
            Get
                Return _HighlightNode
            End Get
        End Property

        Public ReadOnly Property DropPosition As TreeViewDropPositions
            Get
                Return _DropPosition
            End Get
        End Property

        ''' <summary>
        ''' Sets the node under the cursor (Nothing for none) and the cursor's point in the tree's
        ''' client coordinates. The top quarter of the node means above it, the bottom
        ''' EdgeSensitivityAtBottom pixels below it, the rest onto it. A position the owner does not
        ''' allow leaves DropPosition at None, which is a drop onto the node; allowing no position
        ''' at all leaves no highlight node.
        ''' </summary>
        Public Sub SetHighlightNode(ByVal node As TreeNodeAdv, ByVal pt As Point)
            _HighlightNode = Nothing
            _DropPosition = TreeViewDropPositions.None
            If node IsNot Nothing Then
                Dim bounds As Rectangle = node.Bounds
                Dim position As TreeViewDropPositions = TreeViewDropPositions.OnNode
                If pt.Y < bounds.Top + bounds.Height \ 4 Then
                    position = TreeViewDropPositions.AboveNode
                ElseIf pt.Y >= bounds.Bottom - EdgeSensitivityAtBottom Then
                    position = TreeViewDropPositions.BelowNode
                End If
                Dim args As New QueryAllowedPositionsEventArgs(node, position)
                RaiseEvent QueryAllowedPositionsForNode(Me, args)
                If args.AllowedPositions <> TreeViewDropPositions.None Then
                    _HighlightNode = node
                    If (args.AllowedPositions And position) <> 0 Then _DropPosition = position
                End If
            End If
            DrawInsertLine()
        End Sub

        Public Sub ClearHighlightNode()
            _HighlightNode = Nothing
            _DropPosition = TreeViewDropPositions.None
            DrawInsertLine()
        End Sub

        ''' <summary>
        ''' Draws the line above or below the highlight node, in the colour QueryDragInsertInfo
        ''' gives, and wipes the previous one.
        ''' </summary>
        Private Sub DrawInsertLine()
            Dim line As Rectangle = Rectangle.Empty
            Dim args As QueryDragInsertInfoEventArgs = Nothing
            If _DropPosition = TreeViewDropPositions.AboveNode OrElse _DropPosition = TreeViewDropPositions.BelowNode Then
                Dim bounds As Rectangle = _HighlightNode.Bounds
                Dim y As Integer = If(_DropPosition = TreeViewDropPositions.AboveNode, bounds.Top, bounds.Bottom)
                line = New Rectangle(bounds.Left, y - 1, _Tree.ClientSize.Width - bounds.Left, 2)
                args = New QueryDragInsertInfoEventArgs()
                RaiseEvent QueryDragInsertInfo(Me, args)
            End If
            If line = _InsertLine Then Return
            If Not _InsertLine.IsEmpty Then
                _Tree.Invalidate(_InsertLine)
                _Tree.Update()
            End If
            _InsertLine = line
            If Not line.IsEmpty Then
                Using g As Graphics = _Tree.CreateGraphics()
                    Using brush As New SolidBrush(args.DragInsertColor)
                        g.FillRectangle(brush, line)
                    End Using
                End Using
            End If
        End Sub
    End Class

    Public Class QueryAllowedPositionsEventArgs
        Inherits EventArgs

        Public Sub New(ByVal highlightNode As TreeNodeAdv, ByVal newDropPosition As TreeViewDropPositions)
            Me.HighlightNode = highlightNode
            Me.NewDropPosition = newDropPosition
        End Sub

        Public ReadOnly Property HighlightNode As TreeNodeAdv
        ''' <summary>
        ''' The position that the cursor's point gives.
        ''' </summary>
        Public ReadOnly Property NewDropPosition As TreeViewDropPositions
        Public Property AllowedPositions As TreeViewDropPositions = TreeViewDropPositions.AboveNode Or TreeViewDropPositions.OnNode Or TreeViewDropPositions.BelowNode
        Public Property ShowSelectionHighlight As Boolean = True
    End Class

    Public Class QueryDragInsertInfoEventArgs
        Inherits EventArgs

        Public Property DragInsertColor As Color = Color.Black
    End Class

    <Flags()>
    Public Enum TreeViewDropPositions
        None = 0
        AboveNode = 1
        OnNode = 2
        BelowNode = 4
    End Enum

End Namespace
