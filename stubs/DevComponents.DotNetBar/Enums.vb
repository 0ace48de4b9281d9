' Stand-in for the commercial DevComponents DotNetBar library, written for this project,
' holding only what the program uses.
' The enumerations the form designer file assigns; only the members it names are here.

Namespace DevComponents.DotNetBar

    ''' <summary>Overall look requested for a control (stored only).</summary>
    Public Enum eDotNetBarStyle
        Office2007
        Metro
    End Enum

    ''' <summary>Named part of the colour scheme a colour is taken from.</summary>
    Public Enum eColorSchemePart
        None
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
    End Enum

    ''' <summary>Border drawn around a PanelEx.</summary>
    Public Enum eBorderType
        None
        SingleLine
    End Enum

    ''' <summary>Corner shape of a styled box.</summary>
    Public Enum eCornerType
        Square
        Rounded
    End Enum

    ''' <summary>Colour set of a ButtonX (stored only).</summary>
    Public Enum eButtonColor
        OrangeWithBackground
    End Enum

    ''' <summary>Line style of one side of a styled box.</summary>
    Public Enum eStyleBorderType
        None
        Solid
    End Enum

    ''' <summary>Text placement inside a styled box, along one axis.</summary>
    Public Enum eStyleTextAlignment
        Near
        Center
    End Enum

End Namespace
