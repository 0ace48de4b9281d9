' Stand-in for the commercial FarPoint Spread grid, written for this project, holding only
' what the program uses.
' One sheet of the grid: its rows, columns, cells, header areas and the active cell.

Namespace FarPoint.Win.Spread
    ''' <summary>A sheet of rows and columns. Cells(r, c) exists for 0 &lt;= r &lt; RowCount and
    ''' 0 &lt;= c &lt; ColumnCount and throws ArgumentOutOfRangeException outside. Lowering
    ''' RowCount or ColumnCount drops what was past the new end; raising it adds empty, visible
    ''' rows or columns.</summary>
    Public Class SheetView
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly rowList As New List(Of Row)
        Private ReadOnly columnList As New List(Of Column)
        Private initDepth As Integer
        Private activeRow As Integer
        Private activeColumn As Integer

        ''' <summary>The FpSpread showing this sheet, set when the sheet is added to one.</summary>
        Friend Owner As FpSpread

        Public Sub New()
            Cells = New CellCollection(AddressOf FindCell)
            Reset()
        End Sub

        Public ReadOnly Property Cells As CellCollection
        Public ReadOnly Property Rows As RowCollection
        Public ReadOnly Property Columns As ColumnCollection
        Public ReadOnly Property ColumnHeader As SheetHeader
        Public ReadOnly Property RowHeader As SheetHeader
        Public ReadOnly Property ColumnFooter As SheetHeader
        Public ReadOnly Property FilterBar As SheetHeader
        Public ReadOnly Property DefaultStyle As CellStyle
        Public ReadOnly Property SheetCornerStyle As CellStyle
        Public ReadOnly Property ColumnFooterSheetCornerStyle As CellStyle
        Public ReadOnly Property FilterBarHeaderStyle As CellStyle

        Public Property SheetName As String
        Public Property ReferenceStyle As Model.ReferenceStyle
        Public Property ActiveSkin As SpreadSkin

        ''' <summary>When True, cells whose cell, column or DefaultStyle is Locked do not take
        ''' clicks that would change them (tick boxes stay as they are).</summary>
        Public Property Protect As Boolean

        ''' <summary>Puts the sheet back to no rows, no columns, a row header of one column and
        ''' empty header cells and styles. The sheet stays with its FpSpread.</summary>
        Public Sub Reset()
            rowList.Clear()
            columnList.Clear()
            _Rows = New RowCollection(Me, rowList)
            _Columns = New ColumnCollection(Me, columnList)
            _ColumnHeader = New SheetHeader(Me)
            _RowHeader = New SheetHeader(Me)
            _ColumnFooter = New SheetHeader(Me)
            _FilterBar = New SheetHeader(Me)
            _DefaultStyle = New CellStyle()
            _SheetCornerStyle = New CellStyle()
            _ColumnFooterSheetCornerStyle = New CellStyle()
            _FilterBarHeaderStyle = New CellStyle()
            SheetName = "Sheet1"
            ReferenceStyle = Model.ReferenceStyle.A1
            ActiveSkin = DefaultSkins.Default
            Protect = True
            activeRow = 0
            activeColumn = 0
            NotifyChanged()
        End Sub

        Public Property RowCount As Integer
            Get
                Return rowList.Count
            End Get
            Set(value As Integer)
                If value < 0 Then Throw New ArgumentOutOfRangeException(NameOf(value), value, "RowCount cannot be negative.")
                If value < rowList.Count Then rowList.RemoveRange(value, rowList.Count - value)
                While rowList.Count < value
                    rowList.Add(New Row(Me))
                End While
                If activeRow >= value Then activeRow = Math.Max(0, value - 1)
                NotifyChanged()
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return columnList.Count
            End Get
            Set(value As Integer)
                If value < 0 Then Throw New ArgumentOutOfRangeException(NameOf(value), value, "ColumnCount cannot be negative.")
                If value < columnList.Count Then
                    columnList.RemoveRange(value, columnList.Count - value)
                    For Each r As Row In rowList
                        Dim gone As New List(Of Integer)
                        For Each c As Integer In r.CellMap.Keys
                            If c >= value Then gone.Add(c)
                        Next
                        For Each c As Integer In gone
                            r.CellMap.Remove(c)
                        Next
                    Next
                End If
                While columnList.Count < value
                    columnList.Add(New Column(Me))
                End While
                If activeColumn >= value Then activeColumn = Math.Max(0, value - 1)
                NotifyChanged()
            End Set
        End Property

        ''' <summary>Row of the active cell, which FpSpread highlights.</summary>
        Public ReadOnly Property ActiveRowIndex As Integer
            Get
                Return activeRow
            End Get
        End Property

        Public ReadOnly Property ActiveColumnIndex As Integer
            Get
                Return activeColumn
            End Get
        End Property

        ''' <summary>Makes (row, column) the active cell and scrolls its row into view.</summary>
        Public Sub SetActiveCell(row As Integer, column As Integer)
            If row < 0 OrElse row >= RowCount Then Throw New ArgumentOutOfRangeException(NameOf(row), row, "No such row.")
            If column < 0 OrElse column >= ColumnCount Then Throw New ArgumentOutOfRangeException(NameOf(column), column, "No such column.")
            activeRow = row
            activeColumn = column
            If Owner IsNot Nothing Then Owner.ScrollRowIntoView(Me, row)
            NotifyChanged()
        End Sub

        ''' <summary>Index of the last row, hidden or not, with a cell whose Value is neither
        ''' Nothing nor an empty string; -1 when there is none.</summary>
        Public Function GetLastNonEmptyRow(flags As NonEmptyItemFlag) As Integer
            For r As Integer = rowList.Count - 1 To 0 Step -1
                For Each held As Cell In rowList(r).CellMap.Values
                    If held.HoldsData Then Return r
                Next
            Next
            Return -1
        End Function

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            initDepth += 1
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            If initDepth > 0 Then initDepth -= 1
            NotifyChanged()
        End Sub

        ''' <summary>True when a click must not change the cell.</summary>
        Friend Function IsLocked(row As Integer, column As Integer) As Boolean
            If Not Protect Then Return False
            Return Cells(row, column).Locked OrElse Columns(column).Locked OrElse DefaultStyle.Locked
        End Function

        ''' <summary>Asks the FpSpread showing the sheet to repaint, unless inside BeginInit.</summary>
        Friend Sub NotifyChanged()
            If initDepth = 0 AndAlso Owner IsNot Nothing Then Owner.Invalidate()
        End Sub

        Private Function FindCell(row As Integer, column As Integer) As Cell
            If column < 0 OrElse column >= ColumnCount Then Throw New ArgumentOutOfRangeException(NameOf(column), column, "No such column.")
            Dim map As Dictionary(Of Integer, Cell) = Rows(row).CellMap
            Dim found As Cell = Nothing
            If Not map.TryGetValue(column, found) Then
                found = New Cell(Me)
                map.Add(column, found)
            End If
            Return found
        End Function
    End Class
End Namespace
