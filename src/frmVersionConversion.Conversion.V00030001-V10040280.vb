' Runs the data conversion steps for one range of program versions, one method per version step,
' each given an open ODBC connection. Every method walks the active sheet of sprConvList from the
' top row to the last row holding data. It skips hidden rows and rows whose first cell equals
' False, then trims the code in the second cell and uses it to choose one helper call. The helper
' receives the connection, a data name, a caption and the form's lblInfo and Bar controls, after
' Lbl has been set to a caption. A few methods call ktTableInsert once before the loop, so that
' insert runs whether or not any row passes the filters.
Imports FarPoint.Win.Spread
Imports pelnodexModCommon.CommFunction
Imports pelnodexModComSpread.SpreadControl
Imports pelnodexVarSetup.modGlobalVariable
Imports pelnodexVarSetup.modIOMIADO
Imports System.Data.Odbc
Imports pelnodexModCommon


Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Handles version step V00030001. After one ktTableInsert call, codes 01 to 04 map to
    ''' hSugaUAdd, sugaDAdd, sugaNAdd and sugaUAdd. Helpers run in the order their rows appear on
    ''' the sheet, not in the order of the codes.
    ''' </summary>
    Private Sub V00030001Conversion(ByVal svCon As OdbcConnection)
        ' Li is reused as the For variable below and serves as the zero-based sheet row index.
        Dim Li As Integer = 0
        ' This call is not tied to any row, so it runs even when every row is hidden or filtered
        ' out. Its arguments are fixed literals.
        Call ktTableInsert("kt", "0916", "코로나19검사(본인부담20%)", "", "")
        ' Inside this With block, .Rows, .Cells and .SetActiveCell all refer to the sheet that was
        ' active when the block began.
        With sprConvList.ActiveSheet
            ' The last row with data. The loop includes that row.
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            ' Worked example: with lastRow = 3 the body runs four times, for Li = 0, 1, 2 and 3.
            ' When lastRow is below zero, the body never runs.
            For Li = 0 To lastRow
                ' A hidden row is skipped entirely, whatever its first cell holds, so hiding rows
                ' in the grid changes which steps run.
                If .Rows(Li).Visible = True Then
                    ' The first column gates the row. A value equal to False jumps to
                    ' ContinueNext, which sits just before Next, so the jump acts as a continue
                    ' for this row only.
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    ' The second column holds the step code as a String. Because it is trimmed
                    ' below, " 03 " selects case "03". An empty cell trims to "" and matches no
                    ' case.
                    Dim svGb As String = .Cells(Li, 1).Value
                    ' This moves the active cell to column 2 of the current row before the helper
                    ' runs, so the grid's selection follows the row being converted. It has no
                    ' effect on which helper is chosen.
                    .SetActiveCell(Li, 2)
                    ' Matching is exact text after trimming, so "1" does not match "01". Codes not
                    ' listed fall through with no action and no message.
                    Select Case Trim(svGb)
                        Case "01"       '2021년 5윌 1일 한방수가(신설)
                            ' The caption is written before the call so it names the step while
                            ' the helper runs. The next matching row overwrites it.
                            Lbl.Text = "2021년 5월 1일 한방수가(신설) 업데이트..."
                            ' Each helper takes the data name as its second argument and a caption
                            ' as its third, then the shared lblInfo and Bar controls. chkName is
                            ' passed through unchanged.
                            Call hSugaUAdd(svCon, "hsugau20210501", "2021년 5월 1일 한방수가(변경)", lblInfo, Bar, chkName)
                        Case "02"       '2021년 5월 1일 양방수가(삭제)
                            Lbl.Text = "2021년 5월 1일 양방수가(삭제) 업데이트..."
                            ' Every sugaDAdd call in this file passes False as the last argument.
                            ' Only the data name and caption differ between calls.
                            Call sugaDAdd(svCon, "sugad20210501", "2021년 5월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "03"       '2021년 5윌 1일 양방수가(신설)
                            Lbl.Text = "2021년 5월 1일 양방수가(신설) 업데이트..."
                            ' Every sugaNAdd call in this file ends with an empty string. Only the
                            ' data name and caption vary.
                            Call sugaNAdd(svCon, "sugan20210501", "2021년 5월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "04"
                            Lbl.Text = "2021년 5월 1일 양방수가(변경) 업데이트..."
                            ' Every sugaUAdd call in this file passes the same tail: chkName,
                            ' chkBigup, "", False. The data name and caption are the only per-step
                            ' inputs.
                            Call sugaUAdd(svCon, "sugau20210501", "2021년 5월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
' This label is the target of the GoTo on the first-column check. It is placed so the skipped row
' goes straight on to the next value of Li.
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V00030020, a second pass whose data names end in _2. It repeats the
    ''' ktTableInsert call of V00030001 with identical arguments, so running both steps requests the
    ''' same insert twice. How a repeat is treated rests with ktTableInsert.
    ''' </summary>
    Private Sub V00030020Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        ' This runs before any row check, exactly as in V00030001.
        Call ktTableInsert("kt", "0916", "코로나19검사(본인부담20%)", "", "")
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"
                            Lbl.Text = "2021년 5월 1일 한방수가(신설) 2차 업데이트..."
                            ' Here code 01 sends the _2 data set to hSugaUAdd. Codes are local to
                            ' each method, so the same code text can select a different helper in
                            ' another step.
                            Call hSugaUAdd(svCon, "hsugau20210501_2", "2021년 5월 1일 한방수가(변경) 2차", lblInfo, Bar, chkName)
                        Case "02"
                            Lbl.Text = "2021년 5월 1일 양방수가(변경) 2차 업데이트..."
                            ' Code 02 applies the second sugaUAdd pass. The trailing arguments
                            ' match the first pass.
                            Call sugaUAdd(svCon, "sugau20210501_2", "2021년 5월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V00030160. There is no pre-loop insert, and there are two codes: 01 runs
    ''' sugaNAdd and 02 runs sugaUAdd.
    ''' </summary>
    Private Sub V00030160Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        '--------------------------------------------------------------------------------------------------------------------------
        '2021년 6월 1일 양방 수가 업데이트 반영
        '-------------------------------------------------------------------------------------------------------------------------- 
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    ' The same first-column gate applies. A row that fails it has no caption shown
                    ' and no active-cell move.
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"       '2021년 6월 1일 양방수가(신설)
                            Lbl.Text = "2021년 6월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20210601", "2021년 6월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "02"       '2021년 6윌 1일 양방수가(변경)
                            Lbl.Text = "2021년 6월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20210601", "2021년 6월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V00030250, which has five codes, the most of any method here. Codes 01 to 04
    ''' run suga helpers, and 05 runs ICDAdd.
    ''' </summary>
    Private Sub V00030250Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        '--------------------------------------------------------------------------------------------------------------------------
        '2021년 7월 1일 양방 수가 업데이트 반영
        '-------------------------------------------------------------------------------------------------------------------------- 
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"
                            Lbl.Text = "2021년 7월 1일 한방수가(신설) 업데이트..."
                            ' hSugaNAdd takes the same argument shape as sugaNAdd, ending with an
                            ' empty string.
                            Call hSugaNAdd(svCon, "hsugan20210701", "2021년 7월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "02"       '2021년 7윌 1일 양방수가(삭제)
                            Lbl.Text = "2021년 7월 1일 양방수가(삭제) 업데이트..."
                            ' The deletion helper is reached only through code 02. If rows are
                            ' arranged so that 03 or 04 appear above 02, those run first.
                            Call sugaDAdd(svCon, "sugad20210701", "2021년 7월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "03"       '2021년 7윌 1일 양방수가(신설)
                            Lbl.Text = "2021년 7월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20210701", "2021년 7월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "04"       '2021년 7월 1일 양방수가(변경)
                            Lbl.Text = "2021년 7월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20210701", "2021년 7월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                        Case "05"
                            Lbl.Text = "2021년 7월 1일 ICD코드 업데이트..."
                            ' ICDAdd takes five arguments, with no trailing flag or string. Its
                            ' data name carries no suffix, unlike the other helpers' data names in
                            ' this file.
                            Call ICDAdd(svCon, "icd", "ICD코드", lblInfo, Bar)
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V00030260. Code 01 runs jhAdd, whose call shape matches sugaNAdd, and code 02
    ''' runs a second sugaUAdd pass on a _2 data set.
    ''' </summary>
    Private Sub V00030260Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        '--------------------------------------------------------------------------------------------------------------------------
        '2021년 7월 1일 양방 수가 업데이트 2차 반영
        '-------------------------------------------------------------------------------------------------------------------------- 
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"
                            Lbl.Text = "의료급여 보장기호 업데이트..."
                            ' jhAdd receives the same five shared arguments plus an empty string,
                            ' in the same order as sugaNAdd.
                            Call jhAdd(svCon, "jh20210701", "의료급여 보장기호", lblInfo, Bar, "")
                        Case "02"       '2021년 7월 1일 양방수가(변경) 2차
                            Lbl.Text = "2021년 7월 1일 양방수가(변경) 2차 업데이트..."
                            Call sugaUAdd(svCon, "sugau20210701_2", "2021년 7월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V00030340, which has a single code. Code 01 runs hmUpdate on a data name that
    ''' follows the sugau naming pattern, although hmUpdate is a different helper from sugaUAdd.
    ''' </summary>
    Private Sub V00030340Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        '--------------------------------------------------------------------------------------------------------------------------
        '2021년 7월 22일
        '-------------------------------------------------------------------------------------------------------------------------- 
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"       '2산년 7월 22일 CT,MRI,PET 항목코드 업데이트
                            Lbl.Text = "CT,MRI,PET 항목코드 업데이트..."
                            ' hmUpdate takes five arguments, with no chkName or chkBigup.
                            Call hmUpdate(svCon, "sugau20210722", "CT,MRI,PET 항목코드", lblInfo, Bar)
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V00030390. Codes 01 to 03 run hSugaNAdd, sugaNAdd and sugaUAdd in row order,
    ''' with no pre-loop insert.
    ''' </summary>
    Private Sub V00030390Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"       '2021년 8월 1일 한방수가(신설)
                            Lbl.Text = "2021년 8월 1일 한방수가(신설) 업데이트..."
                            Call hSugaNAdd(svCon, "hsugan20210801", "2021년 8월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "02"       '2021년 8월 1일 양방수가(신설)
                            Lbl.Text = "2021년 8월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20210801", "2021년 8월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "03"       '2021년 8월 1일 양방수가(변경)
                            Lbl.Text = "2021년 8월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20210801", "2021년 8월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V10030440, which has one code. Code 01 runs a single sugaUAdd pass.
    ''' </summary>
    Private Sub V10030440Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"       '2021년 8월 13일 양방수가(변경)
                            Lbl.Text = "2021년 8월 13일 양방수가(변경) 업데이트..."
                            ' This uses the same fixed sugaUAdd tail as the other steps, so
                            ' chkName and chkBigup are read at the moment of the call.
                            Call sugaUAdd(svCon, "sugau20210813", "2021년 8월 13일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V10030490. Codes 01, 02 and 03 run sugaDAdd, sugaNAdd and sugaUAdd.
    ''' </summary>
    Private Sub V10030490Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"       '2021년 9월 1일 양방수가(삭제)
                            Lbl.Text = "2021년 9월 1일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20210901", "2021년 9월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "02"       '2021년 9월 1일 양방수가(신설)
                            Lbl.Text = "2021년 9월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20210901", "2021년 9월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "03"       '2021년 9월 1일 양방수가(변경)
                            Lbl.Text = "2021년 9월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20210901", "2021년 9월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V10040050, with the same three-code pattern as V10030490 but its own data
    ''' names.
    ''' </summary>
    Private Sub V10040050Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"       '2021년 9월 30일 양방수가(삭제)
                            Lbl.Text = "2021년 9월 30일 양방수가(삭제) 업데이트..."
                            Call sugaDAdd(svCon, "sugad20210930", "2021년 9월 30일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "02"       '2021년 9월 30일 양방수가(신설)
                            Lbl.Text = "2021년 9월 30일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20210930", "2021년 9월 30일 양방수가(신설)", lblInfo, Bar, "")
                        Case "03"       '2021년 9월 30일 양방수가(변경)
                            Lbl.Text = "2021년 9월 30일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20210930", "2021년 9월 30일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V10040060. One ktTableInsert call runs before the loop, then codes 01 and 02
    ''' run sugaNAdd and sugaUAdd.
    ''' </summary>
    Private Sub V10040060Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        '--------------------------------------------------------------------------------------------------------------------------
        '2021년 10월 1일
        '-------------------------------------------------------------------------------------------------------------------------- 
        Call ktTableInsert("kt", "0175", "결핵환자재택의료관리료", "", "")
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"       '2021년 10월 1일 양방수가(신설)
                            Lbl.Text = "2021년 10월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20211001", "2021년 10월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "02"       '2021년 10월 1일 양방수가(변경)
                            Lbl.Text = "2021년 10월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20211001", "2021년 10월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub

    ''' <summary>
    ''' Handles step V10040070, which has one code. Code 01 runs mediListAdd.
    ''' </summary>
    Private Sub V10040070Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        '--------------------------------------------------------------------------------------------------------------------------
        '2021년 10월 1일
        '-------------------------------------------------------------------------------------------------------------------------- 
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"       '2021년 10월 1일 DRG별도 가산항목
                            Lbl.Text = "2021년 10월 1일 DRG별도 가산항목 업데이트..."
                            ' mediListAdd takes the same shape as sugaNAdd: the five shared
                            ' arguments plus an empty string.
                            Call mediListAdd(svCon, "medilist20211001", "2021년 10월 1일 DRG별도 가산항목", lblInfo, Bar, "")
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V10040090, which has one code. Code 01 runs sugaNAdd on a data set named with a
    ''' _2 suffix.
    ''' </summary>
    Private Sub V10040090Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        '--------------------------------------------------------------------------------------------------------------------------
        '2021년 10월 1일
        '-------------------------------------------------------------------------------------------------------------------------- 
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"       '2021년 10월 1일 재택치료 수가
                            Lbl.Text = "2021년 9월 25일 재택치료 수가 업데이트..."
                            Call sugaNAdd(svCon, "sugan20211001_2", "2021년 9월 25일 재택치료 수가", lblInfo, Bar, "")
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V10040150. A pre-loop ktTableInsert runs first, then code 01 runs sugaNAdd.
    ''' </summary>
    Private Sub V10040150Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        '--------------------------------------------------------------------------------------------------------------------------
        '2021년 11월 1일
        '-------------------------------------------------------------------------------------------------------------------------- 
        Call ktTableInsert("kt", "0340", "자가투여주사제", "", "")
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"       '2021년 11월 1일 양방수가(신설)
                            Lbl.Text = "2021년 11월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20211101", "2021년 11월 1일 양방수가(신설)", lblInfo, Bar, "")
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V10040190, which has one code. Code 01 calls pointPerPriceAdd with fixed
    ''' literal values.
    ''' </summary>
    Private Sub V10040190Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        '--------------------------------------------------------------------------------------------------------------------------
        '2022년 점수당단가
        '-------------------------------------------------------------------------------------------------------------------------- 
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"       '2022년 1월 1일 점수당단가
                            Lbl.Text = "2022년 점수당단가 업데이트..."
                            ' This call takes a key string and six numeric values. It is given
                            ' neither the connection nor lblInfo or Bar, so only Lbl is updated
                            ' for this step here.
                            Call pointPerPriceAdd("20220101", 94.2, 90.2, 78.4, 88.5, 92.6, 0)
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub

    ''' <summary>
    ''' Handles step V10040245. Codes 01, 02 and 03 run sugaDAdd, sugaNAdd and sugaUAdd.
    ''' </summary>
    Private Sub V10040245Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"
                            Lbl.Text = "2021년 12월 1일 양방수가(삭제) 업데이트..."
                            ' As elsewhere, deletion runs only when its own row is enabled and
                            ' visible. It does not depend on the other codes in this method.
                            Call sugaDAdd(svCon, "sugad20211201", "2021년 12월 1일 양방수가(삭제)", lblInfo, Bar, False)
                        Case "02"
                            Lbl.Text = "2021년 12월 1일 양방수가(신설) 업데이트..."
                            Call sugaNAdd(svCon, "sugan20211201", "2021년 12월 1일 양방수가(신설)", lblInfo, Bar, "")
                        Case "03"
                            Lbl.Text = "2021년 12월 1일 양방수가(변경) 업데이트..."
                            Call sugaUAdd(svCon, "sugau20211201", "2021년 12월 1일 양방수가(변경)", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V10040250, a second pass for two helpers. Codes 01 and 02 run sugaNAdd and
    ''' sugaUAdd on data names ending in _2.
    ''' </summary>
    Private Sub V10040250Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"
                            Lbl.Text = "2021년 12월 1일 양방수가(신설) 2차 업데이트..."
                            Call sugaNAdd(svCon, "sugan20211201_2", "2021년 12월 1일 양방수가(신설) 2차", lblInfo, Bar, "")
                        Case "02"
                            Lbl.Text = "2021년 12월 1일 양방수가(변경) 2차 업데이트..."
                            Call sugaUAdd(svCon, "sugau20211201_2", "2021년 12월 1일 양방수가(변경) 2차", lblInfo, Bar, chkName, chkBigup, "", False)
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
    ''' <summary>
    ''' Handles step V10040280, a third pass with one code. Code 01 runs sugaNAdd on a data name
    ''' ending in _3.
    ''' </summary>
    Private Sub V10040280Conversion(ByVal svCon As OdbcConnection)
        Dim Li As Integer = 0
        With sprConvList.ActiveSheet
            Dim lastRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            For Li = 0 To lastRow
                If .Rows(Li).Visible = True Then
                    If .Cells(Li, 0).Value = False Then GoTo ContinueNext
                    Dim svGb As String = .Cells(Li, 1).Value
                    .SetActiveCell(Li, 2)
                    Select Case Trim(svGb)
                        Case "01"
                            Lbl.Text = "2021년 12월 1일 양방수가(신설) 3차 업데이트..."
                            ' If the sheet holds several rows with code 01 that are visible and
                            ' enabled, this call runs once for each such row.
                            Call sugaNAdd(svCon, "sugan20211201_3", "2021년 12월 1일 양방수가(신설) 3차", lblInfo, Bar, "")
                    End Select
                End If
ContinueNext:
            Next
        End With
    End Sub
End Class
