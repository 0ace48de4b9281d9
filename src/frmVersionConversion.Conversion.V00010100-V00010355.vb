' Runs the data conversion steps for each release, with one Private Sub per version region of the
' version conversion form. Each V…Conversion routine walks the rows of the sprConvList sheet and
' keeps only visible rows whose first-column check is on. For each such row it reads the step code
' from the second column and calls one shared update routine with the open svCon connection, a
' name string and a caption. Two releases also run fixed work before the row loop, whatever rows
' are checked: V00010100 calls ktAddV00010100, and V00010355 calls V00010355EtcConversion.
' Progress is shown by setting Lbl.Text before each call, and lblInfo and Bar are handed to the
' callee along with the chkName and chkBigup option controls.
Imports FarPoint.Win.Spread
Imports System.Data.Odbc
Imports pelnodexModCommon.modCommon
Imports pelnodexModCommon
Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

#Region "V00010100 Conversion"
    ''' <summary>
    ''' Step codes are only meaningful within this routine: "01" here is a different step from "01"
    ''' in every other version routine, so codes must stay unique inside one Select but can repeat
    ''' across routines.
    ''' </summary>
    Private Sub V00010100Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        ' Runs before the row loop and outside any checkbox test, so these base rows are inserted
        ' every time this version's conversion runs, even when no row is checked.
        Call ktAddV00010100()

        With sprConvList.ActiveSheet
            ' The loop bound is the last row that holds data. If the sheet had no data and this
            ' returned -1, the For 0 To -1 loop would run zero times and no step would execute.
            Dim i As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            ' Steps run in sheet row order, not in code order. Reordering rows in the list changes
            ' the order of database updates, which matters when a later step builds on an earlier
            ' one, such as the second and later passes below.
            For j = 0 To i
                ' Hidden rows are skipped entirely, even if their check column is set. This lets
                ' the list hide steps that should not run.
                If .Rows(j).Visible = True Then
                    ' Column 0 is the run/skip flag. A row whose value compares equal to False is
                    ' passed over before its code is even read.
                    If .Cells(j, 0).Value = False Then Continue For
                    Dim sCode As String = .Cells(j, 1).Value
                    ' Moves the sheet's active cell to column 2 of the row being processed, which
                    ' keeps the current step highlighted while the long-running call executes.
                    .SetActiveCell(j, 2)
                    ' Trim guards against padded codes in the cell. A code with no matching Case
                    ' falls through the Select and the row is silently skipped.
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2018년 7월 1일 DRG수가 업데이트 ..."
                            ' Every branch follows the same pattern: Lbl.Text is set first so the
                            ' user sees which step is running, then the update routine is called
                            ' with the connection, its name string, a caption and the shared
                            ' lblInfo and Bar controls.
                            Call drgAdd(svCon, "sdr20180701", "2018년 7월 1일 DRG수가", lblInfo, Bar)
                        Case "02"
                            Lbl.Text = "2018년 7월 1일 한약제제 업데이트..."
                            Call hYakgaAdd(svCon, "hyakga20180701", "2018년 7월 1일 한약제제", lblInfo, Bar, chkName)
                        Case "03"
                            Lbl.Text = "2018년 7월 1일 한방수가(삭제) 업데이트..."
                            Call hsugaDAdd(svCon, "hsugad20180701_3", "2018년 7월 1일 한방수가(삭제)", lblInfo, Bar, False)
                        Case "04"
                            Lbl.Text = "2018년 7월 1일 한방수가(변경) 업데이트..."
                            Call hSugaUAdd(svCon, "hsugau20180701_3", "2018년 7월 1일 한방수가(변경)", lblInfo, Bar, chkName)
                        Case "05"
                            Lbl.Text = "2018년 7월 1일 한방수가(신설) 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20180701_3", "2018년 7월 1일 한방수가(신설)", lblInfo, Bar)
                        Case "06"
                            Lbl.Text = "2018년 7월 1일 약국수가(변경) 업데이트..."
                            Call pSugaUAdd(svCon, "psugau20180701_3", "2018년 7월 1일 약국수가(변경)", lblInfo, Bar, chkName)
                        Case "07"
                            Lbl.Text = "2018년 7월 1일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20180701_3", "2018년 7월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "08"
                            Lbl.Text = "2018년 7월 1일 양방수가(변경) 업데이트..."
                            ' The argument after chkBigup is left empty so that parameter keeps
                            ' its default, and False is passed explicitly to the one after it.
                            ' V00010325 later omits this trailing False, so that call uses the
                            ' defaults for both.
                            Call sugaUAdd(svCon, "sugau20180701_3", "2018년 7월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, , False)
                        Case "09"
                            Lbl.Text = "2018년 7월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20180701_3", "2018년 7월 1일 양방수가(신설)", lblInfo, Bar)
                        Case "10"
                            Lbl.Text = "2018년 7월 1일 수술수가업데이트 ..."
                            Call susulAdd(svCon, "susulcode20180701", "2018년 7월 1일 수술수가", lblInfo, Bar)
                        Case "11"
                            Lbl.Text = "2018년 7월 1일 마취수가업데이트 ..."
                            Call machiAdd(svCon, "sugan20180701_3", "2018년 7월 1일 마취수가", lblInfo, Bar)
                        Case "12"
                            Lbl.Text = "2018년 7월 1일 한방수가(변경) 2차 업데이트..."
                            ' Codes "12" to "15" pass the _4 name strings to the same routines
                            ' that codes "04" and "07" to "09" call with _3. They form a second
                            ' pass over the same kinds of update, so their rows should follow the
                            ' first-pass rows in the sheet.
                            Call hSugaUAdd(svCon, "hsugau20180701_4", "2018년 7월 1일 한방수가(변경) 2차", lblInfo, Bar, chkName)
                        Case "13"
                            Lbl.Text = "2018년 7월 1일 양방수가(삭제) 2차 업데이트..."
                            Call sugaDAdd(svCon, "sugad20180701_4", "2018년 7월 1일 양방수가(삭제) 2차", lblInfo, Bar, False)
                        Case "14"
                            Lbl.Text = "2018년 7월 1일 양방수가(변경) 2차 업데이트..."
                            Call sugaUAdd(svCon, "sugau20180701_4", "2018년 7월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, , False)
                        Case "15"
                            Lbl.Text = "2018년 7월 1일 양방수가(신설) 2차 업데이트..."
                            Call sugaNAdd(svCon, "sugan20180701_4", "2018년 7월 1일 양방수가(신설) 2차", lblInfo, Bar)
                        Case "16"
                            Lbl.Text = "한방가산수가 업데이트..."
                            ' Reuses hSugaUAdd with a _5 name string. Its caption has no date,
                            ' unlike the other captions in this Select.
                            Call hSugaUAdd(svCon, "hsugau20180701_5", "한방가산수가", lblInfo, Bar, chkName)
                        Case "17"
                            Lbl.Text = "2018년 7월 1일 양방수가(삭제) 업데이트..."
                            ' Codes "17" and "18" repeat the delete and new routines with _6 name
                            ' strings under the same captions as codes "07" and "09", so the
                            ' caption alone does not tell these steps apart.
                            Call sugaDAdd(svCon, "sugad20180701_6", "2018년 7월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "18"
                            Lbl.Text = "2018년 7월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20180701_6", "2018년 7월 1일 양방수가(신설)", lblInfo, Bar)
                    End Select
                End If
            Next j
        End With
    End Sub

    ''' <summary>
    ''' Inserts fixed base rows for this version: one ktTableInsert row and nine baseJkInsert rows.
    ''' The nine rows form three rate groups, each spread over the ZZZ91, ZZZ92 and ZZZ93 prefixes.
    ''' </summary>
    Private Sub ktAddV00010100()
        Call ktTableInsert("kt", "0713", "정신치료 외래본인부담 경감 항목", "", "")
        ' Suffix 279 rows carry the value 30. Each code is passed as both the first and third
        ' argument, and every row in this group shares the same effective-date string.
        Call baseJkInsert("ZZZ91279", "20180701", "ZZZ91279", "임플란트(보험) 본인부담율", 30)
        Call baseJkInsert("ZZZ92279", "20180701", "ZZZ92279", "임플란트(보험) 본인부담율", 30)
        Call baseJkInsert("ZZZ93279", "20180701", "ZZZ93279", "임플란트(보험) 본인부담율", 30)
        ' Suffix 280 rows carry the value 10 for the same three prefixes, so code ZZZ92280, for
        ' example, pairs with ZZZ92279 above.
        Call baseJkInsert("ZZZ91280", "20180701", "ZZZ91280", "임플란트(의급1종, 차상위1종) 본인부담율", 10)
        Call baseJkInsert("ZZZ92280", "20180701", "ZZZ92280", "임플란트(의급1종, 차상위1종) 본인부담율", 10)
        Call baseJkInsert("ZZZ93280", "20180701", "ZZZ93280", "임플란트(의급1종, 차상위1종) 본인부담율", 10)
        ' Suffix 281 rows carry the value 20. Adding a new group means repeating all three
        ' prefixes to keep the set complete.
        Call baseJkInsert("ZZZ91281", "20180701", "ZZZ91281", "임플란트(의급2종, 차상위2종) 본인부담율", 20)
        Call baseJkInsert("ZZZ92281", "20180701", "ZZZ92281", "임플란트(의급2종, 차상위2종) 본인부담율", 20)
        Call baseJkInsert("ZZZ93281", "20180701", "ZZZ93281", "임플란트(의급2종, 차상위2종) 본인부담율", 20)
    End Sub
#End Region

    Private Sub frmVersionConversion_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

#Region "V00010110 Conversion"
    ''' <summary>
    ''' Has the same row-loop structure as V00010100Conversion but no pre-loop inserts, so nothing
    ''' runs unless a row is checked.
    ''' </summary>
    Private Sub V00010110Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim i As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For j = 0 To i
                If .Rows(j).Visible = True Then
                    If .Cells(j, 0).Value = False Then Continue For
                    Dim sCode As String = .Cells(j, 1).Value
                    .SetActiveCell(j, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2018년 8월 1일 한방수가(변경) 업데이트..."
                            Call hSugaUAdd(svCon, "hsugau20180801", "2018년 8월 1일 한방수가(변경)", lblInfo, Bar, chkName)
                        Case "02"
                            Lbl.Text = "2018년 8월 1일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20180801", "2018년 8월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2018년 8월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20180801", "2018년 8월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, , False)
                        Case "04"
                            Lbl.Text = "2018년 8월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20180801", "2018년 8월 1일 양방수가(신설)", lblInfo, Bar)
                    End Select
                End If
            Next j
        End With
    End Sub
#End Region

#Region "V00010120 Conversion"
    ''' <summary>
    ''' The two steps here call different routines. Code "02" uses npSugaChange, which also takes
    ''' chkName and chkBigup.
    ''' </summary>
    Private Sub V00010120Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim i As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For j = 0 To i
                If .Rows(j).Visible = True Then
                    If .Cells(j, 0).Value = False Then Continue For
                    Dim sCode As String = .Cells(j, 1).Value
                    .SetActiveCell(j, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2018년 8월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20180804", "2018년 8월 1일 양방수가(신설)-호스피스", lblInfo, Bar)
                        Case "02"
                            Lbl.Text = "정신과수가 변경...."
                            ' Reads the same sugau20180801 name string that V00010110 code "03"
                            ' passes to sugaUAdd.
                            Call npSugaChange(svCon, "sugau20180801", "정신과 수가 변경", lblInfo, Bar, chkName, chkBigup)
                    End Select
                End If
            Next j
        End With
    End Sub
#End Region
#Region "V00010125 Conversion"
    ''' <summary>
    ''' Has a single step that repeats the npSugaChange call from V00010120 code "02", with the same
    ''' name string, plus an extra trailing True argument.
    ''' </summary>
    Private Sub V00010125Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim i As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For j = 0 To i
                If .Rows(j).Visible = True Then
                    If .Cells(j, 0).Value = False Then Continue For
                    Dim sCode As String = .Cells(j, 1).Value
                    .SetActiveCell(j, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "정신과수가 변경...."
                            ' The trailing True is the only difference from the V00010120 call, so
                            ' any change in behaviour between the two runs comes from that
                            ' parameter.
                            Call npSugaChange(svCon, "sugau20180801", "정신과 수가 변경", lblInfo, Bar, chkName, chkBigup, True)
                    End Select
                End If
            Next j
        End With
    End Sub
#End Region

#Region "V00010200 Conversion"
    ''' <summary>
    ''' Pairs delete and change routines for the two fee groups, using the hsuga… and suga… routine
    ''' families with matching name strings.
    ''' </summary>
    Private Sub V00010200Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim i As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For j = 0 To i
                If .Rows(j).Visible = True Then
                    If .Cells(j, 0).Value = False Then Continue For
                    Dim sCode As String = .Cells(j, 1).Value
                    .SetActiveCell(j, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2018년 9월 1일 한방수가(삭제) 업데이트..."
                            Call hsugaDAdd(svCon, "hsugad20180901", "2018년 9월 1일 한방수가(삭제)", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2018년 9월 1일 한방수가(변경) 업데이트..."
                            Call hSugaUAdd(svCon, "hsugau20180901", "2018년 9월 1일 한방수가(변경)", lblInfo, Bar, chkName)
                        Case "03"
                            Lbl.Text = "2018년 9월 1일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20180901", "2018년 9월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "04"
                            Lbl.Text = "2018년 9월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20180901", "2018년 9월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, , False)
                        Case "05"
                            Lbl.Text = "2018년 9월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20180901", "2018년 9월 1일 양방수가(신설)", lblInfo, Bar)
                    End Select
                End If
            Next j
        End With
    End Sub
#End Region
#Region "V00010275 Conversion"
    ''' <summary>
    ''' Code "01" here repeats the sugaUAdd step that V00010200 code "04" runs, with an identical
    ''' name string and identical arguments. Codes "02" to "08" then move on to a new set of name
    ''' strings.
    ''' </summary>
    Private Sub V00010275Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim i As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For j = 0 To i
                If .Rows(j).Visible = True Then
                    If .Cells(j, 0).Value = False Then Continue For
                    Dim sCode As String = .Cells(j, 1).Value
                    .SetActiveCell(j, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2018년 9월 1일 양방수가(변경) 업데이트..."
                            ' This step is identical to V00010200 code "04". Running both versions
                            ' in sequence applies this sugaUAdd call twice.
                            Call sugaUAdd(svCon, "sugau20180901", "2018년 9월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, , False)
                        Case "02"
                            Lbl.Text = "2018년 10월 1일 한방수가(삭제) 업데이트..."
                            Call hsugaDAdd(svCon, "hsugad20181001", "2018년 10월 1일 한방수가(삭제)", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2018년 10월 1일 한방수가(변경) 업데이트..."
                            Call hSugaUAdd(svCon, "hsugau20181001", "2018년 10월 1일 한방수가(변경)", lblInfo, Bar, chkName)
                        Case "04"
                            Lbl.Text = "2018년 10월 1일 한방수가(신설) 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20181001", "2018년 10월 1일 한방수가(신설)", lblInfo, Bar)
                        Case "05"
                            Lbl.Text = "2018년 10월 1일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20181001", "2018년 10월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "06"
                            Lbl.Text = "2018년 10월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20181001", "2018년 10월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, , False)
                        Case "07"
                            Lbl.Text = "2018년 10월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20181001", "2018년 10월 1일 양방수가(신설)", lblInfo, Bar)
                        Case "08"
                            Lbl.Text = "2018년 10월 1일 한약제제 업데이트..."
                            Call hYakgaAdd(svCon, "hyakga20181001", "2018년 10월 1일 한약제제", lblInfo, Bar, chkName)
                    End Select
                End If
            Next j
        End With
    End Sub
#End Region
#Region "V00010280 Conversion"
    ''' <summary>
    ''' Both steps here use _2 name strings, following the unsuffixed ones used in V00010275 codes
    ''' "05" and "07".
    ''' </summary>
    Private Sub V00010280Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim i As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For j = 0 To i
                If .Rows(j).Visible = True Then
                    If .Cells(j, 0).Value = False Then Continue For
                    Dim sCode As String = .Cells(j, 1).Value
                    .SetActiveCell(j, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2018년 10월 1일 양방수가(삭제) 2차 업데이트..."
                            Call sugaDAdd(svCon, "sugad20181001_2", "2018년 10월 1일 양방수가(삭제) 2차", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2018년 10월 1일 양방수가(신설) 2차 업데이트..."
                            Call sugaNAdd(svCon, "sugan20181001_2", "2018년 10월 1일 양방수가(신설) 2차", lblInfo, Bar)
                    End Select
                End If
            Next j
        End With
    End Sub
#End Region
#Region "V00010325 Conversion"
    ''' <summary>
    ''' This routine's only step differs from the other sugaUAdd calls in this file because it omits
    ''' the final two optional arguments.
    ''' </summary>
    Private Sub V00010325Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0

        With sprConvList.ActiveSheet
            Dim i As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For j = 0 To i
                If .Rows(j).Visible = True Then
                    If .Cells(j, 0).Value = False Then Continue For
                    Dim sCode As String = .Cells(j, 1).Value
                    .SetActiveCell(j, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2018년 9월 1일 가정형호스피스수가 업데이트..."
                            ' No argument follows chkBigup, so both trailing optional parameters
                            ' take their defaults instead of the explicit False used elsewhere.
                            Call sugaUAdd(svCon, "sugau20180901_2", "2018년 9월 1일 가정형호스피스수가", lblInfo, Bar, chkName, chkBigup)
                    End Select
                End If
            Next j
        End With
    End Sub
#End Region

#Region "V00010355 Conversion"
    ''' <summary>
    ''' Runs one fixed UPDATE against myCon rather than the svCon connection that the row steps
    ''' receive.
    ''' </summary>
    Private Sub V00010355EtcConversion()
        Dim sQuery As String = ""

        ' Each fragment starts with a space so the concatenated statement keeps its tokens apart.
        sQuery = " UPDATE cs2002.pronew Set pro_dismenu = '0' "
        sQuery = sQuery & " WHERE pro_myung = '사회사업실' "
        ' Limiting the update to rows whose flag is still '1' makes a rerun change no rows, so
        ' calling this again is harmless.
        sQuery = sQuery & " AND pro_dismenu = '1' "

        ' Runs through My_EXECUTE with WSREC.DBDir. No result is checked here, so any failure
        ' handling is left to that routine.
        Call My_EXECUTE(myCon, sQuery, WSREC.DBDir)
    End Sub

    ''' <summary>
    ''' Calls V00010355EtcConversion unconditionally first, and then processes the checked rows as
    ''' the other version routines do.
    ''' </summary>
    Private Sub V00010355Conversion(svCon As OdbcConnection)
        Dim j As Integer = 0
        Call V00010355EtcConversion()

        With sprConvList.ActiveSheet
            Dim i As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For j = 0 To i
                If .Rows(j).Visible = True Then
                    If .Cells(j, 0).Value = False Then Continue For
                    Dim sCode As String = .Cells(j, 1).Value
                    .SetActiveCell(j, 2)
                    Select Case Trim(sCode)
                        Case "01"
                            Lbl.Text = "2019년 점수당단가 업데이트..."
                            ' This step makes no database call with svCon. It passes a date key
                            ' and six literal numbers straight to pointPerPriceAdd, so changing
                            ' the values means editing these literals.
                            Call pointPerPriceAdd("20190101", 85, 83.4, 74.9, 81.5, 84.8, 0)
                        Case "02"
                            Lbl.Text = "2018년 11월 1일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20181101", "2018년 11월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "03"
                            Lbl.Text = "2018년 11월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20181101", "2018년 11월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, , False)
                        Case "04"
                            Lbl.Text = "2018년 11월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20181101", "2018년 11월 1일 양방수가(신설)", lblInfo, Bar)
                        Case "05"
                            Lbl.Text = "2018년 11월 1일 한약제제 업데이트..."
                            ' This is the last step for this version. Any new step needs a new
                            ' code in this Select and a matching row in the sheet, or it will
                            ' never run.
                            Call hYakgaAdd(svCon, "hyakga20181101", "2018년 11월 1일 한약제제", lblInfo, Bar, chkName)
                    End Select
                End If
            Next j
        End With
    End Sub
#End Region
End Class
