' Copies suga data from a source database into the program's MySQL tables and updates the item
' price rows that depend on it. hjSugaUAdd reads the source suga rows over ODBC and batch-inserts
' them. It then passes each record to updateSugaJaboH, which finds hys/hjk items dated before that
' record, recomputes a unit price, writes a new dated hjk row and refreshes hyj. tableDataAddNew
' and tableDataAddODBCNew copy a whole source table into a destination table with multi-row
' REPLACE statements. versionConversionUsing and versionListTableUpdate read and set a version's
' status flag in versionlist, and gasanYulAdd writes rate rows under fixed ZZZ codes; SQL built in
' this file runs through the module-level myCon connection.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Imports pelnodexModCommon.modCommon

Partial Module modVersionConverio
    ''' <summary>
    ''' Runs in two passes. The first pass reads every source row and queues its insert text. The
    ''' second pass, after the single batch insert, updates each record's dependent items. lblInfo
    ''' and Bar are late-bound, so any control with Text and Value members works.
    ''' </summary>
    Public Sub hjSugaUAdd(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, ByVal chkName As Object)
        ' These are handed to baseAddGasanSeek and then passed as they stand to every
        ' updateSugaJaboH call, where they arrive as IlI, IlII, JaboI and JaboII.
        Dim dataGasan1 As Single, mGasanYul1 As Single, nGasanYul1 As Single, lGasanYul1 As Single
        Dim drs As OdbcDataReader
        Dim lastCount As Long, Count As Long
        Dim suR As sugaRecord = New sugaRecord
        ' Keeps every record so the update pass can run after the reader is closed and the batch
        ' insert has finished.
        Dim suRec As List(Of sugaRecord) = New List(Of sugaRecord)

        Dim i As Long
        Dim uStr As List(Of String) = New List(Of String)

        lblInfo.Text = ""
        Bar.Value = 0

        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "예 시 회 사 (주)")
            Exit Sub
        End If
        Call baseAddGasanSeek(dataGasan1, mGasanYul1, nGasanYul1, lGasanYul1)

        ' Sorting by code and then date means a code's dates are updated oldest first. Because
        ' updateSugaJaboH copies from hjk rows dated before the record, an earlier date's write
        ' can become the base for a later date of the same code.
        drs = dataReaderSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", "", "")
        ' With no rows, nothing is inserted or updated. The label stays cleared and the bar stays
        ' at 0.
        If drs.HasRows = False Then
            drs.Close()
            drs.Dispose()
            Exit Sub
        End If
        Do While drs.Read

            suR.Initialize()
            suR = sugaReadFromRd(drs)
            suR.hCode = Trim(drs!su_hcode & "")
            suR.mCode = Trim(drs!su_mcode & "")
            suR.Gu = Trim(drs!su_gu & "")
            suR.Index = Trim(drs!su_index & "")
            suR.Check = Trim(drs!su_check & "")
            suR.gIndex = Trim(drs!su_gindex & "")
            suR.Change = Trim(drs!su_change & "")
            suR.jaboNot = Trim(drs!su_notjabo & "")
            ' Any value other than "1" (blank, null or another digit) is stored as "0", so later
            ' code sees only "0" or "1".
            If Trim(suR.jaboNot) <> "1" Then
                suR.jaboNot = "0"
            End If
            suRec.Add(suR)

            ' Appends this record's insert text to uStr. Nothing reaches the database until the
            ' whole reader has been consumed.
            Call hsugaInsertMaking(suR, uStr)

        Loop
        drs.Close()
        drs.Dispose()

        ' The batch insert happens once, before any update. The updates therefore run against the
        ' freshly loaded suga data.
        Call hsugaTableBatchInsert(uStr, Bar)

        Count = 0
        lastCount = suRec.Count
        For i = 0 To suRec.Count - 1
            ' Lets the form repaint the label and bar during a long loop.
            Application.DoEvents()
            Count = Count + 1
            suR = suRec(i)
            lblInfo.Text = dispMessage & " 업데이트 :  " & Format(Count, "00000") & " / " & Format(lastCount, "00000")

            If Strings.Left(suR.Code, 1) = "J" Then
                Call updateSugaJaboH(suR, suR.Code, dataGasan1, mGasanYul1, nGasanYul1, lGasanYul1, chkName, "", 0)
            Else
                Call updateSugaJaboH(suR, suR.Code, dataGasan1, mGasanYul1, nGasanYul1, lGasanYul1, chkName, "", 0)
            End If
            ' Count is at least 1 here, so lastCount is never 0. For example, record 150 of 600
            ' shows 25 %.
            Bar.Value = CLng((Count / lastCount) * 100)
            Bar.Text = Bar.Value & " %"
        Next

    End Sub

    ''' <summary>
    ''' Only IlI, IlII, JaboI and JaboII reach hNewSugaAdd, and only when no earlier item exists.
    ''' For each hys/hjk item code linked to yCode, it takes the latest hjk row dated before
    ''' suR.Ymd. It recomputes the price and writes a copy dated suR.Ymd, unless nothing changed.
    ''' </summary>
    Private Sub updateSugaJaboH(ByVal suR As sugaRecord, ByVal yCode As String,
                                ByVal IlI As Single, ByVal IlII As Single, ByVal JaboI As Single, ByVal JaboII As Single,
                                ByVal chkName As Object, Optional ByVal XrayCheck As String = "", Optional ByVal pctPlus As Long = 0)

        Dim dataJ As DataTable
        Dim bgCode As String
        Dim iSQL As String, uSQL As String
        Dim hjkR As hjkRecord = New hjkRecord
        Dim hysR As hysRecord = New hysRecord

        Dim paddedYCode As String
        Dim nDanga As Double
        Dim lastCode As String

        lastCode = ""
        ' Joins each hys item to its hjk price rows. The query keeps only ys_yakgu '1' items whose
        ' hjk row points at yCode, is dated strictly before the record and whose code does not
        ' start with ZZZ90.
        iSQL = " SELECT * FROM hys y, hjk j "
        iSQL = iSQL & " WHERE ys_code = jk_code "
        iSQL = iSQL & " AND ys_yakgu = '1' "
        iSQL = iSQL & " AND jk_ycode = '" & sqlText(yCode) & "' "
        iSQL = iSQL & " AND jk_ymd < '" & sqlText(suR.Ymd) & "' "
        iSQL = iSQL & " AND LEFT(jk_code, 5) <> 'ZZZ90' "
        ' Newest date first within each code, so the first row seen for a code is the latest
        ' earlier price; the lastCode check below skips the older rows.
        iSQL = iSQL & " ORDER BY jk_code ASC, jk_ymd DESC "
        dataJ = My_SELECT(myCon, iSQL, WSREC.DBDir)

        ' With no earlier item, a new one is added only when the record's Index is not "1" and it
        ' has an hCode. Otherwise the call does nothing.
        If dataJ.Rows.Count = 0 Then
            If Trim(suR.Index) <> "1" And Trim(suR.hCode) <> "" Then
                Call hNewSugaAdd(suR, IlI, IlII, JaboI, JaboII)
            End If
            Exit Sub
        End If

        For Each dataJRow As DataRow In dataJ.Rows
            bgCode = Trim(dataJRow!jk_code & "")
            ' Numeric codes are zero-padded to eight digits ("1234" becomes "00001234"). Padded
            ' and stored forms of the same code are then compared alike.
            If IsNumerics(bgCode) = True Then
                bgCode = Format(myVal(bgCode), "00000000")
            End If
            ' Only the first row per code is processed, compared case-insensitively. With the
            ' date-descending order, that row is the newest one before suR.Ymd.
            If UCase(lastCode) <> UCase(bgCode) Then
                lastCode = Trim(bgCode)
                hysR.Initialize()
                hjkR.Initialize()
                hysR = hysReadFromDr(dataJRow)
                hjkR = hjkReadFromDr(dataJRow)
                If Mid(hysR.Etc3, 7, 1) <> "1" Then
                    '초음파항목은 제외
                    paddedYCode = yCode
                    ' yCode is padded the same way as bgCode so it can be compared with the hys
                    ' code.
                    If IsNumeric(paddedYCode) = True Then
                        paddedYCode = Format(Val(paddedYCode), "00000000")
                    End If
                    ' The stop value is cleared only on the item whose own code equals yCode, not
                    ' on other linked items.
                    If Trim(hysR.Jungji) <> "" And UCase(paddedYCode) = UCase(hysR.Code) Then
                        uSQL = " UPDATE hys SET "
                        uSQL = uSQL & " ys_jungji = '' "
                        uSQL = uSQL & " WHERE ys_code = '" & sqlText(hysR.Code) & "' "
                        My_EXECUTE(myCon, uSQL, WSREC.DBDir)
                    End If

                    hysR.Etc3 = ysCheckSeek(hysR.Etc3, 8)
                    If Trim(suR.gIndex) = "1" Then
                        ' Character 6 of Etc3 is replaced with gIndex, e.g. "ABCDEFGH" becomes
                        ' "ABCDE1GH", and the result is saved straight to hys.
                        hysR.Etc3 = Left(hysR.Etc3, 5) & suR.gIndex & Mid(hysR.Etc3, 7)
                        uSQL = " UPDATE hys SET "
                        uSQL = uSQL & " ys_etc3 = '" & sqlText(hysR.Etc3) & "' "
                        uSQL = uSQL & " WHERE ys_code = '" & sqlText(hysR.Code) & "' "
                        My_EXECUTE(myCon, uSQL, WSREC.DBDir)
                    End If

                    If Mid(hysR.Etc3, 3, 1) <> "1" Then
                        ' When every price on the record is zero, character 3 of Etc3 is set to
                        ' "1" and saved. That flag stops jbDanga from being overwritten further
                        ' down.
                        If suR.lDanga = 0 And suR.Danga = 0 And suR.yDanga = 0 And suR.Jumsu = 0 Then
                            hysR.Etc3 = Left(hysR.Etc3, 2) & "1" & Mid(hysR.Etc3, 4)
                            uSQL = " UPDATE hys SET "
                            uSQL = uSQL & " ys_etc3 = '" & sqlText(hysR.Etc3) & "' "
                            uSQL = uSQL & " WHERE ys_code = '" & sqlText(hysR.Code) & "' "
                            My_EXECUTE(myCon, uSQL, WSREC.DBDir)
                        End If
                    End If

                    Dim jbDanga As Double = 0
                    ' Holds the stored price for the no-change comparison. It stays 0 when the
                    ' stored value is not numeric.
                    If IsNumerics(hjkR.jbDanga) = True Then jbDanga = hjkR.jbDanga
                    nDanga = getDanga(suR, hysR.Yakgu, hysR.notJumsu)
                    '2019년 3월 포괄 행위료 비급여는 포괄적용 안되게
                    If pctPlus > 0 And Mid(hysR.Code, 8, 1) <> "6" Then
                        ' Backs the percentage out of the price, e.g. 1100 with pctPlus 10 gives
                        ' 1000. hjSugaUAdd passes 0, so this branch runs only for other callers.
                        nDanga = nDanga / (1 + (pctPlus / 100))
                        nDanga = RoundD(nDanga, 2, False, "")
                    End If

                    ' AddPct is backed out as a markup (1100 with AddPct 10 gives 1000). MinusPct
                    ' is treated as a share of the price (800 with MinusPct 80 gives 1000). Only
                    ' one of them is applied, and AddPct is checked first.
                    If Val(hjkR.AddPct) > 0 Then
                        nDanga = nDanga / (1 + (Val(hjkR.AddPct) / 100))
                    ElseIf Val(hjkR.MinusPct) > 0 Then
                        nDanga = nDanga / (Val(hjkR.MinusPct) / 100)
                    End If
                    nDanga = RoundD(nDanga, 2, False, "")

                    ' All four conditions must hold to skip the item. Skipping avoids both the new
                    ' hjk row and the hyj update. A record with Check or Change set to anything
                    ' but "0" is always rewritten.
                    If nDanga = jbDanga And Trim(suR.Check) = "0" And
                        Trim(suR.Gu) = Trim(hjkR.jbGu) And Trim(suR.Change) = "0" Then
                        '수가 변경 없음 업데이트 안함
                        GoTo NextProcess
                    End If

                    ' Items flagged at character 3 keep their stored jbDanga even though the new
                    ' row gets a new date.
                    If Mid(hysR.Etc3, 3, 1) <> "1" Then
                        hjkR.jbDanga = nDanga
                    End If
                    ' Val turns a blank or non-numeric Gu into 0, and the three stored Gu values
                    ' are kept in that case.
                    If Val(Trim(suR.Gu)) > 0 Then
                        hjkR.boGu = suR.Gu
                        hjkR.jbGu = suR.Gu
                        hjkR.sjGu = suR.Gu
                    End If

                    ' The name is taken from the record when the caller's checkbox is ticked, or
                    ' when the record asks for it and the module flag notNameChange is off. Both
                    ' English fields get the Korean name without the Sanmyung suffix.
                    If chkName.Checked Or (Trim(suR.Check) = "1" And Not notNameChange) Then
                        hjkR.korMyung = suR.korMyung
                        If Trim(suR.Sanmyung) <> "" Then
                            hjkR.korMyung = suR.korMyung & "(" & suR.Sanmyung & ")"
                        End If
                        hjkR.engMyung = suR.korMyung
                        hjkR.engName = hjkR.engMyung
                    End If

                    'Xray 출력 체크
                    If UCase(XrayCheck) = "Y" Then
                        hjkR.XrayCheck = XrayCheck
                    End If

                    ' Every other column is carried over from the earlier hjk row, but jk_ymd is
                    ' set to suR.Ymd. jk_bokdanga, jk_bosdanga, jk_jbkdanga and jk_jbsdanga are
                    ' written as '0'.
                    iSQL = " REPLACE INTO hjk "
                    iSQL = iSQL & " ( jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_engname, jk_tejang, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_gHcheck, jk_smcheck, "
                    iSQL = iSQL & " jk_naicheck, jk_xraycheck, jk_macheck, jk_ycodecheck, jk_bodanga, jk_bokdanga, jk_bosdanga, jk_jbdanga, jk_jbkdanga, jk_jbsdanga, jk_ildanga, "
                    iSQL = iSQL & " jk_noincheck, jk_extend, jk_daeche, jk_username, jk_addPct, jk_minusPct, jk_dur, jk_age, jk_agedanwi, jk_etc1, jk_etc2, jk_etc3 ) "
                    iSQL = iSQL & " VALUES ( "
                    iSQL = iSQL & " '" & sqlText(hjkR.Code) & "', '" & sqlText(suR.Ymd) & "', '" & sqlText(hjkR.yCode) & "', '" & sqlText(hjkR.korMyung) & "', '" & sqlText(hjkR.engMyung) & "', '" & sqlText(hjkR.engName) & "', '" & sqlText(hjkR.Tejang) & "', '" & sqlText(hjkR.boGu) & "', '" & sqlText(hjkR.boGasan) & "', "
                    iSQL = iSQL & " '" & sqlText(hjkR.jbGu) & "', '" & sqlText(hjkR.jbGasan) & "', '" & sqlText(hjkR.sjGu) & "', '" & sqlText(hjkR.sjGasan) & "', '" & sqlText(hjkR.GhCheck) & "', '" & sqlText(hjkR.SmCheck) & "', '" & sqlText(hjkR.NaiCheck) & "', "
                    iSQL = iSQL & " '" & sqlText(hjkR.XrayCheck) & "', '" & sqlText(hjkR.MaCheck) & "', '" & sqlText(hjkR.yCodeCheck) & "', '" & sqlText(hjkR.BoDanga) & "', '0', '0', '" & sqlText(hjkR.jbDanga) & "', '0', '0', '" & sqlText(hjkR.IlDanga) & "', "
                    iSQL = iSQL & " '" & sqlText(hjkR.NoinCheck) & "', '" & sqlText(hjkR.Extend) & "', '" & sqlText(hjkR.Daeche) & "', '" & sqlText(hjkR.Username) & "', '" & sqlText(hjkR.AddPct) & "', '" & sqlText(hjkR.MinusPct) & "', '" & sqlText(hjkR.Dur) & "', "
                    iSQL = iSQL & " '" & sqlText(hjkR.Age) & "', '" & sqlText(hjkR.ageDanwi) & "', '" & sqlText(hjkR.Etc1) & "', '" & sqlText(hjkR.Etc2) & "', '" & sqlText(hjkR.Etc3) & "' ) "

                    My_EXECUTE(myCon, iSQL, WSREC.DBDir)

                    '2017년 11월
                    '만약 가격 변경되면 이력에 있는 가격도 바꿔치기
                    uSQL = " UPDATE hyj SET "
                    uSQL = uSQL & " jk_kormyung = '" & sqlText(hjkR.korMyung) & "', "
                    uSQL = uSQL & " jk_bodanga = '" & sqlText(hjkR.BoDanga) & "', "
                    uSQL = uSQL & " jk_bogu = '" & sqlText(hjkR.boGu) & "', "
                    uSQL = uSQL & " jk_bogasan = '" & sqlText(hjkR.boGasan) & "', "
                    uSQL = uSQL & " jk_ymd = '" & sqlText(suR.Ymd) & "' "
                    ' Matches hyj on the padded code, so hyj must hold codes in the same padded
                    ' form for numeric codes.
                    uSQL = uSQL & " WHERE ys_code = '" & sqlText(bgCode) & "' "
                    My_EXECUTE(myCon, uSQL, WSREC.DBDir)
NextProcess:
                End If
            End If
        Next

        dataJ = Nothing

    End Sub

    ''' <summary>
    ''' Concatenating with "" turns Nothing into an empty string and numbers into text before
    ''' escaping. Callers must still wrap the result in single quotes.
    ''' </summary>
    Private Function sqlText(ByVal value As Object) As String
        Return MySqlHelper.EscapeString(value & "")
    End Function

    ''' <summary>
    ''' Reads the source table through tbCon but writes through myCon. An empty dstTbl means the
    ''' copy keeps the source table's name.
    ''' </summary>
    Public Sub tableDataAddNew(ByVal tbCon As MySqlConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, Optional ByVal dstTbl As String = "")

        Dim dataTMP As DataTable
        Dim sSql As String
        Dim strtmp01 As String, strTmp02 As String
        Dim massCount As Long, Count As Long

        Dim uStr As List(Of String) = New List(Of String)

        If Trim(dstTbl) = "" Then
            dstTbl = tblName
        End If
        ' The destination table is created before the source table is checked. A missing source
        ' still leaves the destination in place.
        Call createNewTable(tbCon, "suga", tblName, dstTbl)

        lblInfo.Text = ""
        Bar.Value = 0

        If tableCheckMaria(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "예 시 회 사 (주)")
            Exit Sub
        End If

        dataTMP = dataTableSelectMaria(tbCon, "suga", tblName, "", "")
        If dataTMP.Rows.Count < 1 Then
            dataTMP.Dispose()
            dataTMP = Nothing
            Exit Sub
        End If

        massCount = dataTMP.Rows.Count
        Count = 0

        ' The column list comes from the first row only, so every row must have the same columns
        ' in the same order.
        strtmp01 = " REPLACE INTO " & dstTbl & " " & TableLayout(dataTMP.Rows(0)) & " VALUES "
        For Each dataTMPRow As DataRow In dataTMP.Rows
            Application.DoEvents()
            Count = Count + 1
            strTmp02 = " ( " & TableInsert(dataTMPRow) & " ) "
            uStr.Add(strTmp02)
            lblInfo.Text = dispMessage & " ( " & Count & " / " & massCount & " ) "
            ' Rows are sent 3000 per statement, with the remainder flushed on the last row. For
            ' 7000 rows, statements run at 3000, 6000 and 7000, and the last one carries 1000
            ' rows.
            If (Count > 0 AndAlso Count Mod 3000 = 0) OrElse Count = massCount Then
                sSql = strtmp01 & Strings.Join(uStr.ToArray, ",")
                My_EXECUTE(myCon, sSql, WSREC.DBDir)
                uStr.Clear()
            End If
            Bar.Value = CLng((Count / massCount) * 100)
        Next

        dataTMP.Dispose()
        dataTMP = Nothing

    End Sub

    ''' <summary>
    ''' Does the same as tableDataAddNew for an ODBC source. isDrop is handed to createNewTableODBC,
    ''' which prepares the destination in WSREC.DBDir.
    ''' </summary>
    Public Sub tableDataAddODBCNew(ByVal tbCon As OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, Optional ByVal dstTbl As String = "", Optional ByVal isDrop As Boolean = False)

        Dim dataTMP As DataTable
        Dim sSql As String
        Dim strtmp01 As String, strTmp02 As String
        Dim massCount As Long, Count As Long

        Dim uStr As List(Of String) = New List(Of String)

        lblInfo.Text = ""
        Bar.Value = 0

        If Trim(dstTbl) = "" Then
            dstTbl = tblName
        End If

        Call createNewTableODBC(tbCon, WSREC.DBDir, tblName, dstTbl, isDrop)

        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "예 시 회 사 (주)")
            Exit Sub
        End If

        dataTMP = dataTableSelect(tbCon, "suga", tblName, "", "", "")
        If dataTMP.Rows.Count < 1 Then
            dataTMP.Dispose()
            dataTMP = Nothing
            Exit Sub
        End If

        massCount = dataTMP.Rows.Count
        Count = 0
        strtmp01 = " REPLACE INTO " & dstTbl & " "
        strtmp01 = strtmp01 & TableLayout(dataTMP.Rows(0))
        strtmp01 = strtmp01 & " VALUES "
        For Each dataTMPRow As DataRow In dataTMP.Rows
            Application.DoEvents()
            Count = Count + 1
            ' TableInsertNew's text is used as returned. Unlike tableDataAddNew, no parentheses
            ' are added here.
            strTmp02 = TableInsertNew(dataTMPRow, "")
            uStr.Add(strTmp02)
            lblInfo.Text = dispMessage & " ( " & Count & " / " & massCount & " ) "
            If (Count > 0 AndAlso Count Mod 3000 = 0) OrElse Count = massCount Then
                sSql = strtmp01 & Strings.Join(uStr.ToArray, ",")
                My_EXECUTE(myCon, sSql, WSREC.DBDir)
                uStr.Clear()
            End If
            Bar.Value = CLng((Count / massCount) * 100)
        Next

        dataTMP.Dispose()
        dataTMP = Nothing

    End Sub

    ''' <summary>
    ''' Returns True only when versionlist has a row for this version whose vl_etc3 is '1'. An
    ''' unknown version or any other status gives False.
    ''' </summary>
    Public Function versionConversionUsing(ByVal oVersion As String) As Boolean
        Dim iSql As String
        Dim dataVer As DataTable

        iSql = " SELECT vl_version From versionlist 
            WHERE vl_version = '" & sqlText(oVersion) & "'
            AND vl_etc3 = '1' "
        dataVer = My_SELECT(myCon, iSql, WSREC.DBDir)
        If dataVer.Rows.Count < 1 Then
            versionConversionUsing = False
        Else
            versionConversionUsing = True
        End If
        dataVer.Dispose()

    End Function

    Public Sub versionListTableUpdate(ByVal oVersion As String, ByVal oStatus As String)
        Dim uSQL As String

        ' Stamps vl_etc2 with the server's current time as 14 digits (yyyyMMddHHmmss) and sets
        ' vl_etc3 to oStatus. Passing "1" makes versionConversionUsing return True for that
        ' version.
        uSQL = " UPDATE versionlist SET 
            vl_etc2 = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), 
            vl_etc3 = '" & sqlText(oStatus) & "'
            WHERE vl_version = '" & sqlText(oVersion) & "' "
        My_EXECUTE(myCon, uSQL, WSREC.DBDir)

    End Sub

    ''' <summary>
    ''' Writes three groups of rate rows. ZZZ91 codes take the l rates, and ZZZ92 and ZZZ93 codes
    ''' take the m rates. Each row is repeated through hBaseJkInsert when WSREC.HanbangYn is set.
    ''' </summary>
    Public Sub gasanYulAdd(ByVal Ymd As String, ByVal mGasanYul4 As Double, ByVal mGasanYul5 As Double, ByVal mGasanYul7 As Double, ByVal mGasanYul8 As Double, ByVal lGasanYul4 As Double, ByVal lGasanYul5 As Double, ByVal lGasanYul7 As Double, ByVal lGasanYul8 As Double)

        '2022년 3월
        Call baseJkInsert("ZZZ91001", Ymd, "ZZZ91001", "종별가산율", lGasanYul4, "15", "10", "1", lGasanYul7, -1, True)
        ' Only this first group passes a second rate (the 7 rates) and True. The later groups pass
        ' -1 and False in those positions.
        Call baseJkInsert("ZZZ92001", Ymd, "ZZZ92001", "종별가산율", mGasanYul4, "15", "10", "1", mGasanYul7, -1, True)
        Call baseJkInsert("ZZZ93001", Ymd, "ZZZ93001", "종별가산율", mGasanYul4, "15", "10", "1", mGasanYul7, -1, True)
        '2022년 10월
        If WSREC.HanbangYn = True Then
            Call hBaseJkInsert("ZZZ91001", Ymd, "ZZZ91001", "종별가산율", lGasanYul4, "15", "10", "1", lGasanYul7, -1, True)
            Call hBaseJkInsert("ZZZ92001", Ymd, "ZZZ92001", "종별가산율", mGasanYul4, "15", "10", "1", mGasanYul7, -1, True)
            Call hBaseJkInsert("ZZZ93001", Ymd, "ZZZ93001", "종별가산율", mGasanYul4, "15", "10", "1", mGasanYul7, -1, True)
        End If


        ' These rows use their own 007 codes but point their third argument at the matching 001
        ' code.
        Call baseJkInsert("ZZZ91007", Ymd, "ZZZ91001", "종별가산율(의료급여)", lGasanYul5, "15", "10", "1", -1, -1, False)
        Call baseJkInsert("ZZZ92007", Ymd, "ZZZ92001", "종별가산율(의료급여)", mGasanYul5, "15", "10", "1", -1, -1, False)
        Call baseJkInsert("ZZZ93007", Ymd, "ZZZ93001", "종별가산율(의료급여)", mGasanYul5, "15", "10", "1", -1, -1, False)
        If WSREC.HanbangYn = True Then
            Call hBaseJkInsert("ZZZ91007", Ymd, "ZZZ91001", "종별가산율(의료급여)", lGasanYul5, "15", "10", "1", -1, -1, False)
            Call hBaseJkInsert("ZZZ92007", Ymd, "ZZZ92001", "종별가산율(의료급여)", mGasanYul5, "15", "10", "1", -1, -1, False)
            Call hBaseJkInsert("ZZZ93007", Ymd, "ZZZ93001", "종별가산율(의료급여)", mGasanYul5, "15", "10", "1", -1, -1, False)
        End If

        ' Unlike the 007 group, each 014 row points its third argument at its own code.
        Call baseJkInsert("ZZZ91014", Ymd, "ZZZ91014", "종별가산율(산재)", lGasanYul8, "15", "10", "1", -1, -1, False)
        Call baseJkInsert("ZZZ92014", Ymd, "ZZZ92014", "종별가산율(산재)", mGasanYul8, "15", "10", "1", -1, -1, False)
        Call baseJkInsert("ZZZ93014", Ymd, "ZZZ93014", "종별가산율(산재)", mGasanYul8, "15", "10", "1", -1, -1, False)
        If WSREC.HanbangYn = True Then
            Call hBaseJkInsert("ZZZ91014", Ymd, "ZZZ91014", "종별가산율(산재)", lGasanYul8, "15", "10", "1", -1, -1, False)
            Call hBaseJkInsert("ZZZ92014", Ymd, "ZZZ92014", "종별가산율(산재)", mGasanYul8, "15", "10", "1", -1, -1, False)
            Call hBaseJkInsert("ZZZ93014", Ymd, "ZZZ93014", "종별가산율(산재)", mGasanYul8, "15", "10", "1", -1, -1, False)
        End If

    End Sub
End Module
