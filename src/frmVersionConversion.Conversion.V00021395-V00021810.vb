' Runs the conversion steps the user has checked in the sprConvList grid, with one method per
' group of steps. Each method scans the active sheet from row 0 to the last row holding data,
' skipping hidden rows and rows whose column-0 check is not set. For each remaining row it trims
' the code in column 1 and dispatches it through a Select Case to a single helper call. Before
' that call it moves the active cell to column 2 of the row and writes a caption to Lbl. It then
' passes svCon, an identifier string, a description, lblInfo and Bar, plus chkName or chkBigup
' where the helper takes them. Steps run one at a time in grid row order, so nothing happens
' unless the grid has been filled and rows checked before a method is called.
Imports FarPoint.Win.Spread
Imports pelnodexModCommon

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

#Region "ZenmeNo List"
    ''' <summary>
    ''' Handles only code "01". A checked row with any other code falls into the empty Case Else and
    ''' does nothing. svCon is handed straight to the helper, and this method neither opens nor
    ''' closes it.
    ''' </summary>
    Private Sub V00021395Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
        Dim strChoice As String = ""

        With sprConvList.ActiveSheet
            ' GetLastNonEmptyRow with NonEmptyItemFlag.Data bounds the scan at the last row
            ' holding data, so trailing blank rows are never visited. If the sheet reports no data
            ' row, the bound is negative and For i = 0 To a negative number runs zero times.
            Dim vLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For i = 0 To vLastRow
                ' Hidden rows are skipped before the check cell is read, so a checked row that is
                ' out of view never runs.
                If .Rows(i).Visible = False Then Continue For

                ' The comparison is loose. An unchecked cell, or an empty one whose Value is
                ' Nothing, compares equal to False and the row is skipped. Only a True value lets
                ' the row through.
                If .Cells(i, 0).Value = False Then Continue For

                ' Column 1 holds the step code. It is trimmed at the Select, so a cell holding "
                ' 01 " still matches Case "01", while "1" matches nothing.
                strChoice = .Cells(i, 1).Value
                ' The active cell moves to column 2 of the current row before the caption is set
                ' and the helper is called. Every case in every method here follows this same
                ' order.
                .SetActiveCell(i, 2)

                Select Case Trim(strChoice)
                    Case "01" '2020년 9월 21일 양방수가(신설) 업데이트
                        Lbl.Text = "2020년 9월 21일 양방수가(신설) 업데이트..."
                        ' The fifth and sixth arguments hand the helper the lblInfo and Bar
                        ' controls. Every sugaNAdd and hSugaNAdd call here ends with an empty
                        ' string.
                        sugaNAdd(svCon, "sugan20200921", "2020년 9월 21일 양방수가(신설)", lblInfo, Bar, "")
                    ' The empty Case Else ignores unlisted codes without any message. A row added
                    ' to the grid with a new code needs a matching Case before it does anything.
                    Case Else
                End Select
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Dispatches six codes. If several rows are checked, they run in the order their rows appear
    ''' in the grid, not in code order, because the loop alone drives the sequence.
    ''' </summary>
    Private Sub V00021420Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
        Dim strChoice As String = ""

        With sprConvList.ActiveSheet
            Dim vLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For i = 0 To vLastRow
                If .Rows(i).Visible = False Then Continue For

                If .Cells(i, 0).Value = False Then Continue For

                strChoice = .Cells(i, 1).Value
                .SetActiveCell(i, 2)

                Select Case Trim(strChoice)
                    Case "01" '2020년 10월 1일 한방수가(삭제) 업데이트
                        Lbl.Text = "2020년 10월 1일 한방수가(삭제) 업데이트..."
                        ' Every hsugaDAdd and sugaDAdd call here ends with False.
                        hsugaDAdd(svCon, "hsugad20201001", "2020년 10월 1일 한방수가(삭제)", lblInfo, Bar, False)
                    Case "02" '2020년 10월 1일 한방수가(신설) 업데이트
                        Lbl.Text = "2020년 10월 1일 한방수가(신설) 업데이트..."
                        hSugaNAdd(svCon, "hsugan20201001", "2020년 10월 1일 한방수가(신설)", lblInfo, Bar, "")
                    Case "03" '2020년 10월 1일 한방수가(변경) 업데이트
                        Lbl.Text = "2020년 10월 1일 한방수가(변경) 업데이트..."
                        ' hSugaUAdd receives chkName as it stands, with no further flags. Its
                        ' argument list is shorter than sugaUAdd's.
                        hSugaUAdd(svCon, "hsugau20201001", "2020년 10월 1일 한방수가(변경)", lblInfo, Bar, chkName)
                    Case "04" '2020년 10월 1일 양방수가(삭제) 업데이트
                        Lbl.Text = "2020년 10월 1일 양방수가(삭제) 업데이트..."
                        sugaDAdd(svCon, "sugad20201001", "2020년 10월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "05" '2020년 10월 1일 양방수가(신설) 업데이트
                        Lbl.Text = "2020년 10월 1일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20201001", "2020년 10월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "06" '2020년 10월 1일 양방수가(변경) 업데이트
                        Lbl.Text = "2020년 10월 1일 양방수가(변경) 업데이트..."
                        ' Every sugaUAdd call here has the same tail after Bar: chkName, chkBigup,
                        ' an empty string, then False.
                        sugaUAdd(svCon, "sugau20201001", "2020년 10월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case Else
                End Select
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Unlike the other methods, this one does work before it reads the grid.
    ''' </summary>
    Private Sub V00021490Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
        Dim strChoice As String = ""

        ' When WSREC.HanbangYn is True, ktTableInsert runs once per call of this method, before
        ' the loop. It runs regardless of which rows are checked, even if none are, and it is not
        ' given svCon.
        If WSREC.HanbangYn = True Then
            ktTableInsert("hkt", "0140", "회송료", "", "")
        End If

        With sprConvList.ActiveSheet
            Dim vLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For i = 0 To vLastRow
                If .Rows(i).Visible = False Then Continue For

                If .Cells(i, 0).Value = False Then Continue For

                strChoice = .Cells(i, 1).Value
                .SetActiveCell(i, 2)

                Select Case Trim(strChoice)
                    Case "01" '2020년 10월 1일 한약제제 업데이트
                        Lbl.Text = "2020년 10월 1일 한약제제 업데이트..."
                        ' hYakgaAdd takes chkName after Bar, with no trailing flag, in the same
                        ' shape as hSugaUAdd.
                        hYakgaAdd(svCon, "hyakga20201001", "2020년 10월 1일 한약제제", lblInfo, Bar, chkName)
                    Case "02" '2020년 11월 1일 한방수가(삭제) 업데이트
                        Lbl.Text = "2020년 11월 1일 한방수가(삭제) 업데이트..."
                        hsugaDAdd(svCon, "hsugad20201101", "2020년 11월 1일 한방수가(삭제)", lblInfo, Bar, False)
                    Case "03" '2020년 11월 1일 한방수가(신설) 업데이트
                        Lbl.Text = "2020년 11월 1일 한방수가(신설) 업데이트..."
                        hSugaNAdd(svCon, "hsugan20201101", "2020년 11월 1일 한방수가(신설)", lblInfo, Bar, "")
                    Case "04" '2020년 11월 1일 양방수가(삭제) 업데이트
                        Lbl.Text = "2020년 11월 1일 양방수가(삭제) 업데이트..."
                        sugaDAdd(svCon, "sugad20201101", "2020년 11월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "05" '2020년 11월 1일 양방수가(신설) 업데이트
                        Lbl.Text = "2020년 11월 1일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20201101", "2020년 11월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "06" '2020년 11월 1일 양방수가(변경) 업데이트
                        Lbl.Text = "2020년 11월 1일 양방수가(변경) 업데이트..."
                        sugaUAdd(svCon, "sugau20201101", "2020년 11월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case Else
                End Select
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Three codes, each calling one of sugaDAdd, sugaNAdd or sugaUAdd once, in the order their
    ''' rows appear in the grid.
    ''' </summary>
    Private Sub V00021570Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
        Dim strChoice As String = ""

        With sprConvList.ActiveSheet
            Dim vLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For i = 0 To vLastRow
                If .Rows(i).Visible = False Then Continue For

                If .Cells(i, 0).Value = False Then Continue For

                strChoice = .Cells(i, 1).Value
                .SetActiveCell(i, 2)

                Select Case Trim(strChoice)
                    Case "01" '2020년 11월 19일 양방수가(삭제) 업데이트
                        Lbl.Text = "2020년 11월 19일 양방수가(삭제) 업데이트..."
                        sugaDAdd(svCon, "sugad20201119", "2020년 11월 19일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "02" '2020년 11월 19일 양방수가(신설) 업데이트
                        Lbl.Text = "2020년 11월 19일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20201119", "2020년 11월 19일 양방수가(신설)", lblInfo, Bar, "")
                    Case "03" '2020년 11월 19일 양방수가(변경) 업데이트
                        Lbl.Text = "2020년 11월 19일 양방수가(변경) 업데이트..."
                        sugaUAdd(svCon, "sugau20201119", "2020년 11월 19일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case Else
                End Select
            Next i
        End With
    End Sub

    ''' <summary>
    ''' The single step here does not pass svCon on, so the connection parameter goes unused in this
    ''' method.
    ''' </summary>
    Private Sub V00021620Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
        Dim strChoice As String = ""

        With sprConvList.ActiveSheet
            Dim vLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For i = 0 To vLastRow
                If .Rows(i).Visible = False Then Continue For

                If .Cells(i, 0).Value = False Then Continue For

                strChoice = .Cells(i, 1).Value
                .SetActiveCell(i, 2)

                Select Case Trim(strChoice)
                    Case "01" '2021년 점수당단가 업데이트
                        Lbl.Text = "2021년 점수당단가 업데이트..."
                        ' pointPerPriceAdd gets a string key and six numeric literals exactly as
                        ' written. Changing any literal changes only the arguments of this call.
                        pointPerPriceAdd("20210101", 90.9, 87.6, 77.3, 86.1, 89.8, 0.0)
                    Case Else
                End Select
            Next i
        End With
    End Sub

    ''' <summary>
    ''' A single step. Its helper sugaEngNameAdd takes svCon, an identifier, a caption, lblInfo and
    ''' Bar, with no trailing option argument.
    ''' </summary>
    Private Sub V00021660Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
        Dim strChoice As String = ""

        With sprConvList.ActiveSheet
            Dim vLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For i = 0 To vLastRow
                If .Rows(i).Visible = False Then Continue For

                If .Cells(i, 0).Value = False Then Continue For

                strChoice = .Cells(i, 1).Value
                .SetActiveCell(i, 2)

                Select Case Trim(strChoice)
                    Case "01" '수가 영문명칭 업데이트
                        Lbl.Text = "수가 영문명칭 업데이트..."
                        sugaEngNameAdd(svCon, "suga", "수가 영문명칭 업데이트", lblInfo, Bar)
                    Case Else
                End Select
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Same three-helper pattern as V00021570Conversion. Only the identifier and caption strings
    ''' passed differ.
    ''' </summary>
    Private Sub V00021680Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
        Dim strChoice As String = ""

        With sprConvList.ActiveSheet
            Dim vLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For i = 0 To vLastRow
                If .Rows(i).Visible = False Then Continue For

                If .Cells(i, 0).Value = False Then Continue For

                strChoice = .Cells(i, 1).Value
                .SetActiveCell(i, 2)

                Select Case Trim(strChoice)
                    Case "01" '2020년 12월 1일 양방수가(삭제) 업데이트
                        Lbl.Text = "2020년 12월 1일 양방수가(삭제) 업데이트..."
                        sugaDAdd(svCon, "sugad20201201", "2020년 12월 1일 양방수가(삭제)", lblInfo, Bar, False)
                    Case "02" '2020년 12월 1일 양방수가(신설) 업데이트
                        Lbl.Text = "2020년 12월 1일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20201201", "2020년 12월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "03" '2020년 12월 1일 양방수가(변경) 업데이트
                        Lbl.Text = "2020년 12월 1일 양방수가(변경) 업데이트..."
                        sugaUAdd(svCon, "sugau20201201", "2020년 12월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case Else
                End Select
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Only code "01" is handled. It calls sugaNAdd once, and all other codes are ignored.
    ''' </summary>
    Private Sub V00021730Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
        Dim strChoice As String = ""

        With sprConvList.ActiveSheet
            Dim vLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For i = 0 To vLastRow
                If .Rows(i).Visible = False Then Continue For

                If .Cells(i, 0).Value = False Then Continue For

                strChoice = .Cells(i, 1).Value
                .SetActiveCell(i, 2)

                Select Case Trim(strChoice)
                    Case "01" '2020년 12월 14일 양방수가(신설) 업데이트
                        Lbl.Text = "2020년 12월 14일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20201214", "2020년 12월 14일 양방수가(신설)", lblInfo, Bar, "")
                    Case Else
                End Select
            Next i
        End With
    End Sub

    ''' <summary>
    ''' The largest dispatch here, with eleven codes.
    ''' </summary>
    Private Sub V00021800Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
        Dim strChoice As String = ""

        With sprConvList.ActiveSheet
            Dim vLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For i = 0 To vLastRow
                If .Rows(i).Visible = False Then Continue For

                If .Cells(i, 0).Value = False Then Continue For

                strChoice = .Cells(i, 1).Value
                .SetActiveCell(i, 2)

                Select Case Trim(strChoice)
                    Case "01" '2020년 12월 24일 양방수가(신설) 업데이트
                        Lbl.Text = "2020년 12월 24일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20210101_II", "2020년 12월 24일 양방수가(신설)", lblInfo, Bar, "")
                    Case "02" '2020년 12월 24일 양방수가(변경) 업데이트
                        Lbl.Text = "2020년 12월 24일 양방수가(변경) 업데이트..."
                        sugaUAdd(svCon, "sugau20210101_II", "2020년 12월 24일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "03" '2021년 1월 1일 약국수가(신설) 업데이트
                        Lbl.Text = "2021년 1월 1일 약국수가(신설) 업데이트..."
                        ' pSugaUAdd takes chkName after Bar, with no further flags.
                        pSugaUAdd(svCon, "psugau20210101", "2021년 1월 1일 양방수가(변경)", lblInfo, Bar, chkName)
                    Case "04" '2021년 1월 1일 한방수가(신설) 업데이트
                        Lbl.Text = "2021년 1월 1일 한방수가(신설) 업데이트..."
                        hSugaNAdd(svCon, "hsugan20210101", "2021년 1월 1일 한방수가(신설)", lblInfo, Bar, "")
                    Case "05" '2021년 1월 1일 한방수가(변경) 업데이트
                        Lbl.Text = "2021년 1월 1일 한방수가(변경) 업데이트..."
                        hSugaUAdd(svCon, "hsugau20210101", "2021년 1월 1일 한방수가(변경)", lblInfo, Bar, chkName)
                    Case "06" '2021년 1월 1일 양방수가(신설) 업데이트
                        Lbl.Text = "2021년 1월 1일 양방수가(신설) 업데이트..."
                        sugaNAdd(svCon, "sugan20210101", "2021년 1월 1일 양방수가(신설)", lblInfo, Bar, "")
                    Case "07" '2021년 1월 1일 양방수가(변경) 첫번째 업데이트
                        Lbl.Text = "2021년 1월 1일 양방수가(변경) 첫번째 업데이트..."
                        ' Codes "07" to "11" call sugaUAdd with identifiers ending in _1 to _5.
                        ' Ticking all five runs them one after another, in the order their rows
                        ' sit in the grid.
                        sugaUAdd(svCon, "sugau20210101_1", "2021년 1월 1일 양방수가(변경) 첫번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "08" '2021년 1월 1일 양방수가(변경) 두번째 업데이트
                        Lbl.Text = "2021년 1월 1일 양방수가(변경) 두번째 업데이트..."
                        sugaUAdd(svCon, "sugau20210101_2", "2021년 1월 1일 양방수가(변경) 두번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "09" '2021년 1월 1일 양방수가(변경) 세번째 업데이트
                        Lbl.Text = "2021년 1월 1일 양방수가(변경) 세번째 업데이트..."
                        sugaUAdd(svCon, "sugau20210101_3", "2021년 1월 1일 양방수가(변경) 세번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "10" '2021년 1월 1일 양방수가(변경) 네번째 업데이트
                        Lbl.Text = "2021년 1월 1일 양방수가(변경) 네번째 업데이트..."
                        sugaUAdd(svCon, "sugau20210101_4", "2021년 1월 1일 양방수가(변경) 네번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case "11" '2021년 1월 1일 양방수가(변경) 다섯번째 업데이트
                        Lbl.Text = "2021년 1월 1일 양방수가(변경) 다섯번째 업데이트..."
                        sugaUAdd(svCon, "sugau20210101_5", "2021년 1월 1일 양방수가(변경) 다섯번째", lblInfo, Bar, chkName, chkBigup, "", False)
                    Case Else
                End Select
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Mixes a ghAdd call with hsugaDAdd, hSugaUAdd, sugaDAdd, sugaNAdd and sugaUAdd calls, whose
    ''' identifiers all end in _III. ghAdd takes only svCon, an identifier, a caption, lblInfo and
    ''' Bar.
    ''' </summary>
    Private Sub V00021810Conversion(ByVal svCon As Odbc.OdbcConnection)
        Dim i As Integer = 0
        Dim strChoice As String = ""

        With sprConvList.ActiveSheet
            Dim vLastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For i = 0 To vLastRow
                If .Rows(i).Visible = False Then Continue For

                If .Cells(i, 0).Value = False Then Continue For

                strChoice = .Cells(i, 1).Value
                .SetActiveCell(i, 2)

                Select Case Trim(strChoice)
                    Case "01" '2021년 공휴일 업데이트
                        Lbl.Text = "2021년 공휴일 업데이트..."
                        ' ghAdd is called without any of the check values the other helpers take.
                        ghAdd(svCon, "gh2021", "2021년 공휴일)", lblInfo, Bar)
                    Case "02" '2021년 1월 1일 한방수가(삭제) 3차 업데이트
                        Lbl.Text = "2021년 1월 1일 한방수가(삭제) 3차 업데이트..."
                        hsugaDAdd(svCon, "hsugad20210101_III", "2021년 1월 1일 한방수가(삭제) 3차", lblInfo, Bar, False)
                    Case "03" '2021년 1월 1일 한방수가(변경) 3차 업데이트
                        Lbl.Text = "2021년 1월 1일 한방수가(변경) 3차 업데이트..."
                        hSugaUAdd(svCon, "hsugau20210101_III", "2021년 1월 1일 한방수가(변경) 3차", lblInfo, Bar, chkName)
                    Case "04" '2021년 1월 1일 양방수가(삭제) 3차 업데이트
                        Lbl.Text = "2021년 1월 1일 양방수가(삭제) 3차 업데이트..."
                        sugaDAdd(svCon, "sugad20210101_III", "2021년 1월 1일 양방수가(삭제) 3차", lblInfo, Bar, False)
                    Case "05" '2021년 1월 1일 양방수가(신설) 3차 업데이트
                        Lbl.Text = "2021년 1월 1일 양방수가(신설) 3차 업데이트..."
                        sugaNAdd(svCon, "sugan20210101_III", "2021년 1월 1일 양방수가(신설) 3차", lblInfo, Bar, "")
                    Case "06" '2021년 1월 1일 양방수가(변경) 3차 업데이트
                        Lbl.Text = "2021년 1월 1일 양방수가(변경) 3차 업데이트..."
                        sugaUAdd(svCon, "sugau20210101_III", "2021년 1월 1일 양방수가(변경) 3차", lblInfo, Bar, chkName, chkBigup, "", False)
                    ' As in every method here, a checked row with an unmatched code still has its
                    ' active cell moved by SetActiveCell. Nothing else happens for that row.
                    Case Else
                End Select
            Next i
        End With
    End Sub

#End Region

End Class
