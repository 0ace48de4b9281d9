' Runs numbered data-conversion steps against the database over an ODBC connection, with one
' method per version step. Each method reads its steps from the rows of the sprConvList grid. It
' walks the grid from the top and skips hidden and unticked rows. It reads the step code from
' column 1 and hands that code to a loader such as sugaUAdd or hSugaNAdd, along with a source name
' and a caption. Lbl is set just before each call, and every call receives the form's lblInfo and
' Bar controls. Later methods pass source names that earlier methods already handed to loaders,
' and V10080550 and V10080580 also call ktTableInsert before reading the grid.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports DevComponents.DotNetBar
Imports System.Data.Odbc
Imports pelnodexModCommon

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Runs this version's steps against svCon, which the method neither opens nor closes. The kt
    ''' inserts are made before the grid is read, so they run even when no row is ticked.
    ''' </summary>
    Private Sub V10080550Conversion(ByVal svCon As OdbcConnection)
        Dim nRow As Integer = 0
        ktTableInsert("kt", "0115", "초진-토요가산", "", "")
        ktTableInsert("kt", "0115", "재진-토요가산", "", "")
        ' The hkt pair has the same codes and captions as the kt pair. It is inserted only when
        ' modCommon.WSREC.HanbangYn is true; otherwise only kt receives the two entries.
        If modCommon.WSREC.HanbangYn Then
            ktTableInsert("hkt", "0115", "초진-토요가산", "", "")
            ktTableInsert("hkt", "0115", "재진-토요가산", "", "")
        End If
        With sprConvList.ActiveSheet
            ' nEndRow is the last grid row holding data. The loop runs while nRow <= nEndRow, so
            ' if no data row exists and a negative index comes back, the body never runs.
            Dim nEndRow As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

            nRow = 0
            ' Rows are handled top to bottom, so the order in which steps run follows the grid's
            ' row order, not the order of the Case codes.
            While nRow <= nEndRow
                If .Rows(nRow).Visible = True Then
                    ' A visible row whose column 0 value is False counts as unticked and jumps
                    ' straight to nextRow without being dispatched.
                    If .Cells(nRow, 0).Value = False Then GoTo nextRow
                    ' Column 1 carries the step code. It is trimmed before matching, so " 01 "
                    ' still selects Case "01", and a code that matches no Case does nothing.
                    Dim sUpGubun As String = .Cells(nRow, 1).Value

                    ' The active cell moves to column 2 of the row being processed, so the grid
                    ' shows which step the loader is running.
                    .SetActiveCell(nRow, 2)
                    Select Case Trim(sUpGubun)
                        Case "01"
                            ' Each case sets Lbl first and then calls one loader. That way the
                            ' caption is already visible while the loader works with lblInfo and
                            ' Bar.
                            Lbl.Text = "2025년 1월 1일 약국수가(변경) 업데이트..."
                            pSugaUAdd(svCon, "psugau20250101", "2025년 1월 1일 약국수가(변경)", lblInfo, Bar, chkName)
                        Case "02"
                            Lbl.Text = "2025년 1월 1일 한방수가(변경) 업데이트..."
                            hSugaUAdd(svCon, "hsugau20250101", "2025년 1월 1일 한방수가(변경)", lblInfo, Bar, chkName)
                        Case "03"
                            Lbl.Text = "2025년 1월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20250101", "2025년 1월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "04"
                            Lbl.Text = "2025년 1월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20250101", "2025년 1월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "05"
                            Lbl.Text = "2025년 1월 1일 양방수가(변경) 업데이트..."
                            ' The three calls run in the order _I, _II, _III within a single grid
                            ' row, and all pass False as the last argument. V10080690 later passes
                            ' the same three sources with True instead.
                            sugaUAdd(svCon, "sugau20250101_I", "2025년 1월 1일 양방수가(변경) 첫번째", lblInfo, Bar, chkName, chkBigup, "", False)
                            sugaUAdd(svCon, "sugau20250101_II", "2025년 1월 1일 양방수가(변경) 두번째", lblInfo, Bar, chkName, chkBigup, "", False)
                            sugaUAdd(svCon, "sugau20250101_III", "2025년 1월 1일 양방수가(변경) 세번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select

                End If
' The label sits before the increment, so a skipped row still advances nRow. If the increment were
' placed above the label, the GoTo would stall the loop on the first unticked row.
nextRow:
                nRow += 1
            End While
        End With
    End Sub
    ''' <summary>
    ''' Uses the same grid-driven loop as V10080550. It is preceded by one kt insert for code 1607,
    ''' which is not guarded and runs regardless of which rows are ticked.
    ''' </summary>
    Private Sub V10080580Conversion(ByVal svCon As OdbcConnection)
        Dim nRow As Integer = 0
        ktTableInsert("kt", "1607", "심장혈관흉부외과", "", "")
        With sprConvList.ActiveSheet
            Dim nEndRow As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

            nRow = 0
            While nRow <= nEndRow
                If .Rows(nRow).Visible = True Then
                    If .Cells(nRow, 0).Value = False Then GoTo nextRow
                    Dim sUpGubun As String = .Cells(nRow, 1).Value

                    .SetActiveCell(nRow, 2)
                    ' Only codes 01 and 02 are handled here. Any other ticked code passes through
                    ' the Select with no effect.
                    Select Case Trim(sUpGubun)
                        Case "01"
                            Lbl.Text = "2025년 공휴일 업데이트..."
                            ghAdd(svCon, "gh2025", "2025년 공휴일", lblInfo, Bar)
                        Case "02"
                            Lbl.Text = "2025년 1월 1일 DRG수가 업데이트..."
                            drgBaseAdd(svCon, "drgbase20250101", "2025년 1월 1일 DRG수가", lblInfo, Bar)
                    End Select

                End If
nextRow:
                nRow += 1
            End While
        End With
    End Sub
    ''' <summary>
    ''' Makes no inserts before the loop, so every change here comes from ticked grid rows. Cases 04
    ''' to 06 and 08 to 10 use the _3 sources, which V10080670 later passes to sugaOptionUpdate.
    ''' </summary>
    Private Sub V10080590Conversion(ByVal svCon As OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nEndRow As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

            nRow = 0
            While nRow <= nEndRow
                If .Rows(nRow).Visible = True Then
                    ' Skip rules match the other methods: hidden rows and rows whose column 0 is
                    ' False never reach the Select.
                    If .Cells(nRow, 0).Value = False Then GoTo nextRow
                    Dim sUpGubun As String = .Cells(nRow, 1).Value

                    .SetActiveCell(nRow, 2)
                    Select Case Trim(sUpGubun)
                        Case "01"
                            Lbl.Text = "2025년 1월 1일 주진단불가 상병 업데이트..."
                            ' Along with the source name, vCodeInSkAdd receives the text of a
                            ' DELETE statement limited to vis_gubun = '3'. Whether and when that
                            ' statement runs is decided inside the loader.
                            vCodeInSkAdd(svCon, "vcodeinsk20250101", "2025년 1월 1일 주진단불가 상병", lblInfo, Bar, " DELETE FROM vcodeinsk WHERE vis_gubun = '3' ", False)
                        Case "02"
                            Lbl.Text = "2025년 1월 1일 한방첩약약재 제품코드 업데이트..."
                            ' The target table herbsmedbasis is named explicitly here. V10080700
                            ' repeats this call with the same source and target, and only the
                            ' caption differs.
                            tableDataAddODBCNew(svCon, "herbsmedbasis20250101", "2025년 1월 1일 제품코드", lblInfo, Bar, "herbsmedbasis", False)
                        Case "03"
                            Lbl.Text = "2025년 1월 1일 자보한방수가(변경) 업데이트..."
                            ' hjSugaUAdd and hSugaUAdd take chkName only, whereas jSugaUAdd and
                            ' sugaUAdd below also take chkBigup.
                            hjSugaUAdd(svCon, "hjsugau20250101", "2025년 1월 1일 자보한방수가(변경)", lblInfo, Bar, chkName)
                        Case "04"
                            Lbl.Text = "2025년 1월 1일 한방수가(삭제) 업데이트..."
                            hsugaDAdd(svCon, "hsugad20250101_3", "2025년 1월 1일 한방수가(변경)", lblInfo, Bar, False)
                        Case "05"
                            Lbl.Text = "2025년 1월 1일 한방수가(신설) 업데이트..."
                            hSugaNAdd(svCon, "hsugan20250101_3", "2025년 1월 1일 한방수가(신설)", lblInfo, Bar, "")
                        Case "06"
                            Lbl.Text = "2025년 1월 1일 한방수가(변경) 업데이트..."
                            hSugaUAdd(svCon, "hsugau20250101_3", "2025년 1월 1일 한방수가(변경)", lblInfo, Bar, chkName)
                        Case "07"
                            Lbl.Text = "2025년 1월 1일 자보양방수가(변경) 업데이트..."
                            jSugaUAdd(svCon, "jsugau20250101", "2025년 1월 1일 자보양방수가(변경)", lblInfo, Bar, chkName, chkBigup)
                        Case "08"
                            Lbl.Text = "2025년 1월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20250101_3", "2025년 1월 1일 양방수가(변경)", lblInfo, Bar, False)
                        Case "09"
                            Lbl.Text = "2025년 1월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20250101_3", "2025년 1월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "10"
                            Lbl.Text = "2025년 1월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20250101_3", "2025년 1월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select

                End If
nextRow:
                nRow += 1
            End While
        End With
    End Sub

    ''' <summary>
    ''' Cases 01 to 03 pass new source names to their loaders. Cases 04 to 12 run sugaOptionUpdate
    ''' over the same source names that V10080550 and V10080590 gave to their loaders.
    ''' </summary>
    Private Sub V10080670Conversion(ByVal svCon As OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nEndRow As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

            nRow = 0
            While nRow <= nEndRow
                If .Rows(nRow).Visible = True Then
                    If .Cells(nRow, 0).Value = False Then GoTo nextRow
                    Dim sUpGubun As String = .Cells(nRow, 1).Value

                    .SetActiveCell(nRow, 2)
                    Select Case Trim(sUpGubun)
                        Case "01"
                            Lbl.Text = "2025년 1월 25일 한방수가(신설) 업데이트..."
                            hSugaNAdd(svCon, "hsugan20250121", "2025년 1월 25일 한방수가(신설)", lblInfo, Bar, "")
                        Case "02"
                            Lbl.Text = "2025년 1월 25일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20250121", "2025년 1월 25일 양방수가(신설)", lblInfo, Bar, "")
                        Case "03"
                            Lbl.Text = "2025년 1월 25일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20250121", "2025년 1월 25일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "04"
                            Lbl.Text = "2025년 1월 1일 한방수가(신설) 업데이트..."
                            ' The boolean is True for the hsuga sources in cases 04 to 06 and
                            ' False for the suga sources in cases 07 to 12. Every call passes the
                            ' same condition text. For example, su_danga 1200 with su_ydanga 0
                            ' meets that condition, while su_ydanga 500 does not.
                            sugaOptionUpdate(svCon, "hsugan20250101_3", "2025년 1월 1일 한방수가(신설)", lblInfo, Bar, True, " su_danga > 0 AND su_ydanga = 0 ")
                        Case "05"
                            Lbl.Text = "2025년 1월 1일 한방수가(변경) 첫번째 업데이트..."
                            sugaOptionUpdate(svCon, "hsugau20250101", "2025년 1월 1일 한방수가(변경) 첫번째", lblInfo, Bar, True, " su_danga > 0 AND su_ydanga = 0 ")
                        Case "06"
                            Lbl.Text = "2025년 1월 1일 한방수가(변경) 두번째 업데이트..."
                            sugaOptionUpdate(svCon, "hsugau20250101_3", "2025년 1월 1일 한방수가(변경) 두번째", lblInfo, Bar, True, " su_danga > 0 AND su_ydanga = 0 ")
                        Case "07"
                            Lbl.Text = "2025년 1월 1일 양방수가(신설) 첫번째 업데이트..."
                            ' From here on, the only things that change between cases are the
                            ' source name, the caption and the False flag. The condition string
                            ' stays identical.
                            sugaOptionUpdate(svCon, "sugan20250101", "2025년 1월 1일 양방수가(신설) 첫번째", lblInfo, Bar, False, " su_danga > 0 AND su_ydanga = 0 ")
                        Case "08"
                            Lbl.Text = "2025년 1월 1일 양방수가(신설) 두번째 업데이트..."
                            sugaOptionUpdate(svCon, "sugan20250101_3", "2025년 1월 1일 양방수가(신설) 두번째", lblInfo, Bar, False, " su_danga > 0 AND su_ydanga = 0 ")
                        Case "09"
                            Lbl.Text = "2025년 1월 1일 양방수가(변경) 첫번째 업데이트..."
                            sugaOptionUpdate(svCon, "sugau20250101_I", "2025년 1월 1일 양방수가(변경) 첫번째", lblInfo, Bar, False, " su_danga > 0 AND su_ydanga = 0 ")
                        Case "10"
                            Lbl.Text = "2025년 1월 1일 양방수가(변경) 두번째 업데이트..."
                            sugaOptionUpdate(svCon, "sugau20250101_II", "2025년 1월 1일 양방수가(변경) 두번째", lblInfo, Bar, False, " su_danga > 0 AND su_ydanga = 0 ")
                        Case "11"
                            Lbl.Text = "2025년 1월 1일 양방수가(변경) 세번째 업데이트..."
                            sugaOptionUpdate(svCon, "sugau20250101_III", "2025년 1월 1일 양방수가(변경) 세번째", lblInfo, Bar, False, " su_danga > 0 AND su_ydanga = 0 ")
                        Case "12"
                            Lbl.Text = "2025년 1월 1일 양방수가(변경) 네번째 업데이트..."
                            sugaOptionUpdate(svCon, "sugau20250101_3", "2025년 1월 1일 양방수가(변경) 네번째", lblInfo, Bar, False, " su_danga > 0 AND su_ydanga = 0 ")
                    End Select

                End If
nextRow:
                nRow += 1
            End While
        End With
    End Sub
    ''' <summary>
    ''' Repeats cases 01 and 02 of V10080670 with identical arguments. What a second run does to the
    ''' data depends on hSugaNAdd and sugaNAdd.
    ''' </summary>
    Private Sub V10080680Conversion(ByVal svCon As OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nEndRow As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

            nRow = 0
            While nRow <= nEndRow
                If .Rows(nRow).Visible = True Then
                    ' Skip rules match the other methods: hidden rows and unticked rows go
                    ' straight to nextRow.
                    If .Cells(nRow, 0).Value = False Then GoTo nextRow
                    Dim sUpGubun As String = .Cells(nRow, 1).Value

                    .SetActiveCell(nRow, 2)
                    Select Case Trim(sUpGubun)
                        Case "01"
                            Lbl.Text = "2025년 1월 25일 한방수가(신설) 업데이트..."
                            hSugaNAdd(svCon, "hsugan20250121", "2025년 1월 25일 한방수가(신설)", lblInfo, Bar, "")
                        Case "02"
                            Lbl.Text = "2025년 1월 25일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20250121", "2025년 1월 25일 양방수가(신설)", lblInfo, Bar, "")
                    End Select

                End If
nextRow:
                nRow += 1
            End While
        End With
    End Sub
    ''' <summary>
    ''' Cases 01 to 04 pass new source names. Cases 05 to 07 reuse the _I, _II and _III sources from
    ''' V10080550 case 05, but pass True instead of False as the last sugaUAdd argument.
    ''' </summary>
    Private Sub V10080690Conversion(ByVal svCon As OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nEndRow As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

            nRow = 0
            While nRow <= nEndRow
                If .Rows(nRow).Visible = True Then
                    ' Skip rules match the other methods: hidden rows and rows whose column 0 is
                    ' False never reach the Select.
                    If .Cells(nRow, 0).Value = False Then GoTo nextRow
                    Dim sUpGubun As String = .Cells(nRow, 1).Value

                    .SetActiveCell(nRow, 2)
                    Select Case Trim(sUpGubun)
                        Case "01"
                            Lbl.Text = "2025년 2월 1일 한방수가(삭제) 업데이트..."
                            hsugaDAdd(svCon, "hsugad20250201", "2025년 2월 1일 한방수가(삭제)", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2025년 2월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20250201", "2025년 2월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2025년 2월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20250201", "2025년 2월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2025년 2월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20250201", "2025년 2월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "05"
                            Lbl.Text = "2025년 1월 1일 양방수가(변경) 단가 첫번째 업데이트..."
                            ' The True flag is the only argument that differs from the V10080550
                            ' calls, apart from the caption text.
                            sugaUAdd(svCon, "sugau20250101_I", "2025년 1월 1일 양방수가(변경) 단가 첫번째", lblInfo, Bar, chkName, chkBigup, "", True)
                        Case "06"
                            Lbl.Text = "2025년 1월 1일 양방수가(변경) 단가 두번째 업데이트..."
                            sugaUAdd(svCon, "sugau20250101_II", "2025년 1월 1일 양방수가(변경) 단가 두번째", lblInfo, Bar, chkName, chkBigup, "", True)
                        Case "07"
                            Lbl.Text = "2025년 1월 1일 양방수가(변경) 단가 세번째 업데이트..."
                            sugaUAdd(svCon, "sugau20250101_III", "2025년 1월 1일 양방수가(변경) 단가 세번째", lblInfo, Bar, chkName, chkBigup, "", True)
                    End Select

                End If
nextRow:
                nRow += 1
            End While
        End With
    End Sub
    ''' <summary>
    ''' Re-runs three loaders from V10080590 (cases 02, 03 and 07 there) with the same source names
    ''' and the same control arguments. Only the caption text differs.
    ''' </summary>
    Private Sub V10080700Conversion(ByVal svCon As OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nEndRow As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

            nRow = 0
            While nRow <= nEndRow
                If .Rows(nRow).Visible = True Then
                    ' Skip rules match the other methods: hidden rows and unticked rows go
                    ' straight to nextRow.
                    If .Cells(nRow, 0).Value = False Then GoTo nextRow
                    Dim sUpGubun As String = .Cells(nRow, 1).Value

                    .SetActiveCell(nRow, 2)
                    Select Case Trim(sUpGubun)
                        Case "01"
                            Lbl.Text = "2025년 2월 1일 한방첩약약재 제품코드 업데이트..."
                            tableDataAddODBCNew(svCon, "herbsmedbasis20250101", "2025년 2월 1일 한방첩약약재 제품코드", lblInfo, Bar, "herbsmedbasis", False)
                        Case "02"
                            Lbl.Text = "2025년 1월 1일 자보한방수가(변경) 재 업데이트..."
                            hjSugaUAdd(svCon, "hjsugau20250101", "2025년 1월 1일 자보한방수가(변경) 재", lblInfo, Bar, chkName)
                        Case "03"
                            Lbl.Text = "2025년 1월 1일 자보양방수가(변경) 재 업데이트..."
                            jSugaUAdd(svCon, "jsugau20250101", "2025년 1월 1일 자보양방수가(변경) 재", lblInfo, Bar, chkName, chkBigup)
                    End Select

                End If
nextRow:
                nRow += 1
            End While
        End With
    End Sub

    ''' <summary>
    ''' Has a single step: hSugaUAdd on the same source that V10080550 case 02 used, again passing
    ''' chkName.
    ''' </summary>
    Private Sub V10080720Conversion(ByVal svCon As OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nEndRow As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

            nRow = 0
            While nRow <= nEndRow
                If .Rows(nRow).Visible = True Then
                    ' Skip rules match the other methods: hidden rows and unticked rows go
                    ' straight to nextRow.
                    If .Cells(nRow, 0).Value = False Then GoTo nextRow
                    Dim sUpGubun As String = .Cells(nRow, 1).Value

                    .SetActiveCell(nRow, 2)
                    Select Case Trim(sUpGubun)
                        Case "01"
                            Lbl.Text = "2025년 1월 1일 한방수가(변경) 단가 첫번째 업데이트..."
                            hSugaUAdd(svCon, "hsugau20250101", "2025년 1월 1일 양방수가(변경) 단가", lblInfo, Bar, chkName)
                    End Select

                End If
nextRow:
                nRow += 1
            End While
        End With
    End Sub
    ''' <summary>
    ''' Two deletions are coded 01 and 02 and come before the change coded 03. The grid is walked
    ''' top to bottom, though, so the order in which they actually run follows the row order.
    ''' </summary>
    Private Sub V10080730Conversion(ByVal svCon As OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nEndRow As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

            nRow = 0
            While nRow <= nEndRow
                If .Rows(nRow).Visible = True Then
                    ' Skip rules match the other methods: hidden rows and rows whose column 0 is
                    ' False never reach the Select.
                    If .Cells(nRow, 0).Value = False Then GoTo nextRow
                    Dim sUpGubun As String = .Cells(nRow, 1).Value

                    .SetActiveCell(nRow, 2)
                    Select Case Trim(sUpGubun)
                        Case "01"
                            Lbl.Text = "2025년 2월 6일 한방수가(삭제) 업데이트..."
                            hsugaDAdd(svCon, "hsugad20250206", "2025년 2월 6일 한방수가(삭제)", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2025년 2월 6일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20250206", "2025년 2월 6일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2025년 2월 6일 양방수가(변경) 업데이트..."
                            ' Passes the same empty-string and False trailing arguments as the
                            ' other non-repeat sugaUAdd calls in this file.
                            sugaUAdd(svCon, "sugau20250206", "2025년 2월 6일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)

                    End Select

                End If
nextRow:
                nRow += 1
            End While
        End With
    End Sub

End Class
