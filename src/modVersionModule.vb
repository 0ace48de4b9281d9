Option Explicit On

Imports MySql.Data.MySqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.DrawingSpace
Imports pelnodexModCommon

Module modVersionModule

    ''' <summary>
    ''' Reads every source suga row whose su_code starts with "AR", in su_code then su_ymd order.
    ''' For each row it normalizes the flag columns into a sugaRecord and hands the record's code
    ''' and notJumsu to npSugaUpdate. lblInfo and Bar are late-bound, so they only need a writable
    ''' Text and Value.
    ''' </summary>
    Sub npSugaChange(ByVal tbCon As Odbc.OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, lblInfo As Object, Bar As Object, chkName As Object, chkBigup As Object, Optional notJumsu As Boolean = False)

        Dim odr As DataTable
        Dim i As Long, cnt As Long
        Dim NR As sugaRecord = Nothing

        lblInfo.Text = ""
        Bar.Value = 0

        ' When the source table is missing, the routine shows the message and returns before
        ' anything is read or written.
        If Not tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "새 벽 시 스 템 (주)")
            Exit Sub
        End If

        Dim IlI As Single, IlII As Single
        Dim JaboI As Single, JaboII As Single

        baseAddGasanSeek(IlI, IlII, JaboI, JaboII)

        ' The LIKE filter limits the conversion to "AR" codes. The ORDER BY keeps the rows of one
        ' code together, oldest first, so progress follows code order.
        odr = dataTableSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", " su_code LIKE 'AR%' ", "")
        ' With no matching rows, the routine returns with the label empty and the bar at 0.
        If odr.Rows.Count < 1 Then
            odr.Dispose()
            odr = Nothing
            Exit Sub
        End If

        cnt = odr.Rows.Count

        For Each r As DataRow In odr.Rows

            ' Pumping messages each row lets the label and bar repaint during a long run. It also
            ' lets other UI events run in the middle of the loop.
            Application.DoEvents()

            i = i + 1

            NR.Initialize()

            ' sugaReadFromDr supplies the base fields. The lines below then overwrite the extra
            ' columns straight from the row, trimmed, with DBNull turned into "" by the & ""
            ' concatenation.
            NR = sugaReadFromDr(r)

            NR.hCode = Trim(r.Item("su_hcode") & "")
            NR.mCode = Trim(r.Item("su_mcode") & "")
            NR.Gu = Trim(r.Item("su_gu") & "")
            NR.Multiple = Trim(r.Item("su_multiple") & "")
            NR.Index = Trim(r.Item("su_index") & "")
            NR.gIndex = Trim(r.Item("su_gindex") & "")
            NR.Gonghyu = Trim(r.Item("su_gonghyu") & "")
            NR.Simya = Trim(r.Item("su_simya") & "")
            NR.Ilban = Trim(r.Item("su_ilban") & "")
            NR.Nai = Trim(r.Item("su_nai") & "")
            NR.Noin = Trim(r.Item("su_noin") & "")
            NR.Hyungbu = Trim(r.Item("su_hyungbu") & "")
            NR.Sunghyung = Trim(r.Item("su_sunghyung") & "")
            NR.Check = Trim(r.Item("su_check") & "")

            ' Each single-flag column is reduced to "1" or "0": anything other than a trimmed "1",
            ' including "", "Y" or "2", is stored as "0".
            NR.lDrg = Trim(r.Item("su_ldrg") & "")
            If Trim(NR.lDrg) <> "1" Then NR.lDrg = "0"
            NR.wDrg = Trim(r.Item("su_wdrg") & "")
            If Trim(NR.wDrg) <> "1" Then NR.wDrg = "0"
            NR.ER = Trim(r.Item("su_er") & "")
            If Trim(NR.ER) <> "1" Then NR.ER = "0"
            NR.Drg = Trim(r.Item("su_drg") & "")
            ' Drg keeps any text whose leading number is non-zero. For example "3" stays "3",
            ' while "", "0" or "abc" (Val gives 0) become "0".
            If Val(NR.Drg) = 0 Then NR.Drg = "0"
            NR.jaboNot = Trim(r.Item("su_notjabo") & "")
            If Trim(NR.jaboNot) <> "1" Then NR.jaboNot = "0"
            NR.Quality = Trim(r.Item("su_quality") & "")
            If Trim(NR.Quality) <> "1" Then NR.Quality = "0"
            NR.hmChange = Trim(r.Item("su_hmchange") & "")
            ' hmChange keeps only values whose Val lies from 1 to 2. For example "2" stays, while
            ' "3", "" and "-1" become "0".
            If Val(NR.hmChange) < 1 Or Val(NR.hmChange) > 2 Then NR.hmChange = "0"
            NR.Xray = Trim(r.Item("su_xray") & "")
            NR.spCode = Trim(r.Item("su_spcode") & "")

            ' The counters are padded to six digits, so row 12 of 340 shows as "000012 / 000340".
            lblInfo.Text = dispMessage & " 업데이트 :  " & Format(i, "000000") & " / " & Format(cnt, "000000") & "  ===> 코드 : " & NR.Code & "(" & NR.korMyung & ")"

            ' The suga code is used as the jk_ycode key that npSugaUpdate searches for.
            npSugaUpdate(NR, NR.Code, notJumsu)

            ' Percent done is rounded by CLng. For example i=17 and cnt=340 gives 5.
            Bar.Value = CLng((i / cnt) * 100)

        Next

        odr.Dispose()
        odr = Nothing

    End Sub

    ''' <summary>
    ''' Finds the ys/jk pairs linked to one suga code and switches each of them between the two
    ''' price forms marked by ys_etc4. With notJumsu True it selects items not marked "1", marks
    ''' them "1" and multiplies the jk prices by the point value. With False it selects items marked
    ''' "1", marks them "0" and divides. Because the selection depends on the current mark, each
    ''' direction converts an item only once.
    ''' </summary>
    Private Sub npSugaUpdate(ByVal suR As sugaRecord, ByVal yCode As String, Optional ByVal notJumsu As Boolean = False)

        Dim odr As DataTable
        Dim Sql As String, sSQL As String
        Dim jR As jkRecord = Nothing
        Dim yR As ysRecord = Nothing
        Dim yjCode As String
        Dim jumsuDang As Double
        Dim boDanga As Double, jbDanga As Double, ilDanga As Double
        Dim lastCode As String = ""

        ' ys and jk are joined on ys_code = jk_code. Only rows with ys_yakgu "1" take part.
        Sql = " SELECT * FROM ys y, jk j "
        Sql = Sql & " WHERE ys_code = jk_code "
        Sql = Sql & " AND ys_yakgu = '1' "
        Sql = Sql & " AND jk_ycode = '" & sqlText(yCode) & "' "
        If notJumsu Then
            Sql = Sql & " AND ys_etc4 <> '1' "
        Else
            Sql = Sql & " AND ys_etc4 = '1' "
        End If
        ' Codes beginning with the ZZZ90 prefix are kept out of the conversion.
        Sql = Sql & " AND LEFT(jk_code, 5) <> 'ZZZ90' "
        ' Sorting by jk_code with jk_ymd descending groups each item's price periods, newest
        ' first. The lastCode check further down relies on this order.
        Sql = Sql & " ORDER BY jk_code ASC, jk_ymd DESC "
        odr = My_SELECT(myCon, Sql, WSREC.DBDir)

        ' When nothing matches, nothing is changed.
        If odr.Rows.Count = 0 Then
            odr = Nothing
            Exit Sub
        End If

        For Each r As DataRow In odr.Rows

            yjCode = Trim(r.Item("jk_code") & "")

            yR.Initialize()
            jR.Initialize()

            yR = ysReadFromDr(r)
            jR = jkReadFromDr(r)

            ' The mark is rewritten once for every price period of the item. Repeating it is
            ' harmless because each write stores the same value.
            sSQL = " UPDATE ys SET "
            If notJumsu Then
                sSQL = sSQL & " ys_etc4 = '1' "
            Else
                sSQL = sSQL & " ys_etc4 = '0' "
            End If
            sSQL = sSQL & " WHERE ys_code = '" & yjCode & "' "
            My_EXECUTE(myCon, sSQL, WSREC.DBDir)

            ' The point value is looked up for this row's own jk_ymd, so every price period is
            ' converted with the rate in force at that date.
            jumsuDang = jumsuDangDangaSeek("ZZZ92114", jR.Ymd)

            ' A zero point value skips the price change, which also keeps the division branch from
            ' dividing by zero. The ys mark above has already been switched by this point.
            If jumsuDang <> 0 Then

                If notJumsu Then
                    ' For example, BoDanga 100 with a point value of 80 becomes 8000 here. The
                    ' other direction turns 8000 back into 100, each result rounded by RoundD with
                    ' the arguments shown.
                    boDanga = RoundD(jR.BoDanga * jumsuDang, 1, True, "")
                    jbDanga = RoundD(jR.jbDanga * jumsuDang, 1, True, "")
                    ilDanga = RoundD(jR.IlDanga * jumsuDang, 1, True, "")
                Else
                    boDanga = RoundD((jR.BoDanga / jumsuDang), 2, False, "")
                    jbDanga = RoundD((jR.jbDanga / jumsuDang), 2, False, "")
                    ilDanga = RoundD((jR.IlDanga / jumsuDang), 2, False, "")
                End If

                ' A jk price row is keyed by code plus ymd, so only this one period is rewritten.
                sSQL = " UPDATE jk SET "
                sSQL = sSQL & " jk_bodanga = '" & boDanga & "', "
                sSQL = sSQL & " jk_jbdanga = '" & jbDanga & "', "
                sSQL = sSQL & " jk_ildanga = '" & ilDanga & "' "
                sSQL = sSQL & " WHERE jk_code = '" & jR.Code & "' "
                sSQL = sSQL & " AND jk_ymd = '" & jR.Ymd & "' "
                My_EXECUTE(myCon, sSQL, WSREC.DBDir)

                ' yj stores only the base price, so only jk_bodanga is copied there.
                sSQL = " UPDATE yj SET "
                sSQL = sSQL & " jk_bodanga = '" & boDanga & "' "
                sSQL = sSQL & " WHERE ys_code = '" & yjCode & "' "
                ' Rows come newest first: yj takes the price of the newest row of each item.
                If yjCode <> lastCode Then My_EXECUTE(myCon, sSQL, WSREC.DBDir)

            End If
            ' lastCode moves on even for rows skipped by a zero point value. If the newest period
            ' of an item is skipped, no older period of that item updates yj.
            lastCode = yjCode

        Next

        odr = Nothing

    End Sub

    ''' <summary>
    ''' Adds all the new suga columns in one ALTER statement. If any of them already exists, MySQL
    ''' rejects the whole statement and none are added.
    ''' </summary>
    Public Sub sugaTableAlter20181201()

        ' Any error raised while the statement is built or run is ignored, so calling this on an
        ' already altered table has no visible effect.
        On Error Resume Next

        Dim sSql As String
        sSql = " ALTER TABLE suga "

        sSql = sSql & " ADD su_hcode VARCHAR(2) NOT NULL, "
        sSql = sSql & " ADD su_mcode VARCHAR(2) NOT NULL, "
        sSql = sSql & " ADD su_multiple VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_gonghyu VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_simya VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_nai VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_noin VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_ilban VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_hyungbu VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_sunghyung VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_neuro VARCHAR(1) NOT NULL, "

        sSql = sSql & " ADD su_ldrg VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_wdrg VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_er VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_drg VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_notjabo VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_quality VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_xray VARCHAR(1) NOT NULL, "
        sSql = sSql & " ADD su_spcode VARCHAR(4) NOT NULL "

        My_EXECUTE(myCon, sSql, WSREC.DBDir)

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Copies every source suga row into the local table through sugaTableInsert. For rows that are
    ''' not index rows and have both hCode and mCode, it also pushes the Neuro flag to jk and calls
    ''' newSugaAdd. The four rates from baseAddGasanSeek are read once and passed to each newSugaAdd
    ''' call.
    ''' </summary>
    Sub sugaNAdd20181201(ByVal tbCon As Odbc.OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, lblInfo As Object, Bar As Object)

        Dim odr As DataTable
        Dim i As Long, cnt As Long
        Dim IlI As Single, IlII As Single
        Dim JaboI As Single, JaboII As Single
        Dim NR As sugaRecord = Nothing
        Dim s As String

        s = ""

        lblInfo.Text = ""
        Bar.Value = 0

        If Not tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "새 벽 시 스 템 (주)")
            Exit Sub
        End If

        baseAddGasanSeek(IlI, IlII, JaboI, JaboII)

        ' No filter here: all rows are copied, in su_code then su_ymd order, which the prefix
        ' check below depends on.
        odr = dataTableSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", "", "")
        If odr.Rows.Count < 1 Then
            odr.Dispose()
            odr = Nothing
            Exit Sub
        End If

        cnt = odr.Rows.Count
        i = 0

        For Each r As DataRow In odr.Rows

            Application.DoEvents()

            i = i + 1

            NR.Initialize()

            NR = sugaReadFromDr(r)

            NR.hCode = Trim(r.Item("su_hcode") & "")
            NR.mCode = Trim(r.Item("su_mcode") & "")
            NR.Gu = Trim(r.Item("su_gu") & "")
            NR.Multiple = Trim(r.Item("su_multiple") & "")
            NR.Index = Trim(r.Item("su_index") & "")
            NR.gIndex = Trim(r.Item("su_gindex") & "")
            NR.Gonghyu = Trim(r.Item("su_gonghyu") & "")
            NR.Simya = Trim(r.Item("su_simya") & "")
            NR.Ilban = Trim(r.Item("su_ilban") & "")
            NR.Nai = Trim(r.Item("su_nai") & "")
            NR.Noin = Trim(r.Item("su_noin") & "")
            NR.Hyungbu = Trim(r.Item("su_hyungbu") & "")
            NR.Sunghyung = Trim(r.Item("su_sunghyung") & "")
            ' This copy also reads su_neuro, which npSugaChange does not read.
            NR.Neuro = Trim(r.Item("su_neuro") & "")
            NR.Check = Trim(r.Item("su_check") & "")

            NR.lDrg = Trim(r.Item("su_ldrg") & "")
            If Trim(NR.lDrg) <> "1" Then NR.lDrg = "0"
            NR.wDrg = Trim(r.Item("su_wdrg") & "")
            If Trim(NR.wDrg) <> "1" Then NR.wDrg = "0"
            NR.ER = Trim(r.Item("su_er") & "")
            If Trim(NR.ER) <> "1" Then NR.ER = "0"
            NR.Drg = Trim(r.Item("su_drg") & "")
            If Val(NR.Drg) = 0 Then NR.Drg = "0"
            NR.jaboNot = Trim(r.Item("su_notjabo") & "")
            If Trim(NR.jaboNot) <> "1" Then NR.jaboNot = "0"
            NR.Quality = Trim(r.Item("su_quality") & "")
            If Trim(NR.Quality) <> "1" Then NR.Quality = "0"
            NR.hmChange = Trim(r.Item("su_hmchange") & "")
            If Val(NR.hmChange) < 1 Or Val(NR.hmChange) > 2 Then NR.hmChange = "0"
            NR.Xray = Trim(r.Item("su_xray") & "")
            NR.spCode = Trim(r.Item("su_spcode") & "")

            lblInfo.Text = dispMessage & " :  " & Format(i, "000000") & " / " & Format(cnt, "000000") & " ==> " & NR.Code & "-" & NR.korMyung

            ' Every row is inserted, whatever the checks below decide.
            sugaTableInsert(NR)

            ' Rows with Index "1" are only inserted; they get no jk or newSugaAdd work.
            If Trim(NR.Index) <> "1" Then

                ' Both hCode and mCode must be non-blank before any jk work is done.
                If Not (Trim(NR.hCode) = "" Or Trim(NR.mCode) = "") Then

                    ' s holds the last five-character prefix handled. Sorted codes keep a prefix
                    ' together, so jkUpdate runs at most once per run of that prefix, and only
                    ' when the first qualifying row of the run has Neuro "1". Later rows of the
                    ' same prefix do not trigger it.
                    If Trim(s) <> Left(NR.Code, 5) Then
                        If Trim(NR.Neuro) = "1" Then
                            jkUpdate(Left(NR.Code, 5), NR.Neuro)
                        End If
                        s = Left(NR.Code, 5)
                    End If

                    newSugaAdd(NR, IlI, IlII, JaboI, JaboII)

                End If

            End If

            Bar.Value = CLng((i / cnt) * 100)

            ' The bar's caption repeats its value as a percent, for example "42 %".
            Bar.Text = Bar.Value & " %"

        Next

        odr.Dispose()
        odr = Nothing

    End Sub

    ''' <summary>
    ''' Writes Neuro into jk_etc5 of the newest price period of each jk item whose jk_ycode equals
    ''' yCode exactly. Older periods keep their value.
    ''' </summary>
    Private Sub jkUpdate(ByVal yCode As String, ByVal Neuro As String)

        Dim odr As DataTable
        Dim Sql As String, lastCode As String, jkCode As String, jkYmd As String
        Dim sql2 As String

        lastCode = ""

        Sql = " SELECT DISTINCT jk_code, jk_ymd FROM jk "
        Sql = Sql & " WHERE jk_ycode = '" & sqlText(yCode) & "' "
        ' jk_ymd descending puts each item's newest period first, so the lastCode test selects
        ' that row.
        Sql = Sql & " ORDER BY jk_code ASC, jk_ymd DESC "
        odr = My_SELECT(myCon, Sql, WSREC.DBDir)

        If odr.Rows.Count = 0 Then
            odr = Nothing
            Exit Sub
        End If

        For Each r As DataRow In odr.Rows

            jkCode = Trim(r.Item("jk_code") & "")
            jkYmd = Trim(r.Item("jk_ymd") & "")

            ' Only the first row of each jk_code is updated; later, older rows of the same code
            ' are skipped.
            If Trim(lastCode) <> Trim(jkCode) Then

                sql2 = " UPDATE jk SET "
                sql2 = sql2 & " jk_etc5 = '" & sqlText(Neuro) & "' "
                sql2 = sql2 & " WHERE jk_code = '" & sqlText(jkCode) & "' "
                sql2 = sql2 & " AND jk_ymd = '" & sqlText(jkYmd) & "' "
                My_EXECUTE(myCon, sql2, WSREC.DBDir)

                lastCode = jkCode

            End If

        Next

        odr = Nothing

    End Sub

    ''' <summary>
    ''' Folds the add-percent of hjk price rows into their base price, recomputes the two derived
    ''' prices from it, then clears jk_addpct. Cleared rows no longer match the &gt; '0' filter, so
    ''' a rerun does not apply the percentage twice. For example, BoDanga 1000 with AddPct 10
    ''' becomes 1100, and with a JaboII of 1.2 jbDanga becomes 1320, rounded by RoundD.
    ''' </summary>
    Public Sub hSugaCheck20190111()

        Dim odr As DataTable
        Dim Sql As String, sql2 As String
        Dim hjR As hjkRecord = Nothing

        Dim IlI As Single, IlII As Single
        Dim JaboI As Single, JaboII As Single


        baseAddGasanSeek(IlI, IlII, JaboI, JaboII)

        Sql = " SELECT * FROM hjk "
        ' Only rows at or after the fixed jk_ymd bound are touched. The bound is compared as a
        ' string, which matches date order for eight-digit yyyymmdd text.
        Sql = Sql & " WHERE jk_ymd >= '20170701' "
        ' This is a string comparison, so it admits any text sorting after "0". The Val test below
        ' decides whether the percentage is really applied.
        Sql = Sql & " AND jk_addpct > '0' "
        ' Codes with the ZZZ prefix are left alone.
        Sql = Sql & " AND LEFT(jk_code, 3) <> 'ZZZ' "
        Sql = Sql & " ORDER BY jk_code ASC, jk_ymd ASC "
        odr = My_SELECT(myCon, Sql, WSREC.DBDir)

        If odr.Rows.Count = 0 Then
            odr = Nothing
            Exit Sub
        End If

        For Each r As DataRow In odr.Rows

            hjR.Initialize()

            hjR = hjkReadFromDr(r)

            If Val(hjR.AddPct) > 0 Then
                hjR.BoDanga = Val(hjR.BoDanga) * (1 + (Val(hjR.AddPct) / 100))
            End If

            ' jbDanga and IlDanga are always recomputed from the possibly raised BoDanga, even
            ' when AddPct turns out not to be positive.
            hjR.jbDanga = RoundD(hjR.BoDanga * JaboII, 2, False, "")
            hjR.IlDanga = RoundD(hjR.BoDanga * IlII, 2, False, "")

            sql2 = " UPDATE hjk SET "
            sql2 = sql2 & " jk_bodanga = '" & hjR.BoDanga & "', "
            sql2 = sql2 & " jk_jbdanga = '" & hjR.jbDanga & "', "
            sql2 = sql2 & " jk_ildanga = '" & hjR.IlDanga & "', "
            sql2 = sql2 & " jk_addpct = '0' "
            sql2 = sql2 & " WHERE jk_code = '" & hjR.Code & "' "
            sql2 = sql2 & " AND jk_ymd = '" & hjR.Ymd & "' "
            My_EXECUTE(myCon, sql2, WSREC.DBDir)

        Next

        odr = Nothing

    End Sub

    ''' <summary>
    ''' Copies the source vcodeinsk rows into the local vcodeinsk. Before the first row of each new
    ''' vis_vcode, it clears the local rows for that vis_gubun and vis_vcode, so each copied code
    ''' replaces its old set instead of merging with it.
    ''' </summary>
    Sub vCodeInSkAdd20190111(ByVal tbCon As Odbc.OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, lblInfo As Object, Bar As Object)

        Dim odr As DataTable, Sql As String
        Dim layoutStr As String, dataRec As String
        Dim g As String, v As String, old As String
        Dim totCnt As Integer, Tcnt As Integer

        g = ""
        v = ""
        old = ""
        lblInfo.Text = ""
        Bar.Value = 0

        If Not tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "새 벽 시 스 템 (주)")
            Exit Sub
        End If

        ' No ORDER BY is given, so the delete-on-change below assumes the rows of one vis_vcode
        ' come consecutively. If a code appears again later, its delete runs again and removes the
        ' rows copied earlier in this run.
        odr = dataTableSelect(tbCon, "suga", tblName, "", "", "")
        If odr.Rows.Count < 1 Then
            odr.Dispose()
            odr = Nothing
            Exit Sub
        End If

        totCnt = odr.Rows.Count
        Tcnt = 0

        ' The column list is built once from the first row and reused for every insert. This works
        ' because all rows of one DataTable share the same columns, and TableInsert supplies the
        ' values in the same order.
        layoutStr = TableLayout(odr.Rows(0))

        For Each r As DataRow In odr.Rows

            Application.DoEvents()

            Tcnt = Tcnt + 1

            g = Trim(r.Item("vis_gubun") & "")
            v = Trim(r.Item("vis_vcode") & "")
            If Trim(old) <> Trim(v) Then
                Sql = " DELETE FROM vcodeinsk "
                Sql = Sql & " WHERE vis_gubun = '" & sqlText(g) & "' "
                Sql = Sql & " AND vis_vcode = '" & sqlText(v) & "' "
                My_EXECUTE(myCon, Sql, WSREC.DBDir)
                old = Trim(v)
            End If

            dataRec = TableInsert(r)

            lblInfo.Text = dispMessage & " ( " & Tcnt & " / " & totCnt & " ) "

            ' REPLACE overwrites any local row with the same key instead of failing on a
            ' duplicate.
            Sql = " REPLACE INTO vcodeinsk "
            Sql = Sql & layoutStr
            Sql = Sql & " VALUES ( " & dataRec & ") "
            My_EXECUTE(myCon, Sql, WSREC.DBDir)

            Bar.Value = CLng((Tcnt / totCnt) * 100)

        Next

        odr.Dispose()
        odr = Nothing

    End Sub

    ''' <summary>
    ''' Adds su_sub and su_sbunryu after su_jang in suga, and also in hsuga when WSREC.HanbangYn is
    ''' set. Errors are ignored, so the hsuga statement still runs if the suga one fails.
    ''' </summary>
    Public Sub sugaTableAlter20200101()

        On Error Resume Next

        Dim sSql As String

        sSql = " ALTER TABLE suga "

        sSql = sSql & " ADD su_sub VARCHAR(50) DEFAULT '' AFTER su_jang, "
        sSql = sSql & " ADD su_sbunryu VARCHAR(255) DEFAULT '' AFTER su_sub "

        My_EXECUTE(myCon, sSql, WSREC.DBDir)

        If WSREC.HanbangYn Then

            sSql = " ALTER TABLE hsuga "

            sSql = sSql & " ADD su_sub VARCHAR(50) DEFAULT '' AFTER su_jang, "
            sSql = sSql & " ADD su_sbunryu VARCHAR(255) DEFAULT '' AFTER su_sub "

            My_EXECUTE(myCon, sSql, WSREC.DBDir)

        End If

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Returns one row per column of the named tables (with its COLUMN_TYPE and an empty index
    ''' name) plus one row per index column (with an empty type and the index name). The Korean
    ''' aliases are the column names that FieldExist, IndexExist and FieldTypeExist filter on. For
    ''' example, {"ys","jk"} becomes IN ('ys','jk').
    ''' </summary>
    Public Function TablesSchema_SetDataTable(ByVal myCon As MySqlConnection, ByVal Database As String, ByVal Tables As String()) As DataTable

        '타겟 테이블의 필드명 및 인덱스 Data

        Dim sSql As String

        sSql = " SELECT * FROM ( "
        sSql = sSql & " SELECT TABLE_SCHEMA 데이터베이스, TABLE_NAME 테이블명, COLUMN_NAME 필드명, COLUMN_TYPE 타입, '' AS 인덱스명 "
        sSql = sSql & " FROM INFORMATION_SCHEMA.COLUMNS "
        sSql = sSql & " WHERE TABLE_SCHEMA = '" & Database & "' AND TABLE_NAME IN ('" & Join(Tables, "','") & "') "
        sSql = sSql & " UNION ALL "
        sSql = sSql & " SELECT TABLE_SCHEMA 데이터베이스, TABLE_NAME 테이블명, COLUMN_NAME, '', IFNULL(INDEX_NAME, '') "
        sSql = sSql & " FROM INFORMATION_SCHEMA.STATISTICS "
        sSql = sSql & " WHERE TABLE_SCHEMA = '" & Database & "' AND TABLE_NAME IN ('" & Join(Tables, "','") & "')) SchemaInfo "

        Return My_SELECT(myCon, sSql, Database)

    End Function

    Private Function FieldExist(ByVal _dT As DataTable, ByVal Database As String, ByVal TableName As String, ByVal ColumnName As String) As Boolean

        ' The Select filter places the values inside quotes as given. The test is true as soon as
        ' one schema row matches, whether it came from the column part or the index part.
        Return _dT.Select(String.Format("데이터베이스 = '{0}' AND 테이블명 = '{1}' AND 필드명 = '{2}' ", Database, TableName, ColumnName)).Length <> 0

    End Function

    Private Function IndexExist(ByVal _dT As DataTable, ByVal Database As String, ByVal TableName As String, ByVal IndexName As String) As Boolean

        ' Only the STATISTICS part of the union carries index names, so a non-empty IndexName can
        ' only match an index row.
        Return _dT.Select(String.Format("데이터베이스 = '{0}' AND 테이블명 = '{1}' AND  인덱스명 = '{2}' ", Database, TableName, IndexName)).Length <> 0

    End Function

    Private Function FieldTypeExist(ByVal _dT As DataTable, ByVal Database As String, ByVal TableName As String, ByVal FieldName As String, ByVal TypeName As String) As Boolean

        ' COLUMN_TYPE is reported in lower case, for example "varchar(100)". The upper-case type
        ' passed by callers still matches because DataTable.Select compares strings without regard
        ' to case unless the table's CaseSensitive is set.
        Return _dT.Select(String.Format("데이터베이스 = '{0}' AND 테이블명 = '{1}' AND 필드명 = '{2}' AND 타입 = '{3}' ", Database, TableName, FieldName, TypeName)).Length <> 0

    End Function

    ''' <summary>
    ''' Scans the reader's column names, ignoring case under the invariant culture, and returns True
    ''' on the first match. A reader with no fields returns False.
    ''' </summary>
    Function fieldExistFromReader(ByVal dR As Odbc.OdbcDataReader, ByVal ColumnName As String) As Boolean

        For i = 0 To dR.FieldCount - 1
            If dR.GetName(i).Equals(ColumnName, StringComparison.InvariantCultureIgnoreCase) = True Then
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Creates the staging suga table only if it is absent. An existing table keeps its old columns
    ''' and rows. The (su_code, su_ymd) primary key is what lets the REPLACE in sugaTempTableAdd
    ''' overwrite duplicates.
    ''' </summary>
    Private Sub sugaTableCreate(ByVal dbName As String, ByVal tableName As String)

        Dim sSql As String

        sSql = " CREATE TABLE IF NOT EXISTS " & tableName & " ( "

        ' The 39 columns here, the column list in sugaTempTableAdd and the value order in
        ' sugaTempInsertMaking must stay in the same order.
        sSql = sSql & " su_code VARCHAR(9) NOT NULL, "
        sSql = sSql & " su_ymd VARCHAR(8) NOT NULL, "
        sSql = sSql & " su_bunryu VARCHAR(100) DEFAULT '', "
        sSql = sSql & " su_kormyung VARCHAR(255) DEFAULT '', "
        sSql = sSql & " su_engmyung VARCHAR(255) DEFAULT '', "
        sSql = sSql & " su_gasan VARCHAR(1) DEFAULT '', "
        sSql = sSql & " su_susul VARCHAR(1) DEFAULT '', "
        sSql = sSql & " su_ldanga DOUBLE DEFAULT 0, "
        sSql = sSql & " su_danga DOUBLE DEFAULT 0, "
        sSql = sSql & " su_jumsu DOUBLE DEFAULT 0, "
        sSql = sSql & " su_sanmyung VARCHAR(255) DEFAULT '', "
        sSql = sSql & " su_jang VARCHAR(50) DEFAULT '', "
        sSql = sSql & " su_sub VARCHAR(50) DEFAULT '', "
        sSql = sSql & " su_sbunryu VARCHAR(255) DEFAULT '', "

        sSql = sSql & " su_hcode VARCHAR(8) DEFAULT '', "
        sSql = sSql & " su_mcode VARCHAR(8) DEFAULT '', "
        sSql = sSql & " su_gu VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_multiple VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_index VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_gindex VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_gonghyu VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_simya VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_nai VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_noin VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_ilban VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_hyungbu VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_sunghyung VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_neuro VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_check VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_ldrg VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_wdrg VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_change VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_er VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_drg VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_notjabo VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_quality VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_hmchange VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_xray VARCHAR(8) DEFAULT '0', "
        sSql = sSql & " su_spcode VARCHAR(8) DEFAULT '', "
        sSql = sSql & " PRIMARY KEY ( su_code, su_ymd)) "

        ' Only when WSREC.DBEtc is "4" are the Aria engine options appended.
        If WSREC.DBEtc = "4" Then
            sSql = sSql & " ENGINE=Aria, Row_Format=Page, Transactional=0 "
        End If

        My_EXECUTE(myCon, sSql, dbName)

    End Sub

    ''' <summary>
    ''' Reads the schema of ys, jk and yj once and alters only what the snapshot shows as missing or
    ''' of the wrong type. Each check therefore reflects the state before any of these statements
    ''' ran.
    ''' </summary>
    Sub ysJkYjTableConv()

        Dim sSql As String
        Dim dtSc As DataTable = Nothing

        sSql = ""

        dtSc = TablesSchema_SetDataTable(myCon, WSREC.DBDir, {"ys", "jk", "yj"})

        ' The type of ys_etc17 alone decides whether both ys_etc17 and ys_etc20 are modified.
        If Not FieldTypeExist(dtSc, WSREC.DBDir, "ys", "ys_etc17", "VARCHAR(100)") Then

            sSql = " ALTER TABLE ys "
            sSql = sSql & " MODIFY COLUMN ys_etc17 VARCHAR(100) NOT NULL, "
            sSql = sSql & " MODIFY COLUMN ys_etc20 VARCHAR(100) NOT NULL "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)

        End If

        If Not FieldTypeExist(dtSc, WSREC.DBDir, "jk", "jk_kormyung", "VARCHAR(255)") Then
            sSql = " ALTER TABLE jk "
            sSql = sSql & " MODIFY jk_kormyung VARCHAR(255) NOT NULL, "
            sSql = sSql & " MODIFY jk_engmyung VARCHAR(255) NOT NULL "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)
        End If

        If Not FieldExist(dtSc, WSREC.DBDir, "jk", "jk_engname") Then
            sSql = " ALTER TABLE jk "
            sSql = sSql & " ADD jk_engname VARCHAR(255) NOT NULL AFTER jk_engmyung "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)
        End If

        ' If yj still has the old jk_engmyung column, it is renamed to jk_engname and nothing else
        ' is changed. Only when neither name exists are jk_engname and the ys_etc5 to ys_etc10
        ' columns added.
        If FieldExist(dtSc, WSREC.DBDir, "yj", "jk_engmyung") Then
            sSql = " ALTER TABLE yj "
            sSql = sSql & " CHANGE COLUMN jk_engmyung jk_engname VARCHAR(255) DEFAULT '' "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)
        Else
            If Not FieldExist(dtSc, WSREC.DBDir, "yj", "jk_engname") Then
                sSql = " ALTER TABLE yj "
                sSql = sSql & " MODIFY jk_kormyung VARCHAR(255) DEFAULT '', "
                sSql = sSql & " ADD jk_engname VARCHAR(255) DEFAULT '', "
                sSql = sSql & " ADD ys_etc5 VARCHAR(50) DEFAULT '', "
                sSql = sSql & " ADD ys_etc6 VARCHAR(50) DEFAULT '', "
                sSql = sSql & " ADD ys_etc7 VARCHAR(50) DEFAULT '', "
                sSql = sSql & " ADD ys_etc8 VARCHAR(50) DEFAULT '', "
                sSql = sSql & " ADD ys_etc9 VARCHAR(50) DEFAULT '', "
                sSql = sSql & " ADD ys_etc10 VARCHAR(50) DEFAULT '' "
                My_EXECUTE(myCon, sSql, WSREC.DBDir)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Issues four independent ALTER statements, the last two only for Hanbang sites. Each
    ''' statement adds all its columns or none, and errors are ignored, so one statement failing
    ''' does not stop the others.
    ''' </summary>
    Public Sub ysTableAlter20240124()

        On Error Resume Next
        Dim sSql As String
        sSql = " ALTER TABLE ys "
        sSql = sSql & " ADD ys_jabocntchk VARCHAR(1) NOT NULL DEFAULT '0' AFTER ys_wechk, "
        sSql = sSql & " ADD ys_class VARCHAR(100) NOT NULL AFTER ys_jabocntchk, "
        sSql = sSql & " ADD ys_lclass VARCHAR(60) NOT NULL AFTER ys_class, "
        sSql = sSql & " ADD ys_mclass VARCHAR(60) NOT NULL AFTER ys_lclass, "
        sSql = sSql & " ADD ys_sclass VARCHAR(100) NOT NULL AFTER ys_mclass, "
        sSql = sSql & " ADD ys_etc26 VARCHAR(255) NOT NULL, "
        sSql = sSql & " ADD ys_etc27 VARCHAR(255) NOT NULL, "
        sSql = sSql & " ADD ys_etc28 VARCHAR(255) NOT NULL, "
        sSql = sSql & " ADD ys_etc29 VARCHAR(255) NOT NULL, "
        sSql = sSql & " ADD ys_etc30 VARCHAR(255) NOT NULL "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)

        sSql = " ALTER TABLE yj "
        sSql = sSql & " ADD ys_class VARCHAR(100) NOT NULL, "
        sSql = sSql & " ADD ys_lclass VARCHAR(60) NOT NULL, "
        sSql = sSql & " ADD ys_mclass VARCHAR(60) NOT NULL, "
        sSql = sSql & " ADD ys_sclass VARCHAR(100) NOT NULL "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)

        If WSREC.HanbangYn Then

            sSql = " ALTER TABLE hys "
            ' In hys, ys_jabocntchk is placed after ys_basis rather than after ys_wechk.
            sSql = sSql & " ADD ys_jabocntchk VARCHAR(1) NOT NULL DEFAULT '0' AFTER ys_basis, "
            sSql = sSql & " ADD ys_class VARCHAR(100) NOT NULL AFTER ys_jabocntchk, "
            sSql = sSql & " ADD ys_lclass VARCHAR(60) NOT NULL AFTER ys_class, "
            sSql = sSql & " ADD ys_mclass VARCHAR(60) NOT NULL AFTER ys_lclass, "
            sSql = sSql & " ADD ys_sclass VARCHAR(100) NOT NULL AFTER ys_mclass, "
            sSql = sSql & " ADD ys_etc26 VARCHAR(255) NOT NULL, "
            sSql = sSql & " ADD ys_etc27 VARCHAR(255) NOT NULL, "
            sSql = sSql & " ADD ys_etc28 VARCHAR(255) NOT NULL, "
            sSql = sSql & " ADD ys_etc29 VARCHAR(255) NOT NULL, "
            sSql = sSql & " ADD ys_etc30 VARCHAR(255) NOT NULL "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)

            sSql = " ALTER TABLE hyj "
            sSql = sSql & " ADD ys_class VARCHAR(100) NOT NULL, "
            sSql = sSql & " ADD ys_lclass VARCHAR(60) NOT NULL, "
            sSql = sSql & " ADD ys_mclass VARCHAR(60) NOT NULL, "
            sSql = sSql & " ADD ys_sclass VARCHAR(100) NOT NULL "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)

        End If

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Builds one parenthesized VALUES tuple for a suga record and appends it to sqlList. Text
    ''' fields go through sqlText and are quoted. lDanga, Danga and Jumsu are inserted unquoted,
    ''' using VB's string conversion of the number.
    ''' </summary>
    Private Sub sugaTempInsertMaking(ByVal suR As sugaRecord, ByVal sqlList As List(Of String))

        Dim strGet As String

        strGet = " ( '" & sqlText(suR.Code) & "', '" & sqlText(suR.Ymd) & "', '" & sqlText(suR.Bunryu) & "', '" & sqlText(suR.korMyung) & "', '" & sqlText(suR.engMyung) & "', '" & sqlText(suR.Gasan) & "', '" & sqlText(suR.Susul) & "', " & suR.lDanga & ", "
        strGet = strGet & " " & suR.Danga & ", " & suR.Jumsu & ", '" & sqlText(suR.Sanmyung) & "', '" & sqlText(suR.Jang) & "', '" & sqlText(suR.Subs) & "', '" & sqlText(suR.sBunryu) & "', '" & sqlText(suR.hCode) & "', '" & sqlText(suR.mCode) & "', '" & sqlText(suR.Gu) & "', "
        strGet = strGet & " '" & sqlText(suR.Multiple) & "', '" & sqlText(suR.Index) & "', '" & sqlText(suR.gIndex) & "', '" & sqlText(suR.Gonghyu) & "', '" & sqlText(suR.Simya) & "', '" & sqlText(suR.Nai) & "', '" & sqlText(suR.Noin) & "', '" & sqlText(suR.Ilban) & "', "
        strGet = strGet & " '" & sqlText(suR.Hyungbu) & "', '" & sqlText(suR.Sunghyung) & "', '" & sqlText(suR.Neuro) & "', '" & sqlText(suR.Check) & "', '" & sqlText(suR.lDrg) & "', '" & sqlText(suR.wDrg) & "', '" & sqlText(suR.Change) & "', '" & sqlText(suR.ER) & "', '" & sqlText(suR.Drg) & "', "
        strGet = strGet & " '" & sqlText(suR.jaboNot) & "', '" & sqlText(suR.Quality) & "', '" & sqlText(suR.hmChange) & "', '" & sqlText(suR.Xray) & "', '" & sqlText(suR.spCode) & "' ) "

        sqlList.Add(strGet)

    End Sub

    Private Function sqlText(ByVal s As String) As String

        ' Nothing becomes "" before escaping, so a missing field is stored as an empty string.
        ' MySqlHelper.EscapeString backslash-escapes quotes, so O'Neil becomes O\'Neil.
        Return MySqlHelper.EscapeString(If(s, ""))

    End Function

    ''' <summary>
    ''' Creates test.sugaall when absent and REPLACEs the collected tuples into it in batches. The
    ''' table is never emptied here, so rows from earlier runs stay unless a new row with the same
    ''' key replaces them.
    ''' </summary>
    Private Sub sugaTempTableAdd(ByVal sqlList As List(Of String), ByVal Bar As Object)

        Dim sSql As String
        Dim cnt As Integer = 0
        Dim i As Integer = 0

        sugaTableCreate("test", "sugaall")

        sSql = " REPLACE INTO sugaall "
        sSql = sSql & " ( su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_gasan, su_susul, su_ldanga, su_danga, su_jumsu, su_sanmyung, su_jang, su_sub, su_sbunryu, "
        sSql = sSql & " su_hcode, su_mcode, su_gu, su_multiple, su_index, su_gindex, su_gonghyu, su_simya, su_nai, su_noin, su_ilban, su_hyungbu, su_sunghyung, su_neuro, su_check, "
        sSql = sSql & " su_ldrg, su_wdrg, su_change, su_er, su_drg, su_notjabo, su_quality, su_hmchange, su_xray, su_spcode ) "
        sSql = sSql & " VALUES "

        Dim sSql2 As String
        Dim sSqlValues As New List(Of String)

        cnt = sqlList.Count

        For j = 0 To sqlList.Count - 1

            i = i + 1

            sSqlValues.Add(sqlList(j))

            ' AndAlso binds tighter than OrElse, so a batch is sent at j = 3000, 6000, … and at
            ' the last index. For example, 7000 tuples go out as 3001, 3000 and 999. An empty list
            ' sends nothing and never divides by cnt.
            If j > 0 AndAlso j Mod 3000 = 0 OrElse j = sqlList.Count - 1 Then

                sSql2 = sSql & Join(sSqlValues.ToArray, ",")

                My_EXECUTE(myCon, sSql2, "test")

                sSqlValues.Clear()

            End If

            With Bar
                .Value = CLng(i / cnt * 100)
                .Text = .Value & " %"
            End With

        Next

    End Sub

    ''' <summary>
    ''' Brings the ys/jk/yj schema up to date, stages every source suga row with a non-empty English
    ''' name into test.sugaall, and collects the codes whose names must be refreshed. It then
    ''' updates jk and yj from the staged rows. Staging must finish before sugaEngMyungUpdate,
    ''' because its subqueries read test.sugaall.
    ''' </summary>
    Sub sugaEngNameAdd(ByVal tbCon As Odbc.OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, lblInfo As Object, Bar As Object)

        Dim odr As Odbc.OdbcDataReader
        Dim NR As sugaRecord = Nothing

        Dim SUList As New List(Of sugaRecord)
        Dim sugaSqlList As New List(Of String)
        Dim yCodeList As New List(Of String)

        ' The schema conversion runs before the table check, so it happens even when no source
        ' data exists.
        ysJkYjTableConv()

        lblInfo.Text = ""
        Bar.Value = 0

        If Not tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "새 벽 시 스 템 (주)")
            Exit Sub
        End If

        odr = dataReaderSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", " su_engmyung <> '' ", "")
        If Not odr.HasRows Then
            odr.Close()
            odr.Dispose()
            odr = Nothing
            Exit Sub
        End If

        Do While odr.Read

            NR.Initialize()

            NR = sugaReadFromRd(odr)

            NR.hCode = Trim(odr.Item("su_hcode") & "")
            NR.mCode = Trim(odr.Item("su_mcode") & "")
            NR.Gu = Trim(odr.Item("su_gu") & "")
            NR.Multiple = Trim(odr.Item("su_multiple") & "")
            NR.Index = Trim(odr.Item("su_index") & "")
            NR.gIndex = Trim(odr.Item("su_gindex") & "")
            NR.Gonghyu = Trim(odr.Item("su_gonghyu") & "")
            NR.Simya = Trim(odr.Item("su_simya") & "")
            NR.Ilban = Trim(odr.Item("su_ilban") & "")
            NR.Nai = Trim(odr.Item("su_nai") & "")
            NR.Noin = Trim(odr.Item("su_noin") & "")
            NR.Hyungbu = Trim(odr.Item("su_hyungbu") & "")
            NR.Sunghyung = Trim(odr.Item("su_sunghyung") & "")
            ' The version test is a plain string comparison: su_neuro is read only when Version
            ' sorts at or after "V00010405".
            If UCase(Version) >= "V00010405" Then NR.Neuro = Trim(odr.Item("su_neuro") & "")
            NR.Check = Trim(odr.Item("su_check") & "")

            NR.lDrg = Trim(odr.Item("su_ldrg") & "")
            If Trim(NR.lDrg) <> "1" Then NR.lDrg = "0"
            NR.wDrg = Trim(odr.Item("su_wdrg") & "")
            If Trim(NR.wDrg) <> "1" Then NR.wDrg = "0"
            ' su_change is read only in this routine, because it is written into the staging
            ' tuple.
            NR.Change = Trim(odr.Item("su_change") & "")
            NR.ER = Trim(odr.Item("su_er") & "")
            If Trim(NR.ER) <> "1" Then NR.ER = "0"
            NR.Drg = Trim(odr.Item("su_drg") & "")
            If Val(NR.Drg) = 0 Then NR.Drg = "0"
            NR.jaboNot = Trim(odr.Item("su_notjabo") & "")
            If Trim(NR.jaboNot) <> "1" Then NR.jaboNot = "0"
            NR.Quality = Trim(odr.Item("su_quality") & "")
            If Trim(NR.Quality) <> "1" Then NR.Quality = "0"
            NR.hmChange = Trim(odr.Item("su_hmchange") & "")
            If Val(NR.hmChange) < 1 Or Val(NR.hmChange) > 2 Then NR.hmChange = "0"
            NR.Xray = Trim(odr.Item("su_xray") & "")
            NR.spCode = Trim(odr.Item("su_spcode") & "")

            ' The manufacturer name is appended in parentheses. For example, korMyung "X" with
            ' Sanmyung "Y" is staged as "X(Y)", and later copied into jk_engmyung.
            If Trim(NR.Sanmyung) <> "" Then
                NR.korMyung = NR.korMyung & "(" & NR.Sanmyung & ")"
            End If

            If Trim(NR.engMyung) <> "" Then

                Dim gubun As String = Left(NR.Code, 1)

                ' For 8-character B, C or D codes ending in "6", the matching code ending in "0"
                ' is also queued. If that code ends in "000", only its first five characters are
                ' used. For example, "B1234516" adds "B1234510", and "B1234006" adds "B1234".
                If Len(NR.Code) = 8 Then

                    Select Case UCase(gubun)

                        Case "B", "C", "D"

                            If Mid(NR.Code, 8, 1) = "6" Then

                                Dim wCode As String = Left(NR.Code, 7) & "0"

                                If Mid(wCode, 6, 3) = "000" Then
                                    wCode = Left(wCode, 5)
                                End If

                                yCodeList.Add("'" & sqlText(wCode) & "'")

                            End If

                    End Select

                End If

                ' Each row adds its own code. A code with several ymd rows is listed several
                ' times, which the IN list tolerates.
                yCodeList.Add("'" & sqlText(NR.Code) & "'")

            End If

            SUList.Add(NR)

            sugaTempInsertMaking(NR, sugaSqlList)


        Loop

        odr.Close()
        odr.Dispose()
        odr = Nothing

        sugaTempTableAdd(sugaSqlList, Bar)

        sugaEngMyungUpdate(yCodeList, Bar)

    End Sub

    ''' <summary>
    ''' Refreshes jk_engmyung and jk_engname in jk, and jk_engname in yj, from the newest su_ymd row
    ''' in test.sugaall whose su_code equals the row's jk_ycode. The codes are sent in IN-list
    ''' batches. When sugaall has no row for a code, the subquery yields NULL.
    ''' </summary>
    Private Sub sugaEngMyungUpdate(ByVal yCodeList As List(Of String), ByVal Bar As Object)

        Dim sSql As String
        Dim cnt As Integer = 0
        Dim i As Integer = 0

        Dim sqlList As New List(Of String)

        cnt = yCodeList.Count

        For j As Integer = 0 To yCodeList.Count - 1

            i = i + 1

            sqlList.Add(yCodeList(j))

            ' Batches split as in sugaTempTableAdd: the first holds 5001 codes, later ones 5000,
            ' and the last holds the remainder.
            If j > 0 AndAlso j Mod 5000 = 0 OrElse j = yCodeList.Count - 1 Then

                Application.DoEvents()

                sSql = " UPDATE jk SET "
                sSql = sSql & " jk_engmyung = ( SELECT su_kormyung FROM test.sugaall WHERE su_code = jk_ycode ORDER BY su_ymd DESC LIMIT 1 ), "
                sSql = sSql & " jk_engname = ( SELECT su_engmyung FROM test.sugaall WHERE su_code = jk_ycode ORDER BY su_ymd DESC LIMIT 1 ) "
                sSql = sSql & " WHERE jk_ycode IN ( " & Join(sqlList.ToArray, ",") & " ) "
                My_EXECUTE(myCon, sSql, WSREC.DBDir)

                sSql = " UPDATE yj SET "
                sSql = sSql & " jk_engname = ( SELECT su_engmyung FROM test.sugaall WHERE su_code = jk_ycode ORDER BY su_ymd DESC LIMIT 1 ) "
                sSql = sSql & " WHERE jk_ycode IN ( " & Join(sqlList.ToArray, ",") & " ) "
                My_EXECUTE(myCon, sSql, WSREC.DBDir)

                sqlList.Clear()

            End If

            With Bar
                .Value = CLng(i / cnt * 100)
                .Text = .Value & " %"
            End With

        Next

    End Sub

    ''' <summary>
    ''' Returns the smallest doctor_saup among doctors on the Hanbang or non-Hanbang side, chosen by
    ''' WSREC.HanLocalYn and compared as strings against '80'. When no doctor matches, it returns
    ''' "01".
    ''' </summary>
    Private Function saupSeek() As String

        Dim sSql As String
        Dim odrDt As DataTable

        sSql = " SELECT doctor_saup FROM doctor "
        sSql = sSql & " WHERE doctor_kwamok " & IIf(WSREC.HanLocalYn, ">= '80' ", "< '80' ") & " "
        sSql = sSql & " ORDER BY doctor_saup ASC "
        odrDt = My_SELECT(myCon, sSql, WSREC.DBDir)

        If odrDt.Rows.Count < 1 Then
            saupSeek = "01"
        Else
            saupSeek = Trim(odrDt.Rows(0).Item("doctor_saup") & "")
        End If

        odrDt.Dispose()
        odrDt = Nothing

    End Function

    Private Function yoyangKihoSeek() As String

        Dim saup As String

        saup = saupSeek()
        ' CInt turns the business number into the WKSREC index, so "01" reads WKSREC(1). Text that
        ' is not numeric raises an InvalidCastException.
        yoyangKihoSeek = WKSREC(CInt(saup)).Yoyangno

    End Function

    ''' <summary>
    ''' Loads two per-site switches from the central server's cs table, keyed by this site's yoyang
    ''' number. Both globals are reset to False first, so they stay False when no cs row exists. The
    ''' function returns False only when the connection cannot be opened, and True otherwise.
    ''' </summary>
    Function hospitalOptionSeek() As Boolean

        Dim conPELNODEX As New MySqlConnection
        Dim odrCs As DataTable = Nothing
        Dim sSql As String
        Dim yoyangCode As String

        bigupDangaChange = False
        notNameChange = False

        If Not mySqlConnection(conPELNODEX, My.Settings.CentralServer, "3108", "root", My.Settings.CentralRootPassword, "4") Then
            Return False
        End If

        yoyangCode = yoyangKihoSeek()

        sSql = " SELECT * FROM cs  "
        sSql = sSql & " WHERE cs_gubun = '001' "
        sSql = sSql & " AND cs_code = '" & yoyangCode & "' "
        odrCs = My_SELECT(conPELNODEX, sSql, "cpm")

        If odrCs.Rows.Count > 0 Then

            ' A switch is on only when the trimmed column value is exactly "1".
            bigupDangaChange = IIf(Trim(odrCs.Rows(0).Item("cs_etc20") & "") = "1", True, False)
            notNameChange = IIf(Trim(odrCs.Rows(0).Item("cs_etc21") & "") = "1", True, False)

        End If

        odrCs.Dispose()
        odrCs = Nothing
        conPELNODEX.Close()
        conPELNODEX = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Each of these single-column ALTERs is ignored when it fails, so rerunning one on an already
    ''' altered table leaves the table as it is.
    ''' </summary>
    Public Sub sugaTableAlter20220101()

        On Error Resume Next
        Dim sSql As String

        sSql = " ALTER TABLE suga "
        sSql = sSql & " ADD su_np VARCHAR(1) NOT NULL DEFAULT '0' "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)

        On Error GoTo 0

    End Sub

    Public Sub sugaTableAlter20230831()

        On Error Resume Next
        Dim sSql As String

        sSql = " ALTER TABLE suga "
        sSql = sSql & " ADD su_hemo VARCHAR(1) NOT NULL DEFAULT '0' "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' su_ydanga is placed after su_danga in suga, and also in hsuga when WSREC.HanbangYn is set.
    ''' </summary>
    Public Sub sugaTableAlter20250101()

        On Error Resume Next
        Dim sSql As String

        sSql = " ALTER TABLE suga "
        sSql = sSql & " ADD su_ydanga DOUBLE NOT NULL DEFAULT 0 AFTER su_danga "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)

        If WSREC.HanbangYn Then
            sSql = " ALTER TABLE hsuga "
            sSql = sSql & " ADD su_ydanga DOUBLE NOT NULL DEFAULT 0 AFTER su_danga "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)
        End If

        On Error GoTo 0

    End Sub

    Public Sub sugaTableAlter20250512()

        On Error Resume Next
        Dim sSql As String

        sSql = " ALTER TABLE suga "
        sSql = sSql & " ADD su_child VARCHAR(1) NOT NULL DEFAULT '0' "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Creates the caller-named table in dbName only if it is absent. The backticks let the name
    ''' hold characters outside plain identifiers. The table is one row per hm_sungbun, on the Aria
    ''' engine without transactions.
    ''' </summary>
    Public Sub HerbsMedCreate(ByVal dbName As String, ByVal tableName As String)

        Dim sSql As String

        sSql = String.Format("
CREATE TABLE IF NOT EXISTS  `{0}` (
  `hm_sungbun` VARCHAR(9) NOT NULL,
  `hm_name` VARCHAR(100) NOT NULL,
  PRIMARY KEY (`hm_sungbun`)
) ENGINE=Aria DEFAULT CHARSET=utf8 TRANSACTIONAL=0 ", tableName)

        My_EXECUTE(myCon, sSql, dbName)

    End Sub

    ''' <summary>
    ''' The table is created with a (hmb_ycode, hmb_symd) key; herbsMedBasisAlter20240429 later
    ''' widens the key with hmb_standardcode. A table created fresh by this routine still needs that
    ''' alter to allow several standard codes per period.
    ''' </summary>
    Public Sub HerbsMedBasisCreate(ByVal dbName As String, ByVal tableName As String)

        Dim sSql As String

        sSql = String.Format("
CREATE TABLE IF NOT EXISTS  `{0}` (
  `hmb_ycode` VARCHAR(9) NOT NULL,
  `hmb_symd` VARCHAR(8) NOT NULL,  
  `hmb_eymd` VARCHAR(8) NOT NULL,  
  `hmb_name` VARCHAR(100) NOT NULL,  
  `hmb_medname` VARCHAR(100) NOT NULL,
  `hmb_site` VARCHAR(9) NOT NULL,
  `hmb_sitename` VARCHAR(100) NOT NULL,  
  `hmb_content` VARCHAR(20) NOT NULL,
  `hmb_danwi` VARCHAR(20) NOT NULL,
  `hmb_sungbun` VARCHAR(9) NOT NULL,  
  `hmb_haedcode` VARCHAR(20) NOT NULL,
  `hmb_standardcode` VARCHAR(20) NOT NULL,
  `hmb_etc1` VARCHAR(60) NOT NULL,
  `hmb_etc2` VARCHAR(60) NOT NULL,
  `hmb_etc3` VARCHAR(60) NOT NULL,
  `hmb_etc4` VARCHAR(60) NOT NULL,
  `hmb_etc5` VARCHAR(60) NOT NULL,
  PRIMARY KEY (`hmb_ycode`, `hmb_symd`)
) ENGINE=Aria DEFAULT CHARSET=utf8 TRANSACTIONAL=0 ", tableName)

        My_EXECUTE(myCon, sSql, dbName)

    End Sub

    ''' <summary>
    ''' One row per category, disease, code and start ymd, so each prescription can hold several
    ''' dated price periods.
    ''' </summary>
    Public Sub HerbsPresCreate(ByVal dbName As String, ByVal tableName As String)

        Dim sSql As String

        sSql = String.Format("
CREATE TABLE IF NOT EXISTS  `{0}` (
  `hp_category` VARCHAR(20) NOT NULL,
  `hp_disease` VARCHAR(20) NOT NULL,  
  `hp_code` VARCHAR(20) NOT NULL,  
  `hp_name` VARCHAR(100) NOT NULL,
  `hp_symd` VARCHAR(8) NOT NULL,
  `hp_eymd` VARCHAR(8) NOT NULL,
  `hp_danga` DOUBLE NOT NULL,
  `hp_kumak` DOUBLE NOT NULL,
  `hp_etc1` VARCHAR(60) NOT NULL,
  `hp_etc2` VARCHAR(60) NOT NULL,
  `hp_etc3` VARCHAR(60) NOT NULL,
  `hp_etc4` VARCHAR(60) NOT NULL,
  `hp_etc5` VARCHAR(60) NOT NULL,
  PRIMARY KEY (`hp_category`, `hp_disease`, `hp_code`, `hp_symd`)
) ENGINE=Aria DEFAULT CHARSET=utf8 TRANSACTIONAL=0 ", tableName)

        My_EXECUTE(myCon, sSql, dbName)

    End Sub

    ''' <summary>
    ''' The five-part key lets each prescription period list several ingredients (hpd_sungbun), one
    ''' row each.
    ''' </summary>
    Public Sub HerbsPresDetailCreate(ByVal dbName As String, ByVal tableName As String)

        Dim sSql As String

        sSql = String.Format("
CREATE TABLE IF NOT EXISTS  `{0}` (
  `hpd_category` VARCHAR(20) NOT NULL,
  `hpd_disease` VARCHAR(20) NOT NULL,  
  `hpd_code` VARCHAR(20) NOT NULL,  
  `hpd_name` VARCHAR(100) NOT NULL,
  `hpd_sungbun` VARCHAR(9) NOT NULL,  
  `hpd_sungbunname` VARCHAR(100) NOT NULL,
  `hpd_symd` VARCHAR(8) NOT NULL,
  `hpd_eymd` VARCHAR(8) NOT NULL,
  `hpd_quantity` DOUBLE NOT NULL,
  `hpd_etc1` VARCHAR(60) NOT NULL,
  `hpd_etc2` VARCHAR(60) NOT NULL,
  `hpd_etc3` VARCHAR(60) NOT NULL,
  `hpd_etc4` VARCHAR(60) NOT NULL,
  `hpd_etc5` VARCHAR(60) NOT NULL,
  PRIMARY KEY (`hpd_category`, `hpd_disease`, `hpd_code`, `hpd_sungbun`, `hpd_symd`)
) ENGINE=Aria DEFAULT CHARSET=utf8 TRANSACTIONAL=0 ", tableName)

        My_EXECUTE(myCon, sSql, dbName)

    End Sub

    Public Sub dropTable(ByVal dbName As String, ByVal tableName As String)

        Dim sSql As String

        ' There is no IF EXISTS, so a missing table makes the statement fail.
        sSql = " DROP TABLE " & tableName & " "
        My_EXECUTE(myCon, sSql, dbName)

    End Sub

    ''' <summary>
    ''' The ALTER is attempted inside a Try that discards any exception, for example when the
    ''' columns already exist. The UPDATE then runs in every case. MySQL fills a newly added NOT
    ''' NULL VARCHAR with '' on existing rows, and the UPDATE replaces those blanks with the fixed
    ''' end value. Rows that already had an end value keep it.
    ''' </summary>
    Public Sub bigupBaseAlter2024()

        Dim Sql As String

        Try
            Sql = " ALTER TABLE bigupbase
        ADD bb_eymd VARCHAR(8) NOT NULL AFTER bb_ymd, 
        ADD bb_hmcode VARCHAR(4) NOT NULL AFTER bb_sclass, 
        ADD bb_hmname VARCHAR(100) NOT NULL AFTER bb_hmcode "
            My_EXECUTE(myCon, Sql, WSREC.DBDir)
        Catch ex As Exception

        End Try

        Sql = " UPDATE bigupbase SET 
        bb_eymd = '20240131'
        WHERE bb_eymd = '' "
        My_EXECUTE(myCon, Sql, WSREC.DBDir)

    End Sub

    ''' <summary>
    ''' Closes the previous year's rows. The year before Ymd's first four digits becomes eYear, and
    ''' eYmd is eYear followed by "1231". Every row whose bb_ymd starts with eYear and whose bb_eymd
    ''' sorts after eYmd is given eYmd as its end. Rows with an empty bb_eymd sort before eYmd and
    ''' are left unchanged.
    ''' </summary>
    Public Sub bigupBaseEnd(ByVal Ymd As String)

        Dim Sql As String
        Dim eYear As String
        Dim eYmd As String

        eYear = Format(Val(Left(Ymd, 4)) - 1, "0000")
        eYmd = eYear & "1231"

        Sql = String.Format(" UPDATE bigupbase SET 
        bb_eymd = '{0}'
        WHERE bb_ymd LIKE '{1}%'
        AND bb_eymd > '{2}' ", eYmd, eYear, eYmd)
        My_EXECUTE(myCon, Sql, WSREC.DBDir)

    End Sub

    Public Sub herbsMedBasisAlter20240429()

        Try

            Dim sSql As String
            ' The old key is dropped and the wider one added in one statement. If the statement
            ' fails, the exception is discarded.
            sSql = " ALTER TABLE herbsmedbasis
        DROP PRIMARY KEY,
        ADD PRIMARY KEY ( hmb_ycode, hmb_symd, hmb_standardcode ) "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The caller supplies the table name, so one routine alters any br-style table. If the columns
    ''' already exist, the statement fails and the exception is discarded.
    ''' </summary>
    Public Sub brTableAlter20240801(ByVal brTbl As String)

        Try
            Dim sSql As String
            sSql = " ALTER TABLE " & brTbl & " 
        ADD br_notused VARCHAR(1) NOT NULL DEFAULT '0',
        ADD br_etc4 VARCHAR(60) NOT NULL, 
        ADD br_etc5 VARCHAR(60) NOT NULL  "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub bigupBaseAlter2024_2()

        Try
            Dim sSql As String
            ' Widens bb_etc1 to TEXT. Running it again only repeats the same change.
            sSql = " ALTER TABLE bigupbase
        MODIFY bb_etc1 TEXT "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub baseJumsuAlter2025()

        Try
            Dim sSql As String
            ' bj_subindex is added with default '0', so existing rows get '0' and keep their old
            ' combination inside the new three-part key. On a second run the ADD of the existing
            ' column fails, the whole statement is rejected and the exception is discarded.
            sSql = " ALTER TABLE basejumsu 
        DROP PRIMARY KEY, 
        ADD bj_subindex VARCHAR(1) NOT NULL DEFAULT '0' AFTER bj_index, 
        ADD PRIMARY KEY ( bj_index, bj_subindex, bj_ymd ) "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub drgBaseTableAlter20250101()

        Try
            Dim sSql As String
            ' Existing rows get 0 in the new NOT NULL DOUBLE column.
            sSql = " ALTER TABLE drgbase 
        ADD db_yjumdanga DOUBLE NOT NULL AFTER db_ljumdanga "
            My_EXECUTE(myCon, sSql, WSREC.DBDir)
        Catch ex As Exception

        End Try

    End Sub

End Module
