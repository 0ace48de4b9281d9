' Reads rows from MySQL-style tables into record structures, builds the SELECT, SHOW and REPLACE
' statements that move those rows, and seeds default rows for new codes. Callers fetch a DataTable
' or reader with the select helpers, then pass each row to a matching ReadFromDr or ReadFromRd
' function. That function calls the structure's Initialize, copies and trims each column, and
' forces coded values into allowed sets. The module-level Version string decides which suga
' columns are read. Every insert runs through modCommon.myCon against modCommon.WSREC.DBDir.
' baseInsert and hBaseInsert write their own row and then delegate to baseJkInsert or
' hBaseJkInsert, which may look up an earlier price through jkDangaSeek.
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports DevComponents.DotNetBar.Controls
Imports cspModCommon

Module modVersionStructure
Public APPPATH As String
''' <summary>
''' Compared as a string against "V00020540" in both suga readers to decide whether su_sub and
''' su_sbunryu are read. While it is still the empty default, "" sorts below that value, so those
''' two columns are skipped.
''' </summary>
Public Version As String = ""
    Public bigupDangaChange As Boolean
    Public notNameChange As Boolean
    Public is요양정신병원 As Boolean

    ''' <summary>
    ''' Returns True when SHOW TABLES returns at least one row for the name. tbName is used as a
    ''' LIKE pattern, so '_' and '%' inside it act as wildcards: "a_b" also matches a table named
    ''' "axb". dbName and tbName are inserted into the statement as given.
    ''' </summary>
    Public Function tableCheck(Con As Odbc.OdbcConnection, dbName As String, tbName As String) As Boolean
    Dim Sql As String
    Sql = " SHOW TABLES FROM " & dbName & " LIke '" & tbName & "' "
    If modVersionConverio.mySqlSelect(Con, Sql, dbName).Rows.Count = 0 Then
        tableCheck = False
    Else
        tableCheck = True
    End If
End Function
    ''' <summary>
    ''' Does the same check as tableCheck over a MySqlClient connection through modCommon.My_SELECT.
    ''' The same LIKE wildcard rule applies to tbName.
    ''' </summary>
    Public Function tableCheckMaria(Con As MySql.Data.MySqlClient.MySqlConnection, dbName As String, tbName As String) As Boolean
        Dim Sql As String
        Sql = " SHOW TABLES FROM " & dbName & " LIke '" & tbName & "' "
        If modCommon.My_SELECT(Con, Sql, dbName).Rows.Count = 0 Then
            tableCheckMaria = False
        Else
            tableCheckMaria = True
        End If
    End Function

''' <summary>
''' Builds the query clause by clause, and any optional argument that is empty or only whitespace is
''' left out. For example, fieldStr "", whereStr "a=1" and sortStr "b" give " SELECT * FROM t  WHERE
''' a=1  ORDER BY b ". The fragments are raw SQL from the caller and are pasted in unchanged.
''' </summary>
Public Function dataTableSelect(tCon As Odbc.OdbcConnection, dbName As String, tableName As String, Optional sortStr As String = "",
                                    Optional whereStr As String = "", Optional fieldStr As String = "") As DataTable
    Dim Sql As String
    ' A blank field list falls back to every column.
    Sql = " SELECT " & If(Trim(fieldStr) <> "", fieldStr, "*") & " FROM " & tableName & " "
    If Trim(whereStr) <> "" Then
        Sql = Sql & " WHERE " & whereStr & " "
    End If
    If Trim(sortStr) <> "" Then
        Sql = Sql & " ORDER BY " & sortStr & " "
    End If
    Return modVersionConverio.mySqlSelect(tCon, Sql, dbName)
End Function

''' <summary>
''' Builds the same way as dataTableSelect but always selects every column, and can add a GROUP BY.
''' The clauses are appended as WHERE, then GROUP BY, then ORDER BY, which is the order SQL
''' requires. Swapping two of the If blocks would produce invalid SQL whenever both clauses are
''' given.
''' </summary>
Public Function dataReaderSelect(tCon As Odbc.OdbcConnection, dbName As String, tableName As String, Optional sortStr As String = "",
                                    Optional whereStr As String = "", Optional groupStr As String = "") As Odbc.OdbcDataReader
    Dim Sql As String
    Sql = " SELECT * FROM " & tableName & " "
    If Trim(whereStr) <> "" Then
        Sql = Sql & " WHERE " & whereStr & " "
    End If
    If Trim(groupStr) <> "" Then
        Sql = Sql & " GROUP BY " & groupStr & " "
    End If
    If Trim(sortStr) <> "" Then
        Sql = Sql & " ORDER BY " & sortStr & " "
    End If
        ' The result is the reader that modCommon.Odbc_Reader returns for this statement, handed
        ' on to the caller as is.
        Return modCommon.Odbc_Reader(tCon, Sql, dbName, False)
    End Function

    ''' <summary>
    ''' Works like dataTableSelect over a MySqlClient connection, but it has no field list, so it
    ''' always selects every column.
    ''' </summary>
    Public Function dataTableSelectMaria(tCon As MySql.Data.MySqlClient.MySqlConnection, dbName As String, tableName As String, Optional sortStr As String = "",
                                    Optional whereStr As String = "") As DataTable
        Dim Sql As String
        Sql = " SELECT * FROM " & tableName & " "
        If Trim(whereStr) <> "" Then
            Sql = Sql & " WHERE " & whereStr & " "
        End If
        If Trim(sortStr) <> "" Then
            Sql = Sql & " ORDER BY " & sortStr & " "
        End If
        Return modCommon.My_SELECT(tCon, Sql, dbName)
    End Function

    ''' <summary>
    ''' Returns Nothing rather than an empty table when either the data file or the schema file is
    ''' missing. Both paths are checked before anything is read.
    ''' </summary>
    Public Function xmlFileRead(xmlFile As String, xmlSFile As String) As DataTable
    Dim myDt As New DataTable
    If Not IO.File.Exists(xmlFile) Then Return Nothing
    If Not IO.File.Exists(xmlSFile) Then Return Nothing
    ' The schema is loaded first so the table already has its columns and types when ReadXml fills
    ' in the rows.
    myDt.ReadXmlSchema(xmlSFile)
    myDt.ReadXml(xmlFile)

    Return myDt
End Function
    ''' <summary>
    ''' SHOW CREATE TABLE returns one row whose "Create Table" column holds the full DDL text. With
    ''' no row the function returns "". Replace swaps every occurrence of tblName in that text, not
    ''' only the table name. For example, tblName "ys" with dstTbl "ys2" also turns a column
    ''' `ys_code` into `ys2_code`.
    ''' </summary>
    Public Function createStatementSeekODBC(tCon As Odbc.OdbcConnection, dbName As String, tblName As String, Optional ByVal dstTbl As String = "") As String
        Dim myDt As DataTable = Nothing
        Dim Sql As String = ""
        ' With no destination name, dstTbl equals tblName, and the returned statement is the
        ' original DDL, trimmed.
        If Trim(dstTbl) = "" Then dstTbl = tblName
        Sql = " SHOW CREATE TABLE " & tblName & " "
        myDt = modVersionConverio.mySqlSelect(tCon, Sql, dbName)
        If myDt.Rows.Count = 0 Then Return ""
        ' Appending "" turns a DBNull cell into an empty string before Trim and Replace run.
        Return Replace(Trim(myDt.Rows(0).Item("Create Table") & ""), tblName, dstTbl)
End Function
    ''' <summary>
    ''' Does the same lookup and renaming as createStatementSeekODBC, over a MySqlClient connection
    ''' through modCommon.My_SELECT.
    ''' </summary>
    Public Function createStatementSeek(tCon As MySql.Data.MySqlClient.MySqlConnection, dbName As String, tblName As String, Optional ByVal dstTbl As String = "") As String
    Dim myDt As DataTable = Nothing
    Dim Sql As String = ""
    If Trim(dstTbl) = "" Then dstTbl = tblName
    Sql = " SHOW CREATE TABLE " & tblName & " "
    myDt = modCommon.My_SELECT(tCon, Sql, dbName)
    If myDt.Rows.Count = 0 Then Return ""
    Return Replace(Trim(myDt.Rows(0).Item("Create Table") & ""), tblName, dstTbl)
    End Function

    ''' <summary>
    ''' Fills only the first fifteen fields of sugaRecord. hCode through Child keep the defaults
    ''' Initialize gives them, mostly "0". yDanga is never read here, so it stays 0. Code, Bunryu,
    ''' korMyung, engMyung and Sanmyung pass through modCommon.GetStr with 0 after trimming.
    ''' </summary>
    Public Function sugaReadFromDr(dR As DataRow) As sugaRecord
    Dim sr As New sugaRecord
    ' String fields of a structure start as Nothing, so Initialize has to run before any field is
    ' read, or untouched fields would not be "".
    sr.Initialize
        sr.Code = modCommon.GetStr(Trim(dR!su_code & ""), 0)
        sr.Ymd = Trim(dR!su_ymd & "")
        sr.Bunryu = modCommon.GetStr(Trim(dR!su_bunryu & ""), 0)
    sr.korMyung = modCommon.GetStr(Trim(dR!su_kormyung & ""), 0)
    sr.engMyung = modCommon.GetStr(Trim(dR!su_engmyung & ""), 0)
    sr.Gasan = Trim(dR!su_gasan & "")
    sr.Susul = Trim(dR!su_susul & "")
    ' The three numeric columns are assigned straight from the cell with no & "" guard, so their
    ' values go through VB's implicit conversion to Double.
    sr.lDanga = dR!su_ldanga
        sr.Danga = dR!su_danga
        sr.Jumsu = dR!su_jumsu
        sr.Sanmyung = modCommon.GetStr(Trim(dR!su_sanmyung & ""), 0)
    sr.Jang = Trim(dR!su_jang & "")
    ' The check compares strings character by character. "V00020600" passes, "V00020539" and "" do
    ' not, and UCase lets a lowercase "v00020540" pass. The comparison only orders versions
    ' correctly when they share this fixed-width format.
    If UCase(Version) >= "V00020540" Then
        sr.Subs = Trim(dR!su_sub & "")
        sr.sBunryu = Trim(dR!su_sbunryu & "")
    End If

    Return sr
End Function
''' <summary>
''' GetOrdinal throws when the reader has no column with that name, and any exception is turned into
''' False. A column that exists but holds NULL still returns True.
''' </summary>
Private Function getFieldExist(dR As Odbc.OdbcDataReader, fieldName As String) As Boolean
    Try
        dR.GetOrdinal(fieldName)
        Return True
    Catch ex As Exception
        Return False
    End Try
End Function
''' <summary>
''' Does the same work as sugaReadFromDr for an open reader positioned on a row. The one difference
''' is that su_ydanga is read when that column is present in the result set.
''' </summary>
Public Function sugaReadFromRd(dR As Odbc.OdbcDataReader) As sugaRecord
    Dim sr As New sugaRecord
    sr.Initialize
    sr.Code = modCommon.GetStr(Trim(dR!su_code & ""), 0)
    sr.Ymd = Trim(dR!su_ymd & "")
    sr.Bunryu = modCommon.GetStr(Trim(dR!su_bunryu & ""), 0)
    sr.korMyung = modCommon.GetStr(Trim(dR!su_kormyung & ""), 0)
    sr.engMyung = modCommon.GetStr(Trim(dR!su_engmyung & ""), 0)
    sr.Gasan = Trim(dR!su_gasan & "")
    sr.Susul = Trim(dR!su_susul & "")
    sr.lDanga = dR!su_ldanga
    sr.Danga = dR!su_danga
        ' Result sets without su_ydanga leave yDanga at the 0 set by Initialize instead of failing
        ' on a missing column.
        If getFieldExist(dR, "su_ydanga") Then
            sr.yDanga = dR!su_ydanga
        End If
    sr.Jumsu = dR!su_jumsu
    sr.Sanmyung = modCommon.GetStr(Trim(dR!su_sanmyung & ""), 0)
    sr.Jang = Trim(dR!su_jang & "")
    If UCase(Version) >= "V00020540" Then
        sr.Subs = Trim(dR!su_sub & "")
        sr.sBunryu = Trim(dR!su_sbunryu & "")
    End If
    Return sr
End Function
    ''' <summary>
    ''' Copies the ys_ columns into a ysRecord. Each text column is null-guarded with &amp; "" and
    ''' trimmed. Every column named here must exist in the row, because the DataRow indexer throws
    ''' for an unknown column. Etc16 to Etc20, notActing and nClass to sClass are not read and stay
    ''' "" from Initialize.
    ''' </summary>
    Public Function ysReadFromDr(dR As DataRow) As ysRecord
    Dim yr As New ysRecord
    yr.Initialize
    yr.Code = Trim(dR!ys_code & "")
    yr.hmCode = Trim(dR!ys_hmcode & "")
    yr.Yakgu = Trim(dR!ys_yakgu & "")
    yr.sutakGu = Trim(dR!ys_sutakgu & "")
    yr.Yoyangno = Trim(dR!ys_yoyangno & "")
    yr.Bunryu = Trim(dR!ys_bunryu & "")
    yr.Danwi = Trim(dR!ys_danwi & "")
    yr.DCode = Trim(dR!ys_dcode & "")
    yr.Haesu = Trim(dR!ys_haesu & "")
    yr.Ilto = Trim(dR!ys_ilto & "")
    yr.Day = Trim(dR!ys_day & "")
    yr.buCode = Trim(dR!ys_bucode & "")
    yr.skCode = Trim(dR!ys_skcode & "")
    yr.Jungji = Trim(dR!ys_jungji & "")
    yr.Yewe = Trim(dR!ys_yewe & "")
    yr.gmCode = Trim(dR!ys_gmcode & "")
    yr.Amp = Trim(dR!ys_amp & "")
    yr.DayCheck = Trim(dR!ys_daycheck & "")
    yr.HaesuCheck = Trim(dR!ys_haesucheck & "")
    yr.Yongbup = Trim(dR!ys_yongbup & "")
    yr.Jobang = Trim(dR!ys_jobang & "")
    yr.Chamgo = Trim(dR!ys_chamgo & "")
    yr.Sungbun = Trim(dR!ys_sungbun & "")
    yr.Username = Trim(dR!ys_username & "")
    yr.Minwg = Trim(dR!ys_minwg & "")
    yr.Maxwg = Trim(dR!ys_maxwg & "")
    yr.Addwg = Trim(dR!ys_addwg & "")
    yr.MinIlto = Trim(dR!ys_minilto & "")
    yr.AddIlto = Trim(dR!ys_addilto & "")
    yr.WeChk = Trim(dR!ys_wechk & "")
    yr.Jinchal = Trim(dR!ys_jinchal & "")
    ' MaxIlto is a Double, so it takes the cell directly rather than through & "" and Trim.
    yr.MaxIlto = dR!ys_maxilto
    yr.Etc1 = Trim(dR!ys_etc1 & "")
    yr.Etc2 = Trim(dR!ys_etc2 & "")
    yr.Etc3 = Trim(dR!ys_etc3 & "")
    yr.Etc4 = Trim(dR!ys_etc4 & "")
        yr.Etc5 = Trim(dR!ys_etc5 & "")
        yr.Etc6 = Trim(dR!ys_etc6 & "")
        yr.acctDept = Trim(dR!ys_acctdept & "")
        yr.acctMyung = Trim(dR!ys_acctmyung & "")
        yr.Etc7 = Trim(dR!ys_etc7 & "")
        yr.Etc8 = Trim(dR!ys_etc8 & "")
        yr.Etc9 = Trim(dR!ys_etc9 & "")
        yr.Etc10 = Trim(dR!ys_etc10 & "")
        yr.productCode = Trim(dR!ys_productcode & "")
        yr.Special = Trim(dR!ys_special & "")
        yr.notBatch = Trim(dR!ys_notbatch & "")
        yr.Etc11 = Trim(dR!ys_etc11 & "")
        yr.Etc12 = Trim(dR!ys_etc12 & "")
        yr.Etc13 = Trim(dR!ys_etc13 & "")
        yr.Etc14 = Trim(dR!ys_etc14 & "")
        yr.Etc15 = Trim(dR!ys_etc15 & "")
Return yr
End Function

''' <summary>
''' Normalizes a jk row rather than copying it. Numeric text becomes Decimal only when
''' modCommon.IsNumerics accepts it, and otherwise becomes 0. ageDanwi becomes "0" or "1", and the
''' three Gu codes are limited to one allowed set.
''' </summary>
Public Function jkReadFromDr(dR As DataRow) As jkRecord
    Dim jk As New jkRecord
    jk.Initialize
    jk.Code = Trim(dR!jk_code & "")
    jk.Ymd = Trim(dR!jk_ymd & "")
    jk.yCode = Trim(dR!jk_ycode & "")
    jk.korMyung = modCommon.GetStr(Trim(dR!jk_kormyung & ""), 0)
    jk.engMyung = modCommon.GetStr(Trim(dR!jk_engmyung & ""), 0)
    jk.engName = modCommon.GetStr(Trim(dR!jk_engname & ""), 0)
    ' Each numeric field is first set to 0 and then overwritten only by parseable text. For
    ' example, jk_tejang "1500" gives 1500, while "" or "abc" leaves 0.
    jk.Tejang = 0
    If modCommon.IsNumerics(Trim(dR!jk_tejang & "")) Then jk.Tejang = CDec(Trim(dR!jk_tejang & ""))
    jk.boGu = Trim(dR!jk_bogu & "")
    ' The gasan texts pass through modCommon.GetStr with 1, where the name fields use 0.
    jk.boGasan = modCommon.GetStr(Trim(dR!jk_bogasan & ""), 1)
    jk.jbGu = Trim(dR!jk_jbgu & "")
    jk.jbGasan = modCommon.GetStr(Trim(dR!jk_jbgasan & ""), 1)
    jk.sjGu = Trim(dR!jk_sjgu & "")
    jk.sjGasan = modCommon.GetStr(Trim(dR!jk_sjgasan & ""), 1)
    jk.GhCheck = Trim(dR!jk_ghcheck & "")
    jk.SmCheck = Trim(dR!jk_smcheck & "")
    jk.NaiCheck = Trim(dR!jk_naicheck & "")
    jk.XrayCheck = Trim(dR!jk_xraycheck & "")
    jk.MaCheck = Trim(dR!jk_macheck & "")
    jk.yCodeCheck = Trim(dR!jk_ycodecheck & "")
    jk.BoDanga = 0
    If modCommon.IsNumerics(Trim(dR!jk_bodanga & "")) Then jk.BoDanga = CDec(Trim(dR!jk_bodanga & ""))
    jk.BoKDanga = 0
    If modCommon.IsNumerics(Trim(dR!jk_bokdanga & "")) Then jk.BoKDanga = CDec(Trim(dR!jk_bokdanga & ""))
    jk.BoSDanga = 0
    If modCommon.IsNumerics(Trim(dR!jk_bosdanga & "")) Then jk.BoSDanga = CDec(Trim(dR!jk_bosdanga & ""))
    jk.jbDanga = 0
        If modCommon.IsNumerics(Trim(dR!jk_jbdanga & "")) Then jk.jbDanga = CDec(Trim(dR!jk_jbdanga & ""))
    jk.JbKDanga = 0
    If modCommon.IsNumerics(Trim(dR!jk_jbkdanga & "")) Then jk.JbKDanga = CDec(Trim(dR!jk_jbkdanga & ""))
    jk.JbSDanga = 0
    If modCommon.IsNumerics(Trim(dR!jk_jbsdanga & "")) Then jk.JbSDanga = CDec(Trim(dR!jk_jbsdanga & ""))
    jk.IlDanga = 0
    If modCommon.IsNumerics(Trim(dR!jk_ildanga & "")) Then jk.IlDanga = CDec(Trim(dR!jk_ildanga & ""))
    jk.NoinCheck = modCommon.GetStr(Trim(dR!jk_noincheck & ""), 0)
    jk.Extend = modCommon.GetStr(Trim(dR!jk_extend & ""), 0)
    jk.Daeche = modCommon.GetStr(Trim(dR!jk_daeche & ""), 0)
    jk.Username = modCommon.GetStr(Trim(dR!jk_username & ""), 0)
    jk.AddPct = 0
    ' AddPct and MinusPct are Integer in jkRecord, so the parsed Decimal is narrowed when it is
    ' stored. A value such as "10" arrives as 10.
    If modCommon.IsNumerics(Trim(dR!jk_addpct & "")) Then jk.AddPct = CDec(Trim(dR!jk_addpct & ""))
    jk.MinusPct = 0
    If modCommon.IsNumerics(Trim(dR!jk_minuspct & "")) Then jk.MinusPct = CDec(Trim(dR!jk_minuspct & ""))
    jk.Dur = modCommon.GetStr(Trim(dR!jk_dur & ""), 0)
    jk.Age = modCommon.GetStr(Trim(dR!jk_age & ""), 0)
    jk.ageDanwi = modCommon.GetStr(Trim(dR!jk_agedanwi & ""), 0)
    ' Only "1" survives; anything else, including "2" and an empty cell, becomes "0".
    If Trim(jk.ageDanwi) <> "1" Then jk.ageDanwi = "0"
    jk.Etc1 = modCommon.GetStr(Trim(dR!jk_etc1 & ""), 0)
    jk.Etc2 = modCommon.GetStr(Trim(dR!jk_etc2 & ""), 0)
    jk.Etc3 = modCommon.GetStr(Trim(dR!jk_etc3 & ""), 0)
    ' Any boGu outside the listed codes becomes "0". For example, "2", "C" and "" all map to "0",
    ' while "A" is kept. The same rule is applied to jbGu and sjGu below. The default rows written
    ' by baseJkInsert already store "0".
    Select Case Trim(jk.boGu)
        Case "1", "3", "4", "5", "6", "A", "B", "D", "E"
        Case Else
            jk.boGu = "0"
    End Select
    Select Case Trim(jk.jbGu)
        Case "1", "3", "4", "5", "6", "A", "B", "D", "E"
        Case Else
            jk.jbGu = "0"
    End Select
    Select Case Trim(jk.sjGu)
        Case "1", "3", "4", "5", "6", "A", "B", "D", "E"
        Case Else
            jk.sjGu = "0"
    End Select
    ' These fields are read after the Gu checks, but they do not depend on them, so the order here
    ' carries no meaning.
    jk.Multiple = modCommon.GetStr(Trim(dR!jk_multiple & ""), 0)
    jk.Etc4 = modCommon.GetStr(Trim(dR!jk_etc4 & ""), 0)
    jk.Etc5 = modCommon.GetStr(Trim(dR!jk_etc5 & ""), 0)
    jk.Etc6 = modCommon.GetStr(Trim(dR!jk_etc6 & ""), 0)
    jk.Etc7 = modCommon.GetStr(Trim(dR!jk_etc7 & ""), 0)
    jk.Etc8 = modCommon.GetStr(Trim(dR!jk_etc8 & ""), 0)
    jk.Etc9 = modCommon.GetStr(Trim(dR!jk_etc9 & ""), 0)
    jk.Etc10 = modCommon.GetStr(Trim(dR!jk_etc10 & ""), 0)

    Return jk
End Function
    ''' <summary>
    ''' Reads an hys row with the same ys_ column names as ysReadFromDr, plus spCode, hChk, notLDRG,
    ''' Bigup, boHoon, notJumsu, the four childIlto values, subChk and Basis. nClass to sClass are
    ''' not read and stay "".
    ''' </summary>
    Public Function hysReadFromDr(dR As DataRow) As hysRecord
    Dim yr As New hysRecord
    yr.Initialize
    yr.Code = Trim(dR!ys_code & "")
    yr.hmCode = Trim(dR!ys_hmcode & "")
    yr.Yakgu = Trim(dR!ys_yakgu & "")
    yr.sutakGu = Trim(dR!ys_sutakgu & "")
    yr.Yoyangno = Trim(dR!ys_yoyangno & "")
    yr.Bunryu = Trim(dR!ys_bunryu & "")
    yr.Danwi = Trim(dR!ys_danwi & "")
    yr.DCode = Trim(dR!ys_dcode & "")
    yr.Haesu = Trim(dR!ys_haesu & "")
    yr.Ilto = Trim(dR!ys_ilto & "")
    yr.Day = Trim(dR!ys_day & "")
    yr.buCode = Trim(dR!ys_bucode & "")
    yr.skCode = Trim(dR!ys_skcode & "")
    yr.Jungji = Trim(dR!ys_jungji & "")
    yr.Yewe = Trim(dR!ys_yewe & "")
    yr.gmCode = Trim(dR!ys_gmcode & "")
    yr.Amp = Trim(dR!ys_amp & "")
    yr.DayCheck = Trim(dR!ys_daycheck & "")
    yr.HaesuCheck = Trim(dR!ys_haesucheck & "")
    yr.Yongbup = Trim(dR!ys_yongbup & "")
    yr.Jobang = Trim(dR!ys_jobang & "")
    yr.Chamgo = Trim(dR!ys_chamgo & "")
    yr.Sungbun = Trim(dR!ys_sungbun & "")
    yr.Username = Trim(dR!ys_username & "")
    yr.Minwg = Trim(dR!ys_minwg & "")
    yr.Maxwg = Trim(dR!ys_maxwg & "")
    yr.Addwg = Trim(dR!ys_addwg & "")
    yr.MinIlto = Trim(dR!ys_minilto & "")
    yr.AddIlto = Trim(dR!ys_addilto & "")
    yr.WeChk = Trim(dR!ys_wechk & "")
    yr.spCode = Trim(dR!ys_spcode & "")
    yr.hChk = Trim(dR!ys_hchk & "")
    yr.notLDRG = Trim(dR!ys_notldrg & "")
    yr.Bigup = Trim(dR!ys_bigup & "")
    yr.boHoon = Trim(dR!ys_bohoon & "")
    yr.Jinchal = Trim(dR!ys_jinchal & "")
    yr.MaxIlto = dR!ys_maxilto
    yr.notJumsu = Trim(dR!ys_notjumsu & "")
    ' The childIlto values are Doubles and are taken from the cell directly. hBaseInsert writes 0
    ' into all four.
    yr.childIlto1 = dR!ys_childilto1
    yr.childIlto2 = dR!ys_childilto2
    yr.childIlto3 = dR!ys_childilto3
    yr.childIlto4 = dR!ys_childilto4
    yr.subChk = Trim(dR!ys_subchk & "")
    yr.Basis = Trim(dR!ys_basis & "")
    yr.Etc1 = Trim(dR!ys_etc1 & "")
    yr.Etc2 = Trim(dR!ys_etc2 & "")
    yr.Etc3 = Trim(dR!ys_etc3 & "")
    yr.Etc4 = Trim(dR!ys_etc4 & "")
    yr.Etc5 = Trim(dR!ys_etc5 & "")
    Return yr
End Function

''' <summary>
''' Works like jkReadFromDr with these differences. yCode loses a leading "000". Fields after the
''' price block are kept as trimmed text without GetStr. ageDanwi is not normalized. engName is
''' never read, so it stays "". hjkRecord has no Multiple or Etc4 to Etc10 to fill.
''' </summary>
Public Function hjkReadFromDr(dR As DataRow) As hjkRecord
    Dim jk As New hjkRecord
    jk.Initialize
    jk.Code = Trim(dR!jk_code & "")
    jk.Ymd = Trim(dR!jk_ymd & "")
    jk.yCode = Trim(dR!jk_ycode & "")
    ' When yCode starts with "000", it keeps at most five characters starting at position 4. For
    ' example, "00012345" becomes "12345" and "0001234567" also becomes "12345". "00123" is
    ' unchanged because its prefix is "001".
    If Left(jk.yCode, 3) = "000" Then jk.yCode = Mid(jk.yCode, 4, 5)
    jk.korMyung = modCommon.GetStr(Trim(dR!jk_kormyung & ""), 0)
    jk.engMyung = modCommon.GetStr(Trim(dR!jk_engmyung & ""), 0)
    jk.Tejang = 0
    If modCommon.IsNumerics(Trim(dR!jk_tejang & "")) Then jk.Tejang = CDec(Trim(dR!jk_tejang & ""))
    jk.boGu = Trim(dR!jk_bogu & "")
    jk.boGasan = modCommon.GetStr(Trim(dR!jk_bogasan & ""), 1)
    jk.jbGu = Trim(dR!jk_jbgu & "")
    jk.jbGasan = modCommon.GetStr(Trim(dR!jk_jbgasan & ""), 1)
    jk.sjGu = Trim(dR!jk_sjgu & "")
    jk.sjGasan = modCommon.GetStr(Trim(dR!jk_sjgasan & ""), 1)
    jk.GhCheck = Trim(dR!jk_ghcheck & "")
    jk.SmCheck = Trim(dR!jk_smcheck & "")
    jk.NaiCheck = Trim(dR!jk_naicheck & "")
    jk.XrayCheck = Trim(dR!jk_xraycheck & "")
    jk.MaCheck = Trim(dR!jk_macheck & "")
    jk.yCodeCheck = Trim(dR!jk_ycodecheck & "")
    jk.BoDanga = 0
    If modCommon.IsNumerics(Trim(dR!jk_bodanga & "")) Then jk.BoDanga = CDec(Trim(dR!jk_bodanga & ""))
    jk.BoKDanga = 0
    If modCommon.IsNumerics(Trim(dR!jk_bokdanga & "")) Then jk.BoKDanga = CDec(Trim(dR!jk_bokdanga & ""))
    jk.BoSDanga = 0
    If modCommon.IsNumerics(Trim(dR!jk_bosdanga & "")) Then jk.BoSDanga = CDec(Trim(dR!jk_bosdanga & ""))
    jk.jbDanga = 0
    If modCommon.IsNumerics(Trim(dR!jk_jbdanga & "")) Then jk.jbDanga = CDec(Trim(dR!jk_jbdanga & ""))
    jk.JbKDanga = 0
    If modCommon.IsNumerics(Trim(dR!jk_jbkdanga & "")) Then jk.JbKDanga = CDec(Trim(dR!jk_jbkdanga & ""))
    jk.JbSDanga = 0
    If modCommon.IsNumerics(Trim(dR!jk_jbsdanga & "")) Then jk.JbSDanga = CDec(Trim(dR!jk_jbsdanga & ""))
    jk.IlDanga = 0
    If modCommon.IsNumerics(Trim(dR!jk_ildanga & "")) Then jk.IlDanga = CDec(Trim(dR!jk_ildanga & ""))
    jk.NoinCheck = Trim(dR!jk_noincheck & "")
    jk.Extend = Trim(dR!jk_extend & "")
    jk.Daeche = Trim(dR!jk_daeche & "")
    jk.Username = Trim(dR!jk_username & "")
    ' AddPct is a String in hjkRecord, so numeric text such as "10" is kept as text. Non-numeric
    ' text is replaced by 0 and stored as "0".
    jk.AddPct = Trim(dR!jk_addpct & "")
    If Not modCommon.IsNumerics(jk.AddPct) Then jk.AddPct = 0
    jk.MinusPct = Trim(dR!jk_minuspct & "")
    If Not modCommon.IsNumerics(jk.MinusPct) Then jk.MinusPct = 0
    jk.Dur = Trim(dR!jk_dur & "")
    jk.Age = Trim(dR!jk_age & "")
    jk.ageDanwi = Trim(dR!jk_agedanwi & "")
    jk.Etc1 = Trim(dR!jk_etc1 & "")
    jk.Etc2 = Trim(dR!jk_etc2 & "")
    jk.Etc3 = Trim(dR!jk_etc3 & "")
    ' This uses the same allowed code set as jkReadFromDr, so the Gu values read through either
    ' function follow one rule.
    Select Case Trim(jk.boGu)
        Case "1", "3", "4", "5", "6", "A", "B", "D", "E"
        Case Else
            jk.boGu = "0"
    End Select
    Select Case Trim(jk.jbGu)
        Case "1", "3", "4", "5", "6", "A", "B", "D", "E"
        Case Else
            jk.jbGu = "0"
    End Select
    Select Case Trim(jk.sjGu)
        Case "1", "3", "4", "5", "6", "A", "B", "D", "E"
        Case Else
            jk.sjGu = "0"
    End Select
    Return jk
End Function

''' <summary>
''' Maps a trimmed code to another two-character code: " 09" gives "03", and "10", "11" and "12" all
''' give "05". Any unlisted code, including "05" and "", returns "".
''' </summary>
Public Function buCodeSeek(hCode As String) As String
    Select Case Trim(hCode)
        Case "03"
            buCodeSeek = "01"
        Case "04"
            buCodeSeek = "02"
        Case "09"
            buCodeSeek = "03"
        Case "06"
            buCodeSeek = "04"
        Case "10", "11", "12"
            buCodeSeek = "05"
        Case Else
            buCodeSeek = ""
    End Select
End Function
    ''' <summary>
    ''' Never calls Initialize, which does no harm because every field of hYakgaRecord is assigned
    ''' below. Danga is taken from the cell directly as a Double.
    ''' </summary>
    Public Function hyaRReadFromDr(dR As DataRow) As hYakgaRecord
    Dim ys As New hYakgaRecord

    ys.Code = Trim(dR!ya_code & "")
    ys.Ymd = Trim(dR!ya_ymd & "")
    ys.Myung = modCommon.GetStr(Trim(dR!ya_myung & ""), 0)
    ys.siteCode = Trim(dR!ya_sitecode & "")
    ys.Site = modCommon.GetStr(Trim(dR!ya_site & ""), 0)
    ys.Danwi = Trim(dR!ya_danwi & "")
    ys.Content = Trim(dR!ya_content & "")
    ys.Danga = dR!ya_danga
    ys.oCode = Trim(dR!ya_ocode & "")
    ys.Gubun = Trim(dR!ya_gubun & "")
    ys.Sungbun = Trim(dR!ya_sungbun & "")
    ys.Etc1 = Trim(dR!ya_etc1 & "")
    ys.Etc2 = Trim(dR!ya_etc2 & "")
    ys.Etc3 = Trim(dR!ya_etc3 & "")
    ys.Etc4 = Trim(dR!ya_etc4 & "")
    ys.Etc5 = Trim(dR!ya_etc5 & "")
        Return ys
    End Function

''' <summary>
''' MySqlHelper.EscapeString escapes quotes and backslashes so the value can sit inside single
''' quotes, and If turns Nothing into "". Every quoted string value in the statements below goes
''' through this function. Table names and Double values do not.
''' </summary>
Private Function sqlText(value As String) As String
    Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(If(value, ""))
End Function

''' <summary>
''' With REPLACE INTO, an existing row that has the same primary or unique key is deleted and the
''' new row inserted. Calling this again with an existing key therefore overwrites that row instead
''' of failing. The table name is supplied by the caller and is inserted unescaped.
''' </summary>
Public Sub ktTableInsert(ktTbl As String, ktCode As String, ktMyung As String,
                         ktKita As String, ktUsername As String)
    Dim Sql As String

    Sql = " REPLACE INTO " & ktTbl & " "
    Sql = Sql & " ( kt_code, kt_myung, kt_kita, kt_username ) "
    Sql = Sql & " VALUES ( "
    Sql = Sql & " '" & sqlText(ktCode) & "', '" & sqlText(ktMyung) & "', '" & sqlText(ktKita) & "', '" & sqlText(ktUsername) & "' ) "

    modCommon.My_EXECUTE(modCommon.myCon, Sql, modCommon.WSREC.DBDir)
End Sub

''' <summary>
''' Writes a fixed table through REPLACE INTO. The eight arguments map in order onto the eight
''' columns, so any new column needs a value in the same position.
''' </summary>
Public Sub brTableInsert(brCode As String, brMyung As String, brUsername As String, brMcode As String,
                         brToyak As String, brEtc1 As String, brEtc2 As String, brEtc3 As String)
        Dim Sql As String

        Sql = " REPLACE INTO br "
        Sql = Sql & " ( br_code, br_myung, br_username, br_mcode, br_toyak, br_etc1, br_etc2, br_etc3 ) "
        Sql = Sql & " VALUES ( "
        Sql = Sql & " '" & sqlText(brCode) & "', '" & sqlText(brMyung) & "', '" & sqlText(brUsername) & "', '" & sqlText(brMcode) & "', '" & sqlText(brToyak) & "', '" & sqlText(brEtc1) & "', '" & sqlText(brEtc2) & "', '" & sqlText(brEtc3) & "' ) "

        modCommon.My_EXECUTE(modCommon.myCon, Sql, modCommon.WSREC.DBDir)
    End Sub

    ''' <summary>
    ''' Reads two setup strings and parses two three-character numbers from each: characters 1 to 3
    ''' and characters 5 to 7. Each number is divided by 100. For example, a setup value "120,130"
    ''' gives 1.2 and 1.3. The four results are returned through ByRef parameters.
    ''' </summary>
    Public Sub baseAddGasanSeek(ByRef IlI As Single, ByRef IlII As Single, ByRef JaboI As Single, ByRef JaboII As Single)
        Dim Config As String

        Config = modCommon.ServerSetupRead("00", "011")
        ' Each output is set to 1 before parsing, so a part that modCommon.IsNumerics rejects
        ' leaves a multiplier of 1.
        IlI = 1 : If modCommon.IsNumerics(Left(Config, 3)) Then IlI = CSng(Left(Config, 3)) / 100
        IlII = 1 : If modCommon.IsNumerics(Mid(Config, 5, 3)) Then IlII = CSng(Mid(Config, 5, 3)) / 100

        ' The second pair of outputs comes from setup key "010", which is parsed the same way as
        ' key "011" above.
        Config = modCommon.ServerSetupRead("00", "010")
        JaboI = 1 : If modCommon.IsNumerics(Left(Config, 3)) Then JaboI = CSng(Left(Config, 3)) / 100
        JaboII = 1 : If modCommon.IsNumerics(Mid(Config, 5, 3)) Then JaboII = CSng(Mid(Config, 5, 3)) / 100
    End Sub
    ''' <summary>
    ''' Forwards to the full overload with subIndex "0", the same default that
    ''' baseJumsuRecord.Initialize uses.
    ''' </summary>
    Public Sub baseJumsuAdd(Index As String, Ymd As String, Jumsu As Double, Gasanyul4 As Double, Gasanyul5 As Double,
                            Gasanyul6 As Double, Gasanyul7 As Double, Gasanyul8 As Double)
        baseJumsuAdd(Index, "0", Ymd, Jumsu, Gasanyul4, Gasanyul5, Gasanyul6, Gasanyul7, Gasanyul8)
    End Sub
    ''' <summary>
    ''' Index, subIndex and Ymd are escaped and quoted. The six Double values are appended to the
    ''' statement as unquoted numeric literals. REPLACE replaces any existing row that has the same
    ''' key.
    ''' </summary>
    Public Sub baseJumsuAdd(Index As String, subIndex As String, Ymd As String, Jumsu As Double, Gasanyul4 As Double, Gasanyul5 As Double,
                            Gasanyul6 As Double, Gasanyul7 As Double, Gasanyul8 As Double)
        Dim Sql As String
        Sql = " REPLACE INTO basejumsu "
        Sql = Sql & " ( bj_index, bj_subindex, bj_ymd, bj_jumsu, bj_gasanyul4, bj_gasanyul5, bj_gasanyul6, bj_gasanyul7, bj_gasanyul8 ) "
        Sql = Sql & " VALUES ( "
        Sql = Sql & " '" & sqlText(Index) & "', '" & sqlText(subIndex) & "', '" & sqlText(Ymd) & "', " & Jumsu & ", " & Gasanyul4 & ", " & Gasanyul5 & ", " &
              Gasanyul6 & ", " & Gasanyul7 & ", " & Gasanyul8 & " ) "
        modCommon.My_EXECUTE(modCommon.myCon, Sql, modCommon.WSREC.DBDir)
    End Sub
    ''' <summary>
    ''' Returns a price from the latest jk or hjk row for ysCode whose jk_ymd sorts strictly before
    ''' Ymd in string order. For example, with rows "0100" and "0300" and Ymd "0200", the "0100" row
    ''' is used. With Ymd "0100" no row qualifies and baseDanga is returned.
    ''' </summary>
    Private Function jkDangaSeek(ysCode As String, Ymd As String, dangaGubun As String, baseDanga As Double, Optional tHanbang As Boolean = False) _
        As Double
        Dim myDt As DataTable
        Dim Sql As String
        Dim result As Double
        ' tHanbang switches the lookup to the hjk table. hBaseJkInsert passes True, and
        ' baseJkInsert uses the default, so it reads jk.
        Dim tblName As String = IIf(tHanbang, "hjk", "jk")

        Sql = " SELECT jk_bodanga, jk_jbdanga, jk_ildanga FROM " & tblName & " "
        Sql = Sql & vbLf & " WHERE jk_code = '" & sqlText(ysCode) & "' "
        Sql = Sql & vbLf & " AND jk_ymd < '" & sqlText(Ymd) & "' "
        ' Sorting descending puts the nearest earlier date in Rows(0), and that is the only row
        ' read.
        Sql = Sql & vbLf & " ORDER BY jk_ymd DESC "

        myDt = modCommon.My_SELECT(modCommon.myCon, Sql, modCommon.WSREC.DBDir)
        ' No earlier row exists, so the caller's baseDanga is returned unchanged.
        If myDt.Rows.Count < 1 Then
            jkDangaSeek = baseDanga
        Else
            result = 0
            ' "2" selects jk_jbdanga, "3" selects jk_ildanga, and anything else, including "",
            ' selects jk_bodanga. A matched cell that is not numeric gives 0, not baseDanga.
            Select Case Trim(dangaGubun)
                Case "2"
                    If IsNumeric(Trim(myDt.Rows(0).Item("jk_jbdanga") & "")) Then result = CDbl(Trim(myDt.Rows(0).Item("jk_jbdanga") & ""))
                Case "3"
                    If IsNumeric(Trim(myDt.Rows(0).Item("jk_ildanga") & "")) Then result = CDbl(Trim(myDt.Rows(0).Item("jk_ildanga") & ""))
                Case Else
                    If IsNumeric(Trim(myDt.Rows(0).Item("jk_bodanga") & "")) Then result = CDbl(Trim(myDt.Rows(0).Item("jk_bodanga") & ""))
            End Select
            jkDangaSeek = result
        End If

        myDt.Dispose : myDt = Nothing
    End Function
    ''' <summary>
    ''' Writes a ys row with fixed defaults and then calls baseJkInsert with the same arguments. A
    ''' blank hCode resets both hCode to "15" and mCode to "10", even when the caller passed an
    ''' mCode. A blank notJumsu becomes "1".
    ''' </summary>
    Public Sub baseInsert(ysCode As String, Ymd As String, yCode As String, ysMyung As String, Danga As Double, Optional hCode As String = "",
                          Optional mCode As String = "", Optional notJumsu As String = "")
        If Trim(hCode) = "" Then
            hCode = "15"
            mCode = "10"
        End If
        If Trim(notJumsu) = "" Then notJumsu = "1"
        Dim Sql As String
        Sql = " REPLACE INTO ys "
        Sql = Sql & " ( ys_code, ys_hmcode, ys_yakgu, ys_sutakgu, ys_yoyangno, ys_bunryu, ys_danwi, ys_dcode, ys_haesu, ys_ilto, ys_day, ys_bucode, ys_skcode, ys_jungji, ys_yewe, "
        Sql = Sql & " ys_gmcode, ys_amp, ys_daycheck, ys_haesucheck, ys_yongbup, ys_jobang, ys_chamgo, ys_sungbun, ys_username, ys_minwg, ys_maxwg, ys_addwg, ys_minilto, ys_addilto, "
        Sql = Sql & " ys_wechk, ys_etc1, ys_etc2, ys_etc3, ys_jinchal, ys_maxilto, ys_etc4, ys_etc5, ys_etc6 ) "
        Sql = Sql & " VALUES ( "
        ' The values are positional against the 38 columns listed above. ys_hmcode is hCode and
        ' mCode joined, for example "1510". ys_yakgu, ys_ilto and ys_day are '1', ys_jobang is a
        ' single space, and ys_etc3 is '000'. ys_maxilto is '0' and ys_etc4 holds notJumsu.
        Sql = Sql & " '" & sqlText(ysCode) & "', '" & sqlText(hCode) & sqlText(mCode) & "', '1', '', '', '', '', '', '', '1', '1', '', '', '', '', '', '', '', '', '', ' ', "
        Sql = Sql & " '', '', '', '', '', '', '', '', '', '', '', '000', '', '0', '" & sqlText(notJumsu) & "', '', '' ) "
        modCommon.My_EXECUTE(modCommon.myCon, Sql, modCommon.WSREC.DBDir)

        ' jbDanga and ilDanga are left at their defaults here, so both prices in the jk row end up
        ' equal to Danga.
        baseJkInsert(ysCode, Ymd, yCode, ysMyung, Danga, hCode, mCode, notJumsu)
End Sub
''' <summary>
''' Writes one jk row and one yj row for the same code and date. A negative jbDanga or ilDanga means
''' "not given" and falls back to Danga. For example, Danga 1000 with ilDanga 800 stores bodanga
''' 1000, jbdanga 1000 and ildanga 800.
''' </summary>
Public Sub baseJkInsert(ysCode As String, Ymd As String, yCode As String, ysMyung As String, Danga As Double, Optional hCode As String = "",
                            Optional mCode As String = "", Optional notJumsu As String = "", Optional jbDanga As Double = -1, Optional ilDanga As Double = -1,
                            Optional isGetIldanga As Boolean = False)
        ' The hCode, mCode and notJumsu defaults are repeated here because this method is also
        ' public and can be called without going through baseInsert.
        If Trim(hCode) = "" Then
            hCode = "15"
            mCode = "10"
        End If
        If Trim(notJumsu) = "" Then notJumsu = "1"
        jbDanga = IIf(jbDanga < 0, Danga, jbDanga)
        ' With isGetIldanga, any ilDanga argument is ignored. The price comes from the latest
        ' earlier jk_ildanga for this code, or from Danga when there is no earlier row.
        If isGetIldanga Then
            ilDanga = jkDangaSeek(ysCode, Ymd, "3", Danga)
        Else
            ilDanga = IIf(ilDanga < 0, Danga, ilDanga)
        End If
        Dim Sql As String
        Sql = " REPLACE INTO jk "
        Sql = Sql & " ( jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_tejang, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_gHcheck, jk_smcheck, "
        Sql = Sql & " jk_naicheck, jk_xraycheck, jk_macheck, jk_ycodecheck, jk_bodanga, jk_bokdanga, jk_bosdanga, jk_jbdanga, jk_jbkdanga, jk_jbsdanga, jk_ildanga, jk_noincheck, "
        Sql = Sql & " jk_extend, jk_daeche, jk_username, jk_addPct, jk_minusPct, jk_dur, jk_age, jk_agedanwi, jk_etc1, jk_etc2, jk_etc3 ) "
        Sql = Sql & " VALUES ( "
        ' ysMyung fills both name columns. The three Gu columns get '0' and the three gasan
        ' columns get '1', which are values jkReadFromDr keeps as they are.
        Sql = Sql & " '" & sqlText(ysCode) & "', '" & sqlText(Ymd) & "', '" & sqlText(yCode) & "', '" & sqlText(ysMyung) & "', '" & sqlText(ysMyung) & "', '0',  '0', '1', '0', '1', '0', '1', "
        ' Danga, jbDanga and ilDanga are Doubles concatenated inside quotes, so they are stored
        ' from their default string form.
        Sql = Sql & " '', '', '', '', '', '', '" & Danga & "', '0', '0', '" & jbDanga & "', '0', '0', '" & ilDanga & "', '', '', '', '', '0', '0', '', "
        Sql = Sql & " '', '', '', '', '' ) "
        modCommon.My_EXECUTE(modCommon.myCon, Sql, modCommon.WSREC.DBDir)

        ' The yj row repeats the code, yCode, name, mCode, Danga and Ymd from the jk row. It also
        ' uses the same '000' and notJumsu values in ys_etc3 and ys_etc4 as the ys row. ys_hcode
        ' is written as ''.
        Sql = " REPLACE INTO yj "
        Sql = Sql & " ( ys_code, jk_ycode, jk_kormyung, ys_hcode, ys_mcode, jk_bodanga, jk_tejang, ys_yewe, jk_bogu, jk_bogasan, jk_ymd, ys_jungji, ys_bunryu, ys_yakgu, ys_wechk, ys_etc1, "
        Sql = Sql & " ys_etc2, ys_jinchal, ys_etc3, ys_etc4 ) "
        Sql = Sql & " VALUES ( "
        Sql = Sql & " '" & sqlText(ysCode) & "', '" & sqlText(yCode) & "', '" & sqlText(ysMyung) & "', '', '" & sqlText(mCode) & "', '" & Danga & "', '0', '', '', '1', '" & sqlText(Ymd) & "', '', '', '1', '', '', '', '', '000', '" & sqlText(notJumsu) & "' ) "
        modCommon.My_EXECUTE(modCommon.myCon, Sql, modCommon.WSREC.DBDir)
    End Sub

    ''' <summary>
    ''' Does for hys what baseInsert does for ys, and then calls hBaseJkInsert. It applies the same
    ''' hCode, mCode and notJumsu defaults. Blank text columns here get a single space instead of an
    ''' empty string.
    ''' </summary>
    Public Sub hBaseInsert(ysCode As String, Ymd As String, yCode As String, ysMyung As String, Danga As Double, Optional hCode As String = "",
                          Optional mCode As String = "", Optional notJumsu As String = "")
        If Trim(hCode) = "" Then
            hCode = "15"
            mCode = "10"
        End If
        If Trim(notJumsu) = "" Then notJumsu = "1"
        Dim Sql As String
        Sql = " REPLACE INTO hys "
        Sql = Sql & " ( ys_code, ys_hmcode, ys_yakgu, ys_sutakgu, ys_yoyangno, ys_bunryu, ys_danwi, ys_dcode, ys_haesu, ys_ilto, ys_day, ys_bucode, ys_skcode, ys_jungji, ys_yewe, "
        Sql = Sql & " ys_gmcode, ys_amp, ys_daycheck, ys_haesucheck, ys_yongbup, ys_jobang, ys_chamgo, ys_sungbun, ys_username, ys_minwg, ys_maxwg, ys_addwg, ys_minilto, ys_addilto, "
        Sql = Sql & " ys_wechk, ys_spcode, ys_hchk, ys_notldrg, ys_bigup, ys_bohoon, ys_jinchal, ys_maxilto, ys_notjumsu, ys_childilto1, ys_childilto2, ys_childilto3, ys_childilto4, "
        Sql = Sql & " ys_subchk, ys_basis, ys_etc1, ys_etc2, ys_etc3, ys_etc4, ys_etc5 ) "
        Sql = Sql & " VALUES ( "
        ' The values line up with 49 columns. After the blanks, ys_notldrg, ys_bigup and ys_bohoon
        ' get '0', ys_maxilto gets 0, ys_notjumsu holds notJumsu, and the four childilto columns
        ' get 0.
        Sql = Sql & " '" & sqlText(ysCode) & "', '" & sqlText(hCode) & sqlText(mCode) & "', '1', ' ', ' ', ' ', ' ', ' ', ' ', '1', '1', ' ', ' ', ' ', ' ', ' ', ' ', ' ', ' ', ' ', ' ', ' ', ' ', ' ', "
        Sql = Sql & " ' ', ' ', ' ', ' ', ' ', ' ', ' ', ' ', '0', '0', '0', ' ', 0, '" & sqlText(notJumsu) & "', 0, 0, 0, 0, ' ', ' ', ' ', ' ', ' ', ' ', ' ' ) "
        modCommon.My_EXECUTE(modCommon.myCon, Sql, modCommon.WSREC.DBDir)

        hBaseJkInsert(ysCode, Ymd, yCode, ysMyung, Danga, hCode, mCode, notJumsu)
    End Sub
    ''' <summary>
    ''' Mirrors baseJkInsert for the hjk and hyj tables and uses the same -1 sentinels. The
    ''' earlier-price lookup passes True, so it reads hjk instead of jk.
    ''' </summary>
    Public Sub hBaseJkInsert(ysCode As String, Ymd As String, yCode As String, ysMyung As String, Danga As Double, Optional hCode As String = "",
                            Optional mCode As String = "", Optional notJumsu As String = "", Optional jbDanga As Double = -1, Optional ilDanga As Double = -1,
                            Optional isGetIldanga As Boolean = False)
        If Trim(hCode) = "" Then
            hCode = "15"
            mCode = "10"
        End If
        If Trim(notJumsu) = "" Then notJumsu = "1"
        jbDanga = IIf(jbDanga < 0, Danga, jbDanga)
        If isGetIldanga Then
            ilDanga = jkDangaSeek(ysCode, Ymd, "3", Danga, True)
        Else
            ilDanga = IIf(ilDanga < 0, Danga, ilDanga)
        End If
        Dim Sql As String
        Sql = " REPLACE INTO hjk "
        Sql = Sql & " ( jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_tejang, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_gHcheck, jk_smcheck, "
        Sql = Sql & " jk_naicheck, jk_xraycheck, jk_macheck, jk_ycodecheck, jk_bodanga, jk_bokdanga, jk_bosdanga, jk_jbdanga, jk_jbkdanga, jk_jbsdanga, jk_ildanga, "
        Sql = Sql & " jk_noincheck, jk_extend, jk_daeche, jk_username, jk_addPct, jk_minusPct, jk_dur, jk_age, jk_agedanwi, jk_etc1, jk_etc2, jk_etc3 ) "
        Sql = Sql & " VALUES ( "
        Sql = Sql & " '" & sqlText(ysCode) & "', '" & sqlText(Ymd) & "', '" & sqlText(yCode) & "', '" & sqlText(ysMyung) & "', '" & sqlText(ysMyung) & "', '0',  '0', '1', '0', '1', '0', '1', "
        ' Blank text columns are written as a single space, matching hBaseInsert. Gu and gasan get
        ' the same '0' and '1' values as in baseJkInsert.
        Sql = Sql & " ' ', ' ', ' ', ' ', ' ', ' ', '" & Danga & "', '0', '0', '" & jbDanga & "', '0', '0', '" & ilDanga & "', ' ', ' ', ' ', ' ', '0', '0', ' ', "
        Sql = Sql & " ' ', ' ', ' ', ' ', ' ' ) "
        modCommon.My_EXECUTE(modCommon.myCon, Sql, modCommon.WSREC.DBDir)

        ' Unlike the yj row, the hyj row stores hCode in ys_hcode. It also writes '0' into
        ' ys_notldrg, ys_bigup and ys_bohoon, and notJumsu into ys_notjumsu.
        Sql = " REPLACE INTO hyj "
        Sql = Sql & " ( ys_code, jk_ycode, jk_kormyung, ys_hcode, ys_mcode, jk_bodanga, jk_tejang, ys_yewe, jk_bogu, jk_bogasan, jk_ymd, ys_jungji, ys_bunryu, ys_yakgu, ys_wechk, ys_hchk, "
        Sql = Sql & " ys_notldrg, ys_bigup, ys_bohoon, ys_jinchal, ys_notjumsu, ys_basis, ys_etc1, ys_etc2, ys_etc3 ) "
        Sql = Sql & " VALUES ( "
        Sql = Sql & " '" & sqlText(ysCode) & "', '" & sqlText(yCode) & "', '" & sqlText(ysMyung) & "', '" & sqlText(hCode) & "', '" & sqlText(mCode) & "', '" & Danga & "', '', '', '0', '1', '" & sqlText(Ymd) & "', '', '', '1', '', '', "
        Sql = Sql & " '0', '0', '0', '', '" & sqlText(notJumsu) & "', '', '', '', '' ) "
        modCommon.My_EXECUTE(modCommon.myCon, Sql, modCommon.WSREC.DBDir)
    End Sub
    ''' <summary>
    ''' Assigns every field of hYakjaeRecord, so no Initialize call is needed. Myung and Sungbun
    ''' pass through modCommon.GetStr with 0, and the other columns are only trimmed.
    ''' </summary>
    Public Function hyjReadFromDr(dR As DataRow) As hYakjaeRecord
        Dim ys As New hYakjaeRecord
        ys.Gubun = Trim(dR!hyj_gubun & "")
        ys.Code = Trim(dR!hyj_code & "")
        ys.Myung = modCommon.GetStr(Trim(dR!hyj_myung & ""), 0)
        ys.AutoIn = Trim(dR!hyj_autoin & "")
        ys.Sungbun = modCommon.GetStr(Trim(dR!hyj_sungbun & ""), 0)
        ys.Yongdo = Trim(dR!hyj_yongdo & "")
        ys.Yakri = Trim(dR!hyj_yakri & "")
        ys.Chamgo = Trim(dR!hyj_chamgo & "")
        ys.Etc1 = Trim(dR!hyj_etc1 & "")
        ys.Etc2 = Trim(dR!hyj_etc2 & "")
        ys.Etc3 = Trim(dR!hyj_etc3 & "")
        ys.Etc4 = Trim(dR!hyj_etc4 & "")
        ys.Etc5 = Trim(dR!hyj_etc5 & "")
        Return ys
    End Function
    ''' <summary>
    ''' This is a value type, so each reader returns its own copy. Fields that are never assigned
    ''' remain Nothing until Initialize sets every string to "" and MaxIlto to 0.
    ''' </summary>
    Public Structure ysRecord
        Dim Code As String
        Dim hmCode As String
        Dim Yakgu As String
        Dim sutakGu As String
        Dim Yoyangno As String
        Dim Bunryu As String
        Dim Danwi As String
        Dim DCode As String
        Dim Haesu As String
        Dim Ilto As String
        Dim Day As String
        Dim buCode As String
        Dim skCode As String
        Dim Jungji As String
        Dim Yewe As String
        Dim gmCode As String
        Dim Amp As String
        Dim DayCheck As String
        Dim HaesuCheck As String
        Dim Yongbup As String
        Dim Jobang As String
        Dim Chamgo As String
        Dim Sungbun As String
        Dim Username As String
        Dim Minwg As String
        Dim Maxwg As String
        Dim Addwg As String
        Dim MinIlto As String
        Dim AddIlto As String
        Dim WeChk As String

        Dim Jinchal As String
        Dim MaxIlto As Double

        Dim Etc1 As String
        Dim Etc2 As String
        Dim Etc3 As String
        Dim Etc4 As String
        Dim Etc5 As String
        Dim Etc6 As String

        Dim acctDept As String
        Dim acctMyung As String

        Dim Etc7 As String
        Dim Etc8 As String
        Dim Etc9 As String
        Dim Etc10 As String

        Dim productCode As String


        Dim Special As String
        Dim notBatch As String

        Dim Etc11 As String
        Dim Etc12 As String
        Dim Etc13 As String
        Dim Etc14 As String
        Dim Etc15 As String
        Dim Etc16 As String
        Dim Etc17 As String
        Dim Etc18 As String
        Dim Etc19 As String
        Dim Etc20 As String
        Dim notActing As String

        Dim nClass As String
        Dim lClass As String
        Dim mClass As String
        Dim sClass As String

        ''' <summary>
        ''' Every field declared above is reset here, including those ysReadFromDr never reads. Any
        ''' new field needs a line here too.
        ''' </summary>
        Public Sub Initialize()
            Code = "" : hmCode = "" : Yakgu = "" : sutakGu = "" : Yoyangno = "" : Bunryu = "" : Danwi = ""
            DCode = "" : Haesu = "" : Ilto = "" : Day = "" : buCode = "" : skCode = ""
            Jungji = "" : Yewe = "" : gmCode = "" : Amp = "" : DayCheck = "" : HaesuCheck = ""
            Yongbup = "" : Jobang = "" : Chamgo = "" : Sungbun = "" : Username = ""
            Minwg = "" : Maxwg = "" : Addwg = "" : MinIlto = "" : AddIlto = ""
            WeChk = "" : Jinchal = "" : MaxIlto = 0
            Etc1 = "" : Etc2 = "" : Etc3 = "" : Etc4 = "" : Etc5 = "" : Etc6 = ""
            acctDept = "" : acctMyung = ""
            Etc7 = "" : Etc8 = "" : Etc9 = "" : Etc10 = ""
            productCode = "" : Special = "" : notBatch = ""
            Etc11 = "" : Etc12 = "" : Etc13 = "" : Etc14 = "" : Etc15 = "" : Etc16 = "" : Etc17 = ""
            Etc18 = "" : Etc19 = "" : Etc20 = "" : notActing = ""
            nClass = "" : lClass = "" : mClass = "" : sClass = ""
        End Sub

    End Structure 'ysRecord

    ''' <summary>
    ''' AddPct and MinusPct are Integer here but String in hjkRecord, so code that copies between
    ''' the two record types needs a conversion. Every price field is Double.
    ''' </summary>
    Public Structure jkRecord
        Dim Code As String
        Dim Ymd As String
        Dim yCode As String
        Dim korMyung As String
        Dim engMyung As String
        Dim engName As String
        Dim Tejang As Double
        Dim boGu As String
        Dim boGasan As String
        Dim jbGu As String
        Dim jbGasan As String
        Dim sjGu As String
        Dim sjGasan As String
        Dim GhCheck As String
        Dim SmCheck As String
        Dim NaiCheck As String
        Dim XrayCheck As String
        Dim MaCheck As String
        Dim yCodeCheck As String

        Dim BoDanga As Double
        Dim BoKDanga As Double
        Dim BoSDanga As Double

        Dim jbDanga As Double
        Dim JbKDanga As Double
        Dim JbSDanga As Double

        Dim IlDanga As Double

        Dim NoinCheck As String
        Dim Extend As String
        Dim Daeche As String
        Dim Username As String
        Dim AddPct As Integer
        Dim MinusPct As Integer
        Dim Dur As String
        Dim Age As String
        Dim ageDanwi As String
        Dim Etc1 As String
        Dim Etc2 As String
        Dim Etc3 As String

        Dim Multiple As String

        Dim Etc4 As String
        Dim Etc5 As String
        Dim Etc6 As String
        Dim Etc7 As String
        Dim Etc8 As String
        Dim Etc9 As String
        Dim Etc10 As String

        ''' <summary>
        ''' This gives jkReadFromDr a fully defined record before it overwrites fields one by one.
        ''' </summary>
        Public Sub Initialize()
            Code = "" : Ymd = "" : yCode = "" : korMyung = "" : engMyung = "" : engName = "" : Tejang = 0
            boGu = "" : boGasan = "" : jbGu = "" : jbGasan = "" : sjGu = "" : sjGasan = ""
            GhCheck = "" : SmCheck = "" : NaiCheck = "" : XrayCheck = "" : MaCheck = "" : yCodeCheck = ""
            BoDanga = 0 : BoKDanga = 0 : BoSDanga = 0
            jbDanga = 0 : JbKDanga = 0 : JbSDanga = 0
            IlDanga = 0
            NoinCheck = "" : Extend = "" : Daeche = "" : Username = ""
            AddPct = 0 : MinusPct = 0 : Dur = "" : Age = "" : ageDanwi = ""
            Etc1 = "" : Etc2 = "" : Etc3 = ""
            Multiple = ""
            Etc4 = "" : Etc5 = "" : Etc6 = "" : Etc7 = "" : Etc8 = "" : Etc9 = "" : Etc10 = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Holds the same base fields as ysRecord, plus the extra columns that hysReadFromDr reads and
    ''' hBaseInsert writes. The childIlto fields are numeric, while the other flags are strings.
    ''' </summary>
    Public Structure hysRecord
        Dim Code As String
        Dim hmCode As String
        Dim Yakgu As String
        Dim sutakGu As String
        Dim Yoyangno As String
        Dim Bunryu As String
        Dim Danwi As String
        Dim DCode As String
        Dim Haesu As String
        Dim Ilto As String
        Dim Day As String
        Dim buCode As String
        Dim skCode As String
        Dim Jungji As String
        Dim Yewe As String
        Dim gmCode As String
        Dim Amp As String
        Dim DayCheck As String
        Dim HaesuCheck As String
        Dim Yongbup As String
        Dim Jobang As String
        Dim Chamgo As String
        Dim Sungbun As String
        Dim Username As String
        Dim Minwg As String
        Dim Maxwg As String
        Dim Addwg As String
        Dim MinIlto As String
        Dim AddIlto As String
        Dim WeChk As String

        Dim spCode As String
        Dim hChk As String
        Dim notLDRG As String
        Dim Bigup As String
        Dim boHoon As String

        Dim Jinchal As String
        Dim MaxIlto As Double
        Dim notJumsu As String

        Dim childIlto1 As Double
        Dim childIlto2 As Double
        Dim childIlto3 As Double
        Dim childIlto4 As Double

        Dim subChk As String
        Dim Basis As String

        Dim Etc1 As String
        Dim Etc2 As String
        Dim Etc3 As String
        Dim Etc4 As String
        Dim Etc5 As String

        Dim nClass As String
        Dim lClass As String
        Dim mClass As String
        Dim sClass As String

        ''' <summary>
        ''' Resets all fields, so nClass to sClass, which hysReadFromDr leaves untouched, come out
        ''' as "".
        ''' </summary>
        Public Sub Initialize()
            Code = "" : hmCode = "" : Yakgu = "" : sutakGu = "" : Yoyangno = "" : Bunryu = "" : Danwi = ""
            DCode = "" : Haesu = "" : Ilto = "" : Day = "" : buCode = "" : skCode = ""
            Jungji = "" : Yewe = "" : gmCode = "" : Amp = "" : DayCheck = "" : HaesuCheck = ""
            Yongbup = "" : Jobang = "" : Chamgo = "" : Sungbun = "" : Username = ""
            Minwg = "" : Maxwg = "" : Addwg = "" : MinIlto = "" : AddIlto = ""
            WeChk = "" : spCode = "" : hChk = "" : notLDRG = "" : Bigup = "" : boHoon = ""
            Jinchal = "" : MaxIlto = 0 : notJumsu = ""
            childIlto1 = 0 : childIlto2 = 0 : childIlto3 = 0 : childIlto4 = 0
            subChk = "" : Basis = ""
            Etc1 = "" : Etc2 = "" : Etc3 = "" : Etc4 = "" : Etc5 = ""
            nClass = "" : lClass = "" : mClass = "" : sClass = ""
        End Sub
    End Structure

    ''' <summary>
    ''' This has the same layout as jkRecord up to Etc3, with AddPct and MinusPct as strings. It has
    ''' no Multiple or Etc4 to Etc10.
    ''' </summary>
    Public Structure hjkRecord
        Dim Code As String
        Dim Ymd As String
        Dim yCode As String
        Dim korMyung As String
        Dim engMyung As String
        Dim engName As String
        Dim Tejang As Double
        Dim boGu As String
        Dim boGasan As String
        Dim jbGu As String
        Dim jbGasan As String
        Dim sjGu As String
        Dim sjGasan As String
        Dim GhCheck As String
        Dim SmCheck As String
        Dim NaiCheck As String
        Dim XrayCheck As String
        Dim MaCheck As String
        Dim yCodeCheck As String

        Dim BoDanga As Double
        Dim BoKDanga As Double
        Dim BoSDanga As Double

        Dim jbDanga As Double
        Dim JbKDanga As Double
        Dim JbSDanga As Double

        Dim IlDanga As Double

        Dim NoinCheck As String
        Dim Extend As String
        Dim Daeche As String
        Dim Username As String
        Dim AddPct As String
        Dim MinusPct As String
        Dim Dur As String
        Dim Age As String
        Dim ageDanwi As String
        Dim Etc1 As String
        Dim Etc2 As String
        Dim Etc3 As String
        ''' <summary>
        ''' AddPct and MinusPct start as "" here, where jkRecord starts them at 0.
        ''' </summary>
        Public Sub Initialize()
            Code = "" : Ymd = "" : yCode = "" : korMyung = "" : engMyung = "" : engName = "" : Tejang = 0
            boGu = "" : boGasan = "" : jbGu = "" : jbGasan = "" : sjGu = "" : sjGasan = ""
            GhCheck = "" : SmCheck = "" : NaiCheck = "" : XrayCheck = "" : MaCheck = "" : yCodeCheck = ""
            BoDanga = 0 : BoKDanga = 0 : BoSDanga = 0
            jbDanga = 0 : JbKDanga = 0 : JbSDanga = 0
            IlDanga = 0
            NoinCheck = "" : Extend = "" : Daeche = "" : Username = ""
            AddPct = "" : MinusPct = "" : Dur = "" : Age = "" : ageDanwi = ""
            Etc1 = "" : Etc2 = "" : Etc3 = ""
        End Sub

    End Structure

    ''' <summary>
    ''' Holds numeric fields in groups of four alongside o-prefixed and n-prefixed counterparts of
    ''' the main values. Initialize sets every string to "" and every number to 0.
    ''' </summary>
    Public Structure DRGRecord
        Dim yCode As String
        Dim Ymd As String
        Dim Avg As Double
        Dim Down As Double
        Dim Up As Double
        Dim pCent As Double
        Dim sJumsu1 As Double
        Dim sJumsu2 As Double
        Dim sJumsu3 As Double
        Dim sJumsu4 As Double
        Dim jJumsu1 As Double
        Dim jJumsu2 As Double
        Dim jJumsu3 As Double
        Dim jJumsu4 As Double

        Dim Myung As String
        Dim JumDanga As Double
        Dim mJumDanga As Double
        Dim lJumDanga As Double

        Dim Mdc As String
        Dim Hyung As String
        Dim Code As String
        Dim Ibsu As Integer
        Dim skCode As String
        Dim sJumsu As Double
        Dim jJumsu As Double
        Dim Chong As Double
        Dim Bon As Double
        Dim Chung As Double
        Dim Yul As Integer

        Dim oyCode As String
        Dim oMyung As String
        Dim oYmd As String
        Dim oAvg As Double
        Dim oDown As Double
        Dim oUp As Double
        Dim oPCent As Double
        Dim oJumsu1 As Double
        Dim oJumsu2 As Double
        Dim oJumsu3 As Double
        Dim oJumsu4 As Double
        Dim oJumDanga As Double
        Dim omJumDanga As Double
        Dim olJumDanga As Double
        Dim oYul As Integer
        Dim oJumsu As Double
        Dim oChong As Double
        Dim oBon As Double
        Dim oChung As Double

        Dim nChong As Double
        Dim nBon As Double
        Dim nChung As Double

        Dim aJumsu1 As Double
        Dim aJumsu2 As Double
        Dim aJumsu3 As Double
        Dim aJumsu4 As Double

        Dim gJumsu1 As Double
        Dim gJumsu2 As Double
        Dim gJumsu3 As Double
        Dim gJumsu4 As Double

        Dim jDanga1 As Double
        Dim jDanga2 As Double
        Dim jDanga3 As Double
        Dim jDanga4 As Double
        Public Sub Initialize()
            yCode = "" : Ymd = "" : Avg = 0 : Down = 0 : Up = 0 : pCent = 0
            sJumsu1 = 0 : sJumsu2 = 0 : sJumsu3 = 0 : sJumsu4 = 0
            jJumsu1 = 0 : jJumsu2 = 0 : jJumsu3 = 0 : jJumsu4 = 0
            Myung = "" : JumDanga = 0 : mJumDanga = 0 : lJumDanga = 0
            Mdc = "" : Hyung = "" : Code = "" : Ibsu = 0
            skCode = "" : sJumsu = 0 : jJumsu = 0 : Chong = 0 : Bon = 0 : Chung = 0 : Yul = 0

            oyCode = "" : oMyung = "" : oYmd = "" : oAvg = 0 : oDown = 0 : oUp = 0 : oPCent = 0
            oJumsu1 = 0 : oJumsu2 = 0 : oJumsu3 = 0 : oJumsu4 = 0
            oJumDanga = 0 : omJumDanga = 0 : olJumDanga = 0 : oYul = 0 : oJumsu = 0 : oChong = 0 : oBon = 0 : oChung = 0 : nChong = 0 : nBon = 0 : nChung = 0

            aJumsu1 = 0 : aJumsu2 = 0 : aJumsu3 = 0 : aJumsu4 = 0
            gJumsu1 = 0 : gJumsu2 = 0 : gJumsu3 = 0 : gJumsu4 = 0
            jDanga1 = 0 : jDanga2 = 0 : jDanga3 = 0 : jDanga4 = 0
        End Sub

    End Structure
''' <summary>
''' The readers fill only Code through sBunryu. hCode through Child are not taken from suga columns
''' in this module, so they keep the Initialize values.
''' </summary>
Public Structure sugaRecord
    Dim Code As String
    Dim Ymd As String
    Dim Bunryu As String
    Dim korMyung As String
    Dim engMyung As String
    Dim Gasan As String
    Dim Susul As String
    Dim lDanga As Double
    Dim Danga As Double
    Dim yDanga As Double
    Dim Jumsu As Double
    Dim Sanmyung As String
    Dim Jang As String
    Dim Subs As String
    Dim sBunryu As String

    Dim hCode As String
    Dim mCode As String
    Dim Gubun As String
    Dim Gu As String
    Dim Multiple As String
    Dim Jungji As String
    Dim Index As String
    Dim gIndex As String
    Dim Gonghyu As String
    Dim Simya As String
    Dim Nai As String
    Dim Noin As String
    Dim Ilban As String
    Dim Hyungbu As String
    Dim Sunghyung As String
    Dim Neuro As String
    Dim Check As String
    Dim jaboNot As String
    Dim jaboSelect As String
    Dim jaboList As String
    Dim lDrg As String
    Dim wDrg As String
    Dim Jabo As String
    Dim Change As String
    Dim ER As String
    Dim Xray As String
    Dim Drg As String
    Dim Quality As String
    Dim hmChange As String
    Dim spCode As String
    Dim Np As String
    Dim Hemo As String
    Dim Child As String
    Public Sub Initialize()
        Code = "" : Ymd = "" : Bunryu = "" : korMyung = "" : engMyung = ""
        Gasan = "" : Susul = "" : lDanga = 0 : Danga = 0 : yDanga = 0 : Jumsu = 0
        Sanmyung = "" : Jang = "" : Subs = "" : sBunryu = ""
        ' Multiple, Index, gIndex and the flag fields after them start as "0" rather than "".
        ' hCode, mCode, Gubun, Gu, Jungji and spCode start as "".
        hCode = "" : mCode = "" : Gubun = "" : Gu = "" : Multiple = "0" : Jungji = "" : Index = "0"
        gIndex = "0" : Gonghyu = "0" : Simya = "0" : Nai = "0" : Noin = "0" : Ilban = "0"
        Hyungbu = "0" : Sunghyung = "0" : Neuro = "0" : Check = "0" : jaboNot = "0" : jaboSelect = "0" : jaboList = "0"
        lDrg = "0" : wDrg = "0" : Jabo = "0" : Change = "0" : ER = "0" : Xray = "0" : Drg = "0" : Quality = "0" : hmChange = "0" : spCode = ""
        Np = "0" : Hemo = "0" : Child = "0"
    End Sub

End Structure 'sugaRecord
    ''' <summary>
    ''' hyaRReadFromDr assigns all of these fields itself, so the record is usable even though that
    ''' reader skips Initialize.
    ''' </summary>
    Public Structure hYakgaRecord
        Dim Code As String
        Dim Ymd As String
        Dim Myung As String
        Dim siteCode As String
        Dim Site As String

        Dim Danwi As String
        Dim Content As String
        Dim Danga As Double
        Dim oCode As String
        Dim Gubun As String
        Dim Sungbun As String

        Dim Etc1 As String
        Dim Etc2 As String
        Dim Etc3 As String
        Dim Etc4 As String
        Dim Etc5 As String
        Public Sub Initialize()
            Code = "" : Ymd = "" : Myung = "" : siteCode = "" : Site = ""
            Danwi = "" : Content = "" : Danga = 0 : oCode = "" : Gubun = ""
            Sungbun = ""
            Etc1 = "" : Etc2 = "" : Etc3 = "" : Etc4 = "" : Etc5 = ""
        End Sub
    End Structure 'hYakgaRecord
    ''' <summary>
    ''' Initialize sets every string to "" and Danga, Tejang, jbDanga and IlDanga to 0. None of the
    ''' readers in this module fill this record.
    ''' </summary>
    Public Structure yakgaRecord
        Dim Code As String
        Dim Ymd As String
        Dim delGu As String
        Dim Danga As Double
        Dim Tejang As Double
        Dim Toyeo As String
        Dim Myung As String
        Dim Fixed As String
        Dim Danwi As String
        Dim Site As String
        Dim Bunryu As String
        Dim Sungbun As String
        Dim Junmun As String
        Dim TejangGu As String
        Dim Dongdeung As String
        Dim Daeche As String
        Dim Yewe1 As String
        Dim Yewe2 As String
        Dim Yewe3 As String
        Dim Jojegu As String
        Dim Bigub As String

        Dim Dur As String
        Dim Age As String
        Dim ageDanwi As String
        Dim Cymd As String
        Dim Etc1 As String
        Dim Etc2 As String
        Dim Etc3 As String

        Dim siteCode As String
        Dim Gu As String
        Dim Yewe As String
        Dim Bohun As String
        Dim jbDanga As Double
        Dim IlDanga As Double
        Dim Rarity As String
        Dim yaNot As String
        Dim Etc4 As String
        Dim Etc5 As String
        Dim Etc6 As String

        Public Sub Initialize()
            Code = "" : Ymd = "" : delGu = "" : Danga = 0 : Tejang = 0 : Toyeo = "" : Myung = "" : Fixed = "" : Danwi = "" : Site = ""
            Bunryu = "" : Sungbun = "" : Junmun = "" : TejangGu = "" : Dongdeung = "" : Daeche = ""
            Yewe1 = "" : Yewe2 = "" : Yewe3 = "" : Jojegu = "" : Bigub = ""
            Dur = "" : Age = "" : ageDanwi = "" : Cymd = ""
            Etc1 = "" : Etc2 = "" : Etc3 = ""
            siteCode = "" : Gu = "" : Yewe = "" : Bohun = "" : jbDanga = 0 : IlDanga = 0 : Rarity = "" : yaNot = ""
            Etc4 = "" : Etc5 = "" : Etc6 = ""
        End Sub
    End Structure 'yakgaRecord

    ''' <summary>
    ''' Initialize resets all ten fields to "" or 0.
    ''' </summary>
    Public Structure jaeryoRecord
        Dim Code As String
        Dim Ymd As String
        Dim Myung As String
        Dim Size As String
        Dim Danwi As String
        Dim Danga As Double
        Dim Site As String
        Dim Jaejil As String
        Dim suibSite As String
        Dim Gupyeo As String
        Public Sub Initialize()
            Code = "" : Ymd = "" : Myung = "" : Size = "" : Danwi = "" : Danga = 0 : Site = "" : Jaejil = "" : suibSite = "" : Gupyeo = ""
        End Sub
    End Structure 'jaeryoRecord
    ''' <summary>
    ''' The fields match, one for one and in order, the basejumsu columns that baseJumsuAdd writes.
    ''' </summary>
    Public Structure baseJumsuRecord
        Dim Index As String
        Dim subIndex As String
        Dim Ymd As String
        Dim Jumsu As Double
        Dim Gasanyul4 As Double
        Dim Gasanyul5 As Double
        Dim Gasanyul6 As Double
        Dim Gasanyul7 As Double
        Dim Gasanyul8 As Double
        Public Sub Initialize()
            ' subIndex defaults to "0", the same value the short baseJumsuAdd overload passes.
            Index = "" : subIndex = "0" : Ymd = "" : Jumsu = 0 : Gasanyul4 = 0 : Gasanyul5 = 0 : Gasanyul6 = 0 : Gasanyul7 = 0 : Gasanyul8 = 0
        End Sub
    End Structure
    ''' <summary>
    ''' The fields match the hyj_ columns that hyjReadFromDr copies, in the same order.
    ''' </summary>
    Public Structure hYakjaeRecord
        Dim Gubun As String
        Dim Code As String
        Dim Myung As String
        Dim AutoIn As String
        Dim Sungbun As String
        Dim Yongdo As String
        Dim Yakri As String
        Dim Chamgo As String
        Dim Etc1 As String
        Dim Etc2 As String
        Dim Etc3 As String
        Dim Etc4 As String
        Dim Etc5 As String

        Public Sub Initialize()
            Gubun = "" : Code = "" : Myung = "" : AutoIn = "" : Sungbun = "" : Yongdo = "" : Yakri = "" : Chamgo = ""
            Etc1 = "" : Etc2 = "" : Etc3 = "" : Etc4 = "" : Etc5 = ""
        End Sub
    End Structure

End Module
