' Fills the version-conversion list and handles the form's buttons and the list's select-all
' header. Each V…Setting routine sets the info label and passes its update items, each with a
' flag, to spreadInsertNew. Clicking the column 0 header sets column 0 of every row to the same
' value. The header cell's Tag decides whether that value is checked or unchecked. The convert
' button hands off to versionConversion, and the exit button closes the form.
Option Explicit On

Imports cspVarSetup.varGeneral

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Each Setting routine replaces lblConvInfo.Text rather than adding to it, so when several
    ''' run, the label keeps the last routine's text.
    ''' </summary>
    Private Sub V10081210Setting()
        lblConvInfo.Text = "2025년 6월 1일 수가, 한방첩약약재 제품코드 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew("2025년 6월 1일 한방첩약약재 제품코드 업데이트...", True)
            Call spreadInsertNew("2025년 6월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew("2025년 6월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V10081260Setting()
        lblConvInfo.Text = "2025년 6월 30일 의한협진,외과계 병원 응급 복부수술 지원 시범사업수가  업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew("2025년 6월 30일 한방수가(삭제) 업데이트...", True)
            Call spreadInsertNew("2025년 6월 30일 한방수가(신설) 업데이트...", True)
            Call spreadInsertNew("2025년 6월 30일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew("2025년 6월 30일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    Private Sub V10081300Setting()
        lblConvInfo.Text = "2025년 7월 1일 수가  업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew("2025년 7월 1일 양방수가(신설) 업데이트...", False)
            Call spreadInsertNew("2025년 7월 1일 양방수가(변경) 업데이트...", False)
        End With
    End Sub

    Private Sub V10081400Setting()
        lblConvInfo.Text = "2025년 8월 1일 한방첩약약재, 한약제제, 영상검사 적정성평가 기본자료 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew("2025년 8월 1일 한방첩약약재 제품코드 업데이트...", True)
            Call spreadInsertNew("2025년 8월 1일 한약제제 업데이트...", True)
            Call spreadInsertNew("영상검사적정성평가 기본자료 업데이트...", False)
        End With
    End Sub

    Private Sub V10081410Setting()
        lblConvInfo.Text = "2025년 8월 1일 수가 업데이트..."
        With sprConvList.ActiveSheet
            Call spreadInsertNew("2025년 8월 1일 양방수가(삭제) 업데이트...", False)
            Call spreadInsertNew("2025년 8월 1일 양방수가(신설) 업데이트...", False)
        End With
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub sprConvList_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprConvList.CellClick
        With sprConvList.ActiveSheet
            ' Only header clicks are acted on; clicks on data cells leave the sheet unchanged.
            If e.ColumnHeader = True Then
                Select Case e.Column
                    Case 0
                        ' The tag works as a toggle. "C" in any case checks all rows and stores
                        ' "U". Any other tag, including none at all, unchecks all rows and stores
                        ' "C". So with an unset tag, the first click clears the rows and the
                        ' second checks them.
                        If UCase(.ColumnHeader.Cells(0, 0).Tag) = "C" Then
                            Call rowsChecked(True)
                            .ColumnHeader.Cells(0, 0).Tag = "U"
                        Else
                            Call rowsChecked(False)
                            .ColumnHeader.Cells(0, 0).Tag = "C"
                        End If
                End Select
            End If
        End With
    End Sub

    Private Sub rowsChecked(nChecked As Boolean)
        Dim i As Integer = 0

        With sprConvList.ActiveSheet
            ' Sets column 0 of every row on the active sheet to the same Boolean; with zero rows
            ' the loop body never runs.
            For i = 0 To .RowCount - 1
                .Cells(i, 0).Value = nChecked
            Next i
        End With
    End Sub

    Private Sub cmdConv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConv.Click
        Call versionConversion()
    End Sub
End Class
