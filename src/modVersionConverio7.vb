Imports System.Data.Odbc
Imports pelnodexModCommon

Partial Module modVersionConverio
    Public Sub drgBaseAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object)
        drgBaseTableCreate()
        lblInfo.Text = ""
        Bar.Value = 0
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "한 빛 정 보 (주)")
            Exit Sub
        End If
        Dim dt As DataTable = dataTableSelect(tbCon, "suga", tblName, "", "", "")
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
            Application.DoEvents()
            Counting += 1
            CValue = TableInsert(dr)
            lblInfo.Text = dispMessage & " ( " & Counting & " / " & Counts & " ) "
            InsStr = " REPLACE INTO drgbase "
            InsStr += CField
            InsStr += " VALUES ( " & CValue & ") "
            Call My_EXECUTE(myCon, InsStr, WSREC.DBDir)
            Bar.Value = CLng(Counting / Counts * 100)
        Next
        dt = Nothing
    End Sub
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
        Dim gbGasan As Single
        Dim skGasan As Single
        Dim juGasan As Single
        Dim ypGasan As Single
        Call baseAddGasanSeek(gbGasan, skGasan, juGasan, ypGasan)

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
            lblInfo.Text = dispMessage & " ( " & forTotCount & " / " & forCount & " ) " & hyR.Code & "  " & hyR.Myung

            Dim jysCode As String
            Dim ysCodeCheck As String
            sqlstr = " REPLACE INTO hyakga "
            sqlstr += ForFields
            sqlstr += " VALUES ( " & ForValues & ") "
            Call My_EXECUTE(myCon, sqlstr, WSREC.DBDir)

            ysCodeCheck = ""
            sqlstr = " SELECT * FROM hys y, hjk j "
            sqlstr += " WHERE ys_code = jk_code "
            sqlstr += " AND ys_yakgu > '2' "
            sqlstr += " AND jk_ycode = '" & hyR.Code & "' "
            sqlstr += " AND jk_ymd <= '" & hyR.Ymd & "' "
            sqlstr += " AND LEFT(jk_code, 5) <> 'ZZZ90' " ' 대체약외의
            sqlstr += " ORDER BY jk_code ASC, jk_ymd DESC "
            hydt = My_SELECT(myCon, sqlstr, WSREC.DBDir)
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
                    If Mid(hysR.Etc3, 7, 1) <> "1" Then
                        hjkR.Ymd = hyR.Ymd
                        sqlstr = " UPDATE hys SET "
                        sqlstr += " ys_sungbun = '" & hyR.Sungbun & "' "
                        sqlstr += " WHERE ys_code = '" & jysCode & "' "
                        Call My_EXECUTE(myCon, sqlstr, WSREC.DBDir)
                        If hjkR.BoDanga <> hyR.Danga Then
                            hjkR.BoDanga = hyR.Danga
                            hjkR.jbDanga = Round(CSng(hjkR.BoDanga * juGasan), 0, False, "")
                            hjkR.IlDanga = Round(CSng(hjkR.BoDanga * gbGasan), 0, False, "")
                            If chkName.Checked Then
                                hjkR.korMyung = hyR.Myung
                                hjkR.engMyung = hyR.Myung
                            End If
                            sqlstr = " REPLACE INTO hjk "
                            sqlstr += " ( jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_tejang, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_gHcheck, jk_smcheck, "
                            sqlstr += " jk_naicheck, jk_xraycheck, jk_macheck, jk_ycodecheck, jk_bodanga, jk_bokdanga, jk_bosdanga, jk_jbdanga, jk_jbkdanga, jk_jbsdanga, jk_ildanga, "
                            sqlstr += " jk_noincheck, jk_extend, jk_daeche, jk_username, jk_addPct, jk_minusPct, jk_dur, jk_age, jk_agedanwi, jk_etc1, jk_etc2, jk_etc3 ) "
                            sqlstr += " VALUES ( "
                            sqlstr += " '" & hjkR.Code & "', '" & hjkR.Ymd & "', '" & hjkR.yCode & "', '" & hjkR.korMyung & "', '" & hjkR.engMyung & "', '" & hjkR.Tejang & "', '" & hjkR.boGu & "', '" & hjkR.boGasan & "', "
                            sqlstr += " '" & hjkR.jbGu & "', '" & hjkR.jbGasan & "', '" & hjkR.sjGu & "', '" & hjkR.sjGasan & "', '" & hjkR.GhCheck & "', '" & hjkR.SmCheck & "', '" & hjkR.NaiCheck & "', "
                            sqlstr += " '" & hjkR.XrayCheck & "', '" & hjkR.MaCheck & "', '" & hjkR.yCodeCheck & "', '" & hjkR.BoDanga & "', '0', '0', '" & hjkR.jbDanga & "', '0', '0', '" & hjkR.IlDanga & "', "
                            sqlstr += " '" & hjkR.NoinCheck & "', '" & hjkR.Extend & "', '" & hjkR.Daeche & "', '" & hjkR.Username & "', '" & hjkR.AddPct & "', '" & hjkR.MinusPct & "', '" & hjkR.Dur & "', "
                            sqlstr += " '" & hjkR.Age & "', '" & hjkR.ageDanwi & "', '" & hjkR.Etc1 & "', '" & hjkR.Etc2 & "', '" & hjkR.Etc3 & "' ) "
                            Call My_EXECUTE(myCon, sqlstr, WSREC.DBDir)

                            sqlstr = " UPDATE hyj SET "
                            sqlstr += " jk_kormyung = '" & hjkR.korMyung & "', "
                            sqlstr += " jk_bodanga = '" & hjkR.BoDanga & "', "
                            sqlstr += " jk_bogu = '" & hjkR.boGu & "', "
                            sqlstr += " jk_bogasan = '" & hjkR.boGasan & "', "
                            sqlstr += " jk_ymd = '" & hyR.Ymd & "' "
                            sqlstr += " WHERE ys_code = '" & jysCode & "' "
                            Call My_EXECUTE(myCon, sqlstr, WSREC.DBDir)
                        End If
                    End If
                End If
            Next
            hydt = Nothing
HYAKGAADD_NEXT:
            Bar.Value = CLng(forCount / forTotCount * 100)
        Next
        dt.Dispose()
        dt = Nothing
    End Sub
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
        Dim hhCode As String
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
            jdga = CDec(dr("su_danga"))
            pwga = CDec(dr("su_jumsu"))
            hhCode = GetStr(Trim(dr("su_kormyung") & ""), 0)
            hhcd = Trim(dr("su_hcode") & "")
            mmcd = Trim(dr("su_mcode") & "")
            If pwga <> 0 Then
                bdga = pwga
            Else
                bdga = jdga
            End If
            lblInfo.Text = dispMessage & " ( " & Counting & "/" & Counts & ") ==> " & ypCode & "-" & hhCode
            Call baseInsert(JaeCode, JaeYmd, ypCode, hhCode, bdga, hhcd, mmcd, "0")
            Bar.Value = CLng(Counting / Counts * 100)
            Bar.Text = Bar.Value & " %"
        Next
        dt.Dispose()
        dt = Nothing
    End Sub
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
        Dim gbGasan As Single
        Dim skGasan As Single
        Dim juGasan As Single
        Dim ypGasan As Single
        Call baseAddGasanSeek(gbGasan, skGasan, juGasan, ypGasan)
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
        Dim spyg As String = 1
        Dim jdga As Single
        Dim pwga As Single
        Dim sdga As Single
        Dim bdga As Single
        Dim Jjno As String
        Dim hhCode As String
        Dim hhcd As String
        Dim ysycd As String
        Dim ynCode As String
        Dim yjCode As String
        Dim ypCode As String
        Dim origin As Single
        Dim limit_ As Single
        For Each dr As DataRow In dt.Rows
            Application.DoEvents()
            fCount += 1
            JaeCode = Trim(dr("su_code") & "")
            JaeYmd = Trim(dr("su_ymd") & "")
            jdga = CDec(dr("su_danga"))
            pwga = CDec(dr("su_jumsu"))
            hhCode = GetStr(Trim(dr("su_kormyung") & ""), 0)
            If pwga <> 0 Then
                bdga = pwga
            Else
                bdga = jdga
            End If
            lblInfo.Text = dispMessage & " ( " & fCount & "/" & fTotCount & ") ==> " & JaeCode & "-" & hhCode
            yjCode = Left(JaeCode, 1)
            ynCode = "N"
            ysycd = ""
            sqlstr = " SELECT * FROM ys y, jk j "
            sqlstr += " WHERE ys_code = jk_code "
            sqlstr += " AND jk_ycode = '" & JaeCode & "' "
            sqlstr += " AND LEFT(jk_code, 5) = 'ZZZ90' "
            sqlstr += " ORDER BY jk_code ASC, jk_ymd DESC "
            pydt = My_SELECT(myCon, sqlstr, WSREC.DBDir)
            If pydt.Rows.Count = 0 Then
                pydt = Nothing
                GoTo SUGAU_NEXT
            End If
            For Each pdr As DataRow In pydt.Rows
                ypCode = Trim(pdr("jk_code") & "")
                If UCase(ysycd) <> UCase(ypCode) Then
                    ysycd = Trim(ypCode)
                    ysR = ysReadFromDr(pdr)
                    jkR = jkReadFromDr(pdr)
                    sdga = 0
                    If IsNumerics(jkR.BoDanga) Then
                        sdga = CType(jkR.BoDanga, Single)
                    End If
                    If bdga <> sdga Then
                        sdga = bdga
                        If Left(ypCode, 3) = "ZZZ" Then
                            origin = sdga
                            limit_ = sdga
                        Else
                            origin = Round(CSng(sdga * ypGasan), 2, False, "")
                            limit_ = Round(CSng(sdga * skGasan), 2, False, "")
                        End If
                        If Not chkName.Checked Then
                            Jjno = jkR.korMyung
                            hhcd = jkR.korMyung
                        Else
                            Jjno = hhCode
                            hhcd = hhCode
                        End If
                        If Trim(spyg) = "1" And Trim(jkR.boGasan) <> "1" Then
                            jkR.boGasan = spyg
                            jkR.jbGasan = spyg
                            jkR.sjGasan = spyg
                        End If
                        If UCase(ynCode) = "Y" Then
                            jkR.XrayCheck = ynCode
                        End If
                        jkR.AddPct = 0
                        jkR.MinusPct = 0
                        sqlstr = " REPLACE INTO jk "
                        sqlstr += " ( jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_tejang, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_gHcheck, jk_smcheck, "
                        sqlstr += " jk_naicheck, jk_xraycheck, jk_macheck, jk_ycodecheck, jk_bodanga, jk_bokdanga, jk_bosdanga, jk_jbdanga, jk_jbkdanga, jk_jbsdanga, jk_ildanga, jk_noincheck, "
                        sqlstr += " jk_extend, jk_daeche, jk_username, jk_addPct, jk_minusPct, jk_dur, jk_age, jk_agedanwi, jk_etc1, jk_etc2, jk_etc3 ) "
                        sqlstr += " VALUES ( "
                        sqlstr += " '" & jkR.Code & "', '" & JaeYmd & "', '" & jkR.yCode & "', '" & Jjno & "', '" & hhcd & "', '" & jkR.Tejang & "', '" & jkR.boGu & "', '" & jkR.boGasan & "', "
                        sqlstr += " '" & jkR.jbGu & "', '" & jkR.jbGasan & "', '" & jkR.sjGu & "', '" & jkR.sjGasan & "', '" & jkR.GhCheck & "', '" & jkR.SmCheck & "', '" & jkR.NaiCheck & "', '" & jkR.XrayCheck & "', "
                        sqlstr += " '" & jkR.MaCheck & "', '" & jkR.yCodeCheck & "', '" & sdga & "', '0', '0', '" & origin & "', '0', '0', '" & limit_ & "', '" & jkR.NoinCheck & "', '" & jkR.Extend & "', "
                        sqlstr += " '" & jkR.Daeche & "', '" & jkR.Username & "', '" & jkR.AddPct & "', '" & jkR.MinusPct & "', '" & jkR.Dur & "', '" & jkR.Age & "', '" & jkR.ageDanwi & "', '" & jkR.Etc1 & "', "
                        sqlstr += " '" & jkR.Etc2 & "', '" & jkR.Etc3 & "' ) "
                        Call My_EXECUTE(myCon, sqlstr, WSREC.DBDir)
                        sqlstr = " UPDATE yj SET "
                        sqlstr += " jk_kormyung = '" & Jjno & "', "
                        sqlstr += " jk_bodanga = '" & sdga & "', "
                        sqlstr += " jk_bogasan = '" & jkR.boGasan & "', "
                        sqlstr += " jk_ymd = '" & JaeYmd & "' "
                        sqlstr += " WHERE ys_code = '" & ypCode & "' "
                        Call My_EXECUTE(myCon, sqlstr, WSREC.DBDir)
                    End If
                End If
            Next
            pydt = Nothing
SUGAU_NEXT:
            Bar.Value = CLng(fCount / fTotCount * 100)
            Bar.Text = Bar.Value & " %"
        Next
        dt.Dispose()
        dt = Nothing
    End Sub
End Module
