Imports System.Windows
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports System.Data.Odbc
Imports DevComponents.DotNetBar

Imports Cth = System.Threading
Imports System.Data.Common
Imports CtlLib
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Runs one update for each visible, checked row of sprConvList against svCon, choosing the
    ''' update by the row's code. The same shape repeats in every VxxxxConversion below.
    ''' </summary>
    Private Sub V10040310Conversion(svCon As OdbcConnection)

        ' i is overwritten by the loop's start value, so its initial 0 has no effect on which rows
        ' are visited.
        Dim i As Integer = 0
        ' strC0 lives for the whole method and so keeps the previous ticked row's code between
        ' iterations. It is always reassigned from the current row before the Select reads it, so
        ' an earlier row's code never reaches a later row's Select.
        Dim strC0 As String
        With sprConvList.ActiveSheet

            ' The upper bound is evaluated once, before the first pass, so rows added during the
            ' run are not visited. On an empty sheet the bound is -1 and the body never runs. Rows
            ' run top to bottom, so the sheet's row order, not the Case order, decides which
            ' update reaches the database first.
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                ' A hidden row is skipped even when it is checked.
                If .Rows(i).Visible = True Then

                    ' The comparison is late-bound, so an empty cell (Nothing) compares equal to
                    ' False and is skipped like an unchecked one. Only the Else branch does any
                    ' work.
                    If .Cells(i, 0).Value = False Then

                    Else
                        ' Value is an Object and is converted to String on assignment. A cell
                        ' holding the number 1 therefore becomes "1", which matches no two-digit
                        ' Case, so a code only runs when it is stored as text such as "01".
                        strC0 = .Cells(i, 1).Value
                        ' The active cell moves to this row before its loader is called, so the
                        ' sheet points at the update in progress.
                        .SetActiveCell(i, 2)

                        ' Trim drops padding around the code. A Nothing cell becomes an empty
                        ' string, which matches no Case, so that row does nothing. A code only
                        ' means something within its own method: "01" picks a different update in
                        ' each VxxxxConversion.
                        Select Case Trim(strC0)
                            Case "01"
                                ' Lbl is set before the call so it names the update while the
                                ' loader runs; the loader itself gets only lblInfo and Bar.
                                Lbl.Text = "2021년 12월 1일 양방수가(변경) 4차 업데이트..."
                                ' After lblInfo and Bar, sugaUAdd gets both check boxes, an empty
                                ' string and False. Every sugaUAdd call in this file passes that
                                ' same tail, so only the set name and the title differ from call
                                ' to call.
                                sugaUAdd(svCon, "sugau20211201_4", "2021년 12월 1일 양방수가(변경) 4차", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If


            Next i

        End With

    End Sub

    ''' <summary>
    ''' Only a ticked, visible row coded "01" does anything here, because no lookup code is inserted
    ''' before the loop. When no such row exists, the method passes svCon to no call and only walks
    ''' the sheet.
    ''' </summary>
    Private Sub V10040350Conversion(svCon As OdbcConnection)

        Dim i As Integer = 0
        Dim strC0 As String
        With sprConvList.ActiveSheet

            ' The loop bound is the last row that holds data. For example, a result of 4 visits
            ' rows 0 through 4, which is five rows, even when some of them are hidden or unticked.
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                If .Rows(i).Visible = True Then

                    If .Cells(i, 0).Value = False Then

                    Else
                        strC0 = .Cells(i, 1).Value
                        .SetActiveCell(i, 2)

                        Select Case Trim(strC0)
                            Case "01"
                                Lbl.Text = "2021년 12월 15일 양방수가(신설) 업데이트..."
                                ' sugaNAdd gets no check boxes, only a trailing empty string.
                                ' Every sugaNAdd call across both files passes that same "" in
                                ' last place.
                                sugaNAdd(svCon, "sugan20211215", "2021년 12월 15일 양방수가(신설)", lblInfo, Bar, "")

                        End Select
                    End If
                End If


            Next i

        End With

    End Sub

    ''' <summary>
    ''' This version lists eleven codes, "01" through "11". A ticked row whose trimmed code is
    ''' anything else, for example "12" or "1", matches no case and is skipped.
    ''' </summary>
    Private Sub V10040400Conversion(svCon As OdbcConnection)

        Dim i As Integer = 0
        Dim strC0 As String
        With sprConvList.ActiveSheet

            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                If .Rows(i).Visible = True Then

                    If .Cells(i, 0).Value = False Then

                    Else
                        strC0 = .Cells(i, 1).Value
                        .SetActiveCell(i, 2)

                        Select Case Trim(strC0)
                            Case "01"
                                Lbl.Text = "2021년 12월 15일 양방수가(신설) 업데이트..."
                                ' Same table name and label as case "01" of V10040350Conversion.
                                sugaNAdd(svCon, "sugan20211215", "2021년 12월 15일 양방수가(신설)", lblInfo, Bar, "")
                            Case "02"
                                Lbl.Text = "2022년 1월 1일 약국수가(변경) 업데이트..."
                                ' pSugaUAdd receives chkName but not chkBigup, while the sugaUAdd
                                ' calls in this method pass both check boxes.
                                pSugaUAdd(svCon, "psugau20220101", "2022년 1월 1일 약국수가(변경)", lblInfo, Bar, chkName)
                            Case "03"
                                Lbl.Text = "2022년 1월 1일 한방수가(신설) 업데이트..."
                                ' hSugaNAdd takes the same arguments as sugaNAdd: the connection,
                                ' the set name, the title, lblInfo, Bar and a trailing empty
                                ' string.
                                hSugaNAdd(svCon, "hsugan20220101", "2022년 1월 1일 한방수가(신설)", lblInfo, Bar, "")

                            Case "04"
                                Lbl.Text = "2022년 1월 1일 한방수가(변경) 업데이트..."
                                ' hSugaUAdd gets chkName only, like pSugaUAdd in case "02". The
                                ' chkBigup box has no effect on this row.
                                hSugaUAdd(svCon, "hsugau20220101", "2022년 1월 1일 한방수가(변경)", lblInfo, Bar, chkName)
                            Case "05"
                                Lbl.Text = "2022년 1월 1일 양방수가(삭제) 업데이트..."
                                ' Within this method the Case list goes delete ("05"), then new
                                ' ("06"), then the five change passes ("07" to "11"). The rows
                                ' still run in sheet order.
                                sugaDAdd(svCon, "sugad20220101", "2022년 1월 1일 양방수가(삭제)", lblInfo, Bar, False)

                            Case "06"
                                Lbl.Text = "2022년 1월 1일 양방수가(신설) 업데이트..."
                                ' This unsuffixed set name is distinct from the _2, _3 and _4
                                ' names that V10040430Conversion, V10040440Conversion and
                                ' V10040450Conversion pass to sugaNAdd, so each version loads its
                                ' own round.
                                sugaNAdd(svCon, "sugan20220101", "2022년 1월 1일 양방수가(신설)", lblInfo, Bar, "")

                            Case "07"
                                Lbl.Text = "2022년 1월 1일 양방수가(변경) 첫번째 업데이트..."
                                ' The five change passes differ only in the set name suffix, _I
                                ' through _V, and in the ordinal word of the title. Each ticked
                                ' row runs one pass, so all five run only when all five rows are
                                ' visible and ticked.
                                sugaUAdd(svCon, "sugau20220101_I", "2022년 1월 1일 양방수가(변경) 첫번째", lblInfo, Bar, chkName, chkBigup, "", False)
                            Case "08"
                                Lbl.Text = "2022년 1월 1일 양방수가(변경) 두번째 업데이트..."
                                sugaUAdd(svCon, "sugau20220101_II", "2022년 1월 1일 양방수가(변경) 두번째", lblInfo, Bar, chkName, chkBigup, "", False)

                            Case "09"
                                Lbl.Text = "2022년 1월 1일 양방수가(변경) 세번째 업데이트..."
                                sugaUAdd(svCon, "sugau20220101_III", "2022년 1월 1일 양방수가(변경) 세번째", lblInfo, Bar, chkName, chkBigup, "", False)
                            Case "10"
                                Lbl.Text = "2022년 1월 1일 양방수가(변경) 네번째 업데이트..."
                                sugaUAdd(svCon, "sugau20220101_IV", "2022년 1월 1일 양방수가(변경) 네번째", lblInfo, Bar, chkName, chkBigup, "", False)
                            Case "11"
                                Lbl.Text = "2022년 1월 1일 양방수가(변경) 다섯번째 업데이트..."
                                sugaUAdd(svCon, "sugau20220101_V", "2022년 1월 1일 양방수가(변경) 다섯번째", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If

                End If


            Next i

        End With

    End Sub

    ''' <summary>
    ''' This version writes one kt entry first, then handles up to six ticked codes that span five
    ''' different loaders.
    ''' </summary>
    Private Sub V10040430Conversion(svCon As OdbcConnection)

        Dim i As Integer = 0
        Dim strC0 As String
        ' Runs before the loop and whether or not any row is checked, so this kt entry is written
        ' even when the user ticks nothing.
        ktTableInsert("kt", "0175", "감염병전담 감염.예방관리료", "", "")
        ' The kt insert above has already run before the sheet is read, so it is never skipped by
        ' an empty or unticked list.
        With sprConvList.ActiveSheet

            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                If .Rows(i).Visible = True Then

                    If .Cells(i, 0).Value = False Then

                    Else
                        strC0 = .Cells(i, 1).Value
                        .SetActiveCell(i, 2)

                        Select Case Trim(strC0)
                            Case "01"
                                Lbl.Text = "2022년 공휴일 업데이트..."
                                ' ghAdd takes only the connection, the set name, the title,
                                ' lblInfo and Bar. It has no check box or trailing flag.
                                ghAdd(svCon, "gh2022", "2022년 공휴일", lblInfo, Bar)
                            Case "02"
                                Lbl.Text = "2022년 1월 1일 DRG수가 업데이트..."
                                ' V10040460Conversion calls drgBaseAdd again with a _2 suffixed
                                ' set name. That call loads a separate set and leaves this one's
                                ' name unchanged.
                                drgBaseAdd(svCon, "drgbase20220101", "2022년 1월 1일 DRG수가", lblInfo, Bar)
                            Case "03"
                                Lbl.Text = "2022년 1월 1일 양방수가(삭제) 2차 업데이트..."
                                ' This call and the next two all carry the _2 suffix, forming a
                                ' delete, new and change round. Their Case order alone does not
                                ' make them run in that order, because the sheet's row order
                                ' decides.
                                sugaDAdd(svCon, "sugad20220101_2", "2022년 1월 1일 양방수가(삭제) 2차", lblInfo, Bar, False)
                            Case "04"
                                Lbl.Text = "2022년 1월 1일 양방수가(신설) 2차 업데이트..."
                                sugaNAdd(svCon, "sugan20220101_2", "2022년 1월 1일 양방수가(신설) 2차", lblInfo, Bar, "")

                            Case "05"
                                Lbl.Text = "2022년 1월 1일 양방수가(변경) 2차 업데이트..."
                                sugaUAdd(svCon, "sugau20220101_2", "2022년 1월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, "", False)
                            Case "06"
                                Lbl.Text = "2022년 1월 1일 중복상병,주진단불가상병,병용불가상병 업데이트..."
                                ' The DELETE text goes to vCodeInSkAdd as an argument and names
                                ' only vis_gubun '2', '3' and '4'. Rows with any other vis_gubun
                                ' lie outside this statement.
                                vCodeInSkAdd(svCon, "vcodeinsk20220101", "2022년 1월 1일 중복상병,주진단불가상병,병용불가상병", lblInfo, Bar, " DELETE FROM vcodeinsk WHERE vis_gubun IN ( '2', '3', '4' ) ", False)

                        End Select
                    End If
                End If
            Next i

        End With

    End Sub

    ''' <summary>
    ''' This version repeats the kt insert from V10040430Conversion and then maps eight codes to six
    ''' loaders.
    ''' </summary>
    Private Sub V10040440Conversion(svCon As OdbcConnection)

        Dim i As Integer = 0
        Dim strC0 As String
        ' Same call with the same arguments as the first line of V10040430Conversion. It also runs
        ' before the loop, checked rows or not.
        ktTableInsert("kt", "0175", "감염병전담 감염.예방관리료", "", "")
        With sprConvList.ActiveSheet

            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                If .Rows(i).Visible = True Then

                    If .Cells(i, 0).Value = False Then

                    Else
                        strC0 = .Cells(i, 1).Value
                        .SetActiveCell(i, 2)

                        Select Case Trim(strC0)
                            Case "01"
                                Lbl.Text = "2022년 1월 1일 DRG별도산정항목 업데이트..."
                                ' mediListAdd gets a trailing empty string and no check boxes, the
                                ' same shape as the sugaNAdd calls.
                                mediListAdd(svCon, "medilist20220101", "2022년 1월 1일 DRG별도산정항목", lblInfo, Bar, "")
                            Case "02"
                                Lbl.Text = "2022년 1월 1일 자보한방수가(변경) 업데이트..."
                                ' hjSugaUAdd receives chkName only, while jSugaUAdd in case "03"
                                ' receives both chkName and chkBigup.
                                hjSugaUAdd(svCon, "hjsugau20220101", "2022년 1월 1일 자보한방수가(변경)", lblInfo, Bar, chkName)
                            Case "03"
                                Lbl.Text = "2022년 1월 1일 자보양방수가(변경) 업데이트..."
                                ' The table argument here is jsugau20220101, while hjsugau20220101
                                ' goes to hjSugaUAdd in case "02".
                                jSugaUAdd(svCon, "jsugau20220101", "2022년 1월 1일 자보양방수가(변경)", lblInfo, Bar, chkName, chkBigup)
                            Case "04"
                                Lbl.Text = "2022년 1월 1일 한방수가(신설) 3차 업데이트..."
                                hSugaNAdd(svCon, "hsugan20220101_3", "2022년 1월 1일 한방수가(신설) 3차", lblInfo, Bar, "")
                            Case "05"
                                Lbl.Text = "2022년 1월 1일 한방수가(변경) 3차 업데이트..."
                                hSugaUAdd(svCon, "hsugau20220101_3", "2022년 1월 1일 한방수가(변경) 3차", lblInfo, Bar, chkName)
                            Case "06"
                                Lbl.Text = "2022년 1월 1일 양방수가(삭제) 3차 업데이트..."
                                ' Cases "06" to "08" form the _3 round of delete, new and change.
                                ' Cases "04" and "05" carry the same _3 suffix for the hSuga sets.
                                sugaDAdd(svCon, "sugad20220101_3", "2022년 1월 1일 양방수가(삭제) 3차", lblInfo, Bar, False)
                            Case "07"
                                Lbl.Text = "2022년 1월 1일 양방수가(신설) 3차 업데이트..."
                                sugaNAdd(svCon, "sugan20220101_3", "2022년 1월 1일 양방수가(신설) 3차", lblInfo, Bar, "")

                            Case "08"
                                Lbl.Text = "2022년 1월 1일 양방수가(변경) 3차 업데이트..."
                                sugaUAdd(svCon, "sugau20220101_3", "2022년 1월 1일 양방수가(변경) 3차", lblInfo, Bar, chkName, chkBigup, "", False)

                        End Select
                    End If
                End If
            Next i

        End With

    End Sub

    ''' <summary>
    ''' There is no insert before the loop here. The three codes make up the _4 round of delete, new
    ''' and change, matching the _4 suffix that V10040310Conversion passes to sugaUAdd.
    ''' </summary>
    Private Sub V10040450Conversion(svCon As OdbcConnection)

        Dim i As Integer = 0
        Dim strC0 As String
        With sprConvList.ActiveSheet

            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                If .Rows(i).Visible = True Then

                    If .Cells(i, 0).Value = False Then

                    Else
                        strC0 = .Cells(i, 1).Value
                        .SetActiveCell(i, 2)

                        Select Case Trim(strC0)
                            Case "01"
                                Lbl.Text = "2022년 1월 1일 양방수가(삭제) 4차 업데이트..."
                                ' sugaDAdd gets False as its last argument and no check boxes.
                                ' Every sugaDAdd call in this file passes False.
                                sugaDAdd(svCon, "sugad20220101_4", "2022년 1월 1일 양방수가(삭제) 4차", lblInfo, Bar, False)
                            Case "02"
                                Lbl.Text = "2022년 1월 1일 양방수가(신설) 4차 업데이트..."
                                sugaNAdd(svCon, "sugan20220101_4", "2022년 1월 1일 양방수가(신설) 4차", lblInfo, Bar, "")
                            Case "03"
                                Lbl.Text = "2022년 1월 1일 양방수가(변경) 4차 업데이트..."
                                sugaUAdd(svCon, "sugau20220101_4", "2022년 1월 1일 양방수가(변경) 4차", lblInfo, Bar, chkName, chkBigup, "", False)

                        End Select
                    End If
                End If
            Next i

        End With


    End Sub

    ''' <summary>
    ''' The single case reruns drgBaseAdd under a _2 set name, which is separate from the unsuffixed
    ''' set that V10040430Conversion passes for the same loader.
    ''' </summary>
    Private Sub V10040460Conversion(svCon As OdbcConnection)

        Dim i As Integer = 0
        Dim strC0 As String
        With sprConvList.ActiveSheet

            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                If .Rows(i).Visible = True Then

                    If .Cells(i, 0).Value = False Then

                    Else
                        strC0 = .Cells(i, 1).Value
                        .SetActiveCell(i, 2)

                        Select Case Trim(strC0)
                            Case "01"
                                Lbl.Text = "2022년 1월 1일 DRG수가 재 업데이트..."
                                drgBaseAdd(svCon, "drgbase20220101_2", "2022년 1월 1일 DRG수가 재", lblInfo, Bar)
                        End Select
                    End If
                End If


            Next i

        End With


    End Sub

    ''' <summary>
    ''' One kt entry is written first, then a single ticked code "01" loads one new set. Any other
    ''' code does nothing.
    ''' </summary>
    Private Sub V10040540Conversion(svCon As OdbcConnection)

        Dim i As Integer = 0
        Dim strC0 As String

        ' Runs before the loop regardless of which rows are checked.
        ktTableInsert("kt", "0917", "코로나19검사(본인부담없음)", "", "")
        With sprConvList.ActiveSheet

            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                If .Rows(i).Visible = True Then

                    If .Cells(i, 0).Value = False Then

                    Else
                        strC0 = .Cells(i, 1).Value
                        .SetActiveCell(i, 2)

                        Select Case Trim(strC0)
                            Case "01"
                                Lbl.Text = "2022년 1월 26일 양방수가(신설) 업데이트..."
                                ' This is the only call in this version that uses svCon. The kt
                                ' insert above takes no connection argument.
                                sugaNAdd(svCon, "sugan20220126", "2022년 1월 26일 양방수가(신설)", lblInfo, Bar, "")
                        End Select
                    End If
                End If
            Next i

        End With

    End Sub

    ''' <summary>
    ''' Two kt entries are written before the loop, then codes "01" and "02" load a new set and a
    ''' change set that share one date stem.
    ''' </summary>
    Private Sub V10040560Conversion(svCon As OdbcConnection)

        Dim i As Integer = 0
        Dim strC0 As String

        ' The "0917" call repeats the one in V10040540Conversion with the same arguments. The
        ' "0176" entry follows it, and both run before any checked row.
        ktTableInsert("kt", "0917", "코로나19검사(본인부담없음)", "", "")
        ' ktTableInsert receives no connection, so these inserts do not go through svCon.
        ktTableInsert("kt", "0176", "감염예방관리료(본인부담없음)", "", "")
        With sprConvList.ActiveSheet

            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                If .Rows(i).Visible = True Then

                    If .Cells(i, 0).Value = False Then

                    Else
                        strC0 = .Cells(i, 1).Value
                        .SetActiveCell(i, 2)

                        Select Case Trim(strC0)
                            Case "01"
                                Lbl.Text = "2022년 2월 1일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20220201", "2022년 2월 1일 양방수가(신설)", lblInfo, Bar, "")
                            Case "02"
                                Lbl.Text = "2022년 2월 1일 양방수가(변경) 업데이트..."
                                sugaUAdd(svCon, "sugau20220201", "2022년 2월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next i

        End With

    End Sub

    ''' <summary>
    ''' This version has no insert before the loop. With no ticked, visible row coded "01" or "02",
    ''' it passes svCon to no call.
    ''' </summary>
    Private Sub V10040570Conversion(svCon As OdbcConnection)

        Dim i As Integer = 0
        Dim strC0 As String

        With sprConvList.ActiveSheet

            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                If .Rows(i).Visible = True Then

                    If .Cells(i, 0).Value = False Then

                    Else
                        strC0 = .Cells(i, 1).Value
                        .SetActiveCell(i, 2)

                        Select Case Trim(strC0)
                            Case "01"
                                Lbl.Text = "2022년 2월 3일 양방수가(신설) 업데이트..."
                                ' The new set and the change set in this version share one date
                                ' stem and differ only in the sugan and sugau prefix.
                                sugaNAdd(svCon, "sugan20220203", "2022년 2월 3일 양방수가(신설)", lblInfo, Bar, "")
                            Case "02"
                                Lbl.Text = "2022년 2월 3일 양방수가(변경) 업데이트..."
                                sugaUAdd(svCon, "sugau20220203", "2022년 2월 3일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next i

        End With

    End Sub

    ''' <summary>
    ''' There is a single change pass and no delete or new set. Only code "01" is recognised.
    ''' </summary>
    Private Sub V10040590Conversion(svCon As OdbcConnection)

        Dim i As Integer = 0
        Dim strC0 As String

        With sprConvList.ActiveSheet

            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                If .Rows(i).Visible = True Then

                    If .Cells(i, 0).Value = False Then

                    Else
                        strC0 = .Cells(i, 1).Value
                        .SetActiveCell(i, 2)

                        Select Case Trim(strC0)
                            Case "01"
                                Lbl.Text = "2022년 2월 15일 양방수가(변경) 업데이트..."
                                ' The sugaUAdd tail here is chkName, chkBigup, "" and False, the
                                ' same as in every other sugaUAdd call in this file.
                                sugaUAdd(svCon, "sugau20220215", "2022년 2월 15일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next i

        End With

    End Sub

    ''' <summary>
    ''' This has the same shape as V10040570Conversion: no pre-loop insert, a new set under "01" and
    ''' a change set under "02" with a shared date stem.
    ''' </summary>
    Private Sub V10040610Conversion(svCon As OdbcConnection)

        Dim i As Integer = 0
        Dim strC0 As String

        With sprConvList.ActiveSheet

            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                If .Rows(i).Visible = True Then

                    If .Cells(i, 0).Value = False Then

                    Else
                        strC0 = .Cells(i, 1).Value
                        .SetActiveCell(i, 2)

                        Select Case Trim(strC0)
                            Case "01"
                                Lbl.Text = "2022년 2월 10일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20220210", "2022년 2월 10일 양방수가(신설)", lblInfo, Bar, "")
                            Case "02"
                                Lbl.Text = "2022년 2월 10일 양방수가(변경) 업데이트..."
                                sugaUAdd(svCon, "sugau20220210", "2022년 2월 10일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next i

        End With

    End Sub

    ''' <summary>
    ''' Two kt entries are written first, then up to three ticked codes run a delete, new and change
    ''' round.
    ''' </summary>
    Private Sub V10040660Conversion(svCon As OdbcConnection)

        Dim i As Integer = 0
        Dim strC0 As String

        ' Both MRI kt entries are written before the loop, whether or not any row is checked.
        ' "1211" is inserted ahead of "1214".
        ktTableInsert("kt", "1211", "MRI촬영료(판독료포함)", "", "")
        ' Each call passes two trailing empty strings, like every ktTableInsert call in this file.
        ktTableInsert("kt", "1214", "MRI촬영료", "", "")

        With sprConvList.ActiveSheet

            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                If .Rows(i).Visible = True Then

                    If .Cells(i, 0).Value = False Then

                    Else
                        strC0 = .Cells(i, 1).Value
                        .SetActiveCell(i, 2)

                        Select Case Trim(strC0)
                            Case "01"
                                Lbl.Text = "2022년 3월 1일 양방수가(삭제) 업데이트..."
                                ' Codes "01" to "03" run as a delete, new and change round that
                                ' shares one date stem, though the sheet's row order still decides
                                ' which reaches the database first.
                                sugaDAdd(svCon, "sugad20220301", "2022년 3월 1일 양방수가(삭제)", lblInfo, Bar, False)
                            Case "02"
                                Lbl.Text = "2022년 3월 1일 양방수가(신설) 업데이트..."
                                sugaNAdd(svCon, "sugan20220301", "2022년 3월 1일 양방수가(신설)", lblInfo, Bar, "")
                            Case "03"
                                Lbl.Text = "2022년 3월 1일 양방수가(변경) 업데이트..."
                                ' This change pass has no suffix and passes the same check boxes,
                                ' empty string and False as the other sugaUAdd calls.
                                sugaUAdd(svCon, "sugau20220301", "2022년 3월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        End Select
                    End If
                End If
            Next i

        End With

    End Sub

End Class
