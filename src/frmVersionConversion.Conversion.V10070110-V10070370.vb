' Applies a series of reference-data updates to the database, one method per step set, each driven
' by the rows of the sprConvList grid. Every method walks the active sheet from row 0 through its
' last row with data, skips rows that are hidden or whose column 0 holds False, and treats the
' trimmed text in column 1 as a step code that a Select Case maps to one loader call. Before each
' call it moves the active cell to column 2 of that row and writes a progress message to Lbl. It
' then hands the loader svCon, the shared lblInfo and Bar controls and, for some loaders, chkName
' and chkBigup. Steps therefore run in grid row order, not in Case order, and a code with no
' matching Case is passed over without error.
Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Imports pelnodexModCommon.modCommon

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Clears two medilist entries, then runs up to five fee loads whose source names carry the _2
    ''' suffix: codes 01 and 02 go to the hSuga loaders and 03 to 05 to the suga loaders.
    ''' </summary>
    Private Sub V10070110Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0
        ' This DELETE runs before the grid is read and whatever the rows hold, so it happens even
        ' when no step row is selected.
        Dim sSql As String = " DELETE FROM medilist "
        sSql = sSql & " WHERE ml_index = '7' "
        sSql = sSql & " AND ml_sungbun IN ( 'COP', 'EAT' ) "
        ' The statement goes through the myCon field and WSREC.DBDir, not the svCon parameter that
        ' every loader below receives, so it may reach a different connection from the loads.
        My_EXECUTE(myCon, sSql, WSREC.DBDir)

        With sprConvList.ActiveSheet
            ' The loop bound is inclusive, so a sheet whose last data row is 4 visits rows 0
            ' through 4. When the sheet has no data the returned index is -1, and the loop body
            ' never runs.
            Dim EndRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            j = 0
            Do While j <= EndRow
                ' Each skip path increments j itself before Continue Do, because the increment at
                ' the bottom of the loop is bypassed; without it the loop would test the same row
                ' forever.
                If .Rows(j).Visible = False Then
                    j = j + 1
                    Continue Do
                End If
                ' The cell value is an Object compared late-bound with False, so an empty cell
                ' also compares equal to False and its row is skipped like an unselected one.
                If .Cells(j, 0).Value = False Then
                    j = j + 1
                    Continue Do
                End If
                ' Assigning an empty cell to a String gives Nothing, and Trim turns that into an
                ' empty string, which matches no Case and so does nothing.
                Dim sVal As String = .Cells(j, 1).Value
                ' The active cell is moved before the load starts, so during a long load the grid
                ' points at the row being processed.
                .SetActiveCell(j, 2)
                sVal = Trim(sVal)
                ' Matching is exact text: a cell holding "1" or "1a" matches no Case, while " 01 "
                ' becomes "01" after Trim and runs the first step.
                Select Case sVal
                    Case "01"
                        Lbl.Text = "2024년 1월 1일 한방수가(신설) 2차 업데이트..."
                        hSugaNAdd(svCon, "hsugan20240101_2", "2024년 1월 1일 한방수가(신설) 2차", lblInfo, Bar, "")
                    Case "02"
                        Lbl.Text = "2024년 1월 1일 한방수가(변경) 2차 업데이트..."
                        ' hSugaUAdd receives chkName but not chkBigup, unlike the sugaUAdd call
                        ' for code 05.
                        hSugaUAdd(svCon, "hsugau20240101_2", "2024년 1월 1일 한방수가(변경) 2차", lblInfo, Bar, chkName)
                    Case "03"
                        Lbl.Text = "2024년 1월 1일 양방수가(삭제) 2차 업데이트..."
                        sugaDAdd(svCon, "sugad20240101_2", "2024년 1월 1일 양방수가(삭제) 2차", lblInfo, Bar, False)
                    Case "04"
                        Lbl.Text = "2024년 1월 1일 양방수가(신설) 2차 업데이트..."
                        sugaNAdd(svCon, "sugan20240101_2", "2024년 1월 1일 양방수가(신설) 2차", lblInfo, Bar, "")
                    Case "05"
                        Lbl.Text = "2024년 1월 1일 양방수가(변경) 2차 업데이트..."
                        ' sugaUAdd takes both check controls, an empty filter string and a final
                        ' False flag; later methods reuse this loader with a filter text and with
                        ' the flag set to True.
                        sugaUAdd(svCon, "sugau20240101_2", "2024년 1월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select

                j = j + 1
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Issues the same medilist DELETE as V10070110 and then offers two table loads. If both
    ''' methods run, the second DELETE finds no matching rows unless something in between inserted
    ''' them again.
    ''' </summary>
    Private Sub V10070120Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0
        Dim sSql As String = " DELETE FROM medilist "
        sSql = sSql & " WHERE ml_index = '7' "
        sSql = sSql & " AND ml_sungbun IN ( 'COP', 'EAT' ) "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)

        With sprConvList.ActiveSheet
            Dim EndRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            j = 0
            Do While j <= EndRow
                If .Rows(j).Visible = False Then
                    j = j + 1
                    Continue Do
                End If
                If .Cells(j, 0).Value = False Then
                    j = j + 1
                    Continue Do
                End If
                Dim sVal As String = .Cells(j, 1).Value
                .SetActiveCell(j, 2)
                sVal = Trim(sVal)
                Select Case sVal
                    Case "01"
                        Lbl.Text = "감염병코드 업데이트..."
                        ' The source name passed is also the table name given in the sixth
                        ' argument; V10070130 loads this same source again under a different
                        ' label.
                        tableDataAddODBCNew(svCon, "infectcode20240101", "감염병코드", lblInfo, Bar, "infectcode", False)
                    Case "02"
                        Lbl.Text = "특정기호별 상병 업데이트..."
                        ' This call, with identical arguments, is repeated as the only step of
                        ' V10070160.
                        vCodeInSkAdd(svCon, "vcodeinsk20240101", "특정기호별 상병", lblInfo, Bar, "", True)
                End Select

                j = j + 1
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Has no fixed work before the loop; both steps go through tableDataAddODBCNew with the final
    ''' flag False.
    ''' </summary>
    Private Sub V10070130Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim EndRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            j = 0
            Do While j <= EndRow
                If .Rows(j).Visible = False Then
                    j = j + 1
                    Continue Do
                End If
                If .Cells(j, 0).Value = False Then
                    j = j + 1
                    Continue Do
                End If
                Dim sVal As String = .Cells(j, 1).Value
                .SetActiveCell(j, 2)
                sVal = Trim(sVal)
                Select Case sVal
                    Case "01"
                        Lbl.Text = "감염병자동신고(기본자료) 업데이트..."
                        ' This infectbase load passes False as the last argument, while the same
                        ' source in V10070210 passes True.
                        tableDataAddODBCNew(svCon, "infectbase20240101", "감염병자동신고(기본자료)", lblInfo, Bar, "infectbase", False)
                    Case "02"
                        Lbl.Text = "감염병자동신고(감염병코드) 업데이트..."
                        tableDataAddODBCNew(svCon, "infectcode20240101", "감염병자동신고(감염병코드)", lblInfo, Bar, "infectcode", False)
                End Select

                j = j + 1
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Offers a single step, code 01, which repeats the vCodeInSkAdd call of V10070120 with the
    ''' same source and flags.
    ''' </summary>
    Private Sub V10070160Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim EndRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            j = 0
            Do While j <= EndRow
                If .Rows(j).Visible = False Then
                    j = j + 1
                    Continue Do
                End If
                If .Cells(j, 0).Value = False Then
                    j = j + 1
                    Continue Do
                End If
                Dim sVal As String = .Cells(j, 1).Value
                .SetActiveCell(j, 2)
                sVal = Trim(sVal)
                Select Case sVal
                    Case "01"
                        Lbl.Text = "특정기호별 상병 업데이트..."
                        vCodeInSkAdd(svCon, "vcodeinsk20240101", "특정기호별 상병", lblInfo, Bar, "", True)
                End Select
                j = j + 1
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Mixes two calls that take literal values with four fee loads whose source names carry the _3
    ''' suffix.
    ''' </summary>
    Private Sub V10070190Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim EndRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            j = 0
            Do While j <= EndRow
                If .Rows(j).Visible = False Then
                    j = j + 1
                    Continue Do
                End If
                If .Cells(j, 0).Value = False Then
                    j = j + 1
                    Continue Do
                End If
                Dim sVal As String = .Cells(j, 1).Value
                .SetActiveCell(j, 2)
                sVal = Trim(sVal)
                Select Case sVal
                    Case "01"
                        Lbl.Text = "2024년 종별가산율 업데이트..."
                        ' gasanYulAdd and pointPerPriceAdd take a date string and literal numbers
                        ' instead of a source name, and they receive neither svCon nor lblInfo and
                        ' Bar, so Lbl is the only progress shown for them.
                        gasanYulAdd("20240101", 5, 2, 6, 6, 0, 0, 0, 0)
                    Case "02"
                        Lbl.Text = "2024년 점수당단가(의원제외) 업데이트..."
                        pointPerPriceAdd("20240101", 99.3, 93.6, 81.2, 93.5, 98.8, 0)
                    Case "03"
                        Lbl.Text = "2024년 1월 1일 한방수가(변경) 3차 업데이트..."
                        hSugaUAdd(svCon, "hsugau20240101_3", "2024년 1월 1일 한방수가(변경) 3차", lblInfo, Bar, chkName)
                    Case "04"
                        Lbl.Text = "2024년 1월 1일 양방수가(삭제) 3차 업데이트..."
                        sugaDAdd(svCon, "sugad20240101_3", "2024년 1월 1일 양방수가(삭제) 3차", lblInfo, Bar, False)
                    Case "05"
                        Lbl.Text = "2024년 1월 1일 양방수가(신설) 3차 업데이트..."
                        sugaNAdd(svCon, "sugan20240101_3", "2024년 1월 1일 양방수가(신설) 3차", lblInfo, Bar, "")
                    Case "06"
                        Lbl.Text = "2024년 1월 1일 양방수가(변경) 3차 업데이트..."
                        sugaUAdd(svCon, "sugau20240101_3", "2024년 1월 1일 양방수가(변경) 3차", lblInfo, Bar, chkName, chkBigup, "", False)

                End Select

                j = j + 1
            Loop
        End With
    End Sub

    ''' <summary>
    ''' Offers nine steps, ending with one fee change split into four separate sources.
    ''' </summary>
    Private Sub V10070210Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim EndRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            j = 0
            Do While j <= EndRow
                If .Rows(j).Visible = False Then
                    j = j + 1
                    Continue Do
                End If
                If .Cells(j, 0).Value = False Then
                    j = j + 1
                    Continue Do
                End If
                Dim sVal As String = .Cells(j, 1).Value
                .SetActiveCell(j, 2)
                sVal = Trim(sVal)
                Select Case sVal
                    Case "01"
                        Lbl.Text = "감염병자동신고(기본자료) 업데이트..."
                        ' Same source and table as V10070130 code 01, but with the last argument
                        ' True.
                        tableDataAddODBCNew(svCon, "infectbase20240101", "감염병자동신고(기본자료)", lblInfo, Bar, "infectbase", True)
                    Case "02"
                        Lbl.Text = "2024년 1월 1일 약국수가(변경) 업데이트..."
                        ' pSugaUAdd takes chkName only, in the same form as hSugaUAdd.
                        pSugaUAdd(svCon, "psugau20240101_4", "2024년 1월 1일 약국수가(변경)", lblInfo, Bar, chkName)
                    Case "03"
                        Lbl.Text = "2024년 1월 1일 한방수가(변경) 4차 업데이트..."
                        hSugaUAdd(svCon, "hsugau20240101_4", "2024년 1월 1일 한방수가(변경) 4차", lblInfo, Bar, chkName)
                    Case "04"
                        Lbl.Text = "2024년 1월 1일 양방수가(삭제) 4차 업데이트..."
                        sugaDAdd(svCon, "sugad20240101_4", "2024년 1월 1일 양방수가(삭제) 4차", lblInfo, Bar, False)
                    Case "05"
                        Lbl.Text = "2024년 1월 1일 양방수가(신설) 4차 업데이트..."
                        sugaNAdd(svCon, "sugan20240101_4", "2024년 1월 1일 양방수가(신설) 4차", lblInfo, Bar, "")
                    Case "06"
                        Lbl.Text = "2024년 1월 1일 양방수가(변경) 4차 첫번째 업데이트..."
                        ' Codes 06 to 09 load the parts _I, _II, _III and _IV of one change set as
                        ' separate rows. Each row is selected on its own, so selecting only 06 and
                        ' 08 applies only those two parts.
                        sugaUAdd(svCon, "sugau20240101_4_I", "2024년 1월 1일 양방수가(변경) 4차 첫번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "07"
                        Lbl.Text = "2024년 1월 1일 양방수가(변경) 4차 두번째 업데이트..."
                        sugaUAdd(svCon, "sugau20240101_4_II", "2024년 1월 1일 양방수가(변경) 4차 두번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "08"
                        Lbl.Text = "2024년 1월 1일 양방수가(변경) 4차 세번째 업데이트..."
                        sugaUAdd(svCon, "sugau20240101_4_III", "2024년 1월 1일 양방수가(변경) 4차 세번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "09"
                        Lbl.Text = "2024년 1월 1일 양방수가(변경) 4차 네번째 업데이트..."
                        sugaUAdd(svCon, "sugau20240101_4_IV", "2024년 1월 1일 양방수가(변경) 4차 네번째", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select

                j = j + 1
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Does two fixed updates before reading the grid, then offers six loads covering holidays, DRG
    ''' data and the _5 fee sources.
    ''' </summary>
    Private Sub V10070230Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0
        ' This insert runs before ysHmChange, so the kt entry for 0144 already exists when the
        ' next call is given 0144 as its target.
        ktTableInsert("kt", "0144", "소아진료 정책수가", "", "")
        ' The code list is passed as one string already quoted and comma separated, in the same
        ' form as the IN list of the medilist DELETE, so new codes must keep that quoting.
        ysHmChange(" 'JA200', 'JA201' ", "0130", "0144", False)

        With sprConvList.ActiveSheet
            Dim EndRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            j = 0
            Do While j <= EndRow
                If .Rows(j).Visible = False Then
                    j = j + 1
                    Continue Do
                End If
                If .Cells(j, 0).Value = False Then
                    j = j + 1
                    Continue Do
                End If
                Dim sVal As String = .Cells(j, 1).Value
                .SetActiveCell(j, 2)
                sVal = Trim(sVal)
                Select Case sVal
                    Case "01"
                        Lbl.Text = "2024년 공휴일 업데이트..."
                        ' ghAdd and drgBaseAdd take only the connection, names and progress
                        ' controls, with no extra flags.
                        ghAdd(svCon, "gh2024", "2024년 공휴일", lblInfo, Bar)
                    Case "02"
                        Lbl.Text = "2024년 1월 1일 DRG수가 업데이트..."
                        drgBaseAdd(svCon, "drgbase20240101", "2024년 1월 1일 DRG수가", lblInfo, Bar)
                    Case "03"
                        Lbl.Text = "2024년 1월 1일 양방수가(삭제) 5차 업데이트..."
                        sugaDAdd(svCon, "sugad20240101_5", "2024년 1월 1일 양방수가(삭제) 5차", lblInfo, Bar, False)
                    Case "04"
                        Lbl.Text = "2024년 1월 1일 양방수가(변경) 5차 업데이트..."
                        sugaUAdd(svCon, "sugau20240101_5", "2024년 1월 1일 양방수가(변경) 5차", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "05"
                        Lbl.Text = "2024년 1월 1일 자보 양방수가(변경) 5차 업데이트..."
                        ' jSugaUAdd receives both chkName and chkBigup, while hjSugaUAdd in the
                        ' next case receives only chkName.
                        jSugaUAdd(svCon, "jsugau20240101_5", "2024년 1월 1일 자보 양방수가(변경) 5차", lblInfo, Bar, chkName, chkBigup)
                    Case "06"
                        Lbl.Text = "2024년 1월 1일 자보 한방수가(변경) 5차 업데이트..."
                        hjSugaUAdd(svCon, "hjsugau20240101_5", "2024년 1월 1일 자보 한방수가(변경) 5차", lblInfo, Bar, chkName)
                End Select

                j = j + 1
            Loop
        End With
    End Sub

    ''' <summary>
    ''' Offers two steps: a medilist load through mediListAdd and a growth table load through
    ''' tableDataAddODBCNew.
    ''' </summary>
    Private Sub V10070260Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim EndRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            j = 0
            Do While j <= EndRow
                If .Rows(j).Visible = False Then
                    j = j + 1
                    Continue Do
                End If
                If .Cells(j, 0).Value = False Then
                    j = j + 1
                    Continue Do
                End If
                Dim sVal As String = .Cells(j, 1).Value
                .SetActiveCell(j, 2)
                sVal = Trim(sVal)
                Select Case sVal
                    Case "01"
                        Lbl.Text = "2024년 1월 1일 DRG 별도보상항목 업데이트..."
                        mediListAdd(svCon, "medilist20240101", "2024년 1월 1일 DRG 별도보상항목", lblInfo, Bar, "")
                    Case "02"
                        Lbl.Text = "소아성장도표 업데이트..."
                        ' The source name has no date suffix and equals the table name, as with
                        ' the other tableDataAddODBCNew calls.
                        tableDataAddODBCNew(svCon, "growthtable", "소아성장도표", lblInfo, Bar, "growthtable", False)
                End Select

                j = j + 1
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Offers a disease-code change load and a second pass over an earlier fee source restricted by
    ''' a filter.
    ''' </summary>
    Private Sub V10070280Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim EndRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            j = 0
            Do While j <= EndRow
                If .Rows(j).Visible = False Then
                    j = j + 1
                    Continue Do
                End If
                If .Cells(j, 0).Value = False Then
                    j = j + 1
                    Continue Do
                End If
                Dim sVal As String = .Cells(j, 1).Value
                .SetActiveCell(j, 2)
                sVal = Trim(sVal)
                Select Case sVal
                    Case "01"
                        Lbl.Text = "2024년 1월 1일 상병(변경) 업데이트..."
                        skNAdd(svCon, "sku20240101", "2024년 1월 1일 상병(변경)", lblInfo, Bar)
                    Case "02"
                        Lbl.Text = "2024년 1월 1일 검사코드 명칭 업데이트..."
                        ' Reuses the _4_I source from V10070210 code 06 and passes " su_jang =
                        ' '02' " as filter text. The flag stays False, so apart from the label,
                        ' the filter is the only difference from that call.
                        sugaUAdd(svCon, "sugau20240101_4_I", "2024년 1월 1일 검사코드 명칭", lblInfo, Bar, chkName, chkBigup, " su_jang = '02' ", False)
                End Select

                j = j + 1
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Offers one step, which repeats the filtered call of V10070280 code 02 with its final flag
    ''' changed.
    ''' </summary>
    Private Sub V10070300Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim EndRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            j = 0
            Do While j <= EndRow
                If .Rows(j).Visible = False Then
                    j = j + 1
                    Continue Do
                End If
                If .Cells(j, 0).Value = False Then
                    j = j + 1
                    Continue Do
                End If
                Dim sVal As String = .Cells(j, 1).Value
                .SetActiveCell(j, 2)
                sVal = Trim(sVal)
                Select Case sVal
                    Case "01"
                        Lbl.Text = "2024년 1월 1일 수가 단가변환 업데이트..."
                        ' Same source, check controls and filter as V10070280 code 02; only the
                        ' last argument differs, True here instead of False.
                        sugaUAdd(svCon, "sugau20240101_4_I", "2024년 1월 1일 수가 단가변환", lblInfo, Bar, chkName, chkBigup, " su_jang = '02' ", True)
                End Select

                j = j + 1
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Offers one step, jhAdd, which takes an empty string as its final argument.
    ''' </summary>
    Private Sub V10070330Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim EndRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            j = 0
            Do While j <= EndRow
                If .Rows(j).Visible = False Then
                    j = j + 1
                    Continue Do
                End If
                If .Cells(j, 0).Value = False Then
                    j = j + 1
                    Continue Do
                End If
                Dim sVal As String = .Cells(j, 1).Value
                .SetActiveCell(j, 2)
                sVal = Trim(sVal)
                Select Case sVal
                    Case "01"
                        Lbl.Text = "의료급여 보장기호 업데이트..."
                        ' jhAdd gets the same progress controls as the other loaders but neither
                        ' check control.
                        jhAdd(svCon, "jh20240101", "의료급여 보장기호", lblInfo, Bar, "")
                End Select

                j = j + 1
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Offers four steps: a disease-code change load, a class base table load and two sugaClassAdd
    ''' calls.
    ''' </summary>
    Private Sub V10070350Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim EndRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            j = 0
            Do While j <= EndRow
                If .Rows(j).Visible = False Then
                    j = j + 1
                    Continue Do
                End If
                If .Cells(j, 0).Value = False Then
                    j = j + 1
                    Continue Do
                End If
                Dim sVal As String = .Cells(j, 1).Value
                .SetActiveCell(j, 2)
                sVal = Trim(sVal)
                Select Case sVal
                    Case "01"
                        Lbl.Text = "2024년 1월 5일 상병(변경) 업데이트..."
                        skNAdd(svCon, "sku20240105", "2024년 1월 5일 상병(변경)", lblInfo, Bar)
                    Case "02"
                        Lbl.Text = "2024년 1월 1일 수가분류 기본자료 업데이트..."
                        ' Source and table name here are sugaclassbase; V10070370 code 01 loads
                        ' sugaclassbases, a different name.
                        tableDataAddODBCNew(svCon, "sugaclassbase", "2024년 1월 1일 수가분류 기본자료", lblInfo, Bar, "sugaclassbase", False)
                    Case "03"
                        Lbl.Text = "2024년 1월 1일 한방수가분류 업데이트..."
                        ' sugaClassAdd is called twice with different sources; the final flag,
                        ' True here and False for code 04, is the only other argument that
                        ' differs.
                        sugaClassAdd(svCon, "hsugaclass20240101", "2024년 1월 1일 한방수가분류", lblInfo, Bar, True)
                    Case "04"
                        Lbl.Text = "2024년 1월 1일 양방수가분류 업데이트..."
                        sugaClassAdd(svCon, "sugaclass20240101", "2024년 1월 1일 양방수가분류", lblInfo, Bar, False)
                End Select

                j = j + 1
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Offers a class base load into sugaclassbases and a new-fee load through sugaNAdd.
    ''' </summary>
    Private Sub V10070370Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim EndRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            j = 0
            Do While j <= EndRow
                If .Rows(j).Visible = False Then
                    j = j + 1
                    Continue Do
                End If
                If .Cells(j, 0).Value = False Then
                    j = j + 1
                    Continue Do
                End If
                Dim sVal As String = .Cells(j, 1).Value
                .SetActiveCell(j, 2)
                sVal = Trim(sVal)
                Select Case sVal
                    Case "01"
                        Lbl.Text = "수가분류 기본자료 업데이트..."
                        tableDataAddODBCNew(svCon, "sugaclassbases", "수가분류 기본자료", lblInfo, Bar, "sugaclassbases", False)
                    Case "02"
                        Lbl.Text = "2024년 2월 1일 양방수가(신설) 업데이트..."
                        ' This sugaNAdd call passes an empty final string, as the other sugaNAdd
                        ' calls in this file do.
                        sugaNAdd(svCon, "sugan20240201", "2024년 2월 1일 양방수가(신설)", lblInfo, Bar, "")
                End Select

                j = j + 1
            Loop
        End With
    End Sub

End Class
