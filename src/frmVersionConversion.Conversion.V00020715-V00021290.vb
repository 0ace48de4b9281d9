' Runs the data conversions for a range of program versions. Each VxxxxxxxxConversion routine
' walks the rows of the sprConvList grid and skips rows that are hidden or unchecked in column 0.
' For each remaining row it reads a step code from column 1 and hands that step to a helper such
' as sugaNAdd, sugaDAdd, sugaUAdd, hSugaNAdd, hYakgaAdd or labSiteAdd. Every helper call gets the
' same ODBC connection, a table name, a display title and the form's lblInfo and Bar, after Lbl
' shows a status line. Some routines first add fixed rows through ktTableInsert or brTableInsert.
' Steps run in the grid's top-to-bottom order.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread


Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic

Imports System.Data.OleDb

Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Imports pelnodexModCommon
Imports calviTix.modVersionStructure
Imports calviTix.modVersionConverio
Imports calviTix.modVersionHistory
Imports FarPoint.Win

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Runs the checked steps for version 00020715. Step 01 refreshes the contracted lab quality
    ''' add-on rates through labSiteAdd, 02 adds new fee entries through sugaNAdd, and 03 adds new
    ''' disease entries through skNAdd. The connection is only passed through and is neither opened
    ''' nor closed here, so the caller must hand in a usable one.
    ''' </summary>
    Private Sub V00020715Conversion(svCon As OdbcConnection)
        '[12.89][2020-07-15] 2020년 7월 15일 변경사항, 위탁검사업체,[30.09][2020-02-03]
        Dim i As Integer = 0
        ' Always reads whichever sheet of sprConvList is active at call time.
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        ' Index of the last row holding data, so rows beyond it are never visited. If the sheet
        ' has no data and a negative value comes back, the loop body never runs.
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        i = 0
        ' Inclusive bound. With iLastRow = 4, rows 0 through 4 are examined, five in all.
        Do While i <= iLastRow
            ' Hidden rows are skipped even when checked, so hiding a row removes its step from the
            ' run.
            If sp.Rows(i).Visible Then
                ' Column 0 holds the check state. In this late-bound comparison an empty cell
                ' (Nothing) counts as False, so it is skipped like an unchecked row. The empty
                ' Then branch is the skip path.
                If sp.Cells(i, 0).Value = False Then
                Else
                    ' Column 1 holds the step code. An empty cell gives Nothing here, which Trim
                    ' turns into an empty string that matches no case.
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    ' Puts the sheet's active cell on column 2 of the row being processed, so the
                    ' grid's focus follows the running step.
                    sp.SetActiveCell(i, 2)

                    ' Codes are matched as trimmed text. A cell holding " 01" matches Case "01",
                    ' but "1" matches nothing and the row is passed over without any message.
                    Select Case Trim(strCode)
                        ' The colon after the case label is only a statement separator. Case 02
                        ' below omits it with the same effect.
                        Case "01" : '2020년 2분기 위탁검사업체 질가산율 업데이트
                            Lbl.Text = "2020년 2분기 위탁검사업체 질가산율 업데이트..."
                            ' The last argument is a condition on ls_ymd, passed as text. The
                            ' quarter is selected by this condition, not by the table name, which
                            ' stays labsite in V00021270Conversion too.
                            labSiteAdd(svCon, "labsite", "2020년 2분기 위탁검사업체 질가산율", lblInfo, Bar, " ls_ymd >= '20200401' ")
                        Case "02" '[30.09][2020-02-03]

                            Lbl.Text = "2020년 3월 24일 양방수가(신설) 업데이트..."
                            ' Every sugaNAdd and hSugaNAdd call in this file passes an empty
                            ' string as its final argument.
                            sugaNAdd(svCon, "sugan20200324", "2020년 3월 24일 양방수가(신설)", lblInfo, Bar, "")

                        Case "03" '[30.09][2020-02-03]

                            Lbl.Text = "2020년 3월 24일 상병(신설) 업데이트..."
                            skNAdd(svCon, "skn20200301", "2020년 3월 24일 상병(신설)", lblInfo, Bar)
                    End Select

                End If

            End If

            ' The counter advances on every path, including hidden, unchecked and unmatched rows,
            ' so the loop always ends after iLastRow.
            i = i + 1
        Loop

    End Sub

    ''' <summary>
    ''' Version 00020740 steps: 01 loads herbal preparation prices through hYakgaAdd, passing the
    ''' form's chkName, and 02 adds new fee entries. The row walk is the same as in
    ''' V00020715Conversion; only the codes and tables differ.
    ''' </summary>
    Private Sub V00020740Conversion(svCon As OdbcConnection)
        '[30.09][2020-04-08] 2020년 4월 1일 변경사항, 한약제제, 위탁검사업체,   
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)

                    Select Case Trim(strCode)
                        Case "01" : '한약제제 업데이트
                            Lbl.Text = "2020년 4월 1일 한약제제 업데이트..."
                            hYakgaAdd(svCon, "hyakga20200401", "2020년 4월 1일 한약제제", lblInfo, Bar, chkName)

                        Case "02" : '양방수가(신설) 업데이트
                            Lbl.Text = "2020년 4월 1일 양방수가(신설) 업데이트..."
                            ' Call is optional in Visual Basic, so these calls behave the same as
                            ' the bare helper calls elsewhere in the file.
                            Call sugaNAdd(svCon, "sugan20200401", "2020년 4월 1일 양방수가(신설)", lblInfo, Bar, "")
                    End Select

                End If

            End If

            i = i + 1
        Loop

    End Sub

    ''' <summary>
    ''' Four steps for version 00020825: 01 new herbal-medicine fees, 02 deleted fees, 03 new fees
    ''' and 04 changed fees. The grid order, not the code number, decides which checked step runs
    ''' first.
    ''' </summary>
    Private Sub V00020825Conversion(svCon As OdbcConnection)
        '[30.20][2020-05-19] 2020년 4월 11일 변경사항, 양방수가(신설), 양방수가(삭제), 양방수가(수정), 한방수가(신설) 
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)

                    Select Case Trim(strCode)
                        Case "01" : '2020년 4월 11일 한방수가(신설) 업데이트
                            Lbl.Text = "2020년 4월 11일 한방수가(신설) 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20200411", "2020년 4월 11일 한방수가(신설)", lblInfo, Bar, "")

                        Case "02" : '2020년 4월 11일 양방수가(삭제) 업데이트
                            Lbl.Text = "2020년 4월 11일 양방수가(삭제) 업데이트..."
                            ' The last argument to sugaDAdd is a Boolean, and every sugaDAdd call
                            ' in this file passes False.
                            Call sugaDAdd(svCon, "sugad20200411", "2020년 4월 11일 양방수가(삭제)", lblInfo, Bar, False)

                        Case "03" : '2020년 4월 11일 양방수가(신설) 업데이트
                            Lbl.Text = "2020년 4월 11일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20200411", "2020년 4월 11일 양방수가(신설)", lblInfo, Bar, "")

                        Case "04" : '2020년 4월 11일 양방수가(변경) 업데이트
                            Lbl.Text = "2020년 4월 11일 양방수가(신설) 업데이트..."
                            ' sugaUAdd receives the form's chkName and chkBigup, an empty string
                            ' and False. Every sugaUAdd call in this file uses this same tail, so
                            ' only the table name and title vary between them.
                            Call sugaUAdd(svCon, "sugau20200411", "2020년 4월 11일 양방수가(신설)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select

                End If

            End If

            i = i + 1
        Loop

    End Sub

    ''' <summary>
    ''' Version 00020835 offers 01 herbal preparation prices and 02 new fees. It inserts no fixed
    ''' rows first, so nothing changes unless at least one visible row is checked.
    ''' </summary>
    Private Sub V00020835Conversion(svCon As OdbcConnection)
        '[30.20][2020-05-19] 2020년 5월 1일 변경사항, 한약제제, 양방수가(신설), 
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)

                    Select Case Trim(strCode)
                        Case "01" : '2020년 5월 1일 한약제제 업데이트
                            Lbl.Text = "2020년 5월 1일 한약제제 업데이트..."
                            Call hYakgaAdd(svCon, "hyakga20200501", "2020년 5월 1일 한약제제", lblInfo, Bar, chkName)

                        Case "02" : '2020년 5월 1일 양방수가(신설) 업데이트
                            Lbl.Text = "2020년 5월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20200501", "2020년 5월 1일 양방수가(신설)", lblInfo, Bar, "")
                    End Select

                End If

            End If

            i = i + 1
        Loop

    End Sub

    ''' <summary>
    ''' Version 00020855 first adds code 0174, the telephone consultation management fee, to kt.
    ''' These inserts run even when no grid row is checked. The grid steps are then 01 new
    ''' herbal-medicine fees and 02 new fees.
    ''' </summary>
    Private Sub V00020855Conversion(svCon As OdbcConnection)
        '[30.29][2020-06-03] 2020년 5월 8일 변경사항, 양방수가(신설), 한방수가(신설), 전화상담관리료
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        ' The insert comes before the loop, so the kt entry is in place before any fee step runs.
        Call ktTableInsert("kt", "0174", "전화상담 관리료", "", "")

        ' hkt gets the same 0174 entry only when WSREC.HanbangYn is True. When it is False, only
        ' kt is touched.
        If WSREC.HanbangYn = True Then
            Call ktTableInsert("hkt", "0174", "전화상담 관리료", "", "")
        End If

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)

                    Select Case Trim(strCode)
                        Case "01" : '2020년 5월 8일 한방수가(신설) 업데이트
                            Lbl.Text = "2020년 5월 8일 한방수가(신설) 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20200508", "2020년 5월 8일 한방수가(신설)", lblInfo, Bar, "")

                        Case "02" : '2020년 5월 8일 양방수가(신설) 업데이트
                            Lbl.Text = "2020년 5월 8일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20200508", "2020년 5월 8일 양방수가(신설)", lblInfo, Bar, "")
                    End Select

                End If

            End If

            i = i + 1
        Loop

    End Sub

    ''' <summary>
    ''' Version 00020870 has a single step, 01, which applies changed fee entries through sugaUAdd.
    ''' Rows with any other code are passed over.
    ''' </summary>
    Private Sub V00020870Conversion(svCon As OdbcConnection)
        '[30.33][2020-06-16] 2020년 5월 13일 변경사항, 양방수가(변경)
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)
                    Select Case Trim(strCode)
                        Case "01" : '2020년 5월 13일 양방수가(변경) 업데이트
                            Lbl.Text = "2020년 5월 8일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20200513", "2020년 5월 13일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select

                End If

            End If

            i = i + 1
        Loop

    End Sub

    ''' <summary>
    ''' Version 00020930 adds code 0154, the disability health management fee, to kt up front. Then
    ''' 01 deletes, 02 adds and 03 changes fee entries as checked.
    ''' </summary>
    Private Sub V00020930Conversion(svCon As OdbcConnection)
        '[30.61][2020-06-29] 2020년 6월 1일 변경사항, 양방수가(삭제), 양방수가(신설), 양방수가(변경), 장애인건강관리료
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        ' This insert is unconditional and runs on every call, whatever the check marks say.
        Call ktTableInsert("kt", "0154", "장애인건강관리료", "", "")

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)

                    Select Case Trim(strCode)
                        Case "01" : '2020년 6월 1일 양방수가(삭제) 업데이트
                            Lbl.Text = "2020년 6월 1일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20200601", "2020년 6월 1일 양방수가(삭제)", lblInfo, Bar, False)

                        Case "02" : '2020년 6월 1일 양방수가(신설) 업데이트
                            Lbl.Text = "2020년 6월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20200601", "2020년 6월 1일 양방수가(신설)", lblInfo, Bar, "")

                        Case "03" : '2020년 6월 1일 양방수가(변경) 업데이트
                            Lbl.Text = "2020년 6월 1일 양방수가(신설) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20200601", "2020년 6월 1일 양방수가(신설)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select

                End If

            End If

            i = i + 1
        Loop

    End Sub

    ''' <summary>
    ''' Version 00020975 repeats V00020930Conversion's ktTableInsert of 0154 and then offers 01 new
    ''' fees and 02 changed fees. If both routines run, ktTableInsert is called twice with identical
    ''' arguments, so the result of the second call depends on how it treats an existing code.
    ''' </summary>
    Private Sub V00020975Conversion(svCon As OdbcConnection)
        '[30.70][2020-07-28] 2020년 6월 16일 변경사항 양방수가(신설), 양방수가(변경) , 장애인건강관리료 
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        Call ktTableInsert("kt", "0154", "장애인건강관리료", "", "")

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)

                    Select Case Trim(strCode)
                        Case "01" : '2020년 6월 16일 양방수가(신설) 업데이트
                            Lbl.Text = "2020년 6월 16일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20200616", "2020년 6월 16일 양방수가(신설)", lblInfo, Bar, "")

                        Case "02" : '2020년 6월 16일 양방수가(변경) 업데이트
                            Lbl.Text = "2020년 6월 16일 양방수가(신설) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20200616", "2020년 6월 16일 양방수가(신설)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select

                End If

            End If

            i = i + 1
        Loop

    End Sub

    ''' <summary>
    ''' Version 00021005 has the longest step list here. It first adds code 0168, the remote
    ''' consultation advisory fee, to kt. Then it handles herbal-medicine fees deleted (01), added
    ''' (02) and changed (03), and regular fees deleted (04), added (05) and changed (06).
    ''' </summary>
    Private Sub V00021005Conversion(svCon As OdbcConnection)
        '[30.75][2020-08-07] 2020년 7월 1일 변경사항, 한방수가(신설), 한방수가(변경), 한방수가(삭제), 양방수가(신설), 양방수가(변경), 양방수가(삭제),원격협의진찰료-자문료
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        Call ktTableInsert("kt", "0168", "원격협의진찰료-자문료", "", "")

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)

                    Select Case Trim(strCode)
                        Case "01" : '2020년 7월 1일 한방수가(삭제) 업데이트
                            Lbl.Text = "2020년 7월 1일 한방수가(삭제) 업데이트..."
                            ' hsugaDAdd takes the same argument shape as sugaDAdd and ends in the
                            ' same False flag.
                            Call hsugaDAdd(svCon, "hsugad20200701", "2020년 7월 1일 한방수가(신설)", lblInfo, Bar, False)

                        Case "02" : '2020년 7월 1일 한방수가(신설) 업데이트
                            Lbl.Text = "2020년 7월 1일 한방수가(신설) 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20200701", "2020년 7월 1일 한방수가(신설)", lblInfo, Bar, "")

                        Case "03" : '2020년 7월 1일 한방수가(변경) 업데이트
                            Lbl.Text = "2020년 7월 1일 한방수가(변경) 업데이트..."
                            ' hSugaUAdd takes only chkName after Bar. sugaUAdd also takes chkBigup
                            ' and two further values.
                            Call hSugaUAdd(svCon, "hsugau20200701", "2020년 7월 1일 한방수가(신설)", lblInfo, Bar, chkName)

                        Case "04" : '2020년 7월 1일 양방수가(삭제) 업데이트
                            Lbl.Text = "2020년 7월 1일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20200701", "2020년 7월 1일 양방수가(삭제)", lblInfo, Bar, False)

                        Case "05" : '2020년 7월 1일 양방수가(신설) 업데이트
                            Lbl.Text = "2020년 7월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20200701", "2020년 7월 1일 양방수가(신설)", lblInfo, Bar, "")

                        Case "06" : '2020년 7월 1일 양방수가(변경) 업데이트
                            Lbl.Text = "2020년 7월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20200701", "2020년 7월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select

                End If

            End If

            i = i + 1
        Loop

    End Sub

    ''' <summary>
    ''' Version 00021010 inserts 0168 into kt again and runs one step, 01, a second round of changed
    ''' fees.
    ''' </summary>
    Private Sub V00021010Conversion(svCon As OdbcConnection)
        '[30.85][2020-08-17] 2020년 7월 1일 변경사항 양방수가(변경), 원격협의진찰료-자문료 
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        Call ktTableInsert("kt", "0168", "원격협의진찰료-자문료", "", "")

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)

                    Select Case Trim(strCode)
                        Case "01" : '2020년 7월 1일 양방수가(변경) 2차 업데이트
                            Lbl.Text = "2020년 7월 1일 양방수가(변경) 2차 업데이트..."
                            ' The table name here differs from the one in V00021005Conversion's
                            ' step 06 only by the _2 suffix, so this step reads a separate table.
                            Call sugaUAdd(svCon, "sugau20200701_2", "2020년 7월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select

                End If

            End If

            i = i + 1
        Loop

    End Sub


    ''' <summary>
    ''' Version 00021110 offers 01 herbal preparation prices and 02 new fee entries. No fixed rows
    ''' are inserted first.
    ''' </summary>
    Private Sub V00021110Conversion(svCon As OdbcConnection)
        '[30.96][2020-08-27] 2020년 7월 1일 변경사항, 한약제제, 양방수가(신설)
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)

                    Select Case Trim(strCode)
                        Case "01" : '2020년 7월 1일 한약제제 업데이트
                            Lbl.Text = "2020년 7월 1일 한약제제 업데이트..."
                            hYakgaAdd(svCon, "hyakga20200701", "2020년 7월 1일 한약제제", lblInfo, Bar, chkName)
                        Case "02" : '2020년 7월 13일 양방수가(신설) 업데이트
                            Lbl.Text = "2020년 7월 13일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20200713", "2020년 7월 13일 양방수가(신설)", lblInfo, Bar, "")

                    End Select

                End If

            End If

            i = i + 1
        Loop
    End Sub

    ''' <summary>
    ''' Version 00021165 uses 01, 02 and 03 to delete, add and change fee entries. With all three
    ''' checked in that grid order, deletions run first, additions second and changes last.
    ''' </summary>
    Private Sub V00021165Conversion(svCon As OdbcConnection)
        '[31.16][2020-11-03] 2020년 8월 1일 변경사항, 양방수가(삭제) 양방수가(신설) 양방수가(변경)
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)

                    Select Case Trim(strCode)
                        Case "01" : '2020년 8월 1일 양방수가(삭제) 업데이트
                            Lbl.Text = "2020년 8월 1일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20200801", "2020년 8월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "02" : '2020년 8월 1일 양방수가(신설) 업데이트
                            Lbl.Text = "2020년 8월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20200801", "2020년 8월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "03" : '2020년 8월 1일 양방수가(변경) 업데이트
                            Lbl.Text = "2020년 8월 1일 양방수가(신설) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20200801", "2020년 8월 1일 양방수가(신설)", lblInfo, Bar, chkName, chkBigup, "", False)

                    End Select

                End If

            End If

            i = i + 1
        Loop
    End Sub

    ''' <summary>
    ''' Version 00021270 offers five steps. Step 01 updates the lab quality add-on rates for another
    ''' quarter through the same labsite table. Steps 02 and 03 delete and add herbal-medicine fees.
    ''' Steps 04 and 05 add and change regular fees.
    ''' </summary>
    Private Sub V00021270Conversion(svCon As OdbcConnection)
        ' [31.75][2020-12-16] 2020년 8월 26일 변경사항, 한방수가(삭제),한방수가(신설),양방수가(신설),양방수가(변경),위탁검사업체
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)
                    Select Case Trim(strCode)
                        Case "01" : '2020년 3분기 위탁검사업체 질가산율 업데이트
                            Lbl.Text = "2020년 3분기 위탁검사업체 질가산율 업데이트..."
                            ' Only the ls_ymd condition differs from the labSiteAdd call in
                            ' V00020715Conversion. The table name and argument layout are the
                            ' same.
                            labSiteAdd(svCon, "labsite", "2020년 3분기 위탁검사업체 질가산율", lblInfo, Bar, " ls_ymd >= '20200701' ")

                        Case "02" : '2020년 8월 26일 한방수가(삭제) 업데이트
                            Lbl.Text = "2020년 8월 26일 한방수가(삭제) 업데이트..."
                            Call hsugaDAdd(svCon, "hsugad20200826", "2020년 8월 26일 한방수가(삭제)", lblInfo, Bar, False)

                        Case "03" : '2020년 8월 26일 한방수가(신설) 업데이트
                            Lbl.Text = "2020년 8월 26일 한방수가(신설) 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20200826", "2020년 8월 26일 한방수가(신설)", lblInfo, Bar, "")

                        Case "04" : '2020년 8월 26일 양방수가(신설) 업데이트
                            Lbl.Text = "2020년 8월 26일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20200826", "2020년 8월 26일 양방수가(신설)", lblInfo, Bar, "")

                        Case "05" : '2020년 8월 26일 양방수가(변경) 업데이트
                            Lbl.Text = "2020년 8월 26일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20200826", "2020년 8월 26일 양방수가(신설)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select

                End If

            End If

            i = i + 1
        Loop
    End Sub

    ''' <summary>
    ''' Version 00021285 adds code 0142, the integrated patient management fee for home hospice, to
    ''' kt, plus four 06V30x entries through brTableInsert. It then runs up to four steps: 01
    ''' deleted fees, 02 new fees, 03 changed fees and 04 special-code disease entries through
    ''' vCodeInSkAdd.
    ''' </summary>
    Private Sub V00021285Conversion(svCon As OdbcConnection)
        ' [31.85][2021-01-14] 2020년 9월 1일 변경사항, 통합환자관리료(가정형호스피스), 특정기호별상병, 양방수가(삭제), 양방수가(신설), 양방수가(변경)
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        ' These five inserts come before the loop and do not depend on any check mark.
        Call ktTableInsert("kt", "0142", "통합환자관리료(가정형호스피스)", "", "")

        ' Each brTableInsert call passes a code, a long description and the same six trailing
        ' values. Only the code and the description differ across the four calls.
        Call brTableInsert("06V301", "연명의료결정법 제2조제6호각목에 의한 말기환자가 가정형 호스피스를 받은경우(다만, 이미 산정특례 적용을 받고 있는 말기환자 제외)", "0", "01", "0", "0", "00", "0")
        Call brTableInsert("06V302", "등록 암환자가 등록일로부터 5년간 해당상병(C00~C97, D00~D09, D32~D33, D37~D48)으로 가정형 호스피스를 받은경우", "0", "01", "0", "0", "00", "0")
        Call brTableInsert("06V303", "등록 희귀질환자 중 원발성 담즙성 경변증(K74.3) 환자가 등록일로부터 5년가 해당 상병으로 가정형 호스피스를 받은 경우 ", "0", "01", "0", "0", "00", "0")
        Call brTableInsert("06V304", "중증난치질환자 중 인체면역결핍바이러스병(B20~B24) 환자가 5년간 가정형 호스피스를 받은 경우 ", "0", "01", "0", "0", "00", "0")

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)
                    Select Case Trim(strCode)
                        Case "01" : '2020년 9월 1일 양방수가(삭제) 업데이트

                            Lbl.Text = "2020년 9월 1일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20200901", "2020년 9월 1일 양방수가(삭제)", lblInfo, Bar, False)

                        Case "02" : '2020년 9월 1일 양방수가(신설) 업데이트
                            Lbl.Text = "2020년 9월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20200901", "2020년 9월 1일 양방수가(신설)", lblInfo, Bar, "")

                        Case "03" : '2020년 9월 1일 양방수가(변경) 업데이트
                            Lbl.Text = "2020년 9월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20200901", "2020년 9월 1일 양방수가(신설)", lblInfo, Bar, chkName, chkBigup, "", False)

                        Case "04" : '2020년 9월 1일 특정기호별상병 업데이트
                            Lbl.Text = "2020년 9월 1일 특정기호별상병 업데이트..."

                            ' vCodeInSkAdd receives an empty string and False after Bar, the same
                            ' shape as the last two arguments of sugaUAdd.
                            Call vCodeInSkAdd(svCon, "vcodeinsk20200901", "2020년 9월 1일 특정기호별상병", lblInfo, Bar, "", False)
                    End Select

                End If

            End If

            i = i + 1
        Loop
    End Sub

    ''' <summary>
    ''' Version 00021290 uses 01 for a second round of fee deletions from a table with the _2 suffix
    ''' and 02 for herbal preparation prices. Here the deletion step holds code 01, so codes cannot
    ''' be read across routines.
    ''' </summary>
    Private Sub V00021290Conversion(svCon As OdbcConnection)
        ' [31.90][2021-01-19] 2020년 9월 1일 변경사항, 한약제제, 양방수가(삭제)
        Dim i As Integer = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet
        Dim iLastRow As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim strCode As String

        i = 0
        Do While i <= iLastRow
            If sp.Rows(i).Visible Then
                If sp.Cells(i, 0).Value = False Then
                Else
                    strCode = CType(sp.Cells(i, 1).Value, String)
                    sp.SetActiveCell(i, 2)
                    Select Case Trim(strCode)
                        Case "01" : '2020년 9월 1일 양방수가(삭제) 업데이트
                            Lbl.Text = "2020년 9월 1일 양방수가(삭제)2차 업데이트..."

                            Call sugaDAdd(svCon, "sugad20200901_2", "2020년 9월 1일 양방수가(삭제)2차", lblInfo, Bar, False)

                        Case "02" : '2020년 9월 1일 한약제제 업데이트
                            Lbl.Text = "2020년 9월 1일 한약제제 업데이트..."
                            hYakgaAdd(svCon, "hyakga20200901", "2020년 9월 1일 한약제제", lblInfo, Bar, chkName)

                    End Select

                End If

            End If

            ' No routine in this file catches errors. An exception thrown by a helper leaves the
            ' routine at once, and the rows below it are not processed.
            i = i + 1
        Loop
    End Sub

End Class
