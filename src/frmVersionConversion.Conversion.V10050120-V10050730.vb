Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports FarPoint.Win.Spread.CellType
Imports System.Data.Odbc
Imports pelnodexModCommon

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Runs the ticked items of this step. Every step method walks the list in the same way. Rows
    ''' run top to bottom, so list order is run order. Hidden or unticked rows are skipped, and a
    ''' code with no matching Case does nothing.
    ''' </summary>
    Private Sub V10050120Conversion(ByVal svCon As OdbcConnection)
        '양방수가 추가
        Dim i As Integer = 0
        ' sSeqNo takes the cell's Object value by implicit conversion. An empty code cell leaves
        ' it Nothing. VB's Trim turns Nothing into an empty string, which matches no Case, so such
        ' a row runs nothing even when ticked.
        Dim sSeqNo As String

        ' Each step reads whichever sheet is active in sprConvList. The list for this step must
        ' already be in that sheet before the method is called, because the codes "01", "02" and
        ' so on mean different items in each step.
        Dim sh As SheetView = sprConvList.ActiveSheet
        ' An empty sheet gives -1 here, so the loop body never runs.
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        ' Row indices are zero-based, so the walk starts at the first list row.
        i = 0
        ' The bound is inclusive. With lastrow = 2 the loop visits rows 0, 1 and 2. Rows below the
        ' last row holding data are never examined, even if they were ticked before their data was
        ' cleared.
        Do While i <= lastrow
            ' A hidden row is skipped even when ticked. An empty tick cell compares equal to
            ' False, so it counts as unticked.
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                ' Trim lets a code with stray spaces still match its Case.
                sSeqNo = sh.Cells(i, 1).Value
                ' Moving the active cell to the running row lets the user see which item is in
                ' progress.
                sh.SetActiveCell(i, 2)
                ' Matching uses the exact trimmed text of column 1. " 01 " trims to "01" and runs
                ' the item, while "1" or "001" match no Case and run nothing.
                Select Case Trim(sSeqNo)
                    Case "01"                                           'sugan20220727 테이블에 추가
                        ' Lbl is set before the call and nothing here clears it. After the loop it
                        ' still shows the caption of the last item that ran.
                        Lbl.Text = "2022년 7월 27일 양방수가(신설) 업데이트..."
                        ' The call receives the shared connection, the target table name, a
                        ' caption, and the lblInfo and Bar controls. Any progress these routines
                        ' report goes to those two controls, not to Lbl.
                        Call sugaNAdd(svCon, "sugan20220727", "2022년 7월 27일 양방수가(신설)", lblInfo, Bar, "")
                End Select
            End If
            ' The increment sits outside the If, so hidden and unticked rows still advance the
            ' index. Moving it into the Else branch would stall the loop forever on the first
            ' skipped row.
            i += 1
        Loop
        ' This only clears the local reference. The sheet itself stays on the form.
        sh = Nothing
    End Sub
    ''' <summary>
    ''' When all three are ticked, the row order of 01, 02 and 03 in the list decides whether
    ''' deletions run before additions and changes.
    ''' </summary>
    Private Sub V10050140Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0
        Dim sSeqNo As String

        ' This step reuses the walk described above. Only the Case table below differs, so adding
        ' an item means adding a Case and a matching row with that code.
        Dim sh As SheetView = sprConvList.ActiveSheet
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        i = 0
        Do While i <= lastrow
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                sSeqNo = sh.Cells(i, 1).Value
                sh.SetActiveCell(i, 2)
                ' Example: if the rows read 03, 01, 02 from the top and all are ticked, the change
                ' load runs first, then the deletion, then the addition.
                Select Case Trim(sSeqNo)
                    Case "01"                                           'sugad20220801 테이블에 추가
                        Lbl.Text = "2022년 8월 1일 양방수가(삭제) 업데이트..."
                        ' The deletion routine gets a literal False as its last argument. Every
                        ' delete item in these steps passes the same value.
                        Call sugaDAdd(svCon, "sugad20220801", "2022년 8월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "02"
                        Lbl.Text = "2022년 8월 1일 양방수가(신설) 업데이트..."
                        ' Addition items pass the same trailing argument as the first step's
                        ' addition, so only the table name and caption vary between them.
                        Call sugaNAdd(svCon, "sugan20220801", "2022년 8월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "2022년 8월 1일 양방수가(변경) 업데이트..."
                        ' Change updates receive both check boxes. Add and delete updates receive
                        ' neither.
                        Call sugaUAdd(svCon, "sugau20220801", "2022년 8월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
            End If
            ' The index advances for every row, whichever branch was taken.
            i += 1
        Loop
        sh = Nothing
    End Sub
    ''' <summary>
    ''' This step has a single item. A ticked row with any code other than "01" is walked past
    ''' without effect.
    ''' </summary>
    Private Sub V10050150Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0
        Dim sSeqNo As String

        Dim sh As SheetView = sprConvList.ActiveSheet
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        i = 0
        Do While i <= lastrow
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                sSeqNo = sh.Cells(i, 1).Value
                sh.SetActiveCell(i, 2)
                Select Case Trim(sSeqNo)
                    Case "01"                                           'sugan20220801_2 테이블에 추가
                        Lbl.Text = "2022년 8월 1일 양방수가(신설) 2차 업데이트..."
                        ' This table name carries an _2 suffix, so it is distinct from the earlier
                        ' table with the same prefix and date. The two loads target different
                        ' tables.
                        Call sugaNAdd(svCon, "sugan20220801_2", "2022년 8월 1일 양방수가(신설) 2차", lblInfo, Bar, "")

                End Select
            End If
            i += 1
        Loop
        sh = Nothing
    End Sub
    ''' <summary>
    ''' This step is a one-item step like the one above, with the code "01" mapped to the _3 table.
    ''' </summary>
    Private Sub V10050170Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0
        Dim sSeqNo As String

        Dim sh As SheetView = sprConvList.ActiveSheet
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        i = 0
        Do While i <= lastrow
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                sSeqNo = sh.Cells(i, 1).Value
                sh.SetActiveCell(i, 2)
                Select Case Trim(sSeqNo)
                    Case "01"                                           'sugan20220801_3 테이블에 추가
                        Lbl.Text = "2022년 8월 1일 양방수가(신설) 3차 업데이트..."
                        ' The table name and the caption are separate literals. Changing one does
                        ' not change the other, so a rename has to edit both strings.
                        Call sugaNAdd(svCon, "sugan20220801_3", "2022년 8월 1일 양방수가(신설) 3차", lblInfo, Bar, "")

                End Select
            End If
            i += 1
        Loop
        sh = Nothing
    End Sub
    ''' <summary>
    ''' The four pilot tables are created through WSREC.DBDir, not through svCon. This happens
    ''' before the loop and whether or not any of items 01 to 04 is ticked.
    ''' </summary>
    Private Sub V10050240Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0
        Dim sSeqNo As String

        ' These four table names are also passed to the fill calls below, one to one: herbsmed for
        ' 01, herbsmedbasis for 02, herbspres for 03 and herbspresdetail for 04. A rename has to
        ' change both places.
        Call HerbsMedCreate(WSREC.DBDir, "herbsmed")
        Call HerbsMedBasisCreate(WSREC.DBDir, "herbsmedbasis")
        Call HerbsPresCreate(WSREC.DBDir, "herbspres")
        Call HerbsPresDetailCreate(WSREC.DBDir, "herbspresdetail")
        ' The sheet is read only after all four create calls have returned, so every fill below
        ' runs against tables this step has already asked to be created.
        Dim sh As SheetView = sprConvList.ActiveSheet
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        i = 0
        Do While i <= lastrow
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                sSeqNo = sh.Cells(i, 1).Value
                sh.SetActiveCell(i, 2)
                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "한방첩약 시범사업 테이블1 업데이트..."
                        ' Each fill targets one of the tables created above. An unticked item
                        ' leaves its table as created.
                        Call tableDataAddODBC(svCon, "herbsmed", "한방첩약 시범사업 테이블1", lblInfo, Bar, "")
                    ' Items 02 to 04 follow the same pattern as 01. Only the table name and
                    ' caption change.
                    Case "02"
                        Lbl.Text = "한방첩약 시범사업 테이블2 업데이트..."
                        Call tableDataAddODBC(svCon, "herbsmedbasis", "한방첩 시범사업 약테이블2", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "한방첩약 시범사업 테이블3 업데이트..."
                        Call tableDataAddODBC(svCon, "herbspres", "한방첩약 시범사업 테이블3", lblInfo, Bar, "")
                    Case "04"
                        Lbl.Text = "한방첩약 시범사업 테이블4 업데이트..."
                        Call tableDataAddODBC(svCon, "herbspresdetail", "한방첩약 시범사업 테이블4", lblInfo, Bar, "")

                End Select
            End If
            ' The index advances here for skipped rows as well.
            i += 1
        Loop

        sh = Nothing
    End Sub
    ''' <summary>
    ''' This step has a single addition item, dispatched on code "01".
    ''' </summary>
    Private Sub V10050260Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0
        Dim sSeqNo As String

        Dim sh As SheetView = sprConvList.ActiveSheet
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        i = 0
        Do While i <= lastrow
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                sSeqNo = sh.Cells(i, 1).Value
                sh.SetActiveCell(i, 2)
                Select Case Trim(sSeqNo)
                    Case "01"                                           'sugan20220829 테이블에 추가
                        Lbl.Text = "2022년 8월 29일 양방수가(신설) 업데이트..."
                        ' The call uses the same argument layout as the other addition items, with
                        ' its own table name and caption.
                        Call sugaNAdd(svCon, "sugan20220829", "2022년 8월 29일 양방수가(신설)", lblInfo, Bar, "")

                End Select
            End If
            i += 1
        Loop
        sh = Nothing
    End Sub
    ''' <summary>
    ''' All four pilot tables are dropped and recreated before any item runs. Existing pilot data is
    ''' therefore discarded even if no fill item is ticked, and any table whose item is unticked
    ''' stays empty after this step.
    ''' </summary>
    Private Sub V10050280Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0
        Dim sSeqNo As String

        ' Drops and creates go through WSREC.DBDir, while the fills below use svCon.
        Call dropTable(WSREC.DBDir, "herbsmed")
        Call dropTable(WSREC.DBDir, "herbsmedbasis")
        Call dropTable(WSREC.DBDir, "herbspres")
        Call dropTable(WSREC.DBDir, "herbspresdetail")
        ' The creates start only after all four drops. Each name is therefore free before it is
        ' built again. Putting a create ahead of its own drop would remove the freshly built
        ' table.
        Call HerbsMedCreate(WSREC.DBDir, "herbsmed")
        Call HerbsMedBasisCreate(WSREC.DBDir, "herbsmedbasis")
        Call HerbsPresCreate(WSREC.DBDir, "herbspres")
        Call HerbsPresDetailCreate(WSREC.DBDir, "herbspresdetail")
        ' The rebuild above has finished before the item list is read. If a fill item is ticked,
        ' it fills an empty table.
        Dim sh As SheetView = sprConvList.ActiveSheet
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        i = 0
        Do While i <= lastrow
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                sSeqNo = sh.Cells(i, 1).Value
                sh.SetActiveCell(i, 2)
                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "한방첩약 시범사업 테이블1 업데이트..."
                        ' After the rebuild, this fill is the only thing in this step that puts
                        ' rows back into herbsmed.
                        Call tableDataAddODBC(svCon, "herbsmed", "한방첩약 시범사업 테이블1", lblInfo, Bar, "")
                    Case "02"
                        Lbl.Text = "한방첩약 시범사업 테이블2 업데이트..."
                        Call tableDataAddODBC(svCon, "herbsmedbasis", "한방첩 시범사업 약테이블2", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "한방첩약 시범사업 테이블3 업데이트..."
                        Call tableDataAddODBC(svCon, "herbspres", "한방첩약 시범사업 테이블3", lblInfo, Bar, "")
                    Case "04"
                        Lbl.Text = "한방첩약 시범사업 테이블4 업데이트..."
                        Call tableDataAddODBC(svCon, "herbspresdetail", "한방첩약 시범사업 테이블4", lblInfo, Bar, "")

                End Select
            End If
            i += 1
        Loop
        sh = Nothing
    End Sub
    ''' <summary>
    ''' This step repeats the delete, add and change shape of the earlier three-item step, with
    ''' codes "01", "02" and "03" mapped in that order.
    ''' </summary>
    Private Sub V10050290Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0
        Dim sSeqNo As String

        Dim sh As SheetView = sprConvList.ActiveSheet
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        i = 0
        Do While i <= lastrow
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                sSeqNo = sh.Cells(i, 1).Value
                sh.SetActiveCell(i, 2)
                Select Case Trim(sSeqNo)
                    Case "01"                                           'sugad20220901 테이블에 추가
                        Lbl.Text = "2022년 9월 1일 양방수가(삭제) 업데이트..."
                        ' As in the other delete items, the last argument is a literal False.
                        Call sugaDAdd(svCon, "sugad20220901", "2022년 9월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "02"
                        Lbl.Text = "2022년 9월 1일 양방수가(신설) 업데이트..."
                        Call sugaNAdd(svCon, "sugan20220901", "2022년 9월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "2022년 9월 1일 양방수가(변경) 업데이트..."
                        ' This change item passes the same trailing arguments as the other change
                        ' items, "" and False, after the two check boxes.
                        Call sugaUAdd(svCon, "sugau20220901", "2022년 9월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
            End If
            i += 1
        Loop
        sh = Nothing
    End Sub
    ''' <summary>
    ''' As in the earlier rebuild, the pilot tables are dropped and recreated up front. This happens
    ''' before the fee-code items 01 to 03 too, and only items 04 to 07 refill them.
    ''' </summary>
    Private Sub V10050380Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0
        Dim sSeqNo As String

        Call dropTable(WSREC.DBDir, "herbsmed")
        Call dropTable(WSREC.DBDir, "herbsmedbasis")
        Call dropTable(WSREC.DBDir, "herbspres")
        Call dropTable(WSREC.DBDir, "herbspresdetail")
        Call HerbsMedCreate(WSREC.DBDir, "herbsmed")
        Call HerbsMedBasisCreate(WSREC.DBDir, "herbsmedbasis")
        Call HerbsPresCreate(WSREC.DBDir, "herbspres")
        Call HerbsPresDetailCreate(WSREC.DBDir, "herbspresdetail")
        ' The list is read only after the pilot tables are rebuilt. Ticking only items 01 to 03
        ' therefore still leaves the four pilot tables empty.
        Dim sh As SheetView = sprConvList.ActiveSheet
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        i = 0
        Do While i <= lastrow
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                sSeqNo = sh.Cells(i, 1).Value
                sh.SetActiveCell(i, 2)
                Select Case Trim(sSeqNo)
                    Case "01"
                        ' This item uses the herbal change routine. Its table name has its own
                        ' hsugau prefix, distinct from the sugau tables used by the standard
                        ' change items.
                        Lbl.Text = "2022년 10월 1일 한방수가(변경) 업데이트..."
                        ' The herbal change routine takes chkName but not chkBigup.
                        Call hSugaUAdd(svCon, "hsugau20221001", "2022년 10월 1일 한방수가(변경)", lblInfo, Bar, chkName)

                    Case "02"
                        Lbl.Text = "2022년 10월 1일 양방수가(신설) 업데이트..."
                        Call sugaNAdd(svCon, "sugan20221001", "2022년 10월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "2022년 10월 1일 양방수가(변경) 업데이트..."
                        Call sugaUAdd(svCon, "sugau20221001", "2022년 10월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "04"
                        Lbl.Text = "한방첩약 시범사업 테이블1 업데이트..."
                        ' Items 04 to 07 repopulate the four rebuilt tables in the same order they
                        ' were created: herbsmed, herbsmedbasis, herbspres, herbspresdetail.
                        Call tableDataAddODBC(svCon, "herbsmed", "한방첩약 시범사업 테이블1", lblInfo, Bar, "")
                    Case "05"
                        Lbl.Text = "한방첩약 시범사업 테이블2 업데이트..."
                        Call tableDataAddODBC(svCon, "herbsmedbasis", "한방첩 시범사업 약테이블2", lblInfo, Bar, "")
                    Case "06"
                        Lbl.Text = "한방첩약 시범사업 테이블3 업데이트..."
                        Call tableDataAddODBC(svCon, "herbspres", "한방첩약 시범사업 테이블3", lblInfo, Bar, "")
                    Case "07"
                        Lbl.Text = "한방첩약 시범사업 테이블4 업데이트..."
                        Call tableDataAddODBC(svCon, "herbspresdetail", "한방첩약 시범사업 테이블4", lblInfo, Bar, "")

                End Select
            End If
            i += 1
        Loop
        sh = Nothing
    End Sub
    ''' <summary>
    ''' This step has a single addition item on code "01".
    ''' </summary>
    Private Sub V10050470Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0
        Dim sSeqNo As String

        Dim sh As SheetView = sprConvList.ActiveSheet
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        i = 0
        Do While i <= lastrow
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                sSeqNo = sh.Cells(i, 1).Value
                sh.SetActiveCell(i, 2)
                Select Case Trim(sSeqNo)
                    Case "01"                                           'sugan20221101 테이블에 추가
                        Lbl.Text = "2022년 11월 1일 양방수가(신설) 업데이트..."
                        Call sugaNAdd(svCon, "sugan20221101", "2022년 11월 1일 양방수가(신설)", lblInfo, Bar, "")
                End Select
            End If
            i += 1
        Loop
        sh = Nothing
    End Sub
    ''' <summary>
    ''' This step has only a delete item and a change item. It has no addition, so codes "01" and
    ''' "02" are the only ones acted on.
    ''' </summary>
    Private Sub V10050600Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0
        Dim sSeqNo As String

        Dim sh As SheetView = sprConvList.ActiveSheet
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        i = 0
        Do While i <= lastrow
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                sSeqNo = sh.Cells(i, 1).Value
                sh.SetActiveCell(i, 2)
                Select Case Trim(sSeqNo)
                    Case "01"                                           'sugad20221201 테이블에 추가
                        Lbl.Text = "2022년 12월 1일 양방수가(삭제) 업데이트..."
                        ' The delete call has the same shape as the other delete items, with a
                        ' literal False last.
                        Call sugaDAdd(svCon, "sugad20221201", "2022년 12월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "02"
                        Lbl.Text = "2022년 12월 1일 양방수가(변경) 업데이트..."
                        Call sugaUAdd(svCon, "sugau20221201", "2022년 12월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)


                End Select
            End If
            i += 1
        Loop
        sh = Nothing
    End Sub
    ''' <summary>
    ''' This step has a single addition item. The _2 suffix on its table keeps it apart from any
    ''' other table of the same prefix and date.
    ''' </summary>
    Private Sub V10050610Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0
        Dim sSeqNo As String

        Dim sh As SheetView = sprConvList.ActiveSheet
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        i = 0
        Do While i <= lastrow
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                sSeqNo = sh.Cells(i, 1).Value
                sh.SetActiveCell(i, 2)
                Select Case Trim(sSeqNo)
                    Case "01"                                           'sugan20221201_2 테이블에 추가
                        Lbl.Text = "2022년 12월 1일 양방수가(신설) 2차 업데이트..."
                        Call sugaNAdd(svCon, "sugan20221201_2", "2022년 12월 1일 양방수가(신설) 2차", lblInfo, Bar, "")
                End Select
            End If
            i += 1
        Loop
        sh = Nothing
    End Sub
    ''' <summary>
    ''' This step has one item, and it does not touch svCon even though the connection is passed in.
    ''' </summary>
    Private Sub V10050680Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0
        Dim sSeqNo As String

        Dim sh As SheetView = sprConvList.ActiveSheet
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        i = 0
        Do While i <= lastrow
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                sSeqNo = sh.Cells(i, 1).Value
                sh.SetActiveCell(i, 2)
                Select Case Trim(sSeqNo)
                    Case "01"
                        ' The caption is set as in other items, so Lbl shows this text while the
                        ' call runs and after the loop ends.
                        Lbl.Text = "2023년 점수당단가 업데이트..."
                        ' This item takes no connection, unlike every other item in these steps.
                        ' Its key and six values are fixed literals, so changing them means
                        ' changing this line.
                        Call pointPerPriceAdd("20230101", 97.6, 92.1, 79.7, 91, 95.4, 0)
                End Select
            End If
            i += 1
        Loop
        sh = Nothing
    End Sub
    ''' <summary>
    ''' Items 06 to 10 feed five separate change tables for the same change set. Each is its own row
    ''' so it can be ticked apart, and they run in list order when several are ticked.
    ''' </summary>
    Private Sub V10050730Conversion(ByVal svCon As OdbcConnection)
        ' This step has the largest case table here: three standard items, then a pharmacy change,
        ' a herbal change and five standard change loads.
        Dim i As Integer = 0
        Dim sSeqNo As String

        Dim sh As SheetView = sprConvList.ActiveSheet
        Dim lastrow As Integer = sh.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        i = 0
        Do While i <= lastrow
            If sh.Rows(i).Visible = False Then
            ElseIf sh.Cells(i, 0).Value = False Then
            Else
                sSeqNo = sh.Cells(i, 1).Value
                sh.SetActiveCell(i, 2)
                Select Case Trim(sSeqNo)
                    Case "01"                                           'sugad20221222 테이블에 추가
                        Lbl.Text = "2022년 12월 22일 양방수가(삭제) 업데이트..."
                        ' Codes "01" to "03" form the delete, add and change trio seen in earlier
                        ' steps, each with its own table name.
                        Call sugaDAdd(svCon, "sugad20221222", "2022년 12월 22일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "02"
                        Lbl.Text = "2022년 12월 22일 양방수가(신설) 업데이트..."
                        Call sugaNAdd(svCon, "sugan20221222", "2022년 12월 22일 양방수가(신설)", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "2022년 12월 22일 양방수가(변경) 업데이트..."
                        Call sugaUAdd(svCon, "sugau20221222", "2022년 12월 22일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "04"
                        Lbl.Text = "2023년 01월 01일 약국수가(변경) 업데이트..."
                        ' Pharmacy and herbal change routines take chkName but not chkBigup.
                        Call pSugaUAdd(svCon, "psugau20230101", "2023년 01월 01일 약국수가(변경)", lblInfo, Bar, chkName)
                    Case "05"
                        Lbl.Text = "2023년 01월 01일 한방수가(변경) 업데이트..."
                        ' The herbal change routine again takes a hsugau table and only chkName,
                        ' as in the earlier herbal item.
                        Call hSugaUAdd(svCon, "hsugau20230101", "2023년 01월 01일 한방수가(변경)", lblInfo, Bar, chkName)
                    Case "06"
                        Lbl.Text = "2023년 01월 01일 양방수가(변경) 첫번째 업데이트..."
                        ' Items 06 to 10 call the same routine with identical trailing arguments.
                        ' They differ only in the table suffix (_I to _V) and the caption, so each
                        ' suffix must match an existing table name for its item.
                        Call sugaUAdd(svCon, "sugau20230101_I", "2023년 01월 01일 양방수가(변경) 첫번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "07"
                        Lbl.Text = "2023년 01월 01일 양방수가(변경) 두번째 업데이트..."
                        Call sugaUAdd(svCon, "sugau20230101_II", "2023년 01월 01일 양방수가(변경) 두번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "08"
                        Lbl.Text = "2023년 01월 01일 양방수가(변경) 세번째 업데이트..."
                        Call sugaUAdd(svCon, "sugau20230101_III", "2023년 01월 01일 양방수가(변경) 세번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "09"
                        Lbl.Text = "2023년 01월 01일 양방수가(변경) 네번째 업데이트..."
                        Call sugaUAdd(svCon, "sugau20230101_IV", "2023년 01월 01일 양방수가(변경) 네번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "10"
                        Lbl.Text = "2023년 01월 01일 양방수가(변경) 다섯번째 업데이트..."
                        ' The last code handled is "10". Any row coded above that, or coded
                        ' without its leading zero, is walked past without effect.
                        Call sugaUAdd(svCon, "sugau20230101_V", "2023년 01월 01일 양방수가(변경) 다섯번째", lblInfo, Bar, chkName, chkBigup, "", False)

                End Select
            End If
            ' As in every step, the index advances whether or not the row ran an item.
            i += 1
        Loop
        sh = Nothing
    End Sub
End Class
