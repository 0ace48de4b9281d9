Imports System.Reflection
Imports calviTix
Imports pelnodexModCommon

''' <summary>
''' Runs the program's screen the way its start does, on a freshly loaded database, and answers the
''' message boxes it shows.
''' </summary>
Public MustInherit Class ScreenTest
    Implements IDisposable

    Protected Shared ReadOnly Repo As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
    ''' <summary>The texts of the message boxes answered so far.</summary>
    Protected ReadOnly Messages As New List(Of String)
    Protected Screen As frmVersionConversion

    Protected Sub New()
        Dim p As Process = Process.Start(New ProcessStartInfo("bash", "stubs/central/start-db.sh") With {
            .WorkingDirectory = Repo, .UseShellExecute = False, .RedirectStandardOutput = True})
        p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
    End Sub

    ''' <summary>Opens the screen for a release through the start, shown as the user sees it.</summary>
    Protected Function Open(ByVal ParamArray args() As String) As frmVersionConversion
        Screen = modMain.openScreen(args)
        Screen.Show()
        Application.DoEvents()
        Return Screen
    End Function

    ''' <summary>Ticks the listed step numbers ("01", "02", …) and unticks the others.</summary>
    Protected Sub Tick(ByVal ParamArray steps() As String)
        With Screen.sprConvList.ActiveSheet
            For i As Integer = 0 To .RowCount - 1
                .Cells(i, 0).Value = steps.Contains(.Cells(i, 1).Text)
            Next
        End With
    End Sub

    ''' <summary>Presses 시작, answering each message box the run shows.</summary>
    Protected Sub Start()
        Answering(Sub() Screen.cmdConv.PerformClick())
    End Sub

    ''' <summary>Runs action; a message box that shows meanwhile is read into Messages and closed.</summary>
    Protected Sub Answering(ByVal action As Action)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.GetType().Name.Contains("MessageBox") Then
                                       Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       Messages.Add(If(text IsNot Nothing, text.GetValue(f) & "", f.Text))
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
    End Sub

    ''' <summary>Rows of a query on the local database (other databases by their name).</summary>
    Protected Shared Function Rows(ByVal sql As String) As DataTable
        Return My_SELECT(myCon, sql, WSREC.DBDir)
    End Function

    ''' <summary>The first column of the first row, "" when there is none.</summary>
    Protected Shared Function Value(ByVal sql As String) As String
        Dim dt As DataTable = Rows(sql)
        Return If(dt.Rows.Count = 0, "", dt.Rows(0)(0) & "")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Screen IsNot Nothing AndAlso Not Screen.IsDisposed Then Screen.Dispose()
        If myCon IsNot Nothing Then myCon.Close()
    End Sub
End Class
