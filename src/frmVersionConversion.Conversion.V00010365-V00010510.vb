' Applies the data-conversion steps for a range of program versions. Each VxxxxConversion method
' first runs any setup inserts or updates it has, with no condition attached. It then walks the
' form's conversion-list sheet and, for every visible row whose column-0 checkbox is set,
' dispatches on the trimmed code in column 1 to a loader that imports one named source set. All
' methods share form state: sprConvList's active sheet supplies the work list, Lbl shows the
' current step, and lblInfo, Bar, chkName and chkBigup are handed on to the loaders. Rows are
' handled top to bottom, so sheet order sets load order, and setup calls always finish before the
' first row is read.
Imports MySql.Data.MySqlClient
Imports pelnodexModCommon

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Has no setup step, so when no row is checked this method calls nothing and only walks the
    ''' sheet.
    ''' </summary>
    Private Sub V00010365Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim I As Integer = 0
        Dim objSheet As FarPoint.Win.Spread.SheetView = sprConvList.ActiveSheet
        ' nR is the index of the last row that holds data, and the loop below runs rows 0 through
        ' nR inclusive, so that last data row is processed too.
        Dim nR As Integer = objSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

        ' 2018년 10월 1일 DRG수가 업데이트
        I = 0
        ' The index advances at the end of every pass, so hidden, unchecked and unknown-code rows
        ' are passed over without ending the loop. Nothing in these methods catches exceptions, so
        ' one thrown by a loader leaves the method and no later row is processed.
        Do While I <= nR
            ' Hidden rows are skipped even when checked, so hiding a row in the grid removes that
            ' item from the run.
            If objSheet.Rows(I).Visible = True Then
                ' The empty Then branch makes this a guard: only rows whose column-0 value is not
                ' False go on. The comparison is late-bound on an Object, so an empty cell
                ' (Nothing) compares equal to False and counts as unchecked.
                If objSheet.Cells(I, 0).Value = False Then
                Else
                    ' Column 1 holds the item code; a missing code matches no Case below, so that
                    ' row does nothing.
                    Dim strKey = CStr(objSheet.Cells(I, 1).Value)
                    ' The active cell moves to column 2 of the current row before the load starts,
                    ' so the grid points at the item being processed.
                    objSheet.SetActiveCell(I, 2)
                    ' Codes are compared after Trim, so " 01 " selects the first case but "1"
                    ' matches none, and codes not listed fall through silently. A code has meaning
                    ' only inside its own method, since every version reuses "01", "02" and so on.
                    Select Case Trim(strKey)
                        Case "01"
                            ' Lbl is set before each loader call so the step name is on screen
                            ' while the load runs; lblInfo and Bar go to the loader itself.
                            Lbl.Text = "2018년 10월 1일 DRG수가 업데이트..."
                            drgAdd(svCon, "sdr20181001", "2018년 10월 1일 DRG수가", lblInfo, Bar)
                        Case "02"
                            Lbl.Text = "2018년 11월 1일 양방수가(삭제) 2차 업데이트..."
                            sugaDAdd(svCon, "sugad20181101_2", "2018년 11월 1일 양방수가(삭제) 2차", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2018년 11월 1일 양방수가(신설) 2차 업데이트..."
                            sugaNAdd(svCon, "sugan20181101_2", "2018년 11월 1일 양방수가(신설) 2차", lblInfo, Bar, "")
                    End Select
                End If
            End If
            I = I + 1
        Loop

        objSheet = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' Calls sugaTableAlter20181201 before the sheet is read, on every run of this method whether
    ''' or not any row is checked, so it has finished before key 03 reaches sugaNAdd20181201.
    ''' </summary>
    Private Sub V00010405Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim I As Integer = 0

        ' 2018년 12월 1일 양방수가(신설) 업데이트
        Call sugaTableAlter20181201()
        Dim objSheet As FarPoint.Win.Spread.SheetView = sprConvList.ActiveSheet
        Dim nR As Integer = objSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
        I = 0
        Do While I <= nR
            If objSheet.Rows(I).Visible = True Then
                If objSheet.Cells(I, 0).Value = False Then
                Else
                    Dim strKey = CStr(objSheet.Cells(I, 1).Value)
                    objSheet.SetActiveCell(I, 2)
                    Select Case Trim(strKey)
                        Case "01"
                            Lbl.Text = "2018년 12월 1일 한방수가(삭제) 업데이트..."
                            hsugaDAdd(svCon, "hsugad20181201", "2018년 12월 1일 한방수가(삭제)", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2018년 12월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20181201", "2018년 12월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "03"
                            Lbl.Text = "2018년 12월 1일 양방수가(신설) 업데이트..."
                            ' Key 03 uses the dedicated sugaNAdd20181201 instead of sugaNAdd, and
                            ' it is not given the trailing string argument that sugaNAdd receives
                            ' elsewhere.
                            sugaNAdd20181201(svCon, "sugan20181201", "2018년 12월 1일 양방수가(신설)", lblInfo, Bar)
                    End Select
                End If
            End If
            I = I + 1
        Loop

        objSheet = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' Setup passes code 0172 to ktTableInsert before the loop, with no condition; the checked rows
    ''' then load the pharmacy, Korean-medicine and hospital fee sets by key.
    ''' </summary>
    Private Sub V00010430Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim I As Integer = 0

        ' 소아진정관리료 추가
        Call ktTableInsert("kt", "0172", "소아진정관리료", "", "")
        Dim objSheet As FarPoint.Win.Spread.SheetView = sprConvList.ActiveSheet
        Dim nR As Integer = objSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
        I = 0
        Do While I <= nR
            If objSheet.Rows(I).Visible = True Then
                If objSheet.Cells(I, 0).Value = False Then
                Else
                    Dim strKey = CStr(objSheet.Cells(I, 1).Value)
                    objSheet.SetActiveCell(I, 2)
                    Select Case Trim(strKey)
                        Case "01"
                            Lbl.Text = "2019년 1월 1일 약국수가(신설) 업데이트..."
                            pSugaNAdd(svCon, "psugan20190101", "2019년 1월 1일 약국수가(신설)", lblInfo, Bar)
                        Case "02"
                            Lbl.Text = "2019년 1월 1일 약국수가(변경) 업데이트..."
                            pSugaUAdd(svCon, "psugau20190101", "2019년 1월 1일 약국수가(변경)", lblInfo, Bar, chkName)
                        Case "03"
                            Lbl.Text = "2019년 1월 1일 한방수가(신설) 업데이트..."
                            hSugaNAdd(svCon, "hsugan20190101", "2019년 1월 1일 한방수가(신설)", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2019년 1월 1일 한방수가(변경) 업데이트..."
                            hSugaUAdd(svCon, "hsugau20190101", "2019년 1월 1일 한방수가(변경)", lblInfo, Bar, chkName)
                        Case "05"
                            Lbl.Text = "2019년 1월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20190101", "2019년 1월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "06"
                            Lbl.Text = "2019년 1월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20190101", "2019년 1월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "07"
                            Lbl.Text = "2019년 1월 1일 양방수가(변경) 업데이트..."
                            ' One checked row runs three sugaUAdd loads in a fixed order:
                            ' sugau20190101, then its b and c sets. An exception in the first
                            ' stops the other two and every later row.
                            sugaUAdd(svCon, "sugau20190101", "2019년 1월 1일 양방수가(변경) 첫번째", lblInfo, Bar, chkName, chkBigup, "", False)
                            sugaUAdd(svCon, "sugau20190101b", "2019년 1월 1일 양방수가(변경) 두번째", lblInfo, Bar, chkName, chkBigup, "", False)
                            sugaUAdd(svCon, "sugau20190101c", "2019년 1월 1일 양방수가(변경) 세번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
            End If
            I = I + 1
        Loop

        objSheet = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' Unlike the others, this conversion receives a MySqlConnection. The setup UPDATEs go through
    ''' myCon with WSREC.DBDir rather than through svCon, which only the row loaders receive.
    ''' </summary>
    Private Sub V00010435Conversion(ByVal svCon As MySqlConnection)
        Dim I As Integer = 0
        Dim ks As String

        ' ASS 추가
        Call brTableInsert("06S011", "수술전후 관리 교육상담 시범사업", "0", "01", "0", "0", "00", "0")
        ' Code 06S011 goes to brTableInsert and code 0173 to ktTableInsert before the ys and yj
        ' rows below are pointed at 0173.
        Call ktTableInsert("kt", "0173", "수술전후 관리 교육상담 시범사업", "", "")
        ' ys keeps the code whole in ys_hmcode as '0173'. yj keeps it split, ys_hcode '01' plus
        ' ys_mcode '73', which join back to '0173'. The two statements must change together, and
        ' both are limited to ys_code IA400, IA401 and IA410.
        ks = " UPDATE ys SET "
        ks += " ys_hmcode = '0173' "
        ks += " WHERE ys_code IN ( 'IA400', 'IA401', 'IA410' ) "
        ' ks is rebuilt for each statement; the leading and trailing spaces in every fragment keep
        ' the joined SQL words apart.
        Call My_EXECUTE(myCon, ks, WSREC.DBDir)
        ks = " UPDATE yj SET "
        ks += " ys_hcode = '01', "
        ks += " ys_mcode = '73' "
        ks += " WHERE ys_code IN ( 'IA400', 'IA401', 'IA410' ) "
        Call My_EXECUTE(myCon, ks, WSREC.DBDir)

        Dim objSheet As FarPoint.Win.Spread.SheetView = sprConvList.ActiveSheet
        Dim nR As Integer = objSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
        I = 0
        Do While I <= nR
            If objSheet.Rows(I).Visible = True Then
                If objSheet.Cells(I, 0).Value = False Then
                Else
                    Dim strKey = CStr(objSheet.Cells(I, 1).Value)
                    objSheet.SetActiveCell(I, 2)
                    Select Case Trim(strKey)
                        Case "01"
                            Lbl.Text = "한방첩약테이블1 업데이트..."
                            ' Each key copies one whole named table through tableDataAdd with an
                            ' empty final argument: keys 01 to 05 take hcheop, hcheoplist,
                            ' hcheopbunryu, hcheopsymptom and hyakjae.
                            tableDataAdd(svCon, "hcheop", "한방첩약테이블1", lblInfo, Bar, "")
                        Case "02"
                            Lbl.Text = "한방첩약테이블2 업데이트..."
                            tableDataAdd(svCon, "hcheoplist", "한방첩약테이블2", lblInfo, Bar, "")
                        Case "03"
                            Lbl.Text = "한방첩약테이블3 업데이트..."
                            tableDataAdd(svCon, "hcheopbunryu", "한방첩약테이블3", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "한방첩약테이블4 업데이트..."
                            tableDataAdd(svCon, "hcheopsymptom", "한방첩약테이블4", lblInfo, Bar, "")
                        Case "05"
                            Lbl.Text = "한방첩약테이블5 업데이트..."
                            tableDataAdd(svCon, "hyakjae", "한방첩약테이블5", lblInfo, Bar, "")
                    End Select
                End If
            End If
            I = I + 1
        Loop

        objSheet = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' Loads a DRG list set and then a DRG fee set, each on its own key; there is no setup step.
    ''' </summary>
    Private Sub V00010440Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim I As Integer = 0
        Dim objSheet As FarPoint.Win.Spread.SheetView = sprConvList.ActiveSheet
        Dim nR As Integer = objSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

        ' 2019년 1월 1일
        I = 0
        Do While I <= nR
            If objSheet.Rows(I).Visible = True Then
                If objSheet.Cells(I, 0).Value = False Then
                Else
                    Dim strKey = CStr(objSheet.Cells(I, 1).Value)
                    objSheet.SetActiveCell(I, 2)
                    Select Case Trim(strKey)
                        Case "01"
                            Lbl.Text = "2019년 1월 1일 DRG별도산정항목 업데이트..."
                            mediListAdd(svCon, "medilist20190101", "2019년 1월 1일 DRG별도산정항목", lblInfo, Bar, "")
                        Case "02"
                            Lbl.Text = "2019년 1월 1일 DRG수가 업데이트..."
                            drgAdd(svCon, "sdr20190101", "2019년 1월 1일 DRG수가", lblInfo, Bar)
                    End Select
                End If
            End If
            I = I + 1
        Loop

        objSheet = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' The delete, new and change sets are separate keys for both fee families, so their order in
    ''' the sheet decides whether deletions run before additions and changes.
    ''' </summary>
    Private Sub V00010445Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim I As Integer = 0
        Dim objSheet As FarPoint.Win.Spread.SheetView = sprConvList.ActiveSheet
        Dim nR As Integer = objSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

        ' 2019년 1월 1일
        I = 0
        Do While I <= nR
            If objSheet.Rows(I).Visible = True Then
                If objSheet.Cells(I, 0).Value = False Then
                Else
                    Dim strKey = CStr(objSheet.Cells(I, 1).Value)
                    objSheet.SetActiveCell(I, 2)
                    Select Case Trim(strKey)
                        Case "01"
                            Lbl.Text = "2019년 1월 1일 한방수가(삭제) 2차 업데이트..."
                            hsugaDAdd(svCon, "hsugad20190101_2", "2019년 1월 1일 한방수가(삭제) 2차", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2019년 1월 1일 한방수가(신설) 2차 업데이트..."
                            hSugaNAdd(svCon, "hsugan20190101_2", "2019년 1월 1일 한방수가(신설) 2차", lblInfo, Bar, "")
                        Case "03"
                            Lbl.Text = "2019년 1월 1일 한방수가(변경) 2차 업데이트..."
                            hSugaUAdd(svCon, "hsugau20190101_2", "2019년 1월 1일 한방수가(변경) 2차", lblInfo, Bar, chkName)
                        Case "04"
                            Lbl.Text = "2019년 1월 1일 양방수가(삭제) 2차 업데이트..."
                            sugaDAdd(svCon, "sugad20190101_2", "2019년 1월 1일 양방수가(삭제) 2차", lblInfo, Bar, False)
                        Case "05"
                            Lbl.Text = "2019년 1월 1일 양방수가(신설) 2차 업데이트..."
                            sugaNAdd(svCon, "sugan20190101_2", "2019년 1월 1일 양방수가(신설) 2차", lblInfo, Bar, "")
                        Case "06"
                            Lbl.Text = "2019년 1월 1일 양방수가(변경) 2차 업데이트..."
                            sugaUAdd(svCon, "sugau20190101_2", "2019년 1월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
            End If
            I = I + 1
        Loop

        objSheet = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' Loads herbal preparation prices, lab-site rates and two disease-code lists; the two
    ''' disease-code keys each clear entries before loading.
    ''' </summary>
    Private Sub V00010450Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim I As Integer = 0
        Dim objSheet As FarPoint.Win.Spread.SheetView = sprConvList.ActiveSheet
        Dim nR As Integer = objSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

        ' 2019년 1월 1일
        I = 0
        Do While I <= nR
            If objSheet.Rows(I).Visible = True Then
                If objSheet.Cells(I, 0).Value = False Then
                Else
                    Dim strKey = CStr(objSheet.Cells(I, 1).Value)
                    objSheet.SetActiveCell(I, 2)
                    Select Case Trim(strKey)
                        Case "01"
                            Lbl.Text = "2019년 1월 1일 한약제제 업데이트..."
                            hYakgaAdd(svCon, "hyakga20190101", "2019년 1월 1일 한약제제", lblInfo, Bar, chkName)
                        Case "02"
                            Lbl.Text = "2019년 1월 1일 위탁검사업체 질가산율 업데이트..."
                            ' Unlike the other loaders here, labSiteAdd gets a condition on ls_ymd
                            ' as its final string instead of the empty string the others pass.
                            labSiteAdd(svCon, "labsite", "2019년 1월 1일 위탁검사업체 질가산율", lblInfo, Bar, " ls_ymd >= '20190101' ")
                        Case "03"
                            Lbl.Text = "2019년 1월 1일 상병(병용불가상병) 업데이트..."
                            ' The vCodeInSkDelete call sits in the same case as its load, so it
                            ' runs only when this row is checked and always just before
                            ' vCodeInSkAdd. Key 03 passes "4" and key 04 passes "2".
                            vCodeInSkDelete("4")
                            vCodeInSkAdd(svCon, "sknotsame20190101", "2019년 1월 1일 상병(병용불가상병)", lblInfo, Bar, "", False)
                        Case "04"
                            Lbl.Text = "2019년 1월 1일 상병(중복상병) 업데이트..."
                            vCodeInSkDelete("2")
                            vCodeInSkAdd(svCon, "skduplicate20190101", "2019년 1월 1일 상병(중복상병)", lblInfo, Bar, "", False)
                    End Select
                End If
            End If
            I = I + 1
        Loop

        objSheet = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' Setup passes code 1661 to ktTableInsert with "6" as its fourth argument; every other
    ''' ktTableInsert call in this class leaves that argument empty.
    ''' </summary>
    Private Sub V00010470Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim I As Integer = 0

        ' 2019년 1월 1일
        ' 통합치의학과 진료과목 추가
        Call ktTableInsert("kt", "1661", "통합치의학과", "6", "")
        Dim objSheet As FarPoint.Win.Spread.SheetView = sprConvList.ActiveSheet
        Dim nR As Integer = objSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
        I = 0
        Do While I <= nR
            If objSheet.Rows(I).Visible = True Then
                If objSheet.Cells(I, 0).Value = False Then
                Else
                    Dim strKey = CStr(objSheet.Cells(I, 1).Value)
                    objSheet.SetActiveCell(I, 2)
                    Select Case Trim(strKey)
                        Case "01"
                            Lbl.Text = "2019년 1월 1일 공휴일 업데이트..."
                            ' ghAdd and brAdd take only the connection, source name, label,
                            ' lblInfo and Bar, with no trailing option argument.
                            ghAdd(svCon, "gh2019", "2019년 1월 1일 공휴일", lblInfo, Bar)
                        Case "02"
                            Lbl.Text = "2019년 1월 1일 특정기호 업데이트..."
                            brAdd(svCon, "br20190101", "2019년 1월 1일 특정기호", lblInfo, Bar)
                        Case "03"
                            Lbl.Text = "2019년 1월 1일 DRG추가산정항목 업데이트..."
                            ' The source name is given the same way as in V00010440Conversion key
                            ' 01; only the label text differs.
                            mediListAdd(svCon, "medilist20190101", "2019년 1월 1일 DRG추가산정항목", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2019년 1월 1일 한방시범사업수가(변경) 업데이트..."
                            hSugaUAdd(svCon, "hsugau20190101_3", "2019년 1월 1일 한방시범사업수가(변경)", lblInfo, Bar, chkName)
                        Case "05"
                            Lbl.Text = "2019년 1월 1일 양방시범사업수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20190101_3", "2019년 1월 1일 양방시범사업수가(신설)", lblInfo, Bar, "")
                        Case "06"
                            Lbl.Text = "2019년 1월 1일 양방시범사업수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20190101_3", "2019년 1월 1일 양방시범사업수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "07"
                            Lbl.Text = "2019년 1월 1일 공상수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20190101_4", "2019년 1월 1일 공상수가(삭제)", lblInfo, Bar, False)
                        Case "08"
                            Lbl.Text = "2019년 1월 1일 공상수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20190101_4", "2019년 1월 1일 공상수가(신설)", lblInfo, Bar, "")
                        Case "09"
                            Lbl.Text = "2019년 1월 1일 공상수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20190101_4", "2019년 1월 1일 공상수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
            End If
            I = I + 1
        Loop

        objSheet = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' Setup makes three ktTableInsert calls (0165, 0166, 0167) and three brTableInsert calls
    ''' before the loop. Code 07JJ005 is also passed to brTableInsert by V00010510Conversion with
    ''' different text, so running both conversions sends that code twice.
    ''' </summary>
    Private Sub V00010500Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim I As Integer = 0

        ' 2019년 1월 11일
        ' 만성질환 관리료 항목 추가
        Call ktTableInsert("kt", "0165", "만성질환 포괄평가및 계획관리료", "", "")
        Call ktTableInsert("kt", "0166", "만성질환 환자관리료", "", "")
        Call ktTableInsert("kt", "0167", "만성질환 교육.상담료", "", "")
        Call brTableInsert("06S012", "일차의료 만성질환관리 시범사업", "2", "01", "0", "0", "210", "0")
        Call brTableInsert("06S013", "맞춤형 검진바우처 시범사업", "2", "01", "0", "0", "210", "0")
        Call brTableInsert("07JJ005", "정신건강의학과,응급진료의사,원역외상센터 진료의사", "", "0", "", "9(1)/9(10)", "치료입원 확인을 위해 정신건강의하과 전문의 면허종류/면허번호를 기재(`치료입원원확인료`에 해당)", "0")
        Dim objSheet As FarPoint.Win.Spread.SheetView = sprConvList.ActiveSheet
        Dim nR As Integer = objSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
        I = 0
        Do While I <= nR
            If objSheet.Rows(I).Visible = True Then
                If objSheet.Cells(I, 0).Value = False Then
                Else
                    Dim strKey = CStr(objSheet.Cells(I, 1).Value)
                    objSheet.SetActiveCell(I, 2)
                    Select Case Trim(strKey)
                        Case "01"
                            ' 설치자 시스템 한방수가 체크
                            Lbl.Text = "한방수가체크..."
                            ' Unlike every other case, hSugaCheck20190111 is called with no
                            ' arguments; svCon, lblInfo and Bar are not passed to it.
                            hSugaCheck20190111()
                        Case "02"
                            ' 특정기호 추가
                            Lbl.Text = "2019년 1월 11일 특정기호 업데이트..."
                            brAdd(svCon, "br20190111", "2019년 1월 11일 특정기호", lblInfo, Bar)
                        Case "03"
                            ' 특정기호별상병 추가
                            Lbl.Text = "2019년 1월 11일 특정기호별상병 업데이트..."
                            ' vCodeInSkAdd20190111 takes no trailing string or flag, unlike
                            ' vCodeInSkAdd in V00010450Conversion, and no delete call runs before
                            ' it.
                            vCodeInSkAdd20190111(svCon, "vcodeinsk20190111", "2019년 1월 11일 특정기호별상병", lblInfo, Bar)
                        Case "04"
                            ' 만성질환시범사업수가 추가
                            Lbl.Text = "2019년 1월 14일 만성질환시범사업수가 업데이트..."
                            ' The source name and the label text carry different day numbers; the
                            ' loader receives both exactly as written.
                            sugaNAdd(svCon, "sugan20190110", "2019년 1월 14일 만성질환시범사업수가", lblInfo, Bar, "")
                    End Select
                End If
            End If
            I = I + 1
        Loop

        objSheet = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' Setup passes 07JJ005 and 07JJ006 to brTableInsert before the loop, with no condition; the
    ''' checked rows then load a new-fee set and a changed-fee set.
    ''' </summary>
    Private Sub V00010510Conversion(ByVal svCon As System.Data.Odbc.OdbcConnection)
        Dim I As Integer = 0

        ' 2019년 2월 1일
        ' 특정기호 추가
        Call brTableInsert("07JJ005", "정신건강의학과,응급진료의사,권역외상센터 진료의사", "", "0", "", "9(1)/9(10)", "치료입원 확인을 위해 정신건강의학과 전문의 면허종류/면허번호를 기재(`치료입원원확인료`에 해당)", "0")
        ' Chr(13) + Chr(10) is CR LF, so the stored description spans three lines, with reason
        ' codes M and E each on their own line and their leading spaces kept.
        Call brTableInsert("07JJ006", "상급병실료", "", "0", "", "X(1)/CCYYMMDD/CCYYMMDD/X(400)", "상급병실(1~3인실)에 입원한 경우 입원사유코드,입원기간 from/to 를 기재" + Chr(13) + Chr(10) +
                           "     사유 M-치료상 부득이하게 상급병실에 입원한 경우" + Chr(13) + Chr(10) + "       E-일반병실부족으로 부득이하게 상급병실에 입원한 경우", "0")
        Dim objSheet As FarPoint.Win.Spread.SheetView = sprConvList.ActiveSheet
        Dim nR As Integer = objSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
        I = 0
        Do While I <= nR
            If objSheet.Rows(I).Visible = True Then
                If objSheet.Cells(I, 0).Value = False Then
                Else
                    Dim strKey = CStr(objSheet.Cells(I, 1).Value)
                    objSheet.SetActiveCell(I, 2)
                    Select Case Trim(strKey)
                        Case "01"
                            Lbl.Text = "2019년 2월 1일 양방수가(신설) 업데이트..."
                            ' As in the other conversions, sheet order decides whether new fees
                            ' load before changed fees when both rows are checked.
                            sugaNAdd(svCon, "sugan20190201", "2019년 2월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "02"
                            Lbl.Text = "2019년 2월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20190201", "2019년 2월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
            End If
            I = I + 1
        Loop

        objSheet = Nothing
        Exit Sub
    End Sub

End Class
