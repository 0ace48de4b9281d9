' Holds one conversion routine per target version. Each routine first writes any fixed code-table
' rows its version needs, then walks the conversion-list grid and runs the update that matches
' each visible, ticked row's code. The grid is the shared state: column 0 decides whether a row
' runs, column 1 holds the code that picks the case, and column 2 becomes the active cell so the
' current step is marked. Each case sets the Lbl text and then calls a loader with the server
' connection, a source name, a display title, and lblInfo and Bar for progress. ViewAlter is the
' only step that runs its own SQL, rebuilding the viewwj view on myCon.
Imports FarPoint.Win.Spread
Imports pelnodexModCommon.modCommon

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Runs the kt insert before the grid is read, so it happens even when no row is ticked. It
    ''' then runs the ticked updates 01 to 04 in grid row order, which need not be code order.
    ''' </summary>
    Private Sub V00010540Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim m As Integer = 0

        ktTableInsert("kt", "0932", "초음파(8세미만)", "", "")

        With sprConvList.ActiveSheet
            ' The upper bound is the last row that holds data, so trailing blank rows are never
            ' visited.
            For m = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                ' Hidden rows are skipped even when ticked, so hiding a row in the grid also stops
                ' its update from running.
                If .Rows(m).Visible = True Then
                    ' Column 0 is the run flag; a row whose flag is False goes on to the next row
                    ' without touching the active cell or the label.
                    If .Cells(m, 0).Value = False Then Continue For
                    ' CStr of an empty cell gives an empty string, which after Trim matches no
                    ' case, so such a row does nothing.
                    Dim sCode As String = CStr(.Cells(m, 1).Value)
                    ' Moving the active cell to column 2 of the row being processed marks which
                    ' update is under way while the loader runs.
                    .SetActiveCell(m, 2)
                    ' Trim lets a code padded with spaces, such as " 03 ", still match "03". Codes
                    ' not listed here fall through the Select and are ignored.
                    Select Case Trim(sCode)
                        Case "01"
                            ' The label is set before the loader is called, so it names the step
                            ' that is starting, not the one that finished.
                            Lbl.Text = "2019년 2월 18일 일차의료시범사업수가(변경) 업데이트..."
                            ' The U-type loaders also get the chkName and chkBigup checkboxes.
                            ' Every sugaUAdd call in these routines passes the same trailing ""
                            ' and False.
                            Call sugaUAdd(svCon, "sugau20190301_2", "2019년 2월 18일 일차의료시범사업수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "02"
                            Lbl.Text = "2019년 3월 1일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20190301", "2019년 3월 1일 양방수가(신설)", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2019년 3월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20190301", "2019년 3월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2019년 3월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20190301", "2019년 3월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Has no fixed-table step. Codes 01 to 04 load fee data, while 05 only rebuilds a database
    ''' view.
    ''' </summary>
    Private Sub V00010575Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim m As Integer = 0

        With sprConvList.ActiveSheet
            For m = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(m).Visible = True Then
                    If .Cells(m, 0).Value = False Then Continue For
                    Dim sCode As String = CStr(.Cells(m, 1).Value)
                    .SetActiveCell(m, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2019년 3월 25일 한방수가(신설) 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20190325", "2019년 3월 25일 한방수가(신설)", lblInfo, Bar, "")
                        Case "02"
                            Lbl.Text = "2019년 3월 25일 한방수가(변경) 업데이트..."
                            Call hSugaUAdd(svCon, "hsugau20190325", "2019년 3월 25일 한방수가(변경)", lblInfo, Bar, chkName)
                        Case "03"
                            Lbl.Text = "2019년 3월 25일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20190325", "2019년 3월 25일 양방수가(신설)", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2019년 3월 25일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20190325", "2019년 3월 25일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "05"
                            Lbl.Text = "인적사항 조회 관련 테이블 최적화..."
                            ' ViewAlter does not use svCon; it rebuilds the view on myCon.
                            Call ViewAlter()
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Drops viewwj and creates it again, so that the view shows each patient row from wj once,
    ''' joined with that patient's latest bh record.
    ''' </summary>
    Private Sub ViewAlter()
        ' The drop has to come first, because CREATE VIEW IF NOT EXISTS leaves an existing viewwj
        ' unchanged and the new definition would never take effect.
        Dim sSql As String = " DROP View viewwj "
        Call My_EXECUTE(myCon, sSql, "")

        sSql = " CREATE VIEW if not exists viewwj  AS "
        sSql &= ControlChars.NewLine & " SELECT wj_auto, wj_chart, bh_yuhyung , wj_suname, "
        sSql &= ControlChars.NewLine & "       bh_piboname, wj_jumin, wj_tel, wj_hptel, wj_fymd, wj_lymd, bh_jongbl, "
        sSql &= ControlChars.NewLine & "       wj_jinchal, wj_etc1, wj_etc2, wj_enctype, wj_birthday, wj_sex, wj_juso, wj_memo "
        ' Derived table aa keeps only the bh rows dated on each bh_wjauto's latest bh_chymd. For
        ' example, rows dated 20190101 and 20190301 for the same bh_wjauto leave only the 20190301
        ' row.
        sSql &= ControlChars.NewLine & " FROM wj, ( SELECT a.bh_wjauto, a.bh_chart, a.bh_chymd, a.bh_yuhyung, a.bh_piboname, a.bh_jongbl"
        ' Subquery b finds the maximum bh_chymd for each bh_wjauto; joining a to b on both columns
        ' selects the full row or rows that carry that date.
        sSql &= ControlChars.NewLine & "              FROM bh a, ( SELECT bh_wjauto, max(bh_chymd) as bh_chymd FROM bh GROUP BY bh_wjauto) b"
        sSql &= ControlChars.NewLine & "              WHERE a.bh_wjauto = b.bh_wjauto"
        sSql &= ControlChars.NewLine & "              AND a.bh_chymd  = b.bh_chymd) aa "
        ' This is an inner join, so a wj row with no bh record at all does not appear in the view.
        sSql &= ControlChars.NewLine & " WHERE wj_auto = aa.bh_wjauto"
        ' The chart number must match as well as the id, so a latest bh row filed under a
        ' different chart excludes that patient.
        sSql &= ControlChars.NewLine & " AND wj_chart = aa.bh_chart"
        ' When two bh rows share the latest date, both pass the join; grouping on wj_auto folds
        ' them into a single row per patient.
        sSql &= ControlChars.NewLine & " GROUP BY wj_auto "
        sSql &= ControlChars.NewLine & " ORDER BY wj_lymd DESC "
        Call My_EXECUTE(myCon, sSql, "")
    End Sub

    ''' <summary>
    ''' Runs only grid-driven steps: a herbal-drug price load and a lab-site load.
    ''' </summary>
    Private Sub V00010585Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim m As Integer = 0

        With sprConvList.ActiveSheet
            For m = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(m).Visible = True Then
                    If .Cells(m, 0).Value = False Then Continue For
                    Dim sCode As String = CStr(.Cells(m, 1).Value)
                    .SetActiveCell(m, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2019년 3월 1일 한약제제 업데이트..."
                            Call hYakgaAdd(svCon, "hyakga20190301", "2019년 3월 1일 한약제제", lblInfo, Bar, chkName)
                        Case "02"
                            Lbl.Text = "2019년 4월 1일 위탁검사업체 질가산율 업데이트..."
                            ' The last argument is a SQL condition on ls_ymd. Dates stored as
                            ' eight-digit yyyymmdd strings compare in date order, so '20190515' >=
                            ' '20190401' passes and '20190331' does not.
                            Call labSiteAdd(svCon, "labsite", "2019년 4월 1일 위탁검사업체 질가산율", lblInfo, Bar, " ls_ymd >= '20190401' ")
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' The two hkt rows are added only when WSREC.HanbangYn is true. The kt table gets nothing
    ''' here, and the grid steps run either way.
    ''' </summary>
    Private Sub V00010595Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim m As Integer = 0

        If WSREC.HanbangYn Then
            ktTableInsert("hkt", "0453", "추나요법(50%)", "", "")
            ktTableInsert("hkt", "0454", "추나요법(80%)", "", "")
        End If

        With sprConvList.ActiveSheet
            For m = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(m).Visible = True Then
                    If .Cells(m, 0).Value = False Then Continue For
                    Dim sCode As String = CStr(.Cells(m, 1).Value)
                    .SetActiveCell(m, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2019년 4월 8일 한방수가(삭제) 업데이트..."
                            Call hsugaDAdd(svCon, "hsugad20190408", "2019년 4월 8일 한방수가(삭제)", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2019년 4월 8일 한방수가(신설) 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20190408", "2019년 4월 8일 한방수가(신설)", lblInfo, Bar, "")
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Adds four br rows without checking the grid, then runs the ticked steps.
    ''' </summary>
    Private Sub V00010600Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim m As Integer = 0

        ' The sixth argument is a slash-separated field layout, and the seventh a multi-line
        ' description whose lines are joined with ControlChars.NewLine inside a single call.
        brTableInsert("07MT055", "추나요법 한의사 근무일수", "", "0", "", "9(4)/X(10)/9(2)", "1개월 또는 1주일동안" & ControlChars.NewLine & _
                      " 한의사별근무일수합/한의사면허번호/근무일수/한의사면허번호/근무일수...." & ControlChars.NewLine & _
                      " 순으로기재(접수번호별 첫 번째 명세서에만 기재)", "")
        brTableInsert("07JT020", "초음파검사,MRI검사 시행일자 등", "", "0", "", "CCYYMMDD", "입원 진료시 초음파검사 시행일자," & ControlChars.NewLine & _
                      "MRI검사 시행일자," & ControlChars.NewLine & _
                      "MRI외부병원 필름판독일자를 기재", "")
        brTableInsert("07JT024", "골밀도검사", "", "0", "", "X(1)/9(1).V9(1)", "소아청소년에게 골밀도검사 시행시," & ControlChars.NewLine & _
                      "검사결과(Z-score)를 `음수.양수구분코드/수치결과` 순서대로 기재," & ControlChars.NewLine & _
                      "   음수 :  1  양수 : 2", "")
        brTableInsert("07JJ007", "추나요법실시 한의사, 실시시간", "", "0", "", "9(1)/X(10)/CCYYMMDD/CCYYMMDD", "추나요법을 실시한 경우" & ControlChars.NewLine & _
                      "한의사면허종류/면허번호/시작시간/종료시간..." & ControlChars.NewLine & _
                      "순으로 기재", "")

        With sprConvList.ActiveSheet
            For m = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(m).Visible = True Then
                    If .Cells(m, 0).Value = False Then Continue For
                    Dim sCode As String = CStr(.Cells(m, 1).Value)
                    .SetActiveCell(m, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2019년 4월 1일 위탁검사업체 질가산율 업데이트..."
                            ' Uses the same source and ls_ymd filter as code 02 of
                            ' V00010585Conversion, so a database that goes through both versions
                            ' loads these lab-site rows twice.
                            Call labSiteAdd(svCon, "labsite", "2019년 4월 1일 위탁검사업체 질가산율", lblInfo, Bar, " ls_ymd >= '20190401' ")
                        Case "02"
                            Lbl.Text = "2019년 4월 8일 한방자보수가(삭제) 업데이트..."
                            ' This is the hj source, passed to hsugaDAdd, the same loader used for
                            ' the h deletions in V00010595Conversion.
                            Call hsugaDAdd(svCon, "hjsugad20190408", "2019년 4월 8일 한방자보수가(삭제)", lblInfo, Bar, False)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Grid-driven only: one h new-fee load, then the deletion, new-fee and change loads of the
    ''' plain fee set.
    ''' </summary>
    Private Sub V00010635Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim m As Integer = 0

        With sprConvList.ActiveSheet
            For m = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(m).Visible = True Then
                    If .Cells(m, 0).Value = False Then Continue For
                    Dim sCode As String = CStr(.Cells(m, 1).Value)
                    .SetActiveCell(m, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2019년 5월 1일 한방수가(신설) 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20190501", "2019년 5월 1일 한방수가(신설)", lblInfo, Bar, "")
                        Case "02"
                            Lbl.Text = "2019년 5월 1일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20190501", "2019년 5월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2019년 5월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20190501", "2019년 5월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2019년 5월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20190501", "2019년 5월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Grid-driven only: a DRG fee load and a lab-site load.
    ''' </summary>
    Private Sub V00010645Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim m As Integer = 0

        With sprConvList.ActiveSheet
            For m = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(m).Visible = True Then
                    If .Cells(m, 0).Value = False Then Continue For
                    Dim sCode As String = CStr(.Cells(m, 1).Value)
                    .SetActiveCell(m, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "DRG수가 업데이트..."
                            ' drgAdd takes no extra options, only the source, the title and the
                            ' progress controls.
                            Call drgAdd(svCon, "sdr20190101", "DRG수가", lblInfo, Bar)
                        Case "02"
                            Lbl.Text = "위탁검사업체 질가산율 업데이트..."
                            ' Keeps the 20190401 lower bound that the earlier lab-site loads used.
                            Call labSiteAdd(svCon, "labsite", "위탁검사업체 질가산율", lblInfo, Bar, " ls_ymd >= '20190401' ")
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Code 05 loads the same sdr20190101 source as code 01 of V00010645Conversion, so that data is
    ''' loaded again here.
    ''' </summary>
    Private Sub V00010665Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim m As Integer = 0

        With sprConvList.ActiveSheet
            For m = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(m).Visible = True Then
                    If .Cells(m, 0).Value = False Then Continue For
                    Dim sCode As String = CStr(.Cells(m, 1).Value)
                    .SetActiveCell(m, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2019년 6월 1일 한방수가(변경) 업데이트..."
                            Call hSugaUAdd(svCon, "hsugau20190601", "2019년 6월 1일 한방수가(변경)", lblInfo, Bar, chkName)
                        Case "02"
                            Lbl.Text = "2019년 6월 1일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20190601", "2019년 6월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2019년 6월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20190601", "2019년 6월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2019년 6월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20190601", "2019년 6월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "05"
                            Lbl.Text = "DRG수가 업데이트..."
                            Call drgAdd(svCon, "sdr20190101", "DRG수가", lblInfo, Bar)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Grid-driven only: three loads of new fees with no fixed-table step.
    ''' </summary>
    Private Sub V00010690Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim m As Integer = 0

        With sprConvList.ActiveSheet
            For m = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(m).Visible = True Then
                    If .Cells(m, 0).Value = False Then Continue For
                    Dim sCode As String = CStr(.Cells(m, 1).Value)
                    .SetActiveCell(m, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2019년 7월 1일 산재시범사업수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "ssugan20190501", "2019년 7월 1일 산재시범사업수가(신설)", lblInfo, Bar, "")
                        Case "02"
                            Lbl.Text = "2019년 7월 1일 한방수가(신설) 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20190701", "2019년 7월 1일 한방수가(신설)", lblInfo, Bar, "")
                        Case "03"
                            Lbl.Text = "2019년 7월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20190701", "2019년 7월 1일 양방수가(신설)", lblInfo, Bar, "")
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Adds two kt rows, and the matching hkt rows when WSREC.HanbangYn is true, before the grid
    ''' steps run.
    ''' </summary>
    Private Sub V00010710Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim m As Integer = 0

        ktTableInsert("kt", "0214", "2인실입원료", "", "")
        ktTableInsert("kt", "0215", "3인실입원료", "", "")

        If WSREC.HanbangYn Then
            ktTableInsert("hkt", "0214", "2인실입원료", "", "")
            ktTableInsert("hkt", "0215", "3인실입원료", "", "")
        End If

        With sprConvList.ActiveSheet
            For m = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(m).Visible = True Then
                    If .Cells(m, 0).Value = False Then Continue For
                    Dim sCode As String = CStr(.Cells(m, 1).Value)
                    .SetActiveCell(m, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2019년 7월 1일 위탁검사업체 질가산율 업데이트..."
                            ' Moves the lab-site lower bound to '20190701', so rows dated earlier
                            ' in the source are not picked up by this step.
                            Call labSiteAdd(svCon, "labsite", "2019년 7월 1일 위탁검사업체 질가산율", lblInfo, Bar, " ls_ymd >= '20190701' ")
                        Case "02"
                            Lbl.Text = "2019년 7월 1일 한방수가(신설) 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20190701", "2019년 7월 1일 한방수가(신설)", lblInfo, Bar, "")
                        Case "03"
                            Lbl.Text = "2019년 7월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20190701", "2019년 7월 1일 양방수가(신설)", lblInfo, Bar, "")
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Repeats the kt and hkt inserts of V00010710Conversion. A database that runs both routines
    ''' passes these rows to ktTableInsert twice, and ktTableInsert decides how a duplicate is
    ''' handled.
    ''' </summary>
    Private Sub V00010715Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim m As Integer = 0

        ktTableInsert("kt", "0214", "2인실입원료", "", "")
        ktTableInsert("kt", "0215", "3인실입원료", "", "")

        If WSREC.HanbangYn Then
            ktTableInsert("hkt", "0214", "2인실입원료", "", "")
            ktTableInsert("hkt", "0215", "3인실입원료", "", "")
        End If

        With sprConvList.ActiveSheet
            For m = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(m).Visible = True Then
                    If .Cells(m, 0).Value = False Then Continue For
                    Dim sCode As String = CStr(.Cells(m, 1).Value)
                    .SetActiveCell(m, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            ' The _2 sources in this routine are loaded on top of the first-round
                            ' sources of the same date.
                            Lbl.Text = "2019년 7월 1일 한방수가(신설)2차 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20190701_2", "2019년 7월 1일 한방수가(신설)2차", lblInfo, Bar, "")
                        Case "02"
                            Lbl.Text = "2019년 7월 1일 양방수가(삭제)2차 업데이트..."
                            Call sugaDAdd(svCon, "sugad20190701_2", "2019년 7월 1일 양방수가(삭제)2차", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2019년 7월 1일 양방수가(신설)2차 업데이트..."
                            Call sugaNAdd(svCon, "sugan20190701_2", "2019년 7월 1일 양방수가(신설)2차", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2019년 7월 1일 양방수가(변경)2차 업데이트..."
                            Call sugaUAdd(svCon, "sugau20190701_2", "2019년 7월 1일 양방수가(변경)2차", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Same fixed rows and the same three grid cases as V00010710Conversion, so running both
    ''' repeats every one of those loads.
    ''' </summary>
    Private Sub V00010730Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim m As Integer = 0

        ktTableInsert("kt", "0214", "2인실입원료", "", "")
        ktTableInsert("kt", "0215", "3인실입원료", "", "")

        If WSREC.HanbangYn Then
            ktTableInsert("hkt", "0214", "2인실입원료", "", "")
            ktTableInsert("hkt", "0215", "3인실입원료", "", "")
        End If

        With sprConvList.ActiveSheet
            For m = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(m).Visible = True Then
                    If .Cells(m, 0).Value = False Then Continue For
                    Dim sCode As String = CStr(.Cells(m, 1).Value)
                    .SetActiveCell(m, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2019년 7월 1일 위탁검사업체 질가산율 업데이트..."
                            Call labSiteAdd(svCon, "labsite", "2019년 7월 1일 위탁검사업체 질가산율", lblInfo, Bar, " ls_ymd >= '20190701' ")
                        Case "02"
                            Lbl.Text = "2019년 7월 1일 한방수가(신설) 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20190701", "2019년 7월 1일 한방수가(신설)", lblInfo, Bar, "")
                        Case "03"
                            Lbl.Text = "2019년 7월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20190701", "2019년 7월 1일 양방수가(신설)", lblInfo, Bar, "")
                    End Select
                End If
            Next
        End With
    End Sub
End Class
