' The maker's shared library pelnodexModCommon (older name cspModCommon), as far as this program
' calls it: the site's connection and records, the database helpers and the setup values.
Imports MySql.Data.MySqlClient

Namespace Global.pelnodexModCommon

    ''' <summary>
    ''' The workstation record. The program's start fills it.
    ''' </summary>
    Public Structure WorkStationRecord
        ''' <summary>Name of the site's local database.</summary>
        Public DBDir As String
        ''' <summary>The site has a Korean-medicine department: its steps and h… tables apply.</summary>
        Public HanbangYn As Boolean
        ''' <summary>This workstation works for the Korean-medicine side (doctor_kwamok 80 and up).</summary>
        Public HanLocalYn As Boolean
        ''' <summary>"M" (any case) picks the second central address and the hospital prices.</summary>
        Public Local As String
        ''' <summary>Kind of local database: "4" is MariaDB, whose new tables use the Aria engine.</summary>
        Public DBEtc As String
    End Structure

    ''' <summary>
    ''' One business (saup) of the site.
    ''' </summary>
    Public Structure SaupRecord
        ''' <summary>The care institution number: setup item "001" of the business.</summary>
        Public Yoyangno As String
    End Structure

    Public Module modCommon

        ''' <summary>The open connection to the site's local database. The program's start opens it.</summary>
        Public myCon As MySqlConnection
        Public WSREC As WorkStationRecord

        ' The transaction Transaction has open, so that My_SELECT and My_EXECUTE join it.
        Private openTransaction As MySqlTransaction

        ''' <summary>
        ''' The business with number saup (1 is "01"), read from the setup table.
        ''' </summary>
        Public ReadOnly Property WKSREC(ByVal saup As Integer) As SaupRecord
            Get
                Dim rec As SaupRecord
                rec.Yoyangno = ServerSetupRead(Format(saup, "00"), "001")
                Return rec
            End Get
        End Property

        ''' <summary>
        ''' A command on con in database dbName. An empty dbName means WSREC.DBDir. The database is
        ''' switched only when the names differ, ignoring case. A command on the connection that
        ''' Transaction is running joins its transaction.
        ''' </summary>
        Private Function NewCommand(ByVal con As MySqlConnection, ByVal sql As String, ByVal dbName As String) As MySqlCommand
            Dim cmd As New MySqlCommand

            If Trim(dbName) = "" Then dbName = WSREC.DBDir
            If Trim(dbName) <> "" AndAlso UCase(con.Database) <> UCase(dbName) Then
                con.ChangeDatabase(dbName)
            End If

            cmd.Connection = con
            cmd.CommandText = sql
            If openTransaction IsNot Nothing AndAlso openTransaction.Connection Is con Then
                cmd.Transaction = openTransaction
            End If
            Return cmd
        End Function

        ''' <summary>
        ''' Runs a query and returns its rows. Values go in as parameters (@name in sql). Errors go to
        ''' the caller.
        ''' </summary>
        Public Function My_SELECT(ByVal con As MySqlConnection, ByVal sql As String, ByVal dbName As String,
                                  ByVal ParamArray parameters() As MySqlParameter) As DataTable
            Dim rTable As New DataTable
            Using cmd As MySqlCommand = NewCommand(con, sql, dbName)
                cmd.Parameters.AddRange(parameters)
                Using adapter As New MySqlDataAdapter(cmd)
                    adapter.Fill(rTable)
                End Using
            End Using
            Return rTable
        End Function

        ''' <summary>
        ''' Runs a statement. Values go in as parameters (@name in sql). Errors go to the caller.
        ''' </summary>
        Public Sub My_EXECUTE(ByVal con As MySqlConnection, ByVal sql As String, ByVal dbName As String,
                              ByVal ParamArray parameters() As MySqlParameter)
            Using cmd As MySqlCommand = NewCommand(con, sql, dbName)
                cmd.Parameters.AddRange(parameters)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' Runs a query on an ODBC connection (the central update server) in database dbName and
        ''' returns a reader; the caller closes it. With closeConnection, closing the reader also
        ''' closes the connection. Errors go to the caller.
        ''' </summary>
        Public Function Odbc_Reader(ByVal con As Odbc.OdbcConnection, ByVal sql As String, Optional ByVal dbName As String = "",
                                    Optional ByVal closeConnection As Boolean = False) As Odbc.OdbcDataReader
            Dim cmd As New Odbc.OdbcCommand

            cmd.Connection = con
            If Trim(dbName) = "" Then dbName = WSREC.DBDir
            If Trim(dbName) <> "" AndAlso UCase(con.Database) <> UCase(dbName) Then
                ' USE rather than con.ChangeDatabase: under Mono with the MariaDB ODBC driver,
                ' ChangeDatabase fails now and then with HY001.
                cmd.CommandText = "USE `" & Replace(dbName, "`", "``") & "`"
                cmd.ExecuteNonQuery()
            End If

            cmd.CommandText = sql
            If closeConnection Then
                Return cmd.ExecuteReader(CommandBehavior.CloseConnection)
            End If
            Return cmd.ExecuteReader()
        End Function

        ''' <summary>
        ''' Runs action inside one transaction on con: commits when it ends, rolls back and throws
        ''' the error on to the caller when it fails.
        ''' </summary>
        Public Sub Transaction(ByVal con As MySqlConnection, ByVal action As Action)
            Dim tr As MySqlTransaction = con.BeginTransaction()
            openTransaction = tr
            Try
                action()
                tr.Commit()
            Catch
                tr.Rollback()
                Throw
            Finally
                openTransaction = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' True when database dbName has the table tableName. When it has not and createYn is
        ''' True, createSql (a CREATE statement) is run first, if one is given; with an empty
        ''' createSql nothing is created and the answer is False.
        ''' </summary>
        Public Function TableExist(ByVal con As MySqlConnection, ByVal createSql As String, ByVal dbName As String, ByVal tableName As String,
                                   Optional ByVal createYn As Boolean = False) As Boolean
            Dim dt As DataTable

            If Trim(dbName) = "" Then dbName = WSREC.DBDir
            dt = My_SELECT(con, " SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_SCHEMA = @db AND TABLE_NAME = @tbl ", dbName,
                           New MySqlParameter("@db", dbName), New MySqlParameter("@tbl", tableName))
            If dt.Rows.Count > 0 Then Return True

            If createYn And Trim(createSql) <> "" Then
                My_EXECUTE(con, createSql, dbName)
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' The site's setup value of item code ("001" care institution number, "010", …) for the
        ''' business saup ("00" the whole site, "01", "02", …), from the local table serversetup.
        ''' A missing row gives "".
        ''' </summary>
        Public Function ServerSetupRead(ByVal saup As String, ByVal code As String) As String
            Dim dt As DataTable

            dt = My_SELECT(myCon, " SELECT ss_value FROM serversetup WHERE ss_saup = @saup AND ss_code = @code ", WSREC.DBDir,
                           New MySqlParameter("@saup", saup), New MySqlParameter("@code", code))
            If dt.Rows.Count = 0 Then Return ""
            Return dt.Rows(0).Item("ss_value") & ""
        End Function

        ''' <summary>
        ''' The site's first business: the lowest business number with a care institution number
        ''' (setup item "001"), "01" when there is none.
        ''' </summary>
        Public Function getBaseSaup() As String
            Dim dt As DataTable
            Dim saup As String

            dt = My_SELECT(myCon, " SELECT MIN(ss_saup) AS saup FROM serversetup WHERE ss_saup <> '00' AND ss_code = '001' ", WSREC.DBDir)
            saup = Trim(dt.Rows(0).Item("saup") & "")
            dt.Dispose()
            If saup = "" Then saup = "01"
            Return saup
        End Function

        ''' <summary>
        ''' True when the business saup is a care (요양병원) or psychiatric (정신병원) hospital: its care
        ''' institution number (setup item "001") carries the kind "28" or "29" in places 3 and 4
        ''' (the same places whose first one is "9" for Korean medicine).
        ''' </summary>
        Public Function get요양정신병원(ByVal saup As String) As Boolean
            Dim kind As String = Mid(ServerSetupRead(saup, "001"), 3, 2)
            Return kind = "28" Or kind = "29"
        End Function

    End Module

End Namespace
