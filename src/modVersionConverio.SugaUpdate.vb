' Applies a list of fee records to the ys, jk and yj tables in MySQL, one record at a time,
' showing progress through the label and bar objects it is given. updateSugaBatch reads the four
' gasan factors once, then sends each record to updateSuga, updateDanga or updateSugaH. For
' eight-character B, C or D codes ending in "6", it first calls updateSuga or updateDanga on a
' derived code, with the x-ray flag set and a 10 percent add-on. updateSuga loads the newest older
' jk version of every code linked to the target code and patches ys flags. When checkingUpdate
' reports a change, it writes a new jk version dated with the record's Ymd and mirrors it into yj,
' passing every string through escSql.
Imports pelnodexModCommon
Imports MySql.Data.MySqlClient

Partial Module modVersionConverio

	''' <summary>
	''' The UI arguments are used late-bound. lblInfo needs Text, Bar needs Value and Text, and
	''' chkName and chkBigup need Checked, which updateSuga reads. onlyDangaChange routes records to
	''' updateDanga instead of updateSuga. tHanbang sends every record to updateSugaH and skips the
	''' derived-code pass.
	''' </summary>
	Private Sub updateSugaBatch(ByVal suRs As List(Of sugaRecord), ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object, ByVal chkName As Object, ByVal chkBigup As Object, Optional ByVal onlyDangaChange As Boolean = False, Optional ByVal tHanbang As Boolean = False)

		' With an empty list the loop never runs, so the percentage at the end never divides by a
		' zero nTotal.
		Dim nTotal As Integer = suRs.Count
		Dim nCur As Integer = 0

		Dim Suga As New sugaRecord

		Dim IlI As Single
		Dim IlII As Single
		Dim JaboI As Single
		Dim JaboII As Single

		' Called once before the loop; the four factors are then passed unchanged to every
		' per-record update.
		Call baseAddGasanSeek(IlI, IlII, JaboI, JaboII)

        Dim suCode As String
        Dim newCode As String
        Dim xrayCheck As String

        Dim nPer As Long

        For ix As Integer = 0 To nTotal - 1

            ' Lets the label and progress bar repaint during a long batch.
            Application.DoEvents()
            nCur += 1

            Suga = suRs.Item(ix)

            lblInfo.Text = dispMessage & " 업데이트 :  " _
                         & Format(nCur, "000000") & " / " & Format(nTotal, "000000") _
                         & "  ===> 코드 : " & Suga.Code & "(" & Suga.korMyung & ")"

            ' The derived-code pass runs before, and in addition to, the normal update of the
            ' record's own code below.
            If Not tHanbang Then

                nPer = 0

                suCode = Microsoft.VisualBasic.Left(Suga.Code, 1)
                xrayCheck = "N"

                ' Example: "B1234566" gives newCode "B1234560", while "B1230006" gives "B1230000",
                ' whose last three characters are "000", so it is cut to "B1230".
                If Len(Suga.Code) = 8 Then
                    Select Case UCase(suCode)
                        Case "B", "C", "D"
                            If Mid(Suga.Code, 8, 1) = "6" Then
                                xrayCheck = "Y"
                                newCode = Microsoft.VisualBasic.Left(Suga.Code, 7) & "0"
                                If Mid(newCode, 6, 3) = "000" Then newCode = Microsoft.VisualBasic.Left(newCode, 5)

                                ' Passed as pctPlus. In updateSuga, rows whose jk_code does not
                                ' end in "6" have this 10 percent removed from the price, so 11000
                                ' becomes 10000.
                                nPer = 10

                                If onlyDangaChange Then
                                    Call updateDanga(Suga, newCode, IlI, IlII, JaboI, JaboII, chkName, chkBigup, xrayCheck, nPer)
                                Else
                                    Call updateSuga(Suga, newCode, IlI, IlII, JaboI, JaboII, chkName, chkBigup, xrayCheck, nPer)
                                End If
                            End If
                        Case Else
                    End Select
                End If
            End If

            ' Every record is always applied under its own code here. The hanbang path gets no
            ' chkBigup, no x-ray flag and no percentage.
            If tHanbang Then
                Call updateSugaH(Suga, Suga.Code, IlI, IlII, JaboI, JaboII, chkName, "", 0)
            Else
                If onlyDangaChange Then
                    Call updateDanga(Suga, Suga.Code, IlI, IlII, JaboI, JaboII, chkName, chkBigup, "", 0)
                Else
                    Call updateSuga(Suga, Suga.Code, IlI, IlII, JaboI, JaboII, chkName, chkBigup)
                End If
            End If

            ' With 3 of 8 done, 37.5 is passed to CLng, which rounds half to even and gives 38;
            ' the last record gives 100.
            Bar.Value = CLng((nCur / nTotal) * 100)
            Bar.Text = Bar.Value & " %"

        Next ix

    End Sub
    ''' <summary>
    ''' Returns exactly nPos characters: characters past the end of ysEtc3 become "0", and longer
    ''' input is cut. For example, "AB" with nPos 4 gives "AB00", and nPos 0 gives "".
    ''' </summary>
    Private Function ysCheckSeek(ByVal ysEtc3 As String, ByVal nPos As Integer) As String

        ysCheckSeek = ""

        Dim nNum As String
        For ix = 1 To nPos
            nNum = IIf(Mid(ysEtc3, ix, 1) <> "", Mid(ysEtc3, ix, 1), "0")
            ysCheckSeek = ysCheckSeek & nNum
        Next ix

    End Function

    ''' <summary>
    ''' Reports whether a stored jk version must be rewritten. The checks run in order: price,
    ''' case-insensitive Gu, the Check and Change flags, the gasan rule, and finally the child flag.
    ''' The first one that hits returns True.
    ''' </summary>
    Public Function checkingUpdate(ByVal Danga As Double, ByVal oDanga As Double, _
                                   ByVal Gu As String, ByVal oGu As String, _
                                   ByVal suCheck As String, ByVal suChange As String, _
                                   Optional ByVal Ymd As String = "", _
                                   Optional ByVal Gasan As String = "", _
                                   Optional ByVal oGasan As String = "", _
                                   Optional ByVal hCode As String = "", _
                                   Optional ByVal mCode As String = "", _
                                   Optional ByVal sutakGu As String = "", _
                                   Optional ByVal childChanged As Boolean = False) As Boolean

        checkingUpdate = False

        ' An exact Double comparison; updateSuga rounds newDanga to two places before passing it.
        If Danga <> oDanga Then
            Return True
        End If

        If UCase(Gu) <> UCase(oGu) Then
            Return True
        End If

        If Trim(suCheck) = "1" Or Trim(suChange) = "1" Then
            Return True
        End If

        '구분 병과에 따른 적용.
        If Trim(Ymd) >= "20240101" Then
            ' Ymd is compared as a yyyymmdd string, so an empty Ymd skips this rule. A gasan
            ' difference counts only for hCode "10", "11" or "12", or for "09" when Val(sutakGu)
            ' is below 1, as with a blank or "0". Other hCodes ignore gasan changes.
            If Trim(Gasan) <> Trim(oGasan) Then
                Select Case Trim(hCode)
                    Case "09"
                        If Val(sutakGu) < 1 Then
                            checkingUpdate = True : Exit Function
                        End If
                    Case "10", "11", "12"
                        checkingUpdate = True : Exit Function
                End Select
            End If
        End If

        ' updateSuga passes True when the stored ageDanwi differs from the record's Child value.
        If childChanged Then Return True

        Return False

    End Function

    ''' <summary>
    ''' Nothing becomes "". Other values go through CStr and then MySqlHelper.EscapeString, which
    ''' escapes quotes and backslashes so the result can sit inside the single-quoted literals built
    ''' below.
    ''' </summary>
    Private Function escSql(ByVal value As Object) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(CStr(value))
    End Function

    ''' <summary>
    ''' yCode is the insurance code to match, either the record's own code or the derived x-ray
    ''' code. XrayCheck and pctPlus are set only by the derived-code pass in updateSugaBatch.
    ''' </summary>
    Private Sub updateSuga(ByVal suR As sugaRecord, ByVal yCode As String, _
                           ByVal IlI As Single, ByVal IlII As Single, _
                           ByVal JaboI As Single, ByVal JaboII As Single, _
                           ByVal chkName As Object, ByVal chkBigup As Object, _
                           Optional ByVal XrayCheck As String = "", _
                           Optional ByVal pctPlus As Long = 0)

        Dim vjRs As DataTable
        Dim strQuery As String
        Dim strUpdate As String

        Dim jkR As New jkRecord
        Dim YSR As New ysRecord

        Dim lastCode As String = ""
        Dim JKCODE As String

        Dim oDanga As Double
        Dim newDanga As Double

        '2022-11-10 요청.-------------------------------
        '최신년도 코드가 있을 경우에만 업데이트 수행.

        strQuery = " SELECT * FROM ys y, jk j "
        ' Joins each ys row to its jk versions. It keeps only yakgu '1' rows mapped to yCode, with
        ' versions older than the new date and without the ZZZ90 prefix. The sort puts each
        ' jk_code's newest version first.
        strQuery = strQuery & " WHERE ys_code = jk_code "
        strQuery = strQuery & " AND ys_yakgu = '1' "           '2021-10-12(수가마스터)
        strQuery = strQuery & " AND jk_ycode = '" & escSql(yCode) & "' "
        strQuery = strQuery & " AND jk_ymd < '" & escSql(suR.Ymd) & "' "
        strQuery = strQuery & " AND LEFT(jk_code, 5) <> 'ZZZ90' "      '2023-09-15 요청.
        strQuery = strQuery & " ORDER BY jk_code ASC, jk_ymd DESC "

        vjRs = My_SELECT(myCon, strQuery, WSREC.DBDir)

        ' When nothing matches, a new code is created through newSugaAdd, but only if Index is not
        ' "1" and hCode is not blank. Either way, the method stops here.
        If vjRs.Rows.Count = 0 Then
            If Trim(suR.Index) <> "1" And Trim(suR.hCode) <> "" Then
                Call newSugaAdd(suR, IlI, IlII, JaboI, JaboII)
            End If
            Return

        Else
            '-------------------------------------------------------
            For Each suRow As DataRow In vjRs.Rows

                ' Appending "" turns a DBNull code into an empty string before Trim.
                JKCODE = Trim(suRow("jk_code") & "")
                ' Only the first row of each code is handled, which the sort makes its newest
                ' version; the comparison ignores case.
                If UCase(lastCode) <> UCase(JKCODE) Then
                    lastCode = Trim(JKCODE)

                    YSR.Initialize()
                    jkR.Initialize()

                    YSR = ysReadFromDr(suRow)
                    jkR = jkReadFromDr(suRow)

                    '코드 의약구분에 따른 내용 적용.
                    If Mid(YSR.Etc3, 16, 1) <> "1" Then
                        ' This block runs only when character 16 of Etc3 is not "1". ys_jungji is
                        ' cleared only on the ys row whose code equals yCode itself, not on other
                        ' codes linked to it.
                        If Trim(YSR.Jungji) <> "" And UCase(yCode) = UCase(YSR.Code) Then
                            strUpdate = " UPDATE ys SET "
                            strUpdate = strUpdate & " ys_jungji = '' "
                            strUpdate = strUpdate & " WHERE ys_code = '" & escSql(YSR.Code) & "' "
                            Call My_EXECUTE(myCon, strUpdate, WSREC.DBDir)
                        End If

                        ' Etc3 is first padded or cut to 18 characters, so the Left and Mid calls
                        ' below always find their positions.
                        If Trim(suR.gIndex) = "1" Or Trim(suR.Np) = "1" Or Trim(suR.Hemo) = "1" Then
                            YSR.Etc3 = ysCheckSeek(YSR.Etc3, 18)
                            ' Positions 12 to 14 are overwritten with gIndex, Np and Hemo, while 1
                            ' to 11 and 15 to 18 are kept. For example, "ABCDEFGHIJK" with flags
                            ' 1, 0, 0 becomes "ABCDEFGHIJK1000000". Each flag is one character: a
                            ' blank gIndex is written as "0".
                            YSR.Etc3 = Microsoft.VisualBasic.Left(YSR.Etc3, 11) & ysCheckSeek(suR.gIndex, 1) & suR.Np & suR.Hemo & Mid(YSR.Etc3, 15, 4)
                            strUpdate = " UPDATE ys SET "
                            strUpdate = strUpdate & " ys_etc3 = '" & escSql(YSR.Etc3) & "' "
                            strUpdate = strUpdate & " WHERE ys_code = '" & escSql(YSR.Code) & "' "
                            Call My_EXECUTE(myCon, strUpdate, WSREC.DBDir)
                        End If

                        ' hmChange "1" stores hCode and mCode joined in ys and separately in yj,
                        ' and only when both are present. "2" stores the four class fields. Both
                        ' writes happen even if no price change follows.
                        Select Case Trim(suR.hmChange)
                            Case "1"
                                If Trim(suR.hCode) <> "" And Trim(suR.mCode) <> "" Then
                                    strUpdate = " UPDATE ys SET "
                                    strUpdate = strUpdate & " ys_hmcode = '" & escSql(suR.hCode & suR.mCode) & "' "
                                    strUpdate = strUpdate & " WHERE ys_code = '" & escSql(YSR.Code) & "' "
                                    Call My_EXECUTE(myCon, strUpdate, WSREC.DBDir)

                                    strUpdate = " UPDATE yj SET "
                                    strUpdate = strUpdate & " ys_hcode = '" & escSql(suR.hCode) & "', "
                                    strUpdate = strUpdate & " ys_mcode = '" & escSql(suR.mCode) & "' "
                                    strUpdate = strUpdate & " WHERE ys_code = '" & escSql(YSR.Code) & "' "
                                    Call My_EXECUTE(myCon, strUpdate, WSREC.DBDir)
                                End If
                            Case "2"
                                strUpdate = " UPDATE ys SET "
                                strUpdate = strUpdate & " ys_class = '" & escSql(suR.Bunryu) & "', "
                                strUpdate = strUpdate & " ys_lclass = '" & escSql(suR.Jang) & "', "
                                strUpdate = strUpdate & " ys_mclass = '" & escSql(suR.Subs) & "', "
                                strUpdate = strUpdate & " ys_sclass = '" & escSql(suR.sBunryu) & "' "
                                strUpdate = strUpdate & " WHERE ys_code = '" & escSql(YSR.Code) & "' "
                                Call My_EXECUTE(myCon, strUpdate, WSREC.DBDir)
                        End Select

                        ' A non-numeric stored price counts as 0, so any non-zero new price forces
                        ' an update.
                        oDanga = 0

                        If IsNumerics(jkR.BoDanga) Then oDanga = jkR.BoDanga

                        newDanga = getDanga(suR, YSR.Yakgu, YSR.Etc4)

                        ' Removes the add-on percentage and rounds to two places. Rows whose own
                        ' code ends in "6" keep the full price.
                        If pctPlus > 0 And Mid(JKCODE, 8, 1) <> "6" Then
                            newDanga = newDanga / (1 + (pctPlus / 100))
                            newDanga = RoundD(newDanga, 2, False, "")
                        End If
                        ' The row's own AddPct is removed after pctPlus, and both apply in turn.
                        ' For example, 12100 with 10 and 10 gives 11000, then 10000.
                        If Val(jkR.AddPct) > 0 Then
                            newDanga = newDanga / (1 + (jkR.AddPct / 100))
                            newDanga = RoundD(newDanga, 2, False, "")
                        End If

                        '요양가가 상이하거나, 구분 및 요양명 변경 체크 혹은 2022-12-19 실버폴더에서 업데이트 할 경우.
                        '어쩔 수 없이 변경이 없더라도 강제로 업데이트.
                        If Not checkingUpdate(newDanga, oDanga, suR.Gu, jkR.boGu, suR.Check, suR.Change, suR.Ymd, suR.Gasan, jkR.boGasan, Microsoft.VisualBasic.Left(YSR.hmCode, 2), Mid(YSR.hmCode, 3, 2), YSR.sutakGu, (Trim(jkR.ageDanwi) <> Trim(suR.Child))) Then
                        Else

                            ' This is reached only when checkingUpdate found a change. The hCode
                            ' and mCode it checked are the first two and next two characters of
                            ' the ys row's hmCode. For Gu "3", the prices are left as stored,
                            ' while the other fields are still rewritten.
                            If UCase(suR.Gu) <> "3" Then

                                jkR.BoDanga = newDanga

                                ' ZZZ codes copy the base price unchanged. Other codes scale it,
                                ' so a BoDanga of 1000 with JaboII 1.2 gives a jbDanga of 1200.
                                ' IlDanga changes only when chkBigup is checked or
                                ' bigupDangaChange is set.
                                If Microsoft.VisualBasic.Left(JKCODE, 3) = "ZZZ" Then
                                    jkR.jbDanga = jkR.BoDanga
                                    If chkBigup.Checked Or bigupDangaChange = True Then
                                        jkR.IlDanga = jkR.BoDanga
                                    End If

                                Else
                                    jkR.jbDanga = RoundD(jkR.BoDanga * JaboII, 2, False, "")
                                    If chkBigup.Checked Or bigupDangaChange = True Then
                                        jkR.IlDanga = RoundD(jkR.BoDanga * IlII, 2, False, "")
                                    End If
                                End If
                            End If

                            ' The Gu is written to all three columns together, keeping them equal.
                            If Trim(suR.Gu) <> Trim(jkR.boGu) Or Trim(suR.Change) = "1" Then
                                jkR.boGu = suR.Gu
                                jkR.jbGu = suR.Gu
                                jkR.sjGu = suR.Gu
                            End If

                            ' Names are replaced when chkName is checked, or when the record's
                            ' Check is "1" and notNameChange is off. A non-blank Sanmyung is
                            ' appended in parentheses.
                            If chkName.Checked Or (Trim(suR.Check) = "1" And notNameChange = False) Then
                                jkR.korMyung = suR.korMyung
                                If Trim(suR.Sanmyung) <> "" Then
                                    jkR.korMyung = suR.korMyung & "(" & suR.Sanmyung & ")"
                                End If
                                jkR.engMyung = suR.korMyung
                                jkR.engName = suR.engMyung
                            End If
                            jkR.Multiple = suR.Multiple

                            ' Etc5 is reset on every write and becomes "1" only for five-character
                            ' insurance codes whose Neuro is "1".
                            jkR.Etc5 = "0"
                            If Len(jkR.yCode) = 5 And Trim(suR.Neuro) = "1" Then jkR.Etc5 = "1"

                            ' The x-ray flag is set only on rows whose own code is not the "6"
                            ' variant; it is never cleared here.
                            If UCase(XrayCheck) = "Y" And Mid(JKCODE, 8, 1) <> "6" Then
                                jkR.XrayCheck = XrayCheck
                            End If

                            jkR.Code = UCase(jkR.Code)

                            '2023-12-20 요청.-----------------------------------------------
                            '과목구분 변경 시 2024-01-01일자로 변경.
                            '과목을 지속 관리. 구분 및 적용여부 체크.
                            If Trim(suR.Ymd) >= "20240101" Then
                                ' Gasan is copied under the same hCode and sutakGu rule that
                                ' checkingUpdate applies, so both agree on which changes count.
                                If Trim(jkR.boGasan) <> Trim(suR.Gasan) Then

                                    Select Case Microsoft.VisualBasic.Left(YSR.hmCode, 2)
                                        Case "09"
                                            If Val(YSR.sutakGu) < 1 Then
                                                jkR.boGasan = suR.Gasan
                                                jkR.jbGasan = suR.Gasan
                                                jkR.sjGasan = suR.Gasan
                                            End If

                                        Case "10", "11", "12"
                                            jkR.boGasan = suR.Gasan
                                            jkR.jbGasan = suR.Gasan
                                            jkR.sjGasan = suR.Gasan
                                    End Select
                                End If
                            End If

                            ' ageDanwi is set only to "1". A Child value that differs from a
                            ' stored "1" still triggers the write but leaves ageDanwi as it was.
                            If Trim(suR.Child) = "1" Then
                                '소아수가명칭은 임의 지정 하지 않음.
                                jkR.ageDanwi = suR.Child
                            End If

                            ' The row is written with suR.Ymd as its date instead of the date it
                            ' was read with. The k and s price columns are always written as 0,
                            ' and the numeric fields are joined into the SQL without escSql.
                            strUpdate = " REPLACE INTO jk "
                            strUpdate = strUpdate & " ( jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_engname, jk_tejang, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_gHcheck, "
                            strUpdate = strUpdate & " jk_smcheck, jk_naicheck, jk_xraycheck, jk_macheck, jk_ycodecheck, jk_bodanga, jk_bokdanga, jk_bosdanga, jk_jbdanga, jk_jbkdanga, jk_jbsdanga, "
                            strUpdate = strUpdate & " jk_ildanga, jk_noincheck, jk_extend, jk_daeche, jk_username, jk_addPct, jk_minusPct, jk_dur, jk_age, jk_agedanwi, jk_etc1, jk_etc2, jk_etc3, jk_multiple, jk_etc4 ) "
                            strUpdate = strUpdate & " VALUES ( "
                            strUpdate = strUpdate & " '" & escSql(jkR.Code) & "', '" & escSql(suR.Ymd) & "', '" & escSql(jkR.yCode) & "', '" & escSql(jkR.korMyung) & "', '" & escSql(jkR.engMyung) & "', '" & escSql(jkR.engName) & "', '" & jkR.Tejang & "', '" & escSql(jkR.boGu) & "', '" & escSql(jkR.boGasan) & "', "
                            strUpdate = strUpdate & " '" & escSql(jkR.jbGu) & "', '" & escSql(jkR.jbGasan) & "', '" & escSql(jkR.sjGu) & "', '" & escSql(jkR.sjGasan) & "', '" & escSql(jkR.GhCheck) & "', '" & escSql(jkR.SmCheck) & "', '" & escSql(jkR.NaiCheck) & "', "
                            strUpdate = strUpdate & " '" & escSql(jkR.XrayCheck) & "', '" & escSql(jkR.MaCheck) & "', '" & escSql(jkR.yCodeCheck) & "', '" & jkR.BoDanga & "', '0', '0', '" & jkR.jbDanga & "', '0', '0', '" & jkR.IlDanga & "', "
                            strUpdate = strUpdate & " '" & escSql(jkR.NoinCheck) & "', '" & escSql(jkR.Extend) & "', '" & escSql(jkR.Daeche) & "', '" & escSql(jkR.Username) & "', '" & jkR.AddPct & "', '" & jkR.MinusPct & "', '" & escSql(jkR.Dur) & "', "
                            strUpdate = strUpdate & " '" & escSql(jkR.Age) & "', '" & escSql(jkR.ageDanwi) & "', '" & escSql(jkR.Etc1) & "', '" & escSql(jkR.Etc2) & "', '" & escSql(jkR.Etc3) & "', '" & escSql(jkR.Multiple) & "', '" & escSql(jkR.Etc4) & "' ) "
                            Call My_EXECUTE(myCon, strUpdate, WSREC.DBDir)

                            ' The yj row for this jk code is brought in line with the new names,
                            ' price, gasan, insurance code and date.
                            strUpdate = " UPDATE yj SET "
                            strUpdate = strUpdate & " jk_engname = '" & escSql(jkR.engName) & "', "
                            strUpdate = strUpdate & " jk_kormyung = '" & escSql(jkR.korMyung) & "', "
                            strUpdate = strUpdate & " jk_bodanga = '" & jkR.BoDanga & "', "
                            strUpdate = strUpdate & " jk_bogasan = '" & escSql(jkR.boGasan) & "', "
                            strUpdate = strUpdate & " jk_ycode = '" & escSql(jkR.yCode) & "', "
                            strUpdate = strUpdate & " jk_ymd = '" & escSql(suR.Ymd) & "' "
                            strUpdate = strUpdate & " WHERE ys_code = '" & escSql(JKCODE) & "' "
                            Call My_EXECUTE(myCon, strUpdate, WSREC.DBDir)

                        End If
                    End If
                End If
            Next
        End If

        ' Drops the reference to the result table once every row has been handled.
        vjRs = Nothing

    End Sub

End Module
