' Stand-in for the commercial FarPoint Spread grid, written for this project, holding only
' what the program uses.
' The kinds of cell a column can hold. FpSpread draws a CheckBoxCellType column as tick boxes
' and every other column as text.

Namespace FarPoint.Win.Spread.CellType
    ''' <summary>Common base of the cell kinds, so Column.CellType can hold either.</summary>
    Public MustInherit Class CellTypeBase
    End Class

    ''' <summary>A column of plain text. ReadOnly is kept but the stand-in never edits text.</summary>
    Public Class TextCellType
        Inherits CellTypeBase

        Public Property [ReadOnly] As Boolean
    End Class

    ''' <summary>A column of tick boxes. A cell's Value is its ticked state, a Boolean
    ''' (Nothing counts as not ticked); a mouse click on an unlocked cell flips it.</summary>
    Public Class CheckBoxCellType
        Inherits CellTypeBase
    End Class
End Namespace
