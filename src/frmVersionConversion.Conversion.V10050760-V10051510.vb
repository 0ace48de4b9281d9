' Runs versioned data-conversion steps, one method per release number, each driven by the
' checklist shown in sprConvList. Every method walks the active sheet's rows from top to bottom,
' skips hidden rows and rows whose first-column cell is not checked, and uses the trimmed
' second-column code to choose which loader to call on the shared ODBC connection. Before each
' call the method sets Lbl to the step's title, then passes the loader an identifier string, a
' display title and the form's lblInfo and Bar controls. Step codes are local to each method, so
' "01" starts a different loader in each version. Two methods also call ktTableInsert once before
' scanning the sheet.
Imports System.Data.Odbc
Imports pelnodexModCommon.modCommon
Imports pelnodexVarSetup.varSetup
Imports pelnodexModComSpread.modComSpread
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports DevComponents.DotNetBar

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Runs this release's steps. Each checked, visible row in sprConvList whose code is "01" to
    ''' "07" starts one loader, and every loader receives svCon unchanged.
    ''' </summary>
    Private Sub V10050760Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        ' The sheet is read live at call time, so rows the user checked or unchecked just before
        ' the run decide what happens.
        Ss1 = sprConvList.ActiveSheet
        ' Only rows up to the last row holding data are visited. If the sheet reports a negative
        ' index because it has no data, the For loop below runs zero times and nothing is loaded.
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        ' Rows are handled in ascending index order, so the sheet's order, not the order of the
        ' Case clauses, decides which step runs first. For example, a sheet listing code "05" in
        ' row 0 and "01" in row 3 runs sugaDAdd before ghAdd.
        For row = 0 To lastRow
            ' Hidden rows are skipped even when their check cell is set, so a filtered-out step
            ' never runs.
            If Ss1.Rows(row).Visible = True Then
                ' The comparison is late-bound on the cell's Object value. An empty cell (Nothing)
                ' compares as False and is skipped, so only values that convert to True let the
                ' row proceed.
                If Ss1.Cells(row, 0).Value <> False Then
                    ' Column 1 holds the step code. An empty cell yields Nothing, which Trim below
                    ' turns into "". That matches no Case, so the row does nothing.
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    ' Moves the sheet's active cell to column 2 of the row about to run, so the
                    ' list points at the current step while its loader works.
                    Ss1.SetActiveCell(row, 2)

                    ' Trim lets a code stored as " 01 " still match "01". Codes not listed are
                    ' ignored without any message, and a code that appears on two checked rows
                    ' runs its loader twice.
                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "2023년 공휴일 업데이트..."
                                ' ghAdd is given the connection, an identifier, a title and the
                                ' lblInfo and Bar controls. What it loads and how it reports
                                ' progress is decided inside it.
                                ghAdd(svCon, "gh2023", "2023년 공휴일 업데이트...", .lblInfo, .Bar)
                            End With
                        Case "02"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 한방수가(삭제) 2차 업데이트..."
                                ' The trailing False is only passed through to hsugaDAdd; its
                                ' meaning is set there.
                                hsugaDAdd(svCon, "hsugad20230101_2", "2023년 01월 01일 한방수가(삭제) 2차", .lblInfo, .Bar, False)
                            End With
                        Case "03"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 한방수가(신설) 2차 업데이트..."
                                ' The trailing empty string is passed through to hSugaNAdd
                                ' unchanged, as the other hSugaNAdd calls in this file also do.
                                hSugaNAdd(svCon, "hsugan20230101_2", "2023년 01월 01일 한방수가(신설) 2차", .lblInfo, .Bar, "")
                            End With
                        Case "04"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 한방수가(변경) 2차 업데이트..."
                                ' The chkName control itself is passed, not a copied Boolean, so
                                ' hSugaUAdd sees the check box state as it stands when this row
                                ' runs.
                                hSugaUAdd(svCon, "hsugau20230101_2", "2023년 01월 01일 한방수가(변경) 2차", .lblInfo, .Bar, .chkName)
                            End With
                        Case "05"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 양방수가(삭제) 2차 업데이트..."
                                sugaDAdd(svCon, "sugad20230101_2", "2023년 01월 01일 양방수가(삭제) 2차", .lblInfo, .Bar, False)
                            End With
                        Case "06"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 양방수가(신설) 2차 업데이트..."
                                sugaNAdd(svCon, "sugan20230101_2", "2023년 01월 01일 양방수가(신설) 2차", .lblInfo, .Bar, "")
                            End With
                        Case "07"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 양방수가(변경) 2차 업데이트..."
                                ' sugaUAdd takes both check box controls plus an empty string and
                                ' False. Every sugaUAdd call in this file uses this same trailing
                                ' pair.
                                sugaUAdd(svCon, "sugau20230101_2", "2023년 01월 01일 양방수가(변경) 2차", .lblInfo, .Bar, .chkName, .chkBigup, "", False)
                            End With
                    End Select


                End If
            End If
        Next row
        ' Clearing Ss1 only drops this method's reference; the sheet stays owned by sprConvList
        ' and keeps its rows and check states.
        Ss1 = Nothing

    End Sub

    ''' <summary>
    ''' Same row scan as V10050760Conversion, with three codes: "01" runs drgBaseAdd, "02" runs
    ''' hjSugaUAdd and "03" runs jSugaUAdd.
    ''' </summary>
    Private Sub V10050770Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 DRG수가 업데이트..."
                                ' drgBaseAdd takes no option arguments beyond the two controls, so
                                ' its behaviour depends only on the identifier and title passed
                                ' here.
                                drgBaseAdd(svCon, "drgbase20230101", "2023년 01월 01일 DRG수가", .lblInfo, .Bar)
                            End With
                        Case "02" '변경
                            With Me
                                .Lbl.Text = "2023년 01월 01일 자보한방수가(변경) 업데이트..."
                                ' hjSugaUAdd receives only chkName, unlike jSugaUAdd below, which
                                ' also receives chkBigup.
                                hjSugaUAdd(svCon, "hjsugau20230101", "2023년 1월 1일 자보한방수가(변경)", .lblInfo, .Bar, .chkName)
                            End With
                        Case "03"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 자보양방수가(변경) 업데이트..."
                                ' jSugaUAdd gets both check box controls but none of the trailing
                                ' empty-string and False arguments that sugaUAdd calls pass.
                                jSugaUAdd(svCon, "jsugau20230101", "2023년 1월 1일 자보한방수가(변경)", .lblInfo, .Bar, .chkName, .chkBigup)
                            End With
                    End Select
                End If
            End If
        Next row
        Ss1 = Nothing

    End Sub

    ''' <summary>
    ''' Two-step release: "01" adds records through sugaNAdd and "02" changes them through sugaUAdd.
    ''' These run in sheet row order when both rows are checked.
    ''' </summary>
    Private Sub V10050780Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 양방수가(신설) 3차 업데이트..."
                                ' The identifier carries a _3 suffix, which separates this pass
                                ' from the _2 identifiers used by V10050760Conversion for the same
                                ' loader.
                                sugaNAdd(svCon, "sugan20230101_3", "2023년 01월 01일 양방수가(신설) 3차", .lblInfo, .Bar, "")
                            End With
                        Case "02" '변경
                            With Me
                                .Lbl.Text = "2023년 01월 01일 양방수가(변경) 3차 업데이트..."
                                sugaUAdd(svCon, "sugau20230101_3", "2023년 01월 01일 양방수가(변경) 3차", .lblInfo, .Bar, .chkName, .chkBigup, "", False)
                            End With
                    End Select
                End If
            End If
        Next row
        Ss1 = Nothing

    End Sub

    ''' <summary>
    ''' Single-step release: only code "01" does anything, and it calls vCodeInSkAdd.
    ''' </summary>
    Private Sub V10050790Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 특정기호별 상병 업데이트..."
                                ' Passes an empty string and False, so vCodeInSkAdd gets no extra
                                ' statement in this step.
                                vCodeInSkAdd(svCon, "vcodeinsk20230101", "2023년 01월 01일 특정기호별 상병", .lblInfo, .Bar, "", False)
                            End With
                    End Select
                End If
            End If
        Next row
        Ss1 = Nothing
    End Sub

    ''' <summary>
    ''' Four-step release mixing hSugaUAdd, sugaNAdd, sugaUAdd and vCodeInSkAdd. The per-row Select
    ''' means each checked code runs independently of the others.
    ''' </summary>
    Private Sub V10050800Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 한방수가(변경) 4차 업데이트..."
                                ' hSugaUAdd is called with the same argument shape as in
                                ' V10050760Conversion, differing only in identifier and title.
                                hSugaUAdd(svCon, "hsugau20230101_4", "2023년 01월 01일 한방수가(변경) 4차", .lblInfo, .Bar, .chkName)
                            End With
                        Case "02"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 양방수가(신설) 4차 업데이트..."
                                sugaNAdd(svCon, "sugan20230101_4", "2023년 01월 01일 양방수가(신설) 4차", .lblInfo, .Bar, "")
                            End With
                        Case "03"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 양방수가(변경) 4차 업데이트..."
                                ' Same trailing arguments as the other sugaUAdd calls, so only the
                                ' identifier and title change the outcome.
                                sugaUAdd(svCon, "sugau20230101_4", "2023년 01월 01일 양방수가(변경) 4차", .lblInfo, .Bar, .chkName, .chkBigup, "", False)
                            End With
                        Case "04"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 중복상병 업데이트..."
                                ' Unlike the call in V10050790Conversion, which passes "", this step passes a
                                ' statement that deletes the vcodeinsk rows whose vis_gubun is
                                ' '2'. What vCodeInSkAdd does with it is decided there.
                                vCodeInSkAdd(svCon, "vcodeinsk_2_20230101", "2023년 01월 01일 중복상병", .lblInfo, .Bar, " DELETE FROM vcodeinsk WHERE vis_gubun = '2' ", False)
                            End With

                    End Select
                End If
            End If
        Next row
        ' Drops the local sheet reference once every row has been checked.
        Ss1 = Nothing
    End Sub

    ''' <summary>
    ''' Two-step release: "01" runs sugaDAdd and "02" runs sugaNAdd. If both are checked in that row
    ''' order, the removal step finishes before the addition step starts.
    ''' </summary>
    Private Sub V10050820Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 양방수가(삭제) 5차 업데이트..."
                                ' The trailing False is passed through to sugaDAdd, matching every
                                ' sugaDAdd call in this file.
                                sugaDAdd(svCon, "sugad20230101_5", "2023년 01월 01일 양방수가(삭제) 5차", .lblInfo, .Bar, False)
                            End With
                        Case "02"
                            With Me
                                .Lbl.Text = "2023년 01월 01일 양방수가(신설) 5차 업데이트..."
                                sugaNAdd(svCon, "sugan20230101_5", "2023년 01월 01일 양방수가(신설) 5차", .lblInfo, .Bar, "")
                            End With
                    End Select
                End If
            End If
        Next row
        Ss1 = Nothing
    End Sub

    ''' <summary>
    ''' Two-step release: "01" runs hYakgaAdd and "02" runs sugaNAdd.
    ''' </summary>
    Private Sub V10050900Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "2023년 2월 1일 한약제제 업데이트..."
                                ' hYakgaAdd receives the chkName control, so the check box state
                                ' at the moment this row runs is what it sees.
                                hYakgaAdd(svCon, "hyakga20230101", "2023년 2월 1일 한약제제", .lblInfo, .Bar, .chkName)
                            End With
                        Case "02"
                            With Me
                                .Lbl.Text = "2023년 2월 1일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20230201", "2023년 2월 1일 양방수가(신설)", .lblInfo, .Bar, "")
                            End With
                    End Select
                End If
            End If
        Next row
        Ss1 = Nothing

    End Sub

    ''' <summary>
    ''' Inserts one kt entry up front, then runs the single step "01" through sugaHMAdd if its row
    ''' is checked.
    ''' </summary>
    Private Sub V10050920Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        ' Runs once per call, before the sheet is read, so it happens whether or not any row is
        ' checked and even when the sheet has no data. It is not given svCon.
        ktTableInsert("kt", "0851", "수술수기료(소아가산변경)", "", "")

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "소아가산수가 업데이트..."
                                ' sugaHMAdd takes only the connection, identifier, title and the
                                ' two controls, with no option arguments.
                                sugaHMAdd(svCon, "sugan20230201_2", "소아가산수가", .lblInfo, .Bar)
                            End With

                    End Select
                End If
            End If
        Next row
        Ss1 = Nothing
    End Sub

    ''' <summary>
    ''' Two-step release pairing sugaDAdd ("01") with sugaNAdd ("02"), in the same shape as
    ''' V10050820Conversion.
    ''' </summary>
    Private Sub V10051000Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "2023년 3월 1일 양방수가(삭제) 업데이트..."
                                ' The identifier and title are the only values that differ from
                                ' other sugaDAdd calls in this file.
                                sugaDAdd(svCon, "sugad20230301", "2023년 3월 1일 양방수가(삭제)", .lblInfo, .Bar, False)
                            End With
                        Case "02"
                            With Me
                                .Lbl.Text = "2023년 3월 1일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20230301", "2023년 3월 1일 양방수가(신설)", .lblInfo, .Bar, "")
                            End With
                    End Select
                End If
            End If
        Next row
        Ss1 = Nothing

    End Sub

    ''' <summary>
    ''' Same two-step shape as V10051000Conversion, with a different identifier pair.
    ''' </summary>
    Private Sub V10051030Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "2023년 3월 6일 양방수가(삭제) 업데이트..."
                                sugaDAdd(svCon, "sugad20230306", "2023년 3월 6일 양방수가(삭제)", .lblInfo, .Bar, False)
                            End With
                        Case "02"
                            With Me
                                .Lbl.Text = "2023년 3월 6일 양방수가(신설) 업데이트..."
                                ' sugaNAdd gets an empty final argument here, as every sugaNAdd
                                ' call in this file does.
                                sugaNAdd(svCon, "sugan20230306", "2023년 3월 6일 양방수가(신설)", .lblInfo, .Bar, "")
                            End With
                    End Select
                End If
            End If
        Next row
        Ss1 = Nothing
    End Sub

    ''' <summary>
    ''' Single-step release: code "01" loads data through tableDataAddODBC instead of one of the
    ''' specialised loaders.
    ''' </summary>
    Private Sub V10051110Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "EDI사유코드 업데이트..."
                                ' The final argument "ed" is passed to tableDataAddODBC along with
                                ' the identifier. How that name is used is decided inside
                                ' tableDataAddODBC.
                                tableDataAddODBC(svCon, "ed20230320", "EDI사유코드", .lblInfo, .Bar, "ed")
                            End With
                    End Select
                End If
            End If
        Next row
        Ss1 = Nothing

    End Sub

    ''' <summary>
    ''' Five-step release covering hYakgaAdd, hSugaUAdd, sugaDAdd, sugaNAdd and sugaUAdd, for codes
    ''' "01" to "05". The sheet's row order decides the sequence.
    ''' </summary>
    Private Sub V10051190Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "2023년 4월 1일 한약제제 업데이트..."
                                ' The same loader as V10050900Conversion is called with a
                                ' different identifier, so each release's pass is named
                                ' separately.
                                hYakgaAdd(svCon, "hyakga20230401", "2023년 4월 1일 한약제제", .lblInfo, .Bar, .chkName)
                            End With
                        Case "02"
                            With Me
                                .Lbl.Text = "2023년 4월 1일 한방수가(변경) 업데이트..."
                                hSugaUAdd(svCon, "hsugau20230401", "2023년 4월 1일 한방수가(변경)", .lblInfo, .Bar, .chkName)
                            End With
                        Case "03"
                            With Me
                                .Lbl.Text = "2023년 4월 1일 양방수가(삭제) 업데이트..."
                                sugaDAdd(svCon, "sugad20230401", "2023년 4월 1일 양방수가(삭제)", .lblInfo, .Bar, False)
                            End With
                        Case "04"
                            With Me
                                .Lbl.Text = "2023년 4월 1일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20230401", "2023년 4월 1일 양방수가(신설)", .lblInfo, .Bar, "")
                            End With
                        Case "05"
                            With Me
                                .Lbl.Text = "2023년 4월 1일 양방수가(변경) 업데이트..."
                                ' The last step in case order; it still runs only after any
                                ' checked rows listed above it in the sheet.
                                sugaUAdd(svCon, "sugau20230401", "2023년 4월 1일 양방수가(변경)", .lblInfo, .Bar, .chkName, .chkBigup, "", False)
                            End With
                    End Select
                End If
            End If
        Next row
        Ss1 = Nothing
    End Sub

    ''' <summary>
    ''' Single-step release: only code "01" runs, through sugaNAdd.
    ''' </summary>
    Private Sub V10051350Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "2023년 5월 1일 양방수가(신설) 업데이트..."
                                ' Any other checked code in the sheet is ignored by this method's
                                ' Select.
                                sugaNAdd(svCon, "sugan20230501", "2023년 5월 1일 양방수가(신설)", .lblInfo, .Bar, "")
                            End With
                    End Select
                End If
            End If
        Next row
        ' Drops the local sheet reference; no state from this scan carries over to the next
        ' version's method.
        Ss1 = Nothing

    End Sub

    ''' <summary>
    ''' Inserts one or two kt entries up front, then runs five steps for codes "01" to "05" in the
    ''' same pattern as V10051190Conversion.
    ''' </summary>
    Private Sub V10051470Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView
        ' Runs unconditionally, before any row is read, and so does not depend on which steps are
        ' checked.
        ktTableInsert("kt", "0179", "비대면진료 시범사업", "", "")
        ' The hkt insert happens only when WSREC.HanbangYn is True; otherwise only the kt insert
        ' above is made.
        If WSREC.HanbangYn = True Then ktTableInsert("hkt", "0179", "비대면진료 시범사업", "", "")

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "2023년 6월 1일 한방수가(삭제) 업데이트..."
                                ' hsugaDAdd receives False as its last argument, as in
                                ' V10050760Conversion.
                                hsugaDAdd(svCon, "hsugad20230601", "2023년 6월 1일 한방수가(삭제)", .lblInfo, .Bar, False)
                            End With
                        Case "02"
                            With Me
                                .Lbl.Text = "2023년 6월 1일 한방수가(신설) 업데이트..."
                                hSugaNAdd(svCon, "hsugan20230601", "2023년 6월 1일 한방수가(신설)", .lblInfo, .Bar, "")
                            End With
                        Case "03"
                            With Me
                                .Lbl.Text = "2023년 6월 1일 양방수가(삭제) 업데이트..."
                                sugaDAdd(svCon, "sugad20230601", "2023년 6월 1일 양방수가(삭제)", .lblInfo, .Bar, False)
                            End With
                        Case "04"
                            With Me
                                .Lbl.Text = "2023년 6월 1일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20230601", "2023년 6월 1일 양방수가(신설)", .lblInfo, .Bar, "")
                            End With
                        Case "05"
                            With Me
                                .Lbl.Text = "2023년 6월 1일 양방수가(변경) 업데이트..."
                                ' sugaUAdd again gets both check box controls, read at the time
                                ' this row runs.
                                sugaUAdd(svCon, "sugau20230601", "2023년 6월 1일 양방수가(변경)", .lblInfo, .Bar, .chkName, .chkBigup, "", False)
                            End With
                    End Select
                End If
            End If
        Next row
        Ss1 = Nothing
    End Sub

    ''' <summary>
    ''' Five-step release for codes "01" to "05", mixing hSugaNAdd, hSugaUAdd, sugaDAdd, sugaNAdd
    ''' and sugaUAdd.
    ''' </summary>
    Private Sub V10051510Conversion(ByVal svCon As OdbcConnection)
        Dim row As Integer = 0
        Dim Ss1 As FarPoint.Win.Spread.SheetView

        Ss1 = sprConvList.ActiveSheet
        Dim lastRow As Integer = Ss1.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        row = 0
        For row = 0 To lastRow
            If Ss1.Rows(row).Visible = True Then
                If Ss1.Cells(row, 0).Value <> False Then
                    Dim strJub As String = Ss1.Cells(row, 1).Value
                    Ss1.SetActiveCell(row, 2)

                    Select Case Trim(strJub)
                        Case "01"
                            With Me
                                .Lbl.Text = "2023년 7월 1일 한방수가(삭제) 업데이트..."
                                ' The Lbl text and the title passed to hSugaNAdd are set
                                ' separately, so the label shown and the title given to the loader
                                ' can differ.
                                hSugaNAdd(svCon, "hsugan20230701", "2023년 7월 1일 한방수가(신설)", .lblInfo, .Bar, "")
                            End With
                        Case "02"
                            With Me
                                .Lbl.Text = "2023년 7월 1일 한방수가(신설) 업데이트..."
                                ' hSugaUAdd receives chkName just as in the earlier versions, so
                                ' its behaviour follows that check box.
                                hSugaUAdd(svCon, "hsugau20230701", "2023년 7월 1일 한방수가(신설)", .lblInfo, .Bar, .chkName)
                            End With
                        Case "03"
                            With Me
                                .Lbl.Text = "2023년 7월 1일 양방수가(삭제) 업데이트..."
                                ' sugaDAdd with the trailing False, following the same pattern as
                                ' the other deletion calls in this file.
                                sugaDAdd(svCon, "sugad20230701", "2023년 7월 1일 양방수가(삭제)", .lblInfo, .Bar, False)
                            End With
                        Case "04"
                            With Me
                                .Lbl.Text = "2023년 7월 1일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20230701", "2023년 7월 1일 양방수가(신설)", .lblInfo, .Bar, "")
                            End With
                        Case "05"
                            With Me
                                .Lbl.Text = "2023년 7월 1일 양방수가(변경) 업데이트..."
                                ' The final sugaUAdd call uses the same trailing arguments as
                                ' every other sugaUAdd call in this file.
                                sugaUAdd(svCon, "sugau20230701", "2023년 7월 1일 양방수가(변경)", .lblInfo, .Bar, .chkName, .chkBigup, "", False)
                            End With
                    End Select
                End If
            End If
        Next row
        ' Drops the local reference to the sheet once every row up to the last data row has been
        ' checked.
        Ss1 = Nothing
    End Sub
End Class
