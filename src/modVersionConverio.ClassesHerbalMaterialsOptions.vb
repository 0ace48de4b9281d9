' Copies classification, herbal-material and option data from ODBC source tables into the database
' reached through myCon. The tHanbang flag picks between the plain and the "h"-prefixed table
' sets. Each import first checks the source table, then reads it in key order. It reports progress
' through a label and a bar passed as plain Objects, whose Text and Value are bound at run time
' under Option Strict Off. It writes by building SQL text, with every quoted value passed through
' EscapeSql. hYakjaeAdd reshapes hyakjae before filling it, and sugaOptionUpdate batch-inserts
' every row before it issues option updates in chunks.
Option Strict Off
Option Explicit On

Imports MySql.Data.MySqlClient
Imports System.Data.Odbc
Imports cspModCommon

Partial Module modVersionConverio

    ''' <summary>
    ''' yCodes goes into the IN list as given, so it must already be a quoted, comma-separated list
    ''' such as '11','12'.
    ''' </summary>
    Public Sub ysHmChange(ByVal yCodes As String, ByVal ohmCode As String, ByVal hmCode As String, Optional tHanbang As Boolean = False)
        ' IIf returns Object, which becomes String here under Option Strict Off. With tHanbang
        ' set, all three queries use the hys, hjk and hyj tables.
        Dim ysName As String = IIf(tHanbang, "hys", "ys")
        Dim jkName As String = IIf(tHanbang, "hjk", "jk")
        Dim yjName As String = IIf(tHanbang, "hyj", "yj")

        Dim upSql As String

        Dim dT As DataTable
        Dim sSql As String

        Dim ys_Code As String

        ' Selects the ys rows linked through jk to any of the given codes that still carry
        ' ohmCode. DISTINCT makes each ys_code appear once even when several jk rows match it.
        sSql = " SELECT DISTINCT ys_code FROM " & ysName & ", " & jkName & " "
        sSql = sSql & vbLf & " WHERE ys_code = jk_code "
        sSql = sSql & vbLf & " AND jk_ycode IN ( " & yCodes & " ) "
        sSql = sSql & vbLf & " AND ys_hmcode = '" & EscapeSql(ohmCode) & "' "
        sSql = sSql & vbLf & " ORDER BY ys_code ASC "

        dT = My_SELECT(myCon, sSql, WSREC.DBDir)
        ' With no matching rows there is nothing to repoint, so the method returns before any
        ' UPDATE runs.
        If dT.Rows.Count < 1 Then
            dT.Dispose()
            dT = Nothing
            Exit Sub
        End If

        For Each dRow As DataRow In dT.Rows
            ys_Code = Trim(dRow("ys_code") & "")

            upSql = " UPDATE " & ysName & " SET "
            upSql = upSql & " ys_hmcode = '" & EscapeSql(hmCode) & "' "
            upSql = upSql & " WHERE ys_code = '" & EscapeSql(ys_Code) & "' "

            My_EXECUTE(myCon, upSql, WSREC.DBDir)

            ' The yj table stores the code in two parts. For hmCode "AB12", ys_hcode gets "AB" and
            ' ys_mcode gets "12". A code shorter than three characters leaves ys_mcode empty.
            upSql = " UPDATE " & yjName & " SET "
            upSql = upSql & " ys_hcode = '" & EscapeSql(Left(hmCode, 2)) & "', "
            upSql = upSql & " ys_mcode = '" & EscapeSql(Mid(hmCode, 3, 2)) & "' "
            upSql = upSql & " WHERE ys_code = '" & EscapeSql(ys_Code) & "' "

            My_EXECUTE(myCon, upSql, WSREC.DBDir)
        Next
        dT.Dispose()
        dT = Nothing
    End Sub

    ''' <summary>
    ''' For each source row, copies its four classification fields onto every ys row linked through
    ''' jk to that code. A ys row qualifies only when its ys_yakgu is '1', its jk_ymd is not after
    ''' the source date, and its jk_code does not start with ZZZ90. Each change is mirrored into yj.
    ''' </summary>
    Public Sub sugaClassAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, Optional ByVal tHanbang As Boolean = False)

        Dim upSql As String

        Dim dT As DataTable
        Dim dT2 As DataTable
        Dim sSql As String

        Dim ys_Code As String

        Dim ml_code As String
        Dim ml_ymd As String
        Dim ml_kor As String
        Dim ml_bunryu As String
        Dim ml_lclass As String
        Dim ml_mclass As String
        Dim ml_sclass As String

        Dim ysName As String = If(tHanbang, "hys", "ys")
        Dim jkName As String = If(tHanbang, "hjk", "jk")
        Dim yjName As String = If(tHanbang, "hyj", "yj")

        Dim toCount As Long
        Dim nowCount As Long

        lblInfo.Text = ""
        Bar.Value = 0

        ' A missing source table is reported to the user. Nothing is written in that case.
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "예 시 회 사 (주)")
            Exit Sub
        End If

        ' Rows come sorted by code, then date. When two source rows for one code both reach a jk
        ' row (its jk_ymd is not after either date), that ys row is updated twice and the
        ' later-dated row's classes remain.
        dT = dataTableSelect(tbCon, "suga", tblName, " sc_code ASC, sc_ymd ASC ", "", "")

        If dT.Rows.Count < 1 Then
            dT.Dispose()
            dT = Nothing
            Exit Sub
        End If

        toCount = dT.Rows.Count

        For Each dRow As DataRow In dT.Rows
            Application.DoEvents()

            nowCount = nowCount + 1

            ml_code = Trim(dRow("sc_code") & "")
            ml_ymd = Trim(dRow("sc_ymd") & "")

            ml_kor = Trim(dRow("sc_kormyung") & "")
            ml_bunryu = GetStr(Trim(dRow("sc_bunryu") & ""), 0)
            ml_lclass = GetStr(Trim(dRow("sc_lclass") & ""), 0)
            ml_mclass = GetStr(Trim(dRow("sc_mclass") & ""), 0)
            ml_sclass = GetStr(Trim(dRow("sc_sclass") & ""), 0)

            lblInfo.Text = dispMessage & "  ( " & nowCount & "/" & toCount & ") ==> " & ml_code & "-" & ml_ymd & " " & ml_kor

            sSql = " SELECT DISTINCT ys_code FROM " & ysName & " y, " & jkName & " j "
            sSql = sSql & " WHERE ys_code = jk_code "
            sSql = sSql & " AND ys_yakgu = '1' "
            sSql = sSql & " AND jk_ycode = '" & EscapeSql(ml_code) & "' "
            ' The dates are compared as quoted strings, so this works only while both sides use
            ' the same fixed-width format.
            sSql = sSql & " AND jk_ymd <= '" & EscapeSql(ml_ymd) & "' "
            sSql = sSql & " AND LEFT(jk_code, 5) <> 'ZZZ90' "

            dT2 = My_SELECT(myCon, sSql, WSREC.DBDir)

            If dT2.Rows.Count > 0 Then
                For Each dRow2 As DataRow In dT2.Rows

                    ys_Code = Trim(dRow2("ys_code") & "")

                    upSql = " UPDATE " & ysName & " SET "
                    upSql = upSql & " ys_class = '" & EscapeSql(ml_bunryu) & "', "
                    upSql = upSql & " ys_lclass = '" & EscapeSql(ml_lclass) & "', "
                    upSql = upSql & " ys_mclass = '" & EscapeSql(ml_mclass) & "', "
                    upSql = upSql & " ys_sclass = '" & EscapeSql(ml_sclass) & "' "
                    upSql = upSql & " WHERE ys_code = '" & EscapeSql(ys_Code) & "' "

                    My_EXECUTE(myCon, upSql, WSREC.DBDir)

                    upSql = " UPDATE " & yjName & " SET "
                    upSql = upSql & " ys_class = '" & EscapeSql(ml_bunryu) & "', "
                    upSql = upSql & " ys_lclass = '" & EscapeSql(ml_lclass) & "', "
                    upSql = upSql & " ys_mclass = '" & EscapeSql(ml_mclass) & "', "
                    upSql = upSql & " ys_sclass = '" & EscapeSql(ml_sclass) & "' "
                    upSql = upSql & " WHERE ys_code = '" & EscapeSql(ys_Code) & "' "

                    My_EXECUTE(myCon, upSql, WSREC.DBDir)
                Next
            End If

            dT2 = Nothing

            ' The percentage is rounded by CLng. For example, row 3 of 8 gives 37.5, which rounds
            ' to 38.
            Bar.Value = CLng(nowCount / toCount * 100)
            Bar.Text = Bar.Value & " %"
        Next

        dT.Dispose()
        dT = Nothing
    End Sub

    ''' <summary>
    ''' Ensures hyakjae is keyed by (hyj_gubun, hyj_code). An existing table gets hyj_gubun added as
    ''' its first column, defaulting to '0' for old rows, and its key is rebuilt. A missing table is
    ''' created with that key.
    ''' </summary>
    Private Sub hYakjaeAlterTable()
        Dim sSql As String = ""

        ' Every exception is swallowed. If hyj_gubun already exists, the ALTER fails and the
        ' import still goes on with the table as it is.
        Try
            If TableExist(myCon, "", WSREC.DBDir, "hyakjae", False) = True Then
                sSql = " ALTER TABLE hyakjae
         DROP PRIMARY KEY,
         ADD hyj_gubun VARCHAR(1) NOT NULL DEFAULT '0' FIRST,
         ADD PRIMARY KEY ( hyj_gubun, hyj_code ) "

                My_EXECUTE(myCon, sSql, WSREC.DBDir)
            Else
                sSql = " CREATE TABLE IF NOT EXISTS hyakjae ( "
                sSql = sSql & " hyj_gubun VARCHAR(1) NOT NULL DEFAULT '0', "
                sSql = sSql & " hyj_code VARCHAR(8) NOT NULL, "
                sSql = sSql & " hyj_myung VARCHAR(30) NOT NULL DEFAULT '', "
                sSql = sSql & " hyj_autoin VARCHAR(1) NOT NULL DEFAULT '', "
                sSql = sSql & " hyj_sungbun VARCHAR(255) NOT NULL DEFAULT '', "
                sSql = sSql & " hyj_yongdo VARCHAR(255) NOT NULL DEFAULT '', "
                sSql = sSql & " hyj_yakri TEXT NOT NULL , "
                sSql = sSql & " hyj_chamgo TEXT NOT NULL , "
                sSql = sSql & " hyj_etc1 VARCHAR(255) NOT NULL DEFAULT '', "
                sSql = sSql & " hyj_etc2 VARCHAR(255) NOT NULL DEFAULT '', "
                sSql = sSql & " hyj_etc3 VARCHAR(255) NOT NULL DEFAULT '', "
                sSql = sSql & " hyj_etc4 VARCHAR(255) NOT NULL DEFAULT '', "
                sSql = sSql & " hyj_etc5 VARCHAR(255) NOT NULL DEFAULT '', "
                sSql = sSql & " PRIMARY KEY ( hyj_gubun, hyj_code )) "
                ' The Aria engine options are appended only when WSREC.DBEtc is "4".
                If WSREC.DBEtc = "4" Then
                    sSql = sSql & " ENGINE=Aria, Row_Format=Page, Transactional=0 "
                End If

                My_EXECUTE(myCon, sSql, WSREC.DBDir)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the hyj_code already stored for this gubun and name, taking the first row if several
    ''' exist. With no match it returns the given Code. A record whose name is already present then
    ''' reuses that stored code, so the REPLACE overwrites the existing row rather than adding a
    ''' second one.
    ''' </summary>
    Private Function hYakjaeCodeSeek(ByVal Gubun As String, ByVal Myung As String, ByVal Code As String) As String
        Dim dT As DataTable
        Dim sSql As String

        sSql = " SELECT hyj_code FROM hyakjae
      WHERE hyj_gubun = '" & EscapeSql(Gubun) & "'
      AND hyj_myung = '" & EscapeSql(Myung) & "' "

        dT = My_SELECT(myCon, sSql, WSREC.DBDir)

        If dT.Rows.Count < 1 Then
            hYakjaeCodeSeek = Code
        Else
            hYakjaeCodeSeek = Trim(dT.Rows(0)("hyj_code") & "")
        End If

        dT.Dispose()
        dT = Nothing
    End Function

    Public Sub hYakjaeAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object)
        Dim dT As DataTable
        Dim sSql As String

        Dim toCount As Long
        Dim nowCount As Long

        Dim hyjRecord As hYakjaeRecord

        hyjRecord = Nothing

        ' The table must have its composite key before any REPLACE below, because REPLACE matches
        ' rows by that key.
        hYakjaeAlterTable()

        lblInfo.Text = ""
        Bar.Value = 0

        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "예 시 회 사 (주)")
            Exit Sub
        End If

        dT = dataTableSelect(tbCon, "suga", tblName, " hyj_gubun ASC, hyj_code ASC ", "", "")

        If dT.Rows.Count < 1 Then
            dT.Dispose()
            dT = Nothing
            Exit Sub
        End If

        toCount = dT.Rows.Count
        nowCount = 0

        ' The column list is built once from the first row and reused for every row. The VALUES
        ' list below supplies 13 values in the column order created by hYakjaeAlterTable, so
        ' layoutStr has to name columns in that same order.
        Dim layoutStr As String = TableLayout(dT.Rows(0))

        For Each dRow As DataRow In dT.Rows
            Application.DoEvents()

            nowCount = nowCount + 1

            hyjRecord = hyjReadFromDr(dRow)

            ' The code is looked up before the label and the SQL are built, so both show the code
            ' actually written.
            hyjRecord.Code = hYakjaeCodeSeek(hyjRecord.Gubun, hyjRecord.Myung, hyjRecord.Code)

            lblInfo.Text = dispMessage & " ( " & toCount & " / " & nowCount & " ) " & hyjRecord.Code & "  " & hyjRecord.Myung

            ' REPLACE removes any row with the same (gubun, code) key and inserts this one. Any
            ' old hyj_etc1 to hyj_etc5 values are therefore reset to empty strings.
            sSql = " REPLACE INTO hyakjae
          " & layoutStr & " 
          VALUES 
         ( '" & EscapeSql(hyjRecord.Gubun) & "', '" & EscapeSql(hyjRecord.Code) & "', '" & EscapeSql(hyjRecord.Myung) & "', '" & EscapeSql(hyjRecord.AutoIn) & "', " &
                     "'" & EscapeSql(hyjRecord.Sungbun) & "', '" & EscapeSql(hyjRecord.Yongdo) & "', '" & EscapeSql(hyjRecord.Yakri) & "', '" & EscapeSql(hyjRecord.Chamgo) & "', '', '', '', '', '' ) "

            My_EXECUTE(myCon, sSql, WSREC.DBDir)

            Bar.Value = CLng(nowCount / toCount * 100)
        Next

        dT.Dispose()
        dT = Nothing
    End Sub

    ''' <summary>
    ''' Runs in two passes. The first reads every source row into lists and turns each into an
    ''' insert statement, then sends all inserts in one Transaction. The second pass issues option
    ''' updates only for rows whose Danga is above zero and whose yDanga is zero.
    ''' </summary>
    Public Sub sugaOptionUpdate(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, Optional tHanbang As Boolean = False, Optional whereStr As String = "")
        Dim dT As OdbcDataReader

        Dim toCount As Long
        Dim nowCount As Long

        Dim sRecord As sugaRecord
        sRecord = Nothing

        Dim lists As New List(Of sugaRecord)
        Dim upExecutes As New List(Of String)

        lblInfo.Text = ""
        Bar.Value = 0

        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "예 시 회 사 (주)")
            Exit Sub
        End If

        dT = dataReaderSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", whereStr, "")

        If dT.HasRows = False Then
            dT.Close()
            dT.Dispose()
            Exit Sub
        End If

        Dim i As Long

        ' su_np and su_hemo may be absent from the source. They are checked once here, so rows are
        ' read from those columns only when they exist.
        Dim npExist As Boolean = fieldExistFromReader(dT, "su_np")
        Dim hemoExist As Boolean = fieldExistFromReader(dT, "su_hemo")

        Do While dT.Read
            sRecord.Initialize()

            sRecord = sugaReadFromRd(dT)

            sRecord.hCode = Trim(dT("su_hcode") & "")
            sRecord.mCode = Trim(dT("su_mcode") & "")

            sRecord.Gu = Trim(dT("su_gu") & "")
            sRecord.Multiple = Trim(dT("su_multiple") & "")
            sRecord.Index = Trim(dT("su_index") & "")
            sRecord.gIndex = Trim(dT("su_gindex") & "")

            sRecord.Gonghyu = Trim(dT("su_gonghyu") & "")
            sRecord.Simya = Trim(dT("su_simya") & "")
            sRecord.Ilban = Trim(dT("su_ilban") & "")
            sRecord.Nai = Trim(dT("su_nai") & "")
            sRecord.Noin = Trim(dT("su_noin") & "")
            sRecord.Hyungbu = Trim(dT("su_hyungbu") & "")
            sRecord.Sunghyung = Trim(dT("su_sunghyung") & "")

            ' This is a string comparison. The zero-padded, fixed-width form keeps it in numeric
            ' order for versions written the same way, and only then is su_neuro read.
            If UCase(Version) >= "V00010405" Then
                sRecord.Neuro = Trim(dT("su_neuro") & "")
            End If

            sRecord.Check = Trim(dT("su_check") & "")

            sRecord.lDrg = Trim(dT("su_ldrg") & "")
            ' Flag columns keep only "1". Any other value, such as "", "Y" or "2", is stored as
            ' "0".
            If Trim(sRecord.lDrg) <> "1" Then
                sRecord.lDrg = "0"
            End If

            sRecord.wDrg = Trim(dT("su_wdrg") & "")
            If Trim(sRecord.wDrg) <> "1" Then
                sRecord.wDrg = "0"
            End If

            sRecord.Change = Trim(dT("su_change") & "")

            sRecord.ER = Trim(dT("su_er") & "")
            If Trim(sRecord.ER) <> "1" Then
                sRecord.ER = "0"
            End If

            sRecord.Drg = Trim(dT("su_drg") & "")
            ' Drg keeps any value that is numerically non-zero, so "3" stays. Text that Val reads
            ' as zero, such as "" or "abc", becomes "0".
            If Val(sRecord.Drg) = 0 Then
                sRecord.Drg = "0"
            End If

            sRecord.jaboNot = Trim(dT("su_notjabo") & "")
            If Trim(sRecord.jaboNot) <> "1" Then
                sRecord.jaboNot = "0"
            End If

            sRecord.Quality = Trim(dT("su_quality") & "")
            If Trim(sRecord.Quality) <> "1" Then
                sRecord.Quality = "0"
            End If

            sRecord.hmChange = Trim(dT("su_hmchange") & "")
            ' hmChange keeps values from 1 to 2 as written. "2" stays, while "3" and "" become
            ' "0".
            If Val(sRecord.hmChange) < 1 Or Val(sRecord.hmChange) > 2 Then
                sRecord.hmChange = "0"
            End If

            sRecord.Xray = Trim(dT("su_xray") & "")
            sRecord.spCode = Trim(dT("su_spcode") & "")
            If npExist = True Then
                sRecord.Np = Trim(dT("su_np") & "")
                If Trim(sRecord.Np) <> "1" Then
                    sRecord.Np = "0"
                End If
            End If
            If hemoExist = True Then
                sRecord.Hemo = Trim(dT("su_hemo") & "")
                If Trim(sRecord.Hemo) <> "1" Then
                    sRecord.Hemo = "0"
                End If
            End If

            ' Each record is kept in lists for the update pass. Its insert statement is appended
            ' to upExecutes by the matching InsertMaking routine.
            lists.Add(sRecord)

            If tHanbang Then
                hsugaInsertMaking(sRecord, upExecutes)
            Else
                sugaInsertMaking(sRecord, upExecutes)
            End If
        Loop

        ' The reader is closed once every row has been buffered, before any write goes to myCon.
        dT.Close()
        dT.Dispose()

        ' All buffered inserts go through a single Transaction call, using the table set chosen by
        ' tHanbang.
        If tHanbang Then
            Transaction(myCon, Sub() hsugaTableBatchInsert(upExecutes, Bar))
        Else
            Transaction(myCon, Sub() sugaTableBatchInsert(upExecutes, Bar))
        End If

        Dim upLists As New List(Of String)

        nowCount = 0
        toCount = lists.Count()

        For i = 0 To toCount - 1

            Application.DoEvents()

            nowCount = nowCount + 1
            sRecord = lists(i)

            lblInfo.Text = dispMessage & " 업데이트 :  " & Format(nowCount, "000000") & " / " & Format(toCount, "000000") & "  ===> 코드 : " _
                                       & sRecord.Code & "(" & sRecord.korMyung & ")"

            ' Records outside this condition only advance the progress bar.
            If sRecord.Danga > 0 And sRecord.yDanga = 0 Then
                updateSugaOption(sRecord, upLists, tHanbang)
                ' A batch is sent once it holds more than 3000 statements; the rest, if any, is
                ' sent after the loop.
                If upLists.Count > 3000 Then
                    Transaction(myCon, Sub() batchSqlExecute(upLists))
                    upLists.Clear()
                End If
            End If

            ' toCount is at least 1 here, because HasRows was true and every row read adds a
            ' record, so this division cannot be by zero.
            Bar.Value = CLng(nowCount / toCount * 100)
            Bar.Text = Bar.Value & " %"

        Next

        ' Sends the leftover statements from the last partial batch. upLists is empty when no
        ' record qualified.
        If upLists.Count > 0 Then
            Transaction(myCon, Sub() batchSqlExecute(upLists))
            upLists.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Nothing is turned into "" before escaping. The result is meant to sit inside single quotes
    ''' written by the caller. Values that are not passed through here, like yCodes in ysHmChange,
    ''' go into the SQL unchanged.
    ''' </summary>
    Private Function EscapeSql(ByVal value As String) As String
        Return MySqlHelper.EscapeString(If(value, ""))
    End Function

    ''' <summary>
    ''' Joins the whole batch with spaces and sends it as one command through a single My_EXECUTE
    ''' call. Each statement in the list therefore has to end with its own separator.
    ''' </summary>
    Private Sub batchSqlExecute(ByVal upLists As List(Of String))
        My_EXECUTE(myCon, Join(upLists.ToArray(), " "), WSREC.DBDir)
    End Sub
End Module
