Imports System.Data.Odbc
Imports DevComponents.DotNetBar
Imports FarPoint.Win.Spread
Imports pelnodexModCommon.modCommon
Imports pelnodexModComSpread
Imports pelnodexVarSetup.varSetup

Partial Public Class frmVersionConversion
    Inherits OfficeForm

    ''' <summary>
    ''' Applies the ticked updates of this version. svCon is only passed through and is neither
    ''' opened nor closed here, so the caller owns it. No error is caught, so an exception in
    ''' one update ends the loop and leaves the later ticked rows unapplied.
    ''' </summary>
    Private Sub V10040670Conversion(svCon As OdbcConnection)
        '신설 진료비
        Dim i As Integer = 0
        ' The hkt code is added only when HanbangYn is set, while the kt codes in the other
        ' versions are added unconditionally.
        If WSREC.HanbangYn = True Then
            ' Runs before the loop, whether or not any row is ticked, so the code exists
            ' before any update of this version is applied.
            ktTableInsert("hkt", "0168", "원격협의진찰료", "", "")
        End If
        ' ActiveSheet() is the same property that the other partial file reads without
        ' parentheses. The loop bound is taken from it once, when the loop starts.
        With sprConvList.ActiveSheet()
            ' Rows run top to bottom, so the order of the list, not the code, decides which
            ' update of a version is applied first, for example a delete set before the new
            ' set of the same date.
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                ' A hidden row is skipped even when it is ticked.
                If .Rows(i).Visible = True Then
                    ' This relies on late binding. An empty tick cell holds Nothing, which
                    ' compares equal to False, so only ticked rows go on.
                    If .Cells(i, 0).Value = False Then Continue For
                    ' An empty code cell gives Nothing, which Trim turns into "". The row then
                    ' matches no case and is skipped, as is any code this version does not
                    ' list.
                    Dim ConvType As String = .Cells(i, 1).Value
                    ' Moves the highlight to the row being applied so the user sees which
                    ' update is running.
                    .SetActiveCell(i, 2)
                    ' Trim lets a code stored with spaces still match. The codes are local to
                    ' this method: "01" names a different update in each version, so the list
                    ' must hold the codes this method expects.
                    Select Case Trim(ConvType)
                        Case "01"
                            ' The label is set before the call and not cleared after it, so it
                            ' keeps showing the last step run.
                            Lbl.Text = "2022년 3월 1일 한방수가(신설) 2차 업데이트..."
                            ' The second argument names the update set and the third is its
                            ' title. Keep their date and round (here 20220301, round _2) in
                            ' step with the label text.
                            hSugaNAdd(svCon, "hsugan20220301_2", "2022년 3월 1일 한방수가(신설) 2차", Me.lblInfo, Me.Bar, "")
                        ' Cases "01" to "03" all carry the _2 round suffix. "01" goes to an hSuga
                        ' loader, while "02" and "03" go to the suga new and change loaders.
                        Case "02"
                            Lbl.Text = "2022년 3월 1일 양방수가(신설) 2차 업데이트..."
                            sugaNAdd(svCon, "sugan20220301_2", "2022년 3월 1일 양방수가(신설) 2차", Me.lblInfo, Me.Bar, "")
                        Case "03"
                            Lbl.Text = "2022년 3월 1일 양방수가(변경) 2차 업데이트..."
                            ' Across this file, sugaUAdd always receives chkName, chkBigup, an
                            ' empty string and False after Bar. Only the set name and title
                            ' change.
                            sugaUAdd(svCon, "sugau20220301_2", "2022년 3월 1일 양방수가(변경) 2차", Me.lblInfo, Me.Bar, Me.chkName, Me.chkBigup, "", False)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' The kt 0177 entry is written unconditionally, then up to three ticked codes run. This
    ''' version has an hSuga change set but no hSuga new set.
    ''' </summary>
    Private Sub V10040700Conversion(svCon As OdbcConnection)
        '2022-03-03(2차)
        Dim i As Integer = 0
        ' V10040750Conversion inserts the same code and name, so running both versions calls
        ' ktTableInsert twice for kt 0177.
        ktTableInsert("kt", "0177", "코로나19 전액청구항목", "", "")
        With sprConvList.ActiveSheet()
            ' For example, if the last row with data is 6, then rows 0 to 6 are checked. A hidden
            ' row among them is passed over even when ticked.
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    ' Continue For jumps straight to the next i. Because it sits inside the
                    ' Visible test, only visible, unticked rows reach it; hidden rows never get
                    ' this far.
                    If .Cells(i, 0).Value = False Then Continue For
                    ' ConvType is declared inside the loop, so each ticked row gets a fresh
                    ' variable filled from its own column 1 cell.
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 3월 1일 한방수가(변경) 3차 업데이트..."
                            ' hSugaUAdd receives chkName but not chkBigup, as in every hSugaUAdd
                            ' call in this file.
                            hSugaUAdd(svCon, "hsugau20220301_3", "2022년 3월 1일 한방수가(변경) 3차", Me.lblInfo, Me.Bar, Me.chkName)
                        Case "02"
                            Lbl.Text = "2022년 3월 1일 양방수가(신설) 3차 업데이트..."
                            sugaNAdd(svCon, "sugan20220301_3", "2022년 3월 1일 양방수가(신설) 3차", Me.lblInfo, Me.Bar, "")
                        Case "03"
                            Lbl.Text = "2022년 3월 1일 양방수가(변경) 3차 업데이트..."
                            ' This sugaUAdd call shares the _3 suffix with the new set in case
                            ' "02", so the two rows form one round.
                            sugaUAdd(svCon, "sugau20220301_3", "2022년 3월 1일 양방수가(변경) 3차", Me.lblInfo, Me.Bar, Me.chkName, Me.chkBigup, "", False)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' This version runs the kt 0177 insert a second time, then handles a single code "01" that
    ''' loads one new set.
    ''' </summary>
    Private Sub V10040750Conversion(svCon As OdbcConnection)
        '2022-03-14
        Dim i As Integer = 0
        ' This is the same kt 0177 insert as in V10040700Conversion.
        ktTableInsert("kt", "0177", "코로나19 전액청구항목", "", "")
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 3월 14일 양방수가(신설) 업데이트..."
                            ' sugaNAdd gets an empty string in last place and no check boxes, as
                            ' in every sugaNAdd call in this file.
                            sugaNAdd(svCon, "sugan20220314", "2022년 3월 14일 양방수가(신설)", Me.lblInfo, Me.Bar, "")
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' This version adds no lookup code and only applies the ticked rows.
    ''' </summary>
    Private Sub V10040810Conversion(svCon As OdbcConnection)
        '2022-03-15, 3-16
        Dim i As Integer = 0
        ' With no ticked, visible row coded "01" to "03", svCon is passed to no call.
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 3월 1일 한약제제 업데이트..."
                            ' hYakgaAdd gets chkName but not chkBigup.
                            hYakgaAdd(svCon, "hyakga20220301", "2022년 3월 1일 한약제제", Me.lblInfo, Me.Bar, Me.chkName)
                        Case "02"
                            Lbl.Text = "2022년 4월 1일 양방수가(삭제) 업데이트..."
                            ' Cases "02" and "03" are a suga delete and new pair that share one
                            ' date stem. No change pass follows in this version.
                            sugaDAdd(svCon, "sugad20220401", "2022년 4월 1일 양방수가(삭제)", Me.lblInfo, Me.Bar, False)
                        Case "03"
                            Lbl.Text = "2022년 4월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20220401", "2022년 4월 1일 양방수가(신설)", Me.lblInfo, Me.Bar, "")
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' The hkt insert runs only when HanbangYn is set. Up to three ticked codes then load an hSuga
    ''' new set and a suga delete and new pair.
    ''' </summary>
    Private Sub V10040820Conversion(svCon As OdbcConnection)
        '2022-04-1(금)
        Dim i As Integer = 0
        ' As in V10040670Conversion, the hkt code depends on HanbangYn. Here it is 0177, the
        ' number and name that kt uses for the same item.
        If WSREC.HanbangYn = True Then
            ' The first argument is hkt instead of kt. The remaining arguments follow the same
            ' pattern, ending in two empty strings.
            ktTableInsert("hkt", "0177", "코로나19 전액청구항목", "", "")
        End If
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 4월 4일 한방수가(신설) 업데이트..."
                            hSugaNAdd(svCon, "hsugan20220404", "2022년 4월 4일 한방수가(신설)", Me.lblInfo, Me.Bar, "")
                        Case "02"
                            Lbl.Text = "2022년 4월 4일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20220404", "2022년 4월 4일 양방수가(삭제)", Me.lblInfo, Me.Bar, False)
                        Case "03"
                            Lbl.Text = "2022년 4월 4일 양방수가(신설) 업데이트..."
                            ' This new set shares its date stem with the delete set in case "02".
                            ' The sheet's row order decides which of the two runs first.
                            sugaNAdd(svCon, "sugan20220404", "2022년 4월 4일 양방수가(신설)", Me.lblInfo, Me.Bar, "")
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' kt 0178 is written before the loop with no HanbangYn check, then a single code "01" loads
    ''' one new set.
    ''' </summary>
    Private Sub V10040870Conversion(svCon As OdbcConnection)
        '노인요양시설 전담반 방문진료
        Dim i As Integer = 0
        ktTableInsert("kt", "0178", "노인요양시설 전담반 방문료", "", "")
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 4월 5일 양방수가(신설) 업데이트..."
                            ' This is the only loader call in this version, so ticking any row
                            ' other than "01" leaves svCon unused.
                            sugaNAdd(svCon, "sugan20220405", "2022년 4월 5일 양방수가(신설)", Me.lblInfo, Me.Bar, "")
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' This version has no pre-loop insert and four codes: an hSuga delete and new pair, then a
    ''' suga delete and new pair, all on one date stem.
    ''' </summary>
    Private Sub V10040890Conversion(svCon As OdbcConnection)
        '2022-04-11(월)
        Dim i As Integer = 0
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 4월 15일 한방수가(삭제) 업데이트..."
                            ' hsugaDAdd takes the same arguments as sugaDAdd: the connection, the
                            ' set name, the title, lblInfo, Bar and False.
                            hsugaDAdd(svCon, "hsugad20220415", "2022년 4월 15일 한방수가(삭제)", Me.lblInfo, Me.Bar, False)
                        Case "02"
                            Lbl.Text = "2022년 4월 15일 한방수가(신설) 업데이트..."
                            hSugaNAdd(svCon, "hsugan20220415", "2022년 4월 15일 한방수가(신설)", Me.lblInfo, Me.Bar, "")
                        Case "03"
                            Lbl.Text = "2022년 4월 15일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20220415", "2022년 4월 15일 양방수가(삭제)", Me.lblInfo, Me.Bar, False)
                        Case "04"
                            Lbl.Text = "2022년 4월 15일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20220415", "2022년 4월 15일 양방수가(신설)", Me.lblInfo, Me.Bar, "")
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' The three codes make up a suga delete, new and change round on one date stem, with no insert
    ''' before the loop.
    ''' </summary>
    Private Sub V10040900Conversion(svCon As OdbcConnection)
        '2022-04-15(금)
        Dim i As Integer = 0
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 4월 20일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20220420", "2022년 4월 20일 양방수가(삭제)", Me.lblInfo, Me.Bar, False)
                        Case "02"
                            Lbl.Text = "2022년 4월 20일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20220420", "2022년 4월 20일 양방수가(신설)", Me.lblInfo, Me.Bar, "")
                        Case "03"
                            Lbl.Text = "2022년 4월 20일 양방수가(변경) 업데이트..."
                            ' The change set in case "03" shares its suffix-free stem with the
                            ' delete and new sets above it.
                            sugaUAdd(svCon, "sugau20220420", "2022년 4월 20일 양방수가(변경)", Me.lblInfo, Me.Bar, Me.chkName, Me.chkBigup, "", False)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' There is no insert before the loop. Only a ticked, visible row coded "01" reaches the single
    ''' mediListAdd call.
    ''' </summary>
    Private Sub V10040910Conversion(svCon As OdbcConnection)
        '2022-04-20(화)
        Dim i As Integer = 0
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 4월 20일 DRG별도보상항목 업데이트..."
                            ' mediListAdd takes no check boxes. It is the only DRG update in
                            ' this file.
                            mediListAdd(svCon, "medilist20220420", "2022년 4월 20일 DRG별도보상항목", Me.lblInfo, Me.Bar, "")
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Codes "01" to "03" are a suga delete, new and change round. Code "04" goes to a separate
    ''' loader, skNAdd, that takes a different argument list.
    ''' </summary>
    Private Sub V10040980Conversion(svCon As OdbcConnection)
        '2022-04-25(월)
        Dim i As Integer = 0
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 5월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20220501", "2022년 5월 1일 양방수가(삭제)", Me.lblInfo, Me.Bar, False)
                        Case "02"
                            Lbl.Text = "2022년 5월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20220501", "2022년 5월 1일 양방수가(신설)", Me.lblInfo, Me.Bar, "")
                        Case "03"
                            Lbl.Text = "2022년 5월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20220501", "2022년 5월 1일 양방수가(변경)", Me.lblInfo, Me.Bar, Me.chkName, Me.chkBigup, "", False)
                        Case "04"
                            Lbl.Text = "2022년 4월 25일 상병(변경) 업데이트..."
                            ' skNAdd takes only the connection, the set name, the title, lblInfo
                            ' and Bar, with no check box or trailing flag.
                            skNAdd(svCon, "sku20220501", "2022년 4월 25일 상병(변경)", Me.lblInfo, Me.Bar)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' This version has a single delete pass under "01", with no new or change set and no pre-loop
    ''' insert.
    ''' </summary>
    Private Sub V10041070Conversion(svCon As OdbcConnection)
        '2022-05-23(월)
        Dim i As Integer = 0
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 5월 23일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20220523", "2022년 5월 23일 양방수가(삭제)", Me.lblInfo, Me.Bar, False)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Code "01" deletes and "02" adds on one date stem. No change pass is listed, so no sugaUAdd
    ''' runs in this version.
    ''' </summary>
    Private Sub V10041120Conversion(svCon As OdbcConnection)
        '2022-05-30(월)
        Dim i As Integer = 0
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 6월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20220601", "2022년 6월 1일 양방수가(삭제)", Me.lblInfo, Me.Bar, False)
                        Case "02"
                            Lbl.Text = "2022년 6월 1일 양방수가(신설) 업데이트..."
                            ' sugaNAdd here gets the same trailing empty string as the other new
                            ' set calls.
                            sugaNAdd(svCon, "sugan20220601", "2022년 6월 1일 양방수가(신설)", Me.lblInfo, Me.Bar, "")
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' kt 0243 is written before the loop, then four codes run: an hSuga delete, followed by a suga
    ''' delete, new and change round.
    ''' </summary>
    Private Sub V10041130Conversion(svCon As OdbcConnection)
        '2022-06-01(수)
        Dim i As Integer = 0
        ' The name matches kt 0177 apart from the missing space, but 0243 is inserted as a
        ' separate code.
        ktTableInsert("kt", "0243", "코로나19전액청구항목", "", "")
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 6월 6일 한방수가(삭제) 업데이트..."
                            ' hsugaDAdd ends with False, like the sugaDAdd call in case "02",
                            ' which shares its date stem.
                            hsugaDAdd(svCon, "hsugad20220606", "2022년 6월 6일 한방수가(삭제)", Me.lblInfo, Me.Bar, False)
                        Case "02"
                            Lbl.Text = "2022년 6월 6일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20220606", "2022년 6월 6일 양방수가(삭제)", Me.lblInfo, Me.Bar, False)
                        Case "03"
                            Lbl.Text = "2022년 6월 6일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20220606", "2022년 6월 6일 양방수가(신설)", Me.lblInfo, Me.Bar, "")
                        Case "04"
                            Lbl.Text = "2022년 6월 6일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20220606", "2022년 6월 6일 양방수가(변경)", Me.lblInfo, Me.Bar, Me.chkName, Me.chkBigup, "", False)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' This is the largest version in this file, with five codes: an hSuga new and change pair,
    ''' then a suga delete, new and change round on one date stem.
    ''' </summary>
    Private Sub V10041210Conversion(svCon As OdbcConnection)
        '2022-07-01(수)
        Dim i As Integer = 0
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 7월 1일 한방수가(신설) 업데이트..."
                            hSugaNAdd(svCon, "hsugan20220701", "2022년 7월 1일 한방수가(신설)", Me.lblInfo, Me.Bar, "")
                        Case "02"
                            Lbl.Text = "2022년 7월 1일 한방수가(변경) 업데이트..."
                            ' hSugaUAdd gets chkName but not chkBigup, while the sugaUAdd call in
                            ' case "05" gets both.
                            hSugaUAdd(svCon, "hsugau20220701", "2022년 7월 1일 한방수가(변경)", Me.lblInfo, Me.Bar, Me.chkName)
                        Case "03"
                            Lbl.Text = "2022년 7월 1일 양방수가(삭제) 업데이트..."
                            sugaDAdd(svCon, "sugad20220701", "2022년 7월 1일 양방수가(삭제)", Me.lblInfo, Me.Bar, False)
                        Case "04"
                            Lbl.Text = "2022년 7월 1일 양방수가(신설) 업데이트..."
                            sugaNAdd(svCon, "sugan20220701", "2022년 7월 1일 양방수가(신설)", Me.lblInfo, Me.Bar, "")
                        Case "05"
                            Lbl.Text = "2022년 7월 1일 양방수가(변경) 업데이트..."
                            sugaUAdd(svCon, "sugau20220701", "2022년 7월 1일 양방수가(변경)", Me.lblInfo, Me.Bar, Me.chkName, Me.chkBigup, "", False)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' This version has a single hYakgaAdd call under "01", with chkName as its last argument and
    ''' no chkBigup.
    ''' </summary>
    Private Sub V10050050Conversion(svCon As OdbcConnection)
        '2022-07-05(월)
        Dim i As Integer = 0
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 7월 5일 한약제제 업데이트..."
                            hYakgaAdd(svCon, "hyakga20220701", "2022년 7월 5일 한약제제", Me.lblInfo, Me.Bar, Me.chkName)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' This version has a single suga delete pass under "01" and no insert before the loop.
    ''' </summary>
    Private Sub V10050090Conversion(svCon As OdbcConnection)
        '2022-07-22(금)
        Dim i As Integer = 0
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 7월 23일 양방수가(삭제) 업데이트..."
                            ' sugaDAdd receives False in last place, as in every sugaDAdd call in
                            ' this file.
                            sugaDAdd(svCon, "sugad20220723", "2022년 7월 23일 양방수가(삭제)", Me.lblInfo, Me.Bar, False)
                    End Select
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' This version has a single new set under "01". With no other codes and no pre-loop insert,
    ''' any other ticked row is skipped.
    ''' </summary>
    Private Sub V10050100Conversion(svCon As OdbcConnection)
        '2022-07-26(화)
        Dim i As Integer = 0
        With sprConvList.ActiveSheet()
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Rows(i).Visible = True Then
                    If .Cells(i, 0).Value = False Then Continue For
                    Dim ConvType As String = .Cells(i, 1).Value
                    .SetActiveCell(i, 2)
                    Select Case Trim(ConvType)
                        Case "01"
                            Lbl.Text = "2022년 7월 22일 양방수가(신설) 업데이트..."
                            ' The new set name and the label share one date stem. Keep the two in
                            ' step when changing either.
                            sugaNAdd(svCon, "sugan20220722", "2022년 7월 22일 양방수가(신설)", Me.lblInfo, Me.Bar, "")
                    End Select
                End If
            Next
        End With
    End Sub
End Class
