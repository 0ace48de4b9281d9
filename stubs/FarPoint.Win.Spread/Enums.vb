' Stand-in for the commercial FarPoint Spread grid, written for this project, holding only
' what the program uses.
' The enumerations the program and its form designer file name.

Namespace FarPoint.Win
    ''' <summary>Whether a part of the grid follows the system's visual style. The stand-in draws
    ''' every part the same way whatever this says.</summary>
    Public Enum VisualStyles
        Auto
        [On]
        Off
    End Enum
End Namespace

Namespace FarPoint.Win.Spread
    ''' <summary>Horizontal placement of a cell's text. General puts text on the left.</summary>
    Public Enum CellHorizontalAlignment
        General
        Left
        Center
        Right
    End Enum

    ''' <summary>Vertical placement of a cell's text. General centres it.</summary>
    Public Enum CellVerticalAlignment
        General
        Top
        Center
        Bottom
    End Enum

    ''' <summary>What SheetView.GetLastNonEmptyRow looks for. Only cell values (Data) are used.</summary>
    Public Enum NonEmptyItemFlag
        Data = 1
    End Enum
End Namespace

Namespace FarPoint.Win.Spread.Model
    ''' <summary>How column headers are named when no label is given: A1 gives letters, R1C1
    ''' gives numbers.</summary>
    Public Enum ReferenceStyle
        A1
        R1C1
    End Enum
End Namespace
