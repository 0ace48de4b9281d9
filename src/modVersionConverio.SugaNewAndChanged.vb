' Moves suga records from an ODBC source table into MySQL rows. sugaUAdd reads the source rows in
' code and date order into sugaRecord values and turns most flag columns into "0" or "1". Unless
' only prices change, it also builds raw insert statements. It then hands the whole list to
' updateSugaBatch inside a transaction on myCon. newSugaBatch loops over a list and passes each
' usable record to newSugaAdd or hNewSugaAdd, using four factors looked up once. newSugaAdd writes
' one linked row each into ys, jk and yj through My_EXECUTE on the shared myCon and WSREC.DBDir.
Imports FarPoint.Win.Spread.Model
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports System.Net.Sockets
Imports FarPoint.Win.Spread

Imports pelnodexModCommon.modCommon

Partial Module modVersionConverio
    ''' <summary>
    ''' lblInfo and Bar are late-bound Objects, so any control with a Text property, and for Bar
    ''' also Value, can be passed. The record choice (tHanbang) is made once for the whole batch.
    ''' </summary>
    Private Sub newSugaBatch(ByVal suRs As List(Of sugaRecord), ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, Optional ByVal tHanbang As Boolean = False)
        Dim ix As Integer = suRs.Count
        Dim i As Integer = 0
        Dim sRec As New sugaRecord

        Dim IlI As Single
        Dim IlII As Single, JaboI As Single, JaboII As Single
        ' The four factors are looked up once before the loop, so every record in the batch is
        ' priced with the same values.
        Call baseAddGasanSeek(IlI, IlII, JaboI, JaboII)

        For ii As Integer = 0 To ix - 1
            ' DoEvents lets the label and progress bar repaint during a long batch. It also lets
            ' other UI events run between records.
            Application.DoEvents()

            i += 1
            sRec = suRs.Item(ii)
            ' Format pads both counters to six digits, so record 42 of 1500 shows as "000042 /
            ' 001500".
            lblInfo.Text = dispMessage + " :  " + Format(i, "000000") + " / " + Format(ix, "000000") + " ==> " + sRec.Code + "-" + sRec.korMyung
            ' A record is skipped when its Index trims to "1" or when hCode or mCode is blank.
            ' Skipped records still advance the counter and the bar.
            If Trim(sRec.Index) <> "1" AndAlso Not (Trim(sRec.hCode) = "" Or Trim(sRec.mCode) = "") Then
                If tHanbang = True Then
                    Call hNewSugaAdd(sRec, IlI, IlII, JaboI, JaboII)
                Else
                    Call newSugaAdd(sRec, IlI, IlII, JaboI, JaboII)
                End If
            End If

            ' The division is floating point, and CLng rounds half to even: i=1, ix=8 gives 12.5,
            ' which becomes 12, and i=3, ix=8 gives 37.5, which becomes 38. An empty list never
            ' enters the loop, so ix=0 is never divided by.
            Bar.Value = CLng((i / ix) * 100)
            Bar.Text = Bar.Value & " %"
        Next
    End Sub

    ''' <summary>
    ''' The four gasan factors arrive in the order baseAddGasanSeek fills them: IlI, IlII,
    ''' JaboI, JaboII. The method writes one row each to ys, jk and yj, and REPLACE INTO overwrites
    ''' any row already holding the same unique key.
    ''' </summary>
    Public Sub newSugaAdd(ByVal suR As sugaRecord, ByVal IlI As Single, ByVal IlII As Single, ByVal JaboI As Single, ByVal JaboII As Single)
        Dim ysR As New ysRecord
        Dim jkR As New jkRecord
        Dim sSql As String
        Dim flds As String = "0"

        ' flds becomes "1" only for records dated 20250101 or later (an 8-digit yyyymmdd string
        ' compares in date order) with a positive Danga and a zero yDanga. It ends up as the last
        ' character of ys_etc3.
        flds = "0"
        '20250101 추가 ===>
        If Trim(suR.Ymd) >= "20250101" And suR.Danga > 0 Then
            If suR.yDanga = 0 Then
                flds = "1"
            End If
        End If
        '<=== END

        ysR.Initialize()
        jkR.Initialize()

        ysR.Code = suR.Code
        ' With gIndex "1", code "AB123" becomes "IAB123". That prefixed code is also jk_code and
        ' yj's ys_code, while jk.yCode keeps the unprefixed source code.
        If Trim(suR.gIndex) = "1" Then
            ysR.Code = "I" & suR.Code
        End If
        ' hmCode is hCode followed by mCode. buCodeSeek and the yj split later read its first two
        ' characters as hCode, so "01" + "23" gives "0123", which splits back to "01" and "23"
        ' only while hCode is two characters.
        ysR.hmCode = suR.hCode & suR.mCode
        ' Yakgu is set to "1" here and never changed, which decides the pricing branch further
        ' down.
        ysR.Yakgu = "1"
        ysR.sutakGu = "00"
        ysR.Yoyangno = ""
        ysR.Bunryu = ""
        ysR.Danwi = ""
        ysR.DCode = ""
        ysR.Haesu = 1
        ysR.Ilto = 1
        ysR.Day = 1

        ysR.buCode = buCodeSeek(Left(ysR.hmCode, 2))
        ysR.skCode = ""
        ysR.Jungji = ""
        ysR.Yewe = ""
        ysR.gmCode = ""

        ysR.Amp = ""
        ysR.DayCheck = ""
        ysR.HaesuCheck = ""
        ysR.Yongbup = ""
        ysR.Jobang = ""
        ysR.Chamgo = ""
        ysR.Sungbun = ""
        ysR.Username = ""
        ysR.Minwg = ""
        ysR.Maxwg = ""
        ysR.Addwg = ""
        ysR.MinIlto = 0
        ysR.AddIlto = 0
        ysR.WeChk = ""
        ysR.Jinchal = ""
        ysR.MaxIlto = 0

        ' Etc1 carries the trimmed spCode, which is the only source value placed in the ys Etc1 to
        ' Etc6 fields apart from the flag string in Etc3.
        ysR.Etc1 = Trim(suR.spCode)
        ysR.Etc2 = ""
        ' Etc3 is a positional flag string: lDrg, "00", wDrg, "00", jaboNot, "000", Drg, gIndex,
        ' Np, Hemo, "000", flds. Offsets only hold while each variable part is exactly one
        ' character, so Drg and gIndex are cut or padded to one ("12" gives "1", "" gives "0").
        ysR.Etc3 = suR.lDrg & "00" & suR.wDrg & "00" & suR.jaboNot & "000" & ysCheckSeek(suR.Drg, 1) & ysCheckSeek(suR.gIndex, 1) & suR.Np & suR.Hemo & "000" & flds
        ysR.Etc4 = "0"
        ysR.Etc5 = ""
        ysR.Etc6 = ""

        ysR.nClass = suR.Bunryu
        ysR.lClass = suR.Jang
        ysR.mClass = suR.Subs
        ysR.sClass = suR.sBunryu

        '20220912 추가
        If suR.Jumsu = 0 And (suR.lDanga <> 0 Or suR.yDanga <> 0 Or suR.Danga <> 0) Then
            ' Etc4 is "1" when Jumsu is zero but any of lDanga, yDanga or Danga is non-zero. It
            ' must be set before getDanga, which receives ysR.Etc4 and uses it to compute BoDanga.
            ysR.Etc4 = "1"
        End If

        sSql = " REPLACE INTO ys "
        sSql += " ( ys_code, ys_hmcode, ys_yakgu, ys_sutakgu, ys_yoyangno, ys_bunryu, ys_danwi, ys_dcode, ys_haesu, ys_ilto, ys_day, ys_bucode, ys_skcode, ys_jungji, ys_yewe, "
        sSql += " ys_gmcode, ys_amp, ys_daycheck, ys_haesucheck, ys_yongbup, ys_jobang, ys_chamgo, ys_sungbun, ys_username, ys_minwg, ys_maxwg, ys_addwg, ys_minilto, ys_addilto, "
        sSql += " ys_wechk, ys_etc1, ys_etc2, ys_etc3, ys_jinchal, ys_maxilto, ys_etc4, ys_etc5, ys_etc6, ys_class, ys_lclass, ys_mclass, ys_sclass ) "
        sSql += " VALUES ( "
        sSql += " '" & MySqlHelper.EscapeString(ysR.Code & "") & "', '" & MySqlHelper.EscapeString(ysR.hmCode & "") & "', '" & ysR.Yakgu & "', '" & ysR.sutakGu & "', '" & ysR.Yoyangno & "', '" & ysR.Bunryu & "', '" & ysR.Danwi & "', '" & ysR.DCode & "', "
        sSql += " '" & ysR.Haesu & "', '" & ysR.Ilto & "', '" & ysR.Day & "', '" & MySqlHelper.EscapeString(ysR.buCode & "") & "', '" & ysR.skCode & "', '" & ysR.Jungji & "', '" & ysR.Yewe & "', '" & ysR.gmCode & "', '" & ysR.Amp & "', "
        sSql += " '" & ysR.DayCheck & "', '" & ysR.HaesuCheck & "', '" & ysR.Yongbup & "', '" & ysR.Jobang & "', '" & ysR.Chamgo & "', '" & ysR.Sungbun & "', '" & ysR.Username & "', '" & ysR.Minwg & "', "
        sSql += " '" & ysR.Maxwg & "', '" & ysR.Addwg & "', '" & ysR.MinIlto & "', '" & ysR.AddIlto & "', '" & ysR.WeChk & "', '" & MySqlHelper.EscapeString(ysR.Etc1 & "") & "', '" & ysR.Etc2 & "', '" & MySqlHelper.EscapeString(ysR.Etc3 & "") & "', '" & ysR.Jinchal & "', "
        sSql += " " & ysR.MaxIlto & ", '" & ysR.Etc4 & "', '" & ysR.Etc5 & "', '" & ysR.Etc6 & "', '" & MySqlHelper.EscapeString(ysR.nClass & "") & "', '" & MySqlHelper.EscapeString(ysR.lClass & "") & "', '" & MySqlHelper.EscapeString(ysR.mClass & "") & "', '" & MySqlHelper.EscapeString(ysR.sClass & "") & "' ) "
        ' The ys row is written first and on its own. The jk and yj statements below reuse
        ' ysR.Code, so all three rows share one code.
        Call My_EXECUTE(myCon, sSql, WSREC.DBDir)

        jkR.Code = ysR.Code
        jkR.Ymd = suR.Ymd
        jkR.yCode = suR.Code
        jkR.korMyung = suR.korMyung
        ' With a Sanmyung, the Korean name "X" becomes "X(Y)". engMyung still gets the plain
        ' Korean name, while engName gets the source engMyung.
        If Trim(suR.Sanmyung) <> "" Then jkR.korMyung = suR.korMyung + "(" + suR.Sanmyung + ")"
        jkR.engMyung = suR.korMyung
        jkR.engName = suR.engMyung
        jkR.Tejang = 0
        ' One source Gasan value fills all three gasan columns, and one source Gu fills all three
        ' gu columns below.
        jkR.boGasan = suR.Gasan
        jkR.jbGasan = suR.Gasan
        jkR.sjGasan = suR.Gasan
        jkR.GhCheck = ""
        ' Source flags of "1" are stored as "Y" in jk. Any other value leaves the check column
        ' blank.
        If Trim(suR.Gonghyu) = "1" Then jkR.GhCheck = "Y"
        jkR.SmCheck = ""
        If Trim(suR.Simya) = "1" Then jkR.SmCheck = "Y"
        jkR.NaiCheck = ""
        If Trim(suR.Nai) = "1" Then jkR.NaiCheck = "Y"
        jkR.NoinCheck = ""
        If Trim(suR.Noin) = "1" Then jkR.NoinCheck = "Y"
        jkR.XrayCheck = ""
        If Trim(suR.Xray) = "1" Then jkR.XrayCheck = "Y"
        jkR.MaCheck = ""
        jkR.yCodeCheck = ""

        ' The K and S price columns stay zero. The jk statement also writes them as literal '0'
        ' regardless of these fields.
        jkR.BoDanga = 0
        jkR.BoKDanga = 0
        jkR.BoSDanga = 0
        jkR.jbDanga = 0
        jkR.JbKDanga = 0
        jkR.JbSDanga = 0
        jkR.IlDanga = 0

        jkR.Extend = ""
        If Trim(suR.Ilban) = "1" Then jkR.Extend = "1"
        jkR.Daeche = ""
        If Trim(suR.Hyungbu) = "1" Then jkR.Daeche = "1"
        jkR.Username = ""
        jkR.AddPct = 0
        jkR.MinusPct = 0
        jkR.Dur = ""
        If Trim(suR.Quality) = "1" Then jkR.Dur = "1"

        jkR.Age = ""
        ' ageDanwi is taken from Child, which sugaUAdd fills only when the source has a su_child
        ' column.
        jkR.ageDanwi = suR.Child

        jkR.Etc1 = ""
        jkR.Etc2 = ""
        If Trim(suR.Sunghyung) = "1" Then jkR.Etc2 = "1"
        jkR.Etc3 = ""
        If Trim(suR.ER) = "1" Then jkR.Etc3 = "1"

        jkR.boGu = suR.Gu
        jkR.jbGu = suR.Gu
        jkR.sjGu = suR.Gu
        jkR.Multiple = suR.Multiple

        jkR.Etc4 = "0"
        jkR.Etc5 = "0"

        ' Etc5 is "1" only for a code exactly five characters long with Neuro "1". sugaUAdd reads
        ' Neuro only when Version is at least "V00010405".
        If Len(jkR.yCode) = 5 And Trim(suR.Neuro) = "1" Then
            jkR.Etc5 = "1"
        End If

        '20220328 추가
        jkR.BoDanga = getDanga(suR, ysR.Yakgu, ysR.Etc4)

        ' Because Yakgu is fixed at "1" above, this method always takes the first branch: the
        ' JaboII and IlII factors with 2 passed to RoundD. The Else branch uses JaboI, IlI and 0.
        If Trim(ysR.Yakgu) = "1" Or Trim(ysR.Yakgu) = "2" Then
            jkR.jbDanga = RoundD(jkR.BoDanga * JaboII, 2, False, "")
            jkR.IlDanga = RoundD(jkR.BoDanga * IlII, 2, False, "")
        Else
            jkR.jbDanga = RoundD(jkR.BoDanga * JaboI, 0, False, "")
            jkR.IlDanga = RoundD(jkR.BoDanga * IlI, 0, False, "")
        End If

        sSql = " REPLACE INTO jk "
        sSql += " ( jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_engname, jk_tejang, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_gHcheck, jk_smcheck, "
        sSql += " jk_naicheck, jk_xraycheck, jk_macheck, jk_ycodecheck, jk_bodanga, jk_bokdanga, jk_bosdanga, jk_jbdanga, jk_jbkdanga, jk_jbsdanga, jk_ildanga, jk_noincheck, "
        sSql += " jk_extend, jk_daeche, jk_username, jk_addPct, jk_minusPct, jk_dur, jk_age, jk_agedanwi, jk_etc1, jk_etc2, jk_etc3, jk_multiple, jk_etc4, jk_etc5 ) "
        sSql += " VALUES ( "

        sSql += " '" & MySqlHelper.EscapeString(jkR.Code & "") & "', '" & MySqlHelper.EscapeString(jkR.Ymd & "") & "', '" & MySqlHelper.EscapeString(jkR.yCode & "") & "', '" & MySqlHelper.EscapeString(jkR.korMyung & "") & "', '" & MySqlHelper.EscapeString(jkR.engMyung & "") & "', '" & MySqlHelper.EscapeString(jkR.engName & "") & "', '" & jkR.Tejang & "', '" & MySqlHelper.EscapeString(jkR.boGu & "") & "', '" & MySqlHelper.EscapeString(jkR.boGasan & "") & "', "
        sSql += " '" & MySqlHelper.EscapeString(jkR.jbGu & "") & "', '" & MySqlHelper.EscapeString(jkR.jbGasan & "") & "', '" & MySqlHelper.EscapeString(jkR.sjGu & "") & "', '" & MySqlHelper.EscapeString(jkR.sjGasan & "") & "', '" & jkR.GhCheck & "', '" & jkR.SmCheck & "', '" & jkR.NaiCheck & "', '" & jkR.XrayCheck & "', "
        sSql += " '" & jkR.MaCheck & "', '" & jkR.yCodeCheck & "', '" & jkR.BoDanga & "', '0', '0', '" & jkR.jbDanga & "', '0', '0', '" & jkR.IlDanga & "', '" & jkR.NoinCheck & "', '" & jkR.Extend & "', "
        sSql += " '" & jkR.Daeche & "', '" & jkR.Username & "', '" & jkR.AddPct & "', '" & jkR.MinusPct & "', '" & jkR.Dur & "', '" & jkR.Age & "', '" & MySqlHelper.EscapeString(jkR.ageDanwi & "") & "', '" & jkR.Etc1 & "', "
        sSql += " '" & jkR.Etc2 & "', '" & jkR.Etc3 & "', '" & MySqlHelper.EscapeString(jkR.Multiple & "") & "', '" & jkR.Etc4 & "', '" & jkR.Etc5 & "' ) "

        Call My_EXECUTE(myCon, sSql, WSREC.DBDir)

        sSql = " REPLACE INTO yj "
        sSql += " ( ys_code, jk_ycode, jk_kormyung, ys_hcode, ys_mcode, jk_bodanga, jk_tejang, ys_yewe, jk_bogu, jk_bogasan, jk_ymd, ys_jungji, ys_bunryu, ys_yakgu, ys_wechk, ys_etc1, "
        sSql += " ys_etc2, ys_jinchal, ys_etc3, ys_etc4, jk_engname, ys_class, ys_lclass, ys_mclass, ys_sclass ) "
        sSql += " VALUES ( "
        ' yj rebuilds hcode and mcode from hmCode as characters 1–2 and 3–4. A longer mCode is
        ' therefore cut to two characters in this row.
        sSql += " '" & MySqlHelper.EscapeString(ysR.Code & "") & "', '" & MySqlHelper.EscapeString(jkR.yCode & "") & "', '" & MySqlHelper.EscapeString(jkR.korMyung & "") & "', '" & MySqlHelper.EscapeString(Left(ysR.hmCode, 2) & "") & "', '" & MySqlHelper.EscapeString(Mid(ysR.hmCode, 3, 2) & "") & "', '" & jkR.BoDanga & "', "
        sSql += " '" & jkR.Tejang & "', '" & ysR.Yewe & "', '" & MySqlHelper.EscapeString(jkR.boGu & "") & "', '" & MySqlHelper.EscapeString(jkR.boGasan & "") & "', '" & MySqlHelper.EscapeString(jkR.Ymd & "") & "', '" & ysR.Jungji & "', '" & ysR.Bunryu & "', "
        ' yj stores empty strings for ys_etc1 to ys_etc4 and ys_jinchal rather than the values
        ' just written to ys.
        sSql += " '" & ysR.Yakgu & "', '" & ysR.WeChk & "', '', '', '', '', '', '" & MySqlHelper.EscapeString(jkR.engName & "") & "', '" & MySqlHelper.EscapeString(ysR.nClass & "") & "', '" & MySqlHelper.EscapeString(ysR.lClass & "") & "', '" & MySqlHelper.EscapeString(ysR.mClass & "") & "', '" & MySqlHelper.EscapeString(ysR.sClass & "") & "' ) "
        Call My_EXECUTE(myCon, sSql, WSREC.DBDir)
    End Sub

    ''' <summary>
    ''' chkName and chkBigup are not read here. They are passed through to updateSugaBatch, as are
    ''' whereStr for the row filter and onlyDangaChange.
    ''' </summary>
    Public Sub sugaUAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, ByVal chkName As Object, ByVal chkBigup As Object, Optional ByVal whereStr As String = "", Optional ByVal onlyDangaChange As Boolean = False)
        Dim osRd As OdbcDataReader
        Dim sRec As New sugaRecord
        Dim suRs As New List(Of sugaRecord)
        Dim sInserts As New List(Of String)

        lblInfo.Text = ""
        Bar.Value = 0

        ' A missing source table shows a message and stops. An existing table with no matching
        ' rows closes the reader and stops silently, and no transaction runs.
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", vbInformation, "예 시 회 사 (주)")
            Exit Sub
        Else
            ' Rows are ordered by su_code, then su_ymd, so each code's entries reach suRs and
            ' sInserts in date order.
            osRd = dataReaderSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", whereStr, "")
            If osRd.HasRows = False Then
                osRd.Close()
                osRd.Dispose()
                Exit Sub
            End If
        End If

        Dim NpChk As Boolean
        Dim ChildChk As Boolean
        Dim HemoChk As Boolean
        ' Each optional column is checked once per reader rather than per row. Np, Hemo and Child
        ' are read only when their column exists.
        NpChk = fieldExistFromReader(osRd, "su_np")
        HemoChk = fieldExistFromReader(osRd, "su_hemo")
        ChildChk = fieldExistFromReader(osRd, "su_child")

        Do Until osRd.Read = False
            sRec.Initialize()
            sRec = sugaReadFromRd(osRd)

            sRec.hCode = Trim(osRd("su_hcode") & "")
            sRec.mCode = Trim(osRd("su_mcode") & "")
            sRec.Gu = Trim(osRd("su_gu") & "")
            sRec.Multiple = Trim(osRd("su_multiple") & "")
            sRec.Index = Trim(osRd("su_index") & "")
            sRec.gIndex = Trim(osRd("su_gindex") & "")
            sRec.Gonghyu = Trim(osRd("su_gonghyu") & "")
            sRec.Simya = Trim(osRd("su_simya") & "")
            sRec.Ilban = Trim(osRd("su_ilban") & "")
            sRec.Nai = Trim(osRd("su_nai") & "")
            sRec.Noin = Trim(osRd("su_noin") & "")
            sRec.Hyungbu = Trim(osRd("su_hyungbu") & "")
            sRec.Sunghyung = Trim(osRd("su_sunghyung") & "")

            ' 20230710 신경외과
            If UCase(Version) >= "V00010405" Then
                sRec.Neuro = Trim(osRd("su_neuro") & "")
            End If

            sRec.Check = Trim(osRd("su_check") & "")
            sRec.lDrg = Trim(osRd("su_ldrg") & "")
            ' Any value other than "1", including blank, becomes "0". This keeps lDrg, wDrg and
            ' the other normalized flags one character wide for the positional ys Etc3 string.
            If Trim(sRec.lDrg) <> "1" Then sRec.lDrg = "0"
            sRec.wDrg = Trim(osRd("su_wdrg") & "")
            If Trim(sRec.wDrg) <> "1" Then sRec.wDrg = "0"
            sRec.Change = Trim(osRd("su_change") & "")

            sRec.ER = Trim(osRd("su_er") & "")
            If Trim(sRec.ER) <> "1" Then sRec.ER = "0"
            sRec.Drg = Trim(osRd("su_drg") & "")
            ' Text that Val reads as zero, such as "" or "A", becomes "0". A non-zero value such
            ' as "12" is kept whole here.
            If Val(sRec.Drg) = 0 Then sRec.Drg = "0"
            sRec.jaboNot = Trim(osRd("su_notjabo") & "")
            If Trim(sRec.jaboNot) <> "1" Then sRec.jaboNot = "0"
            sRec.Quality = Trim(osRd("su_quality") & "")
            If Trim(sRec.Quality) <> "1" Then sRec.Quality = "0"

            sRec.hmChange = Trim(osRd("su_hmchange") & "")
            ' Only hmChange values whose Val is from 1 to 2 are kept, so "1" and "2" stay, while
            ' "3" or "" become "0".
            If Val(sRec.hmChange) < 1 Or Val(sRec.hmChange) > 2 Then sRec.hmChange = "0"

            ' Xray, spCode and Child are taken as trimmed text without normalizing. newSugaAdd
            ' tests Xray against "1" only.
            sRec.Xray = Trim(osRd("su_xray") & "")

            sRec.spCode = Trim(osRd("su_spcode") & "")

            If NpChk = True Then
                sRec.Np = Trim(osRd("su_np") & "")
                If Trim(sRec.Np) <> "1" Then sRec.Np = "0"
            End If

            If HemoChk = True Then
                sRec.Hemo = Trim(osRd("su_hemo") & "")
                If Trim(sRec.Hemo) <> "1" Then sRec.Hemo = "0"
            End If

            If ChildChk = True Then
                sRec.Child = Trim(osRd("su_child") & "")
            End If

            ' Every row is added to suRs, even when onlyDangaChange skips building insert
            ' statements.
            suRs.Add(sRec)

            If onlyDangaChange = False Then
                Call sugaInsertMaking(sRec, sInserts)
            End If
        Loop

        ' The reader is closed before either transaction starts, so all source data is already in
        ' memory when the writes begin.
        osRd.Close()
        osRd.Dispose()

        If onlyDangaChange = False Then
            ' The raw inserts run in their own Transaction call, before updateSugaBatch starts its
            ' separate one.
            Transaction(myCon, Sub()
                                   Call sugaTableBatchInsert(sInserts, Bar)
                               End Sub)
        End If

        ' updateSugaBatch always receives the full record list, and onlyDangaChange is passed on
        ' to it.
        Transaction(myCon, Sub()
                               Call updateSugaBatch(suRs, dispMessage, lblInfo, Bar, chkName, chkBigup, onlyDangaChange)
                           End Sub)
    End Sub

End Module
