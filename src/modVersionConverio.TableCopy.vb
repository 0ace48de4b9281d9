' Copies rows into suga, hsuga, medilist, labsite and other tables of the database behind myCon,
' and reads one price back from jk. Rows come either from a sugaRecord or from a source table read
' over a MySqlConnection or OdbcConnection. A sugaRecord is written one statement per record, or
' turned into value tuples that are gathered in a list and sent as multi-row statements of about
' 3000 tuples. For a source table, the first row fixes the column list used for every statement.
' Every row copy uses REPLACE INTO, and text values pass through sqlLiteralText before being put
' inside quotes, while progress goes to late-bound label and bar objects.
Option Strict Off
Option Explicit On

Imports MySql.Data.MySqlClient
Imports System.Data.Odbc
Imports pelnodexModCommon.modCommon

Partial Module modVersionConverio

    ''' <summary>
    ''' Returns jk_bodanga from the jk row for ysCode with the latest jk_ymd not after Ymd. The DESC
    ''' order puts that row first, and only row 0 is read. With rows at ymd values A &lt; B &lt; C
    ''' and Ymd between B and C, B's price comes back. No row, or a value that is not numeric after
    ''' trimming, gives 0.
    ''' </summary>
    Public Function jumsuDangDangaSeek(ysCode As String, Ymd As String) As Double
        '‘Ymd’시점의 유효단가를 Return

        Dim sSql As String = " SELECT jk_bodanga FROM jk "
        sSql = sSql & " WHERE jk_code = '" & sqlLiteralText(ysCode) & "' "
        sSql = sSql & " AND jk_ymd <= '" & sqlLiteralText(Ymd) & "' "
        sSql = sSql & " ORDER BY jk_ymd DESC "

        Dim dt As DataTable = My_SELECT(myCon, sSql, WSREC.DBDir)
        If dt.Rows.Count = 0 Then
            jumsuDangDangaSeek = 0
        Else
            jumsuDangDangaSeek = 0
            ' Appending an empty string turns a DBNull cell into text before Trim and the numeric
            ' test.
            If IsNumerics(Trim(dt.Rows(0)("jk_bodanga") & "")) Then
                ' The value is converted with CDec, then widened to the Double return type.
                jumsuDangDangaSeek = CDec(Trim(dt.Rows(0)("jk_bodanga") & ""))
            End If
        End If
        dt = Nothing
    End Function

    '--------------------------------------------------------------------------
    '-       수가원장 Table에 Insert 한다
    '--------------------------------------------------------------------------
    Public Sub sugaTableInsert(suR As sugaRecord)
        ' MySQL REPLACE deletes any existing row with the same primary or unique key and then
        ' inserts, so a rerun overwrites rather than fails. su_hemo and su_child are not listed,
        ' so a replaced row gets their column defaults.
        Dim sSql As String = " REPLACE INTO suga "
        sSql = sSql & " ( su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_gasan, su_susul, su_ldanga, su_danga, su_ydanga, su_jumsu, su_sanmyung, su_jang, su_sub, su_sbunryu, su_gu, su_jungji, "
        sSql = sSql & " su_hcode, su_mcode, su_multiple, su_gonghyu, su_simya, su_nai, su_noin, su_ilban, su_hyungbu, su_sunghyung, su_neuro, su_ldrg, su_wdrg, su_er, su_drg, "
        sSql = sSql & " su_notjabo, su_quality, su_xray, su_spcode, su_np ) "
        sSql = sSql & " VALUES ( "
        ' The four numeric fields lDanga, Danga, yDanga and Jumsu go in unquoted as their string
        ' form. Every other value is escaped and wrapped in single quotes.
        sSql = sSql & " '" & sqlLiteralText(suR.Code) & "', '" & sqlLiteralText(suR.Ymd) & "', '" & sqlLiteralText(suR.Bunryu) & "', '" & sqlLiteralText(suR.korMyung) & "', '" & sqlLiteralText(suR.engMyung) & "', '" & sqlLiteralText(suR.Gasan) & "', '" & sqlLiteralText(suR.Susul) & "', " & suR.lDanga & ", " & suR.Danga & ", " & suR.yDanga & ", " & suR.Jumsu & ", "
        ' su_jungji is written as an empty string here and is not taken from the record.
        sSql = sSql & " '" & sqlLiteralText(suR.Sanmyung) & "', '" & sqlLiteralText(suR.Jang) & "', '" & sqlLiteralText(suR.Subs) & "', '" & sqlLiteralText(suR.sBunryu) & "', '" & sqlLiteralText(suR.Gu) & "', '', '" & sqlLiteralText(suR.hCode) & "', '" & sqlLiteralText(suR.mCode) & "', '" & sqlLiteralText(suR.Multiple) & "', '" & sqlLiteralText(suR.Gonghyu) & "', '" & sqlLiteralText(suR.Simya) & "', "
        sSql = sSql & " '" & sqlLiteralText(suR.Nai) & "', '" & sqlLiteralText(suR.Noin) & "', '" & sqlLiteralText(suR.Ilban) & "', '" & sqlLiteralText(suR.Hyungbu) & "', '" & sqlLiteralText(suR.Sunghyung) & "', '" & sqlLiteralText(suR.Neuro) & "', '" & sqlLiteralText(suR.lDrg) & "', '" & sqlLiteralText(suR.wDrg) & "', '" & sqlLiteralText(suR.ER) & "', '" & sqlLiteralText(suR.Drg) & "', "
        sSql = sSql & " '" & sqlLiteralText(suR.jaboNot) & "', '" & sqlLiteralText(suR.Quality) & "', '" & sqlLiteralText(suR.Xray) & "', '" & sqlLiteralText(suR.spCode) & "', '" & sqlLiteralText(suR.Np) & "' ) "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)
    End Sub

#Region "배치수가변환"
    ''' <summary>
    ''' Returns the statement head with the 39-column list, ending at VALUES, to which comma-joined
    ''' tuples from sugaInsertMaking can be appended. The column order must match the tuple order.
    ''' </summary>
    Private Function sugaSqlBase() As String
        Dim sSql As String = " REPLACE INTO suga "
        sSql = sSql & " ( su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_gasan, su_susul, su_ldanga, su_danga, su_ydanga, su_jumsu, su_sanmyung, su_jang, su_sub, su_sbunryu, su_gu, su_jungji, "
        sSql = sSql & " su_hcode, su_mcode, su_multiple, su_gonghyu, su_simya, su_nai, su_noin, su_ilban, su_hyungbu, su_sunghyung, su_neuro, su_ldrg, su_wdrg, su_er, su_drg, "
        sSql = sSql & " su_notjabo, su_quality, su_xray, su_spcode, su_np, su_hemo, su_child ) "
        sSql = sSql & " VALUES  "
        sugaSqlBase = sSql
    End Function

    ''' <summary>
    ''' Builds one parenthesized value tuple in the same column order as sugaSqlBase and appends it
    ''' to sqlList without touching the database. The list is later sent by sugaTableBatchInsert,
    ''' and su_jungji is again an empty string.
    ''' </summary>
    Private Sub sugaInsertMaking(suR As sugaRecord, sqlList As List(Of String))
        Dim sSql As String = " ( '" & sqlLiteralText(suR.Code) & "', '" & sqlLiteralText(suR.Ymd) & "', '" & sqlLiteralText(suR.Bunryu) & "', '" & sqlLiteralText(suR.korMyung) & "', '" & sqlLiteralText(suR.engMyung) & "', '" & sqlLiteralText(suR.Gasan) & "', '" & sqlLiteralText(suR.Susul) & "', " & suR.lDanga & ", " & suR.Danga & ", " & suR.yDanga & ", " & suR.Jumsu & ", "
        sSql = sSql & " '" & sqlLiteralText(suR.Sanmyung) & "', '" & sqlLiteralText(suR.Jang) & "', '" & sqlLiteralText(suR.Subs) & "', '" & sqlLiteralText(suR.sBunryu) & "', '" & sqlLiteralText(suR.Gu) & "', '', '" & sqlLiteralText(suR.hCode) & "', '" & sqlLiteralText(suR.mCode) & "', '" & sqlLiteralText(suR.Multiple) & "', '" & sqlLiteralText(suR.Gonghyu) & "', '" & sqlLiteralText(suR.Simya) & "', "
        sSql = sSql & " '" & sqlLiteralText(suR.Nai) & "', '" & sqlLiteralText(suR.Noin) & "', '" & sqlLiteralText(suR.Ilban) & "', '" & sqlLiteralText(suR.Hyungbu) & "', '" & sqlLiteralText(suR.Sunghyung) & "', '" & sqlLiteralText(suR.Neuro) & "', '" & sqlLiteralText(suR.lDrg) & "', '" & sqlLiteralText(suR.wDrg) & "', '" & sqlLiteralText(suR.ER) & "', '" & sqlLiteralText(suR.Drg) & "', "
        sSql = sSql & " '" & sqlLiteralText(suR.jaboNot) & "', '" & sqlLiteralText(suR.Quality) & "', '" & sqlLiteralText(suR.Xray) & "', '" & sqlLiteralText(suR.spCode) & "', '" & sqlLiteralText(suR.Np) & "', '" & sqlLiteralText(suR.Hemo) & "', '" & sqlLiteralText(suR.Child) & "' ) "
        sqlList.Add(sSql)
    End Sub

    '--------------------------------------------------------------------------
    '-       수가원장 Table에 Insert 한다
    '--------------------------------------------------------------------------
    Private Sub sugaTableBatchInsert(sqlList As List(Of String), Bar As Object)
        Dim sSql As String
        Dim i As Integer = 0

        ' Bar is late-bound, so any object with settable Value and Text properties works; a
        ' missing member fails only at run time.
        Bar.Value = 0
        Bar.Text = ""

        ' This head repeats sugaSqlBase column for column, and the tuples from sugaInsertMaking
        ' rely on both staying in step.
        sSql = " REPLACE INTO suga "
        sSql = sSql & " ( su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_gasan, su_susul, su_ldanga, su_danga, su_ydanga, su_jumsu, su_sanmyung, su_jang, su_sub, su_sbunryu, su_gu, su_jungji, "
        sSql = sSql & " su_hcode, su_mcode, su_multiple, su_gonghyu, su_simya, su_nai, su_noin, su_ilban, su_hyungbu, su_sunghyung, su_neuro, su_ldrg, su_wdrg, su_er, su_drg, "
        sSql = sSql & " su_notjabo, su_quality, su_xray, su_spcode, su_np, su_hemo, su_child ) "
        sSql = sSql & " VALUES  "

        Dim bundleList As New List(Of String)
        Dim MaxRow As Integer = sqlList.Count
        Dim rowCount As Integer = 0

        For i = 0 To sqlList.Count - 1
            rowCount = rowCount + 1
            bundleList.Add(sqlList(i))
            ' Flushes when i reaches a nonzero multiple of 3000 or the last index. Because i
            ' starts at 0, the first statement holds 3001 tuples and later ones hold 3000. With
            ' 7000 tuples, statements go out at i = 3000, 6000 and 6999, carrying 3001, 3000 and
            ' 999. An empty list runs no statement and leaves Bar at 0.
            If (i > 0 AndAlso i Mod 3000 = 0) OrElse i = (sqlList.Count - 1) Then
                Dim bundleSql As String = sSql & Join(bundleList.ToArray(), ",")
                My_EXECUTE(myCon, bundleSql, WSREC.DBDir)
                bundleList.Clear()
            End If

            With Bar
                ' The / operator divides in floating point before CLng rounds, so row 1 of 3 shows
                ' 33 and the last row shows 100. MaxRow cannot be zero inside the loop.
                .Value = CLng(rowCount / MaxRow * 100)
                .Text = .Value & " %"
            End With
        Next
    End Sub

    ''' <summary>
    ''' Writes one record to hsuga with the shorter 17-column layout. Unlike the suga writers,
    ''' su_jungji takes the record's Jungji.
    ''' </summary>
    Public Sub hsugaTableInsert(suR As sugaRecord)
        Dim sSql As String = " REPLACE INTO hsuga "
        sSql = sSql & " ( su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_gasan, su_susul, su_ldanga, su_danga, su_ydanga, su_jumsu, su_sanmyung, su_jang, su_sub, su_sbunryu, su_gu, su_jungji ) "
        sSql = sSql & " VALUES ( "
        sSql = sSql & " '" & sqlLiteralText(suR.Code) & "', '" & sqlLiteralText(suR.Ymd) & "', '" & sqlLiteralText(suR.Bunryu) & "', '" & sqlLiteralText(suR.korMyung) & "', '" & sqlLiteralText(suR.engMyung) & "', '" & sqlLiteralText(suR.Gasan) & "', '" & sqlLiteralText(suR.Susul) & "', " & suR.lDanga & ", "
        sSql = sSql & " " & suR.Danga & ", " & suR.yDanga & ", " & suR.Jumsu & ", '" & sqlLiteralText(suR.Sanmyung) & "', '" & sqlLiteralText(suR.Jang) & "', '" & sqlLiteralText(suR.Subs) & "', '" & sqlLiteralText(suR.sBunryu) & "', '" & sqlLiteralText(suR.Gu) & "', '" & sqlLiteralText(suR.Jungji) & "' ) "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)
    End Sub

    ''' <summary>
    ''' Builds the tuple for hsugaTableBatchInsert, matching its 17-column head; Jungji is taken
    ''' from the record.
    ''' </summary>
    Private Sub hsugaInsertMaking(suR As sugaRecord, sqlList As List(Of String))
        Dim sSql As String = " ( '" & sqlLiteralText(suR.Code) & "', '" & sqlLiteralText(suR.Ymd) & "', '" & sqlLiteralText(suR.Bunryu) & "', '" & sqlLiteralText(suR.korMyung) & "', '" & sqlLiteralText(suR.engMyung) & "', '" & sqlLiteralText(suR.Gasan) & "', '" & sqlLiteralText(suR.Susul) & "', " & suR.lDanga & ", "
        sSql = sSql & " " & suR.Danga & ", " & suR.yDanga & ", " & suR.Jumsu & ", '" & sqlLiteralText(suR.Sanmyung) & "', '" & sqlLiteralText(suR.Jang) & "', '" & sqlLiteralText(suR.Subs) & "', '" & sqlLiteralText(suR.sBunryu) & "', '" & sqlLiteralText(suR.Gu) & "', '" & sqlLiteralText(suR.Jungji) & "' ) "
        sqlList.Add(sSql)
    End Sub

    '--------------------------------------------------------------------------
    '-       수가원장 Table에 Insert 한다
    '--------------------------------------------------------------------------
    Private Sub hsugaTableBatchInsert(sqlList As List(Of String), Bar As Object)
        Dim sSql As String
        Dim i As Integer = 0

        Bar.Value = 0
        Bar.Text = ""

        sSql = " REPLACE INTO hsuga "
        sSql = sSql & " ( su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_gasan, su_susul, su_ldanga, su_danga, su_ydanga, su_jumsu, su_sanmyung, su_jang, su_sub, su_sbunryu, su_gu, su_jungji ) "
        sSql = sSql & " VALUES  "

        Dim bundleList As New List(Of String)
        Dim MaxRow As Integer = sqlList.Count
        Dim rowCount As Integer = 0

        For i = 0 To sqlList.Count - 1
            rowCount = rowCount + 1
            bundleList.Add(sqlList(i))
            ' Batching is the same as in sugaTableBatchInsert: 3001 tuples in the first statement,
            ' 3000 per statement after that, and the remainder at the last index.
            If (i > 0 AndAlso i Mod 3000 = 0) OrElse i = (sqlList.Count - 1) Then
                Dim bundleSql As String = sSql & Join(bundleList.ToArray(), ",")
                My_EXECUTE(myCon, bundleSql, WSREC.DBDir)
                bundleList.Clear()
            End If

            With Bar
                .Value = CLng(rowCount / MaxRow * 100)
                .Text = .Value & " %"
            End With
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Creates dstTbl in the myCon database from the definition that createStatementSeek reads for
    ''' tblName over tbCon. A blank dstTbl means the target has the source's name.
    ''' </summary>
    Private Sub createNewTable(tbCon As MySqlConnection, dbName As String, tblName As String, Optional dstTbl As String = "")
        Dim sql As String = ""
        If Trim(dstTbl) = "" Then dstTbl = tblName
        ' Any error from reading the definition or from the CREATE is ignored: a missing source
        ' gives no definition (the caller's tableCheckMaria reports it), and an existing target
        ' table is left as it is and the copy continues.
        On Error Resume Next
        sql = createStatementSeek(tbCon, "suga", tblName, dstTbl)
        If Trim(sql) = "" Then Return
        My_EXECUTE(myCon, sql, WSREC.DBDir)
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' ODBC counterpart of createNewTable. With isDrop, the target is dropped first so it is
    ''' rebuilt from the current source definition, and a drop error such as a missing table is
    ''' ignored.
    ''' </summary>
    Private Sub createNewTableODBC(tbCon As OdbcConnection, dbName As String, tblName As String, Optional dstTbl As String = "", Optional isDrop As Boolean = False)
        Dim sql As String = ""
        If Trim(dstTbl) = "" Then dstTbl = tblName
        If isDrop = True Then
            On Error Resume Next
            My_EXECUTE(myCon, " DROP TABLE " & dstTbl & " ", WSREC.DBDir)
            On Error GoTo 0
        End If
        ' A missing source gives no definition (the caller's tableCheck reports it); an error from
        ' the CREATE, such as an existing target, is ignored.
        On Error Resume Next
        sql = createStatementSeekODBC(tbCon, "suga", tblName, dstTbl)
        If Trim(sql) = "" Then Return

        ' Only the first occurrence of the exact text TYPE=MyISAM is swapped for the Aria clause.
        ' Replace compares case-sensitively by default, so a definition worded differently is sent
        ' unchanged.
        sql = Replace(sql, "TYPE=MyISAM", "ENGINE=Aria DEFAULT CHARSET=utf8 PAGE_CHECKSUM=1 ROW_FORMAT=PAGE TRANSACTIONAL=0", 1)

        My_EXECUTE(myCon, sql, WSREC.DBDir)
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Copies every row of tblName, read over tbCon, into dstTbl on myCon with one REPLACE per row.
    ''' The target is created first and the source checked second. A missing source shows a message
    ''' and stops, while an empty one returns silently.
    ''' </summary>
    Public Sub tableDataAdd(tbCon As MySqlConnection, tblName As String, dispMessage As String, lblInfo As Object,
                            Bar As Object, Optional dstTbl As String = "")
        If Trim(dstTbl) = "" Then dstTbl = tblName
        Call createNewTable(tbCon, "suga", tblName, dstTbl)
        lblInfo.Text = ""
        Bar.Value = 0
        If tableCheckMaria(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "샘 플 회 사 (주)")
            Return
        End If

        Dim tblDt As DataTable = dataTableSelectMaria(tbCon, "suga", tblName, "", "")
        If tblDt.Rows.Count < 1 Then
            tblDt.Dispose()
            tblDt = Nothing
            Return
        End If

        Dim sSql As String, sSet As String, dataRec As String
        Dim MaxRow As Long = tblDt.Rows.Count
        Dim rowCount As Long = 0
        ' The column list comes from the first row only. Every row's values from TableInsert are
        ' expected in that order and are wrapped in parentheses below.
        sSet = TableLayout(tblDt.Rows(0))

        For Each oRow As DataRow In tblDt.Rows
            ' DoEvents lets the form repaint and handle input during the copy, so the label and
            ' bar update while rows are sent.
            Application.DoEvents()
            rowCount = rowCount + 1
            dataRec = TableInsert(oRow)
            ' The label shows the current row, then the total.
            lblInfo.Text = dispMessage & " ( " & rowCount & " / " & MaxRow & " ) "
            sSql = " REPLACE INTO " & dstTbl & " "
            sSql = sSql & sSet
            sSql = sSql & " VALUES ( " & dataRec & ") "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)
            Bar.Value = CLng(rowCount / MaxRow * 100)
        Next
        tblDt.Dispose()
        tblDt = Nothing
    End Sub

    ''' <summary>
    ''' Does the same copy as tableDataAdd for an ODBC source, but sends rows in multi-row
    ''' statements. createNewTableODBC is called without isDrop, so an existing target keeps its
    ''' rows and incoming rows replace those with matching keys.
    ''' </summary>
    Public Sub tableDataAddODBC(tbCon As OdbcConnection, tblName As String, dispMessage As String, lblInfo As Object,
                            Bar As Object, Optional dstTbl As String = "")
        Dim sSql As String, dataRec As String
        Dim MaxRow As Long, rowCount As Long, sqlSub As String
        Dim sqlList As New List(Of String)

        lblInfo.Text = ""
        Bar.Value = 0
        If Trim(dstTbl) = "" Then dstTbl = tblName

        Call createNewTableODBC(tbCon, WSREC.DBDir, tblName, dstTbl)
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "샘 플 회 사 (주)")
            Return
        End If

        Dim tblDt As DataTable = dataTableSelect(tbCon, "suga", tblName, "", "", "")
        If tblDt.Rows.Count < 1 Then
            tblDt.Dispose()
            tblDt = Nothing
            Return
        End If

        MaxRow = tblDt.Rows.Count
        rowCount = 0
        sqlSub = " REPLACE INTO " & dstTbl & " "
        sqlSub = sqlSub & TableLayout(tblDt.Rows(0))
        sqlSub = sqlSub & " VALUES "
        For Each oRow As DataRow In tblDt.Rows
            Application.DoEvents()
            rowCount = rowCount + 1
            ' TableInsertNew's text is joined straight after VALUES with no added parentheses, so
            ' each entry must already be a complete tuple.
            dataRec = TableInsertNew(oRow, "")
            sqlList.Add(dataRec)
            lblInfo.Text = dispMessage & " ( " & rowCount & " / " & MaxRow & " ) "
            ' rowCount starts at 1, so each batch holds exactly 3000 rows: 7000 rows go out as
            ' 3000, 3000 and 1000. At 6000 rows, the second batch meets both conditions and is
            ' sent only once.
            If (rowCount > 0 AndAlso rowCount Mod 3000 = 0) OrElse rowCount = MaxRow Then
                sSql = sqlSub & Join(sqlList.ToArray, ",")
                My_EXECUTE(myCon, sSql, WSREC.DBDir)
                sqlList.Clear()
            End If
            Bar.Value = CLng(rowCount / MaxRow * 100)
        Next
        tblDt.Dispose()
        tblDt = Nothing
    End Sub

    ''' <summary>
    ''' Loads tblName over ODBC into medilist, which is the fixed target whatever tblName is,
    ''' batching as tableDataAddODBC does. No target table is created here.
    ''' </summary>
    Public Sub mediListAdd(tbCon As OdbcConnection, tblName As String, dispMessage As String, lblInfo As Object,
                            Bar As Object, Optional deleteSql As String = "")
        Dim tblDt As DataTable
        Dim sSql As String, sSet As String, dataRec As String
        Dim MaxRow As Long, rowCount As Long
        Dim sqlList As New List(Of String)

        lblInfo.Text = ""
        Bar.Value = 0

        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "샘 플 회 사 (주)")
            Return
        End If

        tblDt = dataTableSelect(tbCon, "suga", tblName, "", "", "")
        If tblDt Is Nothing = False Then
            ' deleteSql runs before the row-count check. A source table that exists but is empty
            ' therefore still clears whatever deleteSql removes, and nothing is added back.
            If Trim(deleteSql) <> "" Then
                My_EXECUTE(myCon, deleteSql, WSREC.DBDir)
            End If

            If tblDt.Rows.Count < 1 Then
                tblDt = Nothing
                Return
            End If

            MaxRow = tblDt.Rows.Count
            rowCount = 0
            sSet = TableLayout(tblDt.Rows(0))

            For Each oRow As DataRow In tblDt.Rows
                Application.DoEvents()
                rowCount = rowCount + 1
                dataRec = TableInsertNew(oRow, "")
                lblInfo.Text = dispMessage & " ( " & rowCount & " / " & MaxRow & " ) "

                sqlList.Add(dataRec)
                ' Uses the same 3000-row batches as tableDataAddODBC; rowCount begins at 1, so the
                ' first flush comes at the 3000th row.
                If (rowCount Mod 3000 = 0) OrElse rowCount = MaxRow Then
                    sSql = " REPLACE INTO medilist " & sSet & " VALUES " & Join(sqlList.ToArray(), ",")
                    My_EXECUTE(myCon, sSql, WSREC.DBDir)
                    sqlList.Clear()
                End If
                Bar.Value = CLng(rowCount / MaxRow * 100)
            Next
            tblDt = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Creates labsite keyed on (ls_site, ls_ymd); that key decides which rows later REPLACE
    ''' statements overwrite. Errors are ignored, so an existing table is kept along with its rows.
    ''' </summary>
    Private Sub labSiteTableCreate()
        On Error Resume Next
        Dim sSql As String = " CREATE TABLE labsite ( "
        sSql = sSql & " ls_site VARCHAR(8) NOT NULL, "
        sSql = sSql & " ls_ymd VARCHAR(8) NOT NULL, "
        sSql = sSql & " ls_sitename VARCHAR(200) NOT NULL, "
        sSql = sSql & " ls_grade1 DOUBLE NOT NULL, "
        sSql = sSql & " ls_grade2 DOUBLE NOT NULL, "
        sSql = sSql & " ls_grade3 DOUBLE NOT NULL, "
        sSql = sSql & " ls_etc1 VARCHAR(255) DEFAULT '', "
        sSql = sSql & " ls_etc2 VARCHAR(255) DEFAULT '', "
        sSql = sSql & " ls_etc3 VARCHAR(255) DEFAULT '', "
        sSql = sSql & " PRIMARY KEY ( ls_site, ls_ymd )) "
        sSql = sSql & " COMMENT = '위탁검사 업체리스트' "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Creates labsite if needed, then copies the ODBC table into it row by row. whereStr is handed
    ''' to dataTableSelect to limit which rows are read.
    ''' </summary>
    Public Sub labSiteAdd(tbCon As OdbcConnection, tblName As String, dispMessage As String, lblInfo As Object,
                            Bar As Object, Optional whereStr As String = "")
        labSiteTableCreate()
        lblInfo.Text = ""
        Bar.Value = 0
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "샘 플 회 사 (주)")
            Return
        End If

        Dim tblDt As DataTable = dataTableSelect(tbCon, "suga", tblName, "", whereStr, "")
        If tblDt.Rows.Count < 1 Then
            tblDt.Dispose()
            tblDt = Nothing
            Return
        End If

        Dim sSql As String, sSet As String, dataRec As String
        Dim MaxRow As Integer = tblDt.Rows.Count
        Dim rowCount As Integer = 0
        sSet = TableLayout(tblDt.Rows(0))

        For Each oRow As DataRow In tblDt.Rows
            Application.DoEvents()
            rowCount = rowCount + 1
            ' As in tableDataAdd, TableInsert's values are wrapped in parentheses here and must
            ' follow the first row's column order.
            dataRec = TableInsert(oRow)
            lblInfo.Text = dispMessage & " ( " & rowCount & " / " & MaxRow & " ) "

            sSql = " REPLACE INTO labsite "
            sSql = sSql & sSet
            sSql = sSql & " VALUES ( " & dataRec & ") "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)
            Bar.Value = CLng(rowCount / MaxRow * 100)
        Next
        tblDt.Dispose()
        tblDt = Nothing
    End Sub

    ''' <summary>
    ''' Removes every vcodeinsk row whose vis_gubun equals visGubun, escaping the value before it is
    ''' quoted.
    ''' </summary>
    Public Sub vCodeInSkDelete(visGubun As String)
        Dim sSql As String = " DELETE FROM vcodeinsk "
        sSql = sSql & " WHERE vis_gubun = '" & sqlLiteralText(visGubun) & "' "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)
    End Sub

    ''' <summary>
    ''' Turns any value into text for a single-quoted SQL literal. Convert.ToString gives an empty
    ''' string for Nothing, and MySqlHelper.EscapeString escapes quotes and backslashes. The result
    ''' carries no quotes of its own, so callers must add them.
    ''' </summary>
    Private Function sqlLiteralText(value As Object) As String
        Return MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

    ''' <summary>
    ''' Adds vis_skcode2 and vis_pathogen to vcodeinsk in one ALTER. Errors are ignored, so a
    ''' failing run, such as one where the columns already exist, raises nothing.
    ''' </summary>
    Public Sub vCodeInSkTableChange()
        On Error Resume Next
        Dim sSql As String = " ALTER TABLE vcodeinsk "
        sSql = sSql & " ADD vis_skcode2 VARCHAR(9) DEFAULT '', "
        sSql = sSql & " ADD vis_pathogen VARCHAR(9) DEFAULT '' "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)
        On Error GoTo 0
    End Sub

End Module
