' Stand-in for DevComponents DotNetBar's enums and style objects: the members the project sets.
' They hold their values only; the colours of the real library's schemes are not drawn.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar
    Public Enum eButtonStyle
        [Default]
        ImageAndText
    End Enum

    Public Enum eButtonColor
        [Default]
        Blue
    End Enum

    Public Enum eDotNetBarStyle
        Office2000
    End Enum

    Public Enum eColorSchemePart
        None
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
        ItemText
        BarBackground
        BarBackground2
    End Enum

    Public Enum eBorderType
        None
        SingleLine
    End Enum

    <Flags()> Public Enum eBorderSide
        None = 0
        Left = 1
        Right = 2
        Top = 4
        Bottom = 8
    End Enum

    Public Enum eCornerType
        Square
    End Enum

    Public Enum eTabLayoutType
        FixedWithNavigationBox
    End Enum

    ''' <summary>A colour given either directly or as a part of the colour scheme.</summary>
    Public Class ColorEx
        Public Property Color As Color = Color.Empty
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    ''' <summary>The Style of a panel: colours, border, gradient, text alignment.</summary>
    Public Class ItemStyle
        Public ReadOnly Property BackColor1 As New ColorEx
        Public ReadOnly Property BackColor2 As New ColorEx
        Public ReadOnly Property BorderColor As New ColorEx
        Public ReadOnly Property ForeColor As New ColorEx
        Public Property Border As eBorderType
        Public Property BorderSide As eBorderSide
        Public Property GradientAngle As Integer
        Public Property MarginLeft As Integer
        Public Property Alignment As StringAlignment
    End Class

    ''' <summary>The BackgroundStyle of a control: its style class name and corners.</summary>
    Public Class ElementStyle
        Public Property [Class] As String = ""
        Public Property CornerType As eCornerType
    End Class

    ''' <summary>A Panel with a Style; the style's first back colour, when given, paints it.</summary>
    Public Class PanelEx
        Inherits Panel
        Public Property ColorSchemeStyle As eDotNetBarStyle
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Style As New ItemStyle

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            If Not Style.BackColor1.Color.IsEmpty Then BackColor = Style.BackColor1.Color
            MyBase.OnPaintBackground(e)
        End Sub
    End Class
End Namespace
