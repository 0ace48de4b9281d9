' Queues SQL updates that set a single flag character in ys_etc3 for the items a given record
' links to, and picks a unit price from that record. updateSugaOption only appends statements to
' the caller's list and never runs them; the tHanbang switch moves it to the h-prefixed tables and
' the 8th position instead of the 18th. getDanga prefers the record's Jumsu and otherwise falls
' back to getMedicalDanga.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports cspModCommon.modCommon
Imports cspModComSpread.ModComSpread
Imports cspVarSetup


Partial Module modVersionConverio

    Private Sub updateSugaOption(ByVal suR As sugaRecord, upLists As List(Of String), Optional tHanbang As Boolean = False)
        Dim dt As DataTable
        Dim sqlQuery As String
        Dim upSql As String
        Dim ysCode As String
        Dim etc3 As String
        Dim ysTable As String = If(tHanbang, "hys", "ys")
        Dim jkTable As String = If(tHanbang, "hjk", "jk")


        ' Single quotes are doubled so codes containing a quote still form valid SQL; DISTINCT
        ' keeps one update per code/etc3 pair.
        sqlQuery = $" SELECT DISTINCT ys_code, ys_etc3 FROM {ysTable} y, {jkTable} j 
    WHERE ys_code = jk_code
    AND ys_yakgu = '1'
    AND jk_ycode = '{Replace(suR.Code & "", "'", "''")}'
    AND jk_ymd <= '{Replace(suR.Ymd & "", "'", "''")}'
    AND Left(jk_code, 5) <> 'ZZZ90' "

        dt = My_SELECT(myCon, sqlQuery, WSREC.DBDir)

        ' With no matching rows, nothing is added to upLists.
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Exit Sub
        End If

        For Each dr As DataRow In dt.Rows
            ysCode = Trim(dr("ys_code") & "")
            etc3 = Trim(dr("ys_etc3") & "")
            If tHanbang Then
                etc3 = ysCheckSeek(etc3, 8)
                ' Only the 8th character (Oriental) or 18th character (Western) is set to "1".
                ' Anything after that position is kept as stored.
                etc3 = Left(etc3, 7) + "1" + Mid(Trim(dr("ys_etc3") & ""), 9)
            Else
                etc3 = ysCheckSeek(etc3, 18)
                ' The tail comes from the original trimmed column, not from ysCheckSeek's result,
                ' so only the first 17 characters can be changed by that call.
                etc3 = Left(etc3, 17) + "1" + Mid(Trim(dr("ys_etc3") & ""), 19)
            End If
            upSql = $" UPDATE {ysTable} SET "
            upSql = upSql + " ys_etc3 = '" & Replace(etc3, "'", "''") & "' "
            upSql = upSql + " WHERE ys_code = '" & Replace(ysCode, "'", "''") & "' ; "

            ' The caller must run the collected statements.
            upLists.Add(upSql)
        Next
        dt.Dispose()
        dt = Nothing
    End Sub

    Public Function getDanga(ByVal suR As sugaRecord, ByVal Yakgu As String, ByVal notJumsu As String) As Double
        ' This is a string comparison, so Yakgu "3" takes this branch but "10" does not.
        If Trim(notJumsu) = "1" Or Trim(Yakgu) > "2" Then
            getDanga = getMedicalDanga(suR)
        ElseIf suR.Jumsu <> 0 Then
            getDanga = suR.Jumsu
        Else
            getDanga = getMedicalDanga(suR)
        End If
    End Function

    Public Function getMedicalDanga(ByVal suR As sugaRecord) As Double
        ' The fallback order depends on Local (case-insensitive). For example, with Local "M", a
        ' non-is요양정신병원 record, Danga 0 and yDanga 1200, the result is 1200. If all three prices
        ' are zero, it returns 0.
        If UCase(WSREC.Local) = "M" Then
            If is요양정신병원 Then
                getMedicalDanga = suR.yDanga
                If getMedicalDanga = 0 Then getMedicalDanga = suR.Danga
                If getMedicalDanga = 0 Then getMedicalDanga = suR.lDanga
            Else
                getMedicalDanga = suR.Danga
                If getMedicalDanga = 0 Then getMedicalDanga = suR.yDanga
                If getMedicalDanga = 0 Then getMedicalDanga = suR.lDanga
            End If
        Else
            getMedicalDanga = suR.lDanga
            If getMedicalDanga = 0 Then getMedicalDanga = suR.yDanga
            If getMedicalDanga = 0 Then getMedicalDanga = suR.Danga
        End If
    End Function

End Module
