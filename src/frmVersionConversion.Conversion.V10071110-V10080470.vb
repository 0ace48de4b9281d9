' Runs the database update steps for a series of program versions, one method per version, all
' driven by the conversion grid sprConvList on this form. Each method may first apply fixed steps
' such as kt or hkt inserts and table changes, some only when WSREC.HanbangYn is true. It then
' walks the grid from top to bottom and runs the job named by the code in column 1 of each
' visible, checked row. Every job receives the shared ODBC connection and the lblInfo and Bar
' controls, while the method writes its own caption to Lbl just before the call. The same code
' starts different jobs in different methods, so the rows in the grid decide what a given method
' runs.
Option Strict Off
Option Explicit On

Imports pelnodexModCommon

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Adds one kt entry and applies the br table change, repeating that change for hbr only when
    ''' WSREC.HanbangYn is true. These steps run before the grid is read, so they happen even when
    ''' no row is checked.
    ''' </summary>
    Private Sub V10071110Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        ' The For statement below assigns i its start value, so this initial 0 has no effect; the
        ' same holds in every method in this file.
        Dim i As Integer = 0

        Call ktTableInsert("kt", "0145", "치매주치의 시범사업", "", "")

        Call brTableAlter20240801("br")

        If WSREC.HanbangYn Then
            Call brTableAlter20240801("hbr")
        End If

        With sprConvList.ActiveSheet
            ' GetLastNonEmptyRow with the Data flag stops at the last row holding data, so
            ' trailing blank rows are never visited. Rows are handled in sheet order, and that
            ' order, not the code numbers, decides the order the jobs run in.
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                ' Hidden rows are skipped even when their checkbox is set, so hiding a row removes
                ' its job from the run.
                If Not .Rows(i).Visible Then
                Else
                    ' Column 0 is compared with False through late binding, which Option Strict
                    ' Off at the top of the file permits; the row goes on to the job only when
                    ' this comparison is not true.
                    If .Cells(i, 0).Value = False Then
                    Else
                        ' Column 1 holds the job code. It is trimmed before matching, so a value
                        ' such as " 01" still selects case 01.
                        Dim strBuCode As String = CType(.Cells(i, 1).Value, String)

                        ' Moves focus to column 2 of the row about to run, before the caption and
                        ' the job, so the grid shows which row is being processed.
                        .SetActiveCell(i, 2)

                        ' A code with no matching Case is ignored without any message, and the
                        ' loop moves on to the next row.
                        Select Case Trim(strBuCode)
                            Case "01"
                                Lbl.Text = "특정기호 업데이트..."
                                Call brAdd(svCon, "br20240726", "특정기호", lblInfo, Bar)
                            Case "02"
                                Lbl.Text = "특정기호별 상병 업데이트..."
                                ' Passes an empty string and True as the last two arguments.
                                ' Compare V10080030Conversion, which passes a DELETE limited to
                                ' vis_gubun '0' together with False.
                                Call vCodeInSkAdd(svCon, "vcodeinsk20240726", "특정기호별 상병", lblInfo, Bar, "", True)
                            Case "03"
                                Lbl.Text = "2024년 8월 1일 양방수가(신설) 업데이트..."
                                Call sugaNAdd(svCon, "sugan20240801", "2024년 8월 1일 양방수가(신설)", lblInfo, Bar, "")
                            Case "04"
                                Lbl.Text = "2024년 8월 1일 양방수가(변경) 업데이트..."
                                ' The form's chkName and chkBigup controls are passed through as
                                ' they are, followed by an empty string and False; every sugaUAdd
                                ' call in this file uses these same trailing arguments.
                                Call sugaUAdd(svCon, "sugau20240801", "2024년 8월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' No fixed steps come before the loop here, so all of this method's work depends on which rows
    ''' are checked.
    ''' </summary>
    Private Sub V10080010Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim i As Integer = 0

        With sprConvList.ActiveSheet
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                If Not .Rows(i).Visible Then
                Else
                    If .Cells(i, 0).Value = False Then
                    Else
                        Dim strBuCode As String = CType(.Cells(i, 1).Value, String)

                        .SetActiveCell(i, 2)

                        Select Case Trim(strBuCode)
                            Case "01"
                                Lbl.Text = "2024년 8월 1일 한방첩약약재 제품코드 업데이트..."
                                ' Sends a versioned source name to the generic loader with
                                ' herbsmedbasis as the target and False as the last flag. Every
                                ' later herbsmedbasis load in this file follows this pattern with
                                ' only the source name and caption changed.
                                Call tableDataAddODBCNew(svCon, "herbsmedbasis20240801", "2024년 8월 1일 한방첩약약재 제품코드", lblInfo, Bar, "herbsmedbasis", False)
                            Case "02"
                                Lbl.Text = "특정기호별 상병 업데이트..."
                                ' Makes the same vcodeinsk call with the same source as code 02 of
                                ' V10071110Conversion, so when both versions run, that source is
                                ' submitted twice.
                                Call vCodeInSkAdd(svCon, "vcodeinsk20240726", "특정기호별 상병", lblInfo, Bar, "", True)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' The two hkt inserts run only when WSREC.HanbangYn is true and, like every pre-loop step,
    ''' they do not depend on the grid.
    ''' </summary>
    Private Sub V10080020Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim i As Integer = 0

        If WSREC.HanbangYn Then
            Call ktTableInsert("hkt", "1400", "정액수가", "", "")
            Call ktTableInsert("hkt", "1410", "정액수가", "", "")
        End If

        With sprConvList.ActiveSheet
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                If Not .Rows(i).Visible Then
                Else
                    If .Cells(i, 0).Value = False Then
                    Else
                        Dim strBuCode As String = CType(.Cells(i, 1).Value, String)

                        .SetActiveCell(i, 2)

                        Select Case Trim(strBuCode)
                            Case "01"
                                Lbl.Text = "2024년 8월 1일 한방수가(신설) 2차 업데이트..."
                                ' The _2 suffix on the source name matches the second-batch
                                ' wording in the caption; the label text passed as the third
                                ' argument repeats the caption shown in Lbl.
                                Call hSugaNAdd(svCon, "hsugan20240801_2", "2024년 8월 1일 한방수가(신설) 2차", lblInfo, Bar, "")
                            Case "02"
                                Lbl.Text = "2024년 8월 1일 양방수가(신설) 2차 업데이트..."
                                Call sugaNAdd(svCon, "sugan20240801_2", "2024년 8월 1일 양방수가(신설) 2차", lblInfo, Bar, "")
                            Case "03"
                                Lbl.Text = "2024년 8월 1일 양방수가(변경) 2차 업데이트..."
                                Call sugaUAdd(svCon, "sugau20240801_2", "2024년 8월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Repeats the pre-loop hkt inserts and cases 01 to 03 of V10080020Conversion word for word,
    ''' then adds cases 04 and 05. When both methods run, those inserts and loads are requested a
    ''' second time.
    ''' </summary>
    Private Sub V10080030Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim i As Integer = 0

        If WSREC.HanbangYn Then
            Call ktTableInsert("hkt", "1400", "정액수가", "", "")
            Call ktTableInsert("hkt", "1410", "정액수가", "", "")
        End If

        With sprConvList.ActiveSheet
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                If Not .Rows(i).Visible Then
                Else
                    If .Cells(i, 0).Value = False Then
                    Else
                        Dim strBuCode As String = CType(.Cells(i, 1).Value, String)

                        .SetActiveCell(i, 2)

                        Select Case Trim(strBuCode)
                            Case "01"
                                Lbl.Text = "2024년 8월 1일 한방수가(신설) 2차 업데이트..."
                                Call hSugaNAdd(svCon, "hsugan20240801_2", "2024년 8월 1일 한방수가(신설) 2차", lblInfo, Bar, "")
                            Case "02"
                                Lbl.Text = "2024년 8월 1일 양방수가(신설) 2차 업데이트..."
                                Call sugaNAdd(svCon, "sugan20240801_2", "2024년 8월 1일 양방수가(신설) 2차", lblInfo, Bar, "")
                            Case "03"
                                Lbl.Text = "2024년 8월 1일 양방수가(변경) 2차 업데이트..."
                                Call sugaUAdd(svCon, "sugau20240801_2", "2024년 8월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, "", False)
                            Case "04"
                                Lbl.Text = "특정기호 업데이트..."
                                ' Loads the same br source that code 01 of V10071110Conversion
                                ' loads.
                                Call brAdd(svCon, "br20240726", "특정기호", lblInfo, Bar)
                            Case "05"
                                Lbl.Text = "특정기호별 상병 업데이트..."
                                ' Unlike the earlier vcodeinsk calls, this one passes a DELETE
                                ' restricted to rows whose vis_gubun is '0', together with False.
                                ' Rows with any other vis_gubun value fall outside that statement.
                                Call vCodeInSkAdd(svCon, "vcodeinsk20240726", "특정기호별 상병", lblInfo, Bar, " DELETE FROM vcodeinsk WHERE vis_gubun = '0' ", False)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Inserts code 0177 into kt for every installation, and into hkt only when WSREC.HanbangYn is
    ''' true.
    ''' </summary>
    Private Sub V10080130Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim i As Integer = 0

        Call ktTableInsert("kt", "0177", "전액청구항목", "", "")

        If WSREC.HanbangYn Then
            Call ktTableInsert("hkt", "0177", "전액청구항목", "", "")
        End If

        With sprConvList.ActiveSheet
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                If Not .Rows(i).Visible Then
                Else
                    If .Cells(i, 0).Value = False Then
                    Else
                        Dim strBuCode As String = CType(.Cells(i, 1).Value, String)

                        .SetActiveCell(i, 2)

                        Select Case Trim(strBuCode)
                            Case "01"
                                Lbl.Text = "2024년 8월 28일 양방수가(삭제) 업데이트..."
                                ' The deletion list has code 01 and the new-code list has code 02,
                                ' but which one runs first depends on the grid's row order, not on
                                ' these codes.
                                Call sugaDAdd(svCon, "sugad20240828", "2024년 8월 28일 양방수가(삭제)", lblInfo, Bar, False)
                            Case "02"
                                Lbl.Text = "2024년 8월 28일 양방수가(신설) 업데이트..."
                                Call sugaNAdd(svCon, "sugan20240828", "2024년 8월 28일 양방수가(신설)", lblInfo, Bar, "")
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Like V10080010Conversion, this method runs no fixed steps and loads a herbsmedbasis source
    ''' plus new and changed suga lists, each only when its row is checked.
    ''' </summary>
    Private Sub V10080140Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim i As Integer = 0

        With sprConvList.ActiveSheet
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                If Not .Rows(i).Visible Then
                Else
                    If .Cells(i, 0).Value = False Then
                    Else
                        Dim strBuCode As String = CType(.Cells(i, 1).Value, String)

                        .SetActiveCell(i, 2)

                        Select Case Trim(strBuCode)
                            Case "01"
                                Lbl.Text = "2024년 9월 1일 한방첩약약재 제품코드 업데이트..."
                                Call tableDataAddODBCNew(svCon, "herbsmedbasis20240901", "2024년 9월 1일 한방첩약약재 제품코드", lblInfo, Bar, "herbsmedbasis", False)
                            Case "02"
                                Lbl.Text = "2024년 9월 1일 양방수가(신설) 업데이트..."
                                Call sugaNAdd(svCon, "sugan20240901", "2024년 9월 1일 양방수가(신설)", lblInfo, Bar, "")
                            Case "03"
                                Lbl.Text = "2024년 9월 1일 양방수가(변경) 업데이트..."
                                Call sugaUAdd(svCon, "sugau20240901", "2024년 9월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    Private Sub V10080180Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim i As Integer = 0

        ' Both kt inserts run before the loop with the same label argument. Unlike
        ' V10080130Conversion, nothing is written to hkt here, even when WSREC.HanbangYn is true.
        Call ktTableInsert("kt", "0518", "전액청구항목", "", "")
        Call ktTableInsert("kt", "0852", "전액청구항목", "", "")

        With sprConvList.ActiveSheet
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                If Not .Rows(i).Visible Then
                Else
                    If .Cells(i, 0).Value = False Then
                    Else
                        Dim strBuCode As String = CType(.Cells(i, 1).Value, String)

                        .SetActiveCell(i, 2)

                        Select Case Trim(strBuCode)
                            Case "01"
                                Lbl.Text = "2024년 9월 10일 한방수가(신설) 업데이트..."
                                Call hSugaNAdd(svCon, "hsugan20240910", "2024년 9월 10일 한방수가(신설)", lblInfo, Bar, "")
                            Case "02"
                                Lbl.Text = "2024년 9월 10일 한방수가(삭제) 2차 업데이트..."
                                ' hsugaDAdd handles the hsuga deletion list here, and sugaDAdd
                                ' handles the matching suga list at case 04. Both take a source
                                ' name, label text, the progress controls and False.
                                Call hsugaDAdd(svCon, "hsugad20240910_2", "2024년 9월 10일 한방수가(삭제) 2차", lblInfo, Bar, False)
                            Case "03"
                                Lbl.Text = "2024년 9월 10일 양방수가(신설) 업데이트..."
                                Call sugaNAdd(svCon, "sugan20240910", "2024년 9월 10일 양방수가(신설)", lblInfo, Bar, "")
                            Case "04"
                                Lbl.Text = "2024년 9월 10일 양방수가(삭제) 2차 업데이트..."
                                Call sugaDAdd(svCon, "sugad20240910_2", "2024년 9월 10일 양방수가(삭제) 2차", lblInfo, Bar, False)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Runs up to four hsuga and suga deletion, new and changed loads. There are no fixed steps
    ''' before the loop, so nothing happens unless a row is checked.
    ''' </summary>
    Private Sub V10080240Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim i As Integer = 0

        With sprConvList.ActiveSheet
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                If Not .Rows(i).Visible Then
                Else
                    If .Cells(i, 0).Value = False Then
                    Else
                        Dim strBuCode As String = CType(.Cells(i, 1).Value, String)

                        .SetActiveCell(i, 2)

                        Select Case Trim(strBuCode)
                            Case "01"
                                Lbl.Text = "2024년 9월 30일 한방수가(삭제) 업데이트..."
                                Call hsugaDAdd(svCon, "hsugad20240930", "2024년 9월 30일 한방수가(삭제)", lblInfo, Bar, False)
                            Case "02"
                                Lbl.Text = "2024년 9월 30일 양방수가(삭제) 업데이트..."
                                Call sugaDAdd(svCon, "sugad20240930", "2024년 9월 30일 한방수가(삭제)", lblInfo, Bar, False)
                            Case "03"
                                Lbl.Text = "2024년 9월 30일 양방수가(신설) 업데이트..."
                                Call sugaNAdd(svCon, "sugan20240930", "2024년 9월 30일 양방수가(신설)", lblInfo, Bar, "")
                            Case "04"
                                Lbl.Text = "2024년 9월 30일 양방수가(변경) 업데이트..."
                                Call sugaUAdd(svCon, "sugau20240930", "2024년 9월 30일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Loads a herbsmedbasis source and then suga deletion and new-code lists, each only when its
    ''' row is both visible and checked.
    ''' </summary>
    Private Sub V10080250Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim i As Integer = 0

        With sprConvList.ActiveSheet
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                If Not .Rows(i).Visible Then
                Else
                    If .Cells(i, 0).Value = False Then
                    Else
                        Dim strBuCode As String = CType(.Cells(i, 1).Value, String)

                        .SetActiveCell(i, 2)

                        Select Case Trim(strBuCode)
                            Case "01"
                                Lbl.Text = "2024년 10월 1일 한방첩약약재 제품코드 업데이트..."
                                Call tableDataAddODBCNew(svCon, "herbsmedbasis20241001", "2024년 10월 1일 한방첩약약재 제품코드", lblInfo, Bar, "herbsmedbasis", False)
                            Case "02"
                                Lbl.Text = "2024년 10월 1일 양방수가(삭제) 업데이트..."
                                Call sugaDAdd(svCon, "sugad20241001", "2024년 10월 1일 한방수가(삭제)", lblInfo, Bar, False)
                            Case "03"
                                Lbl.Text = "2024년 10월 1일 양방수가(신설) 업데이트..."
                                Call sugaNAdd(svCon, "sugan20241001", "2024년 10월 1일 양방수가(신설)", lblInfo, Bar, "")
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Handles a single code, so only a grid row whose code is 01 does any work here.
    ''' </summary>
    Private Sub V10080270Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim i As Integer = 0

        With sprConvList.ActiveSheet
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                If Not .Rows(i).Visible Then
                Else
                    If .Cells(i, 0).Value = False Then
                    Else
                        Dim strBuCode As String = CType(.Cells(i, 1).Value, String)

                        .SetActiveCell(i, 2)

                        Select Case Trim(strBuCode)
                            Case "01"
                                ' bigupBaseAlter2024_2 runs inside case 01, before the caption is
                                ' set and before the load into bigupbase. The table change
                                ' therefore happens only when this row is checked, and it always
                                ' comes before that load.
                                Call bigupBaseAlter2024_2()
                                Lbl.Text = "2024년 하반기 비급여보고(기본자료) 업데이트..."
                                Call tableDataAddODBCNew(svCon, "bigupbase2024_2", "2024년 하반기 비급여보고(기본자료)", lblInfo, Bar, "bigupbase", False)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Handles up to five jobs that mix herbsmedbasis, hsuga and suga loads; as elsewhere, each
    ''' job's row position in the grid sets its turn.
    ''' </summary>
    Private Sub V10080320Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim i As Integer = 0

        With sprConvList.ActiveSheet
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                If Not .Rows(i).Visible Then
                Else
                    If .Cells(i, 0).Value = False Then
                    Else
                        Dim strBuCode As String = CType(.Cells(i, 1).Value, String)

                        .SetActiveCell(i, 2)

                        Select Case Trim(strBuCode)
                            Case "01"
                                Lbl.Text = "2024년 11월 1일 한방첩약약재 제품코드 업데이트..."
                                Call tableDataAddODBCNew(svCon, "herbsmedbasis20241101", "2024년 11월 1일 한방첩약약재 제품코드", lblInfo, Bar, "herbsmedbasis", False)
                            Case "02"
                                Lbl.Text = "2024년 11월 1일 한방수가(신설) 업데이트..."
                                Call hSugaNAdd(svCon, "hsugan20241101", "2024년 11월 1일 한방수가(신설)", lblInfo, Bar, "")
                            Case "03"
                                Lbl.Text = "2024년 11월 1일 양방수가(삭제) 업데이트..."
                                Call sugaDAdd(svCon, "sugad20241101", "2024년 11월 1일 양방수가(삭제)", lblInfo, Bar, False)
                            Case "04"
                                Lbl.Text = "2024년 11월 1일 양방수가(신설) 업데이트..."
                                Call sugaNAdd(svCon, "sugan20241101", "2024년 11월 1일 양방수가(신설)", lblInfo, Bar, "")
                            Case "05"
                                Lbl.Text = "2024년 11월 1일 양방수가(변경) 업데이트..."
                                Call sugaUAdd(svCon, "sugau20241101", "2024년 11월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

    Private Sub V10080470Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim i As Integer = 0

        ' baseJumsuAlter2025 runs once before the grid is read, so it happens even when the
        ' point-price row below is not checked.
        Call baseJumsuAlter2025()

        With sprConvList.ActiveSheet
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                If Not .Rows(i).Visible Then
                Else
                    If .Cells(i, 0).Value = False Then
                    Else
                        Dim strBuCode As String = CType(.Cells(i, 1).Value, String)

                        .SetActiveCell(i, 2)

                        Select Case Trim(strBuCode)
                            Case "01"
                                Lbl.Text = "2025년 1월 1일 점수당단가 업데이트..."
                                ' pointPerPriceAdd is the only job in this file that takes no
                                ' connection or progress controls. It receives a day key in
                                ' yyyymmdd form and six numeric literals, and changing any value
                                ' requires editing this call.
                                Call pointPerPriceAdd("20250101", 102.1, 94.1, 82.2, 96, 102.4, 82.5)
                            Case "02"
                                Lbl.Text = "2025년 1월 1일 주진단불가 상병 업데이트..."
                                ' Passes a DELETE limited to vis_gubun '3' with False, the same
                                ' form V10080030Conversion uses for vis_gubun '0'. Rows with other
                                ' vis_gubun values fall outside that statement.
                                Call vCodeInSkAdd(svCon, "vcodeinsk_3_20250101", "2025년 1월 1일 주진단불가 상병", lblInfo, Bar,
                                                  " DELETE FROM vcodeinsk WHERE vis_gubun = '3' ", False)
                            Case "03"
                                Lbl.Text = "2024년 12월 1일 한방첩약약재 제품코드 업데이트..."
                                ' Codes 03 to 07 load the lists whose captions name the earlier
                                ' month, while codes 01 and 02 cover the new year. The code
                                ' numbers set no order, since the grid rows decide which job runs
                                ' first.
                                Call tableDataAddODBCNew(svCon, "herbsmedbasis20241201", "2024년 12월 1일 한방첩약약재 제품코드", lblInfo, Bar, "herbsmedbasis", False)
                            Case "04"
                                Lbl.Text = "2024년 12월 1일 한방수가(삭제) 업데이트..."
                                Call hsugaDAdd(svCon, "hsugad20241201", "2024년 12월 1일 한방수가(삭제)", lblInfo, Bar, False)
                            Case "05"
                                Lbl.Text = "2024년 12월 1일 양방수가(삭제) 업데이트..."
                                Call sugaDAdd(svCon, "sugad20241201", "2024년 12월 1일 양방수가(삭제)", lblInfo, Bar, False)
                            Case "06"
                                Lbl.Text = "2024년 12월 1일 양방수가(신설) 업데이트..."
                                Call sugaNAdd(svCon, "sugan20241201", "2024년 12월 1일 양방수가(신설)", lblInfo, Bar, "")
                            Case "07"
                                Lbl.Text = "2024년 12월 1일 양방수가(변경) 업데이트..."
                                ' This is the last changed-suga load in the file and passes the
                                ' same chkName, chkBigup, empty string and False arguments as
                                ' every other sugaUAdd call.
                                Call sugaUAdd(svCon, "sugau20241201", "2024년 12월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next
        End With
    End Sub

End Class
