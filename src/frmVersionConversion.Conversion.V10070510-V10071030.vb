' Applies the data updates for a series of release steps, one method per step. Each method walks
' the rows of the active sheet of sprConvList. For each visible, ticked row it reads a two-digit
' sequence code and calls the matching loader. Every loader gets the shared connection, a source
' table name, a display text, and the lblInfo label and Bar progress control. Rows run strictly
' top to bottom, so the sheet's row order sets the order of loads within a step. The methods share
' the form's controls (Lbl, lblInfo, Bar, chkName, chkBigup) but keep no state of their own
' between calls.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports MySql.Data.MySqlClient
Imports DevComponents.Editors
Imports DevComponents.DotNetBar.Controls
Imports System.Data.Odbc

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Runs the three medical fee loaders for this step in sheet order. Codes 01, 02 and 03 go to
    ''' sugaDAdd, sugaNAdd and sugaUAdd, with tables that share one suffix. svCon is handed
    ''' unchanged to each loader; this method neither opens nor closes it.
    ''' </summary>
    Private Sub V10070510Conversion(ByVal svCon As OdbcConnection)
        Dim intRow As Integer = 0
        Dim mySpr As SheetView = sprConvList.ActiveSheet
        ' The bound is the last row that holds data, not the sheet's row count, so trailing blank
        ' rows are never visited. On a sheet with no data the FarPoint call returns -1 and the
        ' loop body never runs.
        Dim iLastRow As Integer = mySpr.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For intRow = 0 To iLastRow
            ' Hidden rows are skipped entirely, even when ticked, so filtering an item out of view
            ' also removes it from the run.
            If mySpr.Rows(intRow).Visible = True Then
                ' Column 0 is the tick box. The late-bound comparison treats an empty cell
                ' (Nothing) as False as well, so only rows explicitly set to True go on.
                If mySpr.Cells(intRow, 0).Value = False Then
                    Continue For
                End If

                ' Column 1 holds the item's sequence code as text. An empty cell yields Nothing,
                ' which Trim turns into an empty string that matches no case.
                Dim sSeqNo As String = mySpr.Cells(intRow, 1).Value
                ' Moving the active cell to column 2 of the current row marks, in the grid, the
                ' item being processed while its loader runs.
                mySpr.SetActiveCell(intRow, 2)

                ' Codes are compared after trimming, so " 03 " selects case 03. A code with no
                ' matching case, such as "04" here, is passed over silently.
                Select Case Trim(sSeqNo)
                    Case "01"
                        ' The status label is set before the loader is called, so it names the
                        ' item that is running. lblInfo and Bar are handed to the loader for its
                        ' own progress output.
                        Lbl.Text = "2024년 3월 1일 양방수가(삭제) 업데이트..."
                        sugaDAdd(svCon, "sugad20240301", "2024년 3월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "02"
                        Lbl.Text = "2024년 3월 1일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20240301", "2024년 3월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "2024년 3월 1일 양방수가(변경) 업데이트..."
                        ' Besides the table and text, the changed-fee loader receives the chkName
                        ' and chkBigup controls themselves. What it does can therefore depend on
                        ' their state at the moment this row runs.
                        sugaUAdd(svCon, "sugau20240301", "2024년 3월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
            End If
        Next

        ' Clearing the local reference does not touch the sheet, which still belongs to
        ' sprConvList.
        mySpr = Nothing
    End Sub

    ''' <summary>
    ''' Uses the same row walk as the other steps, with five items. Codes 01 and 02 use the hSuga
    ''' loaders, and codes 03 to 05 use the sugaD, sugaN and sugaU loaders.
    ''' </summary>
    Private Sub V10070590Conversion(ByVal svCon As OdbcConnection)
        Dim intRow As Integer = 0
        Dim mySpr As SheetView = sprConvList.ActiveSheet
        Dim iLastRow As Integer = mySpr.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For intRow = 0 To iLastRow
            If mySpr.Rows(intRow).Visible = True Then
                If mySpr.Cells(intRow, 0).Value = False Then
                    Continue For
                End If

                Dim sSeqNo As String = mySpr.Cells(intRow, 1).Value
                mySpr.SetActiveCell(intRow, 2)

                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "2024년 3월 27일 한방수가(신설) 업데이트..."
                        hSugaNAdd(svCon, "hsugan20240327", "2024년 3월 27일 양방수가(신설)", lblInfo, Bar, "")
                    Case "02"
                        Lbl.Text = "2024년 3월 27일 한방수가(변경) 업데이트..."
                        ' Unlike sugaUAdd, this loader receives only the chkName control and no
                        ' trailing arguments.
                        hSugaUAdd(svCon, "hsugau20240327", "2024년 3월 27일 양방수가(변경)", lblInfo, Bar, chkName)
                    Case "03"
                        Lbl.Text = "2024년 3월 27일 양방수가(삭제) 업데이트..."
                        sugaDAdd(svCon, "sugad20240327", "2024년 3월 27일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "04"
                        Lbl.Text = "2024년 3월 27일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20240327", "2024년 3월 27일 양방수가(신설)", lblInfo, Bar, "")
                    Case "05"
                        Lbl.Text = "2024년 3월 27일 양방수가(변경) 업데이트..."
                        sugaUAdd(svCon, "sugau20240327", "2024년 3월 27일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
            End If
        Next

        mySpr = Nothing
    End Sub

    ''' <summary>
    ''' A two-item step; rows with any code other than 01 or 02 are skipped by the Select.
    ''' </summary>
    Private Sub V10070640Conversion(ByVal svCon As OdbcConnection)
        Dim intRow As Integer = 0
        Dim mySpr As SheetView = sprConvList.ActiveSheet
        Dim iLastRow As Integer = mySpr.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For intRow = 0 To iLastRow
            If mySpr.Rows(intRow).Visible = True Then
                If mySpr.Cells(intRow, 0).Value = False Then
                    Continue For
                End If

                Dim sSeqNo As String = mySpr.Cells(intRow, 1).Value
                mySpr.SetActiveCell(intRow, 2)

                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "2024년 4월 1일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20240401", "2024년 4월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "02"
                        Lbl.Text = "2024년 4월 1일 양방수가(변경) 업데이트..."
                        sugaUAdd(svCon, "sugau20240401", "2024년 4월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
            End If
        Next

        mySpr = Nothing
    End Sub

    ''' <summary>
    ''' Mixes loaders: hYakjaeAdd for code 01 and tableDataAddODBCNew for the rest. In those calls
    ''' the sixth argument is either empty or a second name, and the last one is a flag passed
    ''' through as written.
    ''' </summary>
    Private Sub V10070670Conversion(ByVal svCon As OdbcConnection)
        Dim intRow As Integer = 0
        Dim mySpr As SheetView = sprConvList.ActiveSheet
        Dim iLastRow As Integer = mySpr.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For intRow = 0 To iLastRow
            If mySpr.Rows(intRow).Visible = True Then
                If mySpr.Cells(intRow, 0).Value = False Then
                    Continue For
                End If

                Dim sSeqNo As String = mySpr.Cells(intRow, 1).Value
                mySpr.SetActiveCell(intRow, 2)

                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "2024년 4월 1일 한약제 업데이트..."
                        hYakjaeAdd(svCon, "hyakjae20240401", "2024년 4월 1일 한약제", lblInfo, Bar)
                    Case "02"
                        Lbl.Text = "한방 자동차보험 첩약코드 업데이트..."
                        ' Here the sixth argument is empty and the flag is False. In cases 05 to
                        ' 07 a second name is given instead.
                        tableDataAddODBCNew(svCon, "hcheopcar", "한방 자동차보험 첩약코드", lblInfo, Bar, "", False)
                    Case "03"
                        Lbl.Text = "한방 자동차보험 첩약변증코드 업데이트..."
                        tableDataAddODBCNew(svCon, "hcheopsymptomcar", "한방 자동차보험 첩약변증코드", lblInfo, Bar, "", False)
                    Case "04"
                        Lbl.Text = "한방 자동차보험 약침액코드 업데이트..."
                        tableDataAddODBCNew(svCon, "hychimcar", "한방 자동차보험 약침액코드", lblInfo, Bar, "", False)
                    Case "05"
                        ' bigupBaseAlter2024 takes no connection argument. It runs before the
                        ' label changes and before the load, so whatever it does is finished by
                        ' the time bigupbase2024 is read.
                        bigupBaseAlter2024()
                        Lbl.Text = "2024년 비급여보고(기본자료) 업데이트..."
                        tableDataAddODBCNew(svCon, "bigupbase2024", "비급여보고(기본자료)", lblInfo, Bar, "bigupbase", False)
                    Case "06"
                        Lbl.Text = "2024년 비급여보고(매칭코드) 업데이트..."
                        ' Cases 06 and 07 pass True as the last argument where case 05 passes
                        ' False. The value reaches tableDataAddODBCNew unchanged.
                        tableDataAddODBCNew(svCon, "bigupmatchcode2024", "비급여보고(매칭코드)", lblInfo, Bar, "bigupmatchcode", True)
                    Case "07"
                        Lbl.Text = "2024년 비급여보고(제외상병) 업데이트..."
                        tableDataAddODBCNew(svCon, "nhicexsk2024", "비급여보고(제외상병)", lblInfo, Bar, "nhicexsk", True)
                End Select
            End If
        Next

        mySpr = Nothing
    End Sub

    ''' <summary>
    ''' An eight-item step covering fee tables and four herbal tables. Items run in the order their
    ''' rows appear in the sheet, not in code order.
    ''' </summary>
    Private Sub V10070700Conversion(ByVal svCon As OdbcConnection)
        Dim intRow As Integer = 0
        Dim mySpr As SheetView = sprConvList.ActiveSheet
        Dim iLastRow As Integer = mySpr.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For intRow = 0 To iLastRow
            If mySpr.Rows(intRow).Visible = True Then
                If mySpr.Cells(intRow, 0).Value = False Then
                    Continue For
                End If

                Dim sSeqNo As String = mySpr.Cells(intRow, 1).Value
                mySpr.SetActiveCell(intRow, 2)

                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "2024년 4월 17일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20240417", "2024년 4월 17일 양방수가(신설)", lblInfo, Bar, "")
                    Case "02"
                        Lbl.Text = "2024년 4월 17일 양방수가(변경) 업데이트..."
                        sugaUAdd(svCon, "sugau20240417", "2024년 4월 17일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "03"
                        Lbl.Text = "2024년 4월 17일 양방수가(삭제) 업데이트..."
                        sugaDAdd(svCon, "sugad20240418", "2024년 4월 18일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "04"
                        Lbl.Text = "2024년 4월 18일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20240418", "2024년 4월 18일 양방수가(삭제)", lblInfo, Bar, "")
                    Case "05"
                        Lbl.Text = "건강보험 한방첩약 약제코드 업데이트..."
                        tableDataAddODBCNew(svCon, "herbsmed20240429", "건강보험 한방첩약 약제코드", lblInfo, Bar, "herbsmed", True)
                    Case "06"
                        Lbl.Text = "건강보험 한방첩약 첩약코드 업데이트..."
                        tableDataAddODBCNew(svCon, "herbspress20240429", "건강보험 한방첩약 첩약코드", lblInfo, Bar, "herbspress", False)
                    Case "07"
                        Lbl.Text = "건강보험 한방첩약 첩약세부약제코드 업데이트..."
                        tableDataAddODBCNew(svCon, "herbspresdetails20240429", "건강보험 한방첩약 첩약세부약제코드", lblInfo, Bar, "herbspresdetails", False)
                    Case "08"
                        ' herbsMedBasisAlter20240429 runs first, before the load of
                        ' herbsmedbasis20240429. This follows the same order as case 05 of
                        ' V10070670Conversion.
                        herbsMedBasisAlter20240429()
                        Lbl.Text = "건강보험 한방첩약 한약제 업데이트..."
                        tableDataAddODBCNew(svCon, "herbsmedbasis20240429", "건강보험 한방첩약 한약제", lblInfo, Bar, "herbsmedbasis", True)
                End Select
            End If
        Next

        mySpr = Nothing
    End Sub

    Private Sub V10070730Conversion(ByVal svCon As OdbcConnection)
        Dim intRow As Integer = 0
        Dim mySpr As SheetView = sprConvList.ActiveSheet
        Dim iLastRow As Integer = mySpr.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For intRow = 0 To iLastRow
            If mySpr.Rows(intRow).Visible = True Then
                If mySpr.Cells(intRow, 0).Value = False Then
                    Continue For
                End If

                Dim sSeqNo As String = mySpr.Cells(intRow, 1).Value
                mySpr.SetActiveCell(intRow, 2)

                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "2024년 4월 29일 한방수가(변경) 업데이트..."
                        hSugaUAdd(svCon, "hsugau20240429", "2024년 4월 29일 한방수가(변경)", lblInfo, Bar, chkName)
                    Case "02"
                        Lbl.Text = "2024년 5월 1일 양방수가(삭제) 업데이트..."
                        sugaDAdd(svCon, "sugad20240501", "2024년 5월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "03"
                        Lbl.Text = "2024년 5월 1일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20240501", "2024년 5월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "04"
                        Lbl.Text = "2024년 5월 1일 양방수가(변경) 업데이트..."
                        sugaUAdd(svCon, "sugau20240501", "2024년 5월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
            End If
        Next

        mySpr = Nothing
    End Sub

    ''' <summary>
    ''' A one-item step that loads herbspresdetails20240429 again, this time with the flag True
    ''' where V10070700Conversion passes False.
    ''' </summary>
    Private Sub V10070740Conversion(ByVal svCon As OdbcConnection)
        Dim intRow As Integer = 0
        Dim mySpr As SheetView = sprConvList.ActiveSheet
        Dim iLastRow As Integer = mySpr.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For intRow = 0 To iLastRow
            If mySpr.Rows(intRow).Visible = True Then
                If mySpr.Cells(intRow, 0).Value = False Then
                    Continue For
                End If

                Dim sSeqNo As String = mySpr.Cells(intRow, 1).Value
                mySpr.SetActiveCell(intRow, 2)

                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "건강보험 한방첩약 첩약세부약제코드 업데이트..."
                        tableDataAddODBCNew(svCon, "herbspresdetails20240429", "건강보험 한방첩약 첩약세부약제코드", lblInfo, Bar, "herbspresdetails", True)
                End Select
            End If
        Next

        mySpr = Nothing
    End Sub

    ''' <summary>
    ''' A second pass of the fee loaders using the tables with the "_2" suffix. Its structure
    ''' matches V10070510Conversion.
    ''' </summary>
    Private Sub V10070760Conversion(ByVal svCon As OdbcConnection)
        Dim intRow As Integer = 0
        Dim mySpr As SheetView = sprConvList.ActiveSheet
        Dim iLastRow As Integer = mySpr.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For intRow = 0 To iLastRow
            If mySpr.Rows(intRow).Visible = True Then
                If mySpr.Cells(intRow, 0).Value = False Then
                    Continue For
                End If

                Dim sSeqNo As String = mySpr.Cells(intRow, 1).Value
                mySpr.SetActiveCell(intRow, 2)

                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "2024년 5월 1일 양방수가(삭제) 2차 업데이트..."
                        sugaDAdd(svCon, "sugad20240501_2", "2024년 5월 1일 양방수가(삭제) 2차", lblInfo, Bar, False)
                    Case "02"
                        Lbl.Text = "2024년 5월 1일 양방수가(신설) 2차 업데이트..."
                        sugaNAdd(svCon, "sugan20240501_2", "2024년 5월 1일 양방수가(신설) 2차", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "2024년 5월 1일 양방수가(변경) 2차 업데이트..."
                        sugaUAdd(svCon, "sugau20240501_2", "2024년 5월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
            End If
        Next

        mySpr = Nothing
    End Sub

    ''' <summary>
    ''' Case 01 loads herbsmedbasis20240601 with herbsmedbasis as the sixth argument and the flag
    ''' False. The three fee loaders follow in cases 02 to 04.
    ''' </summary>
    Private Sub V10070850Conversion(ByVal svCon As OdbcConnection)
        Dim intRow As Integer = 0
        Dim mySpr As SheetView = sprConvList.ActiveSheet
        Dim iLastRow As Integer = mySpr.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For intRow = 0 To iLastRow
            If mySpr.Rows(intRow).Visible = True Then
                If mySpr.Cells(intRow, 0).Value = False Then
                    Continue For
                End If

                Dim sSeqNo As String = mySpr.Cells(intRow, 1).Value
                mySpr.SetActiveCell(intRow, 2)

                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "2024년 6월 1일 한방첩약약재 제품코드 업데이트..."
                        tableDataAddODBCNew(svCon, "herbsmedbasis20240601", "2024년 6월 1일 한방첩약약재 제품코드", lblInfo, Bar, "herbsmedbasis", False)
                    Case "02"
                        Lbl.Text = "2024년 6월 1일 양방수가(삭제) 업데이트..."
                        sugaDAdd(svCon, "sugad20240601", "2024년 6월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "03"
                        Lbl.Text = "2024년 6월 1일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20240601", "2024년 6월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "04"
                        Lbl.Text = "2024년 6월 1일 양방수가(변경) 업데이트..."
                        sugaUAdd(svCon, "sugau20240601", "2024년 6월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
            End If
        Next

        mySpr = Nothing
    End Sub

    ''' <summary>
    ''' A single item calling hYakgaAdd, which, like hSugaUAdd, receives the chkName control.
    ''' </summary>
    Private Sub V10070940Conversion(ByVal svCon As OdbcConnection)
        Dim intRow As Integer = 0
        Dim mySpr As SheetView = sprConvList.ActiveSheet
        Dim iLastRow As Integer = mySpr.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For intRow = 0 To iLastRow
            If mySpr.Rows(intRow).Visible = True Then
                If mySpr.Cells(intRow, 0).Value = False Then
                    Continue For
                End If

                Dim sSeqNo As String = mySpr.Cells(intRow, 1).Value
                mySpr.SetActiveCell(intRow, 2)

                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "2024년 6월 1일 한약제제 업데이트..."
                        hYakgaAdd(svCon, "hyakga20240601", "2024년 6월 1일 한약제제", lblInfo, Bar, chkName)
                End Select
            End If
        Next

        mySpr = Nothing
    End Sub

    ''' <summary>
    ''' Runs the same three fee loaders as V10070510Conversion against another table suffix.
    ''' </summary>
    Private Sub V10070980Conversion(ByVal svCon As OdbcConnection)
        Dim intRow As Integer = 0
        Dim mySpr As SheetView = sprConvList.ActiveSheet
        Dim iLastRow As Integer = mySpr.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For intRow = 0 To iLastRow
            If mySpr.Rows(intRow).Visible = True Then
                If mySpr.Cells(intRow, 0).Value = False Then
                    Continue For
                End If

                Dim sSeqNo As String = mySpr.Cells(intRow, 1).Value
                mySpr.SetActiveCell(intRow, 2)

                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "2024년 7월 1일 양방수가(삭제) 업데이트..."
                        sugaDAdd(svCon, "sugad20240701", "2024년 7월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "02"
                        Lbl.Text = "2024년 7월 1일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20240701", "2024년 7월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "03"
                        Lbl.Text = "2024년 7월 1일 양방수가(변경) 업데이트..."
                        sugaUAdd(svCon, "sugau20240701", "2024년 7월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
            End If
        Next

        mySpr = Nothing
    End Sub

    ''' <summary>
    ''' Code 02 calls drgBaseAdd, which takes only the connection, table, text and the two progress
    ''' controls.
    ''' </summary>
    Private Sub V10071020Conversion(ByVal svCon As OdbcConnection)
        Dim intRow As Integer = 0
        Dim mySpr As SheetView = sprConvList.ActiveSheet
        Dim iLastRow As Integer = mySpr.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For intRow = 0 To iLastRow
            If mySpr.Rows(intRow).Visible = True Then
                If mySpr.Cells(intRow, 0).Value = False Then
                    Continue For
                End If

                Dim sSeqNo As String = mySpr.Cells(intRow, 1).Value
                mySpr.SetActiveCell(intRow, 2)

                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "2024년 7월 1일 한방첩약약재 제품코드 업데이트..."
                        ' Uses the same call shape as case 01 of V10070850Conversion, with a
                        ' different source table.
                        tableDataAddODBCNew(svCon, "herbsmedbasis20240701", "2024년 7월 1일 한방첩약약재 제품코드", lblInfo, Bar, "herbsmedbasis", False)
                    Case "02"
                        Lbl.Text = "2024년 7월 1일 DRG수가 업데이트..."
                        drgBaseAdd(svCon, "drgbase20240701", "2024년 7월 1일 DRG수가", lblInfo, Bar)
                End Select
            End If
        Next

        mySpr = Nothing
    End Sub

    ''' <summary>
    ''' Only two fee loaders, new and changed; this step has no deletion item.
    ''' </summary>
    Private Sub V10071030Conversion(ByVal svCon As OdbcConnection)
        Dim intRow As Integer = 0
        Dim mySpr As SheetView = sprConvList.ActiveSheet
        Dim iLastRow As Integer = mySpr.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

        For intRow = 0 To iLastRow
            If mySpr.Rows(intRow).Visible = True Then
                If mySpr.Cells(intRow, 0).Value = False Then
                    Continue For
                End If

                Dim sSeqNo As String = mySpr.Cells(intRow, 1).Value
                mySpr.SetActiveCell(intRow, 2)

                Select Case Trim(sSeqNo)
                    Case "01"
                        Lbl.Text = "2024년 7월 6일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20240706", "2024년 7월 6일 양방수가(신설)", lblInfo, Bar, "")
                    Case "02"
                        Lbl.Text = "2024년 7월 6일 양방수가(변경) 업데이트..."
                        sugaUAdd(svCon, "sugau20240706", "2024년 7월 6일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                End Select
            End If
        Next

        mySpr = Nothing
    End Sub

End Class
