' Stand-in for the commercial DevComponents DotNetBar library, written for this project,
' holding only what the program uses.
' Look-and-feel settings objects. The designer file only assigns to them; the values are kept
' so the controls can consult them, but most have no visible effect in this stand-in.

Namespace DevComponents.DotNetBar

    ''' <summary>
    ''' Box style of a control: GroupPanel.Style / StyleMouseOver / StyleMouseDown and the
    ''' BackgroundStyle of LabelX, CheckBoxX and ProgressBarX.
    ''' </summary>
    Public Class ElementStyle
        Public Property CornerType As eCornerType = eCornerType.Square
        Public Property CornerDiameter As Integer
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property BackColorGradientAngle As Integer
        Public Property BorderColorSchemePart As eColorSchemePart
        Public Property BorderTop As eStyleBorderType
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderTopWidth As Integer
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
        Public Property TextAlignment As eStyleTextAlignment = eStyleTextAlignment.Near
        Public Property TextLineAlignment As eStyleTextAlignment = eStyleTextAlignment.Center
        Public Property TextColorSchemePart As eColorSchemePart
    End Class

    ''' <summary>A colour given by a part of the colour scheme (PanelEx.Style.BackColor1 etc.).</summary>
    Public Class SchemeColor
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    ''' <summary>Style of a PanelEx.</summary>
    Public Class PanelStyle
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public ReadOnly Property BackColor1 As New SchemeColor()
        Public ReadOnly Property BackColor2 As New SchemeColor()
        Public ReadOnly Property BorderColor As New SchemeColor()
        Public ReadOnly Property ForeColor As New SchemeColor()
        Public Property Border As eBorderType = eBorderType.None
        Public Property GradientAngle As Integer
    End Class

    ''' <summary>Rounded-rectangle outline for a ButtonX (stored only).</summary>
    Public Class RoundRectangleShapeDescriptor
        Public Sub New(cornerSize As Integer)
            Me.CornerSize = cornerSize
        End Sub

        Public Property CornerSize As Integer
    End Class

End Namespace
