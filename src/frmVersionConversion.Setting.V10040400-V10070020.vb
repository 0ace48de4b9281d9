Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' This is the longest list here, with eleven steps at indices 0 to 10. The first row is dated
    ''' December 15, while the heading and the other ten rows say January 1. Each caption states its
    ''' own effective date.
    ''' </summary>
    Private Sub V10040400Setting()
        ' The heading goes to lblConvInfo before any row call, and no call reads it, so editing
        ' the heading changes only the label. It names one date for the batch, while row 0 carries
        ' its own earlier date.
        lblConvInfo.Text = "2022년 1월 1일 수가 업데이트..."

        ' Each call passes a zero-based position, a caption and a flag. Here the flags run False,
        ' False, True, True, then False from position 4 to 10, and each True row names 한방 in its
        ' caption.
        With sprConvList
            ' The rows are added only through spreadInsertNew.

            ' The third argument is True on every 한방 (traditional-medicine) row and False on the
            ' 양방, 약국, DRG, holiday and diagnosis rows. A new traditional-medicine step needs True
            ' here.
            Call spreadInsertNew(0, "2021년 12월 15일 양방(신설) 업데이트...", False)
            Call spreadInsertNew(1, "2022년 1월 1일 약국수가(변경) 업데이트...", False)
            ' Positions 2 and 3 are the only True rows in this list. They sit between the 약국 row
            ' at 1 and the 양방 deletion row at 4.
            Call spreadInsertNew(2, "2022년 1월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(3, "2022년 1월 1일 한방수가(변경) 업데이트...", True)
            ' Within each branch the rows run deletion (삭제), then new (신설), then change (변경).
            ' Every method here keeps that order.
            Call spreadInsertNew(4, "2022년 1월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(5, "2022년 1월 1일 양방수가(신설) 업데이트...", False)
            ' The change step is split into five rows, 첫번째 through 다섯번째. The ordinal lives only in
            ' the caption and the index is passed separately, so adding or removing a pass means
            ' editing both and renumbering the rows after it.
            Call spreadInsertNew(6, "2022년 1월 1일 양방수가(변경) 첫번째 업데이트...", False)
            Call spreadInsertNew(7, "2022년 1월 1일 양방수가(변경) 두번째 업데이트...", False)
            Call spreadInsertNew(8, "2022년 1월 1일 양방수가(변경) 세번째 업데이트...", False)
            Call spreadInsertNew(9, "2022년 1월 1일 양방수가(변경) 네번째 업데이트...", False)
            Call spreadInsertNew(10, "2022년 1월 1일 양방수가(변경) 다섯번째 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Six calls at positions 0 to 5, all passing False: a holiday row, a DRG row, the three 양방 fee
    ''' rows tagged 2차, and one diagnosis-rules row at the end.
    ''' </summary>
    Private Sub V10040430Setting()

        ' The heading lists the fee round first and the holiday and DRG topics after it. The row
        ' positions reverse that order and put the holiday and DRG rows at 0 and 1.
        lblConvInfo.Text = "2022년 1월 1일 수가2차, 공휴일,DRG수가 업데이트..."

        With sprConvList

            ' The holiday and DRG rows come before the fee rows and are flagged False, like the 양방
            ' rows.
            Call spreadInsertNew(0, "2022년 공휴일 업데이트...", False)
            Call spreadInsertNew(1, "2022년 1월 1일 DRG수가 업데이트...", False)
            ' These captions add 2차 to tell this second round apart from the matching January 1
            ' rows in V10040400Setting, which have no suffix.
            Call spreadInsertNew(2, "2022년 1월 1일 양방수가(삭제) 2차 업데이트...", False)
            Call spreadInsertNew(3, "2022년 1월 1일 양방수가(신설) 2차 업데이트...", False)
            Call spreadInsertNew(4, "2022년 1월 1일 양방수가(변경) 2차 업데이트...", False)
            ' One caption covers three diagnosis-rule tables: 중복상병, 주진단불가상병 and 병용불가상병. It takes
            ' position 5, after the 양방 deletion, new and change rows at 2 to 4.
            Call spreadInsertNew(5, "2022년 1월 1일 중복상병,주진단불가상병,병용불가상병 업데이트...", False)

        End With

    End Sub

    ''' <summary>
    ''' Eight calls at positions 0 to 7. True is passed at 1, 3 and 4, which are the rows whose
    ''' captions contain 한방, and False at 0, 2 and 5 to 7.
    ''' </summary>
    Private Sub V10040440Setting()

        lblConvInfo.Text = "2022년 1월 1일 수가3차, 자동차보험수가, DRG별도산정항목 업데이트..."

        With sprConvList

            ' This DRG row is 별도산정항목. It differs from the 별도보상항목 row in V10040910Setting, so the
            ' two captions must not be swapped.
            Call spreadInsertNew(0, "2022년 1월 1일 DRG별도산정항목 업데이트...", False)
            ' The auto-insurance (자보) 한방 row is flagged True and the 양방 one False. The flag
            ' follows the branch, not the insurance type.
            Call spreadInsertNew(1, "2022년 1월 1일 자보한방수가(변경) 업데이트...", True)
            Call spreadInsertNew(2, "2022년 1월 1일 자보양방수가(변경) 업데이트...", False)
            ' Rows 3 to 7 carry the 3차 suffix that matches the heading's 수가3차. The two 자보 rows at
            ' 1 and 2 have no round suffix.
            Call spreadInsertNew(3, "2022년 1월 1일 한방수가(신설) 3차 업데이트...", True)
            Call spreadInsertNew(4, "2022년 1월 1일 한방수가(변경) 3차 업데이트...", True)
            Call spreadInsertNew(5, "2022년 1월 1일 양방수가(삭제) 3차 업데이트...", False)
            Call spreadInsertNew(6, "2022년 1월 1일 양방수가(신설) 3차 업데이트...", False)
            Call spreadInsertNew(7, "2022년 1월 1일 양방수가(변경) 3차 업데이트...", False)
        End With

    End Sub

    ''' <summary>
    ''' Three False 양방 rows tagged 4차, with deletion, new and change at 0, 1 and 2. The heading
    ''' names 공상수가, and the captions themselves are plain 양방수가 rows.
    ''' </summary>
    Private Sub V10040450Setting()

        lblConvInfo.Text = "2022년 1월 1일 수가4차 공상수가 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 1월 1일 양방수가(삭제) 4차 업데이트...", False)
            Call spreadInsertNew(1, "2022년 1월 1일 양방수가(신설) 4차 업데이트...", False)
            Call spreadInsertNew(2, "2022년 1월 1일 양방수가(변경) 4차 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A one-call list, so the only index used is 0.
    ''' </summary>
    Private Sub V10040460Setting()

        lblConvInfo.Text = "2022년 1월 1일 DRG수가 재 업데이트..."

        With sprConvList

            ' The caption is the same as row 1 of V10040430Setting. Only the heading, with 재,
            ' marks this list as a repeat of that DRG step.
            Call spreadInsertNew(0, "2022년 1월 1일 DRG수가 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' One False 양방 new-fee row. Single-row methods still pass index 0 explicitly.
    ''' </summary>
    Private Sub V10040540Setting()

        lblConvInfo.Text = "2022년 1월 26일 수가 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 1월 26일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Two 양방 rows, new at 0 and change at 1. With no deletion step, the sequence starts at 신설 and
    ''' the indices stay contiguous.
    ''' </summary>
    Private Sub V10040560Setting()

        lblConvInfo.Text = "2022년 2월 1일 수가 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 2월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(1, "2022년 2월 1일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' The same two-row shape as V10040560Setting: new at 0, change at 1, both False. The bracketed
    ''' topic in the heading does not appear in either caption.
    ''' </summary>
    Private Sub V10040570Setting()

        lblConvInfo.Text = "2022년 2월 3일 수가(코로나19 재택치료) 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 2월 3일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(1, "2022년 2월 3일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A single 양방 change row at 0. No deletion or new step accompanies it.
    ''' </summary>
    Private Sub V10040590Setting()

        lblConvInfo.Text = "2022년 2월 15일 수가(두경부초음파 건강보험적용) 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 2월 15일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' The caption date here falls before the one in V10040590Setting, which precedes this method
    ''' in name order. Name order does not follow caption dates, so a date cannot be used to place a
    ''' method.
    ''' </summary>
    Private Sub V10040610Setting()

        lblConvInfo.Text = "2022년 2월 10일 수가(코로나19 재택치료수가) 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 2월 10일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(1, "2022년 2월 10일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' The full three-step 양방 run: deletion at 0, new at 1, change at 2, all False.
    ''' </summary>
    Private Sub V10040660Setting()

        lblConvInfo.Text = "2022년 3월 1일 수가(MRI척추수가개편) 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 3월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(1, "2022년 3월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(2, "2022년 3월 1일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A 2차 round for the same date as V10040660Setting. The 한방 new row at 0 is the only True row,
    ''' and the 양방 side has new and change steps but no deletion.
    ''' </summary>
    Private Sub V10040670Setting()

        lblConvInfo.Text = "2022년 3월 1일 수가 2차 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 3월 1일 한방수가(신설) 2차 업데이트...", True)
            Call spreadInsertNew(1, "2022년 3월 1일 양방수가(신설) 2차 업데이트...", False)
            Call spreadInsertNew(2, "2022년 3월 1일 양방수가(변경) 2차 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A 3차 round. The 한방 row at 0 is a change (변경) rather than a new row, and it is again the only
    ''' True flag in the list.
    ''' </summary>
    Private Sub V10040700Setting()

        lblConvInfo.Text = "2022년 3월 1일 수가 3차 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 3월 1일 한방수가(변경) 3차 업데이트...", True)
            Call spreadInsertNew(1, "2022년 3월 1일 양방수가(신설) 3차 업데이트...", False)
            Call spreadInsertNew(2, "2022년 3월 1일 양방수가(변경) 3차 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A single 양방 new row at 0, flagged False.
    ''' </summary>
    Private Sub V10040750Setting()

        lblConvInfo.Text = "2022년 3월 14일 수가(코로나19통합격리관리료) 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 3월 14일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Three rows: a True 한약제제 row at 0, then 양방 deletion at 1 and 양방 new at 2. There is no change
    ''' row.
    ''' </summary>
    Private Sub V10040810Setting()

        lblConvInfo.Text = "2022년 4월 1일 수가, 한약제제 업데이트..."

        With sprConvList

            ' This row is dated March 1 under an April 1 heading. A row's date comes from its own
            ' caption, not from the heading.
            Call spreadInsertNew(0, "2022년 3월 1일 한약제제 업데이트...", True)
            Call spreadInsertNew(1, "2022년 4월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(2, "2022년 4월 1일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' 한방 new at 0 is flagged True. 양방 deletion at 1 and 양방 new at 2 are flagged False. The 한방 side
    ''' has only a new step here.
    ''' </summary>
    Private Sub V10040820Setting()

        lblConvInfo.Text = "2022년 4월 4일 수가(코로나19확진자 대면진료관리료) 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 4월 4일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(1, "2022년 4월 4일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(2, "2022년 4월 4일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A single 양방 new row at 0.
    ''' </summary>
    Private Sub V10040870Setting()

        lblConvInfo.Text = "2022년 4월 5일 수가(노인요양시설 전담반 방문료) 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 4월 5일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Four rows. 한방 deletion and new at 0 and 1 pass True, and the same two 양방 steps at 2 and 3
    ''' pass False. Neither branch has a change row.
    ''' </summary>
    Private Sub V10040890Setting()

        lblConvInfo.Text = "2022년 4월 15일 수가(의.한협진 4단계 시범사업) 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 4월 15일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew(1, "2022년 4월 15일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(2, "2022년 4월 15일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(3, "2022년 4월 15일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' The three-step 양방 run at 0 to 2, all False.
    ''' </summary>
    Private Sub V10040900Setting()

        lblConvInfo.Text = "2022년 4월 20일 수가(코로나19 검사코드 변경) 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 4월 20일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(1, "2022년 4월 20일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(2, "2022년 4월 20일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' The heading and the single caption are the same text. The False flag matches the DRG rows
    ''' elsewhere in this class.
    ''' </summary>
    Private Sub V10040910Setting()

        lblConvInfo.Text = "2022년 4월 20일 DRG별도보상항목 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 4월 20일 DRG별도보상항목 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Four rows at positions 0 to 3, all passing False.
    ''' </summary>
    Private Sub V10040980Setting()

        lblConvInfo.Text = "2022년 5월 1일 수가 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 5월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(1, "2022년 5월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(2, "2022년 5월 1일 양방수가(변경) 업데이트...", False)
            ' The diagnosis row, dated April 25, comes last, after the three May 1 fee rows.
            Call spreadInsertNew(3, "2022년 4월 25일 상병(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A single 양방 deletion row at 0, with no paired new or change row.
    ''' </summary>
    Private Sub V10041070Setting()

        lblConvInfo.Text = "2022년 5월 23일 수가 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 5월 23일 양방수가(삭제) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' 양방 deletion at 0 and new at 1. There is no change step.
    ''' </summary>
    Private Sub V10041120Setting()

        lblConvInfo.Text = "2022년 6월 1일 수가 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 6월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(1, "2022년 6월 1일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' One True 한방 deletion row at 0, then the full 양방 deletion, new and change run at 1 to 3.
    ''' </summary>
    Private Sub V10041130Setting()

        lblConvInfo.Text = "2022년 6월 6일 수가 업데이트..."

        With sprConvList

            Call spreadInsertNew(0, "2022년 6월 6일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew(1, "2022년 6월 6일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(2, "2022년 6월 6일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(3, "2022년 6월 6일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Five rows at 0 to 4. Two True 한방 rows, new and change, come first, followed by the
    ''' three-step False 양방 run.
    ''' </summary>
    Private Sub V10041210Setting()

        lblConvInfo.Text = "2022년 7월 1일 수가(식대수가변경) 업데이트..."

        With sprConvList
            ' Here the 한방 rows come before the 양방 rows, as in most versions that list both
            ' branches for the same date.
            Call spreadInsertNew(0, "2022년 7월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(1, "2022년 7월 1일 한방수가(변경) 업데이트...", True)
            Call spreadInsertNew(2, "2022년 7월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(3, "2022년 7월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(4, "2022년 7월 1일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A single 한약제제 row flagged True. The heading and the caption are identical.
    ''' </summary>
    Private Sub V10050050Setting()

        lblConvInfo.Text = "2022년 7월 5일 한약제제 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2022년 7월 5일 한약제제 업데이트...", True)

        End With
    End Sub

    ''' <summary>
    ''' The heading repeats the single caption word for word. Its date is later than the one in
    ''' V10050100Setting, which comes after this method in name order.
    ''' </summary>
    Private Sub V10050090Setting()

        lblConvInfo.Text = "2022년 7월 23일 양방수가(삭제) 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2022년 7월 23일 양방수가(삭제) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A single 양방 new row at 0, flagged False.
    ''' </summary>
    Private Sub V10050100Setting()

        lblConvInfo.Text = "2022년 7월 22일 수가(통합격리관리료) 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2022년 7월 22일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A single 양방 new row at 0, flagged False.
    ''' </summary>
    Private Sub V10050120Setting()

        lblConvInfo.Text = "2022년 7월 27일 수가(원스톱 진료기관 통합진료료) 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2022년 7월 27일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' The three-step 양방 run at 0 to 2, all False.
    ''' </summary>
    Private Sub V10050140Setting()

        lblConvInfo.Text = "2022년 8월 1일 수가 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2022년 8월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(1, "2022년 8월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(2, "2022년 8월 1일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' One new row tagged 2차. This continues the round count from V10050140Setting, whose captions
    ''' for the same date carry no suffix.
    ''' </summary>
    Private Sub V10050150Setting()

        lblConvInfo.Text = "2022년 8월 1일 수가(코로나19 정신시설 기동 전담반) 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2022년 8월 1일 양방수가(신설) 2차 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' One new row tagged 3차, following the 2차 row of V10050150Setting.
    ''' </summary>
    Private Sub V10050170Setting()

        lblConvInfo.Text = "2022년 8월 1일 수가(폐쇄병동 감염예방.관리 정책간산료) 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2022년 8월 1일 양방수가(신설) 3차 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Neither the heading nor the captions carry a date, unlike the fee lists around this method.
    ''' </summary>
    Private Sub V10050240Setting()

        lblConvInfo.Text = "한방첩약 시범사업 테이블 업데이트..."

        With sprConvList
            ' There are four pilot-program table rows, one for each table number 1 to 4, all
            ' flagged True.
            Call spreadInsertNew(0, "한방첩약 시범사업 테이블1 업데이트...", True)
            Call spreadInsertNew(1, "한방첩약 시범사업 테이블2 업데이트...", True)
            Call spreadInsertNew(2, "한방첩약 시범사업 테이블3 업데이트...", True)
            Call spreadInsertNew(3, "한방첩약 시범사업 테이블4 업데이트...", True)

        End With
    End Sub

    ''' <summary>
    ''' A single 양방 new row at 0.
    ''' </summary>
    Private Sub V10050260Setting()

        lblConvInfo.Text = "2022년 8월 29일 수가(장애인거주시설 의료 기동전담반 방문료) 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2022년 8월 29일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Each position is the table number minus one, as in V10050240Setting: 테이블1 goes to 0 and 테이블4
    ''' goes to 3.
    ''' </summary>
    Private Sub V10050280Setting()

        lblConvInfo.Text = "한방첩약 시범사업 테이블 재 업데이트..."

        With sprConvList
            ' These are the same four tables as in V10050240Setting. The captions add 재 and the
            ' flag stays True.
            Call spreadInsertNew(0, "한방첩약 시범사업 테이블1 재 업데이트...", True)
            Call spreadInsertNew(1, "한방첩약 시범사업 테이블2 재 업데이트...", True)
            Call spreadInsertNew(2, "한방첩약 시범사업 테이블3 재 업데이트...", True)
            Call spreadInsertNew(3, "한방첩약 시범사업 테이블4 재 업데이트...", True)

        End With
    End Sub

    ''' <summary>
    ''' The three-step 양방 run at 0 to 2, all False.
    ''' </summary>
    Private Sub V10050290Setting()

        lblConvInfo.Text = "2022년 9월 1일 수가 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2022년 9월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(1, "2022년 9월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(2, "2022년 9월 1일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Seven calls. True is passed at 0 and at 3 to 6, and False at 1 and 2.
    ''' </summary>
    Private Sub V10050380Setting()

        lblConvInfo.Text = "2022년 10월 1일 수가, 한방첩약 시범사업 테이블 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2022년 10월 1일 항방수가(변경) 업데이트...", True)
            Call spreadInsertNew(1, "2022년 10월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(2, "2022년 10월 1일 양방수가(변경) 업데이트...", False)
            ' The table rows continue the numbering at 3, after the three fee rows. This keeps the
            ' indices 0 to 6 in one list.
            Call spreadInsertNew(3, "한방첩약 시범사업 테이블1 재 업데이트...", True)
            Call spreadInsertNew(4, "한방첩약 시범사업 테이블2 재 업데이트...", True)
            Call spreadInsertNew(5, "한방첩약 시범사업 테이블3 재 업데이트...", True)
            Call spreadInsertNew(6, "한방첩약 시범사업 테이블4 재 업데이트...", True)

        End With
    End Sub

    ''' <summary>
    ''' One False 양방 new-fee row at position 0.
    ''' </summary>
    Private Sub V10050470Setting()

        lblConvInfo.Text = "2022년 11월 1일 수가, 한방첩약 시범사업 테이블 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2022년 11월 1일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' 양방 deletion at 0 and change at 1, with no new row between them. The indices stay contiguous.
    ''' </summary>
    Private Sub V10050600Setting()

        lblConvInfo.Text = "2022년 12월 1일 수가 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2022년 12월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(1, "2022년 12월 1일 양방수가(변경) 업데이트...", False)

        End With
    End Sub


    ''' <summary>
    ''' One 양방 new row tagged 2차 at position 0.
    ''' </summary>
    Private Sub V10050610Setting()

        lblConvInfo.Text = "2022년 12월 1일 수가 2차 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2022년 12월 1일 양방수가(신설) 2차 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' The heading and the single caption are identical and name only a year. The row is flagged
    ''' False.
    ''' </summary>
    Private Sub V10050680Setting()

        lblConvInfo.Text = "2023년 점수당단가 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 점수당단가 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Ten calls at 0 to 9. The only True flag is at 4, for the 한방 change row. The five-pass 양방
    ''' change split sits at 5 to 9 here, where V10040400Setting has it at 6 to 10.
    ''' </summary>
    Private Sub V10050730Setting()

        lblConvInfo.Text = "2023년 1월 1일 수가 업데이트..."

        With sprConvList
            ' The first three rows are dated December 22, 2022 under a 2023 heading. The rows from
            ' index 3 onward carry January 1, 2023.
            Call spreadInsertNew(0, "2022년 12월 22일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(1, "2022년 12월 22일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(2, "2022년 12월 22일 양방수가(변경) 업데이트...", False)
            ' The 2023 dates in these captions are written 01월 01일, with zero padding. The heading
            ' and the 2022 captions use the 1월 1일 form.
            Call spreadInsertNew(3, "2023년 01월 01일 약국수가(변경) 업데이트...", False)
            Call spreadInsertNew(4, "2023년 01월 01일 한방수가(변경) 업데이트...", True)
            Call spreadInsertNew(5, "2023년 01월 01일 양방수가(변경) 첫번째 업데이트...", False)
            Call spreadInsertNew(6, "2023년 01월 01일 양방수가(변경) 두번째 업데이트...", False)
            Call spreadInsertNew(7, "2023년 01월 01일 양방수가(변경) 세번째 업데이트...", False)
            Call spreadInsertNew(8, "2023년 01월 01일 양방수가(변경) 네번째 업데이트...", False)
            Call spreadInsertNew(9, "2023년 01월 01일 양방수가(변경) 다섯번째 업데이트...", False)

        End With
    End Sub


    ''' <summary>
    ''' Seven rows: 공휴일 at 0, 한방 deletion, new and change at 1 to 3 flagged True, and the 양방 run at
    ''' 4 to 6 flagged False. Each fee row is tagged 2차.
    ''' </summary>
    Private Sub V10050760Setting()

        lblConvInfo.Text = "2023년 1월 1일 수가 2차 업데이트..."

        With sprConvList
            ' The 2023 holiday row leads this list at index 0, as the 2022 holiday row does in
            ' V10040430Setting.
            Call spreadInsertNew(0, "2023년 공휴일 업데이트...", False)
            Call spreadInsertNew(1, "2023년 01월 01일 한방수가(삭제) 2차 업데이트...", True)
            Call spreadInsertNew(2, "2023년 01월 01일 한방수가(신설) 2차 업데이트...", True)
            Call spreadInsertNew(3, "2023년 01월 01일 한방수가(변경) 2차 업데이트...", True)
            Call spreadInsertNew(4, "2023년 01월 01일 양방수가(삭제) 2차 업데이트...", False)
            Call spreadInsertNew(5, "2023년 01월 01일 양방수가(신설) 2차 업데이트...", False)
            Call spreadInsertNew(6, "2023년 01월 01일 양방수가(변경) 2차 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Three rows: DRG at 0, then two auto-insurance change rows. The captions put 한방 before 자보,
    ''' where V10040440Setting writes 자보한방. The flag still follows 한방, with True at 1 and False at
    ''' 2.
    ''' </summary>
    Private Sub V10050770Setting()

        lblConvInfo.Text = "2023년 1월 1일 DRG수가, 자동차보험 수가 업데이트..."

        With sprConvList
            ' This DRG caption gives only a year, while the two rows after it carry a month and
            ' day.
            Call spreadInsertNew(0, "2023년 DRG수가 업데이트...", False)
            Call spreadInsertNew(1, "2023년 01월 01일 한방자보수가(변경) 업데이트...", True)
            Call spreadInsertNew(2, "2023년 01월 01일 양방자보수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A 3차 round with 양방 new at 0 and change at 1, both False.
    ''' </summary>
    Private Sub V10050780Setting()

        lblConvInfo.Text = "2023년 1월 1일 수가 3차(시범사업수가) 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 01월 01일 양방수가(신설) 3차 업데이트...", False)
            Call spreadInsertNew(1, "2023년 01월 01일 양방수가(변경) 3차 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A single diagnosis row at 0, flagged False.
    ''' </summary>
    Private Sub V10050790Setting()

        lblConvInfo.Text = "2023년 1월 1일 특정기호별 상병 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 01월 01일 특정기호별 상병 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A 4차 round: a True 한방 change row at 0, 양방 new and change at 1 and 2, and a diagnosis row at
    ''' 3.
    ''' </summary>
    Private Sub V10050800Setting()

        lblConvInfo.Text = "2023년 1월 1일 의료급여식대,공상수가,중복상병 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 01월 01일 한방수가(변경) 4차 업데이트...", True)
            Call spreadInsertNew(1, "2023년 01월 01일 양방수가(신설) 4차 업데이트...", False)
            Call spreadInsertNew(2, "2023년 01월 01일 양방수가(변경) 4차 업데이트...", False)
            ' This repeats the caption of the single row in V10050790Setting, now at index 3 after
            ' three fee rows.
            Call spreadInsertNew(3, "2023년 01월 01일 특정기호별 상병 업데이트...", False)

        End With
    End Sub


    ''' <summary>
    ''' A 5차 round with deletion at 0 and new at 1, both False. There is no change row.
    ''' </summary>
    Private Sub V10050820Setting()

        lblConvInfo.Text = "2023년 1월 1일 공상수가 수정 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 01월 01일 양방수가(삭제) 5차 업데이트...", False)
            Call spreadInsertNew(1, "2023년 01월 01일 양방수가(신설) 5차 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A True 한약제제 row at 0, then a False 양방 new row at 1.
    ''' </summary>
    Private Sub V10050900Setting()

        lblConvInfo.Text = "2023년 2월 1일 공상수가 수정 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 2월 1일 한약제제 업데이트...", True)
            Call spreadInsertNew(1, "2023년 2월 1일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A dateless single row. The heading and the caption match, and the flag is False.
    ''' </summary>
    Private Sub V10050920Setting()

        lblConvInfo.Text = "소아가산수가 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "소아가산수가 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' 양방 deletion at 0 and new at 1.
    ''' </summary>
    Private Sub V10051000Setting()

        lblConvInfo.Text = "2023년 3월 1일 수가 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 3월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(1, "2023년 3월 1일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' The same two-row shape as V10051000Setting: deletion at 0, new at 1, both False.
    ''' </summary>
    Private Sub V10051030Setting()

        lblConvInfo.Text = "2023년 3월 6일 중증소아 재택의료 시범사업수가 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 3월 6일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(1, "2023년 3월 6일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A dateless single row. The heading and the caption match.
    ''' </summary>
    Private Sub V10051110Setting()

        lblConvInfo.Text = "EDI사유코드 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "EDI사유코드 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Five rows. 한약제제 at 0 and 한방 change at 1 pass True, and the 양방 deletion, new and change run
    ''' at 2 to 4 passes False.
    ''' </summary>
    Private Sub V10051190Setting()

        lblConvInfo.Text = "2023년 4월 1일 수가,한약제제 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 4월 1일 한약제제 업데이트...", True)
            Call spreadInsertNew(1, "2023년 4월 1일 한방수가(변경) 업데이트...", True)
            Call spreadInsertNew(2, "2023년 4월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(3, "2023년 4월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(4, "2023년 4월 1일 양방수가(변경) 업데이트...", False)

        End With
    End Sub


    ''' <summary>
    ''' A single 양방 new row at 0.
    ''' </summary>
    Private Sub V10051350Setting()

        lblConvInfo.Text = "2023년 5월 1일 수가 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 5월 1일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Two True 한방 rows, deletion and new, at 0 and 1. Three False 양방 rows follow at 2 to 4.
    ''' </summary>
    Private Sub V10051470Setting()

        lblConvInfo.Text = "2023년 6월 1일 수가 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 6월 1일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew(1, "2023년 6월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(2, "2023년 6월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(3, "2023년 6월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(4, "2023년 6월 1일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' The same five-row layout as V10041210Setting: 한방 new and change at 0 and 1, then the full 양방
    ''' run at 2 to 4.
    ''' </summary>
    Private Sub V10051510Setting()

        lblConvInfo.Text = "2023년 7월 1일 수가 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 7월 1일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew(1, "2023년 7월 1일 한방수가(변경) 업데이트...", True)
            Call spreadInsertNew(2, "2023년 7월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(3, "2023년 7월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(4, "2023년 7월 1일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A dateless single row whose caption matches the heading. The flag is False.
    ''' </summary>
    Private Sub V10051540Setting()

        lblConvInfo.Text = "의료급여 보장기관기호(강원특별자치도) 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "의료급여 보장기관기호(강원특별자치도) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A 2차 round with 양방 new at 0 and change at 1.
    ''' </summary>
    Private Sub V10051580Setting()

        lblConvInfo.Text = "2023년 7월 1일 수가 2차 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 7월 1일 양방수가(신설) 2차 업데이트...", False)
            Call spreadInsertNew(1, "2023년 7월 1일 양방수가(변경) 2차 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A True 한약제제 row at 0 and a False 양방 new row at 1.
    ''' </summary>
    Private Sub V10051690Setting()

        lblConvInfo.Text = "2023년 8월 1일 수가,한약제제 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 8월 1일 한약제제 업데이트...", True)
            Call spreadInsertNew(1, "2023년 8월 1일 양방수가(신설) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Four rows. The 한방 deletion row at 0 is the only True one, and positions 1 to 3 hold the 양방
    ''' run.
    ''' </summary>
    Private Sub V10051790Setting()

        lblConvInfo.Text = "2023년 9월 1일 수가(코로나19 수가 포함)  업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 9월 1일 한방수가(삭제 업데이트...", True)
            Call spreadInsertNew(1, "2023년 9월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(2, "2023년 9월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(3, "2023년 9월 1일 양방수가(변경) 업데이트...", False)

        End With
    End Sub
    ''' <summary>
    ''' Both rows are diagnosis data and pass False. The heading date falls before the one in
    ''' V10051790Setting, which precedes this method in name order.
    ''' </summary>
    Private Sub V10051830Setting()

        lblConvInfo.Text = "2023년 8월 31일 상병,중복상병 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 8월 31일 상병(변경) 업데이트...", False)
            ' This row is dated August 1 under an August 31 heading. The row keeps its own date.
            Call spreadInsertNew(1, "2023년 8월 1일 중복상병 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' A single diagnosis row. Its caption writes 특정기호별상병 without the space that V10050790Setting
    ''' uses.
    ''' </summary>
    Private Sub V10060010Setting()

        lblConvInfo.Text = "2023년 9월 1일 특정기호별상병 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 9월 1일 특정기호별상병 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' 양방 new at 0 and change at 1, both False.
    ''' </summary>
    Private Sub V10060050Setting()

        lblConvInfo.Text = "2023년 10월 1일 수가 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 10월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(1, "2023년 10월 1일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' The heading and captions carry no date, and all four rows pass False.
    ''' </summary>
    Private Sub V10060070Setting()

        lblConvInfo.Text = "건강보험공단 비급여보고 기본자료 업데이트..."

        With sprConvList
            ' There are four rows for the non-covered report data: base data, matching codes,
            ' keywords and keyword details, at indices 0 to 3.
            Call spreadInsertNew(0, "비급여보고(기본자료) 업데이트...", False)
            Call spreadInsertNew(1, "비급여보고(매칭코드) 업데이트...", False)
            Call spreadInsertNew(2, "비급여보고(키워드) 업데이트...", False)
            Call spreadInsertNew(3, "비급여보고(키워드세부) 업데이트...", False)

        End With
    End Sub
    ''' <summary>
    ''' One False row at position 0. Only its bracket tag, 제외상병, differs in form from the four
    ''' captions in V10060070Setting.
    ''' </summary>
    Private Sub V10060100Setting()

        ' The heading is the same as in V10060070Setting. The one row here is the
        ' excluded-diagnosis data.
        lblConvInfo.Text = "건강보험공단 비급여보고 기본자료 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "비급여보고(제외상병) 업데이트...", False)

        End With
    End Sub
    ''' <summary>
    ''' Two True 한방 rows at 0 and 1, deletion and change with no new step. The three-step 양방 run
    ''' follows at 2 to 4.
    ''' </summary>
    Private Sub V10060130Setting()

        lblConvInfo.Text = "2023년 11월 1일 수가 업데이트..."

        With sprConvList
            Call spreadInsertNew(0, "2023년 11월 1일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew(1, "2023년 11월 1일 한방수가(변경) 업데이트...", True)
            Call spreadInsertNew(2, "2023년 11월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew(3, "2023년 11월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew(4, "2023년 11월 1일 양방수가(변경) 업데이트...", False)

        End With
    End Sub

    ''' <summary>
    ''' Two False rows for 양방공상수가. The heading calls the topic 공상수가, without 양방.
    ''' </summary>
    Private Sub V10070020Setting()

        lblConvInfo.Text = "2023년 11월 20일 공상수가 업데이트..."

        With sprConvList
            ' The 공상 captions keep the new-then-change order, with new at index 0 and change at
            ' index 1.
            Call spreadInsertNew(0, "2023년 11월 20일 양방공상수가(신설) 업데이트...", False)
            Call spreadInsertNew(1, "2023년 11월 20일 양방공상수가(변경) 업데이트...", False)

        End With
    End Sub

End Class
