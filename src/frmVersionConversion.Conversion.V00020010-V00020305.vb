' Runs a set of data-conversion steps, one private sub per version named in the sub, each taking
' an open ODBC connection. Some subs first call ktTableInsert with fixed code and name pairs,
' adding the "hkt" copies only when modCommon.WSREC.HanbangYn is true. Each sub then walks
' sprConvList's active sheet from the top row to the last row with data. For each visible row
' whose column 0 value is not False, it reads the trimmed text of column 1 as a step code, points
' the active cell at column 2 of that row, sets Lbl to a progress text and calls one helper. That
' helper gets a fixed first name, a label, lblInfo, Bar and further arguments. Steps therefore run
' in sheet row order, and a row whose code matches no Case has no effect.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Data.Odbc
Imports DevComponents.DotNetBar
Imports cspModCommon

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Adds kt codes 0214 to 0216 before any sheet row is read, so these inserts happen even when
    ''' no row is selected. Both of its steps pass the same su_hcode and su_mcode condition to their
    ''' helpers.
    ''' </summary>
    Private Sub V00020010Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0

        ' The third and fourth arguments are empty strings in every ktTableInsert call in this
        ' file; only the table name, code and name vary.
        ktTableInsert("kt", "0214", "2인실입원료", "", "")
        ktTableInsert("kt", "0215", "3인실입원료", "", "")
        ktTableInsert("kt", "0216", "1인실입원료", "", "")
        ' The hkt inserts repeat the kt codes and names one for one, and all of them are skipped
        ' when HanbangYn is false.
        If modCommon.WSREC.HanbangYn Then
            ktTableInsert("hkt", "0214", "2인실입원료", "", "")
            ktTableInsert("hkt", "0215", "3인실입원료", "", "")
            ktTableInsert("hkt", "0216", "1인실입원료", "", "")
        End If

        With sprConvList.ActiveSheet
            ' With the Data flag, GetLastNonEmptyRow gives the index of the last row that holds
            ' data. On a sheet with no data it reports -1, and the loop below then does not run.
            Dim myLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            i = 0
            ' The bound is read once before the loop, so rows added during the run are not
            ' visited. Example: if the last data row is 3, rows 0, 1, 2 and 3 are checked.
            Do While i <= myLastRow
                ' Hidden rows are skipped even when their column 0 is set. The comparison is made
                ' on the cell's Object value, so any value other than False lets the row run.
                If .Rows(i).Visible = True AndAlso .Cells(i, 0).Value <> False Then
                    ' CStr turns an empty cell into an empty string, which matches no Case, so
                    ' such a row is passed over.
                    Dim strCellValue1 As String = CStr(.Cells(i, 1).Value)
                    ' The active cell moves to column 2 of the row before its helper runs, so the
                    ' sheet shows the step in progress while it works.
                    .SetActiveCell(i, 2)

                    ' Trim lets a code such as " 01 " still match Case "01". Codes are compared as
                    ' text, so "1" does not match "01".
                    Select Case Trim(strCellValue1)
                        Case "01"
                            Lbl.Text = "2019년 7월 1일 한방수가(신설) 업데이트..."
                            ' Both calls in this sub pass the condition su_hcode = '02' AND
                            ' su_mcode = '16', written as SQL text. Most calls in the later subs
                            ' pass an empty string in this position.
                            hSugaNAdd(svCon, "hsugan20190701_2", "2019년 7월 1일 한방수가(신설)", lblInfo, Bar, " su_hcode = '02' AND su_mcode = '16' ")
                        Case "02"
                            Lbl.Text = "2019년 7월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20190701_2", "2019년 7월 1일 양방수가(신설)", lblInfo, Bar, " su_hcode = '02' AND su_mcode = '16' ")
                    End Select
                End If

                ' The counter moves on only after the helper for the current row has returned, so
                ' steps never overlap.
                i = i + 1
            Loop
        End With
    End Sub

    ''' <summary>
    ''' Has a single step and no kt inserts. Its condition compares ls_ymd as text with '20190701'.
    ''' Eight-digit strings of equal length sort the same way as the dates they spell, so the
    ''' comparison keeps rows on or after that day.
    ''' </summary>
    Private Sub V00020020Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0

        With sprConvList.ActiveSheet
            Dim myLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            i = 0
            Do While i <= myLastRow
                If .Rows(i).Visible = True AndAlso .Cells(i, 0).Value <> False Then
                    Dim strCellValue1 As String = CStr(.Cells(i, 1).Value)
                    .SetActiveCell(i, 2)

                    Select Case Trim(strCellValue1)
                        Case "01"
                            Lbl.Text = "2019년 7월 1일 위탁검사업체 질가산율 재 업데이트..."
                            labSiteAdd(svCon, "labsite", "2019년 7월 1일 위탁검사업체 질가산율 재", lblInfo, Bar, " ls_ymd >= '20190701' ")
                    End Select
                End If

                i = i + 1
            Loop
        End With
    End Sub

    ''' <summary>
    ''' Runs up to four steps. The sugaDAdd and sugaUAdd calls end with False. sugaUAdd receives
    ''' chkName and chkBigup, and hYakgaAdd receives chkName, so whatever those members hold at run
    ''' time reaches the helpers.
    ''' </summary>
    Private Sub V00020085Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0

        With sprConvList.ActiveSheet
            Dim myLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            i = 0
            Do While i <= myLastRow
                If .Rows(i).Visible = True AndAlso .Cells(i, 0).Value <> False Then
                    Dim strCellValue1 As String = CStr(.Cells(i, 1).Value)
                    .SetActiveCell(i, 2)

                    Select Case Trim(strCellValue1)
                        Case "01"
                            Lbl.Text = "2019년 8월 1일 양방수가(삭제) 업데이트..."
                            ' The first argument of each helper call carries the same date digits
                            ' as its label text, for example sugad20190801 for the 2019-08-01
                            ' label.
                            sugaDAdd(svCon, "sugad20190801", "2019년 8월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2019년 8월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20190801", "2019년 8월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "03"
                            Lbl.Text = "2019년 8월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20190801", "2019년 8월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "04"
                            Lbl.Text = "2019년 8월 1일 한약제제 업데이트..."
                            hYakgaAdd(svCon, "hyakga20190801", "2019년 8월 1일 한약제제", lblInfo, Bar, chkName)
                    End Select
                End If

                i = i + 1
            Loop
        End With
    End Sub

    ''' <summary>
    ''' Uses the same three helper kinds as the previous sub but has no hYakgaAdd step, so only
    ''' codes 01 to 03 do anything here.
    ''' </summary>
    Private Sub V00020120Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0

        With sprConvList.ActiveSheet
            Dim myLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            i = 0
            Do While i <= myLastRow
                If .Rows(i).Visible = True AndAlso .Cells(i, 0).Value <> False Then
                    Dim strCellValue1 As String = CStr(.Cells(i, 1).Value)
                    .SetActiveCell(i, 2)

                    Select Case Trim(strCellValue1)
                        Case "01"
                            Lbl.Text = "2019년 9월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20190901", "2019년 9월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2019년 9월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20190901", "2019년 9월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "03"
                            Lbl.Text = "2019년 9월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20190901", "2019년 9월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If

                i = i + 1
            Loop
        End With
    End Sub

    ''' <summary>
    ''' Has six steps. Run order follows the sheet rows, not the Case order. If the row with code 05
    ''' sits above the row with 04, sugaUAdd runs before sugaNAdd.
    ''' </summary>
    Private Sub V00020175Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0

        With sprConvList.ActiveSheet
            Dim myLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            i = 0
            Do While i <= myLastRow
                If .Rows(i).Visible = True AndAlso .Cells(i, 0).Value <> False Then
                    Dim strCellValue1 As String = CStr(.Cells(i, 1).Value)
                    .SetActiveCell(i, 2)

                    Select Case Trim(strCellValue1)
                        Case "01"
                            Lbl.Text = "2019년 10월 1일 한방수가(삭제) 업데이트..."
                            hsugaDAdd(svCon, "hsugad20191001", "2019년 10월 1일 한방수가(삭제)", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2019년 10월 1일 한방수가(신설) 업데이트..."
                            ' The hSugaNAdd call takes the same argument layout as sugaNAdd, with
                            ' an empty condition string.
                            hSugaNAdd(svCon, "hsugan20191001", "2019년 10월 1일 한방수가(신설)", lblInfo, Bar, "")
                        Case "03"
                            Lbl.Text = "2019년 10월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20191001", "2019년 10월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "04"
                            Lbl.Text = "2019년 10월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20191001", "2019년 10월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "05"
                            Lbl.Text = "2019년 10월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20191001", "2019년 10월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "06"
                            Lbl.Text = "2019년 10월 1일 한약제제 업데이트..."
                            hYakgaAdd(svCon, "hyakga20191001", "2019년 10월 1일 한약제제", lblInfo, Bar, chkName)
                    End Select
                End If

                i = i + 1
            Loop
        End With
    End Sub

    ''' <summary>
    ''' Inserts kt codes 0152 and 0153, and their hkt copies, before the loop. Step 01 calls
    ''' pointPerPriceAdd, the only helper in this file that is not given the connection, lblInfo or
    ''' Bar.
    ''' </summary>
    Private Sub V00020200Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0

        ktTableInsert("kt", "0152", "요양병원 지역사회 연계료", "", "")
        ktTableInsert("kt", "0153", "요양병원 지역사회 연계 교통비", "", "")
        If modCommon.WSREC.HanbangYn Then
            ktTableInsert("hkt", "0152", "요양병원 지역사회 연계료", "", "")
            ktTableInsert("hkt", "0153", "요양병원 지역사회 연계 교통비", "", "")
        End If

        With sprConvList.ActiveSheet
            Dim myLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            i = 0
            Do While i <= myLastRow
                If .Rows(i).Visible = True AndAlso .Cells(i, 0).Value <> False Then
                    Dim strCellValue1 As String = CStr(.Cells(i, 1).Value)
                    .SetActiveCell(i, 2)

                    Select Case Trim(strCellValue1)
                        Case "01"
                            Lbl.Text = "2020년 점수당단가 업데이트..."
                            ' The arguments are fixed literals. Values such as 85.8 and 76.2 are
                            ' Double literals, so the receiving parameters must accept fractional
                            ' values.
                            pointPerPriceAdd("20200101", 88, 85.8, 76.2, 83.8, 87.3, 0)
                        Case "02"
                            Lbl.Text = "2019년 11월 1일 한방수가(삭제) 업데이트..."
                            hsugaDAdd(svCon, "hsugad20191101", "2019년 11월 1일 한방수가(삭제)", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2019년 11월 1일 한방수가(신설) 업데이트..."
                            hSugaNAdd(svCon, "hsugan20191101", "2019년 11월 1일 한방수가(신설)", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2019년 11월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20191101", "2019년 11월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "05"
                            Lbl.Text = "2019년 11월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20191101", "2019년 11월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "06"
                            Lbl.Text = "2019년 11월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20191101", "2019년 11월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If

                i = i + 1
            Loop
        End With
    End Sub

    ''' <summary>
    ''' Calls only the second-round helpers, whose first arguments end in _2. This sub makes no kt
    ''' inserts.
    ''' </summary>
    Private Sub V00020220Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0

        With sprConvList.ActiveSheet
            Dim myLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            i = 0
            Do While i <= myLastRow
                If .Rows(i).Visible = True AndAlso .Cells(i, 0).Value <> False Then
                    Dim strCellValue1 As String = CStr(.Cells(i, 1).Value)
                    .SetActiveCell(i, 2)

                    Select Case Trim(strCellValue1)
                        Case "01"
                            Lbl.Text = "2019년 11월 1일 양방수가(신설)2차 업데이트..."
                            ' Passes an empty condition, unlike step 09 in the next sub, which
                            ' calls the same helper with a su_ldrg condition.
                            sugaNAdd(svCon, "sugan20191101_2", "2019년 11월 1일 양방수가(신설)2차", lblInfo, Bar, "")
                        Case "02"
                            Lbl.Text = "2019년 11월 1일 양방수가(변경)2차 업데이트..."
                            sugaUAdd(svCon, "sugau20191101_2", "2019년 11월 1일 양방수가(변경)2차", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If

                i = i + 1
            Loop
        End With
    End Sub

    ''' <summary>
    ''' Repeats the V00020200 inserts and steps 01 to 06 with identical arguments, then adds the
    ''' second-round steps as 07 and 08 and a further step 09. Running this sub after V00020200 on
    ''' the same data repeats those calls and those kt inserts.
    ''' </summary>
    Private Sub V00020255Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0

        ktTableInsert("kt", "0152", "요양병원 지역사회 연계료", "", "")
        ktTableInsert("kt", "0153", "요양병원 지역사회 연계 교통비", "", "")
        If modCommon.WSREC.HanbangYn Then
            ktTableInsert("hkt", "0152", "요양병원 지역사회 연계료", "", "")
            ktTableInsert("hkt", "0153", "요양병원 지역사회 연계 교통비", "", "")
        End If

        With sprConvList.ActiveSheet
            Dim myLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            i = 0
            Do While i <= myLastRow
                If .Rows(i).Visible = True AndAlso .Cells(i, 0).Value <> False Then
                    Dim strCellValue1 As String = CStr(.Cells(i, 1).Value)
                    .SetActiveCell(i, 2)

                    Select Case Trim(strCellValue1)
                        Case "01"
                            Lbl.Text = "2020년 점수당단가 업데이트..."
                            pointPerPriceAdd("20200101", 88, 85.8, 76.2, 83.8, 87.3, 0)
                        Case "02"
                            Lbl.Text = "2019년 11월 1일 한방수가(삭제) 업데이트..."
                            hsugaDAdd(svCon, "hsugad20191101", "2019년 11월 1일 한방수가(삭제)", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2019년 11월 1일 한방수가(신설) 업데이트..."
                            hSugaNAdd(svCon, "hsugan20191101", "2019년 11월 1일 한방수가(신설)", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2019년 11월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20191101", "2019년 11월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "05"
                            Lbl.Text = "2019년 11월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20191101", "2019년 11월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "06"
                            Lbl.Text = "2019년 11월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20191101", "2019년 11월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "07"
                            Lbl.Text = "2019년 11월 1일 양방수가(신설)2차 업데이트..."
                            sugaNAdd(svCon, "sugan20191101_2", "2019년 11월 1일 양방수가(신설)2차", lblInfo, Bar, "")
                        Case "08"
                            Lbl.Text = "2019년 11월 1일 양방수가(변경)2차 업데이트..."
                            sugaUAdd(svCon, "sugau20191101_2", "2019년 11월 1일 양방수가(변경)2차", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "09"
                            Lbl.Text = "2019년 11월 1일 양방수가(신설)3차 업데이트..."
                            ' Step 09 reuses sugan20191101, the first argument of step 05. It
                            ' differs from that step only by its label and the su_ldrg = '1'
                            ' condition.
                            sugaNAdd(svCon, "sugan20191101", "2019년 11월 1일 양방수가(신설)3차", lblInfo, Bar, " su_ldrg = '1' ")
                    End Select
                End If

                i = i + 1
            Loop
        End With
    End Sub

    ''' <summary>
    ''' Makes the same kt inserts and the same nine calls, with the same arguments, as V00020255. A
    ''' change meant for both has to be made in each.
    ''' </summary>
    Private Sub V00020305Conversion(ByVal svCon As OdbcConnection)
        Dim i As Integer = 0

        ' These inserts run on every call of this sub. How ktTableInsert treats a code that
        ' already exists therefore decides the effect of a repeat run.
        ktTableInsert("kt", "0152", "요양병원 지역사회 연계료", "", "")
        ktTableInsert("kt", "0153", "요양병원 지역사회 연계 교통비", "", "")
        If modCommon.WSREC.HanbangYn Then
            ktTableInsert("hkt", "0152", "요양병원 지역사회 연계료", "", "")
            ktTableInsert("hkt", "0153", "요양병원 지역사회 연계 교통비", "", "")
        End If

        With sprConvList.ActiveSheet
            Dim myLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            i = 0
            Do While i <= myLastRow
                If .Rows(i).Visible = True AndAlso .Cells(i, 0).Value <> False Then
                    Dim strCellValue1 As String = CStr(.Cells(i, 1).Value)
                    .SetActiveCell(i, 2)

                    Select Case Trim(strCellValue1)
                        Case "01"
                            Lbl.Text = "2020년 점수당단가 업데이트..."
                            pointPerPriceAdd("20200101", 88, 85.8, 76.2, 83.8, 87.3, 0)
                        Case "02"
                            Lbl.Text = "2019년 11월 1일 한방수가(삭제) 업데이트..."
                            hsugaDAdd(svCon, "hsugad20191101", "2019년 11월 1일 한방수가(삭제)", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2019년 11월 1일 한방수가(신설) 업데이트..."
                            hSugaNAdd(svCon, "hsugan20191101", "2019년 11월 1일 한방수가(신설)", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2019년 11월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20191101", "2019년 11월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "05"
                            Lbl.Text = "2019년 11월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20191101", "2019년 11월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "06"
                            Lbl.Text = "2019년 11월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20191101", "2019년 11월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "07"
                            Lbl.Text = "2019년 11월 1일 양방수가(신설)2차 업데이트..."
                            sugaNAdd(svCon, "sugan20191101_2", "2019년 11월 1일 양방수가(신설)2차", lblInfo, Bar, "")
                        Case "08"
                            Lbl.Text = "2019년 11월 1일 양방수가(변경)2차 업데이트..."
                            sugaUAdd(svCon, "sugau20191101_2", "2019년 11월 1일 양방수가(변경)2차", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "09"
                            ' The label ends in 3차, but the helper receives the same first name as
                            ' step 05. Only the condition text tells the two calls apart.
                            Lbl.Text = "2019년 11월 1일 양방수가(신설)3차 업데이트..."
                            sugaNAdd(svCon, "sugan20191101", "2019년 11월 1일 양방수가(신설)3차", lblInfo, Bar, " su_ldrg = '1' ")
                    End Select
                End If

                ' As in every sub here, a row that failed to match any Case still advances the
                ' counter, so one unknown code does not stop later rows.
                i = i + 1
            Loop
        End With
    End Sub

End Class
