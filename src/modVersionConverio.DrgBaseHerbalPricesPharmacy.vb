Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Imports pelnodexModCommon

Partial Module modVersionConverio
    ''' <summary>
    ''' Copies every row of the source table tblName, reached through tbCon, into drgbase on myCon.
    ''' The table is first prepared by drgBaseTableCreate. The column list is built once from the
    ''' first row by TableLayout, and TableInsert builds each row's values, so the two must yield
    ''' matching orders. lblInfo and Bar are late-bound, so they only need Text and Value members.
    ''' </summary>
    Public Sub drgBaseAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object)
        drgBaseTableCreate()
        lblInfo.Text = ""
        Bar.Value = 0
        ' A missing source table shows an information message and returns with the bar still at 0.
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "한 빛 정 보 (주)")
            Exit Sub
        End If
        Dim dt As DataTable = dataTableSelect(tbCon, "suga", tblName, "", "", "")
        ' An empty table returns silently with no message, unlike the missing-table case above.
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Exit Sub
        End If
        Dim Counts As Integer = dt.Rows.Count
        Dim Counting As Integer = 0
        Dim InsStr As String
        Dim CField As String
        Dim CValue As String
        CField = TableLayout(dt.Rows(0))
        For Each dr As DataRow In dt.Rows
            ' DoEvents lets the form repaint the label and bar between rows, so the window stays
            ' responsive during a long copy.
            Application.DoEvents()
            Counting += 1
            CValue = TableInsert(dr)
            lblInfo.Text = dispMessage & " ( " & Counting & " / " & Counts & " ) "
            ' REPLACE overwrites any row with the same key, so running the copy twice leaves one
            ' row per key rather than failing.
            InsStr = " REPLACE INTO drgbase "
            InsStr += CField
            InsStr += " VALUES ( " & CValue & ") "
            Call My_EXECUTE(myCon, InsStr, WSREC.DBDir)
            ' The division is floating point before CLng rounds it. With three rows, the bar reads
            ' 33, then 67, then 100.
            Bar.Value = CLng(Counting / Counts * 100)
        Next
        dt = Nothing
    End Sub
    ''' <summary>
    ''' A parameter holding value as text, as the quoted literal it stands for: Nothing gives "".
    ''' </summary>
    Private Function sqlParameter(ByVal name As String, ByVal value As Object) As MySqlParameter
        ' Concatenating with "" turns Nothing into "" and numbers into text, so every parameter is
        ' sent as a string.
        Return New MySqlParameter(name, value & "")
    End Function
    ''' <summary>
    ''' Adds ya_sungbun after ya_gubun and ya_cymd at the end of hyakga. Errors are suppressed for
    ''' both ALTERs, so one that fails does not stop the other and the sub can be called on every
    ''' run.
    ''' </summary>
    Private Sub hYakgaAlterTable()
        On Error Resume Next
        Dim iStr As String = " ALTER TABLE hyakga "
        iStr += " ADD ya_sungbun VARCHAR(9) DEFAULT '' AFTER ya_gubun "
        Call My_EXECUTE(myCon, iStr, WSREC.DBDir)

        iStr = " ALTER TABLE hyakga "
        iStr += " ADD ya_cymd VARCHAR(8) DEFAULT '' "
        Call My_EXECUTE(myCon, iStr, WSREC.DBDir)

        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Copies the source price rows into hyakga, then pushes each row's price onto the linked hys
    ''' and hjk items whose ys_yakgu sorts above '2'. For each such item only the newest link dated
    ''' on or before the row is rewritten, and only when its price differs. The hyj summary row is
    ''' updated to match. hYakgaAlterTable must run first so that hyakga has the columns the copy
    ''' writes.
    ''' </summary>
    Public Sub hYakgaAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, ByVal chkName As Object)
        ' hys 자료에서 약제제외분은 제외하여야 한다. 07/22/2013
        Dim sqlstr As String
        Dim dt As DataTable
        Dim hydt As DataTable
        Dim ForFields As String
        Dim ForValues As String
        Dim forTotCount As Long
        Dim forCount As Long
        Dim hyR As hYakgaRecord
        Dim hjkR As hjkRecord
        hYakgaAlterTable()
        lblInfo.Text = ""
        Bar.Value = 0
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "한 빛 정 보 (주)")
            Exit Sub
        End If
        Dim IlI As Single
        Dim IlII As Single
        Dim JaboI As Single
        Dim JaboII As Single
        ' baseAddGasanSeek fills the four factors by reference. This routine uses only JaboI and
        ' IlI.
        Call baseAddGasanSeek(IlI, IlII, JaboI, JaboII)

        ' Rows are taken per code, oldest date first, so a later-dated price for the same code is
        ' processed last and its values are the ones left in hjk.
        dt = dataTableSelect(tbCon, "suga", tblName, " ya_code ASC, ya_ymd ASC ", "", "")
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Exit Sub
        End If
        forTotCount = dt.Rows.Count
        forCount = 0
        ForFields = TableLayout(dt.Rows(0))
        For Each dr As DataRow In dt.Rows
            Application.DoEvents()
            forCount += 1
            hyR.Initialize()
            hyR = hyaRReadFromDr(dr)
            ForValues = TableInsert(dr)
            lblInfo.Text = dispMessage & " ( " & forCount & " / " & forTotCount & " ) " & hyR.Code & "  " & hyR.Myung

            Dim jysCode As String
            Dim ysCodeCheck As String
            sqlstr = " REPLACE INTO hyakga "
            sqlstr += ForFields
            sqlstr += " VALUES ( " & ForValues & ") "
            Call My_EXECUTE(myCon, sqlstr, WSREC.DBDir)

            ysCodeCheck = ""
            ' ys_yakgu is compared as text, so '3' qualifies but '10' does not.
            sqlstr = " SELECT * FROM hys y, hjk j "
            sqlstr += " WHERE ys_code = jk_code "
            sqlstr += " AND ys_yakgu > '2' "
            sqlstr += " AND jk_ycode = '" & hyR.Code & "' "
            ' The date filter is a text comparison, which orders correctly only for equal-length
            ' yyyyMMdd strings.
            sqlstr += " AND jk_ymd <= '" & hyR.Ymd & "' "
            sqlstr += " AND LEFT(jk_code, 5) <> 'ZZZ90' " ' 대체약외의
            ' Within each item code the newest link comes first. ysCodeCheck then lets only that
            ' first row through and skips the older ones.
            sqlstr += " ORDER BY jk_code ASC, jk_ymd DESC "
            hydt = My_SELECT(myCon, sqlstr, WSREC.DBDir)
            ' With no linked item, the row still counts toward progress through the jump below.
            If hydt.Rows.Count = 0 Then
                hydt = Nothing
                GoTo HYAKGAADD_NEXT
            End If
            For Each hdr As DataRow In hydt.Rows
                jysCode = Trim(hdr("jk_code") & "")
                If Trim(ysCodeCheck) <> Trim(jysCode) Then
                    ysCodeCheck = Trim(jysCode)
                    Dim hysR As hysRecord = hysReadFromDr(hdr)
                    hjkR = hjkReadFromDr(hdr)
                    ' Items with "1" as the seventh character of ys_etc3 are left untouched.
                    ' ysCodeCheck is already set, so their older rows are skipped as well.
                    If Mid(hysR.Etc3, 7, 1) <> "1" Then
                        ' The rewritten hjk row takes the hyakga row's date instead of keeping the
                        ' date of the link it was read from.
                        hjkR.Ymd = hyR.Ymd
                        sqlstr = " UPDATE hys SET "
                        ' ys_sungbun is updated for every unflagged item, even when its price
                        ' already matches.
                        sqlstr += " ys_sungbun = '" & hyR.Sungbun & "' "
                        sqlstr += " WHERE ys_code = '" & jysCode & "' "
                        Call My_EXECUTE(myCon, sqlstr, WSREC.DBDir)
                        ' hjk and hyj are rewritten only when the stored price differs from the
                        ' hyakga price.
                        If hjkR.BoDanga <> hyR.Danga Then
                            hjkR.BoDanga = hyR.Danga
                            ' The derived prices are rounded to zero places from the JaboI and IlI
                            ' factors. For example, 1000 with a factor of 1.2 gives 1200.
                            hjkR.jbDanga = Round(CSng(hjkR.BoDanga * JaboI), 0, False, "")
                            hjkR.IlDanga = Round(CSng(hjkR.BoDanga * IlI), 0, False, "")
                            ' A checked chkName replaces both the Korean and English names with
                            ' the hyakga name. Otherwise the stored names are kept.
                            If chkName.Checked Then
                                hjkR.korMyung = hyR.Myung
                                hjkR.engMyung = hyR.Myung
                            End If
                            sqlstr = " REPLACE INTO hjk "
                            sqlstr += " ( jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_tejang, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_gHcheck, jk_smcheck, "
                            sqlstr += " jk_naicheck, jk_xraycheck, jk_macheck, jk_ycodecheck, jk_bodanga, jk_bokdanga, jk_bosdanga, jk_jbdanga, jk_jbkdanga, jk_jbsdanga, jk_ildanga, "
                            sqlstr += " jk_noincheck, jk_extend, jk_daeche, jk_username, jk_addPct, jk_minusPct, jk_dur, jk_age, jk_agedanwi, jk_etc1, jk_etc2, jk_etc3 ) "
                            sqlstr += " VALUES ( "
                            sqlstr += " @code, @ymd, @ycode, @kormyung, @engmyung, @tejang, @bogu, @bogasan, "
                            sqlstr += " @jbgu, @jbgasan, @sjgu, @sjgasan, @ghcheck, @smcheck, @naicheck, "
                            ' The K and S price columns are always written as '0'.
                            sqlstr += " @xraycheck, @macheck, @ycodecheck, @bodanga, '0', '0', @jbdanga, '0', '0', @ildanga, "
                            sqlstr += " @noincheck, @extend, @daeche, @username, @addpct, @minuspct, @dur, "
                            sqlstr += " @age, @agedanwi, @etc1, @etc2, @etc3 ) "
                            Call My_EXECUTE(myCon, sqlstr, WSREC.DBDir,
                                            sqlParameter("@code", hjkR.Code), sqlParameter("@ymd", hjkR.Ymd), sqlParameter("@ycode", hjkR.yCode),
                                            sqlParameter("@kormyung", hjkR.korMyung), sqlParameter("@engmyung", hjkR.engMyung), sqlParameter("@tejang", hjkR.Tejang),
                                            sqlParameter("@bogu", hjkR.boGu), sqlParameter("@bogasan", hjkR.boGasan), sqlParameter("@jbgu", hjkR.jbGu),
                                            sqlParameter("@jbgasan", hjkR.jbGasan), sqlParameter("@sjgu", hjkR.sjGu), sqlParameter("@sjgasan", hjkR.sjGasan),
                                            sqlParameter("@ghcheck", hjkR.GhCheck), sqlParameter("@smcheck", hjkR.SmCheck), sqlParameter("@naicheck", hjkR.NaiCheck),
                                            sqlParameter("@xraycheck", hjkR.XrayCheck), sqlParameter("@macheck", hjkR.MaCheck), sqlParameter("@ycodecheck", hjkR.yCodeCheck),
                                            sqlParameter("@bodanga", hjkR.BoDanga), sqlParameter("@jbdanga", hjkR.jbDanga), sqlParameter("@ildanga", hjkR.IlDanga),
                                            sqlParameter("@noincheck", hjkR.NoinCheck), sqlParameter("@extend", hjkR.Extend), sqlParameter("@daeche", hjkR.Daeche),
                                            sqlParameter("@username", hjkR.Username), sqlParameter("@addpct", hjkR.AddPct), sqlParameter("@minuspct", hjkR.MinusPct),
                                            sqlParameter("@dur", hjkR.Dur), sqlParameter("@age", hjkR.Age), sqlParameter("@agedanwi", hjkR.ageDanwi),
                                            sqlParameter("@etc1", hjkR.Etc1), sqlParameter("@etc2", hjkR.Etc2), sqlParameter("@etc3", hjkR.Etc3))

                            ' The hyj row for the same item code receives the new name, price,
                            ' type, surcharge flag and the hyakga date.
                            sqlstr = " UPDATE hyj SET "
                            sqlstr += " jk_kormyung = @kormyung, "
                            sqlstr += " jk_bodanga = @bodanga, "
                            sqlstr += " jk_bogu = @bogu, "
                            sqlstr += " jk_bogasan = @bogasan, "
                            sqlstr += " jk_ymd = @ymd "
                            sqlstr += " WHERE ys_code = @code "
                            Call My_EXECUTE(myCon, sqlstr, WSREC.DBDir,
                                            sqlParameter("@kormyung", hjkR.korMyung), sqlParameter("@bodanga", hjkR.BoDanga), sqlParameter("@bogu", hjkR.boGu),
                                            sqlParameter("@bogasan", hjkR.boGasan), sqlParameter("@ymd", hyR.Ymd), sqlParameter("@code", jysCode))
                        End If
                    End If
                End If
            Next
            hydt = Nothing
HYAKGAADD_NEXT:
            ' Skipped rows reach this label too, so the bar still ends at 100.
            Bar.Value = CLng(forCount / forTotCount * 100)
        Next
        dt.Dispose()
        dt = Nothing
    End Sub
    ''' <summary>
    ''' For each source row, ordered by code and then date, picks one price and passes it with the
    ''' row's codes, name and date to baseInsert. That call does the actual writing, with "0" as its
    ''' last argument.
    ''' </summary>
    Public Sub pSugaNAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object)
        lblInfo.Text = ""
        Bar.Value = 0
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "한 빛 정 보 (주)")
            Exit Sub
        End If
        Dim dt As DataTable = dataTableSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", "", "")
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Exit Sub
        End If
        Dim Counts As Long = dt.Rows.Count
        Dim Counting As Long
        Dim JaeCode As String
        Dim JaeYmd As String
        Dim ypCode As String
        Dim suMyung As String
        Dim jdga As Double
        Dim pwga As Double
        Dim bdga As Double
        Dim Jjno As String
        Dim hhcd As String
        Dim mmcd As String
        For Each dr As DataRow In dt.Rows
            Application.DoEvents()
            Counting += 1
            JaeCode = Trim(dr("su_yscode") & "")
            ypCode = Trim(dr("su_code") & "")
            JaeYmd = Trim(dr("su_ymd") & "")
            Jjno = Trim(dr("su_bunryu") & "")
            ' Both price columns must hold numbers, because CDec raises an error on a null value.
            jdga = CDec(dr("su_danga"))
            pwga = CDec(dr("su_jumsu"))
            suMyung = GetStr(Trim(dr("su_kormyung") & ""), 0)
            hhcd = Trim(dr("su_hcode") & "")
            mmcd = Trim(dr("su_mcode") & "")
            ' su_jumsu wins when it is nonzero. With jumsu 320 and danga 500 the price is 320, and
            ' with jumsu 0 it is 500.
            If pwga <> 0 Then
                bdga = pwga
            Else
                bdga = jdga
            End If
            lblInfo.Text = dispMessage & " ( " & Counting & "/" & Counts & ") ==> " & ypCode & "-" & suMyung
            Call baseInsert(JaeCode, JaeYmd, ypCode, suMyung, bdga, hhcd, mmcd, "0")
            Bar.Value = CLng(Counting / Counts * 100)
            ' The bar's text mirrors its value, for example "67 %".
            Bar.Text = Bar.Value & " %"
        Next
        dt.Dispose()
        dt = Nothing
    End Sub
    ''' <summary>
    ''' Reprices the jk items whose code starts with ZZZ90 and whose jk_ycode equals the source
    ''' su_code. It is the counterpart of the hys and hjk filter that excludes ZZZ90. For each item
    ''' only the newest link is considered, and jk is rewritten with the source row's date only when
    ''' the price differs. The yj summary row is then updated to match.
    ''' </summary>
    Public Sub pSugaUAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, ByVal chkName As Object)
        Dim sqlstr As String
        Dim dt As DataTable
        Dim pydt As DataTable
        Dim ysR As ysRecord
        Dim jkR As jkRecord
        lblInfo.Text = ""
        Bar.Value = 0
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "한 빛 정 보 (주)")
            Exit Sub
        End If
        Dim IlI As Single
        Dim IlII As Single
        Dim JaboI As Single
        Dim JaboII As Single
        Call baseAddGasanSeek(IlI, IlII, JaboI, JaboII)
        dt = dataTableSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", "", "")
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Exit Sub
        End If
        Dim fTotCount As Long = dt.Rows.Count
        Dim fCount As Long
        Dim JaeCode As String
        Dim JaeYmd As String
        ' Assigning the number 1 to a String gives "1", so the surcharge test below turns on the
        ' item's stored boGasan alone.
        Dim spyg As String = 1
        Dim jdga As Single
        Dim pwga As Single
        Dim sdga As Single
        Dim bdga As Single
        Dim newKorMyung As String
        Dim suMyung As String
        Dim newEngMyung As String
        Dim ysycd As String
        Dim ynCode As String
        Dim ypCode As String
        Dim newJbDanga As Single
        Dim newIlDanga As Single
        For Each dr As DataRow In dt.Rows
            Application.DoEvents()
            fCount += 1
            JaeCode = Trim(dr("su_code") & "")
            JaeYmd = Trim(dr("su_ymd") & "")
            jdga = CDec(dr("su_danga"))
            pwga = CDec(dr("su_jumsu"))
            suMyung = GetStr(Trim(dr("su_kormyung") & ""), 0)
            If pwga <> 0 Then
                bdga = pwga
            Else
                bdga = jdga
            End If
            lblInfo.Text = dispMessage & " ( " & fCount & "/" & fTotCount & ") ==> " & JaeCode & "-" & suMyung
            ynCode = "N"
            ysycd = ""
            sqlstr = " SELECT * FROM ys y, jk j "
            sqlstr += " WHERE ys_code = jk_code "
            sqlstr += " AND jk_ycode = '" & JaeCode & "' "
            ' Only ZZZ90 items are matched, the same items that hYakgaAdd leaves out.
            sqlstr += " AND LEFT(jk_code, 5) = 'ZZZ90' "
            sqlstr += " ORDER BY jk_code ASC, jk_ymd DESC "
            pydt = My_SELECT(myCon, sqlstr, WSREC.DBDir)
            If pydt.Rows.Count = 0 Then
                pydt = Nothing
                GoTo SUGAU_NEXT
            End If
            ' ysycd keeps only the first row, the newest link, of each item code, just as
            ' ysCodeCheck does in hYakgaAdd.
            For Each pdr As DataRow In pydt.Rows
                ypCode = Trim(pdr("jk_code") & "")
                If UCase(ysycd) <> UCase(ypCode) Then
                    ysycd = Trim(ypCode)
                    ysR = ysReadFromDr(pdr)
                    jkR = jkReadFromDr(pdr)
                    sdga = 0
                    ' A non-numeric stored price counts as 0, so such an item is rewritten
                    ' whenever the new price is nonzero.
                    If IsNumerics(jkR.BoDanga) Then
                        sdga = CType(jkR.BoDanga, Single)
                    End If
                    If bdga <> sdga Then
                        sdga = bdga
                        ' Codes starting with "ZZZ" copy the new price into both derived prices.
                        ' Other codes take the JaboII and IlII factors rounded to two places.
                        If Left(ypCode, 3) = "ZZZ" Then
                            newJbDanga = sdga
                            newIlDanga = sdga
                        Else
                            newJbDanga = Round(CSng(sdga * JaboII), 2, False, "")
                            newIlDanga = Round(CSng(sdga * IlII), 2, False, "")
                        End If
                        ' An unchecked chkName keeps the stored Korean name, and the English name
                        ' is also set to that Korean name. A checked one uses the source name for
                        ' both.
                        If Not chkName.Checked Then
                            newKorMyung = jkR.korMyung
                            newEngMyung = jkR.korMyung
                        Else
                            newKorMyung = suMyung
                            newEngMyung = suMyung
                        End If
                        ' Any item whose surcharge flag is not "1" has all three surcharge flags
                        ' set to "1".
                        If Trim(spyg) = "1" And Trim(jkR.boGasan) <> "1" Then
                            jkR.boGasan = spyg
                            jkR.jbGasan = spyg
                            jkR.sjGasan = spyg
                        End If
                        If UCase(ynCode) = "Y" Then
                            jkR.XrayCheck = ynCode
                        End If
                        ' Both percentage adjustments are cleared, so the rewritten price is
                        ' stored without any add or minus percentage.
                        jkR.AddPct = 0
                        jkR.MinusPct = 0
                        sqlstr = " REPLACE INTO jk "
                        sqlstr += " ( jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_tejang, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_gHcheck, jk_smcheck, "
                        sqlstr += " jk_naicheck, jk_xraycheck, jk_macheck, jk_ycodecheck, jk_bodanga, jk_bokdanga, jk_bosdanga, jk_jbdanga, jk_jbkdanga, jk_jbsdanga, jk_ildanga, jk_noincheck, "
                        sqlstr += " jk_extend, jk_daeche, jk_username, jk_addPct, jk_minusPct, jk_dur, jk_age, jk_agedanwi, jk_etc1, jk_etc2, jk_etc3 ) "
                        sqlstr += " VALUES ( "
                        sqlstr += " @code, @ymd, @ycode, @kormyung, @engmyung, @tejang, @bogu, @bogasan, "
                        sqlstr += " @jbgu, @jbgasan, @sjgu, @sjgasan, @ghcheck, @smcheck, @naicheck, @xraycheck, "
                        sqlstr += " @macheck, @ycodecheck, @bodanga, '0', '0', @jbdanga, '0', '0', @ildanga, @noincheck, @extend, "
                        sqlstr += " @daeche, @username, @addpct, @minuspct, @dur, @age, @agedanwi, @etc1, "
                        sqlstr += " @etc2, @etc3 ) "
                        ' The row is keyed by the item code and dated with the source row's
                        ' su_ymd.
                        Call My_EXECUTE(myCon, sqlstr, WSREC.DBDir,
                                        sqlParameter("@code", jkR.Code), sqlParameter("@ymd", JaeYmd), sqlParameter("@ycode", jkR.yCode),
                                        sqlParameter("@kormyung", newKorMyung), sqlParameter("@engmyung", newEngMyung), sqlParameter("@tejang", jkR.Tejang),
                                        sqlParameter("@bogu", jkR.boGu), sqlParameter("@bogasan", jkR.boGasan), sqlParameter("@jbgu", jkR.jbGu),
                                        sqlParameter("@jbgasan", jkR.jbGasan), sqlParameter("@sjgu", jkR.sjGu), sqlParameter("@sjgasan", jkR.sjGasan),
                                        sqlParameter("@ghcheck", jkR.GhCheck), sqlParameter("@smcheck", jkR.SmCheck), sqlParameter("@naicheck", jkR.NaiCheck),
                                        sqlParameter("@xraycheck", jkR.XrayCheck), sqlParameter("@macheck", jkR.MaCheck), sqlParameter("@ycodecheck", jkR.yCodeCheck),
                                        sqlParameter("@bodanga", sdga), sqlParameter("@jbdanga", newJbDanga), sqlParameter("@ildanga", newIlDanga),
                                        sqlParameter("@noincheck", jkR.NoinCheck), sqlParameter("@extend", jkR.Extend), sqlParameter("@daeche", jkR.Daeche),
                                        sqlParameter("@username", jkR.Username), sqlParameter("@addpct", jkR.AddPct), sqlParameter("@minuspct", jkR.MinusPct),
                                        sqlParameter("@dur", jkR.Dur), sqlParameter("@age", jkR.Age), sqlParameter("@agedanwi", jkR.ageDanwi),
                                        sqlParameter("@etc1", jkR.Etc1), sqlParameter("@etc2", jkR.Etc2), sqlParameter("@etc3", jkR.Etc3))
                        ' The yj row for the item receives the same name, price, surcharge flag
                        ' and date that were written to jk.
                        sqlstr = " UPDATE yj SET "
                        sqlstr += " jk_kormyung = @kormyung, "
                        sqlstr += " jk_bodanga = @bodanga, "
                        sqlstr += " jk_bogasan = @bogasan, "
                        sqlstr += " jk_ymd = @ymd "
                        sqlstr += " WHERE ys_code = @code "
                        Call My_EXECUTE(myCon, sqlstr, WSREC.DBDir,
                                        sqlParameter("@kormyung", newKorMyung), sqlParameter("@bodanga", sdga), sqlParameter("@bogasan", jkR.boGasan),
                                        sqlParameter("@ymd", JaeYmd), sqlParameter("@code", ypCode))
                    End If
                End If
            Next
            pydt = Nothing
SUGAU_NEXT:
            ' Skipped rows land here too, so progress advances once per source row.
            Bar.Value = CLng(fCount / fTotCount * 100)
            Bar.Text = Bar.Value & " %"
        Next
        dt.Dispose()
        dt = Nothing
    End Sub
End Module
