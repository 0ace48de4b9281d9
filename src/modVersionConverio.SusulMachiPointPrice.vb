' Carries jk price rows forward to new effective dates and writes the per-point unit price and
' rate settings. susulAdd and machiAdd read a suga table over the ODBC connection tbCon and report
' progress through the late-bound lblInfo and Bar objects. For each code they call
' updateSusulSuga, which reads and writes jk through the shared myCon connection, not tbCon, and
' copies each matching jk code's latest earlier row to the suga row's date. pointPerPriceAdd
' writes a fixed set of ZZZ9 unit-price codes, a second set through the hBase routines when
' WSREC.HanbangYn is set, then hard-coded yearly rows and the date-dependent rows built by
' bjRecordSetting.
Option Strict Off
Option Explicit On

Imports MySql.Data.MySqlClient
Imports cspModCommon
Partial Module modVersionConverio
    ''' <summary>
    ''' Walks every row of the named suga table and carries the jk rows for that row's code forward
    ''' to its su_ymd. A code with several dates is processed once per date, each pass copying the
    ''' latest jk row dated before that date.
    ''' </summary>
    Public Sub susulAdd(ByVal tbCon As Odbc.OdbcConnection, ByVal tblName As String, dispMessage As String, lblInfo As Object, Bar As Object)
        Dim dataRows As DataTable = Nothing
        Dim rowCount As Long = 0
        Dim isCount As Long = 0
        Dim taR As sugaRecord = Nothing
        Dim IlI As Single = Nothing
        Dim IlII As Single = Nothing
        Dim JaboI As Single = Nothing
        Dim JaboII As Single = Nothing

        ' lblInfo and Bar are typed Object, so .Text and .Value are late-bound and compile only
        ' because Option Strict is Off; whatever is passed in must expose those members.
        lblInfo.Text = ""
        Bar.Value = 0

        ' A missing table is reported to the user and ends the run before anything is read; an
        ' existing but empty table ends it silently at the row-count check below.
        If Not tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", vbInformation, "한 빛 시 스 템 (주)")
            Exit Sub
        End If

        '1. jabo I jico
        '2. jabo II jico
        baseAddGasanSeek(IlI, IlII, JaboI, JaboII)

        ' Ascending code then date makes a repeated code arrive oldest date first, so a row
        ' written for an earlier date matches the next pass's query and becomes its newest earlier
        ' source row.
        dataRows = dataTableSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", "", "")

        If dataRows.Rows.Count < 1 Then
            dataRows.Dispose()
            dataRows = Nothing
            Exit Sub
        End If

        rowCount = dataRows.Rows.Count
        For Each dr As DataRow In dataRows.Rows
            ' DoEvents lets the form repaint the label and bar between rows, which also lets other
            ' UI events run in the middle of the loop.
            Application.DoEvents()
            isCount += 1
            ' The record is reused across rows, so it is reset before each fill.
            taR.Initialize()

            ' Concatenating "" turns a DBNull column into an empty string before Trim.
            taR.Code = Trim(dr("su_code") & "")
            taR.Ymd = Trim(dr("su_ymd") & "")
            taR.Bunryu = Trim(dr("su_bunryu") & "")
            taR.korMyung = Trim(dr("su_kormyung") & "")

            ' Format pads both counts to six digits, e.g. row 42 of 1500 shows as 000042 / 001500.
            lblInfo.Text = dispMessage & " 업데이트 :  " & Format(isCount, "000000") & " / " & Format(rowCount, "000000") & "  ===> " & "코드 : " & taR.Code & "(" & taR.korMyung & ")"

            Call updateSusulSuga(taR, taR.Code, IlI, IlII, JaboI, JaboII)

            ' Percent of rows done, e.g. 3 of 8 gives 37.5, which CLng rounds to the even value
            ' 38.
            Bar.Value = CLng((isCount / rowCount) * 100)
        Next

        dataRows.Dispose()
        dataRows = Nothing
    End Sub

    ''' <summary>
    ''' Copies, for every jk code whose jk_ycode equals yCode, that code's most recent jk row dated
    ''' strictly before suR.Ymd to a new row dated suR.Ymd. Example: a code with rows at 20230101
    ''' and 20240101 and suR.Ymd 20250101 gets its 20240101 row copied to 20250101; with suR.Ymd
    ''' 20240101 the 20230101 row is copied instead.
    ''' </summary>
    Private Sub updateSusulSuga(ByVal suR As sugaRecord, ByVal yCode As String, IlI As Single, IlII As Single, JaboI As Single, JaboII As Single)
        Dim jkDt As DataTable = Nothing
        Dim sqlstr As String = ""
        Dim bfCode As String = ""
        Dim iR As jkRecord = Nothing
        Dim Code As String = ""

        bfCode = ""
        ' ys_yakgu = '1' limits the copy to jk codes whose ys row carries that value, and the
        ' LEFT(jk_code, 5) test keeps ZZZ90-prefixed codes out of the copy.
        sqlstr = " SELECT * FROM ys y, jk j "
        sqlstr += " WHERE ys_code = jk_code "
        sqlstr += " AND ys_yakgu = '1' "
        ' Values are spliced into the SQL text after sqlText escaping; jk_ymd < is a string
        ' comparison, which is date order only for equal-length yyyymmdd values.
        sqlstr += " AND jk_ycode = '" & sqlText(yCode) & "' "
        sqlstr += " AND jk_ymd < '" & sqlText(suR.Ymd) & "' "
        sqlstr += " AND LEFT(jk_code, 5) <> 'ZZZ90' "
        ' Newest date first within each jk_code makes the first row seen per code its latest one
        ' before suR.Ymd; the loop below keeps only that row.
        sqlstr += " ORDER BY jk_code ASC, jk_ymd DESC "

        jkDt = My_SELECT(myCon, sqlstr, WSREC.DBDir)

        ' No earlier jk row for this yCode leaves jk unchanged.
        If jkDt.Rows.Count = 0 Then
            jkDt = Nothing
            Exit Sub
        End If

        For Each dr4 As DataRow In jkDt.Rows
            Code = Trim(dr4("jk_code") & "")
            ' The change test ignores letter case, so rows whose codes differ only in case count
            ' as one code and only the first is copied.
            If UCase(bfCode) <> UCase(Code) Then
                bfCode = Trim(Code)
                Call ysReadFromDr(dr4)
                iR = jkReadFromDr(dr4)

                ' Every row written here gets jk_etc4 = "1".
                iR.Etc4 = "1"

                ' REPLACE INTO is MySQL's delete-then-insert, so a written row that clashes with
                ' an existing row on a unique key replaces it instead of failing.
                sqlstr = " REPLACE INTO jk "
                sqlstr += " ( jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_engname, jk_tejang, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_gHcheck, "
                sqlstr += " jk_smcheck, jk_naicheck, jk_xraycheck, jk_macheck, jk_ycodecheck, jk_bodanga, jk_bokdanga, jk_bosdanga, jk_jbdanga, jk_jbkdanga, jk_jbsdanga, "
                sqlstr += " jk_ildanga, jk_noincheck, jk_extend, jk_daeche, jk_username, jk_addPct, jk_minusPct, jk_dur, jk_age, jk_agedanwi, jk_etc1, jk_etc2, jk_etc3, jk_multiple, jk_etc4 ) "

                sqlstr += " VALUES ( "

                ' The copy keeps the source row's code and fields but takes suR.Ymd as its date;
                ' the column list above and these values must stay in the same order.
                sqlstr += " '" & sqlText(iR.Code) & "', '" & sqlText(suR.Ymd) & "', '" & sqlText(iR.yCode) & "', '" & sqlText(iR.korMyung) & "', '" & sqlText(iR.engMyung) & "', '" & sqlText(iR.engName) & "', '" & iR.Tejang & "', '" & sqlText(iR.boGu) & "', '" & sqlText(iR.boGasan) & "', "
                sqlstr += " '" & sqlText(iR.jbGu) & "', '" & sqlText(iR.jbGasan) & "', '" & sqlText(iR.sjGu) & "', '" & sqlText(iR.sjGasan) & "', '" & sqlText(iR.GhCheck) & "', '" & sqlText(iR.SmCheck) & "', '" & sqlText(iR.NaiCheck) & "', "
                ' bokdanga, bosdanga, jbkdanga and jbsdanga are written as '0' rather than copied,
                ' while bodanga, jbdanga and ildanga keep the source values.
                sqlstr += " '" & sqlText(iR.XrayCheck) & "', '" & sqlText(iR.MaCheck) & "', '" & sqlText(iR.yCodeCheck) & "', '" & iR.BoDanga & "', '0', '0', '" & iR.jbDanga & "', '0', '0', '" & iR.IlDanga & "', "
                sqlstr += " '" & sqlText(iR.NoinCheck) & "', '" & sqlText(iR.Extend) & "', '" & sqlText(iR.Daeche) & "', '" & sqlText(iR.Username) & "', '" & iR.AddPct & "', '" & iR.MinusPct & "', '" & sqlText(iR.Dur) & "', "
                sqlstr += " '" & sqlText(iR.Age) & "', '" & sqlText(iR.ageDanwi) & "', '" & sqlText(iR.Etc1) & "', '" & sqlText(iR.Etc2) & "', '" & sqlText(iR.Etc3) & "', '" & sqlText(iR.Multiple) & "', '" & sqlText(iR.Etc4) & "' ) "

                Call My_EXECUTE(myCon, sqlstr, WSREC.DBDir)
            End If
        Next
        jkDt = Nothing

    End Sub

    ''' <summary>
    ''' Escapes a value for use inside a single-quoted MySQL literal; Nothing becomes an empty
    ''' string so the concatenation never meets a null.
    ''' </summary>
    Private Function sqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function

    ''' <summary>
    ''' Same flow as susulAdd, limited to suga rows with su_hcode '05' whose su_code has '8' as its
    ''' seventh character, and keyed on the first five characters of su_code.
    ''' </summary>
    Public Sub machiAdd(ByVal tbCon As Odbc.OdbcConnection, tblName As String, dispMessage As String, lblInfo As Object, Bar As Object)
        Dim dataRows As DataTable = Nothing
        Dim rowCount As Long = 0
        Dim isCount As Long = 0
        Dim taR As sugaRecord = Nothing
        Dim IlI As Single = Nothing
        Dim IlII As Single = Nothing
        Dim JaboI As Single = Nothing
        Dim JaboII As Single = Nothing

        Dim bfCode As String = ""

        lblInfo.Text = ""
        Bar.Value = 0

        If Not tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", vbInformation, "한 빛 시 스 템 (주)")
            Exit Sub
        End If

        '1. jabo I jico
        '2. jabo II jico
        baseAddGasanSeek(IlI, IlII, JaboI, JaboII)

        ' MID is 1-based here, so for a code such as ABCDEF8 the seventh character tested is the
        ' 8.
        dataRows = dataTableSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", " su_hcode = '05' AND MID(su_code, 7, 1) = '8' ", "")

        If dataRows.Rows.Count < 1 Then
            dataRows.Dispose()
            dataRows = Nothing
            Exit Sub
        End If

        rowCount = dataRows.Rows.Count
        For Each dr As DataRow In dataRows.Rows
            Application.DoEvents()
            isCount += 1
            taR.Initialize()

            ' Cutting to five characters folds all codes sharing a prefix into one yCode, which is
            ' what jk_ycode is then matched against.
            taR.Code = Left(Trim(dr("su_code") & ""), 5)
            taR.Ymd = Trim(dr("su_ymd") & "")
            taR.Bunryu = Trim(dr("su_bunryu") & "")
            taR.korMyung = Trim(dr("su_kormyung") & "")

            lblInfo.Text = dispMessage & " 업데이트 :  " & Format(isCount, "000000") & " / " & Format(rowCount, "000000") & "  ===> " & "코드 : " & taR.Code & "(" & taR.korMyung & ")"

            ' Sorting by full su_code keeps rows with the same five-character prefix adjacent, so
            ' only the first row of each prefix group triggers a copy, using that row's date; a
            ' prefix with rows dated 20230101 and 20240101 is carried forward to 20230101 only.
            If Not Trim(bfCode) = Trim(taR.Code) Then
                bfCode = Trim(taR.Code)
                Call updateSusulSuga(taR, taR.Code, IlI, IlII, JaboI, JaboII)
            End If

            Bar.Value = CLng((isCount / rowCount) * 100)
        Next

        dataRows.Dispose()
        dataRows = Nothing
    End Sub

    ''' <summary>
    ''' Reports whether any saup that has a doctor with kwamok '80' or above passes the setting-001
    ''' test below, returning the first character of that saup's setting 031 through hLocal.
    ''' </summary>
    Private Function hanbangHospitalCheck(Optional ByRef hLocal As String = "") As Boolean
        Dim DataRows As DataTable = Nothing
        Dim rtnVal As Boolean = False

        Dim sqlstr As String

        sqlstr = " SELECT DISTINCT doctor_saup FROM doctor "
        ' doctor_kwamok is compared as text, so anything that sorts at or above '80' passes.
        sqlstr += " WHERE doctor_kwamok >= '80' "
        sqlstr += " ORDER BY doctor_saup ASC "
        DataRows = My_SELECT(myCon, sqlstr, WSREC.DBDir)
        ' No qualifying doctor rows returns False and leaves hLocal as the caller passed it.
        If DataRows.Rows.Count < 1 Then
            DataRows = Nothing
            rtnVal = False
            Exit Function
        End If

        For Each dr As DataRow In DataRows.Rows
            Dim BongIn As String = Trim(dr("doctor_saup") & "")
            Dim tmp As String = ServerSetupRead(BongIn, "001")
            ' Comparisons bind tighter than Not, which binds tighter than And, so this reads
            ' (first four characters not '9999') and (third character '9'); the first match ends
            ' the loop.
            If Not Left(tmp, 4) = "9999" And Mid(tmp, 3, 1) = "9" Then
                rtnVal = True
                hLocal = Left(ServerSetupRead(BongIn, "031"), 1)

                Exit For
            End If
        Next
        DataRows = Nothing
        Return rtnVal
    End Function
    ''' <summary>
    ''' Writes unit-price rows dated Ymd for the ZZZ9 codes, then rate rows through baseJumsuAdd.
    ''' The Korean labels give the pairing: ZZZ90031 pharmacy with pJumdan, ZZZ91114 clinic with
    ''' lJumdan, ZZZ92114 and ZZZ93114 hospital with mJumdan, ZZZ9x251 public health institution
    ''' with bJumdan.
    ''' </summary>
    Public Sub pointPerPriceAdd(Ymd As String, pJumdan As Double, lJumdan As Double, mJumdan As Double, bJumdan As Double, hJumdan As Double, Optional ysJumdan As Double = 0R)
        Dim hanbangLocal As String = ""

        baseJkInsert("ZZZ90031", Ymd, "ZZZ90031", "약국 점수당단가", pJumdan, "", "", "", -1.0R, -1.0R, False)

        baseJkInsert("ZZZ91114", Ymd, "ZZZ91114", "의원 점수당단가", lJumdan, "", "", "", -1.0R, -1.0R, False)
        baseJkInsert("ZZZ92114", Ymd, "ZZZ92114", "병원 점수당단가", mJumdan, "", "", "", -1.0R, -1.0R, False)
        baseJkInsert("ZZZ93114", Ymd, "ZZZ93114", "병원 점수당단가", mJumdan, "", "", "", -1.0R, -1.0R, False)

        baseJkInsert("ZZZ91251", Ymd, "ZZZ91251", "보건기관 점수당단가", bJumdan, "", "", "", -1.0R, -1.0R, False)
        baseJkInsert("ZZZ92251", Ymd, "ZZZ92251", "보건기관 점수당단가", bJumdan, "", "", "", -1.0R, -1.0R, False)
        baseJkInsert("ZZZ93251", Ymd, "ZZZ93251", "보건기관 점수당단가", bJumdan, "", "", "", -1.0R, -1.0R, False)

        ' Ymd is compared as text, which is date order only for eight-digit yyyymmdd. Before
        ' 20250101 no ZZZ9x282 row is written, on exactly 20250101 it goes through baseInsert, and
        ' after that through baseJkInsert.
        If Trim(Ymd) >= "20250101" Then
            If Trim(Ymd) = "20250101" Then
                baseInsert("ZZZ92282", Ymd, "ZZZ92282", "요양,정신병원 점수당단가", ysJumdan, "", "", "")
                baseInsert("ZZZ93282", Ymd, "ZZZ93282", "요양,정신병원 점수당단가", ysJumdan, "", "", "")
            Else
                baseJkInsert("ZZZ92282", Ymd, "ZZZ92282", "요양,정신병원 점수당단가", ysJumdan, "", "", "", -1.0R, -1.0R, False)
                baseJkInsert("ZZZ93282", Ymd, "ZZZ93282", "요양,정신병원 점수당단가", ysJumdan, "", "", "", -1.0R, -1.0R, False)
            End If
        End If

        If WSREC.HanbangYn Then
            Dim isHanbang As Boolean = hanbangHospitalCheck(hanbangLocal)
            ' Third character of server setting 003 under key "00", compared with "Y" without
            ' regard to case below.
            Dim hLocal As String = Mid(ServerSetupRead("00", "003"), 3, 1)

            If isHanbang Then
                ' These run after the lJumdan and mJumdan calls above for the same codes and date,
                ' so the base set is written a second time with hJumdan; the hBase set below gets
                ' hJumdan whenever a qualifying hospital is found, whatever this test gives.
                If UCase(hLocal) = "Y" And UCase(hanbangLocal) = "M" Then
                    '지방에 한방 병원이 있을 경우에만
                    baseJkInsert("ZZZ91114", Ymd, "ZZZ91114", "의원 점수당단가", hJumdan, "", "", "", -1.0R, -1.0R, False)
                    baseJkInsert("ZZZ92114", Ymd, "ZZZ92114", "병원 점수당단가", hJumdan, "", "", "", -1.0R, -1.0R, False)
                    baseJkInsert("ZZZ93114", Ymd, "ZZZ93114", "병원 점수당단가", hJumdan, "", "", "", -1.0R, -1.0R, False)
                End If
                hBaseJkInsert("ZZZ91114", Ymd, "ZZZ91114", "의원 점수당단가", hJumdan, "", "", "", -1.0R, -1.0R, False)
                hBaseJkInsert("ZZZ92114", Ymd, "ZZZ92114", "병원 점수당단가", hJumdan, "", "", "", -1.0R, -1.0R, False)
                hBaseJkInsert("ZZZ93114", Ymd, "ZZZ93114", "병원 점수당단가", hJumdan, "", "", "", -1.0R, -1.0R, False)
            Else
                ' With no qualifying hospital the hBase set mirrors the base values: lJumdan for
                ' the clinic code and mJumdan for both hospital codes.
                hBaseJkInsert("ZZZ91114", Ymd, "ZZZ91114", "의원 점수당단가", lJumdan, "", "", "", -1.0R, -1.0R, False)
                hBaseJkInsert("ZZZ92114", Ymd, "ZZZ92114", "병원 점수당단가", mJumdan, "", "", "", -1.0R, -1.0R, False)
                hBaseJkInsert("ZZZ93114", Ymd, "ZZZ93114", "병원 점수당단가", mJumdan, "", "", "", -1.0R, -1.0R, False)
            End If

            If Trim(Ymd) >= "20250101" Then
                If Trim(Ymd) = "20250101" Then
                    hBaseInsert("ZZZ92282", Ymd, "ZZZ92282", "요양,정신병원 점수당단가", ysJumdan, "", "", "")
                    hBaseInsert("ZZZ93282", Ymd, "ZZZ93282", "요양,정신병원 점수당단가", ysJumdan, "", "", "")
                Else
                    hBaseJkInsert("ZZZ92282", Ymd, "ZZZ92282", "요양,정신병원 점수당단가", ysJumdan, "", "", "", -1.0R, -1.0R, False)
                    hBaseJkInsert("ZZZ93282", Ymd, "ZZZ93282", "요양,정신병원 점수당단가", ysJumdan, "", "", "", -1.0R, -1.0R, False)
                End If
            End If

        End If

        ' Fixed rows for 2015 to 2021 are written on every call. Within each year indexes 0 to 2
        ' share one Jumsu and index 3 has its own, and each index's five trailing values are the
        ' same every year and equal the pre-2024 values in bjRecordSetting.
        baseJumsuAdd("0", "20150101", 70, 30, 22, 30, 45, 45)
        baseJumsuAdd("1", "20150101", 70, 25, 18, 25, 37, 37)
        baseJumsuAdd("2", "20150101", 70, 20, 15, 20, 21, 21)
        baseJumsuAdd("3", "20150101", 74.4, 15, 11, 15, 15, 15)

        baseJumsuAdd("0", "20160101", 71, 30, 22, 30, 45, 45)
        baseJumsuAdd("1", "20160101", 71, 25, 18, 25, 37, 37)
        baseJumsuAdd("2", "20160101", 71, 20, 15, 20, 21, 21)
        baseJumsuAdd("3", "20160101", 76.6, 15, 11, 15, 15, 15)

        baseJumsuAdd("0", "20170101", 72.3, 30, 22, 30, 45, 45)
        baseJumsuAdd("1", "20170101", 72.3, 25, 18, 25, 37, 37)
        baseJumsuAdd("2", "20170101", 72.3, 20, 15, 20, 21, 21)
        baseJumsuAdd("3", "20170101", 79, 15, 11, 15, 15, 15)

        baseJumsuAdd("0", "20180101", 73.5, 30, 22, 30, 45, 45)
        baseJumsuAdd("1", "20180101", 73.5, 25, 18, 25, 37, 37)
        baseJumsuAdd("2", "20180101", 73.5, 20, 15, 20, 21, 21)
        baseJumsuAdd("3", "20180101", 81.4, 15, 11, 15, 15, 15)

        baseJumsuAdd("0", "20190101", 74.9, 30, 22, 30, 45, 45)
        baseJumsuAdd("1", "20190101", 74.9, 25, 18, 25, 37, 37)
        baseJumsuAdd("2", "20190101", 74.9, 20, 15, 20, 21, 21)
        baseJumsuAdd("3", "20190101", 83.4, 15, 11, 15, 15, 15)

        baseJumsuAdd("0", "20200101", 76.2, 30, 22, 30, 45, 45)
        baseJumsuAdd("1", "20200101", 76.2, 25, 18, 25, 37, 37)
        baseJumsuAdd("2", "20200101", 76.2, 20, 15, 20, 21, 21)
        baseJumsuAdd("3", "20200101", 85.8, 15, 11, 15, 15, 15)

        baseJumsuAdd("0", "20210101", 77.3, 30, 22, 30, 45, 45)
        baseJumsuAdd("1", "20210101", 77.3, 25, 18, 25, 37, 37)
        baseJumsuAdd("2", "20210101", 77.3, 20, 15, 20, 21, 21)
        baseJumsuAdd("3", "20210101", 87.6, 15, 11, 15, 15, 15)

        ' Rows for Ymd itself come from bjRecordSetting and go through the nine-argument
        ' baseJumsuAdd, which also carries subIndex.
        Dim bjRecord() As baseJumsuRecord = bjRecordSetting(Ymd, lJumdan, mJumdan, ysJumdan)


        For ii As Integer = 0 To UBound(bjRecord)
            With bjRecord(ii)
                ' Trimmed Index is compared as text; slots bjRecordSetting left unfilled keep what
                ' Initialize gave them and are written only if that Index sorts at or above "0".
                If Trim(.Index) >= "0" Then
                    baseJumsuAdd(.Index, .subIndex, .Ymd, .Jumsu, .Gasanyul4, .Gasanyul5, .Gasanyul6, .Gasanyul7, .Gasanyul8)
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Builds a five-slot array of rate records for Ymd, choosing one of three fixed rate tables by
    ''' date: from 20250101, from 20240101, or earlier. Jumsu comes from mJumdan for indexes 0 to 2,
    ''' lJumdan for index 3 and ysJumdan for the extra 2025 row.
    ''' </summary>
    Private Function bjRecordSetting(Ymd As String, lJumdan As Double, mJumdan As Double, Optional ysJumdan As Double = 0R) As baseJumsuRecord()
        Dim rtnVal() As baseJumsuRecord = Nothing

        ' ReDim Preserve on a Nothing array just allocates indexes 0 to 4, so UBound is 4 for
        ' every caller; each slot is then reset before any branch fills it.
        ReDim Preserve rtnVal(4)

        For ii As Integer = 0 To 4
            rtnVal(ii).Initialize()
        Next


        ' From 20250101 index 2 appears twice, subIndex 0 priced with mJumdan and subIndex 1 with
        ' ysJumdan, so all five slots are used; index 3 takes lJumdan with all rates zero.
        If Trim(Ymd) >= "20250101" Then
            With rtnVal(0)
                .Index = "0"
                .subIndex = "0"
                .Ymd = Ymd
                .Jumsu = mJumdan

                .Gasanyul4 = 15
                .Gasanyul5 = 8
                .Gasanyul6 = 15
                .Gasanyul7 = 30
                .Gasanyul8 = 30
            End With
            With rtnVal(1)
                .Index = "1"
                .subIndex = "0"
                .Ymd = Ymd
                .Jumsu = mJumdan

                .Gasanyul4 = 10
                .Gasanyul5 = 5
                .Gasanyul6 = 10
                .Gasanyul7 = 22
                .Gasanyul8 = 22
            End With
            With rtnVal(2)
                .Index = "2"
                .subIndex = "0"
                .Ymd = Ymd
                .Jumsu = mJumdan
                .Gasanyul4 = 5
                .Gasanyul5 = 2
                .Gasanyul6 = 5
                .Gasanyul7 = 6
                .Gasanyul8 = 6
            End With
            With rtnVal(3)
                .Index = "2"
                .subIndex = "1"
                .Ymd = Ymd
                .Jumsu = ysJumdan
                .Gasanyul4 = 5
                .Gasanyul5 = 2
                .Gasanyul6 = 5
                .Gasanyul7 = 6
                .Gasanyul8 = 6
            End With
            With rtnVal(4)
                .Index = "3"
                .subIndex = "0"
                .Ymd = Ymd
                .Jumsu = lJumdan
                .Gasanyul4 = 0
                .Gasanyul5 = 0
                .Gasanyul6 = 0
                .Gasanyul7 = 0
                .Gasanyul8 = 0
            End With
        ElseIf Trim(Ymd) >= "20240101" Then
            With rtnVal(0)
                .Index = "0"
                .Ymd = Ymd
                .Jumsu = mJumdan
                .Gasanyul4 = 15
                .Gasanyul5 = 8
                .Gasanyul6 = 15
                .Gasanyul7 = 30
                .Gasanyul8 = 30
            End With
            With rtnVal(1)
                .Index = "1"
                .Ymd = Ymd
                .Jumsu = mJumdan
                .Gasanyul4 = 10
                .Gasanyul5 = 5
                .Gasanyul6 = 10
                .Gasanyul7 = 22
                .Gasanyul8 = 22
            End With
            With rtnVal(2)
                .Index = "2"
                .Ymd = Ymd
                .Jumsu = mJumdan
                .Gasanyul4 = 5
                .Gasanyul5 = 2
                .Gasanyul6 = 5
                .Gasanyul7 = 6
                .Gasanyul8 = 6
            End With
            With rtnVal(3)
                .Index = "3"
                .Ymd = Ymd
                .Jumsu = lJumdan
                .Gasanyul4 = 0
                .Gasanyul5 = 0
                .Gasanyul6 = 0
                .Gasanyul7 = 0
                .Gasanyul8 = 0
            End With
        Else
            With rtnVal(0)
                .Index = "0"
                .Ymd = Ymd
                .Jumsu = mJumdan

                .Gasanyul4 = 30
                .Gasanyul5 = 22
                .Gasanyul6 = 30
                .Gasanyul7 = 45
                .Gasanyul8 = 45
            End With
            With rtnVal(1)
                .Index = "1"
                .Ymd = Ymd
                .Jumsu = mJumdan
                .Gasanyul4 = 25
                .Gasanyul5 = 18
                .Gasanyul6 = 25
                .Gasanyul7 = 37
                .Gasanyul8 = 37
            End With
            With rtnVal(2)
                .Index = "2"
                .Ymd = Ymd
                .Jumsu = mJumdan
                .Gasanyul4 = 20
                .Gasanyul5 = 15
                .Gasanyul6 = 20
                .Gasanyul7 = 21
                .Gasanyul8 = 21
            End With
            With rtnVal(3)
                .Index = "3"
                .Ymd = Ymd
                .Jumsu = lJumdan
                .Gasanyul4 = 15
                .Gasanyul5 = 11
                .Gasanyul6 = 15
                .Gasanyul7 = 15
                .Gasanyul8 = 15
            End With
        End If

        Return rtnVal
    End Function

End Module
