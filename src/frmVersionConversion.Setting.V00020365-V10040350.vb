' Fills the conversion list and summary label for many version steps, one private Sub per step,
' using only the form's two controls, sprConvList and lblConvInfo. Each Sub first writes a
' one-line summary into lblConvInfo and then calls spreadInsertNew once per task, passing a row
' index, the task text and a Boolean. Within a Sub the indices start at 0 and rise by one in call
' order with no gaps. No Sub here calls another, so each can be changed alone. Across every Sub,
' the Boolean is True exactly for rows whose text names 한방 (Korean-medicine fees) or 한약제제, and
' False for all other rows.
Option Strict Off
Option Explicit On

Imports pelnodexVarSetup.varSetup
Imports pelnodexModComSpread.modComSpread

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

#Region "ZenmeNo Point Setting"
    ''' <summary>
    ''' Adds three rows at indices 0 to 2. Rows 0 and 1 (the DRG diagnosis/procedure codes and the
    ''' infectious-disease diagnoses) are not herbal, so they pass False.
    ''' </summary>
    Private Sub V00020365Setting()
        ' The label is assigned before any row is inserted. Each assignment replaces earlier text,
        ' so the label shows the summary of whichever of these Subs ran last.
        lblConvInfo.Text = "DRG상병및수술코드, 감염병상병,  2019년 12월 1일 한약제제 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "DRG상병및코드 업데이트...", False)
            spreadInsertNew(1, "감염병상병 업데이트...", False)
            ' Herbal preparation (한약제제) rows count as herbal, so they pass True. The flag hides
            ' the row at sites without traditional Korean medicine (WSREC.HanbangYn = False).
            spreadInsertNew(2, "2019년 12월 1일 한약제제 업데이트...", True)
        End With
    End Sub

    ''' <summary>
    ''' Adds seven rows at indices 0 to 6. The pharmacy fee row at 0 passes False because it is
    ''' neither 한방 nor 한약제제. Indices 1 to 3 are the 한방 deletion, new and change rows, all True.
    ''' Indices 4 to 6 repeat that deletion, new, change order for 양방 fees with False.
    ''' </summary>
    Private Sub V00020390Setting()
        lblConvInfo.Text = "2020년 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 1월 1일 약국수가(변경) 업데이트...", False)
            spreadInsertNew(1, "2020년 1월 1일 한방수가(삭제) 업데이트...", True)
            spreadInsertNew(2, "2020년 1월 1일 한방수가(신설) 업데이트...", True)
            spreadInsertNew(3, "2020년 1월 1일 한방수가(변경) 업데이트...", True)
            spreadInsertNew(4, "2020년 1월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(5, "2020년 1월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(6, "2020년 1월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Adds six rows. Indices 0 to 4 (holidays, DRG fees, DRG separate items, the home-visit pilot
    ''' and the 양방 third-round change) are False. Only index 5, the 한방 third-round change, is True.
    ''' This shows a True row need not come before the False ones.
    ''' </summary>
    Private Sub V00020420Setting()
        lblConvInfo.Text = "2020년 공휴일, DRG수가, 식대, 왕진수가(시범사업) 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 공휴일 업데이트...", False)
            spreadInsertNew(1, "2020년 1월 1일 DRG수가 업데이트...", False)
            spreadInsertNew(2, "2020년 1월 1일 DRG별도보상항목 업데이트...", False)
            spreadInsertNew(3, "2020년 1월 1일 왕진수가(시범사업) 업데이트...", False)
            spreadInsertNew(4, "2020년 1월 1일 양방수가(변경)3차 업데이트...", False)
            spreadInsertNew(5, "2020년 1월 1일 한방수가(변경)3차 업데이트...", True)
        End With
    End Sub

    ''' <summary>
    ''' A Sub with a single task still starts at index 0 and passes False for the point-unit-price
    ''' row.
    ''' </summary>
    Private Sub V00020425Setting()
        lblConvInfo.Text = "2020년 점수당단가 재 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 점수당단가 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Four rows. Index 0 is the only True row, the 한방 fourth-round deletion. Indices 1 to 3 follow
    ''' with the 양방 deletion, new and change rows, all False.
    ''' </summary>
    Private Sub V00020430Setting()
        lblConvInfo.Text = "2020년 수가4차(공상) 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 1월 1일 한방수가(삭제)4차 업데이트...", True)
            spreadInsertNew(1, "2020년 1월 1일 양방수가(삭제)4차 업데이트...", False)
            spreadInsertNew(2, "2020년 1월 1일 양방수가(신설)4차 업데이트...", False)
            spreadInsertNew(3, "2020년 1월 1일 양방수가(변경)4차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two rows. The herbal-preparation row at 0 is True, and the 양방 fifth-round new row at 1 is
    ''' False.
    ''' </summary>
    Private Sub V00020435Setting()
        lblConvInfo.Text = "2020년 수가5차(정신과, 1형당뇨병 시범사업) 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 1월 1일 한약제제 업데이트...", True)
            spreadInsertNew(1, "2020년 1월 1일 양방수가(신설)5차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Five rows. The two True rows, herbal preparations at 0 and 한방 change at 1, come first. The
    ''' 양방 deletion, new and change rows fill indices 2 to 4 with False.
    ''' </summary>
    Private Sub V00020540Setting()
        lblConvInfo.Text = "2020년 2월 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 2월 1일 한약제제 업데이트...", True)
            spreadInsertNew(1, "2020년 2월 1일 한방수가(변경) 업데이트...", True)
            spreadInsertNew(2, "2020년 2월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(3, "2020년 2월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(4, "2020년 2월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two 양방 rows, new at 0 and change at 1, both False, so no row here depends on the herbal
    ''' flag.
    ''' </summary>
    Private Sub V00020630Setting()
        lblConvInfo.Text = "2020년 3월 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 3월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(1, "2020년 3월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three rows, all False. The outsourced-lab quality surcharge row at 0 is neither 한방 nor 한약제제.
    ''' </summary>
    Private Sub V00020715Setting()
        lblConvInfo.Text = "2020년 3월 24일 수가, 2020년 2분기 위탁검사업체 질가산율 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 2분기 위탁검사업체 질가산율 재 업데이트...", False)
            spreadInsertNew(1, "2020년 3월 24일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(2, "2020년 3월 24일 상병(신설) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two rows. The herbal-preparation row at 0 is True, and the 양방 new row at 1 is False.
    ''' </summary>
    Private Sub V00020740Setting()
        lblConvInfo.Text = "2020년 4월 1일 수가, 한약제제 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 4월 1일 한약제제 업데이트...", True)
            spreadInsertNew(1, "2020년 4월 1일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Four rows. Index 0 is the 한방 new row (True). Indices 1 to 3 hold the 양방 deletion, new and
    ''' change rows (False).
    ''' </summary>
    Private Sub V00020825Setting()
        lblConvInfo.Text = "2020년 4월 11일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 4월 11일 한방수가(신설) 업데이트...", True)
            spreadInsertNew(1, "2020년 4월 11일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(2, "2020년 4월 11일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(3, "2020년 4월 11일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V00020835Setting()
        lblConvInfo.Text = "2020년 5월 1일 수가,한약제제 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 5월 1일 한약제제 업데이트...", True)
            spreadInsertNew(1, "2020년 5월 1일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two new-fee rows, 한방 at 0 (True) and 양방 at 1 (False).
    ''' </summary>
    Private Sub V00020855Setting()
        lblConvInfo.Text = "2020년 5월 8일 수가(전화상담 관리료) 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 5월 8일 한방수가(신설) 업데이트...", True)
            spreadInsertNew(1, "2020년 5월 8일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One 양방 change row at index 0 with False.
    ''' </summary>
    Private Sub V00020870Setting()
        lblConvInfo.Text = "2020년 5월 13일 수가(요양병원,정신병원 코로나검사) 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 5월 8일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three 양방 rows, all False, in deletion, new, change order at indices 0 to 2.
    ''' </summary>
    Private Sub V00020930Setting()
        lblConvInfo.Text = "2020년 6월 1일 수가(시범사업수가 포함) 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 6월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(1, "2020년 6월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(2, "2020년 6월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V00020975Setting()
        lblConvInfo.Text = "2020년 6월 16일 수가(요양병원 입원격리관리료 포함) 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 6월 16일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(1, "2020년 6월 16일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Six rows, the 한방 set first and then the 양방 set. Each set keeps the deletion, new, change
    ''' order, so indices 0 to 2 are True and 3 to 5 are False.
    ''' </summary>
    Private Sub V00021005Setting()
        lblConvInfo.Text = "2020년 7월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 7월 1일 한방수가(삭제) 업데이트...", True)
            spreadInsertNew(1, "2020년 7월 1일 한방수가(신설) 업데이트...", True)
            spreadInsertNew(2, "2020년 7월 1일 한방수가(변경) 업데이트...", True)
            spreadInsertNew(3, "2020년 7월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(4, "2020년 7월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(5, "2020년 7월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V00021010Setting()
        lblConvInfo.Text = "2020년 7월 1일 수가 2차 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 7월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two rows. Index 0 (herbal preparations) is True, and index 1 (양방 new) is False.
    ''' </summary>
    Private Sub V00021110Setting()
        lblConvInfo.Text = "2020년 7월 13일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 7월 1일 한약제제 업데이트...", True)
            spreadInsertNew(1, "2020년 7월 13일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    Private Sub V00021165Setting()
        lblConvInfo.Text = "2020년 8월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 8월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(1, "2020년 8월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(2, "2020년 8월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Five rows. The quality-surcharge row at 0 is False. The 한방 deletion and new rows at 1 and 2
    ''' are True. The 양방 new and change rows at 3 and 4 are False; there is no 양방 deletion row in
    ''' this set.
    ''' </summary>
    Private Sub V00021270Setting()
        lblConvInfo.Text = "2020년 8월 26일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 3분기 위탁검사업체 질가산율 재 업데이트...", False)
            spreadInsertNew(1, "2020년 8월 26일 한방수가(삭제) 업데이트...", True)
            spreadInsertNew(2, "2020년 8월 26일 한방수가(신설) 업데이트...", True)
            spreadInsertNew(3, "2020년 8월 26일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(4, "2020년 8월 26일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Four rows, all False. The specific-code diagnosis row at index 3 follows the 양방 deletion,
    ''' new and change rows.
    ''' </summary>
    Private Sub V00021285Setting()
        lblConvInfo.Text = "2020년 9월 1일 수가(가정형호스피스포함) 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 9월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(1, "2020년 9월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(2, "2020년 9월 1일 양방수가(변경) 업데이트...", False)
            spreadInsertNew(3, "2020년 9월 1일 특정기호별상병 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two rows with opposite flags: the 양방 second-round deletion at 0 is False, and the herbal row
    ''' at 1 is True.
    ''' </summary>
    Private Sub V00021290Setting()
        lblConvInfo.Text = "2020년 9월 1일 수가2차,한약제제 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 9월 1일 양방수가(삭제)2차 업데이트...", False)
            spreadInsertNew(1, "2020년 9월 1일 한약제제 업데이트...", True)
        End With
    End Sub

    Private Sub V00021395Setting()
        lblConvInfo.Text = "2020년 9월 21일 수가(코로나취합검사) 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 9월 21일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Six rows, in the same layout as the other full set of two groups: 한방 deletion, new and
    ''' change at 0 to 2 (True), then 양방 deletion, new and change at 3 to 5 (False).
    ''' </summary>
    Private Sub V00021420Setting()
        lblConvInfo.Text = "2020년 10월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 10월 1일 한방수가(삭제) 업데이트...", True)
            spreadInsertNew(1, "2020년 10월 1일 한방수가(신설) 업데이트...", True)
            spreadInsertNew(2, "2020년 10월 1일 한방수가(변경) 업데이트...", True)
            spreadInsertNew(3, "2020년 10월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(4, "2020년 10월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(5, "2020년 10월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Six rows. Herbal preparations at 0 and the 한방 deletion and new rows at 1 and 2 are True. The
    ''' 양방 deletion, new and change rows at 3 to 5 are False.
    ''' </summary>
    Private Sub V00021490Setting()
        lblConvInfo.Text = "2020년 11월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 10월 1일 한약제제 업데이트...", True)
            spreadInsertNew(1, "2020년 11월 1일 한방수가(삭제) 업데이트...", True)
            spreadInsertNew(2, "2020년 11월 1일 한방수가(신설) 업데이트...", True)
            spreadInsertNew(3, "2020년 11월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(4, "2020년 11월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(5, "2020년 11월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V00021570Setting()
        lblConvInfo.Text = "2020년 11월 19일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 11월 19일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(1, "2020년 11월 19일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(2, "2020년 11월 19일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One point-unit-price row at 0, False.
    ''' </summary>
    Private Sub V00021620Setting()
        lblConvInfo.Text = "2021년 점수당단가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 점수당단가 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One row at 0 for the English fee names, False, since it names neither 한방 nor 한약제제.
    ''' </summary>
    Private Sub V00021660Setting()
        lblConvInfo.Text = "수가 영문명칭 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "수가 영문명칭 업데이트...", False)
        End With
    End Sub

    Private Sub V00021680Setting()
        lblConvInfo.Text = "2020년 12월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 12월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(1, "2020년 12월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(2, "2020년 12월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V00021730Setting()
        lblConvInfo.Text = "2020년 12월 14일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 12월 14일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Eleven rows at indices 0 to 10, the longest list here apart from the twelve-row Sub below.
    ''' Only indices 3 and 4 (한방 new and change) are True. Indices 6 to 10 are five 양방 change rows,
    ''' labelled first through fifth, that differ only in that ordinal.
    ''' </summary>
    Private Sub V00021800Setting()
        lblConvInfo.Text = "2021년 1월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2020년 12월 24일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(1, "2020년 12월 24일 양방수가(변경) 업데이트...", False)
            spreadInsertNew(2, "2021년 1월 1일 약국수가(변경) 업데이트...", False)
            spreadInsertNew(3, "2021년 1월 1일 한방수가(신설) 업데이트...", True)
            spreadInsertNew(4, "2021년 1월 1일 한방수가(변경) 업데이트...", True)
            spreadInsertNew(5, "2021년 1월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(6, "2021년 1월 1일 양방수가(변경) 첫번째 업데이트...", False)
            spreadInsertNew(7, "2021년 1월 1일 양방수가(변경) 두번째 업데이트...", False)
            spreadInsertNew(8, "2021년 1월 1일 양방수가(변경) 세번째 업데이트...", False)
            spreadInsertNew(9, "2021년 1월 1일 양방수가(변경) 네번째 업데이트...", False)
            spreadInsertNew(10, "2021년 1월 1일 양방수가(변경) 다섯번째 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Six rows. The holiday row at 0 is False. The 한방 third-round deletion and change rows at 1
    ''' and 2 are True. The 양방 third-round deletion, new and change rows at 3 to 5 are False.
    ''' </summary>
    Private Sub V00021810Setting()
        lblConvInfo.Text = "2021년 1월 1일 수가 3차, 공휴일등록 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 공휴일 업데이트...", False)
            spreadInsertNew(1, "2021년 1월 1일 한방수가(삭제) 3차 업데이트...", True)
            spreadInsertNew(2, "2021년 1월 1일 한방수가(변경) 3차 업데이트...", True)
            spreadInsertNew(3, "2021년 1월 1일 양방수가(삭제) 3차 업데이트...", False)
            spreadInsertNew(4, "2021년 1월 1일 양방수가(신설) 3차 업데이트...", False)
            spreadInsertNew(5, "2021년 1월 1일 양방수가(변경) 3차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Twelve rows at indices 0 to 11. Only index 1, the 한방 fourth-round new row, is True. All the
    ''' DRG, specific-code and diagnosis rows at 5 to 11 pass False.
    ''' </summary>
    Private Sub V00021830Setting()
        lblConvInfo.Text = "2021년 1월 1일 수가 4차, DRG수가, 상병 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 1분기 위탁검사업체 질가산율 업데이트...", False)
            spreadInsertNew(1, "2021년 1월 1일 한방수가(신설) 4차 업데이트...", True)
            spreadInsertNew(2, "2021년 1월 1일 양방수가(삭제) 4차 업데이트...", False)
            spreadInsertNew(3, "2021년 1월 1일 양방수가(신설) 4차 업데이트...", False)
            spreadInsertNew(4, "2021년 1월 1일 양방수가(변경) 4차 업데이트...", False)
            spreadInsertNew(5, "2021년 1월 1일 DRG수가 업데이트...", False)
            spreadInsertNew(6, "2021년 1월 1일 DRG별도가산항목 업데이트...", False)
            spreadInsertNew(7, "2021년 1월 1일 특정기호,특정내역 업데이트...", False)
            spreadInsertNew(8, "2021년 1월 1일 특정기호별상병 업데이트...", False)
            spreadInsertNew(9, "2021년 1월 1일 상병(삭제) 업데이트...", False)
            spreadInsertNew(10, "2021년 1월 1일 상병(신설) 업데이트...", False)
            spreadInsertNew(11, "2021년 1월 1일 중복상병,주진단불가상병 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One 한방 change row at index 0, so the whole list for this Sub is one True row.
    ''' </summary>
    Private Sub V00021840Setting()
        lblConvInfo.Text = "2021년 1월 1일 한방수가(변경) 재 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 1월 1일 한방수가(변경) 재 업데이트...", True)
        End With
    End Sub

    ''' <summary>
    ''' Four rows. The 한방 change row at 0 is True. The 양방 deletion, new and change rows at 1 to 3
    ''' are False.
    ''' </summary>
    Private Sub V00021880Setting()
        lblConvInfo.Text = "2021년 1월 13일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 1월 13일 한방수가(변경) 업데이트...", True)
            spreadInsertNew(1, "2021년 1월 13일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(2, "2021년 1월 13일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(3, "2021년 1월 13일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V00021915Setting()
        lblConvInfo.Text = "2021년 1월 22일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 1월 22일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(1, "2021년 1월 22일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    Private Sub V00021940Setting()
        lblConvInfo.Text = "2021년 2월 1일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 2월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(1, "2021년 2월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(2, "2021년 2월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three 양방 second-round rows, deletion, new and change, all False.
    ''' </summary>
    Private Sub V00021945Setting()
        lblConvInfo.Text = "2021년 2월 1일 적용 정신의료기관 코로나19 전원환자 감염.예방관리료 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 2월 1일 양방수가(삭제) 2차 업데이트...", False)
            spreadInsertNew(1, "2021년 2월 1일 양방수가(신설) 2차 업데이트...", False)
            spreadInsertNew(2, "2021년 2월 1일 양방수가(변경) 2차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three rows, all False: 양방 new fees at 0, then the diagnosis change and specific-code
    ''' diagnosis rows.
    ''' </summary>
    Private Sub V00022005Setting()
        lblConvInfo.Text = "2021년 2월 16일 적용 양방수가(신설), 상병(변경), 특정기호별상병 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 2월 16일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(1, "2021년 2월 1일 상병(변경) 업데이트...", False)
            spreadInsertNew(2, "2021년 2월 1일 특정기호별상병 업데이트...", False)
        End With
    End Sub

    Private Sub V00022040Setting()
        lblConvInfo.Text = "2021년 3월 1일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 3월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(1, "2021년 3월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(2, "2021년 3월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Six rows with True at indices 1 and 5 only. The two 한방 rows are split by the 양방 rows between
    ''' them, because the flag is set for each row on its own.
    ''' </summary>
    Private Sub V00022110Setting()
        lblConvInfo.Text = "2021년 3월 15일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 3월 5일 양방수가(변경) 업데이트...", False)
            spreadInsertNew(1, "2021년 3월 5일 한방수가(변경) 업데이트...", True)
            spreadInsertNew(2, "2021년 3월 15일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(3, "2021년 3월 15일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(4, "2021년 3월 15일 양방수가(변경) 업데이트...", False)
            spreadInsertNew(5, "2021년 3월 15일 한방수가(신설) 업데이트...", True)
        End With
    End Sub

    ''' <summary>
    ''' Four rows. The 한방 new and change rows at 0 and 1 are True. The 양방 new and change rows at 2
    ''' and 3 are False.
    ''' </summary>
    Private Sub V00022160Setting()
        lblConvInfo.Text = "2021년 3월 29일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 3월 29일 한방수가(신설) 업데이트...", True)
            spreadInsertNew(1, "2021년 3월 29일 한방수가(변경) 업데이트...", True)
            spreadInsertNew(2, "2021년 3월 29일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(3, "2021년 3월 29일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V00022170Setting()
        lblConvInfo.Text = "2021년 4월 1일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 4월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(1, "2021년 4월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(2, "2021년 4월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Six rows. The DRG fee row at 0 is False. Index 1 is a 양방 deletion row and index 3 is a
    ''' separate second-round 양방 deletion row, both False. Index 2, the 한방 second-round new row, is
    ''' the only True row.
    ''' </summary>
    Private Sub V00022190Setting()
        lblConvInfo.Text = "2021년 4월 1일 적용 수가 2차 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 4월 1일 DRG수가 업데이트...", False)
            spreadInsertNew(1, "2021년 4월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(2, "2021년 4월 1일 한방수가(신설) 2차 업데이트...", True)
            spreadInsertNew(3, "2021년 4월 1일 양방수가(삭제) 2차 업데이트...", False)
            spreadInsertNew(4, "2021년 4월 1일 양방수가(신설) 2차 업데이트...", False)
            spreadInsertNew(5, "2021년 4월 1일 양방수가(변경) 2차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Four rows. The 한방 change row at 0 is True. The 양방 deletion, new and change rows at 1 to 3
    ''' are False.
    ''' </summary>
    Private Sub V00030001Setting()
        lblConvInfo.Text = "2021년 5월 1일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 5월 1일 한방수가(변경) 업데이트...", True)
            spreadInsertNew(1, "2021년 5월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(2, "2021년 5월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(3, "2021년 5월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two second-round change rows, 한방 at 0 (True) and 양방 at 1 (False).
    ''' </summary>
    Private Sub V00030020Setting()
        lblConvInfo.Text = "2021년 5월 1일 적용 수가 2차 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 5월 1일 한방수가(변경) 2차 업데이트...", True)
            spreadInsertNew(1, "2021년 5월 1일 양방수가(변경) 2차 업데이트...", False)
        End With
    End Sub

    Private Sub V00030160Setting()
        lblConvInfo.Text = "2021년 6월 1일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 6월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(1, "2021년 6월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Five rows. The 한방 new row at 0 is True. The 양방 deletion, new and change rows at 1 to 3 and
    ''' the ICD code row at 4 are False.
    ''' </summary>
    Private Sub V00030250Setting()
        lblConvInfo.Text = "2021년 7월 1일 적용 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 7월 1일 한방수가(신설) 업데이트...", True)
            spreadInsertNew(1, "2021년 7월 1일 양방수가(삭제) 업데이트...", False)
            spreadInsertNew(2, "2021년 7월 1일 양방수가(신설) 업데이트...", False)
            spreadInsertNew(3, "2021년 7월 1일 양방수가(변경) 업데이트...", False)
            spreadInsertNew(4, "ICD코드 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Two rows, both False. The medical-aid coverage-code row at 0 comes before the 양방
    ''' second-round change row.
    ''' </summary>
    Private Sub V00030260Setting()
        lblConvInfo.Text = "2021년 7월 1일 적용 수가 2차, 의료급여 보장기호 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "의료급여 보장기호 업데이트...", False)
            spreadInsertNew(1, "2021년 7월 1일 양방수가(변경) 2차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One row at 0, False, for the CT, MRI and PET item codes.
    ''' </summary>
    Private Sub V00030340Setting()
        lblConvInfo.Text = "CT,MRI,PET 항목코드 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "CT,MRI,PET 항목코드 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' The row text now shortens the group names to 한방 and 양방 without 수가. The flag still follows
    ''' the medicine type, so index 0 (한방 new) is True and indices 1 and 2 are False.
    ''' </summary>
    Private Sub V00030390Setting()
        lblConvInfo.Text = "2021년 8월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 8월 1일 한방(신설) 업데이트...", True)
            spreadInsertNew(1, "2021년 8월 1일 양방(신설) 업데이트...", False)
            spreadInsertNew(2, "2021년 8월 1일 양방(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V10030440Setting()
        lblConvInfo.Text = "2021년 8월 13일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 8월 13일 양방(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three 양방 rows, all False, in deletion, new, change order.
    ''' </summary>
    Private Sub V10030490Setting()
        lblConvInfo.Text = "2021년 9월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 8월 13일 양방(삭제) 업데이트...", False)
            spreadInsertNew(1, "2021년 8월 13일 양방(신설) 업데이트...", False)
            spreadInsertNew(2, "2021년 8월 13일 양방(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V10040050Setting()
        lblConvInfo.Text = "2021년 9월 30일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 9월 30일 양방(삭제) 업데이트...", False)
            spreadInsertNew(1, "2021년 9월 30일 양방(신설) 업데이트...", False)
            spreadInsertNew(2, "2021년 9월 30일 양방(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V10040060Setting()
        lblConvInfo.Text = "2021년 10월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 10월 1일 양방(신설) 업데이트...", False)
            spreadInsertNew(1, "2021년 10월 1일 양방(변경) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One DRG separate-surcharge row at index 0, False.
    ''' </summary>
    Private Sub V10040070Setting()
        lblConvInfo.Text = "2021년 10월 1일 DRG별도 가산항목 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 10월 1일 DRG별도 가산항목 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One home-treatment fee row at index 0, False.
    ''' </summary>
    Private Sub V10040090Setting()
        lblConvInfo.Text = "2021년 9월 25일 재택치료 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 9월 25일 재택치료 수가 업데이트...", False)
        End With
    End Sub

    Private Sub V10040150Setting()
        lblConvInfo.Text = "2021년 11월 1일 양방수가(신설) 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 11월 1일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One point-unit-price row at 0, False.
    ''' </summary>
    Private Sub V10040190Setting()
        lblConvInfo.Text = "2022년 점수당단가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2022년 점수당단가 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' Three 양방 rows, deletion, new and change at indices 0 to 2, all False.
    ''' </summary>
    Private Sub V10040245Setting()
        lblConvInfo.Text = "2021년 12월 1일 수가 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 12월 1일 양방(삭제) 업데이트...", False)
            spreadInsertNew(1, "2021년 12월 1일 양방(신설) 업데이트...", False)
            spreadInsertNew(2, "2021년 12월 1일 양방(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V10040250Setting()
        lblConvInfo.Text = "2021년 12월 1일 수가 2차 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 12월 1일 양방(신설) 2차 업데이트...", False)
            spreadInsertNew(1, "2021년 12월 1일 양방(변경) 2차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One 양방 third-round new row at index 0, False.
    ''' </summary>
    Private Sub V10040280Setting()
        lblConvInfo.Text = "2021년 12월 1일 수가 3차 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 12월 1일 양방(신설) 3차 업데이트...", False)
        End With
    End Sub

    Private Sub V10040310Setting()
        lblConvInfo.Text = "2021년 12월 1일 수가 4차 업데이트"

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 12월 1일 양방(변경) 4차 업데이트...", False)
        End With
    End Sub

    ''' <summary>
    ''' One 양방 new row at index 0 with False. Unlike the other summaries, this label text ends with
    ''' an ellipsis.
    ''' </summary>
    Private Sub V10040350Setting()
        lblConvInfo.Text = "2021년 12월 15일 수가, 2021년 12월 20일 암환자 재택치료 시범사업수가 업데이트..."

        With sprConvList.ActiveSheet
            spreadInsertNew(0, "2021년 12월 15일 양방(신설) 업데이트...", False)
        End With
    End Sub

#End Region

End Class
