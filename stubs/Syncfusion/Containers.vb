' Stands in for Syncfusion's WinForms controls (Syncfusion.Windows.Forms.Tools): panels, split
' container, tool strips, image list and progress bar, each on the nearest WinForms type with the
' Syncfusion style properties kept as plain properties.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports Syncfusion.Drawing

Namespace Syncfusion.Windows.Forms.Tools

    Public Class GradientPanel
        Inherits System.Windows.Forms.Panel
        Implements ISupportInitialize

        ''' <summary>
        ''' Border3DStyle and BorderColor are only stored here, so the panel draws no border from
        ''' them, unlike Syncfusion's GradientPanel, which paints its border with them.
        ''' </summary>
        Public Property Border3DStyle As Border3DStyle
        Public Property BorderColor As Color

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' A SplitContainer. Syncfusion's Orientation names the way the panels are stacked
    ''' (Vertical: one above the other), the opposite of SplitContainer's, and its panels carry
    ''' style properties, so both are given here over the base ones.
    ''' </summary>
    Public Class SplitContainerAdv
        Inherits System.Windows.Forms.SplitContainer

        Private ReadOnly _Panel1 As SplitPanelAdv
        Private ReadOnly _Panel2 As SplitPanelAdv

        Public Sub New()
            _Panel1 = New SplitPanelAdv(MyBase.Panel1)
            _Panel2 = New SplitPanelAdv(MyBase.Panel2)
        End Sub

        Public Shadows ReadOnly Property Panel1 As SplitPanelAdv
            Get
                Return _Panel1
            End Get
        End Property

        Public Shadows ReadOnly Property Panel2 As SplitPanelAdv
            Get
                Return _Panel2
            End Get
        End Property

        Public Shadows Property Orientation As System.Windows.Forms.Orientation
            Get
                Return If(MyBase.Orientation = System.Windows.Forms.Orientation.Vertical, System.Windows.Forms.Orientation.Horizontal, System.Windows.Forms.Orientation.Vertical)
            End Get
            Set(ByVal value As System.Windows.Forms.Orientation)
                MyBase.Orientation = If(value = System.Windows.Forms.Orientation.Vertical, System.Windows.Forms.Orientation.Horizontal, System.Windows.Forms.Orientation.Vertical)
            End Set
        End Property

        ''' <summary>
        ''' These style values are only stored, so the container paints as a plain SplitContainer,
        ''' unlike Syncfusion's, which draws its background and splitter from them.
        ''' </summary>
        Public Property BackgroundColor As BrushInfo
        Public Property HotBackgroundColor As BrushInfo
        Public Property HotExpandLine As Color
        Public Property Style As Enums.Style
        Public Property ThemesEnabled As Boolean
    End Class

    ''' <summary>
    ''' One panel of a SplitContainerAdv: the members the designers use, passed on to the
    ''' SplitContainer's own panel.
    ''' </summary>
    Public Class SplitPanelAdv
        Private ReadOnly _Panel As SplitterPanel

        Friend Sub New(ByVal panel As SplitterPanel)
            _Panel = panel
        End Sub

        Public Property BackgroundColor As BrushInfo
        Public Property ThemesEnabled As Boolean

        Public ReadOnly Property Controls As Control.ControlCollection
            Get
                Return _Panel.Controls
            End Get
        End Property

        Public Sub SuspendLayout()
            _Panel.SuspendLayout()
        End Sub

        Public Sub ResumeLayout(ByVal performLayout As Boolean)
            _Panel.ResumeLayout(performLayout)
        End Sub

        Public Sub PerformLayout()
            _Panel.PerformLayout()
        End Sub
    End Class

    Public Class ToolStripEx
        Inherits System.Windows.Forms.ToolStrip

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property Image As Image
        Public Property LauncherStyle As LauncherStyle
        Public Property Office12Mode As Boolean
        Public Property OfficeColorScheme As ColorScheme

        Public Enum ColorScheme
            Silver
        End Enum
    End Class

    Public Class ContextMenuStripEx
        Inherits System.Windows.Forms.ContextMenuStrip
    End Class

    ''' <summary>
    ''' A list of images that hands them on as a WinForms ImageList (which cannot be inherited).
    ''' </summary>
    Public Class ImageListAdv
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property Images As New List(Of Image)
        Public Property UseImageSize As Boolean

        ''' <summary>
        ''' UseImageSize is never read, so the ImageList keeps WinForms' default 16 by 16 size and
        ''' larger images come back scaled down.
        ''' </summary>
        Public Function ToImageList() As ImageList
            Dim list As New ImageList()
            list.ColorDepth = ColorDepth.Depth32Bit
            For Each img As Image In Images
                list.Images.Add(img)
            Next
            Return list
        End Function
    End Class

    Public Class ProgressBarAdv
        Inherits System.Windows.Forms.ProgressBar
        Implements ISupportInitialize

        ''' <summary>
        ''' None of these style values reach the drawing, so the bar looks like a plain WinForms
        ''' ProgressBar, unlike Syncfusion's, which draws tubes, gradients or segments from them.
        ''' </summary>
        Public Property ProgressStyle As ProgressBarStyles
        Public Property BackgroundStyle As ProgressBarBackgroundStyles
        Public Property BackGradientStartColor As Color
        Public Property BackGradientEndColor As Color
        Public Property BackTubeStartColor As Color
        Public Property BackTubeEndColor As Color
        Public Property GradientStartColor As Color
        Public Property GradientEndColor As Color
        Public Property TubeStartColor As Color
        Public Property TubeEndColor As Color
        Public Property FontColor As Color
        Public Property BorderColor As Color
        Public Property BackMultipleColors As Color()
        Public Property MultipleColors As Color()
        Public Property BackSegments As Boolean
        Public Property CustomWaitingRender As Boolean
        Public Property ThemesEnabled As Boolean
        Public Property SegmentWidth As Integer
        Public Property WaitingGradientWidth As Integer
        Public Property Border3DStyle As Border3DStyle
        Public Property ForegroundImage As Image

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Enum LauncherStyle
        VS2005
    End Enum

    Public Enum ProgressBarStyles
        Tube
        Tube3D
    End Enum

    Public Enum ProgressBarBackgroundStyles
        VerticalGradient
        Solid
    End Enum

End Namespace

Namespace Syncfusion.Windows.Forms.Tools.Enums

    Public Enum Style
        Office2003
    End Enum

End Namespace
