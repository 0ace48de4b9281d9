' The program's start: reads the settings, opens the local database and shows the screen for the
' release named on the command line ("calviTix.exe V10081410", or with "/auto" to run it at once).
Module modMain
    Public Sub Main(ByVal args() As String)
        If args.Length = 0 Then
            MsgBox("변환할 버전이 없습니다.", MsgBoxStyle.Information, "eClick")
            Exit Sub
        End If
        Dim frm As frmVersionConversion = openScreen(args)
        If Not frm.notAuto Then AddHandler frm.Shown, Sub() frm.versionConversion()
        Application.Run(frm)
        myCon.Close()
    End Sub

    ''' <summary>
    ''' Fills WSREC from the settings, opens myCon and sets up the screen for the release in args(0).
    ''' </summary>
    Public Function openScreen(ByVal args() As String) As frmVersionConversion
        WSREC.DBDir = My.Settings.LocalDatabase
        WSREC.HanbangYn = My.Settings.HanbangYn
        WSREC.HanLocalYn = My.Settings.HanLocalYn
        WSREC.Local = My.Settings.Local
        WSREC.DBEtc = My.Settings.DBEtc
        myCon = New MySql.Data.MySqlClient.MySqlConnection("SERVER=" & My.Settings.LocalServer & ";PORT=" & My.Settings.LocalPort &
                                                           ";UID=" & My.Settings.LocalUser & ";PWD=" & My.Settings.LocalPassword &
                                                           ";DATABASE=" & WSREC.DBDir & ";ALLOW USER VARIABLES=TRUE;")
        myCon.Open()

        Dim frm As New frmVersionConversion
        frm.notAuto = Not (args.Length > 1 AndAlso UCase(args(1)) = "/AUTO")
        frm.firstSetting(args(0))
        Return frm
    End Function
End Module
