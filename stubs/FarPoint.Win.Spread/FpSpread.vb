' Stand-in for the commercial FarPoint Spread grid, written for this project, holding only
' what the program uses.
' The grid control: it draws the active sheet (column header, visible rows, tick boxes, the
' active row highlighted), scrolls with the mouse wheel, and turns a left mouse press into a
' CellClick event. All hit-testing goes through HitTest, which OnMouseDown calls.

Namespace FarPoint.Win.Spread
    ''' <summary>What a CellClick reports. ColumnHeader is True for a press on a column header,
    ''' then Row is 0 (the header row); otherwise Row and Column give the data cell.</summary>
    Public Class CellClickEventArgs
        Inherits EventArgs

        Public Sub New(onColumnHeader As Boolean, rowIndex As Integer, columnIndex As Integer)
            ColumnHeader = onColumnHeader
            Row = rowIndex
            Column = columnIndex
        End Sub

        Public ReadOnly Property ColumnHeader As Boolean
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
    End Class

    Public Delegate Sub CellClickEventHandler(sender As Object, e As CellClickEventArgs)

    ''' <summary>The sheets of an FpSpread. The first one is the one shown.</summary>
    Public Class SheetViewCollection
        Private ReadOnly owner As FpSpread
        Private ReadOnly list As New List(Of SheetView)

        Friend Sub New(spread As FpSpread)
            owner = spread
        End Sub

        Public Sub AddRange(sheets As SheetView())
            For Each sheet As SheetView In sheets
                sheet.Owner = owner
                list.Add(sheet)
            Next
            owner.Invalidate()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As SheetView
            Get
                Return list(index)
            End Get
        End Property
    End Class

    ''' <summary>The grid control. A left mouse press on a column header raises CellClick with
    ''' ColumnHeader = True and that column. A press on a data cell makes it the active cell,
    ''' raises CellClick with ColumnHeader = False, and then, in a CheckBoxCellType column whose
    ''' cell is not locked (see SheetView.Protect), flips the tick. Code can do the same by
    ''' calling OnMouseDown from a derived class at a point inside CellBounds(row, column).</summary>
    Public Class FpSpread
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private Const HeaderHeight As Integer = 22
        Private Const RowHeaderWidth As Integer = 32

        ''' <summary>A drawn row or column: its index and where it starts and how big it is.</summary>
        Private Structure Span
            Public Index As Integer
            Public Start As Integer
            Public Size As Integer

            Public Sub New(i As Integer, s As Integer, n As Integer)
                Index = i
                Start = s
                Size = n
            End Sub
        End Structure

        ''' <summary>The first row drawn below the header (rows above it are scrolled away).</summary>
        Private topRow As Integer

        Public Event CellClick As CellClickEventHandler

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            Sheets = New SheetViewCollection(Me)
        End Sub

        Public ReadOnly Property Sheets As SheetViewCollection
        Public Property Skin As SpreadSkin = DefaultSpreadSkins.Default

        ''' <summary>The sheet shown: the first in Sheets, or Nothing when there is none.</summary>
        Public ReadOnly Property ActiveSheet As SheetView
            Get
                If Sheets.Count = 0 Then Return Nothing
                Return Sheets(0)
            End Get
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>Where a cell of the active sheet is drawn, in client coordinates. Row -1 means
        ''' the column header. Rectangle.Empty when the cell is hidden or scrolled out of view.</summary>
        Public Function CellBounds(row As Integer, column As Integer) As Rectangle
            Dim sheet As SheetView = ActiveSheet
            If sheet Is Nothing Then Return Rectangle.Empty
            For Each c As Span In ColumnSpans(sheet)
                If c.Index <> column Then Continue For
                If row = -1 Then Return New Rectangle(c.Start, 0, c.Size, HeaderHeight)
                For Each r As Span In RowSpans(sheet)
                    If r.Index = row Then Return New Rectangle(c.Start, r.Start, c.Size, r.Size)
                Next
            Next
            Return Rectangle.Empty
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim sheet As SheetView = ActiveSheet
            If e.Button <> MouseButtons.Left OrElse sheet Is Nothing Then Return
            Dim hit As CellClickEventArgs = HitTest(sheet, e.Location)
            If hit Is Nothing Then Return
            If CanFocus Then Focus()
            If Not hit.ColumnHeader Then sheet.SetActiveCell(hit.Row, hit.Column)
            RaiseEvent CellClick(Me, hit)
            If hit.ColumnHeader OrElse hit.Row >= sheet.RowCount OrElse hit.Column >= sheet.ColumnCount Then Return
            If TypeOf sheet.Columns(hit.Column).CellType Is CellType.CheckBoxCellType AndAlso Not sheet.IsLocked(hit.Row, hit.Column) Then
                Dim cell As Cell = sheet.Cells(hit.Row, hit.Column)
                cell.Value = Not IsTicked(cell.Value)
            End If
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Dim sheet As SheetView = ActiveSheet
            If sheet Is Nothing OrElse sheet.RowCount = 0 Then Return
            Dim steps As Integer = -3 * Math.Sign(e.Delta)
            topRow = Math.Min(topRow, sheet.RowCount - 1)
            While steps > 0 AndAlso topRow < sheet.RowCount - 1
                topRow += 1
                If sheet.Rows(topRow).Visible Then steps -= 1
            End While
            While steps < 0 AndAlso topRow > 0
                topRow -= 1
                If sheet.Rows(topRow).Visible Then steps += 1
            End While
            Invalidate()
        End Sub

        ''' <summary>Scrolls so that the row is wholly drawn, if the sheet is the one shown.</summary>
        Friend Sub ScrollRowIntoView(sheet As SheetView, row As Integer)
            If sheet IsNot ActiveSheet Then Return
            If row < topRow Then
                topRow = row
                Return
            End If
            While topRow < row AndAlso Not RowWhollyDrawn(sheet, row)
                topRow += 1
            End While
        End Sub

        Private Function RowWhollyDrawn(sheet As SheetView, row As Integer) As Boolean
            For Each r As Span In RowSpans(sheet)
                If r.Index = row Then Return r.Start + r.Size <= ClientSize.Height
            Next
            Return False
        End Function

        ''' <summary>The one place that maps a point to a header or data cell; Nothing for none.</summary>
        Private Function HitTest(sheet As SheetView, pt As Point) As CellClickEventArgs
            For Each c As Span In ColumnSpans(sheet)
                If pt.X < c.Start OrElse pt.X >= c.Start + c.Size Then Continue For
                If pt.Y >= 0 AndAlso pt.Y < HeaderHeight Then Return New CellClickEventArgs(True, 0, c.Index)
                For Each r As Span In RowSpans(sheet)
                    If pt.Y >= r.Start AndAlso pt.Y < r.Start + r.Size Then Return New CellClickEventArgs(False, r.Index, c.Index)
                Next
            Next
            Return Nothing
        End Function

        ''' <summary>The visible columns, left to right, after the row header if it is shown.</summary>
        Private Function ColumnSpans(sheet As SheetView) As List(Of Span)
            Dim spans As New List(Of Span)
            Dim x As Integer = If(sheet.RowHeader.ColumnCount > 0, RowHeaderWidth, 0)
            For c As Integer = 0 To sheet.ColumnCount - 1
                Dim col As Column = sheet.Columns(c)
                If Not col.Visible Then Continue For
                Dim w As Integer = CInt(Math.Round(col.Width))
                spans.Add(New Span(c, x, w))
                x += w
            Next
            Return spans
        End Function

        ''' <summary>The visible rows from topRow down, as far as the control's height.</summary>
        Private Function RowSpans(sheet As SheetView) As List(Of Span)
            Dim spans As New List(Of Span)
            Dim y As Integer = HeaderHeight
            For r As Integer = Math.Max(0, Math.Min(topRow, sheet.RowCount - 1)) To sheet.RowCount - 1
                Dim rw As Row = sheet.Rows(r)
                If Not rw.Visible Then Continue For
                Dim h As Integer = CInt(Math.Round(rw.Height))
                spans.Add(New Span(r, y, h))
                y += h
                If y >= ClientSize.Height Then Exit For
            Next
            Return spans
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim sheet As SheetView = ActiveSheet
            If sheet Is Nothing Then
                g.Clear(SystemColors.AppWorkspace)
                Return
            End If
            Dim fore As Color = Pick(sheet.DefaultStyle.ForeColor, SystemColors.WindowText)
            Dim headFore As Color = Pick(sheet.ColumnHeader.DefaultStyle.ForeColor, SystemColors.ControlText)
            Dim cols As List(Of Span) = ColumnSpans(sheet)
            Dim showRowHeader As Boolean = sheet.RowHeader.ColumnCount > 0
            Dim centred As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or
                                             TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
            g.Clear(Pick(sheet.DefaultStyle.BackColor, SystemColors.Window))
            Using grid As New Pen(SystemColors.ControlDark),
                  headBrush As New SolidBrush(Pick(sheet.ColumnHeader.DefaultStyle.BackColor, SystemColors.Control)),
                  activeBrush As New SolidBrush(Color.FromArgb(204, 228, 252))
                g.FillRectangle(headBrush, 0, 0, ClientSize.Width, HeaderHeight)
                If showRowHeader Then g.DrawRectangle(grid, 0, 0, RowHeaderWidth - 1, HeaderHeight - 1)
                For Each c As Span In cols
                    Dim box As New Rectangle(c.Start, 0, c.Size, HeaderHeight)
                    g.DrawRectangle(grid, box.X, box.Y, box.Width - 1, box.Height - 1)
                    TextRenderer.DrawText(g, HeaderText(sheet, c.Index), Font, box, headFore, centred)
                Next
                For Each r As Span In RowSpans(sheet)
                    If showRowHeader Then
                        Dim box As New Rectangle(0, r.Start, RowHeaderWidth, r.Size)
                        g.FillRectangle(headBrush, box)
                        g.DrawRectangle(grid, box.X, box.Y, box.Width - 1, box.Height - 1)
                        TextRenderer.DrawText(g, CStr(r.Index + 1), Font, box, headFore, centred)
                    End If
                    For Each c As Span In cols
                        Dim box As New Rectangle(c.Start, r.Start, c.Size, r.Size)
                        If r.Index = sheet.ActiveRowIndex Then g.FillRectangle(activeBrush, box)
                        DrawCell(g, sheet, r.Index, c.Index, box, fore)
                        g.DrawRectangle(grid, box.X, box.Y, box.Width - 1, box.Height - 1)
                    Next
                Next
            End Using
            Dim active As Rectangle = CellBounds(sheet.ActiveRowIndex, sheet.ActiveColumnIndex)
            If Not active.IsEmpty Then
                Using edge As New Pen(SystemColors.Highlight, 2)
                    g.DrawRectangle(edge, active.X + 1, active.Y + 1, active.Width - 2, active.Height - 2)
                End Using
            End If
        End Sub

        ''' <summary>Draws one data cell: a tick box in a CheckBoxCellType column, else its text.</summary>
        Private Sub DrawCell(g As Graphics, sheet As SheetView, row As Integer, column As Integer, box As Rectangle, fore As Color)
            Dim col As Column = sheet.Columns(column)
            Dim cell As Cell = sheet.Cells(row, column)
            If TypeOf col.CellType Is CellType.CheckBoxCellType Then
                Const side As Integer = 13
                Dim x As Integer = box.X + (box.Width - side) \ 2
                If col.HorizontalAlignment = CellHorizontalAlignment.Left Then x = box.X + 3
                If col.HorizontalAlignment = CellHorizontalAlignment.Right Then x = box.Right - side - 3
                Dim state As ButtonState = If(IsTicked(cell.Value), ButtonState.Checked, ButtonState.Normal)
                ControlPaint.DrawCheckBox(g, New Rectangle(x, box.Y + (box.Height - side) \ 2, side, side), state Or ButtonState.Flat)
                Return
            End If
            Dim flags As TextFormatFlags = TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
            Select Case col.HorizontalAlignment
                Case CellHorizontalAlignment.Center : flags = flags Or TextFormatFlags.HorizontalCenter
                Case CellHorizontalAlignment.Right : flags = flags Or TextFormatFlags.Right
            End Select
            Select Case col.VerticalAlignment
                Case CellVerticalAlignment.Top : flags = flags Or TextFormatFlags.Top
                Case CellVerticalAlignment.Bottom : flags = flags Or TextFormatFlags.Bottom
                Case Else : flags = flags Or TextFormatFlags.VerticalCenter
            End Select
            TextRenderer.DrawText(g, cell.Text, Font, Rectangle.Inflate(box, -3, 0), fore, flags)
        End Sub

        ''' <summary>The header cell's value, else the column's Label, else a letter (A1) or
        ''' number (R1C1) name.</summary>
        Private Shared Function HeaderText(sheet As SheetView, column As Integer) As String
            Dim text As String = sheet.ColumnHeader.Cells(0, column).Text
            If text.Length > 0 Then Return text
            text = sheet.Columns(column).Label
            If Not String.IsNullOrEmpty(text) Then Return text
            If sheet.ReferenceStyle = Model.ReferenceStyle.R1C1 Then Return CStr(column + 1)
            text = ""
            Dim n As Integer = column + 1
            While n > 0
                n -= 1
                text = ChrW(65 + n Mod 26) & text
                n \= 26
            End While
            Return text
        End Function

        ''' <summary>Reads a tick box's Value: Nothing, or anything not convertible, is not ticked.</summary>
        Private Shared Function IsTicked(value As Object) As Boolean
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
            Try
                Return CBool(value)
            Catch ex As InvalidCastException
                Return False
            End Try
        End Function

        Private Shared Function Pick(chosen As Color, fallback As Color) As Color
            Return If(chosen.IsEmpty, fallback, chosen)
        End Function
    End Class
End Namespace
