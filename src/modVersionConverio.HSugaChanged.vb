' Converts rows of a source fee table (suga) into this program's item tables hys, hjk and hyj.
' hSugaUAdd reads every source row, stages insert SQL for them and keeps their records, then runs
' two transactions: a batch insert of the staged SQL, then a repricing pass handed to
' updateSugaBatch. updateSugaH takes one fee record and looks for hys/hjk items linked to it that
' carry an earlier price date. If it finds none, hNewSugaAdd creates the hys, hjk and hyj rows. If
' it finds some, it recomputes each item's prices and writes a new hjk row dated on the fee, then
' brings the matching hyj row up to date. Every statement runs through My_EXECUTE on the shared
' myCon connection, and each quoted value passes through sqlValue first.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Imports cspModCommon.modCommon
Imports cspVarSetup.varSetup
Imports cspModComSpread.modComSpread
Imports DevComponents.DotNetBar
Imports MySql.Data.MySqlClient
Imports calviTix.modVersionStructure

Partial Module modVersionConverio
    ''' <summary>
    ''' Callers place the result inside single quotes. EscapeString escapes quotes and backslashes
    ''' so that a value cannot end the SQL literal early. The &amp; "" makes a Nothing value come
    ''' out as a zero-length string.
    ''' </summary>
    Private Function sqlValue(ByVal value As Object) As String
        Return MySqlHelper.EscapeString(CStr(value) & "")
    End Function

    ''' <summary>
    ''' Creates a new item from one fee record: a hys definition row, an hjk price row and an hyj
    ''' summary row. All three use the same derived item code and are written as REPLACE statements
    ''' in that order. IlI, IlII, JaboI and JaboII are rate multipliers applied to the base price.
    ''' </summary>
    Private Sub hNewSugaAdd(ByVal suR As sugaRecord, ByVal IlI As Single, ByVal IlII As Single, ByVal JaboI As Single, ByVal JaboII As Single)
        Dim sSql As String = ""
        Dim hysR As hysRecord = New hysRecord
        Dim hjkR As hjkRecord = New hjkRecord
        Dim xrayCheck As String
        Dim qty As Long
        Dim pos As String = "0"

        pos = "0"
        ' Ymd is compared as a string, so the test depends on both sides being eight-digit
        ' yyyymmdd text. pos becomes "1" only for fees dated on or after the cutoff that have a
        ' positive Danga and a zero yDanga. It ends up as the eighth character of ys_etc3.
        If Trim(suR.Ymd) >= "20250101" And suR.Danga > 0 And suR.yDanga = 0 Then
            pos = "1"
        End If

        hysR.Initialize()
        hjkR.Initialize()

        hysR.Code = suR.Code
        ' A gIndex of "1" marks the code with an "I" prefix. Only codes that IsNumerics accepts
        ' are zero-padded, for example "1234" becomes "00001234". This is the same padding
        ' updateSugaH applies to jk_code before comparing codes.
        If Trim(suR.gIndex) = "1" Then
            hysR.Code = "I" & suR.Code
        End If
        If IsNumerics(hysR.Code) Then
            hysR.Code = Format(myVal(hysR.Code), "00000000")
        End If
        qty = 0

        xrayCheck = "N"

        hysR.hmCode = suR.hCode & suR.mCode
        hysR.Yakgu = "1"
        hysR.Haesu = 1
        hysR.Ilto = 1
        hysR.Day = 1

        hysR.notJumsu = 0
        ' notJumsu is set to 1 when the fee has no Jumsu but does carry a price in at least one of
        ' lDanga, yDanga or Danga. getDanga receives this flag below.
        If suR.Jumsu = 0 And (suR.lDanga <> 0 Or suR.yDanga <> 0 Or suR.Danga <> 0) Then hysR.notJumsu = 1

        ' Fixed-position flag string: character 1 is jaboNot, 2-5 are "0000", 6 is gIndex, 7 is
        ' "0" and 8 is pos. updateSugaH reads character 7. The positions hold only while jaboNot
        ' and gIndex are one character each, so a blank gIndex is written as "0".
        hysR.Etc3 = suR.jaboNot & "0000" & ysCheckSeek(suR.gIndex, 1) & "0" & pos

        hysR.nClass = suR.Bunryu
        hysR.lClass = suR.Jang
        hysR.mClass = suR.Subs
        hysR.sClass = suR.sBunryu

        ' REPLACE overwrites any existing hys row with the same key instead of failing on it.
        ' Running this again for the same code rewrites the item rather than adding a duplicate.
        sSql = " REPLACE INTO hys "
        sSql = sSql & " ( ys_code, ys_hmcode, ys_yakgu, ys_sutakgu, ys_yoyangno, ys_bunryu, ys_danwi, ys_dcode, ys_haesu, ys_ilto, ys_day, ys_bucode, ys_skcode, ys_jungji, ys_yewe, "
        sSql = sSql & " ys_gmcode, ys_amp, ys_daycheck, ys_haesucheck, ys_yongbup, ys_jobang, ys_chamgo, ys_sungbun, ys_username, ys_minwg, ys_maxwg, ys_addwg, ys_minilto, ys_addilto, "
        sSql = sSql & " ys_wechk, ys_spcode, ys_hchk, ys_notldrg, ys_bigup, ys_bohoon, ys_jinchal, ys_maxilto, ys_notjumsu, ys_childilto1, ys_childilto2, ys_childilto3, ys_childilto4, "
        sSql = sSql & " ys_subchk, ys_basis, ys_etc1, ys_etc2, ys_etc3, ys_etc4, ys_etc5, ys_class, ys_lclass, ys_mclass, ys_sclass ) "
        sSql = sSql & " VALUES ( "
        sSql = sSql & " '" & sqlValue(hysR.Code) & "', '" & sqlValue(hysR.hmCode) & "', '" & sqlValue(hysR.Yakgu) & "', '" & sqlValue(hysR.sutakGu) & "', '" & sqlValue(hysR.Yoyangno) & "', '" & sqlValue(hysR.Bunryu) & "', '" & sqlValue(hysR.Danwi) & "', '" & sqlValue(hysR.DCode) & "', "
        sSql = sSql & " '" & sqlValue(hysR.Haesu) & "', '" & sqlValue(hysR.Ilto) & "', '" & sqlValue(hysR.Day) & "', '" & sqlValue(hysR.buCode) & "', '" & sqlValue(hysR.skCode) & "', '" & sqlValue(hysR.Jungji) & "', '" & sqlValue(hysR.Yewe) & "', '" & sqlValue(hysR.gmCode) & "', "
        sSql = sSql & " '" & sqlValue(hysR.Amp) & "', '" & sqlValue(hysR.DayCheck) & "', '" & sqlValue(hysR.HaesuCheck) & "', '" & sqlValue(hysR.Yongbup) & "', '" & sqlValue(hysR.Jobang) & "', '" & sqlValue(hysR.Chamgo) & "', '" & sqlValue(hysR.Sungbun) & "', '" & sqlValue(hysR.Username) & "', "
        sSql = sSql & " '" & sqlValue(hysR.Minwg) & "', '" & sqlValue(hysR.Maxwg) & "', '" & sqlValue(hysR.Addwg) & "', '" & sqlValue(hysR.MinIlto) & "', '" & sqlValue(hysR.AddIlto) & "', '" & sqlValue(hysR.WeChk) & "', '" & sqlValue(hysR.spCode) & "', '" & sqlValue(hysR.hChk) & "', "
        sSql = sSql & " '" & sqlValue(hysR.notLDRG) & "', '" & sqlValue(hysR.Bigup) & "', '" & sqlValue(hysR.boHoon) & "', '" & sqlValue(hysR.Jinchal) & "', " & hysR.MaxIlto & ", '" & sqlValue(hysR.notJumsu) & "', " & hysR.childIlto1 & ", " & hysR.childIlto2 & ", "
        sSql = sSql & " " & hysR.childIlto3 & ", " & hysR.childIlto4 & ", '" & sqlValue(hysR.subChk) & "', '" & sqlValue(hysR.Basis) & "', '" & sqlValue(hysR.Etc1) & "', '" & sqlValue(hysR.Etc2) & "', '" & sqlValue(hysR.Etc3) & "', '" & sqlValue(hysR.Etc4) & "', "
        sSql = sSql & " '" & sqlValue(hysR.Etc5) & "', '" & sqlValue(hysR.nClass) & "', '" & sqlValue(hysR.lClass) & "', '" & sqlValue(hysR.mClass) & "', '" & sqlValue(hysR.sClass) & "' ) "

        Call My_EXECUTE(myCon, sSql, WSREC.DBDir)

        hjkR.Code = hysR.Code
        hjkR.Ymd = suR.Ymd
        hjkR.yCode = suR.Code
        hjkR.korMyung = suR.korMyung
        ' A non-blank Sanmyung is appended in parentheses, so korMyung "A" with Sanmyung "B" is
        ' stored as "A(B)". engMyung takes only the plain korMyung.
        If Trim(suR.Sanmyung) <> "" Then
            hjkR.korMyung = suR.korMyung & "(" & suR.Sanmyung & ")"
        End If
        hjkR.engMyung = suR.korMyung
        hjkR.boGasan = suR.Gasan
        hjkR.jbGasan = suR.Gasan
        hjkR.sjGasan = suR.Gasan
        hjkR.XrayCheck = xrayCheck
        hjkR.BoDanga = 0
        hjkR.BoKDanga = 0
        hjkR.BoSDanga = 0
        hjkR.boGu = suR.Gu
        hjkR.jbGu = suR.Gu
        hjkR.sjGu = suR.Gu
        hjkR.jbDanga = 0
        hjkR.JbKDanga = 0
        hjkR.JbSDanga = 0
        hjkR.IlDanga = 0
        hjkR.AddPct = 0
        hjkR.MinusPct = 0

        ' getDanga works out the base price from the fee record, the item's Yakgu and the notJumsu
        ' flag computed above. The other price fields derive from this value.
        hjkR.BoDanga = getDanga(suR, hysR.Yakgu, hysR.notJumsu)
        If qty > 0 Then
            hjkR.BoDanga = hjkR.BoDanga / (1 + qty / 100)
            hjkR.BoDanga = RoundD(hjkR.BoDanga, 2, False, "")
        End If
        If Trim(hysR.Yakgu) = "1" Or Trim(hysR.Yakgu) = "2" Then
            hjkR.jbDanga = RoundD(hjkR.BoDanga * JaboII, 2, False, "")
            hjkR.IlDanga = RoundD(hjkR.BoDanga * IlII, 2, False, "")
        Else
            hjkR.jbDanga = RoundD(hjkR.BoDanga * JaboI, 0, False, "")
            hjkR.IlDanga = RoundD(hjkR.BoDanga * IlI, 0, False, "")
        End If

        sSql = " REPLACE INTO hjk "
        sSql = sSql & " ( jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_tejang, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_gHcheck, jk_smcheck, "
        sSql = sSql & " jk_naicheck, jk_xraycheck, jk_macheck, jk_ycodecheck, jk_bodanga, jk_bokdanga, jk_bosdanga, jk_jbdanga, jk_jbkdanga, jk_jbsdanga, jk_ildanga, "
        sSql = sSql & " jk_noincheck, jk_extend, jk_daeche, jk_username, jk_addPct, jk_minusPct, jk_dur, jk_age, jk_agedanwi, jk_etc1, jk_etc2, jk_etc3 ) "
        sSql = sSql & " VALUES ( "
        sSql = sSql & " '" & sqlValue(hjkR.Code) & "', '" & sqlValue(hjkR.Ymd) & "', '" & sqlValue(hjkR.yCode) & "', '" & sqlValue(hjkR.korMyung) & "', '" & sqlValue(hjkR.engMyung) & "', '" & sqlValue(hjkR.Tejang) & "', '" & sqlValue(hjkR.boGu) & "', '" & sqlValue(hjkR.boGasan) & "', "
        sSql = sSql & " '" & sqlValue(hjkR.jbGu) & "', '" & sqlValue(hjkR.jbGasan) & "', '" & sqlValue(hjkR.sjGu) & "', '" & sqlValue(hjkR.sjGasan) & "', '" & sqlValue(hjkR.GhCheck) & "', '" & sqlValue(hjkR.SmCheck) & "', '" & sqlValue(hjkR.NaiCheck) & "', "
        ' The columns jk_bokdanga, jk_bosdanga, jk_jbkdanga and jk_jbsdanga are always written as
        ' literal '0', whatever the record holds.
        sSql = sSql & " '" & sqlValue(hjkR.XrayCheck) & "', '" & sqlValue(hjkR.MaCheck) & "', '" & sqlValue(hjkR.yCodeCheck) & "', '" & sqlValue(hjkR.BoDanga) & "', '0', '0', '" & sqlValue(hjkR.jbDanga) & "', '0', '0', '" & sqlValue(hjkR.IlDanga) & "', "
        sSql = sSql & " '" & sqlValue(hjkR.NoinCheck) & "', '" & sqlValue(hjkR.Extend) & "', '" & sqlValue(hjkR.Daeche) & "', '" & sqlValue(hjkR.Username) & "', '" & sqlValue(hjkR.AddPct) & "', '" & sqlValue(hjkR.MinusPct) & "', '" & sqlValue(hjkR.Dur) & "', "
        sSql = sSql & " '" & sqlValue(hjkR.Age) & "', '" & sqlValue(hjkR.ageDanwi) & "', '" & sqlValue(hjkR.Etc1) & "', '" & sqlValue(hjkR.Etc2) & "', '" & sqlValue(hjkR.Etc3) & "' ) "
        Call My_EXECUTE(myCon, sSql, WSREC.DBDir)

        sSql = " REPLACE INTO hyj "
        sSql = sSql & " ( ys_code, jk_ycode, jk_kormyung, ys_hcode, ys_mcode, jk_bodanga, jk_tejang, ys_yewe, jk_bogu, jk_bogasan, jk_ymd, ys_jungji, ys_bunryu, ys_yakgu, ys_wechk, ys_hchk, "
        sSql = sSql & " ys_notldrg, ys_bigup, ys_bohoon, ys_jinchal, ys_notjumsu, ys_basis, ys_etc1, ys_etc2, ys_etc3, ys_class, ys_lclass, ys_mclass, ys_sclass ) "
        sSql = sSql & " VALUES ( "
        ' ys_hcode and ys_mcode are cut back out of hmCode as characters 1-2 and 3-4. For example,
        ' hCode "AB" with mCode "CD" gives "ABCD", which splits into "AB" and "CD". The split
        ' matches the source only when hCode is two characters long.
        sSql = sSql & " '" & sqlValue(hysR.Code) & "', '" & sqlValue(hjkR.yCode) & "', '" & sqlValue(hjkR.korMyung) & "', '" & sqlValue(Left(hysR.hmCode, 2)) & "', '" & sqlValue(Mid(hysR.hmCode, 3, 2)) & "', '" & sqlValue(hjkR.BoDanga) & "', "
        sSql = sSql & " '" & sqlValue(hjkR.Tejang) & "', '" & sqlValue(hysR.Yewe) & "', '" & sqlValue(hjkR.boGu) & "', '" & sqlValue(hjkR.boGasan) & "', '" & sqlValue(hjkR.Ymd) & "', '" & sqlValue(hysR.Jungji) & "', '" & sqlValue(hysR.Bunryu) & "', "
        sSql = sSql & " '" & sqlValue(hysR.Yakgu) & "', '" & sqlValue(hysR.WeChk) & "', '" & sqlValue(hysR.hChk) & "', '" & sqlValue(hysR.notLDRG) & "', '" & sqlValue(hysR.Bigup) & "', '" & sqlValue(hysR.boHoon) & "', '" & sqlValue(hysR.Jinchal) & "', "
        sSql = sSql & " '" & sqlValue(hysR.notJumsu) & "', '" & sqlValue(hysR.Basis) & "', '', '', '', '" & sqlValue(hysR.nClass) & "', '" & sqlValue(hysR.lClass) & "', '" & sqlValue(hysR.mClass) & "', '" & sqlValue(hysR.sClass) & "' ) "
        Call My_EXECUTE(myCon, sSql, WSREC.DBDir)

    End Sub
    ''' <summary>
    ''' Entry point for converting the fee table named by tblName over the ODBC connection tbCon.
    ''' lblInfo, Bar and chkName are late-bound UI objects: a label, a progress bar and a checkbox.
    ''' They are only used through Text, Value and Checked.
    ''' </summary>
    Public Sub hSugaUAdd(ByVal tbCon As System.Data.Odbc.OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, ByVal chkName As Object)
        Dim rd As OdbcDataReader
        Dim suR As sugaRecord = New sugaRecord
        Dim sugaCodeArray As List(Of sugaRecord)
        Dim sugaArray As List(Of String)

        sugaCodeArray = New List(Of sugaRecord)
        sugaArray = New List(Of String)

        lblInfo.Text = ""
        Bar.Value = 0
        ' When the source table is missing, a message box is shown and nothing is written.
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "예 시 회 사 (주)")
            Exit Sub
        End If
        ' Rows are read by code and then by ascending date, so for any one code the older fee rows
        ' are staged and queued for repricing before the newer ones.
        rd = dataReaderSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", "", "")
        If (rd.HasRows) Then
            Do While rd.Read()
                suR.Initialize()
                suR = sugaReadFromRd(rd)
                suR.hCode = Trim(rd("su_hcode") & "")
                suR.mCode = Trim(rd("su_mcode") & "")
                suR.Gu = Trim(rd("su_gu") & "")
                suR.Index = Trim(rd("su_index") & "")
                suR.Check = Trim(rd("su_check") & "")
                suR.gIndex = Trim(rd("su_gindex") & "")
                suR.Change = Trim(rd("su_change") & "")
                suR.jaboNot = Trim(rd("su_notjabo") & "")
                ' Every jaboNot other than "1" is normalized to "0". This keeps it a single
                ' character, which the fixed positions in ys_etc3 depend on.
                If Trim(suR.jaboNot) <> "1" Then
                    suR.jaboNot = "0"
                End If
                sugaCodeArray.Add(suR)

                ' Each row adds its own insert statement to sugaArray. The record itself is also
                ' kept in sugaCodeArray for the repricing pass.
                Call hsugaInsertMaking(suR, sugaArray)
            Loop
        Else
            ' When the table has no rows, the reader is closed and the method returns without
            ' starting either transaction or showing a message.
            rd.Close()
            rd.Dispose()
            Exit Sub
        End If
        rd.Close()
        rd.Dispose()

        ' The reader is closed before this point. The staged fee inserts are committed in their
        ' own Transaction call first, and the repricing pass then runs in a second, separate
        ' Transaction call.
        Call Transaction(myCon, Sub() transHSugaInsert(sugaArray, Bar))
        Call Transaction(myCon, Sub() transHNewSugaAdd(sugaCodeArray, dispMessage, lblInfo, Bar, chkName))

    End Sub

    ''' <summary>
    ''' Adapts the batch insert to the parameterless delegate that Transaction takes, passing the
    ''' progress bar through.
    ''' </summary>
    Private Sub transHSugaInsert(ByVal sqlList As List(Of String), ByVal Bar As Object)
        hsugaTableBatchInsert(sqlList, Bar)
    End Sub

    ''' <summary>
    ''' Reprices the hys and hjk items of each changed fee; a fee with no item yet gets a new one.
    ''' </summary>
    Private Sub transHNewSugaAdd(ByVal suRs As List(Of sugaRecord), ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, ByVal chkName As Object)
        updateSugaBatch(suRs, dispMessage, lblInfo, Bar, chkName, Nothing, False, True)
    End Sub

    ''' <summary>
    ''' Reprices the items linked to yCode using fee record suR, or creates a new item when no
    ''' earlier-dated item exists. pctPlus, when positive, strips a percentage surcharge from the
    ''' new price. An XrayCheck of "Y" is written onto the updated rows.
    ''' </summary>
    Private Sub updateSugaH(ByVal suR As sugaRecord, ByVal yCode As String, ByVal IlI As Single, ByVal IlII As Single, ByVal JaboI As Single, ByVal JaboII As Single, ByVal chkName As Object,
                   Optional ByVal XrayCheck As String = "", Optional pctPlus As Long = 0)
        Dim dt As DataTable
        Dim sSql As String
        Dim updSql As String
        Dim lastCode As String = ""
        Dim hjkR As hjkRecord = New hjkRecord
        Dim hysR As hysRecord = New hysRecord
        Dim oldDanga As Double
        Dim newDanga As Double

        ' Only items with ys_yakgu '1' whose price date is strictly earlier than the fee's date
        ' are picked up. Codes starting with ZZZ90 are excluded.
        sSql = " SELECT * FROM hys y, hjk j "
        sSql = sSql & " WHERE ys_code = jk_code "
        sSql = sSql & " AND ys_yakgu = '1' "
        sSql = sSql & " AND jk_ycode = '" & sqlValue(yCode) & "' "
        sSql = sSql & " AND jk_ymd < '" & sqlValue(suR.Ymd) & "' "
        sSql = sSql & " AND LEFT(jk_code, 5) <> 'ZZZ90' "
        ' Rows come per item code with the newest earlier-dated price row first. lastCode keeps
        ' only that first row for each code, so older price rows of the same item are never
        ' rewritten.
        sSql = sSql & " ORDER BY jk_code ASC, jk_ymd DESC "
        dt = My_SELECT(myCon, sSql, WSREC.DBDir)

        ' With no earlier item found, a new one is created. This is skipped when the fee's Index
        ' is "1" or its hCode is blank.
        If dt.Rows.Count = 0 Then
            If Trim(suR.Index) <> "1" And Trim(suR.hCode) <> "" Then
                Call hNewSugaAdd(suR, IlI, IlII, JaboI, JaboII)
            End If
        Else
            For Each rows As DataRow In dt.Rows
                Dim jkCode As String = Trim(rows("jk_code") & "")
                ' jk_code is padded the same way hNewSugaAdd pads new codes, so that the
                ' case-insensitive lastCode comparison treats "1234" and "00001234" as one item.
                If IsNumerics(jkCode) Then
                    jkCode = Format(myVal(jkCode), "00000000")
                End If

                If UCase(lastCode) <> UCase(jkCode) Then
                    lastCode = Trim(jkCode)

                    hysR.Initialize()
                    hjkR.Initialize()

                    hysR = hysReadFromDr(rows)
                    hjkR = hjkReadFromDr(rows)

                    ' Items flagged with "1" in the seventh character of ys_etc3 keep their prices
                    ' and names. lastCode is already set here, so their older rows are skipped
                    ' as well.
                    If Mid(hysR.Etc3, 7, 1) = "1" Then Continue For

                    ' sSql is reused here to hold the padded yCode, for example "1234" becomes
                    ' "00001234". The padding uses IsNumeric and Val rather than IsNumerics and
                    ' myVal.
                    sSql = yCode
                    If IsNumeric(sSql) Then
                        sSql = Format(Val(sSql), "00000000")
                    End If

                    ' When the item's own code equals the fee code, a non-blank ys_jungji is
                    ' cleared, so the item's Jungji value no longer blocks it.
                    If Trim(hysR.Jungji) <> "" And UCase(sSql) = UCase(hysR.Code) Then
                        updSql = " UPDATE hys SET "
                        updSql = updSql & " ys_jungji = '' "
                        updSql = updSql & " WHERE ys_code = '" & sqlValue(hysR.Code) & "' "
                        Call My_EXECUTE(myCon, updSql, WSREC.DBDir)
                    End If

                    If Trim(suR.gIndex) = "1" Then
                        hysR.Etc3 = ysCheckSeek(hysR.Etc3, 8)
                        ' The sixth character of ys_etc3 is replaced with the gIndex. For example,
                        ' "00000000" becomes "00000100", and the seventh and eighth characters are
                        ' kept.
                        hysR.Etc3 = Left(hysR.Etc3, 5) & suR.gIndex & Mid(hysR.Etc3, 7)
                        updSql = " UPDATE hys SET "
                        updSql = updSql & " ys_etc3 = '" & sqlValue(hysR.Etc3) & "' "
                        updSql = updSql & " WHERE ys_code = '" & sqlValue(hysR.Code) & "' "
                        Call My_EXECUTE(myCon, updSql, WSREC.DBDir)
                    End If

                    ' The old price counts only if it is numeric; otherwise it is taken as 0, so
                    ' any nonzero new price counts as a change.
                    oldDanga = 0
                    If IsNumerics(hjkR.BoDanga) Then
                        oldDanga = hjkR.BoDanga
                    End If
                    newDanga = getDanga(suR, hysR.Yakgu, hysR.notJumsu)

                    ' Items whose eighth code character is "6" keep the full price. For others, a
                    ' pctPlus of 10 turns 1100 into 1000.
                    If pctPlus > 0 And Mid(hysR.Code, 8, 1) <> "6" Then
                        newDanga = newDanga / (1 + pctPlus / 100)
                        newDanga = RoundD(newDanga, 2, False, "")
                    End If

                    ' AddPct and MinusPct are mutually exclusive here, and AddPct takes priority.
                    ' An AddPct of 10 turns 1100 into 1000. A MinusPct of 90 divides by 0.9,
                    ' turning 900 into 1000.
                    If Val(hjkR.AddPct) > 0 Then
                        newDanga = newDanga / (1 + Val(hjkR.AddPct) / 100)
                    Else
                        If Val(hjkR.MinusPct) > 0 Then
                            newDanga = newDanga / (Val(hjkR.MinusPct) / 100)
                        End If
                    End If
                    newDanga = RoundD(newDanga, 2, False, "")

                    ' An item is left untouched only when the price is unchanged, Check and Change
                    ' are both exactly "0" and the Gu matches. A blank Check or Change still
                    ' forces a rewrite.
                    If newDanga = oldDanga And Trim(suR.Check) = "0" And Trim(suR.Gu) = Trim(hjkR.boGu) And Trim(suR.Change) = "0" Then Continue For

                    hjkR.BoDanga = newDanga

                    If Left(jkCode, 3) = "ZZZ" Then
                        hjkR.jbDanga = hjkR.BoDanga
                        hjkR.IlDanga = hjkR.BoDanga
                    Else
                        hjkR.jbDanga = Round(hjkR.BoDanga * JaboII, 2, False, "")
                        hjkR.IlDanga = Round(hjkR.BoDanga * IlII, 2, False, "")
                    End If

                    ' Gu is copied to all three Gu fields only when it is a positive number. A
                    ' blank or zero Gu keeps the stored values.
                    If Val(Trim(suR.Gu)) > 0 Then
                        hjkR.boGu = suR.Gu
                        hjkR.jbGu = suR.Gu
                        hjkR.sjGu = suR.Gu
                    End If

                    ' And binds tighter than Or, so the test reads chkName.Checked Or (Check = "1"
                    ' And Not notNameChange). A ticked checkbox renames the item even when
                    ' notNameChange is set.
                    If chkName.Checked Or Trim(suR.Check) = "1" And notNameChange = False Then
                        hjkR.korMyung = suR.korMyung
                        If Trim(suR.Sanmyung) <> "" Then
                            hjkR.korMyung = suR.korMyung & "(" & suR.Sanmyung & ")"
                        End If
                        hjkR.engMyung = suR.korMyung
                    End If

                    ' The comparison ignores case. Any other value, including the default, keeps
                    ' the stored XrayCheck.
                    If UCase(XrayCheck) = "Y" Then
                        hjkR.XrayCheck = XrayCheck
                    End If

                    ' The row is written with jk_ymd set to the fee's date. Every other column
                    ' except the recomputed prices, Gu and names is carried over from the earlier
                    ' row.
                    sSql = " REPLACE INTO hjk "
                    sSql = sSql & " ( jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_tejang, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_gHcheck, jk_smcheck, "
                    sSql = sSql & " jk_naicheck, jk_xraycheck, jk_macheck, jk_ycodecheck, jk_bodanga, jk_bokdanga, jk_bosdanga, jk_jbdanga, jk_jbkdanga, jk_jbsdanga, jk_ildanga, "
                    sSql = sSql & " jk_noincheck, jk_extend, jk_daeche, jk_username, jk_addPct, jk_minusPct, jk_dur, jk_age, jk_agedanwi, jk_etc1, jk_etc2, jk_etc3 ) "
                    sSql = sSql & " VALUES ( "
                    sSql = sSql & " '" & sqlValue(hjkR.Code) & "', '" & sqlValue(suR.Ymd) & "', '" & sqlValue(hjkR.yCode) & "', '" & sqlValue(hjkR.korMyung) & "', '" & sqlValue(hjkR.engMyung) & "', '" & sqlValue(hjkR.Tejang) & "', '" & sqlValue(hjkR.boGu) & "', '" & sqlValue(hjkR.boGasan) & "', "
                    sSql = sSql & " '" & sqlValue(hjkR.jbGu) & "', '" & sqlValue(hjkR.jbGasan) & "', '" & sqlValue(hjkR.sjGu) & "', '" & sqlValue(hjkR.sjGasan) & "', '" & sqlValue(hjkR.GhCheck) & "', '" & sqlValue(hjkR.SmCheck) & "', '" & sqlValue(hjkR.NaiCheck) & "', "
                    sSql = sSql & " '" & sqlValue(hjkR.XrayCheck) & "', '" & sqlValue(hjkR.MaCheck) & "', '" & sqlValue(hjkR.yCodeCheck) & "', '" & sqlValue(hjkR.BoDanga) & "', '0', '0', '" & sqlValue(hjkR.jbDanga) & "', '0', '0', '" & sqlValue(hjkR.IlDanga) & "', "
                    sSql = sSql & " '" & sqlValue(hjkR.NoinCheck) & "', '" & sqlValue(hjkR.Extend) & "', '" & sqlValue(hjkR.Daeche) & "', '" & sqlValue(hjkR.Username) & "', '" & sqlValue(hjkR.AddPct) & "', '" & sqlValue(hjkR.MinusPct) & "', '" & sqlValue(hjkR.Dur) & "', "
                    sSql = sSql & " '" & sqlValue(hjkR.Age) & "', '" & sqlValue(hjkR.ageDanwi) & "', '" & sqlValue(hjkR.Etc1) & "', '" & sqlValue(hjkR.Etc2) & "', '" & sqlValue(hjkR.Etc3) & "' ) "
                    Call My_EXECUTE(myCon, sSql, WSREC.DBDir)

                    ' The hyj summary row for this item is brought up to the new name, price, Gu
                    ' and date. It is matched on the padded jkCode.
                    sSql = " UPDATE hyj SET "
                    sSql = sSql & " jk_kormyung = '" & sqlValue(hjkR.korMyung) & "', "
                    sSql = sSql & " jk_bodanga = '" & sqlValue(hjkR.BoDanga) & "', "
                    sSql = sSql & " jk_bogu = '" & sqlValue(hjkR.boGu) & "', "
                    sSql = sSql & " jk_bogasan = '" & sqlValue(hjkR.boGasan) & "', "
                    sSql = sSql & " jk_ymd = '" & sqlValue(suR.Ymd) & "' "
                    sSql = sSql & " WHERE ys_code = '" & sqlValue(jkCode) & "' "
                    Call My_EXECUTE(myCon, sSql, WSREC.DBDir)
                End If
            Next
        End If
        dt = Nothing
    End Sub
End Module
