' Loads every row of a named source table through tbCon, stores them, and then applies each row to
' the matching ys, jk and yj records over myCon. jSugaUAdd first reads the whole table into a list
' of sugaRecord values and batch-inserts them. Only after that does it walk the list and call
' updateSugaJabo once per record. For eight-character B, C or D codes ending in "6", it makes one
' extra call first. updateSugaJabo finds the newest earlier jk row for each linked item and
' rewrites its flags, names, group and price.
Imports pelnodexModCommon

Partial Module modVersionConverio
    ''' <summary>
    ''' lblInfo, Bar and chkName are late-bound controls: Text and Value are set here, and
    ''' chkName.Checked is read in updateSugaJabo. Nothing is written when the table is missing or
    ''' has no rows.
    ''' </summary>
    Public Sub jSugaUAdd(tbCon As Odbc.OdbcConnection, tblName As String, dispMessage As String, lblInfo As Object, Bar As Object, chkName As Object, chkBigup As Object)
        Dim sR As New modVersionStructure.sugaRecord, sugaList As New List(Of modVersionStructure.sugaRecord)
        Dim baseI As Single, baseII As Single, baseIIj As Single, baseIII As Single
        Dim xCode As String, yCode As String, xGubun As String, pctPlus As Long
        Dim rowNumber As Long, tI As Long
        Dim sugaInsList As New List(Of String)
        Dim npExist As Boolean = False, rd As Odbc.OdbcDataReader
        lblInfo.Text = ""
        Bar.Value = 0
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", vbInformation, "예 제 시 스 템 (주)")
            Exit Sub
        End If
        ' The four rates are filled once before any row is read. They are passed unchanged to
        ' every updateSugaJabo call, which uses them only for newSugaAdd.
        Call baseAddGasanSeek(baseI, baseII, baseIIj, baseIII)
        ' Records for one code are processed oldest first. A later record's lookup, which takes jk
        ' rows dated before it, therefore sees the row written for the earlier record.
        rd = dataReaderSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", "", "")
        If rd.HasRows = False Then
            rd.Close()
            rd.Dispose()
            Exit Sub
        End If
        ' su_np is optional, so its presence is tested once and the column is read only when it
        ' exists; otherwise Np keeps what sugaReadFromRd set.
        npExist = fieldExistFromReader(rd, "su_np")
        While rd.Read

            sR.Initialize()
            sR = sugaReadFromRd(rd)
            sR.hCode = Trim(rd("su_hcode") & "")
            sR.mCode = Trim(rd("su_mcode") & "")
            sR.Gu = Trim(rd("su_gu") & "")
            sR.Multiple = Trim(rd("su_multiple") & "")
            sR.Index = Trim(rd("su_index") & "")
            sR.gIndex = Trim(rd("su_gindex") & "")
            sR.Gonghyu = Trim(rd("su_gonghyu") & "")
            sR.Simya = Trim(rd("su_simya") & "")
            sR.Ilban = Trim(rd("su_ilban") & "")
            sR.Nai = Trim(rd("su_nai") & "")
            sR.Noin = Trim(rd("su_noin") & "")
            sR.Hyungbu = Trim(rd("su_hyungbu") & "")
            sR.Sunghyung = Trim(rd("su_sunghyung") & "")
            ' Version is compared as text, so this is a lexical test.
            If UCase(Version) >= "V00010405" Then sR.Neuro = Trim(rd("su_neuro") & "")
            sR.Check = Trim(rd("su_check") & "")
            sR.lDrg = Trim(rd("su_ldrg") & "")
            ' Anything other than "1", including blank or null, becomes "0"; wDrg, ER, jaboNot,
            ' Quality and Np follow the same rule below.
            If Trim(sR.lDrg) <> "1" Then sR.lDrg = "0"
            sR.wDrg = Trim(rd("su_wdrg") & "")
            If Trim(sR.wDrg) <> "1" Then sR.wDrg = "0"
            sR.Change = Trim(rd("su_change") & "")
            sR.ER = Trim(rd("su_er") & "")
            If Trim(sR.ER) <> "1" Then sR.ER = "0"
            sR.Drg = Trim(rd("su_drg") & "")
            ' Text whose leading numeric value is zero, including blank or non-numeric text,
            ' becomes "0".
            If Val(sR.Drg) = 0 Then sR.Drg = "0"
            sR.jaboNot = Trim(rd("su_notjabo") & "")
            If Trim(sR.jaboNot) <> "1" Then sR.jaboNot = "0"
            sR.Quality = Trim(rd("su_quality") & "")
            If Trim(sR.Quality) <> "1" Then sR.Quality = "0"
            sR.hmChange = Trim(rd("su_hmchange") & "")
            ' Only numeric values 1 or 2 survive; blank, "3" or negatives become "0". Later only
            ' "1" triggers the hCode/mCode update.
            If Val(sR.hmChange) < 1 Or Val(sR.hmChange) > 2 Then sR.hmChange = "0"
            sR.Xray = Trim(rd("su_xray") & "")
            sR.spCode = Trim(rd("su_spcode") & "")
            If npExist Then
                sR.Np = Trim(rd("su_np") & "")
                If Trim(sR.Np) <> "1" Then sR.Np = "0"
            End If
            sugaList.Add(sR)
            ' Every record is kept for the update pass and also turned into an insert statement.
            ' All inserts run before any update.
            Call sugaInsertMaking(sR, sugaInsList)
        End While
        rd.Close()
        rd.Dispose()
        sugaTableBatchInsert(sugaInsList, Bar)
        rowNumber = 0
        For tI = 0 To sugaList.Count - 1
            ' Lets the label and bar repaint during the long loop.
            Application.DoEvents()
            rowNumber += 1
            sR = sugaList(tI)
            lblInfo.Text = dispMessage & " 업데이트 :  " & Format(rowNumber, "000000") & " / " & Format(sugaList.Count, "000000") & "  ===> 코드 : " & sR.Code & "(" & sR.korMyung & ")"
            pctPlus = 0
            xCode = Left(sR.Code, 1)
            xGubun = "N"
            ' Example: "B1234006" gives yCode "B1234000", which ends in "000" and shortens to
            ' "B1234". "C1234516" gives "C1234510", which stays eight characters. Items linked to
            ' yCode are then updated with XrayCheck "Y" and pctPlus 10.
            If Len(sR.Code) = 8 Then
                Select Case UCase(xCode)
                    Case "B", "C", "D"
                        If Mid(sR.Code, 8, 1) = "6" Then
                            xGubun = "Y"
                            yCode = Left(sR.Code, 7) & "0"
                            If Mid(yCode, 6, 3) = "000" Then yCode = Left(yCode, 5)
                            pctPlus = 10
                            Call updateSugaJabo(sR, yCode, baseI, baseII, baseIIj, baseIII, chkName, chkBigup, xGubun, pctPlus)
                        End If
                End Select
            End If
            ' Every record, including those handled above, is also applied to items linked to its
            ' own code.
            Call updateSugaJabo(sR, sR.Code, baseI, baseII, baseIIj, baseIII, chkName, chkBigup)
            ' CLng rounds the percentage, e.g. row 1 of 3 gives 33.
            Bar.Value = CLng(rowNumber / sugaList.Count * 100)
            Bar.Text = Bar.Value & " %"
        Next tI
    End Sub
    ''' <summary>
    ''' Applies one source record to each distinct jk code whose jk_ycode equals yCode. XrayCheck
    ''' and pctPlus are set only by the extra "6"-code call.
    ''' </summary>
    Private Sub updateSugaJabo(suR As sugaRecord, yCode As String, IlI As Single, IlII As Single, JaboI As Single, JaboII As Single, chkName As Object, chkBigup As Object, Optional XrayCheck As String = "", Optional pctPlus As Long = 0)
        Dim dt As DataTable, sqlStr As String, execStr As String, jR As New jkRecord, xR As New ysRecord, oldDanga As Double, newDanga As Double, tmpCode As String, oldCode As String = ""
        ' Only ys_yakgu '1' items and jk rows dated strictly before the record date are read, and
        ' codes starting ZZZ90 are excluded. The descending date sort puts each code's most recent
        ' earlier row first.
        sqlStr = " SELECT * FROM ys y, jk j "
        sqlStr = sqlStr & " WHERE ys_code = jk_code "
        sqlStr = sqlStr & " AND ys_yakgu = '1' "
        sqlStr = sqlStr & " AND jk_ycode = '" & sqlText(yCode) & "' "
        sqlStr = sqlStr & " AND jk_ymd < '" & sqlText(suR.Ymd) & "' "
        sqlStr = sqlStr & " AND LEFT(jk_code, 5) <> 'ZZZ90' "
        sqlStr = sqlStr & " ORDER BY jk_code ASC, jk_ymd DESC "
        dt = My_SELECT(myCon, sqlStr, WSREC.DBDir)
        ' With no linked row, a new entry is created only when Index is not "1" and hCode is set.
        If dt.Rows.Count = 0 Then
            If Trim(suR.Index) <> "1" And Trim(suR.hCode) <> "" Then
                Call newSugaAdd(suR, IlI, IlII, JaboI, JaboII)
            End If
        Else
            For Each dr As DataRow In dt.Rows
                tmpCode = Trim(dr("jk_code") & "")
                ' Only the first, newest row per code is used; the comparison ignores case.
                If UCase(oldCode) = UCase(tmpCode) Then Continue For
                oldCode = Trim(tmpCode)
                xR.Initialize()
                jR.Initialize()
                xR = ysReadFromDr(dr)
                jR = jkReadFromDr(dr)
                ' Items with "1" at position 16 of Etc3 are skipped entirely.
                If Mid(xR.Etc3, 16, 1) <> "1" Then
                    ' ys_jungji is cleared only when the ys code is yCode itself, not for other
                    ' items sharing it.
                    If Trim(xR.Jungji) <> "" And UCase(yCode) = UCase(xR.Code) Then
                        execStr = " UPDATE ys SET "
                        execStr = execStr & " ys_jungji = '' "
                        execStr = execStr & " WHERE ys_code = '" & sqlText(xR.Code) & "' "
                        My_EXECUTE(myCon, execStr, WSREC.DBDir)
                    End If
                    ' The Left and Mid splices below operate on the string ysCheckSeek returns
                    ' here.
                    xR.Etc3 = ysCheckSeek(xR.Etc3, 18)
                    If Trim(suR.gIndex) = "1" Or Trim(suR.Np) = "1" Then
                        ' Positions 12 and 13 receive gIndex and Np. Each must be exactly one
                        ' character, or every later flag position shifts: a blank gIndex is "0".
                        xR.Etc3 = Left(xR.Etc3, 11) & ysCheckSeek(suR.gIndex, 1) & suR.Np & Mid(xR.Etc3, 14)
                        execStr = " UPDATE ys SET "
                        execStr = execStr & " ys_etc3 = '" & sqlText(xR.Etc3) & "' "
                        execStr = execStr & " WHERE ys_code = '" & sqlText(xR.Code) & "' "
                        My_EXECUTE(myCon, execStr, WSREC.DBDir)
                    End If
                    If Mid(xR.Etc3, 9, 1) <> "1" Then
                        If suR.lDanga = 0 And suR.Danga = 0 And suR.yDanga = 0 And suR.Jumsu = 0 Then
                            ' A record with all four source prices at zero sets position 9 of Etc3,
                            ' in memory and in ys. The check at the price assignment below reads the
                            ' in-memory value, so the current price is kept, now and in later runs.
                            xR.Etc3 = Left(xR.Etc3, 8) & "1" & Mid(xR.Etc3, 10)
                            execStr = " UPDATE ys SET "
                            execStr = execStr & " ys_etc3 = '" & sqlText(xR.Etc3) & "' "
                            execStr = execStr & " WHERE ys_code = '" & sqlText(xR.Code) & "' "
                            My_EXECUTE(myCon, execStr, WSREC.DBDir)
                        End If
                    End If
                    ' Both halves must be present. They go concatenated into ys_hmcode and
                    ' separately into yj.
                    If Trim(suR.hmChange) = "1" And Trim(suR.hCode) <> "" And Trim(suR.mCode) <> "" Then
                        execStr = " UPDATE ys SET "
                        execStr = execStr & " ys_hmcode = '" & sqlText(suR.hCode & suR.mCode) & "' "
                        execStr = execStr & " WHERE ys_code = '" & sqlText(xR.Code) & "' "
                        My_EXECUTE(myCon, execStr, WSREC.DBDir)
                        execStr = " UPDATE yj SET "
                        execStr = execStr & " ys_hcode = '" & sqlText(suR.hCode) & "', "
                        execStr = execStr & " ys_mcode = '" & sqlText(suR.mCode) & "' "
                        execStr = execStr & " WHERE ys_code = '" & sqlText(xR.Code) & "' "
                        My_EXECUTE(myCon, execStr, WSREC.DBDir)
                    End If
                    oldDanga = 0
                    ' A blank or non-numeric stored price counts as 0, so any non-zero new price
                    ' forces a write.
                    If IsNumerics(jR.jbDanga) Then oldDanga = CDbl(jR.jbDanga)
                    newDanga = getDanga(suR, xR.Yakgu, xR.Etc4)
                    ' In the "6"-code pass, items whose own code ends in "6" keep the full price.
                    ' Others get it divided by 1.1 and rounded to two decimals, e.g. 1234 becomes
                    ' 1121.82.
                    If pctPlus > 0 And Mid(tmpCode, 8, 1) <> "6" Then
                        newDanga = newDanga / (1 + (pctPlus / 100))
                        newDanga = RoundD(newDanga, 2, False, "")
                    End If
                    ' A per-item AddPct is removed after that step, e.g. AddPct 20 turns 1200 into
                    ' 1000. With both steps, 1320 becomes 1000.
                    If Val(jR.AddPct) > 0 Then
                        newDanga = newDanga / (1 + (jR.AddPct / 100))
                        newDanga = RoundD(newDanga, 2, False, "")
                    End If
                    ' The item is left as it is when price and Gu match and Check and Change are
                    ' exactly "0". A blank Check or Change therefore always forces a rewrite.
                    If newDanga = oldDanga And Trim(suR.Check) = "0" And Trim(suR.Gu) = Trim(jR.jbGu) And Trim(suR.Change) = "0" Then Continue For
                    ' Reads the in-memory position 9, which may have just been set above.
                    If Mid(xR.Etc3, 9, 1) <> "1" Then jR.jbDanga = newDanga
                    ' Gu is compared as text, so values sorting after "0", such as "1" or "A", are
                    ' copied to all three group fields. Change "1" copies even a blank or "0" Gu.
                    If Trim(suR.Gu) > "0" Or Trim(suR.Change) = "1" Then
                        jR.boGu = suR.Gu
                        jR.jbGu = suR.Gu
                        jR.sjGu = suR.Gu
                    End If
                    ' Sanmyung is appended in parentheses. jk engMyung receives korMyung, while
                    ' engName receives the record's engMyung.
                    If chkName.Checked Or (Trim(suR.Check) = "1" And notNameChange = False) Then ' name change
                        jR.korMyung = suR.korMyung
                        If Trim(suR.Sanmyung) <> "" Then
                            jR.korMyung = suR.korMyung & "(" & suR.Sanmyung & ")"
                        End If
                        jR.engMyung = suR.korMyung
                        jR.engName = suR.engMyung
                    End If

                    jR.Multiple = suR.Multiple
                    jR.Etc5 = "0"
                    ' Etc5 is reset on every write and is "1" only for a five-character yCode with
                    ' Neuro "1".
                    If Len(jR.yCode) = 5 And Trim(suR.Neuro) = "1" Then
                        jR.Etc5 = "1"
                    End If
                    ' In the "6"-code pass, XrayCheck is marked only on items whose own code does
                    ' not end in "6".
                    If UCase(XrayCheck) = "Y" And Mid(tmpCode, 8, 1) <> "6" Then
                        jR.XrayCheck = XrayCheck
                    End If
                    jR.Code = UCase(jR.Code)
                    ' The row is written dated with the record's Ymd, not the date of the row
                    ' read. The k and s price columns are written as '0', and other fields are
                    ' carried over from the row read.
                    execStr = " REPLACE INTO jk "
                    execStr = execStr & " ( jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_engname, jk_tejang, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_gHcheck, "
                    execStr = execStr & " jk_smcheck, jk_naicheck, jk_xraycheck, jk_macheck, jk_ycodecheck, jk_bodanga, jk_bokdanga, jk_bosdanga, jk_jbdanga, jk_jbkdanga, jk_jbsdanga, "
                    execStr = execStr & " jk_ildanga, jk_noincheck, jk_extend, jk_daeche, jk_username, jk_addPct, jk_minusPct, jk_dur, jk_age, jk_agedanwi, jk_etc1, jk_etc2, jk_etc3, jk_multiple, jk_etc4 ) "
                    execStr = execStr & " VALUES ( "
                    execStr = execStr & " '" & sqlText(jR.Code) & "', '" & sqlText(suR.Ymd) & "', '" & sqlText(jR.yCode) & "', '" & sqlText(jR.korMyung) & "', '" & sqlText(jR.engMyung) & "', '" & sqlText(jR.engName) & "', '" & sqlText(jR.Tejang) & "', '" & sqlText(jR.boGu) & "', '" & sqlText(jR.boGasan) & "', "
                    execStr = execStr & " '" & sqlText(jR.jbGu) & "', '" & sqlText(jR.jbGasan) & "', '" & sqlText(jR.sjGu) & "', '" & sqlText(jR.sjGasan) & "', '" & sqlText(jR.GhCheck) & "', '" & sqlText(jR.SmCheck) & "', '" & sqlText(jR.NaiCheck) & "', "
                    execStr = execStr & " '" & sqlText(jR.XrayCheck) & "', '" & sqlText(jR.MaCheck) & "', '" & sqlText(jR.yCodeCheck) & "', '" & sqlText(jR.BoDanga) & "', '0', '0', '" & sqlText(jR.jbDanga) & "', '0', '0', '" & sqlText(jR.IlDanga) & "', "
                    execStr = execStr & " '" & sqlText(jR.NoinCheck) & "', '" & sqlText(jR.Extend) & "', '" & sqlText(jR.Daeche) & "', '" & sqlText(jR.Username) & "', '" & sqlText(jR.AddPct) & "', '" & sqlText(jR.MinusPct) & "', '" & sqlText(jR.Dur) & "', "
                    execStr = execStr & " '" & sqlText(jR.Age) & "', '" & sqlText(jR.ageDanwi) & "', '" & sqlText(jR.Etc1) & "', '" & sqlText(jR.Etc2) & "', '" & sqlText(jR.Etc3) & "', '" & sqlText(jR.Multiple) & "', '" & sqlText(jR.Etc4) & "' ) "
                    My_EXECUTE(myCon, execStr, WSREC.DBDir)
                    ' yj receives the same name, price and yCode values, matched on ys_code by the
                    ' item's jk code.
                    execStr = " UPDATE yj SET "
                    execStr = execStr & " jk_engname = '" & sqlText(jR.engName) & "', "
                    execStr = execStr & " jk_kormyung = '" & sqlText(jR.korMyung) & "', "
                    execStr = execStr & " jk_bodanga = '" & sqlText(jR.BoDanga) & "', "
                    execStr = execStr & " jk_bogasan = '" & sqlText(jR.boGasan) & "', "
                    execStr = execStr & " jk_ycode = '" & sqlText(jR.yCode) & "', "
                    execStr = execStr & " jk_ymd = '" & sqlText(suR.Ymd) & "' "
                    execStr = execStr & " WHERE ys_code = '" & sqlText(tmpCode) & "' "
                    My_EXECUTE(myCon, execStr, WSREC.DBDir)
                End If
            Next
        End If
        dt = Nothing
    End Sub
End Module
