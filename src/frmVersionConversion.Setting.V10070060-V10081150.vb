Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports cspModCommon.clsCommFunc
Imports cspModCommon.modConstant
Imports cspModCommon.modStructure
Imports cspModComSpread.modComSpread
Imports VB = Microsoft.VisualBasic

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' In the three-argument calls, the first argument is the zero-based row position. The last
    ''' argument sets the row's medicine group. It is True for steps whose text names 한방 data, such
    ''' as traditional-medicine fees, herbal medicines and 첩약 codes. It is False for 양방 steps and
    ''' for data that is not tied to 한방, such as holidays, disease codes, pharmacy fees and
    ''' reporting data. In every method, positions run 0, 1, 2 … in call order with no gaps. Nine
    ''' steps here give positions 0 to 8.
    ''' </summary>
    Private Sub V10070060Setting()
        ' The headline in lblConvInfo is one string for the whole batch, while each row text names
        ' a single step. Each Setting method assigns it exactly once, so whichever method runs
        ' last decides what the label shows.
        lblConvInfo.Text = "2024년 1월 1일 수가 업데이트..."
        With sprConvList.ActiveSheet
            ' The 한방 rows come first, as deletion, addition and change. The 양방 rows follow in the
            ' same order.
            Call spreadInsertNew(0, "2024년 1월 1일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew(1, "2024년 1월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(2, "2024년 1월 1일 한방수가(변경) 업데이트...", True)
            ' Position 3 is where the flag turns from True to False. The three 한방 rows before it
            ' fill positions 0 to 2, so a new 한방 row inserted here would shift every 양방 position
            ' up by one.
            Call spreadInsertNew(3, "2024년 1월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(4, "2024년 1월 1일 양방수가(신설) 업데이트...", False)
            ' The 양방 change step is split into four numbered rows at positions 5 to 8, listed
            ' first to fourth.
            Call spreadInsertNew(5, "2024년 1월 1일 양방수가(변경) 첫번째 업데이트...", False)
            Call spreadInsertNew(6, "2024년 1월 1일 양방수가(변경) 두번째 업데이트...", False)
            Call spreadInsertNew(7, "2024년 1월 1일 양방수가(변경) 세번째 업데이트...", False)
            Call spreadInsertNew(8, "2024년 1월 1일 양방수가(변경) 네번째 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Five rows at positions 0 to 4, all False. The three 감염병자동신고 rows come first, as 국가코드, 기본자료
    ''' and 감염병코드, and the 2023년 12월 1일 fee rows follow. A new row appended here would take position
    ''' 5.
    ''' </summary>
    Private Sub V10070080Setting()
        lblConvInfo.Text = "2023년 12월 1일 수가, 감염병자동신고 기본자료 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "감염병자동신고(국가코드) 업데이트...", False)
            Call spreadInsertNew(1, "감염병자동신고(기본자료) 업데이트...", False)
            Call spreadInsertNew(2, "감염병자동신고(감염병코드) 업데이트...", False)
            ' The fee part of this version has only 양방 신설 and 변경 rows. There is no 삭제 row and no
            ' 한방 row, so no call in this method passes True.
            Call spreadInsertNew(3, "2023년 12월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(4, "2023년 12월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One False row at position 0, and its text is identical to the headline.
    ''' </summary>
    Private Sub V10070090Setting()
        lblConvInfo.Text = "2023년 12월 1일 DRG 별도보상항목 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2023년 12월 1일 DRG 별도보상항목 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' This is the second 2024년 1월 1일 round. Compared with V10070060Setting it has no 한방 삭제 row and
    ''' no split change step, so five rows fill positions 0 to 4, with True only at 0 and 1.
    ''' </summary>
    Private Sub V10070110Setting()
        lblConvInfo.Text = "2024년 1월 1일 수가 2차 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 1월 1일 한방수가(신설) 2차 업데이트...", True)
            Call spreadInsertNew(1, "2024년 1월 1일 한방수가(변경) 2차 업데이트...", True)
            Call spreadInsertNew(2, "2024년 1월 1일 양방수가(삭제) 2차 업데이트...", False)
            Call spreadInsertNew(3, "2024년 1월 1일 양방수가(신설) 2차 업데이트...", False)
            Call spreadInsertNew(4, "2024년 1월 1일 양방수가(변경) 2차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two False rows at positions 0 and 1. The headline and row 0 spell the word 감영병, while
    ''' V10070080Setting spells it 감염병, so a text search for one spelling will not find the other.
    ''' </summary>
    Private Sub V10070120Setting()
        lblConvInfo.Text = "감영병코드, 특정기호별 상병 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "감영병코드 업데이트...", False)
            Call spreadInsertNew(1, "특정기호별 상병 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two False rows at positions 0 and 1, with no 국가코드 row ahead of them.
    ''' </summary>
    Private Sub V10070130Setting()
        lblConvInfo.Text = "감염병자동신고 기본자료 재 업데이트..."
        With sprConvList.ActiveSheet
            ' This repeats rows 1 and 2 of V10070080Setting with the same text and flag.
            Call spreadInsertNew(0, "감염병자동신고(기본자료) 업데이트...", False)
            Call spreadInsertNew(1, "감염병자동신고(감염병코드) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One False row at position 0. The headline adds 재 to mark a repeat, but the row text does
    ''' not.
    ''' </summary>
    Private Sub V10070160Setting()
        lblConvInfo.Text = "특정기호별 상병 재 업데이트..."
        With sprConvList.ActiveSheet
            ' This repeats row 1 of V10070120Setting on its own.
            Call spreadInsertNew(0, "특정기호별 상병 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Six rows at positions 0 to 5. Only position 2 is True, the single 한방 change row of this 3차
    ''' round, and it has no 한방 삭제 or 신설 rows beside it. The 양방 rows keep the 삭제, 신설, 변경 order.
    ''' </summary>
    Private Sub V10070190Setting()
        lblConvInfo.Text = "2024년 1월 1일 종별가산율, 점수당 단가(의원제외), 수가 3차(식대) 업데이트..."
        With sprConvList.ActiveSheet
            ' The yearly rate and unit-price rows are False like other data not tied to 한방, and
            ' they come before the fee rows.
            Call spreadInsertNew(0, "2024년 종별가산율 업데이트...", False)
            Call spreadInsertNew(1, "2024년 점수당단가 업데이트...", False)
            Call spreadInsertNew(2, "2024년 1월 1일 한방수가(변경) 3차 업데이트...", True)
            Call spreadInsertNew(3, "2024년 1월 1일 양방수가(삭제) 3차 업데이트...", False)
            Call spreadInsertNew(4, "2024년 1월 1일 양방수가(신설) 3차 업데이트...", False)
            Call spreadInsertNew(5, "2024년 1월 1일 양방수가(변경) 3차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Nine rows at positions 0 to 8. True appears only at position 2, the one 한방 change row. A row
    ''' added after the four-part change step would take position 9.
    ''' </summary>
    Private Sub V10070210Setting()
        lblConvInfo.Text = "2024년 1월 1일 수가 4차 업데이트..."
        With sprConvList.ActiveSheet
            ' The list opens with the same 감염병자동신고(기본자료) step as V10070080Setting and
            ' V10070130Setting. The pharmacy fee row is False.
            Call spreadInsertNew(0, "감염병자동신고(기본자료) 업데이트...", False)
            Call spreadInsertNew(1, "2024년 1월 1일 약국수가(변경) 업데이트...", False)
            Call spreadInsertNew(2, "2024년 1월 1일 한방수가(변경) 4차 업데이트...", True)
            Call spreadInsertNew(3, "2024년 1월 1일 양방수가(삭제) 4차 업데이트...", False)
            Call spreadInsertNew(4, "2024년 1월 1일 양방수가(신설) 4차 업데이트...", False)
            ' As in V10070060Setting, the 양방 change step spans four numbered rows at positions 5
            ' to 8.
            Call spreadInsertNew(5, "2024년 1월 1일 양방수가(변경) 4차 첫번째 업데이트...", False)
            Call spreadInsertNew(6, "2024년 1월 1일 양방수가(변경) 4차 두번째 업데이트...", False)
            Call spreadInsertNew(7, "2024년 1월 1일 양방수가(변경) 4차 세번째 업데이트...", False)
            Call spreadInsertNew(8, "2024년 1월 1일 양방수가(변경) 4차 네번째 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Six rows at positions 0 to 5. The 양방 fee rows at 2 and 3 have 삭제 and 변경 but no 신설 step. The
    ''' 자보 rows follow them rather than leading.
    ''' </summary>
    Private Sub V10070230Setting()
        lblConvInfo.Text = "2024년 1월 1일 수가 5차, DRG, 자동차보험, 공휴일 업데이트..."
        With sprConvList.ActiveSheet
            ' Holidays and DRG fees are False. The 자보 change rows split by group: 양방 at position 4
            ' is False and 한방 at position 5 is True.
            Call spreadInsertNew(0, "2024년 공휴일 업데이트...", False)
            Call spreadInsertNew(1, "2024년 1월 1일 DRG수가 업데이트...", False)
            Call spreadInsertNew(2, "2024년 1월 1일 양방수가(삭제) 5차 업데이트...", False)
            Call spreadInsertNew(3, "2024년 1월 1일 양방수가(변경) 5차 업데이트...", False)
            Call spreadInsertNew(4, "2024년 1월 1일 자보 양방수가(변경) 5차 업데이트...", False)
            Call spreadInsertNew(5, "2024년 1월 1일 자보 한방수가(변경) 5차 업데이트...", True)
        End With
    End Sub

    ''' <summary>
    ''' Two False rows at positions 0 and 1. The DRG 별도보상항목 row repeats the step of V10070090Setting
    ''' for 2024년 1월 1일 instead of 2023년 12월 1일.
    ''' </summary>
    Private Sub V10070260Setting()
        lblConvInfo.Text = "2024년 1월 1일 DRG 별도보상항목, 성장도표 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 1월 1일 DRG 별도보상항목 업데이트...", False)
            Call spreadInsertNew(1, "소아성장도표 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two False rows at positions 0 and 1, with the 상병 row placed before the 검사코드 명칭 row.
    ''' </summary>
    Private Sub V10070280Setting()
        lblConvInfo.Text = "2024년 1월 1일 상병(감염병상병), 검사코드 명칭 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 1월 1일 상병(감염병상병) 업데이트...", False)
            Call spreadInsertNew(1, "2024년 1월 1일 검사코드 명칭 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One False row at position 0, worded the same as the headline.
    ''' </summary>
    Private Sub V10070300Setting()
        lblConvInfo.Text = "2024년 1월 1일 수가 단가변환 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 1월 1일 수가 단가변환 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One False row at position 0, again worded the same as the headline.
    ''' </summary>
    Private Sub V10070330Setting()
        lblConvInfo.Text = "2024년 1월 1일 의료급여 보장기호 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 1월 1일 의료급여 보장기호 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Four rows at positions 0 to 3, with True only at 2. The 상병 change row leads, then the shared
    ''' 수가분류 base data comes before either group's classification.
    ''' </summary>
    Private Sub V10070350Setting()
        lblConvInfo.Text = "2024년 1월 1일 상병, 수가분류 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 1월 1일 상병(변경) 업데이트...", False)
            Call spreadInsertNew(1, "2024년 1월 1일 수가분류 기본자료 업데이트...", False)
            ' The fee classification steps split by group. The shared base data at position 1 is
            ' False, the 한방 classification is True and the 양방 classification is False.
            Call spreadInsertNew(2, "2024년 1월 1일 한방수가분류 업데이트...", True)
            Call spreadInsertNew(3, "2024년 1월 1일 양방수가분류 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two False rows. The 수가분류 base data row at position 0 carries no date in its text and comes
    ''' ahead of the 2024년 2월 1일 양방 신설 row.
    ''' </summary>
    Private Sub V10070370Setting()
        lblConvInfo.Text = "2024년 2월 1일 수가, 수가분류 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "수가분류 기본자료 업데이트...", False)
            Call spreadInsertNew(1, "2024년 2월 1일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three False rows at positions 0 to 2 in the order 삭제, 신설, 변경. This is the same 양방 order kept
    ''' across the other methods.
    ''' </summary>
    Private Sub V10070510Setting()
        lblConvInfo.Text = "2024년 3월 1일 수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 3월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(1, "2024년 3월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(2, "2024년 3월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Five rows at positions 0 to 4. The two 한방 rows at 0 and 1 are True and the three 양방 rows at
    ''' 2 to 4 are False. The 한방 group has no 삭제 step here.
    ''' </summary>
    Private Sub V10070590Setting()
        lblConvInfo.Text = "2024년 3월 27일 수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 3월 27일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(1, "2024년 3월 27일 한방수가(변경) 업데이트...", True)
            Call spreadInsertNew(2, "2024년 3월 27일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(3, "2024년 3월 27일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(4, "2024년 3월 27일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two False rows, with 신설 at position 0 before 변경 at 1.
    ''' </summary>
    Private Sub V10070640Setting()
        lblConvInfo.Text = "2024년 4월 1일 수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 4월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(1, "2024년 4월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V10070670Setting()
        ' The headline names two topics. The first 한방 row is dated 2024년 4월 1일, a date the
        ' headline does not show.
        lblConvInfo.Text = "한방 자동차보험 첩약 기본자료, 2024년 비급여보고 기본자료 업데이트..."
        With sprConvList.ActiveSheet
            ' Positions 0 to 3 are 한방 herbal and 자동차보험 첩약 rows, marked True. Positions 4 to 6 are
            ' the yearly 비급여보고 rows, marked False.
            Call spreadInsertNew(0, "2024년 4월 1일 한약제 업데이트...", True)
            Call spreadInsertNew(1, "한방 자동차보험 첩약코드 업데이트...", True)
            Call spreadInsertNew(2, "한방 자동차보험 첩약변증코드 업데이트...", True)
            Call spreadInsertNew(3, "한방 자동차보험 약침액코드 업데이트...", True)
            Call spreadInsertNew(4, "2024년 비급여보고(기본자료) 업데이트...", False)
            Call spreadInsertNew(5, "2024년 비급여보고(매칭코드) 업데이트...", False)
            Call spreadInsertNew(6, "2024년 비급여보고(제외상병) 업데이트...", False)
        End With
    End Sub

    Private Sub V10070700Setting()
        lblConvInfo.Text = "2024년 4월 18일 수가, 건강보험 한방첩약 시범사업 기본자료 업데이트..."
        With sprConvList.ActiveSheet
            ' This version carries two effective dates. Rows 0 and 1 use 4월 17일 and rows 2 and 3
            ' use 4월 18일. The 한방첩약 rows at positions 4 to 7 are True.
            Call spreadInsertNew(0, "2024년 4월 17일 양방수가(신설) 업데이트...", False)
            ' The 4월 17일 rows cover 신설 and 변경, and the 4월 18일 rows cover 삭제 and 신설. Neither date
            ' has all three steps.
            Call spreadInsertNew(1, "2024년 4월 17일 양방수가(변경) 업데이트...", False)
            Call spreadInsertNew(2, "2024년 4월 18일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(3, "2024년 4월 18일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(4, "건강보험 한방첩약 약제코드 업데이트...", True)
            Call spreadInsertNew(5, "건강보험 한방첩약 첩약코드 업데이트...", True)
            Call spreadInsertNew(6, "건강보험 한방첩약 첩약세부약제코드 업데이트...", True)
            Call spreadInsertNew(7, "건강보험 한방첩약 한약제 업데이트...", True)
        End With
    End Sub

    ''' <summary>
    ''' Four rows at positions 0 to 3, with True only at 0. Row 0 is dated 4월 29일 while the 양방 rows
    ''' are dated 5월 1일, and only the later date appears in the headline.
    ''' </summary>
    Private Sub V10070730Setting()
        lblConvInfo.Text = "2024년 5월 1일 수가, 건강보험 한방첩약 시범사업 수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 4월 29일 한방수가(변경) 업데이트...", True)
            Call spreadInsertNew(1, "2024년 5월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(2, "2024년 5월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(3, "2024년 5월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One True row at position 0, because 첩약세부약제코드 belongs to the 한방첩약 data.
    ''' </summary>
    Private Sub V10070740Setting()
        lblConvInfo.Text = "건강보험 한방첩약 첩약세부약제코드 업데이트..."
        With sprConvList.ActiveSheet
            ' This repeats row 6 of V10070700Setting on its own.
            Call spreadInsertNew(0, "건강보험 한방첩약 첩약세부약제코드 업데이트...", True)
        End With
    End Sub

    ''' <summary>
    ''' Three False rows at positions 0 to 2. The 코로나19 wording appears only in the headline, and
    ''' the row texts mark the round as 2차 instead.
    ''' </summary>
    Private Sub V10070760Setting()
        lblConvInfo.Text = "2024년 5월 1일 수가2차(코로나19 수가) 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 5월 1일 양방수가(삭제) 2차 업데이트...", False)
            Call spreadInsertNew(1, "2024년 5월 1일 양방수가(신설) 2차 업데이트...", False)
            Call spreadInsertNew(2, "2024년 5월 1일 양방수가(변경) 2차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Four rows at positions 0 to 3. The 제품코드 row at 0 is True. The three 양방 rows carry 2차 in
    ''' their text, while the headline does not.
    ''' </summary>
    Private Sub V10070850Setting()
        lblConvInfo.Text = "2024년 6월 1일 수가, 한방첩약약재 제품코드 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 6월 1일 한방첩약약재 제품코드 업데이트...", True)
            Call spreadInsertNew(1, "2024년 6월 1일 양방수가(삭제) 2차 업데이트...", False)
            Call spreadInsertNew(2, "2024년 6월 1일 양방수가(신설) 2차 업데이트...", False)
            Call spreadInsertNew(3, "2024년 6월 1일 양방수가(변경) 2차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One True row at position 0, because 한약제제 is 한방 data.
    ''' </summary>
    Private Sub V10070940Setting()
        lblConvInfo.Text = "2024년 6월 1일 한약제제 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 6월 1일 한약제제 업데이트...", True)
        End With
    End Sub

    ''' <summary>
    ''' Three False rows at positions 0 to 2 in the usual 삭제, 신설, 변경 order.
    ''' </summary>
    Private Sub V10070980Setting()
        lblConvInfo.Text = "2024년 7월 1일 수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 7월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(1, "2024년 7월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(2, "2024년 7월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two rows: True at 0 for the 한방 product codes and False at 1 for DRG. The 한방 row leads here,
    ''' while in V10070230Setting the DRG row sits ahead of the fee rows.
    ''' </summary>
    Private Sub V10071020Setting()
        lblConvInfo.Text = "2024년 7월 1일 DRG수가, 한방첩약약재 제품코드 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 7월 1일 한방첩약약재 제품코드 업데이트...", True)
            Call spreadInsertNew(1, "2024년 7월 1일 DRG수가 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two False rows, with 신설 at position 0 and 변경 at 1.
    ''' </summary>
    Private Sub V10071030Setting()
        lblConvInfo.Text = "2024년 7월 6일 수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 7월 6일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(1, "2024년 7월 6일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V10071110Setting()
        lblConvInfo.Text = "2024년 8월 1일 수가,특정기호,특정기호별상병 업데이트..."
        With sprConvList.ActiveSheet
            ' 특정기호 is placed before 특정기호별 상병 here, and V10080030Setting keeps the same pair in the
            ' same order.
            Call spreadInsertNew(0, "특정기호 업데이트...", False)
            Call spreadInsertNew(1, "특정기호별 상병 업데이트...", False)

            ' Rows 2 and 3 use the same text as the two rows of V10071030Setting, and the blank
            ' line above sets them apart from the 특정기호 pair.
            Call spreadInsertNew(2, "2024년 7월 6일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(3, "2024년 7월 6일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two rows: True at 0 for the 한방 product codes and False at 1 for the 특정기호별 상병 step.
    ''' </summary>
    Private Sub V10080010Setting()
        lblConvInfo.Text = "2024년 8월 1일 한방첩약약재,특정기호별상병 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 8월 1일 한방첩약약재 제품코드 업데이트...", True)
            Call spreadInsertNew(1, "특정기호별 상병 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three rows at positions 0 to 2, with True only at 0. This round has no 삭제 rows in either
    ''' group.
    ''' </summary>
    Private Sub V10080020Setting()
        lblConvInfo.Text = "2024년 8월 1일 수가2차(임종실입원료) 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 8월 1일 한방수가(신설) 2차 업데이트...", True)
            Call spreadInsertNew(1, "2024년 8월 1일 양방수가(신설) 2차 업데이트...", False)
            Call spreadInsertNew(2, "2024년 8월 1일 양방수가(변경) 2차 업데이트...", False)
        End With
    End Sub

    Private Sub V10080030Setting()
        lblConvInfo.Text = "2024년 8월 1일 수가2차(임종실입원료) 재 업데이트..."
        With sprConvList.ActiveSheet
            ' Rows 0 to 2 repeat V10080020Setting unchanged. Positions 3 and 4 add the 특정기호 and
            ' 특정기호별 상병 steps.
            Call spreadInsertNew(0, "2024년 8월 1일 한방수가(신설) 2차 업데이트...", True)
            Call spreadInsertNew(1, "2024년 8월 1일 양방수가(신설) 2차 업데이트...", False)
            Call spreadInsertNew(2, "2024년 8월 1일 양방수가(변경) 2차 업데이트...", False)
            Call spreadInsertNew(3, "특정기호 업데이트...", False)
            Call spreadInsertNew(4, "특정기호별 상병 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two False rows, 삭제 and 신설, with no 변경 step.
    ''' </summary>
    Private Sub V10080130Setting()
        lblConvInfo.Text = "2024년 8월 28일 수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 8월 28일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(1, "2024년 8월 28일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three rows: True at 0 for the 제품코드 row, False at 1 and 2 for the 양방 rows.
    ''' </summary>
    Private Sub V10080140Setting()
        lblConvInfo.Text = "2024년 9월 1일 수가, 한방첩약약재 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 9월 1일 한방첩약약재 제품코드 업데이트...", True)
            Call spreadInsertNew(1, "2024년 9월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(2, "2024년 9월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Four rows at positions 0 to 3, with True at 0 and 1. Each group lists 신설 before 삭제, which
    ''' reverses the usual order. Only the 삭제 rows carry 2차 in their text.
    ''' </summary>
    Private Sub V10080180Setting()
        lblConvInfo.Text = "2024년 9월 10일 수가(비상진료 한시수가) 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 9월 10일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(1, "2024년 9월 10일 한방수가(삭제) 2차 업데이트...", True)
            Call spreadInsertNew(2, "2024년 9월 10일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(3, "2024년 9월 10일 양방수가(삭제) 2차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Four rows at positions 0 to 3, with True only at 0 for the 한방 삭제 step. The 양방 rows fill 1 to
    ''' 3 in the usual order.
    ''' </summary>
    Private Sub V10080240Setting()
        lblConvInfo.Text = "2024년 9월 30일 수가(만성질환 통합관리료 등) 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 9월 30일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew(1, "2024년 9월 30일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(2, "2024년 9월 30일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(3, "2024년 9월 30일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three rows: True at 0, then the 양방 삭제 and 신설 rows at 1 and 2, with no 변경 row.
    ''' </summary>
    Private Sub V10080250Setting()
        lblConvInfo.Text = "2024년 10월 1일 수가, 한방첩약약재 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 10월 1일 한방첩약약재 제품코드 업데이트...", True)
            Call spreadInsertNew(1, "2024년 10월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(2, "2024년 10월 1일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One False row whose text equals the headline. Only the 하반기 base data is loaded, without the
    ''' 매칭코드 and 제외상병 steps found in V10070670Setting and V10080920Setting.
    ''' </summary>
    Private Sub V10080270Setting()
        lblConvInfo.Text = "2024년 하반기 비급여보고(기본자료) 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 하반기 비급여보고(기본자료) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Five rows at positions 0 to 4. True is set at 0 and 1 for the product codes and 한방 신설, and
    ''' False at 2 to 4 for 양방.
    ''' </summary>
    Private Sub V10080320Setting()
        lblConvInfo.Text = "2024년 11월 1일 수가, 한방첩약약재 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2024년 11월 1일 한방첩약약재 제품코드 업데이트...", True)
            Call spreadInsertNew(1, "2024년 11월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(2, "2024년 11월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(3, "2024년 11월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(4, "2024년 11월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V10080470Setting()
        lblConvInfo.Text = "2025년 점수당단가, 주진단불가 상병, 2024년 12월 1일 수가, 한방첩약약재 업데이트..."
        With sprConvList.ActiveSheet
            ' The 2025 rows at positions 0 and 1 come before the 2024년 12월 1일 rows. Row order
            ' follows the calls, not the effective dates.
            Call spreadInsertNew(0, "2025년 1월 1일 점수당단가 업데이트...", False)
            Call spreadInsertNew(1, "2025년 1월 1일 주진단불가 상병 업데이트...", False)
            Call spreadInsertNew(2, "2024년 12월 1일 한방첩약약재 제품코드 업데이트...", True)
            Call spreadInsertNew(3, "2024년 12월 1일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew(4, "2024년 12월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(5, "2024년 12월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(6, "2024년 12월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Five rows at positions 0 to 4. As in V10070210Setting, the False pharmacy row comes before
    ''' the fee rows. Only the 한방 change row at 1 is True.
    ''' </summary>
    Private Sub V10080550Setting()
        lblConvInfo.Text = "2025년 1월 1일 수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2025년 1월 1일 약국수가(변경) 업데이트...", False)
            Call spreadInsertNew(1, "2025년 1월 1일 한방수가(변경 업데이트...", True)
            Call spreadInsertNew(2, "2025년 1월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(3, "2025년 1월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(4, "2025년 1월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two False rows, 공휴일 then DRG. This is the same order as positions 0 and 1 of
    ''' V10070230Setting.
    ''' </summary>
    Private Sub V10080580Setting()
        lblConvInfo.Text = "2025년 공휴일, 2025년 1월 1일 DRG수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2025년 공휴일 업데이트...", False)
            Call spreadInsertNew(1, "2025년 1월 1일 DRG수가 업데이트...", False)
        End With
    End Sub

    Private Sub V10080590Setting()
        lblConvInfo.Text = "2025년 1월 1일 자동차보험수가, 수가3차, 한방첩약약재 제품코드,  업데이트..."
        With sprConvList.ActiveSheet
            ' There are ten rows at positions 0 to 9. The 한방 rows at 1 to 5 are True and the 양방
            ' rows at 6 to 9 are False. A 자보 change row leads each group's fee rows.
            Call spreadInsertNew(0, "2025년 1월 1일 주진단불가 상병 업데이트...", False)
            Call spreadInsertNew(1, "2025년 1월 1일 한방첩약약재 제품코드 업데이트...", True)
            Call spreadInsertNew(2, "2025년 1월 1일 자보한방수가(변경) 업데이트...", True)
            Call spreadInsertNew(3, "2025년 1월 1일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew(4, "2025년 1월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(5, "2025년 1월 1일 한방수가(변경) 업데이트...", True)
            Call spreadInsertNew(6, "2025년 1월 1일 자보양방수가(변경) 업데이트...", False)
            Call spreadInsertNew(7, "2025년 1월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(8, "2025년 1월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(9, "2025년 1월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V10080670Setting()
        lblConvInfo.Text = "2025년 1월 25일 비상진료수가, 병원 점수당단가 적용 수가 업데이트..."
        With sprConvList.ActiveSheet
            ' Blank lines divide three blocks. The 1월 25일 rows sit at positions 0 to 2, the 2025년
            ' 1월 1일 한방 rows at 3 to 5 and the 2025년 1월 1일 양방 rows at 6 to 11. Twelve rows give a
            ' last position of 11.
            Call spreadInsertNew(0, "2025년 1월 25일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(1, "2025년 1월 25일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(2, "2025년 1월 25일 양방수가(변경) 업데이트...", False)

            Call spreadInsertNew(3, "2025년 1월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(4, "2025년 1월 1일 한방수가(변경) 첫번째 업데이트...", True)
            Call spreadInsertNew(5, "2025년 1월 1일 한방수가(변경) 두번째 업데이트...", True)

            ' The numbering word in each text matches its place in its step. 신설 is split into two
            ' rows at 6 and 7, and 변경 into four rows at 8 to 11.
            Call spreadInsertNew(6, "2025년 1월 1일 양방수가(신설) 첫번째 업데이트...", False)
            Call spreadInsertNew(7, "2025년 1월 1일 양방수가(신설) 두번째 업데이트...", False)

            Call spreadInsertNew(8, "2025년 1월 1일 양방수가(변경) 첫번째 업데이트...", False)
            Call spreadInsertNew(9, "2025년 1월 1일 양방수가(변경) 두번째 업데이트...", False)
            Call spreadInsertNew(10, "2025년 1월 1일 양방수가(변경) 세번째 업데이트...", False)
            Call spreadInsertNew(11, "2025년 1월 1일 양방수가(변경) 네번째 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two rows: True at 0 and False at 1. The 변경 row at position 2 of V10080670Setting is not
    ''' among them.
    ''' </summary>
    Private Sub V10080680Setting()
        lblConvInfo.Text = "2025년 1월 25일 비상진료수가 재 업데이트..."
        With sprConvList.ActiveSheet
            ' This repeats rows 0 and 1 of V10080670Setting with the same flags.
            Call spreadInsertNew(0, "2025년 1월 25일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(1, "2025년 1월 25일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Seven rows at positions 0 to 6, with True only at 0. Every row after it is 양방 and False.
    ''' </summary>
    Private Sub V10080690Setting()
        lblConvInfo.Text = "2025년 2월 1일 수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2025년 2월 1일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew(1, "2025년 2월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(2, "2025년 2월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(3, "2025년 2월 1일 양방수가(변경) 업데이트...", False)

            ' Rows 4 to 6 carry 2025년 1월 1일 change steps under the 2월 1일 headline. The step is
            ' split into three numbered rows listed first to third.
            Call spreadInsertNew(4, "2025년 1월 1일 양방수가(변경) 단가 첫번째 업데이트...", False)
            Call spreadInsertNew(5, "2025년 1월 1일 양방수가(변경) 단가 두번째 업데이트...", False)
            Call spreadInsertNew(6, "2025년 1월 1일 양방수가(변경) 단가 세번째 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three rows, with True at 0 and 1 and False at 2. Both 자보 rows carry 재 in their text to mark
    ''' the re-run.
    ''' </summary>
    Private Sub V10080700Setting()
        lblConvInfo.Text = "2025년 2월 1일 한방첩약약재 제품코드, 2025년 1월 1일 자보수가 재 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2025년 2월 1일 한방첩약약재 제품코드 업데이트...", True)
            ' These re-run the 자보 change steps of V10080590Setting, positions 2 and 6. The 한방 row
            ' keeps True and the 양방 row keeps False.
            Call spreadInsertNew(1, "2025년 1월 1일 자보한방수가(변경) 재 업데이트...", True)
            Call spreadInsertNew(2, "2025년 1월 1일 자보양방수가(변경) 재 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One True row at position 0. It is the 한방 single-row counterpart of the three 단가 change rows
    ''' at positions 4 to 6 of V10080690Setting.
    ''' </summary>
    Private Sub V10080720Setting()
        lblConvInfo.Text = "2025년 1월 1일 한방수가 단가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew(0, "2025년 1월 1일 한방수가(변경) 단가 업데이트...", True)
        End With
    End Sub

    Private Sub V10080730Setting()
        ' Three rows, with True only for the first call. Neither group has a 신설 step in this
        ' round.
        lblConvInfo.Text = "2025년 2월 6일 수가 업데이트..."
        With sprConvList.ActiveSheet
            ' This method and all later ones use the two-argument spreadInsertNew, which passes no
            ' position. The order of the calls is the only ordering left in the code, so moving a
            ' call is the way to move a row.
            Call spreadInsertNew("2025년 2월 6일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew("2025년 2월 6일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew("2025년 2월 6일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three calls, with True only for the first, the 한방 product-code step. The 양방 rows give 삭제 and
    ''' 변경 but no 신설.
    ''' </summary>
    Private Sub V10080850Setting()
        lblConvInfo.Text = "2025년 3월 1일 수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew("2025년 3월 1일 한방첩약약재 제품코드 업데이트...", True)
            Call spreadInsertNew("2025년 3월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew("2025년 3월 5일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V10080920Setting()
        lblConvInfo.Text = "2025년 비급여보고 기본자료 업데이트..."
        With sprConvList.ActiveSheet
            ' These are the same three 비급여보고 steps as positions 4 to 6 of V10070670Setting, this
            ' time for 2025. All are False.
            Call spreadInsertNew("2025년 비급여보고(기본자료) 업데이트...", False)
            Call spreadInsertNew("2025년 비급여보고(매칭코드) 업데이트...", False)
            Call spreadInsertNew("2025년 비급여보고(제외상병) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Five calls. The first two, the product codes and the 한방 change, are True, and the three 양방
    ''' rows follow in 삭제, 신설, 변경 order.
    ''' </summary>
    Private Sub V10080930Setting()
        lblConvInfo.Text = "2025년 4월 1일 수가, 한방첩약약재 제품코드 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew("2025년 4월 1일 한방첩약약재 제품코드 업데이트... 업데이트...", True)
            Call spreadInsertNew("2025년 4월 1일 한방수가(변경) 업데이트...", True)
            Call spreadInsertNew("2025년 4월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew("2025년 4월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew("2025년 4월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three False calls for the 2차 양방 round, in the usual 삭제, 신설, 변경 order.
    ''' </summary>
    Private Sub V10080940Setting()
        lblConvInfo.Text = "2025년 4월 1일 수가 2차 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew("2025년 4월 1일 양방수가(삭제) 2차 업데이트...", False)
            Call spreadInsertNew("2025년 4월 1일 양방수가(신설) 2차 업데이트...", False)
            Call spreadInsertNew("2025년 4월 1일 양방수가(변경) 2차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One False call. The headline names the program, while the row text names only the 양방 신설
    ''' step.
    ''' </summary>
    Private Sub V10080980Setting()
        lblConvInfo.Text = "2025년 4월 8일 상급종합병원 구조전환 지원사업 수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew("2025년 4월 8일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One False call, with text identical to the headline.
    ''' </summary>
    Private Sub V10081020Setting()
        lblConvInfo.Text = "2025년 4월 15일 요양병원 호스피스 시범사업수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew("2025년 4월 15일 요양병원 호스피스 시범사업수가 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three calls. True is set only for the 한방 product-code step, followed by 양방 신설 and 변경.
    ''' </summary>
    Private Sub V10081100Setting()
        lblConvInfo.Text = "2025년 5월 1일 수가, 한방첩약약재 제품코드 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew("2025년 5월 1일 한방첩약약재 제품코드 업데이트...", True)
            Call spreadInsertNew("2025년 5월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew("2025년 5월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One False call, with text identical to the headline.
    ''' </summary>
    Private Sub V10081150Setting()
        lblConvInfo.Text = "2025년 4월 1일 소아가산수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew("2025년 4월 1일 소아가산수가 업데이트...", False)
        End With
    End Sub
End Class
