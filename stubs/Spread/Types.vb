' Stand-in for FarPoint.Win.Spread's cell types, styles, skins, renderers and print settings: values kept as set, nothing drawn specially.
Namespace FarPoint.Win

    Public Enum HorizontalAlignment
        Left
    End Enum

    Public Enum VerticalAlignment
        Top
    End Enum

    Public Enum VisualStyles
        Auto
    End Enum

    Public Enum RenderStyle
        Normal
    End Enum

    Public Enum FocusRectangle
        OuterDotted
    End Enum

    Public Enum CheckBoxPictureIndex
        Checked
        Unchecked
    End Enum

End Namespace

Namespace FarPoint.Win.Spread.CellType

    ''' <summary>A cell type; ToString gives its class name.</summary>
    Public MustInherit Class BaseCellType
        Public Overrides Function ToString() As String
            Return Me.GetType().Name
        End Function
    End Class

    Public Class GeneralCellType
        Inherits BaseCellType
    End Class

    Public Class TextCellType
        Inherits BaseCellType
        Public Property [ReadOnly] As Boolean
    End Class

    Public Class RichTextCellType
        Inherits BaseCellType
        Public Property [ReadOnly] As Boolean
        Public Property MaxLength As Integer
    End Class

    Public Class CheckBoxCellType
        Inherits BaseCellType
        Private ReadOnly pictures As New Dictionary(Of CheckBoxPictureIndex, Image)

        Public Property FocusRectangle As FocusRectangle

        ''' <summary>The picture drawn for a state; Nothing draws the plain box.</summary>
        Public Property Picture(index As CheckBoxPictureIndex) As Image
            Get
                Dim i As Image = Nothing
                pictures.TryGetValue(index, i)
                Return i
            End Get
            Set(v As Image)
                pictures(index) = v
            End Set
        End Property
    End Class

    Public Class ImageCellType
        Inherits BaseCellType
        Public Property Style As RenderStyle
        Public Property TransparencyColor As Color
        Public Property TransparencyTolerance As Integer
    End Class

    Public Class FilterBarCellType
        Inherits BaseCellType
        Public Property FormatString As String
    End Class

    ''' <summary>Header look settings, kept only.</summary>
    Public Class EnhancedRowHeaderRenderer
        Public Property Name As String
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property DarkColor As Color
        Public Property LightColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property HorizontalAlignment As HorizontalAlignment
        Public Property VerticalAlignment As VerticalAlignment
        Public Property PictureZoomEffect As Boolean
        Public Property RightToLeft As RightToLeft
        Public Property TextRotationAngle As Double
        Public Property ZoomFactor As Single
    End Class

    Public Class EnhancedColumnHeaderRenderer
        Inherits EnhancedRowHeaderRenderer
    End Class

    Public Class EnhancedCornerRenderer
        Inherits EnhancedRowHeaderRenderer
    End Class

End Namespace

Namespace FarPoint.Win.Spread

    Public Enum TabStripPolicy
        AsNeeded
        Always
    End Enum

    Public Enum PrintOrientation
        Auto
        Landscape
    End Enum

    Public Enum ResetOption
        All
    End Enum

    ''' <summary>Style settings the designers set; kept only.</summary>
    Public Class StyleInfo
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property NoteIndicatorColor As Color
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property Locked As Boolean
        Public Property Parent As String
        Public Property Renderer As Object
        Public Property CellType As CellType.BaseCellType
        Public Property VisualStyles As VisualStyles
    End Class

    Public Class NamedStyle
        Inherits StyleInfo

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Property Name As String
    End Class

    Public Class EnhancedFocusIndicatorRenderer
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The thickness argument is dropped here, while the library's renderer uses it for the
        ''' thickness of the focus indicator it draws.
        ''' </summary>
        Public Sub New(thickness As Integer)
        End Sub
    End Class

    Public Class EnhancedScrollBarRenderer
    End Class

    Public Class DefaultSelectionRenderer
    End Class

    Public Class EnhancedInterfaceRenderer
        Public Property ScrollBoxBackgroundColor As Color
        Public Property SheetTabLowerActiveColor As Color
        Public Property SheetTabLowerNormalColor As Color
        Public Property SheetTabUpperActiveColor As Color
        Public Property SheetTabUpperNormalColor As Color
        Public Property TabStripBackgroundColor As Color
    End Class

    Public Class StatusBarSkin
        Public Property Name As String
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property ZoomButtonHoverColor As Color
        Public Property ZoomSliderColor As Color
        Public Property ZoomSliderHoverColor As Color
        Public Property ZoomSliderTrackColor As Color
    End Class

    Public Class SpreadSkin
        Public Property Name As String
        Public Property DefaultStyle As NamedStyle
        Public Property ColumnHeaderDefaultStyle As NamedStyle
        Public Property ColumnFooterDefaultStyle As NamedStyle
        Public Property RowHeaderDefaultStyle As NamedStyle
        Public Property CornerDefaultStyle As NamedStyle
        Public Property FilterBarDefaultStyle As NamedStyle
        Public Property FilterBarHeaderDefaultStyle As NamedStyle
        Public Property FocusRenderer As Object
        Public Property SelectionRenderer As Object
        Public Property InterfaceRenderer As Object
        Public Property ScrollBarRenderer As Object
        Public Property StatusBarSkin As StatusBarSkin
    End Class

    Public NotInheritable Class DefaultSpreadSkins
        ''' <summary>
        ''' Only the name is set, and every style and renderer of the skin stays Nothing, whereas
        ''' the library's predefined skin comes with its styles and renderers filled in.
        ''' </summary>
        Public Shared ReadOnly Office2007 As New SpreadSkin With {.Name = "Office2007"}
    End Class

    Public NotInheritable Class DefaultSkins
        ''' <summary>
        ''' As with Office2007 above, this holds a name only and none of the library skin's styles
        ''' or renderers.
        ''' </summary>
        Public Shared ReadOnly [Default] As New SpreadSkin With {.Name = "Default"}
    End Class

    Public Class FpScrollBarButtonCollection
        Public Sub New(buttons As String)
            Me.Buttons = buttons
        End Sub

        Public ReadOnly Property Buttons As String
    End Class

    Public Class ScrollBarInfo
        Public Property Name As String
        Public Property TabIndex As Integer
        Public Property Renderer As Object
        Public Property Buttons As FpScrollBarButtonCollection
    End Class

    Public Class ScaleRule
        ''' <summary>
        ''' Only endFactor is kept; resetOption, startFactor and interval are ignored here, while
        ''' the library's ScaleRule also uses the start factor and the interval to step the scale
        ''' while shrinking a print.
        ''' </summary>
        Public Sub New(resetOption As ResetOption, startFactor As Single, endFactor As Single, interval As Single)
            Me.EndFactor = endFactor
        End Sub

        ''' <summary>The smallest scale the print may shrink to.</summary>
        Public ReadOnly Property EndFactor As Single
    End Class

    Public Class SmartPrintRulesCollection
        Inherits List(Of ScaleRule)
    End Class

    Public Class PrintMargin
        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Top As Integer
        Public Property Bottom As Integer
    End Class

    ''' <summary>How PrintSheet prints: header codes, orientation, margins (hundredths of an inch), shrink to page width.</summary>
    Public Class PrintInfo
        Public Property Header As String = ""
        ''' <summary>The printer's name; empty: the default printer.</summary>
        Public Property Printer As String = ""
        Public Property Orientation As PrintOrientation
        Public Property ShowBorder As Boolean = True
        Public Property ShowShadows As Boolean
        Public Property UseMax As Boolean
        Public Property Margin As New PrintMargin With {.Left = 50, .Right = 50, .Top = 50, .Bottom = 50}
        Public Property SmartPrintRules As SmartPrintRulesCollection
        Public Property SmartPrintPagesWide As Integer = 1
        Public Property SmartPrintPagesTall As Integer = 1
        Public Property UseSmartPrint As Boolean
    End Class

End Namespace
