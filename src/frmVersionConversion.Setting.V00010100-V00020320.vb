' Fills the conversion list on this form: each V…Setting routine writes a summary into lblConvInfo
' and rebuilds sprConvList's active sheet with one row per conversion step. Every row gets True in
' column 0, a two-digit sequence text in column 1 and the step description in column 2. The
' earliest routines write cells directly after fixing RowCount. Later ones go through
' spreadInsert, where the caller types the sequence text, or spreadInsertNew, where the sequence
' comes from the row index. Rows passed with the Hanbang flag are hidden when WSREC.HanbangYn is
' False, so they stay in the sheet but are not shown. Because both helpers set RowCount to Row + 1
' on every call, a routine must add rows in ascending order from 0, and its first call shrinks the
' sheet to one row, dropping rows from any earlier fill.
Imports cspModCommon

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Writes every cell by hand after fixing RowCount at 18. The column 1 text is always the row
    ''' index plus one, zero-padded, so inserting a step in the middle means raising RowCount and
    ''' retyping every later number.
    ''' </summary>
    Private Sub V00010100Setting() '20180701
        ' The three parts are joined with vbNewLine, so the label shows three summary lines.
        Me.lblConvInfo.Text = "2018년 7월 1일 적용 수가2차 업데이트" + vbNewLine +
                              "한방가산수가 업데이트" + vbNewLine +
                              "2018년 7월 1일 적용 수가3차 업데이트"

        With sprConvList.ActiveSheet
            ' RowCount is set before any write so that rows 0 to 17 exist. It replaces whatever
            ' count an earlier fill left, so stale rows past 17 are dropped, and any row added
            ' here must also raise this number.
            .RowCount = 18

            ' Column 0 gets True on every row written in this file, so each step starts with the
            ' same value.
            .Cells(0, 0).Value = True
            .Cells(0, 1).Text = "01"
            .Cells(0, 2).Text = "2018년 7월 1일 DRG수가 업데이트..."

            .Cells(1, 0).Value = True
            .Cells(1, 1).Text = "02"
            .Cells(1, 2).Text = "2018년 7월 1일 한약제제 업데이트..."
            ' Hiding changes only the row's Visible setting. The row keeps its True in column 0
            ' and its texts, and it is still counted in RowCount.
            If WSREC.HanbangYn = False Then
                .Rows(1).Visible = False
            End If

            .Cells(2, 0).Value = True
            .Cells(2, 1).Text = "03"
            .Cells(2, 2).Text = "2018년 7월 1일 한방수가(삭제) 업데이트..."
            If WSREC.HanbangYn = False Then
                .Rows(2).Visible = False
            End If

            .Cells(3, 0).Value = True
            .Cells(3, 1).Text = "04"
            .Cells(3, 2).Text = "2018년 7월 1일 한방수가(변경) 업데이트..."
            If WSREC.HanbangYn = False Then
                .Rows(3).Visible = False
            End If

            .Cells(4, 0).Value = True
            .Cells(4, 1).Text = "05"
            .Cells(4, 2).Text = "2018년 7월 1일 한방수가(신설) 업데이트..."
            If WSREC.HanbangYn = False Then
                .Rows(4).Visible = False
            End If

            .Cells(5, 0).Value = True
            .Cells(5, 1).Text = "06"
            .Cells(5, 2).Text = "2018년 7월 1일 약국수가(변경) 업데이트..."

            .Cells(6, 0).Value = True
            .Cells(6, 1).Text = "07"
            .Cells(6, 2).Text = "2018년 7월 1일 양방수가(삭제) 업데이트..."

            .Cells(7, 0).Value = True
            .Cells(7, 1).Text = "08"
            .Cells(7, 2).Text = "2018년 7월 1일 양방수가(변경) 업데이트...."

            .Cells(8, 0).Value = True
            .Cells(8, 1).Text = "09"
            .Cells(8, 2).Text = "2018년 7월 1일 양방수가(신설) 업데이트..."

            .Cells(9, 0).Value = True
            .Cells(9, 1).Text = "10"
            .Cells(9, 2).Text = "2018년 7월 1일 수술수가 업데이트..."

            .Cells(10, 0).Value = True
            .Cells(10, 1).Text = "11"
            .Cells(10, 2).Text = "2018년 7월 1일 마취수가 업데이트..."

            .Cells(11, 0).Value = True
            .Cells(11, 1).Text = "12"
            .Cells(11, 2).Text = "2018년 7월 1일 한방수가(변경) 2차 업데이트..."
            If WSREC.HanbangYn = False Then
                .Rows(11).Visible = False
            End If

            .Cells(12, 0).Value = True
            .Cells(12, 1).Text = "13"
            .Cells(12, 2).Text = "2018년 7월 1일 양방수가(삭제) 2차 업데이트..."

            .Cells(13, 0).Value = True
            .Cells(13, 1).Text = "14"
            .Cells(13, 2).Text = "2018년 7월 1일 양방수가(변경) 2차 업데이트..."

            .Cells(14, 0).Value = True
            .Cells(14, 1).Text = "15"
            .Cells(14, 2).Text = "2018년 7월 1일 양방수가(신설) 2차 업데이트..."

            .Cells(15, 0).Value = True
            .Cells(15, 1).Text = "16"
            .Cells(15, 2).Text = "한방가산수가 업데이트..."
            ' Rows 1, 2, 3, 4, 11 and 15 are the conditional ones, so when HanbangYn is False the
            ' user sees 12 of the 18 rows.
            If WSREC.HanbangYn = False Then
                .Rows(15).Visible = False
            End If

            .Cells(16, 0).Value = True
            .Cells(16, 1).Text = "17"
            .Cells(16, 2).Text = "2018년 7월 1일 양방수가(삭제) 3차 업데이트..."

            .Cells(17, 0).Value = True
            .Cells(17, 1).Text = "18"
            .Cells(17, 2).Text = "2018년 7월 1일 양방수가(신설) 3차 업데이트..."

        End With

    End Sub

    ''' <summary>
    ''' Uses the same direct-write pattern with four rows, and only row 0 is conditional. With
    ''' HanbangYn False, three of the four rows remain visible.
    ''' </summary>
    Private Sub V00010110Setting() '20180801
        Me.lblConvInfo.Text = "2018년 8월 1일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            ' This count overwrites the 18 or more rows left by a larger fill, so only rows 0 to 3
            ' remain.
            .RowCount = 4

            .Cells(0, 0).Value = True
            .Cells(0, 1).Text = "01"
            .Cells(0, 2).Text = "2018년 7월 1일 한방수가(변경) 업데이트..."
            If WSREC.HanbangYn = False Then
                .Rows(0).Visible = False
            End If

            .Cells(1, 0).Value = True
            .Cells(1, 1).Text = "02"
            .Cells(1, 2).Text = "2018년 7월 1일 양방수가(삭제) 업데이트..."

            .Cells(2, 0).Value = True
            .Cells(2, 1).Text = "03"
            .Cells(2, 2).Text = "2018년 7월 1일 양방수가(변경) 업데이트...."

            .Cells(3, 0).Value = True
            .Cells(3, 1).Text = "04"
            .Cells(3, 2).Text = "2018년 7월 1일 양방수가(신설) 업데이트..."

        End With
    End Sub

    Private Sub V00010120Setting() '20180804
        Me.lblConvInfo.Text = "2018년 8월4일 적용 호스피스 수가 업데이트"

        With sprConvList.ActiveSheet
            ' Two rows, and neither one is conditional, so both are always visible whatever
            ' HanbangYn holds.
            .RowCount = 2

            .Cells(0, 0).Value = True
            .Cells(0, 1).Text = "01"
            .Cells(0, 2).Text = "2018년 7월 1일 양방수가(신설) 업데이트..."

            .Cells(1, 0).Value = True
            .Cells(1, 1).Text = "02"
            .Cells(1, 2).Text = "정신과 수가 변경..."

        End With

    End Sub


    Private Sub V00010125Setting() '20180810
        Me.lblConvInfo.Text = "정신과수가 변경"

        With sprConvList.ActiveSheet
            ' A single always-visible row, so the sheet is cut to one row before it is written.
            .RowCount = 1

            .Cells(0, 0).Value = True
            .Cells(0, 1).Text = "01"
            .Cells(0, 2).Text = "정신과 수가 변경..."

        End With
    End Sub

    Private Sub V00010200Setting() '20180901
        Me.lblConvInfo.Text = "2018년 9월 1일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            .RowCount = 5

            .Cells(0, 0).Value = True
            .Cells(0, 1).Text = "01"
            .Cells(0, 2).Text = "2018년 9월 1일 한방수가(삭제) 업데이트..."

            ' Rows 0 and 1 are both conditional, so with HanbangYn False only rows 2 to 4 are
            ' shown, three of the five.
            If WSREC.HanbangYn = False Then
                .Rows(0).Visible = False
            End If

            .Cells(1, 0).Value = True
            .Cells(1, 1).Text = "02"
            .Cells(1, 2).Text = "2018년 9월 1일 한방수가(변경) 업데이트..."

            If WSREC.HanbangYn = False Then
                .Rows(1).Visible = False
            End If

            .Cells(2, 0).Value = True
            .Cells(2, 1).Text = "03"
            .Cells(2, 2).Text = "2018년 9월 1일 양방수가(삭제) 업데이트..."

            .Cells(3, 0).Value = True
            .Cells(3, 1).Text = "04"
            .Cells(3, 2).Text = "2018년 9월 1일 양방수가(변경) 업데이트...."

            .Cells(4, 0).Value = True
            .Cells(4, 1).Text = "05"
            .Cells(4, 2).Text = "2018년 9월 1일 양방수가(신설) 업데이트..."

        End With
    End Sub

    ''' <summary>
    ''' Writes one row at index Row and resizes the sheet to end at that row. The caller supplies
    ''' the sequence text, which is not checked against Row, so "01" at row 3 would be accepted as
    ''' is.
    ''' </summary>
    Private Sub spreadInsert(Row As Integer, col1Value As String, col2Value As String, Optional tHanbang As Boolean = False)
        With sprConvList.ActiveSheet
            ' RowCount is assigned rather than grown. Calls 0 through 7 leave it at 8, but a later
            ' call with Row 0 would cut the sheet back to one row, so callers must go in ascending
            ' order.
            .RowCount = Row + 1
            .Cells(Row, 0).Value = True
            .Cells(Row, 1).Text = col1Value
            .Cells(Row, 2).Text = col2Value

            ' A row is hidden only when the caller passes True and HanbangYn is False. tHanbang
            ' defaults to False, so an omitted argument always leaves the row visible.
            If tHanbang = True Then
                If WSREC.HanbangYn = False Then
                    .Rows(Row).Visible = False
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Eight calls for rows 0 to 7 leave RowCount at 8. Rows 1, 2, 3 and 7 pass True, so with
    ''' HanbangYn False four rows are shown.
    ''' </summary>
    Private Sub V00010275Setting() '20181001
        Me.lblConvInfo.Text = "2018년 10월 1일 적용 수가 업데이트"

        ' spreadInsert opens its own With on sprConvList.ActiveSheet, so the calls inside this
        ' block do not rely on this block's target.
        With sprConvList.ActiveSheet
            ' The empty last argument omits tHanbang, so it stays False and this row is shown
            ' regardless of HanbangYn.
            Call spreadInsert(0, "01", "2018년 9월 1일 양방수가(변경) 업데이트....", )
            Call spreadInsert(1, "02", "2018년 10월 1일 한방수가(삭제) 업데이트...", True)
            Call spreadInsert(2, "03", "2018년 10월 1일 한방수가(변경) 업데이트...", True)
            Call spreadInsert(3, "04", "2018년 10월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsert(4, "05", "2018년 10월 1일 양방수가(삭제) 업데이트...", )
            Call spreadInsert(5, "06", "2018년 10월 1일 양방수가(변경) 업데이트...", )
            Call spreadInsert(6, "07", "2018년 10월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsert(7, "08", "2018년 10월 1일 한약제제 업데이트...", True)
        End With
    End Sub

    Private Sub V00010280Setting() '20181001 2차
        Me.lblConvInfo.Text = "2018년 10월 1일 적용 수가 2차 업데이트"

        With sprConvList.ActiveSheet
            ' Two always-visible rows. The row 0 call first cuts the sheet to one row, and the row
            ' 1 call then extends it to two.
            Call spreadInsert(0, "01", "2018년 10월 1일 양방수가(삭제) 2차 업데이트...", )
            Call spreadInsert(1, "02", "2018년 10월 1일 양방수가(신설) 2차 업데이트...", )
        End With
    End Sub

    Private Sub V00010325Setting() '20180901
        Me.lblConvInfo.Text = "2018년 9월 1일 적용 가정형호스피스수가 업데이트"

        With sprConvList.ActiveSheet
            ' A single row at index 0, so RowCount ends at 1.
            Call spreadInsert(0, "01", "2018년 9월 1일 적용 가정형호스피스수가 업데이트...", )
        End With
    End Sub

    Private Sub V00010355Setting() '20181101
        Me.lblConvInfo.Text = "2019년 점수당 단가, 2018년 11월 1일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            ' Five rows, and only row 4 passes True, so with HanbangYn False four rows stay
            ' visible.
            Call spreadInsert(0, "01", "2019년 점수당 단가 업데이트...", )
            Call spreadInsert(1, "02", "2018년 11월 1일 양방수가(삭제) 업데이트...", )
            Call spreadInsert(2, "03", "2018년 11월 1일 양방수가(변경) 업데이트...", )
            Call spreadInsert(3, "04", "2018년 11월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsert(4, "05", "2018년 11월 1일 한약제제 업데이트...", True)
        End With
    End Sub

    Private Sub V00010365Setting() '20181101 2차
        ' The label text matches V00010355Setting, but the three rows listed below are different.
        Me.lblConvInfo.Text = "2019년 점수당 단가, 2018년 11월 1일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            Call spreadInsert(0, "01", "2018년 10월 1일 DRG수가 업데이트...", )
            Call spreadInsert(1, "02", "2018년 11월 1일 양방수가(삭제) 2차 업데이트...", )
            Call spreadInsert(2, "03", "2018년 11월 1일 양방수가(신설) 2차 업데이트...", )
        End With
    End Sub

    Private Sub V00010405Setting() '20181201
        Me.lblConvInfo.Text = "2018년 12월 1일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            ' Only row 0 is conditional, so the other two rows are always shown.
            Call spreadInsert(0, "01", "2018년 12월 1일 한방수가(삭제) 업데이트...", True)
            Call spreadInsert(1, "02", "2018년 12월 1일 양방수가(변경) 업데이트...", )
            Call spreadInsert(2, "03", "2018년 12월 1일 양방수가(신설) 업데이트...", )
        End With
    End Sub

    Private Sub V00010430Setting() '20190101
        Me.lblConvInfo.Text = "2019년 1월 1일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            ' Seven rows in total. Rows 2 and 3 pass True, so with HanbangYn False five rows are
            ' visible.
            Call spreadInsert(0, "01", "2019년 1월 1일 약국수가(신설) 업데이트...", )
            Call spreadInsert(1, "02", "2019년 1월 1일 약국수가(변경) 업데이트...", )
            Call spreadInsert(2, "03", "2019년 1월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsert(3, "04", "2019년 1월 1일 한방수가(변경) 업데이트...", True)
            Call spreadInsert(4, "05", "2019년 1월 1일 양방수가(삭제) 업데이트...", )
            Call spreadInsert(5, "06", "2019년 1월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsert(6, "07", "2019년 1월 1일 양방수가(변경) 업데이트...", )
        End With
    End Sub

    Private Sub V00010435Setting() '20190101 2차
        Me.lblConvInfo.Text = "한방첩약 기본자료 업데이트"

        With sprConvList.ActiveSheet
            ' Every row here passes True. With HanbangYn False all five rows are hidden, and the
            ' sheet shows nothing even though RowCount is 5.
            Call spreadInsert(0, "01", "한방첩약테이블1 업데이트...", True)
            Call spreadInsert(1, "02", "한방첩약테이블2 업데이트...", True)
            Call spreadInsert(2, "03", "한방첩약테이블3 업데이트...", True)
            Call spreadInsert(3, "04", "한방첩약테이블4 업데이트...", True)
            Call spreadInsert(4, "05", "한방첩약테이블5 업데이트...", True)
        End With
    End Sub

    Private Sub V00010440Setting() '20190101
        Me.lblConvInfo.Text = "2019년 1월 1일 적용 DRG수가 업데이트"

        With sprConvList.ActiveSheet
            ' Two rows, both always visible.
            Call spreadInsert(0, "01", "2019년 1월 1일 DRG별도산정항목 업데이트...", )
            Call spreadInsert(1, "02", "2019년 1월 1일 DRG수가 업데이트...", )
        End With
    End Sub

    Private Sub V00010445Setting() '20190101  2차
        Me.lblConvInfo.Text = "2019년 1월 1일 적용 수가 2차 업데이트"

        With sprConvList.ActiveSheet
            ' Rows 0 to 2 pass True and rows 3 to 5 do not, so with HanbangYn False the user sees
            ' three of six rows.
            Call spreadInsert(0, "01", "2019년 1월 1일 한방수가(삭제) 2차 업데이트...", True)
            Call spreadInsert(1, "02", "2019년 1월 1일 한방수가(신설) 2차 업데이트...", True)
            Call spreadInsert(2, "03", "2019년 1월 1일 한방수가(변경) 2차 업데이트...", True)
            Call spreadInsert(3, "04", "2019년 1월 1일 양방수가(삭제) 2차 업데이트...", )
            Call spreadInsert(4, "05", "2019년 1월 1일 양방수가(신설) 2차 업데이트...", )
            Call spreadInsert(5, "06", "2019년 1월 1일 양방수가(변경) 2차 업데이트...", )
        End With
    End Sub

    Private Sub V00010450Setting() '20190101  3차
        Me.lblConvInfo.Text = "2019년 1월 1일 한약제제,위탁검사업체 질가산율,상병관련 업데이트"

        With sprConvList.ActiveSheet
            ' Only the first of the four rows is conditional.
            Call spreadInsert(0, "01", "2019년 1월 1일 한약제제 업데이트...", True)
            Call spreadInsert(1, "02", "2019년 1월 1일 위탁검사업체 질가산율 업데이트...", )
            Call spreadInsert(2, "03", "2019년 1월 1일 상병(병용불가상병) 업데이트...", )
            Call spreadInsert(3, "04", "2019년 1월 1일 상병(중복상병) 업데이트...", )
        End With
    End Sub

    Private Sub V00010470Setting() '20190101  4차
        Me.lblConvInfo.Text = "2019년 1월 1일 시범사업수가, 공상수가 업데이트"

        With sprConvList.ActiveSheet
            ' Nine rows, and only row 3 is conditional, so with HanbangYn False eight rows are
            ' shown.
            Call spreadInsert(0, "01", "2019년 1월 1일 공휴일 업데이트...", )
            Call spreadInsert(1, "02", "2019년 1월 1일 특정기호 업데이트...", )
            Call spreadInsert(2, "03", "2019년 1월 1일 DRG추가산정항목 업데이트...", )
            Call spreadInsert(3, "04", "2019년 1월 1일 한방시범사업수가(변경) 업데이트...", True)
            Call spreadInsert(4, "05", "2019년 1월 1일 양방시범사업수가(신설) 업데이트...", )
            Call spreadInsert(5, "06", "2019년 1월 1일 양방시범사업수가(변경) 업데이트...", )
            Call spreadInsert(6, "07", "2019년 1월 1일 공상수가(삭제) 업데이트...", )
            Call spreadInsert(7, "08", "2019년 1월 1일 공상수가(신설) 업데이트...", )
            Call spreadInsert(8, "09", "2019년 1월 1일 공상수가(변경) 업데이트...", )
        End With
    End Sub

    Private Sub V00010500Setting() '20190101  4차
        Me.lblConvInfo.Text = "2019년 1월 1일 만성질환수가, 특정기호, 특정기호별상병 업데이트"

        With sprConvList.ActiveSheet
            ' Row 0 is conditional, and the remaining three rows are always visible.
            Call spreadInsert(0, "01", "한방수가체크...", True)
            Call spreadInsert(1, "02", "2019년 1월 11일 특정기호 업데이트...", )
            Call spreadInsert(2, "03", "2019년 1월 11일 특정기호별상병 업데이트...", )
            Call spreadInsert(3, "04", "2019년 1월 14일 만성질환시범사업수가 업데이트...", )
        End With
    End Sub

    Private Sub V00010510Setting() '20190201
        Me.lblConvInfo.Text = "2019년 2월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            ' Two always-visible rows.
            Call spreadInsert(0, "01", "2019년 2월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsert(1, "02", "2019년 2월 1일 양방수가(변경) 업데이트...", )
        End With
    End Sub

    Private Sub V00010540Setting() '20190301
        Me.lblConvInfo.Text = "2019년 3월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            ' Four rows, and none of them is conditional.
            Call spreadInsert(0, "01", "2019년 2월 18일 일차의료시범사업수가(변경) 업데이트...", )
            Call spreadInsert(1, "02", "2019년 3월 1일 양방수가(삭제) 업데이트...", )
            Call spreadInsert(2, "03", "2019년 3월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsert(3, "04", "2019년 3월 1일 양방수가(변경) 업데이트...", )
        End With
    End Sub

    Private Sub V00010575Setting() '20190325
        Me.lblConvInfo.Text = "2019년 3월 25일 수가 업데이트"

        With sprConvList.ActiveSheet
            ' Rows 0 and 1 pass True, so with HanbangYn False three of the five rows remain
            ' visible.
            Call spreadInsert(0, "01", "2019년 3월 25일 한방수가(신설) 업데이트...", True)
            Call spreadInsert(1, "02", "2019년 3월 25일 한방수가(변경) 업데이트...", True)
            Call spreadInsert(2, "03", "2019년 3월 25일 양방수가(신설) 업데이트...", )
            Call spreadInsert(3, "04", "2019년 3월 25일 양방수가(변경) 업데이트...", )
            Call spreadInsert(4, "05", "인적사항 조회 관련 테이블 최적화...", )
        End With
    End Sub

    Private Sub V00010585Setting() '20190401
        Me.lblConvInfo.Text = "2019년 4월 1일 한약제제,위탁검사업체 질가산율 업데이트"

        With sprConvList.ActiveSheet
            ' Row 0 is conditional and row 1 is always shown.
            Call spreadInsert(0, "01", "2019년 3월 1일 한약제제 업데이트...", True)
            Call spreadInsert(1, "02", "2019년 4월 1일 위탁검사업체 질가산율 업데이트...", )
        End With
    End Sub

    Private Sub V00010595Setting() '20190408
        Me.lblConvInfo.Text = "2019년 4월 8일 한방추나요법 업데이트"

        With sprConvList.ActiveSheet
            ' Both rows pass True, so with HanbangYn False the sheet has two rows and shows none.
            Call spreadInsert(0, "01", "2019년 4월 8일 한방수가(삭제) 업데이트...", True)
            Call spreadInsert(1, "02", "2019년 4월 8일 한방수가(신설) 업데이트...", True)
        End With
    End Sub

    Private Sub V00010600Setting() '20190408
        Me.lblConvInfo.Text = "2019년 4월 8일 한방추나요법 업데이트"

        With sprConvList.ActiveSheet
            ' Row 1 is conditional and row 0 is always shown.
            Call spreadInsert(0, "01", "2019년 4월 1일 위탁검사업체 질가산율 업데이트...", )
            Call spreadInsert(1, "02", "2019년 4월 8일 한방자보수가(삭제) 업데이트...", True)
        End With
    End Sub

    Private Sub V00010635Setting() '20190501
        Me.lblConvInfo.Text = "2019년 5월 1일 수가추가"

        With sprConvList.ActiveSheet
            ' Only row 0 is conditional, so with HanbangYn False three of four rows are shown.
            Call spreadInsert(0, "01", "2019년 5월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsert(1, "02", "2019년 5월 1일 양방수가(삭제) 업데이트...", )
            Call spreadInsert(2, "03", "2019년 5월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsert(3, "04", "2019년 5월 1일 양방수가(변경) 업데이트...", )
        End With
    End Sub

    Private Sub V00010645Setting() '20190513
        Me.lblConvInfo.Text = "위탁검사의료기관 추가"

        With sprConvList.ActiveSheet
            ' Two rows, both always visible.
            Call spreadInsert(0, "01", "DRG수가 업데이트...", )
            Call spreadInsert(1, "02", "위탁검사기관 질가산율 업데이트...", )
        End With
    End Sub

    Private Sub V00010665Setting() '20190601
        Me.lblConvInfo.Text = "2019년 6월 1일 수가추가"

        With sprConvList.ActiveSheet
            ' Row 0 is conditional, and rows 1 to 4 are always visible.
            Call spreadInsert(0, "01", "2019년 6월 1일 한방수가(변경)...", True)
            Call spreadInsert(1, "02", "2019년 6월 1일 양방수가(삭제) 업데이트...", )
            Call spreadInsert(2, "03", "2019년 6월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsert(3, "04", "2019년 6월 1일 양방수가(변경) 업데이트...", )
            Call spreadInsert(4, "05", "DRG수가 업데이트...", )
        End With
    End Sub

    Private Sub V00010690Setting() '20190701
        Me.lblConvInfo.Text = "2019년 7월 1일 병원 2,3인실 입원료, 산재시범업 수가추가"

        With sprConvList.ActiveSheet
            ' Three rows, and the middle one, row 1, is conditional.
            Call spreadInsert(0, "01", "2019년 7월 1일 산재시범사업수가(신설) 업데이트...", )
            Call spreadInsert(1, "02", "2019년 7월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsert(2, "03", "2019년 7월 1일 양방수가(신설) 업데이트...", )
        End With
    End Sub

    Private Sub V00010710Setting() '20190701
        Me.lblConvInfo.Text = "2019년 7월 1일 병원 2,3인실 입원료, 2019년 7월 1일 위탁검사업체 질가산율 업데이트"

        With sprConvList.ActiveSheet
            ' Three rows with only row 1 conditional.
            Call spreadInsert(0, "01", "2019년 7월 1일 위탁검사업체 질가산율 업데이트...", )
            Call spreadInsert(1, "02", "2019년 7월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsert(2, "03", "2019년 7월 1일 양방수가(신설) 업데이트...", )
        End With
    End Sub

    Private Sub V00010715Setting() '20190701
        Me.lblConvInfo.Text = "2019년 7월 1일 수가2차 업데이트"

        With sprConvList.ActiveSheet
            ' Row 0 is conditional, and rows 1 to 3 are always visible.
            Call spreadInsert(0, "01", "2019년 7월 1일 한방수가(신설)2차 업데이트...", True)
            Call spreadInsert(1, "02", "2019년 7월 1일 양방수가(삭제)2차 업데이트...", )
            Call spreadInsert(2, "03", "2019년 7월 1일 양방수가(신설)2차 업데이트...", )
            Call spreadInsert(3, "04", "2019년 7월 1일 양방수가(변경)2차 업데이트...", )
        End With
    End Sub

    Private Sub V00010730Setting() '20190701
        ' The label text and all three rows are the same as in V00010710Setting.
        Me.lblConvInfo.Text = "2019년 7월 1일 병원 2,3인실 입원료, 2019년 7월 1일 위탁검사업체 질가산율 업데이트"

        With sprConvList.ActiveSheet
            Call spreadInsert(0, "01", "2019년 7월 1일 위탁검사업체 질가산율 업데이트...", )
            Call spreadInsert(1, "02", "2019년 7월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsert(2, "03", "2019년 7월 1일 양방수가(신설) 업데이트...", )
        End With
    End Sub

    Private Sub V00020010Setting() '20190701
        Me.lblConvInfo.Text = "2019년 7월 1일 1인실입원료 변경 업데이트"

        With sprConvList.ActiveSheet
            ' Two rows, and row 0 is conditional.
            Call spreadInsert(0, "01", "2019년 7월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsert(1, "02", "2019년 7월 1일 양방수가(신설) 업데이트...", )
        End With
    End Sub

    Private Sub V00020020Setting() '20190701
        Me.lblConvInfo.Text = "2019년 7월 1일 2019년 7월 1일 위탁검사업체 질가산율 재 업데이트"

        With sprConvList.ActiveSheet
            ' A single always-visible row, so the sheet ends with RowCount 1.
            Call spreadInsert(0, "01", "2019년 7월 1일 위탁검사업체 질가산율 재 업데이트...", )
        End With
    End Sub

    ''' <summary>
    ''' Appends a row after the last row that holds data, so the caller does not have to track
    ''' indexes.
    ''' </summary>
    Private Sub spreadInsertNew(col2Value As String, Optional tHanbang As Boolean = False)
        ' GetLastNonEmptyRow with the Data flag returns the last row holding a value. Because
        ' column 0 is always True, every written row counts, hidden ones included. After rows 0 to
        ' 2 are filled, it returns 2, so tRow is 3 and the sequence text becomes "04".
        Dim tRow As Integer = sprConvList.ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) + 1
        ' tRow is an Integer, so overload resolution picks the Row overload below; the call does
        ' not re-enter this method.
        Call spreadInsertNew(tRow, col2Value, tHanbang)
    End Sub

    ''' <summary>
    ''' Works like spreadInsert but builds the column 1 text from Row, so the sequence can never
    ''' disagree with the row position.
    ''' </summary>
    Private Sub spreadInsertNew(Row As Integer, col2Value As String, Optional tHanbang As Boolean = False)
        With sprConvList.ActiveSheet
            ' This has the same assign-not-grow rule as spreadInsert, so explicit rows must still
            ' be written in ascending order starting from 0.
            .RowCount = Row + 1
            .Cells(Row, 0).Value = True
            ' The "00" format pads to at least two digits: Row 0 gives "01" and Row 9 gives "10".
            ' Row 99 gives "100", because the format does not truncate.
            .Cells(Row, 1).Text = Format((Row + 1), "00")
            .Cells(Row, 2).Text = col2Value

            ' Uses the same rule as spreadInsert, so the row is hidden only for tHanbang True
            ' combined with HanbangYn False.
            If tHanbang = True Then
                If WSREC.HanbangYn = False Then
                    .Rows(Row).Visible = False
                End If
            End If
        End With
    End Sub

    Private Sub V00020085Setting() '20190801
        Me.lblConvInfo.Text = "2019년 8월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            ' The leading Integer argument selects the Row overload, and the empty last argument
            ' leaves tHanbang False.
            Call spreadInsertNew(0, "2019년 8월 1일 양방수가(삭제)2차 업데이트...", )
            Call spreadInsertNew(1, "2019년 8월 1일 양방수가(신설)2차 업데이트...", )
            Call spreadInsertNew(2, "2019년 8월 1일 양방수가(변경)2차 업데이트...", )
            ' Only this last row is conditional, so with HanbangYn False three of four rows are
            ' shown.
            Call spreadInsertNew(3, "2019년 8월 1일 한약제제 업데이트...", True)
        End With
    End Sub

    Private Sub V00020120Setting() '20190901
        Me.lblConvInfo.Text = "2019년 9월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            ' Three rows, all always visible, numbered "01" to "03" from their indexes.
            Call spreadInsertNew(0, "2019년 9월 1일 양방수가(삭제) 업데이트...", )
            Call spreadInsertNew(1, "2019년 9월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsertNew(2, "2019년 9월 1일 양방수가(변경) 업데이트...", )
        End With
    End Sub

    Private Sub V00020175Setting() '20191001
        Me.lblConvInfo.Text = "2019년 10월 1일 수가, 한약제제 업데이트"

        With sprConvList.ActiveSheet
            ' Rows 0, 1 and 5 pass True, so with HanbangYn False three of six rows are shown.
            Call spreadInsertNew(0, "2019년 10월 1일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew(1, "2019년 10월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(2, "2019년 10월 1일 양방수가(삭제) 업데이트...", )
            Call spreadInsertNew(3, "2019년 10월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsertNew(4, "2019년 10월 1일 양방수가(변경) 업데이트...", )
            Call spreadInsertNew(5, "2019년 10월 1일 한약제제 업데이트...", True)
        End With
    End Sub

    Private Sub V00020200Setting() '20191101
        Me.lblConvInfo.Text = "2020년 점수당단가, 2019년 11월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            ' Rows 1 and 2 are conditional, so with HanbangYn False four of six rows remain
            ' visible.
            Call spreadInsertNew(0, "2020년 점수당단가 업데이트...", )
            Call spreadInsertNew(1, "2019년 11월 1일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew(2, "2019년 11월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(3, "2019년 11월 1일 양방수가(삭제) 업데이트...", )
            Call spreadInsertNew(4, "2019년 11월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsertNew(5, "2019년 11월 1일 양방수가(변경) 업데이트...", )
        End With
    End Sub

    Private Sub V00020220Setting() '20191101
        Me.lblConvInfo.Text = "2019년 11월 1일 수가2차 업데이트"

        With sprConvList.ActiveSheet
            ' Two always-visible rows.
            Call spreadInsertNew(0, "2019년 11월 1일 양방수가(신설)2차 업데이트...", )
            Call spreadInsertNew(1, "2019년 11월 1일 양방수가(변경)2차 업데이트...", )
        End With
    End Sub

    Private Sub V00020255Setting() '20191101
        Me.lblConvInfo.Text = "2019년 11월 1일 수가재업데이트, 수가3차 업데이트"

        With sprConvList.ActiveSheet
            ' Nine rows numbered "01" to "09" from their indexes. Rows 1 and 2 are conditional, so
            ' seven rows are shown when HanbangYn is False.
            Call spreadInsertNew(0, "2020년 점수당단가 업데이트...", )
            Call spreadInsertNew(1, "2019년 11월 1일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew(2, "2019년 11월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(3, "2019년 11월 1일 양방수가(삭제) 업데이트...", )
            Call spreadInsertNew(4, "2019년 11월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsertNew(5, "2019년 11월 1일 양방수가(변경) 업데이트...", )
            Call spreadInsertNew(6, "2019년 11월 1일 양방수가(신설)2차 업데이트...", )
            Call spreadInsertNew(7, "2019년 11월 1일 양방수가(변경)2차 업데이트...", )
            Call spreadInsertNew(8, "2019년 11월 1일 양방수가(신설)3차 업데이트...", )
        End With
    End Sub

    Private Sub V00020305Setting() '20191101 2차
        ' The label and all nine rows are the same as in V00020255Setting.
        Me.lblConvInfo.Text = "2019년 11월 1일 수가재업데이트, 수가3차 업데이트"

        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2020년 점수당단가 업데이트...", )
            Call spreadInsertNew(1, "2019년 11월 1일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew(2, "2019년 11월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(3, "2019년 11월 1일 양방수가(삭제) 업데이트...", )
            Call spreadInsertNew(4, "2019년 11월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsertNew(5, "2019년 11월 1일 양방수가(변경) 업데이트...", )
            Call spreadInsertNew(6, "2019년 11월 1일 양방수가(신설)2차 업데이트...", )
            Call spreadInsertNew(7, "2019년 11월 1일 양방수가(변경)2차 업데이트...", )
            Call spreadInsertNew(8, "2019년 11월 1일 양방수가(신설)3차 업데이트...", )
        End With
    End Sub

    Private Sub V00020315Setting() '20191201
        Me.lblConvInfo.Text = "2019년 12월 1일 수가업데이트"

        With sprConvList.ActiveSheet
            ' Five rows, and only row 4 is conditional, so with HanbangYn False four rows stay
            ' visible.
            Call spreadInsertNew(0, "2019년 12월 1일 양방수가(삭제) 업데이트...", )
            Call spreadInsertNew(1, "2019년 12월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsertNew(2, "2019년 12월 1일 양방수가(변경) 업데이트...", )
            Call spreadInsertNew(3, "2019년 12월 1일 치매약제 업데이트...", )
            Call spreadInsertNew(4, "2019년 11월 1일 한약제제 업데이트...", True)
        End With
    End Sub

    Private Sub V00020320Setting() '20191201 추가
        ' The label and all five rows are the same as in V00020315Setting.
        Me.lblConvInfo.Text = "2019년 12월 1일 수가업데이트"

        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2019년 12월 1일 양방수가(삭제) 업데이트...", )
            Call spreadInsertNew(1, "2019년 12월 1일 양방수가(신설) 업데이트...", )
            Call spreadInsertNew(2, "2019년 12월 1일 양방수가(변경) 업데이트...", )
            Call spreadInsertNew(3, "2019년 12월 1일 치매약제 업데이트...", )
            Call spreadInsertNew(4, "2019년 11월 1일 한약제제 업데이트...", True)
        End With
    End Sub

End Class
