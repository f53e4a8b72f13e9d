' Stands in for Syncfusion's WinForms controls (Syncfusion.Windows.Forms.Tools): labels, check
' and radio buttons, text boxes, combo box, date picker and up-down box, each a real WinForms
' control with the Syncfusion style properties kept as plain properties.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms

Namespace Syncfusion.Windows.Forms.Tools

    Public Class AutoLabel
        Inherits System.Windows.Forms.Label

        Public Property DX As Integer
        Public Property DY As Integer
    End Class

    Public Class CheckBoxAdv
        Inherits System.Windows.Forms.CheckBox
        Implements ISupportInitialize

        ''' <summary>
        ''' Set through CheckState, so that setting Checked also raises CheckStateChanged (Mono's
        ''' CheckBox raises only CheckedChanged then).
        ''' </summary>
        Public Shadows Property Checked As Boolean
            Get
                Return MyBase.Checked
            End Get
            Set(ByVal value As Boolean)
                CheckState = If(value, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
            End Set
        End Property

        ''' <summary>
        ''' These style values are only stored, so the box draws as a plain CheckBox, unlike
        ''' Syncfusion's, which paints its Office look from them.
        ''' </summary>
        Public Property Style As CheckBoxAdvStyle
        Public Property ThemesEnabled As Boolean
        Public Property Office2007ColorScheme As Office2007Theme
        Public Property Border3DStyle As Border3DStyle
        Public Property BorderColor As Color
        Public Property HotBorderColor As Color
        Public Property GradientStart As Color
        Public Property GradientEnd As Color
        Public Property ShadowColor As Color
        Public Property ShadowOffset As Point
        Public Property ImageCheckBoxSize As Size

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadioButtonAdv
        Inherits System.Windows.Forms.RadioButton
        Implements ISupportInitialize

        ''' <summary>
        ''' Raised whenever Checked changes, like RadioButton.CheckedChanged.
        ''' </summary>
        Public Event CheckChanged As EventHandler

        Public Property ThemesEnabled As Boolean
        Public Property Office2007ColorScheme As Office2007Theme
        Public Property BorderColor As Color
        Public Property HotBorderColor As Color
        Public Property GradientStart As Color
        Public Property GradientEnd As Color
        Public Property ShadowColor As Color
        Public Property ShadowOffset As Point
        Public Property ImageCheckBoxSize As Size

        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            MyBase.OnCheckedChanged(e)
            RaiseEvent CheckChanged(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class TextBoxExt
        Inherits System.Windows.Forms.TextBox

        Public Property Border3DStyle As Border3DStyle
        Public Property OverflowIndicatorToolTipText As String
    End Class

    ''' <summary>
    ''' Any text can be typed here, unlike Syncfusion's NumericTextBox, which accepts only numbers.
    ''' </summary>
    Public Class NumericTextBox
        Inherits System.Windows.Forms.TextBox

        Public Property ThemesEnabled As Boolean
        Public Property Border3DStyle As Border3DStyle
    End Class

    ''' <summary>
    ''' A plain TextBox: the text is neither parsed nor shown as currency, unlike Syncfusion's
    ''' CurrencyEdit.
    ''' </summary>
    Public Class CurrencyEdit
        Inherits System.Windows.Forms.TextBox

        Public Property Border3DStyle As Border3DStyle
    End Class

    Public Class ComboBoxAdv
        Inherits System.Windows.Forms.ComboBox
        Implements ISupportInitialize

        ''' <summary>
        ''' Style and theme values here are only stored, so the list draws as a plain ComboBox,
        ''' unlike Syncfusion's, which paints itself from them.
        ''' </summary>
        Public Property Style As VisualStyle
        Public Property Office2007ColorTheme As Office2007Theme
        Public Property Border3DStyle As Border3DStyle
        Public Property IgnoreThemeBackground As Boolean
        Public Property SuppressDropDownEvent As Boolean
        Public ReadOnly Property ItemsImageIndexes As New List(Of ImageIndexItem)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' An image index for one item of the list; the stand-in draws no images.
        ''' </summary>
        Public Class ImageIndexItem
            Public Sub New(ByVal owner As ComboBoxAdv, ByVal text As String)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' A DateTimePicker that, like Syncfusion's, accepts dates before 1753 (the designers' MinValue
    ''' and the Nothing the code assigns): such a value is kept and read back as it was given, and
    ''' the picker shows its earliest date meanwhile.
    ''' </summary>
    Public Class DateTimePickerAdv
        Inherits System.Windows.Forms.DateTimePicker
        Implements ISupportInitialize

        Private _Value As Date

        Public Sub New()
            _Value = MyBase.Value
        End Sub

        Public Shadows Property Value As Date
            Get
                Return _Value
            End Get
            Set(ByVal value As Date)
                If value < MinDate Then
                    MyBase.Value = MinDate
                ElseIf value > MaxDate Then
                    MyBase.Value = MaxDate
                Else
                    MyBase.Value = value
                End If
                _Value = value
            End Set
        End Property

        Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
            _Value = MyBase.Value
            MyBase.OnValueChanged(eventargs)
        End Sub

        ''' <summary>
        ''' MinValue is only stored and puts no bound on Value, unlike Syncfusion's, where it sets
        ''' the earliest date allowed.
        ''' </summary>
        Public Property MinValue As Date
        Public Property ShowUpDownOnFocus As Boolean
        Public Property ShowDropButton As Boolean
        Public Property BorderStyle As BorderStyle
        Public Property Border3DStyle As Border3DStyle
        Public Property BorderColor As Color
        Public Property Style As VisualStyle
        Public Property Office2007Theme As Office2007Theme
        Public Property ThemesEnabled As Boolean
        Public Property DropDownImage As Image
        Public ReadOnly Property Calendar As New MonthCalendarAdv

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' The drop-down calendar of a DateTimePickerAdv, set up by the designers and never shown (the
    ''' picker drops down its own calendar).
    ''' </summary>
    Public Class MonthCalendarAdv
        Inherits System.Windows.Forms.UserControl
        Implements ISupportInitialize

        Public Property AllowMultipleSelection As Boolean
        Public Property Culture As CultureInfo
        Public Property DaysFont As Font
        Public Property HeaderFont As Font
        Public Property WeekFont As Font
        Public Property HeaderStartColor As Color
        Public Property HeaderEndColor As Color
        Public Property HeadForeColor As Color
        Public Property HeadGradient As Boolean
        Public Property HeaderHeight As Integer
        Public Property GridLines As Syncfusion.Windows.Forms.Grid.GridBorderStyle
        Public Property Office2007Theme As Office2007Theme
        Public Property ScrollButtonSize As Size
        Public Property SelectedDates As Date()
        Public Property SizeToFit As Boolean
        Public Property Style As VisualStyle
        Public Property WeekInterior As Syncfusion.Drawing.BrushInfo
        Public ReadOnly Property NoneButton As New ButtonAdv
        Public ReadOnly Property TodayButton As New ButtonAdv

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class NumericUpDownExt
        Inherits System.Windows.Forms.NumericUpDown

        Public Property ColorScheme As Office2007Theme
        Public Property ThemesEnabled As Boolean
        Public Property Border3DStyle As Border3DStyle
    End Class

    Public Enum CheckBoxAdvStyle
        Office2007
    End Enum

End Namespace
