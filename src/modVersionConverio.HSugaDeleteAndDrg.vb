' Applies records from a source "suga" database, read through the ODBC connection passed in, to
' the target database reached through the module-level myCon. hsugaDAdd walks the source rows and,
' for each su_code, either deletes the matching hsuga row and its linked hys, hjk and hyj rows or
' writes su_ys_jungji values into them. drgAdd first runs drgTableAlter so that the target sdr
' table exists with every column the later insert names, then copies each source row into sdr with
' REPLACE INTO. Every statement is built as text, and each quoted value goes through
' EscapeSqlText. Both loops report progress through a late-bound label and bar and call
' Application.DoEvents on every row.
Imports pelnodexModCommon

Partial Module modVersionConverio
    ''' <summary>
    ''' Reads tblName from the source, ordered by code and date, and applies each row to hsuga and
    ''' to the hys/hjk/hyj rows linked to that code. lblInfo and Bar are typed as Object, so any
    ''' control exposing Text and Value can be passed. messageAdd forces the notice text to be built
    ''' even when su_add is not "1".
    ''' </summary>
    Public Sub hsugaDAdd(tbCon As Odbc.OdbcConnection, tblName As String, dispMessage As String, lblInfo As Object, Bar As Object, Optional ByVal messageAdd As Boolean = False)
        Dim sdr As DataTable, mdr As DataTable
        Dim SqlTxt As String

        Dim rowsCount As Long = 0, rowsPos As Long = 0
        Dim suCode As String, suYmd As String, suKorMyung As String
        Dim suBigo As String, msgTxt As String
        Dim ysCode As String

        Dim etcf1 As String = ""
        ' The default "0" means "update, not delete". It stays "0" for every row when the source
        ' has no su_delete column.
        Dim deleteFlag As String = "0"
        Dim deleteCheck As Boolean = False

        lblInfo.Text = ""
        Bar.Value = 0

        ' Stops with a message box when tableCheck reports that the source table is absent, so
        ' nothing in the target is touched.
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " + dispMessage + " 데이터가 없습니다.!!", vbInformation, "예시 회사 (주)")
            Exit Sub
        End If

        ' Ascending su_ymd within each su_code means that, when one code has several rows, the row
        ' with the latest date is applied last. Its su_ymd is therefore the jungji value left in
        ' hsuga, hys and hyj.
        sdr = dataTableSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", "", "")
        If sdr.Rows.Count < 1 Then
            sdr.Dispose()
            sdr = Nothing
            Exit Sub
        End If

        ' su_delete is optional in the source. It is only read when the column exists, so older
        ' source layouts still convert as update-only.
        If fieldExistFromDt(sdr, "su_delete") = True Then deleteCheck = True

        rowsCount = sdr.Rows.Count

        For Each dr As DataRow In sdr.Rows
            ' Lets the window repaint and handle input during long conversions. Reentrant clicks
            ' can therefore reach the UI while the loop is running.
            Call Application.DoEvents()

            rowsPos += 1
            suCode = Trim(dr!su_code & "")
            suYmd = Trim(dr!su_ymd & "")
            suKorMyung = Trim(dr!su_kormyung & "")
            suBigo = GetStr(Trim(dr!su_bigo & ""), 0)
            etcf1 = Trim(dr!su_add & "")

            ' The integer 0 is converted to the String "0". This resets the flag for each row, so
            ' a delete flag from the previous row never carries over.
            deleteFlag = 0
            If deleteCheck = True Then deleteFlag = Trim(dr!su_delete & "")

            msgTxt = ""
            ' A notice is built only when the row has a non-empty su_bigo. For example, su_ymd
            ' "12345678" and su_bigo "X" give "1234년 56월 78일부터 X 되었습니다.!". Otherwise msgTxt stays
            ' empty.
            If messageAdd Or Trim(etcf1) = "1" Then
                If Trim(suBigo) <> "" Then msgTxt = Format(myVal(suYmd), "0000년 00월 00일") + "부터 " + suBigo + " 되었습니다.!"
            End If

            lblInfo.Text = dispMessage + "  ( " + CStr(rowsPos) + "/" + CStr(rowsCount) + ") ==> " + suCode + "-" + suYmd + " " + suKorMyung

            ' Deletion removes every hsuga row with this code. Otherwise only su_jungji is set to
            ' the row's date.
            If Trim(deleteFlag) = "1" Then
                SqlTxt = " DELETE FROM hsuga "
                SqlTxt += " WHERE su_code = '" + EscapeSqlText(suCode) + "' "

                My_EXECUTE(myCon, SqlTxt, WSREC.DBDir)
            Else
                SqlTxt = " UPDATE hsuga SET "
                SqlTxt += " su_jungji = '" + EscapeSqlText(suYmd) + "' "
                SqlTxt += " WHERE su_code = '" + EscapeSqlText(suCode) + "' "

                My_EXECUTE(myCon, SqlTxt, WSREC.DBDir)
            End If

            ' Finds the distinct ys codes that hjk links to this su_code, limited to hys rows with
            ' ys_yakgu '1' and hjk dates on or before su_ymd. The statement uses the same myCon as
            ' the writes.
            SqlTxt = " SELECT DISTINCT ys_code FROM hys y, hjk j "
            SqlTxt += " WHERE ys_code = jk_code "
            SqlTxt += " AND ys_yakgu = '1' "
            SqlTxt += " AND jk_ycode = '" + EscapeSqlText(suCode) + "' "
            SqlTxt += " AND jk_ymd <= '" + EscapeSqlText(suYmd) + "' "
            ' jk_code values whose first five characters are ZZZ90 are never selected, so their
            ' hys, hjk and hyj rows are left alone in both branches.
            SqlTxt += " AND LEFT(jk_code, 5) <> 'ZZZ90' "

            mdr = My_SELECT(myCon, SqlTxt, WSREC.DBDir)
            If mdr.Rows.Count > 0 Then
                For Each mr As DataRow In mdr.Rows
                    ysCode = Trim(mr!ys_code & "")

                    ' A delete removes the ys code from all three tables: hys by ys_code, hjk by
                    ' jk_code and hyj by ys_code.
                    If Trim(deleteFlag) = "1" Then
                        SqlTxt = " DELETE FROM hys "
                        SqlTxt += " WHERE ys_code = '" + EscapeSqlText(ysCode) + "' "

                        My_EXECUTE(myCon, SqlTxt, WSREC.DBDir)

                        SqlTxt = " DELETE FROM hjk "
                        SqlTxt += " WHERE jk_code = '" + EscapeSqlText(ysCode) + "' "

                        My_EXECUTE(myCon, SqlTxt, WSREC.DBDir)

                        SqlTxt = " DELETE FROM hyj "
                        SqlTxt += " WHERE ys_code = '" + EscapeSqlText(ysCode) + "' "

                        My_EXECUTE(myCon, SqlTxt, WSREC.DBDir)
                    Else
                        ' The UPDATE runs even when msgTxt is empty, so in that case ys_etc7 is
                        ' overwritten with an empty string.
                        SqlTxt = " UPDATE hys SET "
                        SqlTxt += " ys_etc7 = '" + EscapeSqlText(msgTxt) + "', "
                        SqlTxt += " ys_jungji = '" + EscapeSqlText(suYmd) + "' "
                        SqlTxt += " WHERE ys_code = '" + EscapeSqlText(ysCode) + "' "

                        My_EXECUTE(myCon, SqlTxt, WSREC.DBDir)

                        SqlTxt = " UPDATE hyj SET "
                        SqlTxt += " ys_jungji = '" + EscapeSqlText(suYmd) + "' "
                        SqlTxt += " WHERE ys_code = '" + EscapeSqlText(ysCode) + "' "

                        My_EXECUTE(myCon, SqlTxt, WSREC.DBDir)
                    End If
                Next
            End If

            mdr = Nothing

            ' rowsCount is at least 1 here because of the early exit. For example, row 3 of 8
            ' gives 37.5, which CLng rounds to even, so the bar shows 38.
            Bar.Value = CLng((rowsPos / rowsCount) * 100)


            Bar.Text = Bar.Value & " %"
        Next

        sdr.Dispose()
        sdr = Nothing
    End Sub

    ''' <summary>
    ''' Brings the target sdr table up to the column set used by drgAdd. It adds missing column
    ''' groups to an existing table, or creates the full table when none exists.
    ''' </summary>
    Private Sub drgTableAlter()
        Dim sdr As DataTable
        Dim SqlTxt As String
        sdr = TableSchema_SetDataTable(myCon, WSREC.DBDir, "sdr")
        ' A schema result with zero rows is taken to mean the table does not exist, which leads to
        ' the CREATE branch.
        If sdr.Rows.Count <> 0 Then
            ' Only the first column of each group of four is checked. All four columns are added
            ' in one ALTER, so the group is assumed to be either fully present or fully absent.
            If FieldExist(sdr, "sdr_ajumsu1") = False Then
                SqlTxt = " ALTER TABLE sdr "
                SqlTxt += " ADD sdr_ajumsu1 DOUBLE DEFAULT 0, "
                SqlTxt += " ADD sdr_ajumsu2 DOUBLE DEFAULT 0, "
                SqlTxt += " ADD sdr_ajumsu3 DOUBLE DEFAULT 0, "
                SqlTxt += " ADD sdr_ajumsu4 DOUBLE DEFAULT 0 "
                My_EXECUTE(myCon, SqlTxt, WSREC.DBDir)
            End If

            If FieldExist(sdr, "sdr_gjumsu1") = False Then
                SqlTxt = " ALTER TABLE sdr "
                SqlTxt += " ADD sdr_gjumsu1 DOUBLE DEFAULT 0, "
                SqlTxt += " ADD sdr_gjumsu2 DOUBLE DEFAULT 0, "
                SqlTxt += " ADD sdr_gjumsu3 DOUBLE DEFAULT 0, "
                SqlTxt += " ADD sdr_gjumsu4 DOUBLE DEFAULT 0 "
                My_EXECUTE(myCon, SqlTxt, WSREC.DBDir)
            End If

            If FieldExist(sdr, "sdr_jdanga1") = False Then
                SqlTxt = " ALTER TABLE sdr "
                SqlTxt += " ADD sdr_jdanga1 DOUBLE DEFAULT 0, "
                SqlTxt += " ADD sdr_jdanga2 DOUBLE DEFAULT 0, "
                SqlTxt += " ADD sdr_jdanga3 DOUBLE DEFAULT 0, "
                SqlTxt += " ADD sdr_jdanga4 DOUBLE DEFAULT 0 "
                My_EXECUTE(myCon, SqlTxt, WSREC.DBDir)
            End If
        Else
            ' The table is created with the three groups already included, so a newly created
            ' table needs none of the ALTER steps above.
            SqlTxt = " CREATE TABLE sdr ( "
            SqlTxt += " sdr_ycode VARCHAR(8) NOT NULL, "
            SqlTxt += " sdr_ymd VARCHAR(8) NOT NULL, "
            SqlTxt += " sdr_avg DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_down DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_up DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_pcent DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_sjumsu1 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_sjumsu2 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_sjumsu3 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_sjumsu4 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_jjumsu1 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_jjumsu2 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_jjumsu3 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_jjumsu4 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_myung VARCHAR(255) DEFAULT '', "
            SqlTxt += " sdr_jumdanga DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_ljumdanga DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_mdc DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_hyung VARCHAR(10) DEFAULT '', "
            SqlTxt += " sdr_oycode VARCHAR(8) DEFAULT '', "
            SqlTxt += " sdr_omyung VARCHAR(255) DEFAULT '', "
            SqlTxt += " sdr_yul INTEGER DEFAULT 0, "
            SqlTxt += " sdr_oavg DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_odown DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_oup DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_opcent DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_osjumsu1 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_osjumsu2 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_osjumsu3 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_osjumsu4 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_ojumdanga DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_oljumdanga DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_oyul INTEGER DEFAULT 0, "
            SqlTxt += " sdr_ajumsu1 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_ajumsu2 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_ajumsu3 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_ajumsu4 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_gjumsu1 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_gjumsu2 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_gjumsu3 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_gjumsu4 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_jdanga1 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_jdanga2 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_jdanga3 DOUBLE DEFAULT 0, "
            SqlTxt += " sdr_jdanga4 DOUBLE DEFAULT 0, "
            SqlTxt += " PRIMARY KEY ( sdr_ycode, sdr_ymd )) "
            ' Aria and its table options are MariaDB-specific, so this statement only runs on a
            ' MariaDB target.
            SqlTxt += " ENGINE=Aria, Row_Format=Page, Transactional=0 "
            My_EXECUTE(myCon, SqlTxt, WSREC.DBDir)
        End If
    End Sub

    ''' <summary>
    ''' Copies source DRG rows into the target sdr table. Some columns are taken from the source and
    ''' the rest are filled with fixed zeros or empty strings.
    ''' </summary>
    Public Sub drgAdd(tbCon As Odbc.OdbcConnection, tblName As String, dispMessage As String, lblInfo As Object, Bar As Object)
        Dim SqlTxt As String
        Dim dt As DataTable
        Dim rowsCount As Long, rowsPos As Long

        Bar.Value = 0

        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " + dispMessage + " 데이터가 없습니다.!!", vbInformation, "예시 회사 (주)")
            Exit Sub
        End If

        TableExist(myCon, "", WSREC.DBDir, "sdr", True)

        TableExist(myCon, "", WSREC.DBDir, "dr", True)

        ' This must run before the loop because the REPLACE statement names the ajumsu, gjumsu and
        ' jdanga columns. An older sdr table lacking them would make every insert fail.
        Call drgTableAlter()

        ' Rows are read in sdr_ycode order only. Rows that share a code keep whatever order the
        ' source returns within that code.
        dt = dataTableSelect(tbCon, "suga", tblName, " sdr_ycode ASC ", "", "")
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Exit Sub
        End If

        rowsCount = dt.Rows.Count
        rowsPos = 0

        Dim mr As DRGRecord
        For Each dr As DataRow In dt.Rows
            Call Application.DoEvents()

            rowsPos += 1

            mr.yCode = Trim(dr!sdr_ycode & "")
            mr.oyCode = ""
            mr.oMyung = ""
            mr.Ymd = Trim(dr!sdr_ymd & "")
            ' Each numeric source column must be non-null, because CDec or CDbl of DBNull throws
            ' and ends the conversion partway through.
            mr.Avg = CDec(dr!sdr_avg)
            mr.Down = CDbl(dr!sdr_down)
            mr.Up = CDbl(dr!sdr_up)
            mr.pCent = CDec(dr!sdr_pcent)
            mr.sJumsu1 = CDec(dr!sdr_sjumsu1)
            mr.sJumsu2 = CDec(dr!sdr_sjumsu2)
            mr.sJumsu3 = CDec(dr!sdr_sjumsu3)
            mr.sJumsu4 = CDec(dr!sdr_sjumsu4)
            ' The jjumsu, mdc, hyung, yul and every o-prefixed column are written as zero or
            ' empty. Rerunning the conversion therefore clears any values already stored there for
            ' the same key.
            mr.jJumsu1 = 0
            mr.jJumsu2 = 0
            mr.jJumsu3 = 0
            mr.jJumsu4 = 0
            ' After GetStr, every "?" character is removed from the name before it is shown and
            ' stored.
            mr.Myung = Replace(GetStr(Trim(dr!sdr_myung & ""), 0), "?", "")
            mr.JumDanga = CDec(dr!sdr_jumdanga)
            mr.lJumDanga = CDec(dr!sdr_ljumdanga)
            mr.Mdc = ""
            mr.Hyung = ""
            mr.Yul = 0
            mr.oYmd = ""
            mr.oAvg = 0
            mr.oDown = 0
            mr.oUp = 0
            mr.oPCent = 0
            mr.oJumsu1 = 0
            mr.oJumsu2 = 0
            mr.oJumsu3 = 0
            mr.oJumsu4 = 0
            mr.oJumDanga = 0
            mr.olJumDanga = 0
            mr.oYul = 0
            mr.aJumsu1 = CDec(dr!sdr_ajumsu1)
            mr.aJumsu2 = CDec(dr!sdr_ajumsu2)
            mr.aJumsu3 = CDec(dr!sdr_ajumsu3)
            mr.aJumsu4 = CDec(dr!sdr_ajumsu4)
            mr.gJumsu1 = CDec(dr!sdr_gjumsu1)
            mr.gJumsu2 = CDec(dr!sdr_gjumsu2)
            mr.gJumsu3 = CDec(dr!sdr_gjumsu3)
            mr.gJumsu4 = CDec(dr!sdr_gjumsu4)
            mr.jDanga1 = CDec(dr!sdr_jdanga1)
            mr.jDanga2 = CDec(dr!sdr_jdanga2)
            mr.jDanga3 = CDec(dr!sdr_jdanga3)
            mr.jDanga4 = CDec(dr!sdr_jdanga4)

            lblInfo.Text = mr.yCode + "코드 " + Format(myVal(mr.Ymd), "0000년 00월 00일") + "적용일자 " + mr.Myung + "변환중..."

            ' REPLACE INTO deletes any existing row with the same (sdr_ycode, sdr_ymd) primary key
            ' and inserts this one, so reruns overwrite rows instead of failing on duplicates.
            SqlTxt = " REPLACE INTO sdr "
            SqlTxt += " ( sdr_ycode, sdr_ymd, sdr_avg, sdr_down, sdr_up, sdr_pcent, sdr_sjumsu1, sdr_sjumsu2, sdr_sjumsu3, sdr_sjumsu4, sdr_jjumsu1, sdr_jjumsu2, sdr_jjumsu3, "
            SqlTxt += " sdr_jjumsu4, sdr_myung, sdr_jumdanga, sdr_ljumdanga, sdr_mdc, sdr_hyung, sdr_oycode, sdr_omyung, sdr_yul, sdr_oavg, sdr_odown, sdr_oup, sdr_opcent, "
            SqlTxt += " sdr_osjumsu1, sdr_osjumsu2, sdr_osjumsu3, sdr_osjumsu4, sdr_ojumdanga, sdr_oljumdanga, sdr_oyul, sdr_ajumsu1, sdr_ajumsu2, sdr_ajumsu3, sdr_ajumsu4, "
            SqlTxt += " sdr_gjumsu1, sdr_gjumsu2, sdr_gjumsu3, sdr_gjumsu4, sdr_jdanga1, sdr_jdanga2, sdr_jdanga3, sdr_jdanga4 ) "
            SqlTxt += " VALUES ("
            ' Numeric values are inserted unquoted through CStr. Only the code, date and text
            ' fields are quoted and escaped.
            SqlTxt += " '" + EscapeSqlText(mr.yCode) + "', '" + EscapeSqlText(mr.Ymd) + "', " + CStr(mr.Avg) + ", " + CStr(mr.Down) + ", " + CStr(mr.Up) + ", " + CStr(mr.pCent) + ", " + CStr(mr.sJumsu1) + ", " + CStr(mr.sJumsu2) + ", " + CStr(mr.sJumsu3) + ", "
            SqlTxt += " " + CStr(mr.sJumsu4) + ", " + CStr(mr.jJumsu1) + ", " + CStr(mr.jJumsu2) + ", " + CStr(mr.jJumsu3) + ", " + CStr(mr.jJumsu4) + ", '" + EscapeSqlText(mr.Myung) + "', " + CStr(mr.JumDanga) + ", " + CStr(mr.lJumDanga) + ", "
            SqlTxt += " " + CStr(myVal(mr.Mdc)) + ", '" + EscapeSqlText(mr.Hyung) + "', '" + EscapeSqlText(mr.oyCode) + "', '" + EscapeSqlText(mr.oMyung) + "', " + CStr(mr.Yul) + ", " + CStr(mr.oAvg) + ", " + CStr(mr.oDown) + ", " + CStr(mr.oUp) + ", " + CStr(mr.oPCent) + ", "
            SqlTxt += " " + CStr(mr.oJumsu1) + ", " + CStr(mr.oJumsu2) + ", " + CStr(mr.oJumsu3) + ", " + CStr(mr.oJumsu4) + ", " + CStr(mr.oJumDanga) + ", " + CStr(mr.olJumDanga) + ", " + CStr(mr.oYul) + ", " + CStr(mr.aJumsu1) + ", "
            SqlTxt += " " + CStr(mr.aJumsu2) + ", " + CStr(mr.aJumsu3) + ", " + CStr(mr.aJumsu4) + ", " + CStr(mr.gJumsu1) + ", " + CStr(mr.gJumsu2) + ", " + CStr(mr.gJumsu3) + ", " + CStr(mr.gJumsu4) + ", " + CStr(mr.jDanga1) + ", "
            SqlTxt += " " + CStr(mr.jDanga2) + ", " + CStr(mr.jDanga3) + ", " + CStr(mr.jDanga4) + " ) "

            My_EXECUTE(myCon, SqlTxt, WSREC.DBDir)

            ' Unlike hsugaDAdd, this loop updates only Bar.Value and leaves Bar.Text unchanged.
            Bar.Value = CLng((rowsPos / rowsCount) * 100)
        Next

        dt.Dispose()
        dt = Nothing
    End Sub

    ''' <summary>
    ''' Creates the drgbase table keyed on (db_drgcode, db_ymd). Every column is NOT NULL with no
    ''' default, so any insert must supply all of them.
    ''' </summary>
    Private Sub drgBaseTableCreate()
        ' Any error, such as the table already existing, is swallowed. The method then returns
        ' without reporting whether the create succeeded.
        On Error Resume Next
        Dim SqlTxt As String

        SqlTxt = " CREATE TABLE drgbase ( "
        SqlTxt += " db_drgcode VARCHAR(9) NOT NULL,"
        SqlTxt += " db_ymd VARCHAR(8) NOT NULL,"
        SqlTxt += " db_drgname VARCHAR(255) NOT NULL,"
        SqlTxt += " db_avg DOUBLE NOT NULL,"
        SqlTxt += " db_down DOUBLE NOT NULL,"
        SqlTxt += " db_up DOUBLE NOT NULL,"
        SqlTxt += " db_jumdanga DOUBLE NOT NULL,"
        SqlTxt += " db_ljumdanga DOUBLE NOT NULL,"
        SqlTxt += " db_yjumdanga DOUBLE NOT NULL,"
        SqlTxt += " db_jumsu1 DOUBLE NOT NULL,"
        SqlTxt += " db_jumsu2 DOUBLE NOT NULL,"
        SqlTxt += " db_jumsu3 DOUBLE NOT NULL,"
        SqlTxt += " db_jumsu4 DOUBLE NOT NULL,"
        SqlTxt += " db_b_jumsu1 DOUBLE NOT NULL,"
        SqlTxt += " db_b_jumsu2 DOUBLE NOT NULL,"
        SqlTxt += " db_b_jumsu3 DOUBLE NOT NULL,"
        SqlTxt += " db_b_jumsu4 DOUBLE NOT NULL,"
        SqlTxt += " db_a_jumsu1 DOUBLE NOT NULL,"
        SqlTxt += " db_a_jumsu2 DOUBLE NOT NULL,"
        SqlTxt += " db_a_jumsu3 DOUBLE NOT NULL,"
        SqlTxt += " db_a_jumsu4 DOUBLE NOT NULL,"
        SqlTxt += " db_n_jumsu1 DOUBLE NOT NULL,"
        SqlTxt += " db_n_jumsu2 DOUBLE NOT NULL,"
        SqlTxt += " db_n_jumsu3 DOUBLE NOT NULL,"
        SqlTxt += " db_n_jumsu4 DOUBLE NOT NULL,"
        SqlTxt += " db_exkumak1 DOUBLE NOT NULL,"
        SqlTxt += " db_exkumak2 DOUBLE NOT NULL,"
        SqlTxt += " db_ii_per DOUBLE NOT NULL,"
        SqlTxt += " db_i_per DOUBLE NOT NULL,"
        SqlTxt += " db_etc1 VARCHAR(255) NOT NULL,"
        SqlTxt += " db_etc2 VARCHAR(255) NOT NULL,"
        SqlTxt += " db_etc3 VARCHAR(255) NOT NULL,"
        SqlTxt += " db_etc4 VARCHAR(255) NOT NULL,"
        SqlTxt += " db_etc5 VARCHAR(255) NOT NULL,"
        SqlTxt += " PRIMARY KEY ( db_drgcode, db_ymd ))"
        SqlTxt += " ENGINE=Aria, Row_Format=Page, Transactional=0 "

        My_EXECUTE(myCon, SqlTxt, WSREC.DBDir)

        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Makes a value safe to place inside single quotes in the statements above. Nothing becomes an
    ''' empty string.
    ''' </summary>
    Private Function EscapeSqlText(value As String) As String
        If value Is Nothing Then Return ""
        ' Backslashes are doubled before quotes, so a value ending in a backslash cannot escape
        ' the closing quote. For example, O'B\ becomes O''B\\.
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
End Module
