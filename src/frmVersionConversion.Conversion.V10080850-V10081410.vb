' Each method walks the rows of the active sheet of the conversion list and reads a step code from
' column 1 of each visible row whose column 0 value does not compare equal to False. It then calls
' the load routine matched to that code, passing the shared ODBC connection, a source name, a
' display title and the progress controls lblInfo and Bar. The status label Lbl is set before each
' call, and the active cell moves to column 2 of the row being run. Steps therefore run in row
' order, one row at a time, and a code with no Case branch is skipped without any message. Option
' Strict Off is what lets the Object cell value be compared directly with False further down.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread

Imports System.IO.Path
Imports DevComponents.DotNetBar
Imports GrapeCity.Spreadsheet
Imports GrapeCity.Documents

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Handles codes 01 to 03: herbal product codes, a deletion batch and a change batch. The
    ''' change batch also passes the chkName and chkBigup controls, so their state at run time
    ''' travels into sugaUAdd.
    ''' </summary>
    Private Sub V10080850Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet

' The loop bound comes from the last row holding data, so trailing empty rows are never visited;
' if the call returns -1 for an empty sheet, the loop body does not run at all.
Dim lastR As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
For i = 0 To lastR
' Hidden rows are skipped even when checked, so filtering the list also removes those steps from
' the run.
If sp.Rows(i).Visible = True Then
' Late-bound comparison of the Object cell value with False, allowed only because Option Strict is
' Off; a row runs unless its column 0 value equals False.
If sp.Cells(i, 0).Value <> False Then
' If column 1 is empty the cast yields Nothing, and VB's Trim turns that into an empty string,
' which matches no Case and so the row is ignored.
Dim vCode As String = CType(sp.Cells(i, 1).Value, String)
' Making column 2 of the current row active gives a visible marker of which list item is being
' processed while the load runs.
sp.SetActiveCell(i, 2)

Select Case Trim(vCode)
    Case "01"
        Lbl.Text = "2025년 2월 1일 한방첩약약재 제품코드 업데이트..."
        ' Code 01 runs two loads into the same herbsmedbasis target, the February source first and
        ' then the March source, both under one checked row; if that row is unchecked, neither
        ' runs.
        Call tableDataAddODBCNew(svCon, "herbsmedbasis20250201", "2025년 2월 1일 한방첩약약재 제품코드",
                                 Me.lblInfo, Me.Bar, "herbsmedbasis", False)

        Lbl.Text = "2025년 3월 1일 한방첩약약재 제품코드 업데이트..."
        Call tableDataAddODBCNew(svCon, "herbsmedbasis20250301", "2025년 3월 1일 한방첩약약재 제품코드",
                                 Me.lblInfo, Me.Bar, "herbsmedbasis", False)
    Case "02"
        Lbl.Text = "2025년 3월 1일 양방수가(삭제) 업데이트..."
        Call sugaDAdd(svCon, "sugad20250301", "2025년 3월 1일 양방수가(삭제)", Me.lblInfo, Me.Bar, False)
    Case "03"
        Lbl.Text = "2025년 3월 5일 양방수가(변경) 업데이트..."
        Call sugaUAdd(svCon, "sugau20250305", "2025년 3월 5일 양방수가(변경)", Me.lblInfo, Me.Bar,
                      Me.chkName, Me.chkBigup,
                      "", False)
End Select
End If
End If
Next
' Only the local reference is dropped; the sheet itself still belongs to sprConvList.
sp = Nothing
    End Sub

    ''' <summary>
    ''' Handles three codes for the 2025 non-covered report data: base data, matching codes and
    ''' excluded conditions.
    ''' </summary>
    Private Sub V10080920Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet

Dim lastR As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
For i = 0 To lastR
If sp.Rows(i).Visible = True Then
If sp.Cells(i, 0).Value <> False Then
Dim vCode As String = CType(sp.Cells(i, 1).Value, String)
sp.SetActiveCell(i, 2)

Select Case Trim(vCode)
    Case "01"
        ' bigupBaseEnd is called with "20250101" before the label update and before the base data
        ' load, and only when code 01 is checked, so whatever it does always precedes that load.
        Call bigupBaseEnd("20250101")
        Lbl.Text = "2025년 비급여보고(기본자료) 업데이트..."
        Call tableDataAddODBCNew(svCon, "bigupbase2025", "2025년 비급여보고(기본자료)",
                                 Me.lblInfo, Me.Bar, "bigupbase", False)
    Case "02"
        Lbl.Text = "2025년 비급여보고(매칭코드) 업데이트..."
        ' Codes 02 and 03 pass True as the last argument, while code 01 and the other
        ' tableDataAddODBCNew calls in this class pass False.
        Call tableDataAddODBCNew(svCon, "bigupmatchcode2025", "2025년 비급여보고(매칭코드)",
                                 Me.lblInfo, Me.Bar, "bigupmatchcode", True)
    Case "03"
        Lbl.Text = "2025년 비급여보고(제외상병) 업데이트..."
        Call tableDataAddODBCNew(svCon, "nhicexsk2025", "2025년 비급여보고(제외상병)",
                                 Me.lblInfo, Me.Bar, "nhicexsk", True)
End Select
End If
End If
Next
sp = Nothing
    End Sub

    ''' <summary>
    ''' Handles five codes for the April 1 batch, mixing herbal product codes, a herbal fee change
    ''' and Western fee deletions, additions and changes, in the listed order when all are checked.
    ''' </summary>
    Private Sub V10080930Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet

Dim lastR As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
For i = 0 To lastR
If sp.Rows(i).Visible = True Then
If sp.Cells(i, 0).Value <> False Then
Dim vCode As String = CType(sp.Cells(i, 1).Value, String)
sp.SetActiveCell(i, 2)

Select Case Trim(vCode)
    Case "01"
        Lbl.Text = "2025년 4월 1일 한방첩약약재 제품코드 업데이트..."
        Call tableDataAddODBCNew(svCon, "herbsmedbasis20250401", "2025년 4월 1일 한방첩약약재 제품코드",
                                 Me.lblInfo, Me.Bar, "herbsmedbasis", False)
    Case "02"
        Lbl.Text = "2025년 4월 1일 한방수가(변경) 업데이트..."
        ' hSugaUAdd takes only chkName among the check controls, unlike sugaUAdd, which also takes
        ' chkBigup plus an empty string and False.
        Call hSugaUAdd(svCon, "hsugau20250401", "2025년 4월 1일 한방수가(변경)", Me.lblInfo, Me.Bar, Me.chkName)
    Case "03"
        Lbl.Text = "2025년 4월 1일 양방수가(삭제) 업데이트..."
        Call sugaDAdd(svCon, "sugad20250401", "2025년 4월 1일 양방수가(삭제)", Me.lblInfo, Me.Bar, False)
    Case "04"
        Lbl.Text = "2025년 4월 1일 양방수가(신설) 업데이트..."
        Call sugaNAdd(svCon, "sugan20250401", "2025년 4월 1일 양방수가(신설)", Me.lblInfo, Me.Bar, "")
    Case "05"
        Lbl.Text = "2025년 4월 1일 양방수가(변경) 업데이트..."
        Call sugaUAdd(svCon, "sugau20250401", "2025년 4월 1일 양방수가(변경)", Me.lblInfo, Me.Bar,
                      Me.chkName, Me.chkBigup,
                      "", False)
End Select
End If
End If
Next
sp = Nothing
    End Sub

    ''' <summary>
    ''' Second-round April 1 batch with codes 01 to 03 for deletion, addition and change; it keeps
    ''' the title in sTitle for each call.
    ''' </summary>
    Private Sub V10080940Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
        Dim sTitle As String = ""
Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet

Dim lastR As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
For i = 0 To lastR
If sp.Rows(i).Visible = True Then
If sp.Cells(i, 0).Value <> False Then
Dim vCode As String = CType(sp.Cells(i, 1).Value, String)
sp.SetActiveCell(i, 2)

Select Case Trim(vCode)
    Case "01"
        ' Storing the title once keeps the status label text and the title passed to the routine
        ' identical; the label only appends " 업데이트...".
        sTitle = "2025년 4월 1일 2차 양방수가(삭제) 2차"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaDAdd(svCon, "sugad20250401_2", sTitle, Me.lblInfo, Me.Bar, False)
    Case "02"
        sTitle = "2025년 4월 1일 2차 양방수가(신설) 2차"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaNAdd(svCon, "sugan20250401_2", sTitle, Me.lblInfo, Me.Bar, "")
    Case "03"
        sTitle = "2025년 4월 1일 2차 양방수가(변경) 2차"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaUAdd(svCon, "sugau20250401_2", sTitle, Me.lblInfo, Me.Bar,
                      Me.chkName, Me.chkBigup,
                      "", False)
End Select
End If
End If
Next
sp = Nothing
    End Sub

    ''' <summary>
    ''' Handles a single code, the April 8 fee additions, after a one-time insert that runs before
    ''' the loop.
    ''' </summary>
    Private Sub V10080980Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
        Dim sTitle As String = ""
' ktTableInsert runs unconditionally on every call of this method, before any row is examined,
' even if no row is checked or visible.
Call ktTableInsert("kt", "0147", "상급종합병원 구조전환 지원사업", "", "")
Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet

Dim lastR As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
For i = 0 To lastR
If sp.Rows(i).Visible = True Then
If sp.Cells(i, 0).Value <> False Then
Dim vCode As String = CType(sp.Cells(i, 1).Value, String)
sp.SetActiveCell(i, 2)

Select Case Trim(vCode)
    Case "01"
        sTitle = "2025년 4월 8일 양방수가(신설)"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaNAdd(svCon, "sugan20250408", sTitle, Me.lblInfo, Me.Bar, "")
End Select
End If
End If
Next
sp = Nothing
    End Sub

    ''' <summary>
    ''' Single-code method: code 01 loads the April 15 fee additions through sugaNAdd with an empty
    ''' final argument.
    ''' </summary>
    Private Sub V10081020Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
        Dim sTitle As String = ""
Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet

Dim lastR As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
For i = 0 To lastR
If sp.Rows(i).Visible = True Then
If sp.Cells(i, 0).Value <> False Then
Dim vCode As String = CType(sp.Cells(i, 1).Value, String)
sp.SetActiveCell(i, 2)

Select Case Trim(vCode)
    Case "01"
        sTitle = "2025년 4월 15일 요양병원 호스피스 시범사업수가(신설)"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaNAdd(svCon, "sugan20250415", sTitle, Me.lblInfo, Me.Bar, "")
End Select
End If
End If
Next
sp = Nothing
    End Sub

    ''' <summary>
    ''' May 1 batch: herbal product codes, then fee additions, then fee changes, each taken only if
    ''' its row is checked and visible.
    ''' </summary>
    Private Sub V10081100Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
Dim sTitle As String = ""
Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet

Dim lastR As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
For i = 0 To lastR
If sp.Rows(i).Visible = True Then
If sp.Cells(i, 0).Value <> False Then
Dim vCode As String = CType(sp.Cells(i, 1).Value, String)
sp.SetActiveCell(i, 2)

Select Case Trim(vCode)
    Case "01"
        sTitle = "2025년 5월 1일 한방첩약약재 제품코드"
        Lbl.Text = sTitle & " 업데이트..."
        Call tableDataAddODBCNew(svCon, "herbsmedbasis20250501", sTitle,
                                 Me.lblInfo, Me.Bar, "herbsmedbasis", False)
    Case "02"
        sTitle = "2025년 5월 1일 양방수가(신설)"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaNAdd(svCon, "sugan20250501", sTitle, Me.lblInfo, Me.Bar, "")
    Case "03"
        sTitle = "2025년 5월 1일 양방수가(변경)"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaUAdd(svCon, "sugau20250501", sTitle, Me.lblInfo, Me.Bar,
                      Me.chkName, Me.chkBigup,
                      "", False)
End Select
End If
End If
Next
sp = Nothing
    End Sub

    ''' <summary>
    ''' Single code whose title and source name carry different dates; the source name passed is
    ''' sugau20250512, while the title is only what lblInfo and Lbl show.
    ''' </summary>
    Private Sub V10081150Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
Dim sTitle As String = ""
Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet

Dim lastR As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
For i = 0 To lastR
If sp.Rows(i).Visible = True Then
If sp.Cells(i, 0).Value <> False Then
Dim vCode As String = CType(sp.Cells(i, 1).Value, String)
sp.SetActiveCell(i, 2)

Select Case Trim(vCode)
    Case "01"
        sTitle = "2025년 4월 1일 소아가산수가"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaUAdd(svCon, "sugau20250512", sTitle, Me.lblInfo, Me.Bar,
                      Me.chkName, Me.chkBigup,
                      "", False)
End Select
End If
End If
Next
sp = Nothing
    End Sub

    ''' <summary>
    ''' June 1 batch with the same three-step pattern as the May method: herbal product codes, fee
    ''' additions and fee changes.
    ''' </summary>
    Private Sub V10081210Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
Dim sTitle As String = ""
Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet

Dim lastR As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
For i = 0 To lastR
If sp.Rows(i).Visible = True Then
If sp.Cells(i, 0).Value <> False Then
Dim vCode As String = CType(sp.Cells(i, 1).Value, String)
sp.SetActiveCell(i, 2)

Select Case Trim(vCode)
    Case "01"
        sTitle = "2025년 6월 1일 한방첩약약재 제품코드"
        Lbl.Text = sTitle & " 업데이트..."
        Call tableDataAddODBCNew(svCon, "herbsmedbasis20250601", sTitle,
                                 Me.lblInfo, Me.Bar, "herbsmedbasis", False)
    Case "02"
        sTitle = "2025년 6월 1일 양방수가(신설)"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaNAdd(svCon, "sugan20250601", sTitle, Me.lblInfo, Me.Bar, "")
    Case "03"
        sTitle = "2025년 6월 1일 양방수가(변경)"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaUAdd(svCon, "sugau20250601", sTitle, Me.lblInfo, Me.Bar,
                      Me.chkName, Me.chkBigup,
                      "", False)
End Select
End If
End If
Next
sp = Nothing
    End Sub

    ''' <summary>
    ''' June 30 batch with four codes: herbal fee deletions and additions, then Western fee
    ''' deletions and additions.
    ''' </summary>
    Private Sub V10081260Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
Dim sTitle As String = ""
Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet

Dim lastR As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
For i = 0 To lastR
If sp.Rows(i).Visible = True Then
If sp.Cells(i, 0).Value <> False Then
Dim vCode As String = CType(sp.Cells(i, 1).Value, String)
sp.SetActiveCell(i, 2)

Select Case Trim(vCode)
    Case "01"
        sTitle = "2025년 6월 30일 한방수가(삭제)"
        Lbl.Text = sTitle & " 업데이트..."
        ' hsugaDAdd takes the same argument shape as sugaDAdd, ending in False.
        Call hsugaDAdd(svCon, "hsugad20250630", sTitle, Me.lblInfo, Me.Bar,
                      False)
    Case "02"
        sTitle = "2025년 6월 30일 한방수가(신설)"
        Lbl.Text = sTitle & " 업데이트..."
        Call hSugaNAdd(svCon, "hsugan20250630", sTitle, Me.lblInfo, Me.Bar, "")
    Case "03"
        sTitle = "2025년 6월 30일 양방수가(삭제)"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaDAdd(svCon, "sugad20250630", sTitle, Me.lblInfo, Me.Bar,
                      False)
    Case "04"
        sTitle = "2025년 6월 30일 양방수가(신설)"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaNAdd(svCon, "sugan20250630", sTitle, Me.lblInfo, Me.Bar, "")
End Select
End If
End If
Next
sp = Nothing
    End Sub

    ''' <summary>
    ''' July 1 batch with two codes, fee additions and fee changes; the change call passes chkName
    ''' and chkBigup like the other sugaUAdd calls.
    ''' </summary>
    Private Sub V10081300Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
Dim sTitle As String = ""
Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet

Dim lastR As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
For i = 0 To lastR
If sp.Rows(i).Visible = True Then
If sp.Cells(i, 0).Value <> False Then
Dim vCode As String = CType(sp.Cells(i, 1).Value, String)
sp.SetActiveCell(i, 2)

Select Case Trim(vCode)
    Case "01"
        sTitle = "2025년 7월 1일 양방수가(신설)"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaNAdd(svCon, "sugan20250701", sTitle, Me.lblInfo, Me.Bar, "")
    Case "02"
        sTitle = "2025년 7월 1일 양방수가(변경)"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaUAdd(svCon, "sugau20250701", sTitle, Me.lblInfo, Me.Bar, Me.chkName,
                      Me.chkBigup, "", False)
End Select
End If
End If
Next
sp = Nothing
    End Sub

    ''' <summary>
    ''' August 1 batch with three codes: herbal product codes, herbal preparations through
    ''' hYakgaAdd, and one non-dated load.
    ''' </summary>
    Private Sub V10081400Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
Dim sTitle As String = ""
Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet

Dim lastR As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
For i = 0 To lastR
If sp.Rows(i).Visible = True Then
If sp.Cells(i, 0).Value <> False Then
Dim vCode As String = CType(sp.Cells(i, 1).Value, String)
sp.SetActiveCell(i, 2)

Select Case Trim(vCode)
    Case "01"
        sTitle = "2025년 8월 1일 한방첩약약재 제품코드"
        Lbl.Text = sTitle & " 업데이트..."
        Call tableDataAddODBCNew(svCon, "herbsmedbasis20250801", sTitle,
                                 Me.lblInfo, Me.Bar, "herbsmedbasis", False)
    Case "02"
        sTitle = "2025년 8월 1일 한약제제"
        Lbl.Text = sTitle & " 업데이트..."
        ' hYakgaAdd receives chkName as its only check control, the same as hSugaUAdd.
        Call hYakgaAdd(svCon, "hyakga20250801", sTitle, Me.lblInfo, Me.Bar, Me.chkName)
    Case "03"
        sTitle = "영상검사 적정성평가 기본자료"
        Lbl.Text = sTitle & " 업데이트..."
        ' Here the source name and the target name are the same undated string, unlike the
        ' herbsmedbasis loads, whose source names carry a date suffix.
        Call tableDataAddODBCNew(svCon, "HiraStdFormAttr", sTitle,
                                 Me.lblInfo, Me.Bar, "HiraStdFormAttr", False)
End Select
End If
End If
Next
sp = Nothing
    End Sub

    ''' <summary>
    ''' August 1 follow-up with two codes, fee deletions then fee additions, run in row order like
    ''' every other method here.
    ''' </summary>
    Private Sub V10081410Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
Dim sTitle As String = ""
Dim sp As FarPoint.Win.Spread.SheetView = Me.sprConvList.ActiveSheet

Dim lastR As Integer = sp.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
For i = 0 To lastR
If sp.Rows(i).Visible = True Then
If sp.Cells(i, 0).Value <> False Then
Dim vCode As String = CType(sp.Cells(i, 1).Value, String)
sp.SetActiveCell(i, 2)

Select Case Trim(vCode)
    Case "01"
        sTitle = "2025년 8월 1일 양방수가(삭제)"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaDAdd(svCon, "sugad20250801", sTitle, Me.lblInfo, Me.Bar,
                      False)
    Case "02"
        sTitle = "2025년 8월 1일 양방수가(신설)"
        Lbl.Text = sTitle & " 업데이트..."
        Call sugaNAdd(svCon, "sugan20250801", sTitle, Me.lblInfo, Me.Bar, "")
End Select
End If
End If
Next
sp = Nothing
    End Sub


End Class
