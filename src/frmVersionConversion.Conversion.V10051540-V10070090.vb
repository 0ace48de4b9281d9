' Per-version data conversion steps for the conversion form, one private method per target version
' from V10051540 through V10070090. Each method walks the visible rows of the conversion-list
' grid. For each row whose first column is not False, it reads the trimmed step code in the second
' column, moves the active cell to the third column, sets the Lbl caption, and calls a loader
' helper with the connection, a data-set name, a display name, lblInfo and Bar. A code only means
' something inside its own method, because "01" loads different data in each version. Some methods
' also run a fixed step before the loop whether or not any row is checked, and Option Strict Off
' is needed because grid values are late-bound Objects compared with False and assigned to a
' String.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports cspModCommon.modCommon
Imports cspModComSpread.modComSpread
Imports cspVarSetup.modVarSetup

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

#Region "버전별 프로세스 "
    ''' <summary>
    ''' The single step for this version is code "01", which loads the data set jh20230611 through
    ''' jhAdd with an empty final argument. A checked row with any other code matches no Case and is
    ''' passed over silently, with no message.
    ''' </summary>
    Private Sub V10051540Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""

        With sprConvList.ActiveSheet
            ' The range runs from row 0 to the last row holding data, inclusive, so the final
            ' filled row is processed too, and empty rows below it are never visited.
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                ' Hidden rows are skipped even when their check cell is set, so a row that is
                ' filtered out of view never runs its step.
                If .Rows(ix).Visible = True Then
                    ' This is a late-bound comparison under Option Strict Off. A checked cell
                    ' holding True passes, while False is skipped, and so is an empty cell,
                    ' because Nothing compares as the default value False.
                    If .Cells(ix, 0).Value <> False Then
                        ' Column 1 holds the step code. An empty cell yields Nothing, which Trim
                        ' turns into an empty string that matches no Case.
                        strValue = .Cells(ix, 1).Value
                        ' The active cell moves to column 2 of the current row before the loader
                        ' is called, so the grid points at the step being worked on for the whole
                        ' length of the load.
                        .SetActiveCell(ix, 2)

                        ' Trim accepts padded codes such as " 01 ", but the match is exact text,
                        ' so "1" without the leading zero never matches "01".
                        Select Case Trim(strValue)
                            Case "01" '강원
                                ' Lbl gets the step caption here, while lblInfo and Bar are passed
                                ' to the helper itself as arguments.
                                Lbl.Text = "의료급여 보장기관기호(강원특별자치도) 업데이트..."
                                jhAdd(svCon, "jh20230611", "의료급여 보장기관기호(강원특별자치도)", lblInfo, Bar, "")
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Second-round loads for one effective date. Code "01" sends new items to sugaNAdd. Code "02"
    ''' sends changed items to sugaUAdd, which also receives the chkName and chkBigup controls, so
    ''' the form's option state at run time reaches that helper.
    ''' </summary>
    Private Sub V10051580Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""

        With sprConvList.ActiveSheet
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(ix).Visible = True Then
                    If .Cells(ix, 0).Value <> False Then
                        strValue = .Cells(ix, 1).Value
                        .SetActiveCell(ix, 2)

                        Select Case Trim(strValue)
                            Case "01"
                                Lbl.Text = "2023년 7월 1일 양방수가(신설) 2차 업데이트..."
                                sugaNAdd(svCon, "sugan20230701_2", "2023년 7월 1일 양방수가(신설) 2차", lblInfo, Bar, "") '텍스트 정보 표시 추가

                            Case "02"
                                Lbl.Text = "2023년 7월 1일 양방수가(변경) 2차 업데이트..."
                                sugaUAdd(svCon, "sugau20230701_2", "2023년 7월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Code "01" goes to hYakgaAdd with chkName, and "02" goes to sugaNAdd. Steps run in the grid's
    ''' row order, not in Case order, so moving the rows changes the sequence.
    ''' </summary>
    Private Sub V10051690Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""

        With sprConvList.ActiveSheet
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(ix).Visible = True Then
                    If .Cells(ix, 0).Value <> False Then
                        strValue = .Cells(ix, 1).Value
                        .SetActiveCell(ix, 2)

                        Select Case Trim(strValue)
                            Case "01"
                                Lbl.Text = "2023년 8월 1일 한약제제 업데이트..."
                                hYakgaAdd(svCon, "hyakga20230801", "2023년 8월 1일 한약제제", lblInfo, Bar, chkName)

                            Case "02"
                                Lbl.Text = "2023년 8월 1일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20230801", "2023년 8월 1일 양방수가(신설)", lblInfo, Bar, "") '텍스트 정보 표시 추가

                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Four steps for one effective date: deletions for two code families, then new and changed
    ''' items. Which of them run, and in what order, depends only on which rows are checked and how
    ''' the rows are ordered in the grid.
    ''' </summary>
    Private Sub V10051790Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""

        With sprConvList.ActiveSheet
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(ix).Visible = True Then
                    If .Cells(ix, 0).Value <> False Then
                        strValue = .Cells(ix, 1).Value
                        .SetActiveCell(ix, 2)

                        Select Case Trim(strValue)
                            Case "01"
                                Lbl.Text = "2023년 9월 1일 한방수가(삭제) 업데이트..."
                                ' The deletion helpers hsugaDAdd and sugaDAdd both take False as
                                ' their last argument in every version shown here.
                                hsugaDAdd(svCon, "hsugad20230901", "2023년 9월 1일 한방수가(삭제)", lblInfo, Bar, False)

                            Case "02"
                                Lbl.Text = "2023년 9월 1일 양방수가(삭제) 업데이트..."
                                sugaDAdd(svCon, "sugad20230901", "2023년 9월 1일 양방수가(삭제)", lblInfo, Bar, False)

                            Case "03"
                                Lbl.Text = "2023년 9월 1일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20230901", "2023년 9월 1일 양방수가(신설)", lblInfo, Bar, "") '텍스트 정보 표시 추가

                            Case "04"
                                Lbl.Text = "2023년 9월 1일 양방수가(변경) 업데이트..."
                                sugaUAdd(svCon, "sugau20230901", "2023년 9월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)

                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Two unrelated loads share this version: changed diagnosis codes through skNAdd, and
    ''' duplicate-diagnosis data through vCodeInSkAdd.
    ''' </summary>
    Private Sub V10051830Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""

        With sprConvList.ActiveSheet
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(ix).Visible = True Then
                    If .Cells(ix, 0).Value <> False Then
                        strValue = .Cells(ix, 1).Value
                        .SetActiveCell(ix, 2)

                        Select Case Trim(strValue)
                            Case "01"
                                Lbl.Text = "2023년 8월 31일 상병(변경) 업데이트..."
                                skNAdd(svCon, "sku20230831", "2023년 8월 31일 상병(변경)", lblInfo, Bar)

                            Case "02"
                                Lbl.Text = "2023년 8월 1일 중복상병 업데이트..."
                                ' The DELETE text restricted to vis_gubun = '2' is handed to
                                ' vCodeInSkAdd as an argument and is not executed here. The final
                                ' argument is False, whereas V10060010 calls the same helper with
                                ' an empty string and True.
                                vCodeInSkAdd(svCon, "vcodeinsk_2_20230801", "2023년 8월 1일 중복상병", lblInfo, Bar, " DELETE FROM vcodeinsk WHERE vis_gubun = '2' ", False)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    Private Sub V10060010Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""

        With sprConvList.ActiveSheet
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(ix).Visible = True Then
                    If .Cells(ix, 0).Value <> False Then
                        strValue = .Cells(ix, 1).Value
                        .SetActiveCell(ix, 2)

                        Select Case Trim(strValue)
                            Case "01"
                                Lbl.Text = "2023년 9월 1일 특정기호별상병 업데이트..."
                                ' This load passes an empty string where V10051830 passes a DELETE
                                ' statement, and it passes True as the last argument.
                                vCodeInSkAdd(svCon, "vcodeinsk20230901", "2023년 9월 1일 특정기호별상병", lblInfo, Bar, "", True)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Same pair of new and changed loads as in V10051580, differing only in the data-set names
    ''' sugan20231001 and sugau20231001.
    ''' </summary>
    Private Sub V10060050Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""

        With sprConvList.ActiveSheet
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(ix).Visible = True Then
                    If .Cells(ix, 0).Value <> False Then
                        strValue = .Cells(ix, 1).Value
                        .SetActiveCell(ix, 2)

                        Select Case Trim(strValue)
                            Case "01"
                                Lbl.Text = "2023년 10월 1일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20231001", "2023년 10월 1일 양방수가(신설)", lblInfo, Bar, "") '텍스트 정보 표시 추가

                            Case "02"
                                Lbl.Text = "2023년 10월 1일 양방수가(변경) 업데이트..."
                                sugaUAdd(svCon, "sugau20231001", "2023년 10월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)

                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Four tables for the non-covered-item report are loaded through tableDataAddODBCNew. Each
    ''' data-set name is passed on its own, with an empty fifth argument and True. V10070080 instead
    ''' passes a dated name, a separate table name and False.
    ''' </summary>
    Private Sub V10060070Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""

        With sprConvList.ActiveSheet
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(ix).Visible = True Then
                    If .Cells(ix, 0).Value <> False Then
                        strValue = .Cells(ix, 1).Value
                        .SetActiveCell(ix, 2)

                        Select Case Trim(strValue)
                            Case "01"
                                Lbl.Text = "비급여보고(기본자료) 업데이트..."
                                tableDataAddODBCNew(svCon, "bigupbase", "비급여보고(기본자료)", lblInfo, Bar, "", True)

                            Case "02"
                                Lbl.Text = "비급여보고(매칭코드) 업데이트..."
                                tableDataAddODBCNew(svCon, "bigupmatchcode", "비급여보고(매칭코드)", lblInfo, Bar, "", True)

                            Case "03"
                                Lbl.Text = "비급여보고(키워드) 업데이트..."
                                tableDataAddODBCNew(svCon, "bigupmatchkeyword", "비급여보고(키워드)", lblInfo, Bar, "", True)

                            Case "04"
                                Lbl.Text = "비급여보고(키워드세부) 업데이트..."
                                tableDataAddODBCNew(svCon, "bigupmatchkeywordsub", "비급여보고(키워드세부)", lblInfo, Bar, "", True)

                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' One table, nhicexsk, is loaded with the same argument pattern as the report tables in
    ''' V10060070.
    ''' </summary>
    Private Sub V10060100Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""

        With sprConvList.ActiveSheet
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(ix).Visible = True Then
                    If .Cells(ix, 0).Value <> False Then
                        strValue = .Cells(ix, 1).Value
                        .SetActiveCell(ix, 2)

                        Select Case Trim(strValue)
                            Case "01"
                                Lbl.Text = "비급여보고(제외상병) 업데이트..."
                                tableDataAddODBCNew(svCon, "nhicexsk", "비급여보고(제외상병)", lblInfo, Bar, "", True)

                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Five steps for one date that mix deletions, changes and new items across both code families.
    ''' The grid order of rows 01 to 05 decides whether deletions run before the additions.
    ''' </summary>
    Private Sub V10060130Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""

        With sprConvList.ActiveSheet
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(ix).Visible = True Then
                    If .Cells(ix, 0).Value <> False Then
                        strValue = .Cells(ix, 1).Value
                        .SetActiveCell(ix, 2)

                        Select Case Trim(strValue)
                            Case "01"
                                Lbl.Text = "2023년 11월 1일 한방수가(삭제) 업데이트..."
                                hsugaDAdd(svCon, "hsugad20231101", "2023년 11월 1일 한방수가(삭제)", lblInfo, Bar, False)

                            Case "02"
                                Lbl.Text = "2023년 11월 1일 한방수가(변경) 업데이트..."
                                ' hSugaUAdd takes chkName but not chkBigup, so only the name
                                ' option reaches the changed-item load for this family.
                                hSugaUAdd(svCon, "hsugau20231101", "2023년 11월 1일 한방수가(변경)", lblInfo, Bar, chkName)

                            Case "03"
                                Lbl.Text = "2023년 11월 1일 양방수가(삭제) 업데이트..."
                                sugaDAdd(svCon, "sugad20231101", "2023년 11월 1일 양방수가(삭제)", lblInfo, Bar, False)

                            Case "04"
                                Lbl.Text = "2023년 11월 1일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20231101", "2023년 11월 1일 양방수가(신설)", lblInfo, Bar, "") '텍스트 정보 표시 추가

                            Case "05"
                                Lbl.Text = "2023년 11월 1일 양방수가(변경) 업데이트..."
                                sugaUAdd(svCon, "sugau20231101", "2023년 11월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)

                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' New and changed loads for the dated 20231120 data sets, through the same helpers and flags
    ''' as the other sugaNAdd and sugaUAdd calls.
    ''' </summary>
    Private Sub V10070020Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""

        With sprConvList.ActiveSheet
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(ix).Visible = True Then
                    If .Cells(ix, 0).Value <> False Then
                        strValue = .Cells(ix, 1).Value
                        .SetActiveCell(ix, 2)

                        Select Case Trim(strValue)
                            Case "01"
                                Lbl.Text = "2023년 11월 20일 양방공상수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20231120", "2023년 11월 20일 양방공상수가(신설)", lblInfo, Bar, "") '텍스트 정보 표시 추가

                            Case "02"
                                Lbl.Text = "2023년 11월 20일 양방공상수가(변경) 업데이트..."
                                sugaUAdd(svCon, "sugau20231120", "2023년 11월 20일 양방공상수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub


    ''' <summary>
    ''' ktTableInsert runs once each time this method is called, before the loop and regardless of
    ''' the checked rows. It therefore still executes when the user has unchecked every row.
    ''' </summary>
    Private Sub V10070060Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""

        '"수탁검사코드 추가..."
        Call modVersionStructure.ktTableInsert("kt", "0921", "수탁검사", "", "")

        With sprConvList.ActiveSheet
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(ix).Visible = True Then
                    If .Cells(ix, 0).Value <> False Then
                        strValue = .Cells(ix, 1).Value
                        .SetActiveCell(ix, 2)

                        Select Case Trim(strValue)
                            Case "01"
                                Lbl.Text = "2024년 1월 1일 한방수가(삭제) 업데이트..."
                                hsugaDAdd(svCon, "hsugad20240101", "2024년 1월 1일 한방수가(삭제)", lblInfo, Bar, False)

                            Case "02"
                                Lbl.Text = "2024년 1월 1일 한방수가(신설) 업데이트..."
                                ' hSugaNAdd gets an empty final argument, matching the sugaNAdd
                                ' calls elsewhere in this file.
                                hSugaNAdd(svCon, "hsugan20240101", "2024년 1월 1일 한방수가(신설)", lblInfo, Bar, "")

                            Case "03"
                                Lbl.Text = "2024년 1월 1일 한방수가(변경) 업데이트..."
                                hSugaUAdd(svCon, "hsugau20240101", "2024년 1월 1일 한방수가(변경)", lblInfo, Bar, chkName)

                            Case "04"
                                Lbl.Text = "2024년 1월 1일 양방수가(삭제) 업데이트..."
                                sugaDAdd(svCon, "sugad20240101", "2024년 1월 1일 양방수가(삭제)", lblInfo, Bar, False)

                            Case "05"
                                Lbl.Text = "2024년 1월 1일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20240101", "2024년 1월 1일 양방수가(신설)", lblInfo, Bar, "")

                            Case "06"
                                Lbl.Text = "2024년 1월 1일 양방수가(변경) 첫번째 업데이트..."
                                ' The changed items for this date are split into four data sets
                                ' with the suffixes _I to _IV, on rows 06 to 09, so any subset can
                                ' be checked. Apart from the names, all four use identical
                                ' sugaUAdd arguments.
                                sugaUAdd(svCon, "sugau20240101_I", "2024년 1월 1일 첫번째 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)

                            Case "07"
                                Lbl.Text = "2024년 1월 1일 양방수가(변경) 두번째 업데이트..."
                                sugaUAdd(svCon, "sugau20240101_II", "2024년 1월 1일 두번째 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)

                            Case "08"
                                Lbl.Text = "2024년 1월 1일 양방수가(변경) 세번째 업데이트..."
                                sugaUAdd(svCon, "sugau20240101_III", "2024년 1월 1일 세번째 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)

                            Case "09"
                                Lbl.Text = "2024년 1월 1일 양방수가(변경) 네번째 업데이트..."
                                sugaUAdd(svCon, "sugau20240101_IV", "2024년 1월 1일 네번째 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' The code-table entry is added before any row is examined. Rows 01 to 03 feed the
    ''' infectious-disease report data, and 04 and 05 load the 20231201 new and changed items.
    ''' </summary>
    Private Sub V10070080Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""

        '"국가코드 추가..."
        Call modVersionStructure.ktTableInsert("kt", "2054", "국가코드", "", "")

        With sprConvList.ActiveSheet
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(ix).Visible = True Then
                    If .Cells(ix, 0).Value <> False Then
                        strValue = .Cells(ix, 1).Value
                        .SetActiveCell(ix, 2)

                        Select Case Trim(strValue)
                            Case "01"
                                Lbl.Text = "감염병자동신고(국가코드) 업데이트..."
                                ' brAdd is called with only the connection, names and progress
                                ' controls, with no option controls or flags.
                                brAdd(svCon, "br20240101", "감염병자동신고(국가코드)", lblInfo, Bar)

                            Case "02"
                                Lbl.Text = "감염병자동신고(기본자료) 업데이트..."
                                ' Here the data-set name carries a date suffix, the fifth argument
                                ' supplies the bare table name infectbase, and the last argument
                                ' is False. This differs from the report loads in V10060070, which
                                ' pass an empty fifth argument and True.
                                tableDataAddODBCNew(svCon, "infectbase20240101", "감염병자동신고(기본자료)", lblInfo, Bar, "infectbase", False)

                            Case "03"
                                Lbl.Text = "감염병자동신고(감염병코드) 업데이트..."
                                tableDataAddODBCNew(svCon, "infectcode20240101", "감염병자동신고(감염병코드)", lblInfo, Bar, "infectcode", False)

                            Case "04"
                                Lbl.Text = "2023년 12월 1일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20231201", "2023년 12월 1일 양방수가(신설)", lblInfo, Bar, "") '텍스트 정보 표시 추가

                            Case "05"
                                Lbl.Text = "2023년 12월 1일 양방수가(변경) 업데이트..."
                                sugaUAdd(svCon, "sugau20231201", "2023년 12월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)

                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    Private Sub V10070090Conversion(ByVal svCon As OdbcConnection)
        Dim ix As Integer = 0
        Dim strValue As String = ""


        ' The delete removes medilist rows whose ml_index is '7' and whose ml_sungbun is COP or
        ' EAT. It runs on every call, before the loop and whether or not any row is checked.
        Dim strSql As String = " DELETE FROM medilist "
        strSql += " WHERE ml_index = '7' "
        strSql += " AND ml_sungbun IN ( 'COP', 'EAT' ) "
        ' The statement is executed on myCon with WSREC.DBDir, whereas the loader inside the loop
        ' receives svCon.
        Call My_EXECUTE(myCon, strSql, WSREC.DBDir)

        With sprConvList.ActiveSheet
            For ix = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(ix).Visible = True Then
                    If .Cells(ix, 0).Value <> False Then

                        strValue = .Cells(ix, 1).Value
                        .SetActiveCell(ix, 2)

                        Select Case Trim(strValue)
                            Case "01"
                                Lbl.Text = "2023년 12월 1일 DRG 별도보상항목 업데이트..."
                                ' Because the delete above runs before the loop, mediListAdd
                                ' always works against a medilist from which those COP and EAT
                                ' rows are already gone. Its data-set name is medilist20231201,
                                ' and its final argument is empty.
                                mediListAdd(svCon, "medilist20231201", "2023년 1월 1일 DRG 별도보상항목", lblInfo, Bar, "")
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

#End Region


End Class
