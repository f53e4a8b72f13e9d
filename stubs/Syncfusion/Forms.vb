' Stands in for Syncfusion's WinForms controls (Syncfusion.Windows.Forms): the form, the button,
' the scroller frame and the style enums the designers set.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Syncfusion.Windows.Forms

    Public Class Office2007Form
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Stored only: the form keeps the standard window frame, unlike Syncfusion's, which draws
        ''' an Office 2007 frame in this scheme.
        ''' </summary>
        Public Property ColorScheme As Office2007Theme
        Public Property UseOffice2007SchemeBackColor As Boolean
    End Class

    Public Class ButtonAdv
        Inherits System.Windows.Forms.Button

        Public Property Appearance As ButtonAppearance
        Public Property BorderStyleAdv As ButtonAdvBorderStyle
        Public Property Office2007ColorScheme As Office2007Theme
        Public Property UseVisualStyle As Boolean
    End Class

    ''' <summary>
    ''' Custom-drawn scroll bars for another control; here the control keeps its own scroll bars.
    ''' </summary>
    Public Class ScrollersFrame
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property AttachedTo As Control
        Public Property SizeGripperVisibility As SizeGripperVisibility
        Public Property VisualStyle As ScrollBarCustomDrawStyles
    End Class

    Public Enum Office2007Theme
        Blue
        Silver
        Black
    End Enum

    Public Enum VisualStyle
        Office2007
        Office2007Outlook
    End Enum

    Public Enum ButtonAppearance
        Office2007
        Office2003
        Metro
        Custom
    End Enum

    Public Enum ButtonAdvBorderStyle
        Office2007
        Etched
        RaisedOuter
        RoundedRectangle
        None
    End Enum

    Public Enum AccelerateScrollingBehavior
        WhileMouseDown
    End Enum

    Public Enum SizeGripperVisibility
        Auto
    End Enum

    Public Enum ScrollBarCustomDrawStyles
        Office2007
    End Enum

End Namespace

Namespace Syncfusion.Windows.Forms.Grid

    Public Enum GridBorderStyle
        Solid
    End Enum

End Namespace
