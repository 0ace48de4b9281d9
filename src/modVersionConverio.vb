' Copies fee data and version records between MySQL databases, over either an ODBC or a MySQL
' client connection. mySqlConnection opens a connection without a database name, and mySqlSelect
' and mySqlExecute switch to the target database before each statement. updateVersionSave records
' a version on a central server and marks it in the local version list. The schema helpers put a
' table's columns and indexes into one DataTable, and the row helpers turn a DataRow into SQL
' column and value lists. sugaNAdd reads fee rows from a source table, normalises their flags and
' builds insert statements, then deletes and re-inserts those rows inside one transaction.
Imports pelnodexModCommon

Partial Module modVersionConverio
    ''' <summary>
    ''' tCon is ByRef and is replaced by a new connection, so the caller gets whatever object is
    ''' created here. It returns True only when Open succeeds. On any exception it shows the error
    ''' text and returns False, and tCon may then hold a connection that was created but never
    ''' opened.
    ''' </summary>
    Public Function mySqlConnection(ByRef tCon As Object,
                                    ByVal Server As String,
                                    ByVal Port As String,
                                    ByVal UID As String,
                                    ByVal PWD As String,
                                    Optional ByVal dbEtc As String = "4") As Boolean
        Dim conStr As String
        Try
            ' The flag is trimmed, so " 3" also selects ODBC, while any other value, blank
            ' included, selects the MySQL client.
            Select Case Trim(dbEtc)
                Case "3"
                    tCon = New Odbc.OdbcConnection
                    conStr = "DRIVER={MySQL ODBC 3.51 Driver};"
                    conStr += "SERVER=" & Server & ";"
                    conStr += "PORT=" & Port & ";"
                    conStr += "UID=" & UID & ";"
                    conStr += "PWD=" & PWD & ";"
                    conStr += "OPTION=16427"
                    tCon.ConnectionString = conStr
                    tCon.Open()
                Case Else
                    tCon = New MySql.Data.MySqlClient.MySqlConnection
                    conStr = "SERVER=" & Server & ";"
                    conStr += "PORT=" & Port & ";"
                    conStr += "UID=" & UID & ";"
                    conStr += "PWD=" & PWD & ";"
                    ' With this option, statements can use @ user variables without the MySQL
                    ' client reading them as parameters.
                    conStr += "ALLOW USER VARIABLES=TRUE;"
                    tCon.ConnectionString = conStr
                    tCon.Open()
            End Select

            ' Neither connection string names a database, so callers choose one per statement.
            Return True
        Catch exp As Exception
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A blank DBNm falls back to WSREC.DBDir. USE is sent only when the current database differs
    ''' by name, ignoring case, and Fill then loads the whole result into a new table.
    ''' </summary>
    Public Function mySqlSelect(ByVal tCon As Odbc.OdbcConnection, ByVal SQuery As String, Optional ByVal DBNm As String = "") As DataTable
        Dim rTable As New DataTable
        Dim reAdapt As New Odbc.OdbcDataAdapter
        Dim reCmd As New Odbc.OdbcCommand

        If Trim(DBNm) = "" Then DBNm = pelnodexModCommon.WSREC.DBDir

        reCmd.Connection = tCon
        If UCase(tCon.Database) <> UCase(DBNm) Then
            ' USE rather than tCon.ChangeDatabase, as in Odbc_Reader: under Mono with the MariaDB
            ' ODBC driver, ChangeDatabase fails now and then with HY001.
            reCmd.CommandText = "USE `" & Replace(DBNm, "`", "``") & "`"
            reCmd.ExecuteNonQuery()
        End If
        reCmd.CommandText = SQuery
        reAdapt.SelectCommand = reCmd
        reAdapt.Fill(rTable)

        Return rTable
    End Function

    ''' <summary>
    ''' tCon is late bound and is assigned to an OdbcCommand, so at run time it must be an
    ''' OdbcConnection.
    ''' </summary>
    Public Sub mySqlExecute(ByVal tCon As Object, ByVal SQuery As String, Optional ByVal DBNm As String = "")
        Dim reCmd As New Odbc.OdbcCommand

        If Trim(DBNm) = "" Then DBNm = pelnodexModCommon.WSREC.DBDir

        reCmd.Connection = tCon

        If UCase(tCon.Database) <> UCase(DBNm) Then
            tCon.ChangeDatabase(DBNm)
        End If

        reCmd.CommandText = SQuery
        reCmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Works only when the central connection opens, and does nothing otherwise, since
    ''' mySqlConnection has already shown the error. The first statement goes to the "cpm" database
    ''' on the central server, and the second goes through modCommon.myCon.
    ''' </summary>
    Public Sub updateVersionSave(ByVal Version As String)
        Dim myCon As New MySql.Data.MySqlClient.MySqlConnection
        If mySqlConnection(myCon, My.Settings.CentralServer, "3108", "root", My.Settings.CentralRootPassword, "4") Then
            Dim svrCode As String = modCommon.ServerSetupRead("01", "001")
            Dim svrJumin As String = modCommon.ServerSetupRead("01", "005")

            ' REPLACE INTO removes any row with the same key before inserting, so a repeat save
            ' for the same key overwrites the row. Nine values are given by position: both setup
            ' values, a 14-digit timestamp, the version twice and four single spaces.
            Dim reStr As String = " REPLACE INTO proupdate VALUES ( "
            ' Appending "" turns Nothing into an empty string before EscapeString is called.
            reStr += " '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(svrCode & "") & "' , '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(svrJumin & "") & "', "
            reStr += " DATE_FORMAT(now(),'%Y%m%d%H%i%s'), '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(Version & "") & "', '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(Version & "") & "', ' ', ' ', ' ', ' ') "
            modCommon.My_EXECUTE(myCon, reStr, "cpm")

            reStr = " UPDATE versionlist SET vl_etc1 = '1' WHERE vl_version = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(Version & "") & "' "
            modCommon.My_EXECUTE(modCommon.myCon, reStr, modCommon.WSREC.DBDir)

            myCon.Close()
            myCon = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The UNION makes one table: column rows carry a name and type with an empty index name, and
    ''' index rows carry only an index name. STATISTICS gives one row per indexed column, so a
    ''' multi-column index appears more than once.
    ''' </summary>
    Private Function TableSchema_SetDataTable(ByVal myCon As MySql.Data.MySqlClient.MySqlConnection, ByVal DbName As String, ByVal tbName As String) As DataTable
        Dim reStr As String
        reStr = " SELECT * FROM ( "
        reStr += " SELECT COLUMN_NAME 필드명, COLUMN_TYPE 타입, '' AS 인덱스명 "
        reStr += " FROM INFORMATION_SCHEMA.COLUMNS "
        reStr += " WHERE TABLE_SCHEMA = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(DbName & "") & "' AND TABLE_NAME = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(tbName & "") & "' "
        reStr += " UNION ALL "
        reStr += " SELECT '', '', IFNULL(INDEX_NAME, '') "
        reStr += " FROM INFORMATION_SCHEMA.STATISTICS "
        reStr += " WHERE TABLE_SCHEMA = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(DbName & "") & "' AND TABLE_NAME = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(tbName & "") & "') SchemaInfo "

        Return modCommon.My_SELECT(myCon, reStr, DbName)
    End Function

    ''' <summary>
    ''' Checks the DataTable's own column names, ignoring case, whereas FieldExist searches the row
    ''' values of a schema table.
    ''' </summary>
    Private Function fieldExistFromDt(ByVal dT As DataTable, ByVal FieldName As String) As Boolean
        Dim j As Integer = 0
        For j = 0 To dT.Columns.Count - 1
            If UCase(dT.Columns(j).ColumnName) = UCase(FieldName) Then Return True
        Next
        Return False
    End Function

    Private Function FieldExist(ByVal dT As DataTable, ByVal FieldName As String) As Boolean
        ' DataTable.Select compares without case by default, so "SU_CODE" matches a row holding
        ' su_code.
        Return IIf(dT.Select("필드명 = '" & FieldName & "' ").Length = 0, False, True)
    End Function

    Private Function IndexExist(ByVal dT As DataTable, ByVal IndexName As String) As Boolean
        Return IIf(dT.Select("인덱스명 = '" & IndexName & "' ").Length = 0, False, True)
    End Function

    Private Function FieldTypeExist(ByVal dT As DataTable, ByVal FieldName As String, ByVal TypeName As String) As Boolean
        ' Name and type must match in the same row, and the type is the full COLUMN_TYPE text, so
        ' "varchar(20)" matches but "varchar" does not.
        Return IIf(dT.Select("필드명 = '" & FieldName & "' AND 타입 = '" & TypeName & "' ").Length = 0, False, True)
    End Function

    ''' <summary>
    ''' Only the row's table is used: columns a and b give " ( a, b ) ", and a table without columns
    ''' gives "".
    ''' </summary>
    Public Function TableLayout(ByVal dR As DataRow) As String
        Dim dtCol As DataColumn
        Dim reStr As String = ""
        For Each dtCol In dR.Table.Columns
            If Trim(reStr) = "" Then
                reStr = dtCol.ColumnName
            Else
                reStr = reStr & ", " & dtCol.ColumnName
            End If
        Next
        If Trim(reStr) <> "" Then
            reStr = " ( " & reStr & " ) "
        End If
        Return reStr
    End Function

    Public Function TableInsert(ByVal dR As DataRow) As String
        Dim dtCol As DataColumn
        Dim reStr As String = ""
        For Each dtCol In dR.Table.Columns
            ' Types are matched by name, so Byte, Boolean and DateTime columns fall to the quoted
            ' branch.
            Select Case dtCol.DataType.Name
                ' Numeric columns are written bare, a null as NULL, and every other type is quoted
                ' after GetStr. A row (1, "A") gives " 1 , 'A' ", with no parentheses, unlike
                ' TableInsertNew.
                Case "Int16", "Int32", "Int64", "Single", "Double", "Decimal", "UInt16", "UInt32", "UInt64"
                    If Trim(reStr) = "" Then
                        reStr = " " & If(IsDBNull(dR(dtCol.ColumnName)), "NULL", dR(dtCol.ColumnName)) & " "
                    Else
                        reStr = reStr & ", " & If(IsDBNull(dR(dtCol.ColumnName)), "NULL", dR(dtCol.ColumnName)) & " "
                    End If
                Case Else
                    If Trim(reStr) = "" Then
                        ' A null text value becomes '' rather than NULL, because DBNull joined
                        ' with "" gives "".
                        reStr = " '" & GetStr(Trim(dR(dtCol.ColumnName) & ""), 0) & "' "
                    Else
                        reStr = reStr & ", '" & GetStr(Trim(dR(dtCol.ColumnName) & ""), 0) & "' "
                    End If
            End Select
        Next

        Return reStr
    End Function

    Public Function TableInsertNew(ByVal dR As DataRow, Optional ByVal exField As String = "") As String
        Dim dtCol As DataColumn
        Dim reStr As String = ""
        For Each dtCol In dR.Table.Columns
            ' Excluded columns are found by substring, ignoring case: with exField
            ' "su_code,su_ymd", a column named "code" is skipped too.
            If Trim(exField) = "" OrElse InStr(1, UCase(exField), UCase(dtCol.ColumnName)) <= 0 Then
                Select Case dtCol.DataType.Name
                    Case "Int16", "Int32", "Int64", "Single", "Double", "Decimal", "UInt16", "UInt32", "UInt64"
                        If Trim(reStr) = "" Then
                            reStr = " " & If(IsDBNull(dR(dtCol.ColumnName)), "NULL", dR(dtCol.ColumnName)) & " "
                        Else
                            reStr = reStr & ", " & If(IsDBNull(dR(dtCol.ColumnName)), "NULL", dR(dtCol.ColumnName)) & " "
                        End If
                    Case Else
                        If Trim(reStr) = "" Then
                            reStr = " '" & GetStr(Trim(dR(dtCol.ColumnName) & ""), 0) & "' "
                        Else
                            reStr = reStr & ", '" & GetStr(Trim(dR(dtCol.ColumnName) & ""), 0) & "' "
                        End If
                End Select
            End If
        Next

        ' The parentheses are always added, so a row with every column excluded gives " (  ) ".
        Return " ( " & reStr & " ) "
    End Function

    Public Sub sugaNAdd(ByVal tbCon As Odbc.OdbcConnection,
                        ByVal tblName As String,
                        ByVal dispMessage As String,
                        ByVal lblInfo As Object,
                        ByVal Bar As Object,
                        Optional ByVal whereStr As String = "")
        Dim tbReader As Odbc.OdbcDataReader
        Dim c_Suga As sugaRecord
        Dim c_All As New List(Of sugaRecord)
        Dim qStr As New List(Of String)
        Dim Fnp As Boolean = False
        Dim Fhemo As Boolean = False
        Dim Fchild As Boolean = False

        lblInfo.Text = ""
        Bar.Value = 0

        ' When tableCheck returns False, the user gets a message and nothing is written.
        If tableCheck(tbCon, "suga", tblName) = False Then
            MsgBox("변환할 " & dispMessage & " 데이터가 없습니다.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Sub
        End If

        tbReader = dataReaderSelect(tbCon, "suga", tblName, " su_code ASC, su_ymd ASC ", whereStr, "")

        ' A source table with no matching rows ends the conversion silently, and the target is
        ' left as it was.
        If tbReader.HasRows = False Then
            tbReader.Close()
            tbReader.Dispose()
            Exit Sub
        End If

        ' The optional columns are probed once, so source tables without them still convert, and
        ' the fields then keep what sugaReadFromRd set.
        Fnp = fieldExistFromReader(tbReader, "su_np")
        Fhemo = fieldExistFromReader(tbReader, "su_hemo")
        Fchild = fieldExistFromReader(tbReader, "su_child")


        Do Until tbReader.Read = False
            c_Suga.Initialize()
            c_Suga = sugaReadFromRd(tbReader)
            c_Suga.hCode = Trim(tbReader("su_hcode") & "")
            c_Suga.mCode = Trim(tbReader("su_mcode") & "")
            c_Suga.Gu = Trim(tbReader("su_gu") & "")
            c_Suga.Multiple = Trim(tbReader("su_multiple") & "")
            c_Suga.Index = Trim(tbReader("su_index") & "")
            c_Suga.gIndex = Trim(tbReader("su_gindex") & "")
            c_Suga.Gonghyu = Trim(tbReader("su_gonghyu") & "")
            c_Suga.Simya = Trim(tbReader("su_simya") & "")
            c_Suga.Ilban = Trim(tbReader("su_ilban") & "")
            c_Suga.Nai = Trim(tbReader("su_nai") & "")
            c_Suga.Noin = Trim(tbReader("su_noin") & "")
            c_Suga.Hyungbu = Trim(tbReader("su_hyungbu") & "")
            c_Suga.Sunghyung = Trim(tbReader("su_sunghyung") & "")
            ' This is a text comparison, which orders versions correctly only while they stay
            ' zero-padded to a fixed width, as in "V00010500" >= "V00010405".
            If UCase(modVersionStructure.Version) >= "V00010405" Then
                c_Suga.Neuro = Trim(tbReader("su_neuro") & "")
            End If
            c_Suga.Check = Trim(tbReader("su_check") & "")
            c_Suga.lDrg = Trim(tbReader("su_ldrg") & "")
            ' Flag fields are reduced to "0" or "1": anything other than "1", blank included,
            ' becomes "0".
            If Trim(c_Suga.lDrg) <> "1" Then c_Suga.lDrg = "0"
            c_Suga.wDrg = Trim(tbReader("su_wdrg") & "")
            If Trim(c_Suga.wDrg) <> "1" Then c_Suga.wDrg = "0"
            c_Suga.Change = Trim(tbReader("su_change") & "")
            c_Suga.ER = Trim(tbReader("su_er") & "")
            If Trim(c_Suga.ER) <> "1" Then c_Suga.ER = "0"
            c_Suga.Drg = Trim(tbReader("su_drg") & "")
            ' Val of a blank or non-numeric value is 0, so "abc" becomes "0" while "12" is kept.
            If Val(c_Suga.Drg) = 0 Then c_Suga.Drg = "0"
            c_Suga.jaboNot = Trim(tbReader("su_notjabo") & "")
            If Trim(c_Suga.jaboNot) <> "1" Then c_Suga.jaboNot = "0"
            c_Suga.Quality = Trim(tbReader("su_quality") & "")
            If Trim(c_Suga.Quality) <> "1" Then c_Suga.Quality = "0"
            c_Suga.hmChange = Trim(tbReader("su_hmchange") & "")
            ' Only values from 1 through 2 are kept: "3" becomes "0", while "1.5" is kept as it
            ' is.
            If Val(c_Suga.hmChange) < 1 Or Val(c_Suga.hmChange) > 2 Then c_Suga.hmChange = "0"
            c_Suga.Xray = Trim(tbReader("su_xray") & "")
            c_Suga.spCode = Trim(tbReader("su_spcode") & "")
            If Fnp Then
                c_Suga.Np = Trim(tbReader("su_np") & "")
                If Trim(c_Suga.Np) <> "1" Then c_Suga.Np = "0"
            End If

            If Fhemo Then
                c_Suga.Hemo = Trim(tbReader("su_hemo") & "")
                If Trim(c_Suga.Hemo) <> "1" Then c_Suga.Hemo = "0"
            End If

            If Fchild Then
                ' Unlike Np and Hemo, Child is stored without normalisation.
                c_Suga.Child = Trim(tbReader("su_child") & "")
            End If

            c_All.Add(c_Suga)

            ' Records and their insert statements are collected for the whole table before
            ' anything is written.
            sugaInsertMaking(c_Suga, qStr)
        Loop
        ' The reader on tbCon is closed before any write, and all writes go through
        ' modCommon.myCon.
        tbReader.Close()
        tbReader.Dispose()

        ' The delete and the add run in one Transaction call, so a failed add keeps the old rows.
        modCommon.Transaction(modCommon.myCon, Sub()
                                                   sugaNAdd_Delete(c_All)
                                                   sugaNAdd_Add(c_All, qStr, dispMessage, lblInfo, Bar)
                                               End Sub)
    End Sub

    ''' <summary>
    ''' Removes the fee rows that the new rows replace, by code and date.
    ''' </summary>
    Private Sub sugaNAdd_Delete(ByVal suRs As List(Of sugaRecord))
        ' Each record deletes by code and date, so duplicate records in the list just find nothing
        ' to delete the second time.
        For Each suR As sugaRecord In suRs
            modCommon.My_EXECUTE(modCommon.myCon, " DELETE FROM suga WHERE su_code = @code AND su_ymd = @ymd ", modCommon.WSREC.DBDir,
                                 New MySql.Data.MySqlClient.MySqlParameter("@code", suR.Code), New MySql.Data.MySqlClient.MySqlParameter("@ymd", suR.Ymd))
        Next
    End Sub

    ''' <summary>
    ''' Writes the new fee rows, then builds the ys, jk and yj items of each one.
    ''' </summary>
    Private Sub sugaNAdd_Add(ByVal suRs As List(Of sugaRecord), ByVal sqlList As List(Of String), ByVal dispMessage As String, ByVal lblInfo As Object, ByVal Bar As Object)
        ' The new fee rows are inserted before newSugaBatch builds the dependent items, and both
        ' steps move the same progress bar.
        sugaTableBatchInsert(sqlList, Bar)
        newSugaBatch(suRs, dispMessage, lblInfo, Bar)
    End Sub

End Module
