' Copies reference tables from a source read through an ODBC connection into target tables written
' through the module-level myCon, one Sub per target table. Each Sub checks that the source table
' exists and loads it whole into a DataTable. If there are rows, it may clear the target, then
' walks the rows, writing REPLACE statements and reporting progress to a caller-supplied label and
' bar. vCodeInSkAdd, jhAdd, skNAdd and ICDAdd send rows in batches of 3000 per statement, while
' ghAdd, brAdd and skDAdd send one statement per row. skDAdd only updates sk and hsk rows that
' already exist, so it changes nothing until those tables have been filled, as skNAdd does.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports MySql.Data.MySqlClient
Imports System.Data.Odbc
Imports pelnodexModCommon.modCommon
Imports DevComponents.DotNetBar
Imports pelnodexVarSetup.ModuleSetup

Partial Module modVersionConverio

    ''' <summary>
    ''' Fills vcodeinsk from the four vis_ columns of the source. deleteStr, when given, runs once
    ''' before any row is written. With groupDelete set, each run of rows sharing a vis_gubun and
    ''' vis_vcode first clears that pair from the target, so stale rows of that pair go while other
    ''' pairs are kept.
    ''' </summary>
    Public Sub vCodeInSkAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, Optional ByVal deleteStr As String = "", Optional ByVal groupDelete As Boolean = False)

        Dim DtTable As DataTable

        Dim layoutStr, InsertDataNew, InsertQuery As String
        Dim totalCount, aRecordCount As Integer
        Dim aRecordList As New List(Of String)

        Dim gubun As String
        Dim vcode As String
        Dim vGroup As String
        Dim tmpGroup As String = ""

        ' Runs before the source is checked, so it happens even when the Sub then finds nothing to
        ' copy.
        Call vCodeInSkTableChange()

        ' lblInfo and Bar are late bound under Option Strict Off: any object with Text and Value
        ' members works, and a missing member fails only at run time.
        lblInfo.Text = ""
        Bar.Value = 0

        ' When the source table is missing, a message box is shown and the target is left
        ' untouched.
        If Not tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "샘 플 회 사 (주)")
            Exit Sub
        End If

        ' The column list limits the result to four columns; the column list from TableLayout and
        ' every value group from TableInsertNew are both built from these same columns.
        DtTable = dataTableSelect(tbCon, "suga", tblName, "  vis_gubun, vis_vcode, vis_skcode, vis_dup ", "", "")

        ' An empty source returns before deleteStr runs, so the target is never cleared when
        ' nothing would refill it.
        If DtTable.Rows.Count < 1 Then
            DtTable.Dispose()
            DtTable = Nothing
            Exit Sub
        Else

            ' deleteStr runs against the target through myCon, not against the source connection
            ' tbCon.
            If Trim(deleteStr) <> "" Then
                My_EXECUTE(myCon, deleteStr, WSREC.DBDir)
            End If

            totalCount = DtTable.Rows.Count
            aRecordCount = 0
            ' The column list is built once from the first row, which exists because the count is
            ' at least 1; every batched value group must carry the same columns.
            layoutStr = TableLayout(DtTable.Rows.Item(0))

            For Each DtRow As DataRow In DtTable.Rows
                ' DoEvents lets the label and bar repaint during a long copy, and it also lets
                ' other UI events run mid-loop.
                Application.DoEvents()
                aRecordCount = aRecordCount + 1

                If groupDelete = True Then
                    gubun = Trim(DtRow.Item("vis_gubun") & "")
                    vcode = Trim(DtRow.Item("vis_vcode") & "")
                    vGroup = Trim(gubun) & Trim(vcode)
                    ' tmpGroup holds the previous row's pair, so the DELETE runs once per run of
                    ' consecutive rows. Rows (A,1),(A,1),(A,2) give two DELETEs, before the first
                    ' and the third row.
                    If Trim(tmpGroup) <> Trim(vGroup) Then
                        ' Backslashes and then single quotes are doubled so the value cannot end
                        ' the MySQL string literal early.
                        InsertQuery = " DELETE FROM vcodeinsk 
                  WHERE vis_gubun = '" & Replace(Replace(gubun, "\", "\\"), "'", "''") & "'
                  AND vis_vcode = '" & Replace(Replace(vcode, "\", "\\"), "'", "''") & "' "

                        ' The DELETE runs at once, while this row waits in aRecordList, so the
                        ' group is always cleared before its rows are written.
                        My_EXECUTE(myCon, InsertQuery, WSREC.DBDir)
                        tmpGroup = Trim(vGroup)
                    End If
                End If

                InsertDataNew = TableInsertNew(DtRow, "")

                lblInfo.Text = dispMessage & " ( " & aRecordCount & " / " & totalCount & " ) "

                ' Each entry is a value group that is joined with commas when the batch is
                ' flushed.
                aRecordList.Add(InsertDataNew)

                ' The batch is flushed every 3000 rows and at the last row. For 7500 rows,
                ' statements go out at 3000, 6000 and 7500, the last one carrying 1500 rows.
                ' Clearing the list afterwards keeps rows from being sent twice.
                If aRecordCount Mod 3000 = 0 OrElse aRecordCount = totalCount Then
                    ' With REPLACE INTO, a row whose primary or unique key already exists is
                    ' deleted and inserted again, so a rerun does not duplicate rows.
                    InsertQuery = " REPLACE INTO vcodeinsk " & layoutStr & " VALUES " & Join(aRecordList.ToArray(), ",")

                    My_EXECUTE(myCon, InsertQuery, WSREC.DBDir)
                    aRecordList.Clear()
                End If

                ' Progress is a percentage. Row 1 of 3 gives 33.33, which CLng rounds to 33, and
                ' row 2 of 3 gives 67; the last row always gives 100.
                Bar.Value = CLng((aRecordCount / totalCount) * 100)
            Next
            DtTable = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Takes the same batched path as vCodeInSkAdd into jh, with an optional deleteStr but no group
    ''' delete.
    ''' </summary>
    Public Sub jhAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, Optional ByVal deleteStr As String = "")

        Dim DtTable As DataTable

        Dim layoutStr, InsertDataNew, InsertQuery As String
        Dim totalCount, aRecordCount As Integer
        Dim aRecordList As New List(Of String)

        ' The jh table is handled on the target before the source is checked, so this runs even
        ' when no data follows.
        TableExist(myCon, "", WSREC.DBDir, "jh", True)

        lblInfo.Text = ""
        Bar.Value = 0

        If Not tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "샘 플 회 사 (주)")
            Exit Sub
        End If

        ' Here the jh column list is passed as the last argument of dataTableSelect, not as the
        ' fourth as in vCodeInSkAdd.
        DtTable = dataTableSelect(tbCon, "suga", tblName, "", "", " jh_saupkiho, jh_saupmyung, jh_yuhyung, jh_hal, jh_username, jh_fax, jh_etc1, jh_etc2, jh_etc3 ")

        If DtTable.Rows.Count < 1 Then
            DtTable.Dispose()
            DtTable = Nothing
            Exit Sub
        Else


            If Trim(deleteStr) <> "" Then
                My_EXECUTE(myCon, deleteStr, WSREC.DBDir)
            End If

            totalCount = DtTable.Rows.Count
            aRecordCount = 0
            layoutStr = TableLayout(DtTable.Rows.Item(0))

            For Each DtRow As DataRow In DtTable.Rows
                Application.DoEvents()
                aRecordCount = aRecordCount + 1
                InsertDataNew = TableInsertNew(DtRow, "")

                lblInfo.Text = dispMessage & " ( " & aRecordCount & " / " & totalCount & " ) "

                aRecordList.Add(InsertDataNew)

                If aRecordCount Mod 3000 = 0 OrElse aRecordCount = totalCount Then
                    InsertQuery = " REPLACE INTO jh " & layoutStr & " VALUES " & Join(aRecordList.ToArray(), ",")

                    My_EXECUTE(myCon, InsertQuery, WSREC.DBDir)

                    aRecordList.Clear()
                End If

                Bar.Value = CLng((aRecordCount / totalCount) * 100)
            Next
            DtTable = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Copies into gh one row per statement, with no deleteStr and no batching.
    ''' </summary>
    Public Sub ghAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object)

        Dim DtTable As DataTable

        Dim layoutStr, InsertDataNew, InsertQuery As String
        Dim totalCount, aRecordCount As Integer


        lblInfo.Text = ""
        Bar.Value = 0

        If Not tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "샘 플 회 사 (주)")
            Exit Sub
        End If

        DtTable = dataTableSelect(tbCon, "suga", tblName, "", "", "")

        If DtTable.Rows.Count < 1 Then
            DtTable.Dispose()
            DtTable = Nothing
            Exit Sub
        Else
            totalCount = DtTable.Rows.Count
            aRecordCount = 0
            layoutStr = TableLayout(DtTable.Rows.Item(0))

            For Each DtRow As DataRow In DtTable.Rows
                Application.DoEvents()
                aRecordCount = aRecordCount + 1
                ' TableInsert's output is wrapped in parentheses here, whereas the groups from
                ' TableInsertNew are joined as they are.
                InsertDataNew = TableInsert(DtRow)

                lblInfo.Text = dispMessage & " ( " & aRecordCount & " / " & totalCount & " ) "

                InsertQuery = " REPLACE INTO gh "
                InsertQuery = InsertQuery & layoutStr
                InsertQuery = InsertQuery & " VALUES ( " & InsertDataNew & ") "

                My_EXECUTE(myCon, InsertQuery, WSREC.DBDir)

                Bar.Value = CLng((aRecordCount / totalCount) * 100)
            Next
            DtTable.Dispose()
            DtTable = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Copies into br the same way as ghAdd: one REPLACE per row and no prior delete.
    ''' </summary>
    Public Sub brAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object)

        Dim DtTable As DataTable

        Dim layoutStr, InsertDataNew, InsertQuery As String
        Dim totalCount, aRecordCount As Integer


        lblInfo.Text = ""
        Bar.Value = 0

        If Not tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "샘 플 회 사 (주)")
            Exit Sub
        End If

        DtTable = dataTableSelect(tbCon, "suga", tblName, "", "", "")

        If DtTable.Rows.Count < 1 Then
            DtTable.Dispose()
            DtTable = Nothing
            Exit Sub
        Else
            totalCount = DtTable.Rows.Count
            aRecordCount = 0
            layoutStr = TableLayout(DtTable.Rows.Item(0))

            For Each DtRow As DataRow In DtTable.Rows
                Application.DoEvents()
                aRecordCount = aRecordCount + 1
                InsertDataNew = TableInsert(DtRow)

                lblInfo.Text = dispMessage & " ( " & aRecordCount & " / " & totalCount & " ) "

                InsertQuery = " REPLACE INTO br "
                InsertQuery = InsertQuery & layoutStr
                InsertQuery = InsertQuery & " VALUES ( " & InsertDataNew & ") "

                My_EXECUTE(myCon, InsertQuery, WSREC.DBDir)

                Bar.Value = CLng((aRecordCount / totalCount) * 100)
            Next
            DtTable = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Spreads each source row over sk, hsk and sknames, with the three lists flushed together
    ''' every 3000 rows and at the last row.
    ''' </summary>
    Public Sub skNAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object)

        Dim DtTable As DataTable

        Dim insertLayout As String
        Dim insertLayout1 As String

        Dim InsertDataNew, InsertData, InsertQuery As String
        Dim totalCount, aRecordCount As Integer
        Dim aDupSk As String
        Dim aDup As Integer
        Dim aRecordList As New List(Of String)
        Dim hRecordList As New List(Of String)
        Dim aRecordList1 As New List(Of String)


        lblInfo.Text = ""
        Bar.Value = 0

        If Not tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "샘 플 회 사 (주)")
            Exit Sub
        End If

        DtTable = dataTableSelect(tbCon, "suga", tblName, "", "", "")

        If DtTable.Rows.Count < 1 Then
            DtTable.Dispose()
            DtTable = Nothing
            Exit Sub
        Else

            ' The column lists are fixed instead of coming from TableLayout, because the source
            ' row also holds sk_dup and sk_yh, which are not listed here. TableInsertNew is told
            ' to leave those two out, so the remaining columns must match insertLayout in count
            ' and order.
            insertLayout = " ( sk_code, sk_ymd, sk_kormyung, sk_engmyung, sk_chcode, sk_kwamok, sk_mansung, sk_jungji, sk_username, sk_imperfect, sk_sex, sk_etc1, sk_etc2, sk_etc3, sk_agemax, sk_agemin, sk_notmain, sk_etc4, sk_etc5, sk_etc6 ) "
            insertLayout1 = " ( skn_code, skn_ymd, skn_ilyun, skn_kormyung, skn_engmyung, skn_etc1, skn_etc2, skn_etc3 ) "
            totalCount = DtTable.Rows.Count
            aRecordCount = 0

            For Each DtRow As DataRow In DtTable.Rows
                Application.DoEvents()
                aRecordCount = aRecordCount + 1

                aDup = DtRow.Item("sk_dup")
                aDupSk = Trim(DtRow.Item("sk_yh") & "")

                InsertDataNew = TableInsertNew(DtRow, "sk_dup, sk_yh")

                ' The sknames row is built by hand. sk_dup goes unquoted into skn_ilyun, both
                ' names pass through GetStr, and the three etc columns get empty strings.
                InsertData = " ( '" & Replace(Replace(Trim(DtRow.Item("sk_code") & ""), "\", "\\"), "'", "''") & "', '" & Replace(Replace(Trim(DtRow.Item("sk_ymd") & ""), "\", "\\"), "'", "''") & "', " & DtRow.Item("sk_dup") & ", '" & GetStr(Trim(DtRow.Item("sk_kormyung") & ""), 0) & "', '" & GetStr(Trim(DtRow.Item("sk_engmyung") & ""), 0) & "', '', '', '' ) "

                lblInfo.Text = dispMessage & " ( " & aRecordCount & " / " & totalCount & " ) "
                ' Only rows with sk_dup 1 reach sk or hsk; every other row goes only to sknames.
                ' sk_yh Y sends the row to sk only and H to hsk only. Any other value, blank
                ' included, sends it to both, and the match ignores case through UCase.
                If aDup = 1 Then
                    Select Case UCase(aDupSk)
                        Case "Y"
                            aRecordList.Add(InsertDataNew)
                        Case "H"
                            hRecordList.Add(InsertDataNew)
                        Case Else
                            aRecordList.Add(InsertDataNew)
                            hRecordList.Add(InsertDataNew)
                    End Select
                End If

                aRecordList1.Add(InsertData)

                If aRecordCount Mod 3000 = 0 OrElse aRecordCount = totalCount Then
                    InsertQuery = " REPLACE INTO sk " & insertLayout & " VALUES " & Join(aRecordList.ToArray(), ",")

                    ' A batch with no row for sk (or hsk) sends nothing there: an empty VALUES
                    ' list is a syntax error.
                    If aRecordList.Count > 0 Then My_EXECUTE(myCon, InsertQuery, WSREC.DBDir)

                    ' hsk is written only when WSREC.HanbangYn is set; otherwise the gathered
                    ' hRecordList is simply dropped by the Clear below.
                    If WSREC.HanbangYn = True AndAlso hRecordList.Count > 0 Then
                        InsertQuery = " REPLACE INTO hsk " & insertLayout & " VALUES " & Join(hRecordList.ToArray(), ",")

                        My_EXECUTE(myCon, InsertQuery, WSREC.DBDir)
                    End If

                    ' No count check is needed here, since every row adds to aRecordList1 and so
                    ' the list holds at least one group at each flush.
                    InsertQuery = " REPLACE INTO sknames " & insertLayout1 & " VALUES " & Join(aRecordList1.ToArray(), ",")

                    My_EXECUTE(myCon, InsertQuery, WSREC.DBDir)

                    ' All three lists are cleared together, so each table's next batch starts from
                    ' the same row.
                    aRecordList.Clear()
                    hRecordList.Clear()
                    aRecordList1.Clear()
                End If

                Bar.Value = CLng((aRecordCount / totalCount) * 100)
            Next
            DtTable = Nothing

        End If
    End Sub

    ''' <summary>
    ''' For each source row, sets sk_etc1 to that row's sk_ymd wherever sk_code matches, one UPDATE
    ''' per row. A code with no target row changes nothing, and when several source rows share a
    ''' code, the last one wins.
    ''' </summary>
    Public Sub skDAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object)

        Dim DtTable As DataTable

        Dim InsertQuery As String
        Dim totalCount, aRecordCount As Integer
        Dim sk_code, sk_ymd As String


        lblInfo.Text = ""
        Bar.Value = 0

        If Not tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "샘 플 회 사 (주)")
            Exit Sub
        End If

        DtTable = dataTableSelect(tbCon, "suga", tblName, "", "", "")

        If DtTable.Rows.Count < 1 Then
            DtTable.Dispose()
            DtTable = Nothing
            Exit Sub
        Else
            totalCount = DtTable.Rows.Count
            aRecordCount = 0

            For Each DtRow As DataRow In DtTable.Rows
                Application.DoEvents()
                aRecordCount = aRecordCount + 1

                sk_code = Trim(DtRow.Item("sk_code") & "") : sk_ymd = Trim(DtRow.Item("sk_ymd") & "")

                lblInfo.Text = dispMessage & " ( " & aRecordCount & " / " & totalCount & " ) "


                InsertQuery = " UPDATE sk SET "
                InsertQuery = InsertQuery & " sk_etc1 = '" & Replace(Replace(sk_ymd, "\", "\\"), "'", "''") & "' "
                InsertQuery = InsertQuery & " WHERE sk_code = '" & Replace(Replace(sk_code, "\", "\\"), "'", "''") & "' "

                My_EXECUTE(myCon, InsertQuery, WSREC.DBDir)

                ' The same update is applied to hsk only when WSREC.HanbangYn is set, matching
                ' when skNAdd writes hsk.
                If WSREC.HanbangYn = True Then
                    InsertQuery = " UPDATE hsk SET "
                    InsertQuery = InsertQuery & " sk_etc1 = '" & Replace(Replace(sk_ymd, "\", "\\"), "'", "''") & "' "
                    InsertQuery = InsertQuery & " WHERE sk_code = '" & Replace(Replace(sk_code, "\", "\\"), "'", "''") & "' "

                    My_EXECUTE(myCon, InsertQuery, WSREC.DBDir)
                End If

                Bar.Value = CLng((aRecordCount / totalCount) * 100)
            Next
            DtTable = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Creates the icd table in WSREC.DBDir if it is absent; an existing table is left as it is.
    ''' </summary>
    Public Sub IcdTableCreate()
        Dim strQuery As String = ""

        ' Under On Error Resume Next, any error while building or running the statement is skipped
        ' and the Sub returns normally, so callers cannot tell from it whether icd exists.
        On Error Resume Next
        strQuery = " CREATE TABLE IF NOT EXISTS " & WSREC.DBDir & ".icd ( "
        strQuery &= " icd_code VARCHAR(20) NOT NULL , "
        strQuery &= " icd_myung VARCHAR(255) DEFAULT '', "
        strQuery &= " icd_smal VARCHAR(20) DEFAULT '', "
        strQuery &= " icd_etc1 VARCHAR(255) DEFAULT '', "
        strQuery &= " icd_etc2 VARCHAR(255) DEFAULT '', "
        strQuery &= " icd_etc3 VARCHAR(255) DEFAULT '', "
        strQuery &= " icd_etc4 VARCHAR(255) DEFAULT '', "
        strQuery &= " icd_etc5 VARCHAR(255) DEFAULT '', "
        strQuery &= " PRIMARY KEY (icd_code))  "
        ' Only a DBEtc of "4" adds the Aria engine options; any other value leaves the engine to
        ' the server's default.
        If WSREC.DBEtc = "4" Then
            strQuery &= " ENGINE=Aria, Row_Format=Page, Transactional=0 "
        End If
        My_EXECUTE(myCon, strQuery, WSREC.DBDir)

        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Makes sure icd exists, then copies the source into it in batches of 3000 the way
    ''' vCodeInSkAdd does, without any prior delete.
    ''' </summary>
    Public Sub ICDAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object)

        Dim DtTable As DataTable

        Dim layoutStr, InsertDataNew, InsertQuery As String
        Dim totalCount, aRecordCount As Integer
        Dim aRecordList As New List(Of String)


        ' This runs before the source check, so icd can be created and left empty when the source
        ' table is missing.
        Call IcdTableCreate()

        lblInfo.Text = ""
        Bar.Value = 0

        If Not tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "샘 플 회 사 (주)")
            Exit Sub
        End If

        DtTable = dataTableSelect(tbCon, "suga", tblName, "", "", "")

        If DtTable.Rows.Count < 1 Then
            DtTable.Dispose()
            DtTable = Nothing
            Exit Sub
        Else
            totalCount = DtTable.Rows.Count
            aRecordCount = 0
            layoutStr = TableLayout(DtTable.Rows.Item(0))

            For Each DtRow As DataRow In DtTable.Rows
                Application.DoEvents()
                aRecordCount = aRecordCount + 1

                InsertDataNew = TableInsertNew(DtRow, "")

                lblInfo.Text = dispMessage & " ( " & aRecordCount & " / " & totalCount & " ) "

                aRecordList.Add(InsertDataNew)

                If aRecordCount Mod 3000 = 0 OrElse aRecordCount = totalCount Then
                    InsertQuery = " REPLACE INTO icd " & layoutStr & " VALUES " & Join(aRecordList.ToArray(), ",")

                    My_EXECUTE(myCon, InsertQuery, WSREC.DBDir)
                    aRecordList.Clear()
                End If

                Bar.Value = CLng((aRecordCount / totalCount) * 100)
            Next
            DtTable = Nothing

        End If
    End Sub


End Module
