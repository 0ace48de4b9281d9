' Applies a series of data-update steps, one method per conversion name, each driven by the rows
' of the sprConvList grid on this partial frmVersionConversion form. Every method walks the active
' sheet from the first row to the last row holding data. It skips rows that are hidden or whose
' column 0 is unchecked, and uses the code in column 1 to pick one call into modVersionConverio.
' Before each call it moves the grid's active cell to that row and writes a step caption to Lbl,
' then passes the shared ODBC connection, a table name, a description and the lblInfo and Bar
' controls to the callee. Steps therefore run in the grid's row order, and a code with no matching
' Case does nothing.
Imports DevComponents.DotNetBar
Imports pelnodexVarSetup
Imports pelnodexModCommon
Imports pelnodexModComSpread
Imports FarPoint.Win.Spread
Imports MySql.Data.MySqlClient

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Offers twelve steps keyed "01" to "12". svCon goes to every callee unchanged and is neither
    ''' opened nor closed here, so the caller owns the connection.
    ''' </summary>
    Private Sub V00021830Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            ' Bounds the loop by the last row with data, so trailing blank rows are never visited.
            ' If this value is below zero, the For loop body never runs.
            Dim nMRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For nRow = 0 To nMRow
                ' Hidden rows are skipped even when checked, so hiding a row removes its step from
                ' the run. GoTo NextRow works as a continue, jumping to the label just before
                ' Next.
                If .Rows(nRow).Visible = False Then GoTo NextRow
                ' Column 0 is compared late-bound against False, so an unchecked box skips the
                ' row. A cell holding no value also compares equal to False and is skipped.
                If .Cells(nRow, 0).Value = False Then GoTo NextRow

                ' Column 1 holds the step code. The Trim below lets a padded code still match, so
                ' " 03 " selects Case "03". A missing value trims to an empty string, which
                ' matches no Case.
                Dim strData As String = .Cells(nRow, 1).Value
                ' The active cell moves to column 2 of this row before the caption and the callee
                ' run, so the grid points at the step being applied while it works.
                .SetActiveCell(nRow, 2)

                ' Codes are compared as text, so "1" does not match "01". Only the exact
                ' two-character strings listed below trigger a call.
                Select Case Trim(strData)
                    Case "01"
                        Lbl.Text = "2021년 1분기 위탁검사업체 질가산율 업데이트..."
                        ' Unlike the other steps, this one passes a condition on ls_ymd as its
                        ' last argument rather than an empty string. How that text is used is
                        ' decided by labSiteAdd.
                        Call modVersionConverio.labSiteAdd(svCon, "labsite", "2021년 1분기 위탁검사업체 질가산율)", lblInfo, Bar, " ls_ymd >= '20201001' ")
                    Case "02"
                        Lbl.Text = "2021년 1월 1일 한방수가(신설) 4차 업데이트..."
                        Call modVersionConverio.hSugaNAdd(svCon, "hsugan20210101_IV", "2021년 1월 1일 한방수가(신설) 4차", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "2021년 1월 1일 양방수가(삭제) 4차 업데이트..."
                        ' sugaDAdd takes a trailing Boolean, which is False here and at every
                        ' other sugaDAdd call in this file.
                        Call modVersionConverio.sugaDAdd(svCon, "sugad20210101_IV", "2021년 1월 1일 양방수가(삭제) 4차", lblInfo, Bar, False)
                    Case "04"
                        Lbl.Text = "2021년 1월 1일 양방수가(신설) 4차 업데이트..."
                        Call modVersionConverio.sugaNAdd(svCon, "sugan20210101_IV", "2021년 1월 1일 양방수가(신설) 4차", lblInfo, Bar, "")
                    Case "05"
                        Lbl.Text = "2021년 1월 1일 양방수가(변경) 4차 업데이트..."
                        ' Besides the table and description, sugaUAdd receives the form's chkName
                        ' and chkBigup controls, an empty string and False. Every sugaUAdd call in
                        ' this file uses this same argument shape, so only the table name and
                        ' description differ between them.
                        Call modVersionConverio.sugaUAdd(svCon, "sugau20210101_IV", "2021년 1월 1일 양방수가(변경) 4차", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "06"
                        Lbl.Text = "2021년 1월 1일 DRG수가 업데이트..."
                        ' drgBaseAdd takes only the connection, table, description and the two
                        ' progress controls, with no extra options.
                        Call modVersionConverio.drgBaseAdd(svCon, "drgbase20210101", "2021년 1월 1일 DRG수가", lblInfo, Bar)
                    Case "07"
                        Lbl.Text = "2021년 1월 1일 DRG별도보상항목 업데이트..."
                        Call modVersionConverio.mediListAdd(svCon, "medilist20210101", "2021년 1월 1일 DRG별도보상항목", lblInfo, Bar, "")
                    Case "08"
                        Lbl.Text = "2021년 1월 1일 특정기호,특정내역 업데이트..."
                        Call modVersionConverio.brAdd(svCon, "br20210101", "2021년 1월 1일 특정기호,특정내역", lblInfo, Bar)
                    Case "09"
                        Lbl.Text = "2021년 1월 1일 특정기호별상병 업데이트..."
                        ' Cases "09" and "12" both call vCodeInSkAdd with different table names.
                        ' Here the fifth argument is an empty string, where case "12" passes a
                        ' statement.
                        Call modVersionConverio.vCodeInSkAdd(svCon, "vcodeinsk20210101", "2021년 1월 1일 특정기호별상병", lblInfo, Bar, "", False)
                    Case "10"
                        Lbl.Text = "2021년 1월 1일 상병(삭제) 업데이트..."
                        Call modVersionConverio.skDAdd(svCon, "skd20210101", "2021년 1월 1일 상병(삭제)", lblInfo, Bar)
                    Case "11"
                        Lbl.Text = "2021년 1월 1일 상병(신설) 업데이트..."
                        Call modVersionConverio.skNAdd(svCon, "sku20210101", "2021년 1월 1일 상병(신설)", lblInfo, Bar)
                    Case "12"
                        Lbl.Text = "2021년 1월 1일 중복상병,주진단불가상병 업데이트..."
                        ' The fifth argument is a DELETE on vcodeinsk limited to vis_gubun values
                        ' '2', '3' and '4'. Whether and when it runs is decided inside
                        ' vCodeInSkAdd, not here.
                        Call modVersionConverio.vCodeInSkAdd(svCon, "vcodeinsk20210101_2", "2021년 1월 1일 중복상병,주진단불가상병", lblInfo, Bar, " DELETE FROM vcodeinsk WHERE vis_gubun IN ( '2', '3', '4' ) ", False)
                End Select
' Both skip checks jump here, and execution also falls through to this label after every Case,
' matched or not.
NextRow:
            Next

        End With
    End Sub

    ''' <summary>
    ''' Holds one step, code "01", which calls hSugaUAdd. Any other checked code is visited and
    ''' ignored.
    ''' </summary>
    Private Sub V00021840Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nMRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For nRow = 0 To nMRow
                If .Rows(nRow).Visible = False Then GoTo NextRow
                If .Cells(nRow, 0).Value = False Then GoTo NextRow

                Dim strData As String = .Cells(nRow, 1).Value
                .SetActiveCell(nRow, 2)

                Select Case Trim(strData)
                    Case "01"
                        Lbl.Text = "2021년 1월 1일 한방수가(변경) 재 업데이트..."
                        ' hSugaUAdd receives chkName but not chkBigup, and has no trailing string
                        ' or Boolean, unlike sugaUAdd.
                        Call modVersionConverio.hSugaUAdd(svCon, "hsugau20210101", "2021년 1월 1일 한방수가(변경) 재", lblInfo, Bar, chkName)
                End Select
NextRow:
            Next

        End With
    End Sub

    ''' <summary>
    ''' Four steps mix one hSugaUAdd call with the delete, new and change calls keyed "02" to "04".
    ''' With rows in code order, these run delete, then add, then change.
    ''' </summary>
    Private Sub V00021880Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nMRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For nRow = 0 To nMRow
                If .Rows(nRow).Visible = False Then GoTo NextRow
                If .Cells(nRow, 0).Value = False Then GoTo NextRow

                Dim strData As String = .Cells(nRow, 1).Value
                .SetActiveCell(nRow, 2)

                Select Case Trim(strData)
                    Case "01"
                        Lbl.Text = "2021년 1월 13일 한방수가(변경) 업데이트..."
                        Call modVersionConverio.hSugaUAdd(svCon, "hsugau20210113", "2021년 1월 13일 한방수가(변경)", lblInfo, Bar, chkName)
                    Case "02"
                        Lbl.Text = "2021년 1월 13일 양방수가(삭제) 업데이트..."
                        Call modVersionConverio.sugaDAdd(svCon, "sugad20210113", "2021년 1월 13일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "03"
                        Lbl.Text = "2021년 1월 13일 양방수가(신설) 업데이트..."
                        Call modVersionConverio.sugaNAdd(svCon, "sugan20210113", "2021년 1월 13일 양방수가(신설)", lblInfo, Bar, "")
                    Case "04"
                        Lbl.Text = "2021년 1월 13일 양방수가(변경) 업데이트..."
                        Call modVersionConverio.sugaUAdd(svCon, "sugau20210113", "2021년 1월 13일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
NextRow:
            Next

        End With
    End Sub

    ''' <summary>
    ''' Two steps, codes "01" and "02", call sugaDAdd and then sugaNAdd when the grid lists them in
    ''' that order. Codes from "03" upward do nothing here.
    ''' </summary>
    Private Sub V00021915Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nMRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For nRow = 0 To nMRow
                If .Rows(nRow).Visible = False Then GoTo NextRow
                If .Cells(nRow, 0).Value = False Then GoTo NextRow

                Dim strData As String = .Cells(nRow, 1).Value
                .SetActiveCell(nRow, 2)

                Select Case Trim(strData)
                    Case "01"
                        Lbl.Text = "2021년 1월 22일 양방수가(삭제) 업데이트..."
                        Call modVersionConverio.sugaDAdd(svCon, "sugad20210122", "2021년 1월 22일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "02"
                        Lbl.Text = "2021년 1월 22일 양방수가(신설) 업데이트..."
                        Call modVersionConverio.sugaNAdd(svCon, "sugan20210122", "2021년 1월 22일 양방수가(신설)", lblInfo, Bar, "")
                End Select
NextRow:
            Next

        End With
    End Sub

    ''' <summary>
    ''' Three steps call sugaDAdd, sugaNAdd and sugaUAdd in turn for the codes "01" to "03", each
    ''' with its own table name.
    ''' </summary>
    Private Sub V00021940Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nMRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For nRow = 0 To nMRow
                If .Rows(nRow).Visible = False Then GoTo NextRow
                If .Cells(nRow, 0).Value = False Then GoTo NextRow

                Dim strData As String = .Cells(nRow, 1).Value
                .SetActiveCell(nRow, 2)

                Select Case Trim(strData)
                    Case "01"
                        Lbl.Text = "2021년 2월 1일 양방수가(삭제) 업데이트..."
                        Call modVersionConverio.sugaDAdd(svCon, "sugad20210201", "2021년 2월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "02"
                        Lbl.Text = "2021년 2월 1일 양방수가(신설) 업데이트..."
                        Call modVersionConverio.sugaNAdd(svCon, "sugan20210201", "2021년 2월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "2021년 2월 1일 양방수가(변경) 업데이트..."
                        Call modVersionConverio.sugaUAdd(svCon, "sugau20210201", "2021년 2월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
NextRow:
            Next

        End With
    End Sub

    ''' <summary>
    ''' Same three-call pattern as V00021940Conversion, but every table name carries a "_2" suffix.
    ''' Running both methods therefore passes six distinct table names.
    ''' </summary>
    Private Sub V00021945Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nMRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For nRow = 0 To nMRow
                If .Rows(nRow).Visible = False Then GoTo NextRow
                If .Cells(nRow, 0).Value = False Then GoTo NextRow

                Dim strData As String = .Cells(nRow, 1).Value
                .SetActiveCell(nRow, 2)

                Select Case Trim(strData)
                    Case "01"
                        Lbl.Text = "2021년 2월 1일 양방수가(삭제) 2차 업데이트..."
                        Call modVersionConverio.sugaDAdd(svCon, "sugad20210201_2", "2021년 2월 1일 양방수가(삭제) 2차", lblInfo, Bar, False)
                    Case "02"
                        Lbl.Text = "2021년 2월 1일 양방수가(신설) 2차 업데이트..."
                        Call modVersionConverio.sugaNAdd(svCon, "sugan20210201_2", "2021년 2월 1일 양방수가(신설) 2차", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "2021년 2월 1일 양방수가(변경) 2차 업데이트..."
                        Call modVersionConverio.sugaUAdd(svCon, "sugau20210201_2", "2021년 2월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
NextRow:
            Next

        End With
    End Sub

    ''' <summary>
    ''' This is the only method in the file that does work before reading the grid.
    ''' </summary>
    Private Sub V00022005Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim nRow As Integer = 0

        ' brTableInsert runs once per call of this method, before any row is read and whether or
        ' not any row is checked. It takes no connection argument, unlike the calls inside the
        ' loop.
        Call modVersionStructure.brTableInsert("06V291", "소이증(小耳症)", "", "01", "1", "0", "210", "0")
        With sprConvList.ActiveSheet
            Dim nMRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For nRow = 0 To nMRow
                If .Rows(nRow).Visible = False Then GoTo NextRow
                If .Cells(nRow, 0).Value = False Then GoTo NextRow

                Dim strData As String = .Cells(nRow, 1).Value
                .SetActiveCell(nRow, 2)

                Select Case Trim(strData)
                    Case "01"
                        Lbl.Text = "2021년 2월 1일 양방수가(신설) 업데이트..."
                        Call modVersionConverio.sugaNAdd(svCon, "sugan20210216", "2021년 2월 16일 양방수가(신설)", lblInfo, Bar, "")
                    Case "02"
                        Lbl.Text = "2021년 2월 1일 상병(변경) 업데이트..."
                        ' Passes a table name and description to skNAdd, with the same argument
                        ' list as the skNAdd call in V00021830Conversion.
                        Call modVersionConverio.skNAdd(svCon, "sku20210201", "2021년 2월 1일 상병(변경)", lblInfo, Bar)
                    Case "03"
                        Lbl.Text = "2021년 2월 1일 특정기호별상병 업데이트..."
                        Call modVersionConverio.vCodeInSkAdd(svCon, "vcodeinsk20210201", "2021년 2월 1일 특정기호별상병", lblInfo, Bar, "", False)
                End Select
NextRow:
            Next

        End With
    End Sub

    ''' <summary>
    ''' Three steps for codes "01" to "03", in the same delete, add, change sequence as
    ''' V00021940Conversion.
    ''' </summary>
    Private Sub V00022040Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nMRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For nRow = 0 To nMRow
                If .Rows(nRow).Visible = False Then GoTo NextRow
                If .Cells(nRow, 0).Value = False Then GoTo NextRow

                Dim strData As String = .Cells(nRow, 1).Value
                .SetActiveCell(nRow, 2)

                Select Case Trim(strData)
                    Case "01"
                        Lbl.Text = "2021년 3월 1일 양방수가(삭제) 업데이트..."
                        Call modVersionConverio.sugaDAdd(svCon, "sugad20210301", "2021년 3월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "02"
                        Lbl.Text = "2021년 3월 1일 양방수가(신설) 업데이트..."
                        Call modVersionConverio.sugaNAdd(svCon, "sugan20210301", "2021년 3월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "2021년 3월 1일 양방수가(변경) 업데이트..."
                        Call modVersionConverio.sugaUAdd(svCon, "sugau20210301", "2021년 3월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
NextRow:
            Next

        End With
    End Sub

    ''' <summary>
    ''' Six steps interleave sugaUAdd, hSugaUAdd, sugaDAdd, sugaNAdd and hSugaNAdd. sugaUAdd is used
    ''' for both "01" and "05" with different table names.
    ''' </summary>
    Private Sub V00022110Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nMRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For nRow = 0 To nMRow
                If .Rows(nRow).Visible = False Then GoTo NextRow
                If .Cells(nRow, 0).Value = False Then GoTo NextRow

                Dim strData As String = .Cells(nRow, 1).Value
                .SetActiveCell(nRow, 2)

                Select Case Trim(strData)
                    Case "01"
                        Lbl.Text = "2021년 3월 5일 양방수가(변경) 업데이트..."
                        Call modVersionConverio.sugaUAdd(svCon, "sugau20210305", "2021년 3월 5일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "02"
                        Lbl.Text = "2021년 3월 5일 한방수가(변경) 업데이트..."
                        Call modVersionConverio.hSugaUAdd(svCon, "hsugau20210305", "2021년 3월 5일 한방수가(변경)", lblInfo, Bar, chkName)
                    Case "03"
                        Lbl.Text = "2021년 3월 15일 양방수가(삭제) 업데이트..."
                        Call modVersionConverio.sugaDAdd(svCon, "sugad20210315", "2021년 3월 15일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "04"
                        Lbl.Text = "2021년 3월 15일 양방수가(신설) 업데이트..."
                        Call modVersionConverio.sugaNAdd(svCon, "sugan20210315", "2021년 3월 15일 양방수가(신설)", lblInfo, Bar, "")
                    Case "05"
                        Lbl.Text = "2021년 3월 15일 양방수가(변경) 업데이트..."
                        Call modVersionConverio.sugaUAdd(svCon, "sugau20210315", "2021년 3월 15일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "06"
                        Lbl.Text = "2021년 3월 15일 한방수가(신설) 업데이트..."
                        ' hSugaNAdd's last argument is an empty string here, as at every hSugaNAdd
                        ' call in this file.
                        Call modVersionConverio.hSugaNAdd(svCon, "hsugan20210315", "2021년 3월 15일 한방수가(신설)", lblInfo, Bar, "")
                End Select
NextRow:
            Next

        End With
    End Sub

    ''' <summary>
    ''' Four steps, codes "01" to "04", starting with the hSugaNAdd and hSugaUAdd calls before
    ''' sugaNAdd and sugaUAdd.
    ''' </summary>
    Private Sub V00022160Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nMRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For nRow = 0 To nMRow
                If .Rows(nRow).Visible = False Then GoTo NextRow
                If .Cells(nRow, 0).Value = False Then GoTo NextRow

                Dim strData As String = .Cells(nRow, 1).Value
                .SetActiveCell(nRow, 2)

                Select Case Trim(strData)
                    Case "01"
                        Lbl.Text = "2021년 3월 29일 한방수가(신설) 업데이트..."
                        Call modVersionConverio.hSugaNAdd(svCon, "hsugan20210329", "2021년 3월 29일 한방수가(신설)", lblInfo, Bar, "")
                    Case "02"
                        Lbl.Text = "2021년 3월 29일 한방수가(변경) 업데이트..."
                        Call modVersionConverio.hSugaUAdd(svCon, "hsugau20210329", "2021년 3월 29일 한방수가(변경)", lblInfo, Bar, chkName)
                    Case "03"
                        Lbl.Text = "2021년 3월 29일 양방수가(신설) 업데이트..."
                        Call modVersionConverio.sugaNAdd(svCon, "sugan20210329", "2021년 3월 29일 양방수가(신설)", lblInfo, Bar, "")
                    Case "04"
                        Lbl.Text = "2021년 3월 29일 양방수가(변경) 업데이트..."
                        Call modVersionConverio.sugaUAdd(svCon, "sugau20210329", "2021년 3월 29일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
NextRow:
            Next

        End With
    End Sub

    ''' <summary>
    ''' Three steps for codes "01" to "03", each passing its own table name and description to
    ''' sugaDAdd, sugaNAdd and sugaUAdd.
    ''' </summary>
    Private Sub V00022170Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nMRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For nRow = 0 To nMRow
                If .Rows(nRow).Visible = False Then GoTo NextRow
                If .Cells(nRow, 0).Value = False Then GoTo NextRow

                Dim strData As String = .Cells(nRow, 1).Value
                .SetActiveCell(nRow, 2)

                Select Case Trim(strData)
                    Case "01"
                        Lbl.Text = "2021년 4월 1일 양방수가(삭제) 업데이트..."
                        Call modVersionConverio.sugaDAdd(svCon, "sugad20210401", "2021년 4월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "02"
                        Lbl.Text = "2021년 4월 1일 양방수가(신설) 업데이트..."
                        Call modVersionConverio.sugaNAdd(svCon, "sugan20210401", "2021년 4월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "2021년 4월 1일 양방수가(변경) 업데이트..."
                        Call modVersionConverio.sugaUAdd(svCon, "sugau20210401", "2021년 4월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
NextRow:
            Next

        End With
    End Sub

    ''' <summary>
    ''' Six steps, codes "01" to "06". drgBaseAdd comes first, followed by the sugaDAdd, hSugaNAdd,
    ''' sugaNAdd and sugaUAdd calls.
    ''' </summary>
    Private Sub V00022190Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim nRow As Integer = 0

        With sprConvList.ActiveSheet
            Dim nMRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For nRow = 0 To nMRow
                If .Rows(nRow).Visible = False Then GoTo NextRow
                If .Cells(nRow, 0).Value = False Then GoTo NextRow

                Dim strData As String = .Cells(nRow, 1).Value
                .SetActiveCell(nRow, 2)

                Select Case Trim(strData)
                    Case "01"
                        Lbl.Text = "2021년 3월 16일 DRG수가 업데이트..."
                        ' drgBaseAdd is called with the same five-argument shape as in
                        ' V00021830Conversion; only the table name and description change.
                        Call modVersionConverio.drgBaseAdd(svCon, "drgbase20210316", "2021년 3월 16일 DRG수가", lblInfo, Bar)
                    Case "02"
                        Lbl.Text = "2021년 4월 1일 양방수가(삭제) 업데이트..."
                        Call modVersionConverio.sugaDAdd(svCon, "sugad20210401", "2021년 4월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "03"
                        Lbl.Text = "2021년 4월 1일 한방수가(신설) 2차 업데이트..."
                        Call modVersionConverio.hSugaNAdd(svCon, "hsugan20210401_2", "2021년 3월 29일 한방수가(신설) 2차", lblInfo, Bar, "")
                    Case "04"
                        Lbl.Text = "2021년 4월 1일 양방수가(삭제) 2차 업데이트..."
                        ' This second sugaDAdd call in the method passes a "_2"-suffixed table
                        ' name, so codes "02" and "04" reach the callee with different tables.
                        Call modVersionConverio.sugaDAdd(svCon, "sugad20210401_2", "2021년 4월 1일 양방수가(삭제) 2차", lblInfo, Bar, False)
                    Case "05"
                        Lbl.Text = "2021년 4월 1일 양방수가(신설) 2차 업데이트..."
                        Call modVersionConverio.sugaNAdd(svCon, "sugan20210401_2", "2021년 4월 1일 양방수가(신설) 2차", lblInfo, Bar, "")
                    Case "06"
                        Lbl.Text = "2021년 4월 1일 양방수가(변경) 2차 업데이트..."
                        Call modVersionConverio.sugaUAdd(svCon, "sugau20210401_2", "2021년 4월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
NextRow:
            Next

        End With
    End Sub

End Class
