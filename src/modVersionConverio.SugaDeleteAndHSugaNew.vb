' Pushes fee master changes from an ODBC source table into the MySQL tables used by the program
' (suga, ys, jk, yj, hsuga). All writes go through the shared myCon connection with WSREC.DBDir,
' and every value put into the concatenated SQL passes through sqlEsc. sugaDAdd walks the source
' rows and either deletes a fee code with its linked ys/jk/yj items or stamps its stop date and
' notice on them. hSugaNAdd reads the rows with a data reader, closes it, and only then runs two
' transactions: first building the hys/hjk/hyj items, then one bulk REPLACE into hsuga.
' updateDanga recomputes the prices of jk rows linked to one fee code on one date.
Imports cspModCommon

Partial Module modVersionConverio

    ''' <summary>
    ''' Appending "" turns a Nothing argument into an empty string before escaping, so callers can
    ''' pass DataRow or record fields without a null check.
    ''' </summary>
    Private Function sqlEsc(value As String) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value & "")
    End Function

    ''' <summary>
    ''' chkBigup is late bound, so whatever is passed must expose a Checked property. The inpatient
    ''' price is rewritten only when that box is ticked or bigupDangaChange is set.
    ''' </summary>
    Private Sub updateDanga(suR As sugaRecord, yCode As String, IlI As Single, IlII As Single, JaboI As Single, JaboII As Single, chkName As Object, chkBigup As Object, Optional XrayCheck As String = "", Optional pctPlus As Long = 0)
        Dim msDt As DataTable = Nothing
        Dim sSql As String = ""
        Dim jkR As New jkRecord
        Dim ysR As New ysRecord
        Dim oldDanga As Double = 0
        Dim newDanga As Double = 0
        Dim jCode As String = "", jCodeOne As String = ""

        jCodeOne = ""

        ' The ordering groups each jk_code together with its newest jk_ymd first, which the
        ' change-of-code test below relies on.
        sSql = " SELECT * FROM ys y, jk j "
        sSql += " WHERE ys_code = jk_code "
        sSql += " AND ys_yakgu = '1' "
        sSql &= " AND jk_ycode = '" & sqlEsc(yCode) & "' "
        sSql &= " AND jk_ymd = '" & sqlEsc(suR.Ymd) & "' "
        sSql += " AND LEFT(jk_code, 5) <> 'ZZZ90' "
        sSql += " ORDER BY jk_code ASC, jk_ymd DESC "
        msDt = My_SELECT(myCon, sSql, WSREC.DBDir)

        If msDt.Rows.Count > 0 Then
            For Each ix As DataRow In msDt.Rows
                jCode = Trim(ix.Item("jk_code") & "")

                ' Only the first row of each code is used, compared without regard to case.
                ' jCodeOne is set before any Continue For, so later rows of a skipped code are
                ' skipped too.
                If UCase(jCodeOne) <> UCase(jCode) Then
                    jCodeOne = Trim(jCode)
                    ysR.Initialize()
                    jkR.Initialize()

                    ysR = ysReadFromDr(ix)
                    jkR = jkReadFromDr(ix)

                    '보험전용은 제외
                    If Mid(ysR.Etc3, 16, 1) = "1" Then Continue For

                    oldDanga = 0
                    If IsNumerics(jkR.BoDanga) = True Then oldDanga = jkR.BoDanga

                    newDanga = getDanga(suR, ysR.Yakgu, ysR.Etc4)

                    ' The markup is removed from codes whose eighth character is not "6". With
                    ' pctPlus 10, a getDanga result of 1100 becomes 1100 / 1.1 = 1000, which is
                    ' then rounded by RoundD.
                    If pctPlus > 0 And Mid(jCode, 8, 1) <> "6" Then
                        newDanga /= (1 + (pctPlus / 100))
                        newDanga = RoundD(newDanga)
                    End If

                    ' A per-row AddPct is stripped the same way after pctPlus, so both divisions
                    ' apply when both are set.
                    If Val(jkR.AddPct) > 0 Then
                        newDanga /= 1 + (jkR.AddPct / 100)
                        newDanga = RoundD(newDanga)
                    End If

                    ' Rows whose price has not changed cause no writes at all.
                    If newDanga = oldDanga Then Continue For

                    jkR.BoDanga = newDanga
                    ' ZZZ codes copy the base price unchanged into the other prices. All other
                    ' codes scale it by the JaboII and IlII factors.
                    If Left(jCode, 3) = "ZZZ" Then
                        jkR.jbDanga = jkR.BoDanga
                        If chkBigup.Checked Or bigupDangaChange Then jkR.IlDanga = jkR.BoDanga
                    Else
                        jkR.jbDanga = RoundD(jkR.BoDanga * JaboII)

                        If chkBigup.Checked Or bigupDangaChange Then
                            jkR.IlDanga = RoundD(jkR.BoDanga * IlII)
                        End If
                    End If

                    ' When the inpatient price was not recomputed, jkR.IlDanga still holds the
                    ' value read from the row, so this statement writes it back unchanged.
                    sSql = " UPDATE jk SET 
                    jk_bodanga = '" & jkR.BoDanga & "',
                    jk_jbdanga = '" & jkR.jbDanga & "', 
                    jk_ildanga = '" & jkR.IlDanga & "' 
                    WHERE jk_code = '" & sqlEsc(jCode) & "' 
                    AND jk_ymd = '" & sqlEsc(suR.Ymd) & "' "

                    My_EXECUTE(myCon, sSql, WSREC.DBDir)

                    sSql = " UPDATE yj SET "
                    sSql &= " jk_bodanga = '" & jkR.BoDanga & "', "
                    sSql &= " jk_ymd = '" & sqlEsc(suR.Ymd) & "' "
                    sSql &= " WHERE ys_code = '" & sqlEsc(jCode) & "' "

                    My_EXECUTE(myCon, sSql, WSREC.DBDir)
                End If
            Next
        End If

        msDt = Nothing
    End Sub

    ''' <summary>
    ''' Rows are read from the ODBC table in su_code, su_ymd order. Because each UPDATE targets the
    ''' code alone, the last row of a code decides the stop date left on it. lblInfo needs a Text
    ''' property, and Bar needs Value and Text.
    ''' </summary>
    Public Sub sugaDAdd(tbCon As Odbc.OdbcConnection, tblName As String, dispMessage As String, lblInfo As Object, Bar As Object, Optional messageAdd As Boolean = False)
        Dim dataDt As DataTable = Nothing, ysDt As DataTable = Nothing
        Dim sSql As String, oSql As String

        Dim tcnt As Long = 0
        Dim maxCnt As Long

        Dim sugaCode As String = "", jungJi As String = "", InfoName As String = "", suBigo As String = ""
        Dim MessageAdds As String = "", messages As String = ""
        Dim ysCode As String = ""
        Dim deleteFlag As String = "0"

        Dim deleteCheck As Boolean = False

        lblInfo.Text = ""
        Bar.Value = 0

        ' A missing source table is reported to the user. An empty one returns silently.
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", vbInformation, "가 람 정 보 (주)")
            Exit Sub
        End If

        dataDt = dataTableSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", "", "")
        If dataDt.Rows.Count < 1 Then
            dataDt.Dispose()
            dataDt = Nothing

            Exit Sub
        End If

        ' Older source tables may lack su_delete. In that case every row is treated as a stop-date
        ' update and never as a delete.
        If fieldExistFromDt(dataDt, "su_delete") = True Then deleteCheck = True

        maxCnt = dataDt.Rows.Count

        For Each ix As DataRow In dataDt.Rows
            ' DoEvents lets the form repaint the label and progress bar during a long loop.
            System.Windows.Forms.Application.DoEvents()

            tcnt += 1
            sugaCode = Trim(ix.Item("su_code") & "")
            jungJi = Trim(ix.Item("su_ymd") & "")
            InfoName = Trim(ix.Item("su_kormyung") & "")
            suBigo = GetStr(Trim(ix.Item("su_bigo") & ""), 0)
            MessageAdds = Trim(ix.Item("su_add") & "")
            deleteFlag = "0"

            If deleteCheck = True Then deleteFlag = Trim(ix.Item("su_delete") & "")

            messages = ""
            ' A notice is built only when a remark exists. Otherwise messages stays empty, and
            ' that empty value still overwrites ys_etc7 below.
            If messageAdd Or Trim(MessageAdds) = "1" Then
                If Trim(suBigo) <> "" Then
                    messages = Format(myVal(jungJi), "0000년 00월 00일") & "부터 " & suBigo & " 되었습니다.!"
                End If
            End If

            lblInfo.Text = dispMessage & "  ( " & tcnt & "/" & maxCnt & ") ==> " & sugaCode & "-" & jungJi & " " & InfoName

            ' A delete removes every suga row of the code, whatever its date.
            If Trim(deleteFlag) = "1" Then
                oSql = " DELETE FROM suga "
                oSql &= " WHERE su_code = '" & sqlEsc(sugaCode) & "' "
                My_EXECUTE(myCon, oSql, WSREC.DBDir)
            Else
                oSql = " UPDATE suga SET "
                oSql &= " su_jungji = '" & sqlEsc(jungJi) & "' "
                oSql &= " WHERE su_code = '" & sqlEsc(sugaCode) & "' "
                My_EXECUTE(myCon, oSql, WSREC.DBDir)
            End If

            ' Items are found through jk rows dated on or before the stop date. ZZZ90 codes and ys
            ' rows whose ys_yakgu is not '1' are never touched.
            sSql = " SELECT DISTINCT ys_code FROM ys y, jk j "
            sSql += " WHERE ys_code = jk_code "
            sSql += " AND ys_yakgu = '1' "
            sSql &= " AND jk_ycode = '" & sqlEsc(sugaCode) & "' "
            sSql &= " AND jk_ymd <= '" & sqlEsc(jungJi) & "' "
            sSql += " AND LEFT(jk_code, 5) <> 'ZZZ90' "

            ysDt = My_SELECT(myCon, sSql, WSREC.DBDir)

            If ysDt.Rows.Count > 0 Then
                For Each jx As DataRow In ysDt.Rows
                    ysCode = Trim(jx.Item("ys_code") & "")

                    ' A delete clears the item from all three tables. Otherwise the stop date goes
                    ' to ys and yj, and the notice goes only to ys.
                    If Trim(deleteFlag) = "1" Then
                        sSql = " DELETE FROM ys "
                        sSql &= " WHERE ys_code = '" & sqlEsc(ysCode) & "' "
                        My_EXECUTE(myCon, sSql, WSREC.DBDir)

                        sSql = " DELETE FROM jk "
                        sSql &= " WHERE jk_code = '" & sqlEsc(ysCode) & "' "
                        My_EXECUTE(myCon, sSql, WSREC.DBDir)

                        sSql = " DELETE FROM yj "
                        sSql &= " WHERE ys_code = '" & sqlEsc(ysCode) & "' "
                        My_EXECUTE(myCon, sSql, WSREC.DBDir)
                    Else
                        sSql = " UPDATE ys SET "
                        sSql &= " ys_etc7 = '" & sqlEsc(messages) & "', "
                        sSql &= " ys_jungji = '" & sqlEsc(jungJi) & "' "
                        sSql &= " WHERE ys_code = '" & sqlEsc(ysCode) & "' "

                        My_EXECUTE(myCon, sSql, WSREC.DBDir)

                        sSql = " UPDATE yj SET "
                        sSql &= " ys_jungji = '" & sqlEsc(jungJi) & "' "
                        sSql &= " WHERE ys_code = '" & sqlEsc(ysCode) & "' "

                        My_EXECUTE(myCon, sSql, WSREC.DBDir)
                    End If
                Next
            End If
            ysDt = Nothing

            ' The percentage goes through CLng, which rounds half to even. At row 3 of 8, 37.5
            ' becomes 38.
            Bar.Value = CLng((tcnt / maxCnt) * 100)
            Bar.Text = Bar.Value & " %"
        Next

        dataDt.Dispose()
        dataDt = Nothing

    End Sub

    ''' <summary>
    ''' whereStr is passed to dataReaderSelect and can limit which source rows are loaded.
    ''' </summary>
    Public Sub hSugaNAdd(tbCon As Odbc.OdbcConnection, tblName As String, dispMessage As String, lblInfo As Object, Bar As Object, Optional whereStr As String = "")
        Dim dataRd As Odbc.OdbcDataReader

        Dim sugaR As sugaRecord
        Dim insertList As List(Of String)
        Dim saveSugaList As List(Of sugaRecord)

        sugaR = New sugaRecord
        saveSugaList = New List(Of sugaRecord)
        insertList = New List(Of String)

        lblInfo.Text = ""
        Bar.Value = 0

        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", vbInformation, "가 람 정 보 (주)")
            Exit Sub
        End If

        ' The reader is fully read and closed before any write runs. The records and INSERT value
        ' strings are collected into lists first.
        dataRd = dataReaderSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", whereStr, "")
        If dataRd.HasRows = False Then
            dataRd.Close()
            dataRd.Dispose()

            Exit Sub
        End If

        Do While dataRd.Read
            sugaR.Initialize()
            sugaR = sugaReadFromRd(dataRd)

            sugaR.hCode = Trim(dataRd.Item("su_hcode") & "")
            sugaR.mCode = Trim(dataRd.Item("su_mcode") & "")
            sugaR.Gu = Trim(dataRd.Item("su_gu") & "")
            sugaR.Index = Trim(dataRd.Item("su_index") & "")
            sugaR.gIndex = Trim(dataRd.Item("su_gindex") & "")
            sugaR.jaboNot = Trim(dataRd.Item("su_notjabo") & "")

            ' Any jaboNot other than "1", blank included, is stored as "0".
            If Trim(sugaR.jaboNot) <> "1" Then
                sugaR.jaboNot = "0"
            End If

            saveSugaList.Add(sugaR)
            Call hsugaInsertMaking(sugaR, insertList)
        Loop

        dataRd.Close()
        dataRd.Dispose()

        ' These are two separate transactions. A failure while building the items does not undo
        ' rows already committed by the other, and hsuga is written only after the item pass.
        Call Transaction(myCon, Sub() jungbo99doUpdate(myCon, saveSugaList))
        Call Transaction(myCon, Sub() hsugaInsert(myCon, insertList))
    End Sub

    ''' <summary>
    ''' Adds the hys, hjk and hyj items of each new fee, with the same rule as newSugaBatch.
    ''' </summary>
    Private Sub jungbo99doUpdate(ByVal tCon As MySql.Data.MySqlClient.MySqlConnection, ByVal suRs As List(Of sugaRecord))
        Dim IlI As Single, IlII As Single, JaboI As Single, JaboII As Single
        Call baseAddGasanSeek(IlI, IlII, JaboI, JaboII)
        For Each suR As sugaRecord In suRs
            ' Index "1" rows, and rows missing either hCode or mCode, get no items. The four
            ' surcharge factors are looked up once for the whole list.
            If Trim(suR.Index) <> "1" AndAlso Not (Trim(suR.hCode) = "" Or Trim(suR.mCode) = "") Then
                Call hNewSugaAdd(suR, IlI, IlII, JaboI, JaboII)
            End If
        Next
    End Sub

    Private Sub hsugaInsert(ByVal tCon As MySql.Data.MySqlClient.MySqlConnection, ByVal sqlList As List(Of String))
        ' An empty list would leave nothing after VALUES, so the statement is skipped.
        If sqlList.Count = 0 Then Exit Sub
        Dim sSql As String = " REPLACE INTO hsuga "
        sSql = sSql & " ( su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_gasan, su_susul, su_ldanga, su_danga, su_ydanga, su_jumsu, su_sanmyung, su_jang, su_sub, su_sbunryu, su_gu, su_jungji ) "
        ' Each list entry must be one value tuple that matches the seventeen columns above in
        ' order. REPLACE overwrites any existing hsuga row with the same key instead of failing on
        ' the duplicate.
        sSql = sSql & " VALUES " & Join(sqlList.ToArray(), ",")
        My_EXECUTE(tCon, sSql, WSREC.DBDir)
    End Sub

End Module
