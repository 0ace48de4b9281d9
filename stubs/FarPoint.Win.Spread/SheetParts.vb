' Stand-in for the commercial FarPoint Spread grid, written for this project, holding only
' what the program uses.
' The pieces a SheetView is made of: cells, rows, columns, their collections, styles, header
' areas and skins. Changes that show on screen ask the sheet to repaint its FpSpread.

Namespace FarPoint.Win.Spread
    ''' <summary>Colours and flags that the form designer file sets on parts of a sheet. Only
    ''' DefaultStyle.Locked, BackColor and ForeColor and the header styles' colours affect the
    ''' stand-in; Color.Empty means the system colour.</summary>
    Public Class CellStyle
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property Locked As Boolean
        Public Property Parent As String = ""
        Public Property VisualStyles As Global.FarPoint.Win.VisualStyles = Global.FarPoint.Win.VisualStyles.Auto
        Public Property VerticalAlignment As CellVerticalAlignment = CellVerticalAlignment.General
    End Class

    ''' <summary>One cell. Value is what the program reads back; setting Text stores the string as
    ''' the Value, and Text reads the Value as a string ("" for Nothing).</summary>
    Public Class Cell
        Private ReadOnly sheet As SheetView
        Private cellValue As Object

        Friend Sub New(owner As SheetView)
            sheet = owner
        End Sub

        Public Property Value As Object
            Get
                Return cellValue
            End Get
            Set(value As Object)
                cellValue = value
                If sheet IsNot Nothing Then sheet.NotifyChanged()
            End Set
        End Property

        Public Property Text As String
            Get
                If cellValue Is Nothing Then Return ""
                Return Convert.ToString(cellValue)
            End Get
            Set(value As String)
                Me.Value = value
            End Set
        End Property

        Public Property Tag As Object
        Public Property Locked As Boolean

        ''' <summary>True when the cell holds a value other than Nothing or an empty string.</summary>
        Friend ReadOnly Property HoldsData As Boolean
            Get
                If cellValue Is Nothing OrElse TypeOf cellValue Is DBNull Then Return False
                Return Not (TypeOf cellValue Is String AndAlso CStr(cellValue).Length = 0)
            End Get
        End Property
    End Class

    ''' <summary>One row. Its cells live here, created on first use, keyed by column index.</summary>
    Public Class Row
        Private ReadOnly sheet As SheetView
        Private shown As Boolean = True
        Private rowHeight As Single = 20.0!
        Friend ReadOnly CellMap As New Dictionary(Of Integer, Cell)

        Friend Sub New(owner As SheetView)
            sheet = owner
        End Sub

        Public Property Visible As Boolean
            Get
                Return shown
            End Get
            Set(value As Boolean)
                shown = value
                If sheet IsNot Nothing Then sheet.NotifyChanged()
            End Set
        End Property

        Public Property Height As Single
            Get
                Return rowHeight
            End Get
            Set(value As Single)
                rowHeight = value
                If sheet IsNot Nothing Then sheet.NotifyChanged()
            End Set
        End Property

        Public Property VisualStyles As Global.FarPoint.Win.VisualStyles = Global.FarPoint.Win.VisualStyles.Auto
    End Class

    ''' <summary>One column: how its cells look and behave. Width is in pixels.</summary>
    Public Class Column
        Private ReadOnly sheet As SheetView
        Private shown As Boolean = True
        Private colWidth As Single = 60.0!
        Private colLabel As String = ""
        Private kind As Global.FarPoint.Win.Spread.CellType.CellTypeBase

        Friend Sub New(owner As SheetView)
            sheet = owner
        End Sub

        Public Property CellType As Global.FarPoint.Win.Spread.CellType.CellTypeBase
            Get
                Return kind
            End Get
            Set(value As Global.FarPoint.Win.Spread.CellType.CellTypeBase)
                kind = value
                Changed()
            End Set
        End Property

        ''' <summary>Header text used when the column header cell holds no value.</summary>
        Public Property Label As String
            Get
                Return colLabel
            End Get
            Set(value As String)
                colLabel = value
                Changed()
            End Set
        End Property

        Public Property Width As Single
            Get
                Return colWidth
            End Get
            Set(value As Single)
                colWidth = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return shown
            End Get
            Set(value As Boolean)
                shown = value
                Changed()
            End Set
        End Property

        Public Property Tag As Object
        Public Property Locked As Boolean
        Public Property HorizontalAlignment As CellHorizontalAlignment = CellHorizontalAlignment.General
        Public Property VerticalAlignment As CellVerticalAlignment = CellVerticalAlignment.General
        Public Property Resizable As Boolean = True
        Public Property VisualStyles As Global.FarPoint.Win.VisualStyles = Global.FarPoint.Win.VisualStyles.Auto

        Private Sub Changed()
            If sheet IsNot Nothing Then sheet.NotifyChanged()
        End Sub
    End Class

    ''' <summary>Cells by (row, column); Item and Get are the same.</summary>
    Public Class CellCollection
        Private ReadOnly lookup As Func(Of Integer, Integer, Cell)

        Friend Sub New(finder As Func(Of Integer, Integer, Cell))
            lookup = finder
        End Sub

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return lookup(row, column)
            End Get
        End Property

        Public Function [Get](row As Integer, column As Integer) As Cell
            Return lookup(row, column)
        End Function
    End Class

    ''' <summary>The rows of a sheet or header area, and Default, the row settings shared by all.</summary>
    Public Class RowCollection
        Private ReadOnly list As List(Of Row)

        Friend Sub New(owner As SheetView, rows As List(Of Row))
            list = rows
            [Default] = New Row(owner)
        End Sub

        Public ReadOnly Property [Default] As Row

        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                If index < 0 OrElse index >= list.Count Then Throw New ArgumentOutOfRangeException(NameOf(index), index, "No such row.")
                Return list(index)
            End Get
        End Property
    End Class

    ''' <summary>The columns of a sheet or header area, and Default, the column settings shared by
    ''' all. Item and Get are the same.</summary>
    Public Class ColumnCollection
        Private ReadOnly list As List(Of Column)

        Friend Sub New(owner As SheetView, columns As List(Of Column))
            list = columns
            [Default] = New Column(owner)
        End Sub

        Public ReadOnly Property [Default] As Column

        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                If index < 0 OrElse index >= list.Count Then Throw New ArgumentOutOfRangeException(NameOf(index), index, "No such column.")
                Return list(index)
            End Get
        End Property

        Public Function [Get](index As Integer) As Column
            Return Item(index)
        End Function
    End Class

    ''' <summary>A header or footer area of a sheet (ColumnHeader, RowHeader, ColumnFooter,
    ''' FilterBar). Its cells are made on first use at any index. ColumnCount counts the row
    ''' header's columns: 0 hides the row header.</summary>
    Public Class SheetHeader
        Private ReadOnly sheet As SheetView
        Private ReadOnly cellMap As New Dictionary(Of Long, Cell)
        Private headerColumns As Integer = 1

        Friend Sub New(owner As SheetView)
            sheet = owner
            Cells = New CellCollection(AddressOf FindCell)
            Columns = New ColumnCollection(owner, New List(Of Column))
            Rows = New RowCollection(owner, New List(Of Row))
        End Sub

        Public ReadOnly Property Cells As CellCollection
        Public ReadOnly Property Columns As ColumnCollection
        Public ReadOnly Property Rows As RowCollection
        Public ReadOnly Property DefaultStyle As CellStyle = New CellStyle()

        Public Property ColumnCount As Integer
            Get
                Return headerColumns
            End Get
            Set(value As Integer)
                headerColumns = Math.Max(0, value)
                sheet.NotifyChanged()
            End Set
        End Property

        Private Function FindCell(row As Integer, column As Integer) As Cell
            If row < 0 OrElse column < 0 Then Throw New ArgumentOutOfRangeException(NameOf(row), "No such header cell.")
            Dim key As Long = (CLng(row) << 32) Or CLng(column)
            Dim found As Cell = Nothing
            If Not cellMap.TryGetValue(key, found) Then
                found = New Cell(sheet)
                cellMap.Add(key, found)
            End If
            Return found
        End Function
    End Class

    ''' <summary>A named look for the grid. The stand-in keeps the name and draws one look.</summary>
    Public Class SpreadSkin
        Friend Sub New(skinName As String)
            Name = skinName
        End Sub

        Public ReadOnly Property Name As String
    End Class

    ''' <summary>The skins FpSpread.Skin is set to.</summary>
    Public NotInheritable Class DefaultSpreadSkins
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property [Default] As SpreadSkin = New SpreadSkin("Default")
    End Class

    ''' <summary>The skins SheetView.ActiveSkin is set to.</summary>
    Public NotInheritable Class DefaultSkins
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property [Default] As SpreadSkin = New SpreadSkin("Default")
    End Class
End Namespace
