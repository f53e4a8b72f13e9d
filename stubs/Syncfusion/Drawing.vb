' Stands in for Syncfusion's WinForms controls (Syncfusion.Drawing): the gradient brush the
' designers hand to panels and calendars.
Imports System.Drawing

Namespace Syncfusion.Drawing

    Public Class BrushInfo
        Public Sub New(ByVal style As GradientStyle, ByVal foreColor As Color, ByVal backColor As Color)
        End Sub
    End Class

    Public Enum GradientStyle
        ForwardDiagonal
        BackwardDiagonal
        Vertical
    End Enum

End Namespace
