' Copies the fee code pair su_hcode and su_mcode from fee records in an ODBC source table into the
' suga table on myCon. It then writes the joined pair onto each drug linked to those fee records
' through jk. Both public routines first confirm the source table exists and read all rows into a
' list of sugaRecord, normalising flag fields as they go. They close the reader before writing
' anything. hmUpdate matches fee codes exactly and runs each statement separately. sugaHMAdd keeps
' one record per five-character code prefix and passes it to hmCodeBatchUpdate, which widens every
' match to that prefix and runs its statements as one batch inside Transaction.
Option Strict Off
Option Explicit On

Imports MySql.Data.MySqlClient
Imports pelnodexModCommon.modCommon
Imports pelnodexVarSetup.varSetup

Partial Module modVersionConverio

    ''' <summary>
    ''' Rows are processed in su_code then su_ymd order, and each update matches su_code alone. When
    ''' a code has several dated rows, each row overwrites the one before, so the row with the
    ''' latest su_ymd decides the final su_hcode and su_mcode. lblInfo and Bar are late bound and
    ''' must expose Text and Value.
    ''' </summary>
    Public Sub hmUpdate(ByVal tbCon As Odbc.OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object)

        Dim upSql As String = ""

        Dim suRec As New sugaRecord

        Dim arrSuga As New List(Of sugaRecord)
        Dim listJeyoung As New List(Of String)

        lblInfo.Text = ""
        Bar.Value = 0

        If Not modVersionStructure.tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "가 온 시 스 템 (주)")
            Exit Sub
        End If

        ' If the table has no rows, the reader is released and the method returns silently, unlike
        ' the missing-table case, which shows a message.
        Dim adoReader As Odbc.OdbcDataReader = modVersionStructure.dataReaderSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", "", "")
        If adoReader.HasRows = False Then adoReader.Close() : adoReader.Dispose() : Exit Sub

        Do While adoReader.Read()
            suRec.Initialize()
            suRec = modVersionStructure.sugaReadFromRd(adoReader)

            suRec.hCode = Trim(adoReader("su_hcode") & "")
            suRec.mCode = Trim(adoReader("su_mcode") & "")
            suRec.Gu = Trim(adoReader("su_gu") & "")
            suRec.Multiple = Trim(adoReader("su_multiple") & "")

            suRec.Index = Trim(adoReader("su_index") & "")
            suRec.gIndex = Trim(adoReader("su_gindex") & "")

            suRec.Gonghyu = Trim(adoReader("su_gonghyu") & "")
            suRec.Simya = Trim(adoReader("su_simya") & "")
            suRec.Ilban = Trim(adoReader("su_ilban") & "")
            suRec.Nai = Trim(adoReader("su_nai") & "")
            suRec.Noin = Trim(adoReader("su_noin") & "")
            suRec.Hyungbu = Trim(adoReader("su_hyungbu") & "")
            suRec.Sunghyung = Trim(adoReader("su_sunghyung") & "")
            ' This is a plain string comparison, so it is only correct because versions are
            ' fixed-width and zero-padded. For example, "v00010500" becomes "V00010500", which
            ' sorts after "V00010405", so su_neuro is read.
            If UCase(modVersionStructure.Version) >= "V00010405" Then
                suRec.Neuro = Trim(adoReader("su_neuro") & "")
            End If

            suRec.Check = Trim(adoReader("su_check") & "")

            suRec.lDrg = Trim(adoReader("su_ldrg") & "")
            ' The one-character flags are forced to "1" or "0": any other value, such as "Y" or an
            ' empty field, becomes "0".
            If Trim(suRec.lDrg) <> "1" Then suRec.lDrg = "0"

            suRec.wDrg = Trim(adoReader("su_wdrg") & "")
            If Trim(suRec.wDrg) <> "1" Then suRec.wDrg = "0"

            suRec.Change = Trim(adoReader("su_change") & "")

            suRec.ER = Trim(adoReader("su_er") & "")
            If Trim(suRec.ER) <> "1" Then suRec.ER = "0"

            suRec.Drg = Trim(adoReader("su_drg") & "")
            ' Drg keeps any nonzero numeric text, such as "3", while empty or non-numeric text
            ' becomes "0".
            If Val(suRec.Drg) = 0 Then suRec.Drg = "0"

            suRec.jaboNot = Trim(adoReader("su_notjabo") & "")
            If Trim(suRec.jaboNot) <> "1" Then suRec.jaboNot = "0"

            suRec.Quality = Trim(adoReader("su_quality") & "")
            If Trim(suRec.Quality) <> "1" Then suRec.Quality = "0"

            suRec.hmChange = Trim(adoReader("su_hmchange") & "")
            ' Only the values 1 and 2 survive; for example "3" or an empty field becomes "0".
            If Val(suRec.hmChange) < 1 Or Val(suRec.hmChange) > 2 Then suRec.hmChange = "0"

            suRec.Xray = Trim(adoReader("su_xray") & "")

            suRec.spCode = Trim(adoReader("su_spcode") & "")


            arrSuga.Add(suRec)
        Loop

        ' All rows are buffered first and the reader is closed here, so every write below runs
        ' after reading has finished.
        adoReader.Close() : adoReader.Dispose()

        Dim jj As Long = 0
        Dim I As Long = 0

        Dim tcnt As Long = arrSuga.Count

        Dim listYak As Data.DataTable
        ' Drugs whose ys_hmcode this run has already kept in ys_etc15.
        Dim keptHmcode As New HashSet(Of String)

        For jj = 0 To tcnt - 1

            ' This lets the form repaint the label and bar during a long loop.
            System.Windows.Forms.Application.DoEvents()

            I = I + 1

            suRec = arrSuga.Item(jj)

            upSql = " UPDATE suga SET "
            upSql = upSql & " su_hcode = '" & MySqlHelper.EscapeString(suRec.hCode) & "', "
            upSql = upSql & " su_mcode = '" & MySqlHelper.EscapeString(suRec.mCode) & "' "
            upSql = upSql & " WHERE su_code = '" & MySqlHelper.EscapeString(suRec.Code) & "' "

            ' The write goes to myCon, not the source connection tbCon, and it changes every dated
            ' row of this code at once.
            Call My_EXECUTE(myCon, upSql, WSREC.DBDir)

            lblInfo.Text = dispMessage & " 업데이트 :  " & Format(I, "000000") & " / " & Format(tcnt, "000000") & "  ===> 코드 : " & suRec.Code & "(" & suRec.korMyung & ")"

            ' 분류번호를 사용하는 약재는 변경한다..
            Dim sSQL As String
            ' This selects drugs with ys_yakgu '1' that are linked in jk to this fee code on or
            ' before the record's date, skipping jk codes that begin with ZZZ90. GROUP BY gives
            ' one row per drug even when it has several jk links.
            sSQL = " SELECT ys_code, ys_hmcode FROM ys y, jk j "
            sSQL += " WHERE ys_code = jk_code "
            sSQL += " AND ys_yakgu = '1' "
            sSQL += " AND jk_ycode = '" & MySqlHelper.EscapeString(suRec.Code) & "' "
            sSQL += " AND jk_ymd <= '" & MySqlHelper.EscapeString(suRec.Ymd) & "' "
            sSQL += " AND LEFT(jk_code, 5) <> 'ZZZ90' "
            sSQL += " GROUP BY ys_code "
            listYak = My_SELECT(myCon, sSQL, WSREC.DBDir)

            ' 약제 수가를 변경한다.  .. 
            If (listYak.Rows.Count > 0) Then
                For Each row As Data.DataRow In listYak.Rows
                    Dim sPcode As String = Trim(row("ys_code") & "")
                    Dim sPHmcode As String = Trim(row("ys_hmcode") & "")

                    upSql = " UPDATE ys SET "
                    ' The current ys_hmcode is kept in ys_etc15 before being overwritten with
                    ' hCode and mCode joined. If a drug matches several fee records, only the first
                    ' keeps it, so ys_etc15 holds the drug's code from before the run.
                    If keptHmcode.Add(sPcode) Then upSql = upSql & " ys_etc15 = '" & MySqlHelper.EscapeString(sPHmcode) & "', "
                    upSql = upSql & " ys_hmcode = '" & MySqlHelper.EscapeString(suRec.hCode & suRec.mCode) & "' "
                    upSql = upSql & " WHERE ys_code = '" & MySqlHelper.EscapeString(sPcode) & "' "
                    Call My_EXECUTE(myCon, upSql, WSREC.DBDir)

                    ' yj receives the same pair as two separate columns, keyed by the same drug
                    ' code.
                    upSql = " UPDATE yj SET "
                    upSql = upSql & " ys_hcode = '" & MySqlHelper.EscapeString(suRec.hCode) & "', "
                    upSql = upSql & " ys_mcode = '" & MySqlHelper.EscapeString(suRec.mCode) & "' "
                    upSql = upSql & " WHERE ys_code = '" & MySqlHelper.EscapeString(sPcode) & "' "
                    Call My_EXECUTE(myCon, upSql, WSREC.DBDir)
                Next
            End If

            listYak = Nothing

            ' Progress is rounded to a whole percent: with 3 records, the bar shows 33, then 67,
            ' then 100.
            Bar.Value = CLng(I / tcnt * 100)
            Bar.Text = Bar.Value & " %"

        Next jj

    End Sub

    ''' <summary>
    ''' This reads the same fields as hmUpdate, plus su_child when that column exists. It keeps only
    ''' the first record for each five-character code prefix. Each kept record then updates every
    ''' fee code and drug sharing that prefix, in a separate Transaction call.
    ''' </summary>
    Public Sub sugaHMAdd(ByVal tbCon As Odbc.OdbcConnection, ByVal tblName As String, ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object)
        Dim arrSuga As New List(Of sugaRecord)


        Dim suRec As New sugaRecord

        Dim sDupCode As String = ""


        lblInfo.Text = ""
        Bar.Value = 0

        If Not modVersionStructure.tableCheck(tbCon, "suga", tblName) Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "가 온 시 스 템 (주)")
            Exit Sub
        End If

        Dim adoReader As Odbc.OdbcDataReader = modVersionStructure.dataReaderSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", "", " LEFT(su_code, 5), su_ymd ")
        If adoReader.HasRows = False Then
            adoReader.Close()
            adoReader.Dispose()
            Exit Sub
        End If

        ' The column check runs once, before the loop, so tables without su_child are still read
        ' and Child is left unset.
        Dim bHasChildField As Boolean = modVersionModule.fieldExistFromReader(adoReader, "su_child")

        Do While adoReader.Read()
            suRec.Initialize()
            suRec = modVersionStructure.sugaReadFromRd(adoReader)

            suRec.hCode = Trim(adoReader("su_hcode") & "")
            suRec.mCode = Trim(adoReader("su_mcode") & "")
            suRec.Gu = Trim(adoReader("su_gu") & "")
            suRec.Multiple = Trim(adoReader("su_multiple") & "")

            suRec.Index = Trim(adoReader("su_index") & "")
            suRec.gIndex = Trim(adoReader("su_gindex") & "")

            suRec.Gonghyu = Trim(adoReader("su_gonghyu") & "")
            suRec.Simya = Trim(adoReader("su_simya") & "")
            suRec.Ilban = Trim(adoReader("su_ilban") & "")
            suRec.Nai = Trim(adoReader("su_nai") & "")
            suRec.Noin = Trim(adoReader("su_noin") & "")
            suRec.Hyungbu = Trim(adoReader("su_hyungbu") & "")
            suRec.Sunghyung = Trim(adoReader("su_sunghyung") & "")
            If UCase(modVersionStructure.Version) >= "V00010405" Then
                suRec.Neuro = Trim(adoReader("su_neuro") & "")
            End If

            suRec.Check = Trim(adoReader("su_check") & "")

            suRec.lDrg = Trim(adoReader("su_ldrg") & "")
            If Trim(suRec.lDrg) <> "1" Then suRec.lDrg = "0"

            suRec.wDrg = Trim(adoReader("su_wdrg") & "")
            If Trim(suRec.wDrg) <> "1" Then suRec.wDrg = "0"

            suRec.Change = Trim(adoReader("su_change") & "")

            suRec.ER = Trim(adoReader("su_er") & "")
            If Trim(suRec.ER) <> "1" Then suRec.ER = "0"

            suRec.Drg = Trim(adoReader("su_drg") & "")
            If Val(suRec.Drg) = 0 Then suRec.Drg = "0"

            suRec.jaboNot = Trim(adoReader("su_notjabo") & "")
            If Trim(suRec.jaboNot) <> "1" Then suRec.jaboNot = "0"

            suRec.Quality = Trim(adoReader("su_quality") & "")
            If Trim(suRec.Quality) <> "1" Then suRec.Quality = "0"

            suRec.hmChange = Trim(adoReader("su_hmchange") & "")
            If Val(suRec.hmChange) < 1 Or Val(suRec.hmChange) > 2 Then suRec.hmChange = "0"

            suRec.Xray = Trim(adoReader("su_xray") & "")

            suRec.spCode = Trim(adoReader("su_spcode") & "")
            If bHasChildField = True Then
                suRec.Child = Trim(adoReader("su_child") & "")
            End If


            ' Sorted by su_code, codes that share a prefix arrive one after another, so comparing
            ' with the previous prefix is enough. For example, AB12301 and AB12302 both give
            ' AB123, so only AB12301 is kept.
            If Trim(sDupCode) <> Left(suRec.Code, 5) Then
                sDupCode = Left(suRec.Code, 5)
                arrSuga.Add(suRec)
            End If
        Loop

        adoReader.Close() : adoReader.Dispose()

        Dim tcnt As Integer = arrSuga.Count, I As Integer = 0

        For Each suRec In arrSuga

            System.Windows.Forms.Application.DoEvents()

            I = I + 1

            lblInfo.Text = dispMessage & " 업데이트 :  " & Format(I, "000000") & " / " & Format(tcnt, "000000") & "  ===> 코드 : " & suRec.Code & "(" & suRec.korMyung & ")"

            ' The statements for one prefix are handed to Transaction on myCon as a single unit,
            ' and the label is updated before the call.
            Transaction(myCon, Sub() hmCodeBatchUpdate(suRec, dispMessage, lblInfo, Bar))

            Bar.Value = CLng(I / tcnt * 100)
            Bar.Text = Bar.Value & " %"
        Next suRec

    End Sub

    ''' <summary>
    ''' This queues the suga update and the ys and yj updates for one prefix into a list, then runs
    ''' them all in one command.
    ''' </summary>
    Private Sub hmCodeBatchUpdate(suR As sugaRecord, dispMessage As String, lblInfo As Object, Bar As Object)
        Dim sSQL As String
        Dim listYak As Data.DataTable
        Dim sPcode As String = ""
        Dim sPHmcode As String = ""
        Dim arrQuery As New List(Of String)

        sSQL = " UPDATE suga SET "
        sSQL = sSQL & vbLf & " su_hcode = '" & MySqlHelper.EscapeString(suR.hCode) & "', "
        sSQL = sSQL & vbLf & " su_mcode = '" & MySqlHelper.EscapeString(suR.mCode) & "' "
        ' LIKE with the prefix followed by % updates every code that starts with the same five
        ' characters, not just suR.Code.
        sSQL = sSQL & vbLf & " WHERE su_code LIKE '" & MySqlHelper.EscapeString(Left(suR.Code, 5)) & "%' "

        arrQuery.Add(sSQL)

        sSQL = " SELECT ys_code, ys_hmcode FROM ys y, jk j "
        sSQL = sSQL & " WHERE ys_code = jk_code "
        sSQL = sSQL & " AND ys_yakgu = '1' "
        sSQL = sSQL & " AND jk_ycode LIKE '" & MySqlHelper.EscapeString(Left(suR.Code, 5)) & "%' "
        sSQL = sSQL & " AND jk_ymd <= '" & MySqlHelper.EscapeString(suR.Ymd) & "' "
        sSQL = sSQL & " AND LEFT(jk_code, 5) <> 'ZZZ90' "
        sSQL = sSQL & " GROUP BY ys_code "
        ' This SELECT runs immediately, before any queued statement, so the ys_hmcode it returns
        ' is the value from before this batch.
        listYak = My_SELECT(myCon, sSQL, WSREC.DBDir)

        If (listYak.Rows.Count > 0) Then
            For Each row As Data.DataRow In listYak.Rows
                sPcode = Trim(row("ys_code") & "")
                sPHmcode = Trim(row("ys_hmcode") & "")

                sSQL = " UPDATE ys SET "
                ' This batch always writes ys_etc15 and has no first-time check like hmUpdate's,
                ' so a drug matched again in a later call gets whatever ys_hmcode holds at that
                ' moment.
                sSQL = sSQL & vbLf & " ys_etc15 = '" & MySqlHelper.EscapeString(sPHmcode) & "', "
                sSQL = sSQL & vbLf & " ys_hmcode = '" & MySqlHelper.EscapeString(suR.hCode & suR.mCode) & "' "
                sSQL = sSQL & vbLf & " WHERE ys_code = '" & MySqlHelper.EscapeString(sPcode) & "' "
                arrQuery.Add(sSQL)

                sSQL = " UPDATE yj SET "
                sSQL = sSQL & vbLf & " ys_hcode = '" & MySqlHelper.EscapeString(suR.hCode) & "', "
                sSQL = sSQL & vbLf & " ys_mcode = '" & MySqlHelper.EscapeString(suR.mCode) & "' "
                sSQL = sSQL & vbLf & " WHERE ys_code = '" & MySqlHelper.EscapeString(sPcode) & "' "
                arrQuery.Add(sSQL)
            Next
        End If

        listYak.Dispose()
        listYak = Nothing

        ' The queued statements are joined with semicolons and sent in one My_EXECUTE call,
        ' passing an empty third argument where the other calls pass WSREC.DBDir.
        sSQL = Join(arrQuery.ToArray, ";")

        My_EXECUTE(myCon, sSQL, "")

    End Sub

End Module
