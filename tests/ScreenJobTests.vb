Imports System.Reflection
Imports calviTix
Imports pelnodexModCommon

''' <summary>
''' The screen's own jobs (J1, J2, J13, J14, J15) and the fee-code jobs (J3, J4), from the start.
''' </summary>
Public Class ScreenJobTests
    Inherits ScreenTest

    <Fact>
    Public Sub J1_OpensTheReleaseWithItsStepsAndHidesKoreanMedicineRowsWhereTheSiteHasNone()
        Open("V10081410")
        Assert.Equal("eClick V10081410 변환프로그램...", Screen.lblTitle.Text)
        Assert.Equal("2025년 8월 1일 수가 업데이트...", Screen.lblConvInfo.Text)
        With Screen.sprConvList.ActiveSheet
            Assert.Equal(2, .RowCount)
            Assert.Equal("01", .Cells(0, 1).Text)
            Assert.Equal("2025년 8월 1일 양방수가(신설) 업데이트...", .Cells(1, 2).Text)
            Assert.True(.Cells(1, 0).Value)
        End With

        WSREC.HanbangYn = False
        Dim western As New frmVersionConversion
        western.firstSetting("V10070060")
        With western.sprConvList.ActiveSheet
            Assert.Equal(9, .RowCount)
            Assert.False(.Rows(2).Visible)
            Assert.True(.Rows(3).Visible)
        End With
        western.Dispose()
    End Sub

    <Fact>
    Public Sub J2_HeaderClickUnticksThenTicksEveryStep()
        Open("V10070060")
        Dim sheet = Screen.sprConvList.ActiveSheet
        Dim header As Rectangle = Screen.sprConvList.CellBounds(-1, 0)
        Dim press As Action = Sub() GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(
                                  Screen.sprConvList, {New MouseEventArgs(MouseButtons.Left, 1, header.X + 5, header.Y + 5, 0)})
        press()
        Assert.All(Enumerable.Range(0, sheet.RowCount), Sub(i) Assert.False(sheet.Cells(i, 0).Value))
        press()
        Assert.All(Enumerable.Range(0, sheet.RowCount), Sub(i) Assert.True(sheet.Cells(i, 0).Value))
    End Sub

    <Fact>
    Public Sub J3_MedicalFeeCodesAreDeletedAddedAndRepriced()
        Open("V10070060")
        Tick("04", "05", "06")
        Start()
        Assert.Empty(Messages)
        ' 04 sugaDAdd: D2211 ends, D2212 goes.
        Assert.Equal("20240101", Value("SELECT ys_jungji FROM ys WHERE ys_code = 'D2211'"))
        Assert.Equal("0", Value("SELECT COUNT(*) FROM jk WHERE jk_code = 'D2212'"))
        ' 05 sugaNAdd: the fee row and its item.
        Assert.Equal("210.4", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'AL102'"))
        Assert.Equal("1", Value("SELECT COUNT(*) FROM suga WHERE su_code = 'AL103'"))
        ' 06 sugaUAdd: a new price row beside the old one.
        Assert.Equal("25.6", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'AA157' AND jk_ymd = '20240101'"))
        Assert.Equal("24.8", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'AA157' AND jk_ymd = '20230101'"))
    End Sub

    <Fact>
    Public Sub J4_KoreanMedicineFeeCodesAreDeletedAddedAndRepriced()
        Open("V10070060")
        Tick("01", "02", "03")
        Start()
        Assert.Empty(Messages)
        Assert.Equal("0", Value("SELECT COUNT(*) FROM hys WHERE ys_code = '00040031'"))
        Assert.Equal("88.4", Value("SELECT jk_bodanga FROM hjk WHERE jk_code = '00040701'"))
        Assert.Equal("1", Value("SELECT COUNT(*) FROM hsuga WHERE su_code = '40703'"))
        Assert.Equal("125.3", Value("SELECT jk_bodanga FROM hjk WHERE jk_code = '00040011' AND jk_ymd = '20240101'"))
    End Sub

    <Fact>
    Public Sub J13_RecordsAKnownReleaseCentrallyAndLocally()
        Open("V10081410")
        Tick()
        Start()
        Assert.Equal("V10081410", Value("SELECT pu_version FROM cpm.proupdate WHERE pu_yoyangno = '12345678'"))
        Assert.Equal("1", Value("SELECT vl_etc1 FROM versionlist WHERE vl_version = 'V10081410'"))
    End Sub

    <Fact>
    Public Sub J13_DoesNotRecordAReleaseTheProgramDoesNotKnow()
        Open("V99999999")
        Assert.Equal(0, Screen.sprConvList.ActiveSheet.RowCount)
        Start()
        Assert.Equal("0", Value("SELECT COUNT(*) FROM cpm.proupdate"))
    End Sub

    <Fact>
    Public Sub J14_AnAutomaticRunClosesTheScreenAndAUserRunLeavesItOpen()
        Open("V10081410")
        Start()
        Assert.True(Screen.Visible)
        Screen.Dispose()
        myCon.Close()

        Answering(Sub() modMain.Main({"V10081410", "/auto"}))
        Assert.Equal("1", Value("SELECT vl_etc1 FROM versionlist WHERE vl_version = 'V10081410'"))
        Assert.Empty(Application.OpenForms.Cast(Of Form)())
    End Sub

    <Fact>
    Public Sub J15_ExitClosesTheScreen()
        Open("V10081410")
        Screen.cmdExit.PerformClick()
        Assert.True(Screen.IsDisposed)
    End Sub
End Class
