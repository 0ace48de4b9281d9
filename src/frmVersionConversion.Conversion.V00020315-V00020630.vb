' Runs a series of data-conversion steps, one VxxxConversion method per step, each given an ODBC
' connection that it passes on to the loader routines it calls. Each step reads the first sheet of
' sprConvList, skips hidden or unticked rows, takes the code in column 1 and runs the loads that
' code selects. Before each load it sets Lbl to a status message and passes lblInfo and Bar to the
' loader. Several steps first do fixed work that ignores the grid, such as kt insertions, direct
' SQL through myCon against WSREC.DBDir, or baseInsert2020. A code such as "01" selects different
' work in each step, so its meaning depends on which step method reads the grid.
Option Strict Off
Option Explicit On
Imports pelnodexModCommon.modCommon
Imports GrapeCity.Spreadsheet
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Step that first records ten fixed kt entries and then runs whichever of its five loads are
    ''' ticked in the grid. The kt inserts come before the loop and run even when no row is ticked,
    ''' so running the step again repeats them.
    ''' </summary>
    Private Sub V00020315Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim intRow As Integer = 0
        Dim strCode As String

        '2019-11-01적용사항
        '단순재활치료료,전문재활치료료, 기타이학요법료 기호병기, 급여확대 건초내주사(사용금지), 관절강내주사(사용금지), 피하근육주사(사용금지), 정맥내주사(사용금지),
        '수액(사용금지), 수액500ml이하(묶음용), MIX (사용금지)비급여 약제급여확대방침에 따른 양방수가(변경)
        '한약제제 약가, 보험코드 변경(비급여 약제급여확대방침)

        '약가관리 및 DUR체계 개선연구 11월매뉴얼 적용(2019.10.25)
        ktTableInsert("kt", "0613", "단순재활치료료", "", "")
        ' Each call passes the table name "kt", a four-digit code and a label, with the last two
        ' arguments left empty.
        ktTableInsert("kt", "0614", "전문재활치료료", "", "")
        ktTableInsert("kt", "0615", "기타이학요법료", "", "")
        ktTableInsert("kt", "0411", "건초내주사(사용금지)", "", "")
        ktTableInsert("kt", "0412", "관절강내주사(사용금지)", "", "")
        ktTableInsert("kt", "0415", "피하근육주사(사용금지)", "", "")
        ktTableInsert("kt", "0425", "정맥내주사(사용금지)", "", "")
        ktTableInsert("kt", "0435", "수액(사용금지)", "", "")
        ktTableInsert("kt", "0431", "수액500ml이하", "", "")
        ktTableInsert("kt", "0451", "MIX", "", "")

        ' The With block binds the sheet that is active when the step starts, and every grid read
        ' and SetActiveCell below goes to that sheet.
        With sprConvList.ActiveSheet

            ' Rows are scanned from 0 to the last row that holds data, so rows after it that carry
            ' only formatting are never visited. If the sheet holds no data and GetLastNonEmptyRow
            ' returns -1, the loop body does not run.
            For intRow = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                ' A row is processed only when it is visible and its column 0 value is not False,
                ' so a hidden row is skipped even if it is ticked. Under Option Strict Off this
                ' comparison is late bound on whatever object the cell holds.
                If .Rows(intRow).Visible = True AndAlso .Cells(intRow, 0).Value <> False Then
                    ' Column 1 holds the step code, and under Option Strict Off the cell value is
                    ' converted to String implicitly.
                    strCode = .Cells(intRow, 1).Value

                    ' Moving the active cell to column 2 of the current row lets the grid show
                    ' which entry is running while its loader works.
                    .SetActiveCell(intRow, 2)

                    ' Codes are trimmed before matching, so " 01" and "01 " both select case "01".
                    ' A code not listed here falls through with no action and no message. Loads
                    ' run in the order of the grid rows, not in the order of these cases.
                    Select Case Trim(strCode)
                        Case "01"
                            Lbl.Text = "2019년 12월 1일 양방수가(삭제) 업데이트..."
                            ' Lbl is set before the loader starts, so the status shows the current
                            ' task for the whole load. Every loader here takes svCon, a name
                            ' specific to that load and a description, followed by lblInfo and
                            ' Bar. The trailing arguments differ from one loader family to
                            ' another.
                            sugaDAdd(svCon, "sugad20191201", "2019년 12월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2019년 12월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20191201", "2019년 12월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "03"
                            Lbl.Text = "2019년 12월 1일 양방수가(변경) 업데이트..."
                            '비급여약제급여확대, 비급여 약제급여확대방침
                            sugaUAdd(svCon, "sugau20191201", "2019년 12월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                            '약가관리 및 DUR체계 개선연구 11월매뉴얼 적용(2019.10.25)
                        Case "04"
                            Lbl.Text = "2019년 12월 1일 치매약제 업데이트..."
                            mediListAdd(svCon, "medilist20191201", "2019년 12월 1일 치매약제", lblInfo, Bar, "")
                            '약가관리 및 DUR체계 개선연구 11월매뉴얼 적용(2019.10.25)
                        Case "05"
                            Lbl.Text = "2019년 11월 1일 한약제제 업데이트..."
                            ''약효분류 추가침
                            hYakgaAdd(svCon, "hyakga20191101", "2019년 11월 1일 한약제제", lblInfo, Bar, chkName)
                    End Select

                End If
            Next
        End With

    End Sub
    ''' <summary>
    ''' Does the same kt inserts and grid dispatch as V00020315Conversion, with one direct UPDATE of
    ''' br placed between them. That UPDATE also runs no matter which rows are ticked.
    ''' </summary>
    Private Sub V00020320Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim intRow As Integer = 0
        Dim strCode As String

        '2019-11-01적용사항
        '단순재활치료료,전문재활치료료, 기타이학요법료 기호병기, 급여확대 건초내주사(사용금지), 관절강내주사(사용금지), 피하근육주사(사용금지), 정맥내주사(사용금지),
        '수액(사용금지), 수액500ml이하(묶음용), MIX (사용금지)비급여 약제급여확대방침에 따른 양방수가(변경)
        '한약제제 약가, 보험코드 변경(비급여 약제급여확대방침)

        '약가관리 및 DUR체계 개선연구 11월매뉴얼 적용(2019.10.25)
        ktTableInsert("kt", "0613", "단순재활치료료", "", "")
        ktTableInsert("kt", "0614", "전문재활치료료", "", "")
        ktTableInsert("kt", "0615", "기타이학요법료", "", "")
        ktTableInsert("kt", "0411", "건초내주사(사용금지)", "", "")
        ktTableInsert("kt", "0412", "관절강내주사(사용금지)", "", "")
        ktTableInsert("kt", "0415", "피하근육주사(사용금지)", "", "")
        ktTableInsert("kt", "0425", "정맥내주사(사용금지)", "", "")
        ktTableInsert("kt", "0435", "수액(사용금지)", "", "")
        ktTableInsert("kt", "0431", "수액500ml이하", "", "")
        ktTableInsert("kt", "0451", "MIX", "", "")

        ' Changes br_mcode from '50' to '51' on rows whose br_code starts with '14'. For example,
        ' br_code '1412' with br_mcode '50' becomes '51', while br_code '1512', or any row whose
        ' br_mcode is '52', is left alone. Because only '50' matches, running the step a second
        ' time changes nothing more.
        Dim strSQL As String = " UPDATE br SET "
        strSQL += " br_mcode = '51' "
        strSQL += " WHERE left(br_code, 2) = '14' "
        strSQL += " AND br_mcode = '50' "
        ' Runs through myCon against WSREC.DBDir, not through the svCon parameter that the loaders
        ' receive.
        My_EXECUTE(myCon, strSQL, WSREC.DBDir)

        With sprConvList.ActiveSheet

            For intRow = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(intRow).Visible = True AndAlso .Cells(intRow, 0).Value <> False Then
                    strCode = .Cells(intRow, 1).Value

                    .SetActiveCell(intRow, 2)

                    Select Case Trim(strCode)
                        Case "01"
                            Lbl.Text = "2019년 12월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20191201", "2019년 12월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2019년 12월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20191201", "2019년 12월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "03"
                            Lbl.Text = "2019년 12월 1일 양방수가(변경) 업데이트..."
                            '비급여약제급여확대, 비급여 약제급여확대방침
                            sugaUAdd(svCon, "sugau20191201", "2019년 12월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                            '약가관리 및 DUR체계 개선연구 11월매뉴얼 적용(2019.10.25)
                        Case "04"
                            Lbl.Text = "2019년 12월 1일 치매약제 업데이트..."
                            mediListAdd(svCon, "medilist20191201", "2019년 12월 1일 치매약제", lblInfo, Bar, "")
                            '약가관리 및 DUR체계 개선연구 11월매뉴얼 적용(2019.10.25)
                        Case "05"
                            Lbl.Text = "2019년 11월 1일 한약제제 업데이트..."
                            ''약효분류 추가침
                            hYakgaAdd(svCon, "hyakga20191101", "2019년 11월 1일 한약제제", lblInfo, Bar, chkName)
                    End Select

                End If
            Next
        End With

    End Sub
    ''' <summary>
    ''' Version 2.0365 step: loads DRG codes (emptying medilist first), infectious-disease codes and
    ''' December 2019 herbal drug prices from the ticked rows.
    ''' </summary>
    Private Sub V00020365Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim intRow As Integer = 0
        Dim strCode As String

        '2020-01-01적용사항
        'DRG상병및코드(감염병 분류), 감염병상병, 한약제제 약가, 보험코드 변경

        Dim strSQL As String = " DELETE FROM medilist "

        With sprConvList.ActiveSheet

            For intRow = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(intRow).Visible = True AndAlso .Cells(intRow, 0).Value <> False Then
                    strCode = .Cells(intRow, 1).Value

                    .SetActiveCell(intRow, 2)

                    Select Case Trim(strCode)
                        Case "01"
                            ' The DELETE held in strSQL runs only when row "01" is ticked, right
                            ' before mediListAdd, so medilist is emptied and reloaded in one pass.
                            ' If row "01" is left unticked, the existing medilist rows stay. The
                            ' name passed to the loader is the same one used by case "04" of the
                            ' two previous steps.
                            Lbl.Text = "DRG상병및코드 업데이트..."
                            '2020-01-01, DRG상병및코드(감염병 분류)
                            My_EXECUTE(myCon, strSQL, WSREC.DBDir)
                            mediListAdd(svCon, "medilist20191201", "DRG상병및코드", lblInfo, Bar, "")
                        Case "02"
                            Lbl.Text = "감염병상병 업데이트..."
                            vCodeInSkAdd(svCon, "vcodeinsk20200101", "감염병상병", lblInfo, Bar, "", False)
                        Case "03"
                            Lbl.Text = "2019년 12월 1일 한약제제 업데이트..."
                            hYakgaAdd(svCon, "hyakga20191201", "2019년 12월 1일 한약제제", lblInfo, Bar, chkName)
                    End Select

                End If
            Next
        End With

    End Sub
    ''' <summary>
    ''' Step with no fixed setup: every action, from the pSugaUAdd load in "01" to the three
    ''' sugaUAdd loads in "07", happens only for ticked rows.
    ''' </summary>
    Private Sub V00020390Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim intRow As Integer = 0
        Dim strCode As String

        '2020-01-01적용사항
        '양방, 한방, 약국수가(변경)
        '한방수가(삭제,신설,변경)
        '양방수가(삭제,신설,변경)
        '사용금지(삭제)
        'methy 증가(변경)
        'codelist  마취약품(변경)
        '혈종면허코드및약품명 (변경)

        With sprConvList.ActiveSheet

            For intRow = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(intRow).Visible = True AndAlso .Cells(intRow, 0).Value <> False Then
                    strCode = .Cells(intRow, 1).Value

                    .SetActiveCell(intRow, 2)

                    Select Case Trim(strCode)
                        Case "01"
                            Lbl.Text = "2020년 1월 1일 약국수가(신설) 업데이트..."
                            pSugaUAdd(svCon, "psugau20200101", "2020년 1월 1일 양방수가(변경)", lblInfo, Bar, chkName)


                        Case "02"
                            Lbl.Text = "2020년 1월 1일 한방수가(삭제) 업데이트..."
                            hsugaDAdd(svCon, "hsugad20200101", "2020년 1월 1일 한방수가(삭제)", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2020년 1월 1일 한방수가(신설) 업데이트..."
                            hSugaNAdd(svCon, "hsugan20200101", "2020년 1월 1일 한방수가(신설)", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2020년 1월 1일 한방수가(변경) 업데이트..."
                            hSugaUAdd(svCon, "hsugau20200101", "2020년 1월 1일 한방수가(변경)", lblInfo, Bar, chkName)
                        Case "05"
                            Lbl.Text = "2020년 1월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20200101", "2020년 1월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "06"
                            Lbl.Text = "2020년 1월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20200101", "2020년 1월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "07"
                            Lbl.Text = "2020년 1월 1일 양방수가(변경) 업데이트..."
                            ' One ticked "07" row runs three sugaUAdd loads back to back, told
                            ' apart by the suffix on the name. They run in this order, so whatever
                            ' a later load writes lands after the earlier ones.
                            sugaUAdd(svCon, "sugau20200101", "2020년 1월 1일 양방수가(변경) 첫번째", lblInfo, Bar, chkName, chkBigup, "", False)
                            sugaUAdd(svCon, "sugau20200101_i", "2020년 1월 1일 양방수가(변경) 두번째", lblInfo, Bar, chkName, chkBigup, "", False)
                            sugaUAdd(svCon, "sugau20200101_ii", "2020년 1월 1일 양방수가(변경) 세번째", lblInfo, Bar, chkName, chkBigup, "", False)

                    End Select

                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Fixed setup that V00020420Conversion runs before its grid loop. It adds kt code "0141",
    ''' closes medilist entries of index '7', and makes six brTableInsert calls. It reads no grid
    ''' state and takes no connection, and its SQL goes through myCon.
    ''' </summary>
    Private Sub baseInsert2020()
        'kt왕진, br의원,병원왕진수가 시범사업대상, 응급의료센터구분코드, 인공수정체 제외금액 유형
        '가정전문간호사방문일수, 요양병원입원중진료의뢰, 요양시설가정간호

        'ktTableInsert 왕진료코드추가
        ktTableInsert("kt", "0141", "왕진료", "", "")

        ' Sets ml_eymd to a fixed end value on every row with ml_index '7' whose ml_ymd sorts
        ' before the literal, including rows that already had an end value. The comparison is
        ' between strings, so it orders rows correctly only while ml_ymd is stored as eight digits
        ' in the same layout as the literal.
        Dim strSQL As String = " UPDATE medilist SET "
        strSQL += " ml_eymd = '20191231' "
        strSQL += " WHERE ml_index = '7' "
        strSQL += " AND ml_ymd < '20200101' "
        My_EXECUTE(myCon, strSQL, WSREC.DBDir)

        'brTableInsert '시범사업코드 
        brTableInsert("06S017", "일차의료 왕진수가 시범사업 대상", "", "", "", "", "", "")
        ' The seventh argument is multi-line text joined with vbCrLf, one numbered option per
        ' line. The other arguments are literal strings, most of them empty.
        brTableInsert("07MT048", "응급의료센터구분코드", "", "0", "", "9(1)", "동일 의료기관이 두 개 이상의 응급의료 센터를" & vbCrLf & "지정받은 경우 주된 진료를 받은 응급의료 센터를 기재" & vbCrLf & "  1.중앙응급의료센터" & vbCrLf & "  2.권역응급의료센터" & vbCrLf & "  3.지역응급의료센터" & vbCrLf & "  4.소아전문응급의료센터" & vbCrLf & "  5.화상전문응급의료센터" & vbCrLf & "  6.권역외상센터" & vbCrLf & "  7.외상전문응급의료센터", "")
        brTableInsert("07MT060", "인공수정체 제외금액 유형", "", "0", "", "9(1)", "인공수정체 제외금액이 있는" & vbCrLf & "경우에는 아래의 제외유형 기재" & vbCrLf & "   1. 연성인공수정체, 단안제외" & vbCrLf & "   2. 연성인공수정체, 양안제외" & vbCrLf & "   3. 경성인공수정체, 단안제외" & vbCrLf & "   4. 경성인공수정체, 양안제외", "")
        brTableInsert("07MT062", "가정전문간호사방문일수", "", "0", "", "9(4)/X(10)/9(2)", "1개월(1주일)동안 각 가정전문간호사별" & vbCrLf & "방문일수 합/면허번호/방문일수/면허번호/방문일수...순으로 기재", "")
        brTableInsert("07MT063", "요양병원입원중진료의뢰", "", "0", "", "9(8)/ccyymmdd", "요양병원에 입원중인 환자가 산정특례대상" & vbCrLf & " 상병명으로 다른 요양기관에 진료의뢰 한 경우," & vbCrLf & "   요양기관기호/의뢰일자를 기재" & vbCrLf & "  의뢰한요양병원=>의뢰받은 요양기관기호" & vbCrLf & "  의뢰받은 요양기관=>의뢰한요양병원기호", "")
        brTableInsert("07JS015", "요양시설가정간호", "", "0", "", "9(11)", "가정간호를 요양시설에서 제공하는 경우" & vbCrLf & "요양시설 기호를 기재", "")
    End Sub
    ''' <summary>
    ''' Step that runs baseInsert2020 unconditionally and then handles six grid codes covering
    ''' ghAdd, drgBaseAdd, mediListAdd and further suga loads. Unlike the list loaders, ghAdd and
    ''' drgBaseAdd end their argument list at lblInfo and Bar.
    ''' </summary>
    Private Sub V00020420Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim intRow As Integer = 0
        Dim strCode As String

        'kt.왕진가
        '그외 의료급여에 필요한 부분과, 시범사업에 대한 부분 

        baseInsert2020()

        With sprConvList.ActiveSheet

            For intRow = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(intRow).Visible = True AndAlso .Cells(intRow, 0).Value <> False Then
                    strCode = .Cells(intRow, 1).Value

                    .SetActiveCell(intRow, 2)

                    Select Case Trim(strCode)
                        Case "01"
                            Lbl.Text = "2020년 1월 1일 공휴일 업데이트..."
                            ghAdd(svCon, "gh2020", "2020년 공휴일", lblInfo, Bar)
                        Case "02"
                            Lbl.Text = "2020년 1월 1일 DRG수가 업데이트..."
                            drgBaseAdd(svCon, "drgbase20200101", "2020년 1월 1일 DRG수가", lblInfo, Bar)
                        Case "03"
                            Lbl.Text = "2020년 1월 1일 DRG별도보상항목 업데이트..."
                            mediListAdd(svCon, "medilist20200101", "2020년 1월 1일 DRG별도보상항목", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2020년 1월 1일 왕진수가(시범사업) 업데이트..."
                            'kt.신설, br.변경(의원,병원)
                            sugaNAdd(svCon, "sugan20200101_2", "2020년 1월 1일 왕진수가(시범사업)", lblInfo, Bar, "")
                        Case "05"

                            Lbl.Text = "2020년 1월 1일 양방수가(변경)3차 업데이트..."
                            sugaUAdd(svCon, "sugau20200101_3", "2020년 1월 1일 양방수가(변경)3차", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "06"
                            Lbl.Text = "2020년 1월 1일 한방수가(변경)3차 업데이트..."
                            hSugaUAdd(svCon, "hsugau20200101_3", "2020년 1월 1일 한방수가(변경)3차", lblInfo, Bar, chkName)

                    End Select

                End If
            Next
        End With

    End Sub
    ''' <summary>
    ''' Step with a single grid code that passes fixed values to pointPerPriceAdd. It never uses
    ''' svCon.
    ''' </summary>
    Private Sub V00020425Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim intRow As Integer = 0
        Dim strCode As String

        'point,ratio조정 변경

        With sprConvList.ActiveSheet

            For intRow = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(intRow).Visible = True AndAlso .Cells(intRow, 0).Value <> False Then
                    strCode = .Cells(intRow, 1).Value

                    .SetActiveCell(intRow, 2)

                    Select Case Trim(strCode)
                        Case "01"
                            Lbl.Text = "2020년 점수당단가 업데이트..."
                            ' Every argument is a literal, so the values come from this line and
                            ' not from the grid. Ticking "01" again passes the same values again.
                            pointPerPriceAdd("20200101", 88, 85.8, 76.2, 83.8, 87.3, 0)


                    End Select

                End If
            Next
        End With

    End Sub
    ''' <summary>
    ''' Step that runs another round of deletions, additions and changes through hsugaDAdd,
    ''' sugaDAdd, sugaNAdd and sugaUAdd, one per ticked code.
    ''' </summary>
    Private Sub V00020430Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim intRow As Integer = 0
        Dim strCode As String

        '2020-01-01적용사항
        '양방, 한방, 약국수가(변경)
        '한방수가(삭제,신설,변경)
        '양방수가(삭제,신설,변경)
        '사용금지(삭제)
        'methy 증가(변경)
        'codelist  마취약품(변경)
        '혈종면허코드및약품명 (변경)

        With sprConvList.ActiveSheet

            For intRow = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(intRow).Visible = True AndAlso .Cells(intRow, 0).Value <> False Then
                    strCode = .Cells(intRow, 1).Value

                    .SetActiveCell(intRow, 2)

                    Select Case Trim(strCode)
                        '01이후 수가에 대한 업데이트 필요한부분이 추가될경우 다음 라인에 추가

                        Case "01"
                            Lbl.Text = "2020년 1월 1일 한방수가(삭제)4차 업데이트..."
                            hsugaDAdd(svCon, "hsugad20200101_4", "2020년 1월 1일 한방수가(삭제)4차", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2020년 1월 1일 양방수가(삭제)4차 업데이트..."
                            sugaDAdd(svCon, "sugad20200101_4", "2020년 1월 1일 양방수가(삭제)4차", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2020년 1월 1일 양방수가(신설)4차 업데이트..."
                            sugaNAdd(svCon, "sugan20200101_4", "2020년 1월 1일 양방수가(신설)4차", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2020년 1월 1일 양방수가(변경)4차 업데이트..."
                            sugaUAdd(svCon, "sugau20200101_4", "2020년 1월 1일 양방수가(변경)4차", lblInfo, Bar, chkName, chkBigup, "", False)


                    End Select

                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Step with two independent codes, a hYakgaAdd load and a sugaNAdd load, either of which can
    ''' be ticked alone.
    ''' </summary>
    Private Sub V00020435Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim intRow As Integer = 0
        Dim strCode As String


        With sprConvList.ActiveSheet

            For intRow = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(intRow).Visible = True AndAlso .Cells(intRow, 0).Value <> False Then
                    strCode = .Cells(intRow, 1).Value

                    .SetActiveCell(intRow, 2)

                    Select Case Trim(strCode)
                        Case "01"
                            Lbl.Text = "2020년 1월 1일 한약제제 업데이트..."
                            ''약효분류 추가침
                            hYakgaAdd(svCon, "hyakga20200101", "2020년 1월 1일 한약제제", lblInfo, Bar, chkName)
                        Case "02"
                            Lbl.Text = "2020년 1월 1일 양방수가(신설)5차 업데이트..."
                            sugaNAdd(svCon, "sugan20200101_5", "2020년 1월 1일 양방수가(신설)5차", lblInfo, Bar, "")

                    End Select

                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Step that dispatches five codes: a hYakgaAdd load, an hSugaUAdd load, then sugaDAdd,
    ''' sugaNAdd and sugaUAdd. It has no fixed setup, so an empty or fully unticked grid leaves the
    ''' data unchanged.
    ''' </summary>
    Private Sub V00020540Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim intRow As Integer = 0
        Dim strCode As String

        '약가관리 및 DUR체계 개선연구 12월매뉴얼 적용(2020.01.25)
        '약가관리 및 DUR체계 개선연구 12월매뉴얼에따른 한약제제수가(변경)2차 (2020.01.25)
        With sprConvList.ActiveSheet

            For intRow = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(intRow).Visible = True AndAlso .Cells(intRow, 0).Value <> False Then
                    strCode = .Cells(intRow, 1).Value

                    .SetActiveCell(intRow, 2)

                    Select Case Trim(strCode)
                        Case "01"
                            Lbl.Text = "2020년 2월 1일 한약제제 업데이트..."
                            hYakgaAdd(svCon, "hyakga20200201", "2020년 2월 1일 한약제제", lblInfo, Bar, chkName)

                        Case "02"
                            Lbl.Text = "2020년 2월 1일 한방수가(변경) 업데이트..."
                            hSugaUAdd(svCon, "hsugau20200201", "2020년 2월 1일 한방수가(변경)", lblInfo, Bar, chkName)

                        Case "03"
                            Lbl.Text = "2020년 2월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20200201", "2020년 2월 1일 양방수가(삭제)", lblInfo, Bar, False)

                        Case "04"
                            Lbl.Text = "2020년 2월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20200201", "2020년 2월 1일 양방수가(신설)", lblInfo, Bar, "")

                        Case "05"
                            Lbl.Text = "2020년 2월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20200201", "2020년 2월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)

                    End Select

                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Step with two codes that pass to sugaNAdd and sugaUAdd. Like every step here, it leaves the
    ''' grid's active cell on column 2 of the last row it processed.
    ''' </summary>
    Private Sub V00020630Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim intRow As Integer = 0
        Dim strCode As String

        '약가관리 및 DUR체계 개선연구 4월매뉴얼 적용(2020.03.25)
        'insurcodelist 의약품변경
        'methylprednisolone 500mg, 1g 수가코드 영문수가명 변경 및 환수금액변경(2020.03.01)
        With sprConvList.ActiveSheet

            For intRow = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(intRow).Visible = True AndAlso .Cells(intRow, 0).Value <> False Then
                    strCode = .Cells(intRow, 1).Value

                    .SetActiveCell(intRow, 2)

                    Select Case Trim(strCode)
                        Case "01"
                            Lbl.Text = "2020년 3월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20200301", "2020년 3월 1일 양방수가(신설)", lblInfo, Bar, "")

                        Case "02"
                            Lbl.Text = "2020년 3월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20200301", "2020년 3월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)

                    End Select

                End If
            Next
        End With

    End Sub


End Class
