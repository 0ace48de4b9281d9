Imports System.Reflection
Imports calviTix
Imports pelnodexModCommon

''' <summary>
''' The screen itself (opening a release, ticking, recording the release, closing) and the fee codes,
''' from the start.
''' </summary>
Public Class ScreenAndFeeCodeTests
    Inherits ScreenTest

    <Fact>
    Public Sub OpensTheReleaseWithItsStepsAndHidesKoreanMedicineRowsWhereTheSiteHasNone()
        Open("V10081410")
        Assert.Equal("eClick V10081410 변환프로그램...", Screen.lblTitle.Text)
        Assert.Equal("2025년 8월 1일 수가 업데이트...", Screen.lblConvInfo.Text)
        With Screen.sprConvList.ActiveSheet
            Assert.Equal(2, .RowCount)
            Assert.Equal("01", .Cells(0, 1).Text)
            Assert.Equal("2025년 8월 1일 양방수가(신설) 업데이트...", .Cells(1, 2).Text)
            ' Column 0 holds the tick box, and the second step is already ticked when the release
            ' opens.
            Assert.True(.Cells(1, 0).Value)
        End With

        ' HanbangYn is cleared before firstSetting runs, so this second list is built with the
        ' flag off.
        WSREC.HanbangYn = False
        ' This is a separate instance from the fixture's Screen, so it is disposed here once its
        ' nine-row list has been checked.
        Dim western As New frmVersionConversion
        western.firstSetting("V10070060")
        With western.sprConvList.ActiveSheet
            Assert.Equal(9, .RowCount)
            ' With the flag off, the third row of this release is hidden while the fourth stays
            ' visible.
            Assert.False(.Rows(2).Visible)
            Assert.True(.Rows(3).Visible)
        End With
        western.Dispose()
    End Sub

    <Fact>
    Public Sub HeaderClickUnticksThenTicksEveryStep()
        Open("V10070060")
        Dim sheet = Screen.sprConvList.ActiveSheet
        ' Row index -1 addresses the column header above the tick column, and the click lands 5
        ' pixels inside its corner.
        Dim header As Rectangle = Screen.sprConvList.CellBounds(-1, 0)
        ' OnMouseDown is protected on Control, so reflection calls it to simulate a left click on
        ' the header without a real mouse.
        Dim press As Action = Sub() GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(
                                  Screen.sprConvList, {New MouseEventArgs(MouseButtons.Left, 1, header.X + 5, header.Y + 5, 0)})
        press()
        Assert.All(Enumerable.Range(0, sheet.RowCount), Sub(i) Assert.False(sheet.Cells(i, 0).Value))
        ' The second click sets every row again, so the header toggles all rows together.
        press()
        Assert.All(Enumerable.Range(0, sheet.RowCount), Sub(i) Assert.True(sheet.Cells(i, 0).Value))
    End Sub

    <Fact>
    Public Sub MedicalFeeCodesAreDeletedAddedAndRepriced()
        Open("V10070060")
        ' AL102 comes with no gIndex at all and the Np flag.
        My_EXECUTE(myCon, "UPDATE sugan20240101 SET su_gindex = '', su_np = '1' WHERE su_code = 'AL102'", "suga")
        ' Three steps run in one pass, and the empty Messages shows none of them reported a
        ' problem.
        Tick("04", "05", "06")
        Start()
        Assert.Empty(Messages)
        ' 04 sugaDAdd: D2211 ends, D2212 goes.
        Assert.Equal("20240101", Value("SELECT ys_jungji FROM ys WHERE ys_code = 'D2211'"))
        Assert.Equal("0", Value("SELECT COUNT(*) FROM jk WHERE jk_code = 'D2212'"))
        ' 05 sugaNAdd: the fee row and its item.
        Assert.Equal("210.4", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'AL102'"))
        ' The Np flag set above appears as a 1 in the thirteenth of the eighteen places.
        Assert.Equal("000000000000100000", Value("SELECT ys_etc3 FROM ys WHERE ys_code = 'AL102'"))
        Assert.Equal("1", Value("SELECT COUNT(*) FROM suga WHERE su_code = 'AL103'"))
        ' 06 sugaUAdd: a new price row beside the old one.
        Assert.Equal("25.6", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'AA157' AND jk_ymd = '20240101'"))
        ' The 20230101 row keeps 24.8, so repricing adds a dated row instead of overwriting the
        ' old price.
        Assert.Equal("24.8", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'AA157' AND jk_ymd = '20230101'"))
    End Sub

    <Fact>
    Public Sub TheNewCodeStepOf2018AddsItsCodesAndLeavesTheirBaseCodes()
        Open("V00010100")
        ' C3811006, new, is a surcharge variant of C3811, which the site priced before 2018-07-01.
        My_EXECUTE(myCon, "CREATE TABLE sugan20180701_6 LIKE sugan20180804", "suga")
        My_EXECUTE(myCon, "INSERT INTO sugan20180701_6 (su_code, su_ymd, su_kormyung, su_jumsu, su_hcode, su_mcode) VALUES ('C3811006', '20180701', '알부민(가산)', 23.1, '04', '01')", "suga")
        ' The base code's 20170101 price goes into the site database, WSREC.DBDir, not the suga
        ' database, and predates the 2018-07-01 change.
        My_EXECUTE(myCon, "INSERT INTO jk (jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_bodanga) VALUES ('C3811', '20170101', 'C3811', '알부민(구법)', 20)", WSREC.DBDir)
        Tick("18")
        Start()
        Assert.Empty(Messages)
        Assert.Equal("23.1", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'C3811006' AND jk_ymd = '20180701'"))
        ' No 20180701 row is made for C3811, so its earlier price stays its only row.
        Assert.Equal("0", Value("SELECT COUNT(*) FROM jk WHERE jk_code = 'C3811' AND jk_ymd = '20180701'"))
    End Sub

    <Fact>
    Public Sub KoreanMedicineFeeCodesAreDeletedAddedAndRepriced()
        Open("V10070060")
        ' 40011 now takes the gIndex flag; its item carries the option flag (place 8).
        My_EXECUTE(myCon, "UPDATE hsugau20240101 SET su_gindex = '1' WHERE su_code = '40011'", "suga")
        My_EXECUTE(myCon, "UPDATE hys SET ys_etc3 = '00000001' WHERE ys_code = '00040011'", WSREC.DBDir)
        Tick("01", "02", "03")
        Start()
        Assert.Empty(Messages)
        ' The site tables use eight-digit codes, zero-padded from the five-digit suga codes, as
        ' 40011 and 00040011 show.
        Assert.Equal("0", Value("SELECT COUNT(*) FROM hys WHERE ys_code = '00040031'"))
        Assert.Equal("88.4", Value("SELECT jk_bodanga FROM hjk WHERE jk_code = '00040701'"))
        Assert.Equal("1", Value("SELECT COUNT(*) FROM hsuga WHERE su_code = '40703'"))
        Assert.Equal("125.3", Value("SELECT jk_bodanga FROM hjk WHERE jk_code = '00040011' AND jk_ymd = '20240101'"))
        ' The option flag in place 8 survives, and the gIndex flag is added in place 6.
        Assert.Equal("00000101", Value("SELECT ys_etc3 FROM hys WHERE ys_code = '00040011'"))
    End Sub

    <Fact>
    Public Sub ItemClassCodesChangeAndTheItemKeepsItsFormerCodeOnce()
        Open("V00030340")
        ' Two dated rows of AR101, whose item has class 0101.
        My_EXECUTE(myCon, "CREATE TABLE sugau20210722 LIKE sugan20240101", "suga")
        ' The two dated rows carry class 0203 and then 0204.
        My_EXECUTE(myCon, "INSERT INTO sugau20210722 (su_code, su_ymd, su_kormyung, su_hcode, su_mcode) VALUES " &
                   "('AR101', '20210101', '개인정신치료(지지요법)', '02', '03'), ('AR101', '20210722', '개인정신치료(지지요법)', '02', '04')", "suga")
        Tick("01")
        Start()
        Assert.Empty(Messages)
        ' The item takes the later class 0204 and keeps 0101, its class before the run, in
        ' ys_etc15.
        Assert.Equal("0204|0101", Value("SELECT CONCAT(ys_hmcode, '|', ys_etc15) FROM ys WHERE ys_code = 'AR101'"))
        ' yj gets only the new class and keeps no former one.
        Assert.Equal("0204", Value("SELECT CONCAT(ys_hcode, ys_mcode) FROM yj WHERE ys_code = 'AR101'"))
    End Sub

    <Fact>
    Public Sub RecordsAKnownReleaseCentrallyAndLocally()
        Open("V10081410")
        Tick()
        Start()
        ' The central record sits in the cpm database, keyed by the site number, which is 12345678
        ' here.
        Assert.Equal("V10081410", Value("SELECT pu_version FROM cpm.proupdate WHERE pu_yoyangno = '12345678'"))
        ' A vl_etc1 of 1 marks the release as applied on the site.
        Assert.Equal("1", Value("SELECT vl_etc1 FROM versionlist WHERE vl_version = 'V10081410'"))
    End Sub

    <Fact>
    Public Sub DoesNotRecordAReleaseTheProgramDoesNotKnow()
        Open("V99999999")
        ' An unknown release fills no steps, and starting it must still leave proupdate empty.
        Assert.Equal(0, Screen.sprConvList.ActiveSheet.RowCount)
        Start()
        Assert.Equal("0", Value("SELECT COUNT(*) FROM cpm.proupdate"))
    End Sub

    <Fact>
    Public Sub AnAutomaticRunClosesTheScreenAndAUserRunLeavesItOpen()
        Open("V10081410")
        Start()
        ' After a run started from the screen, the form stays visible.
        Assert.True(Screen.Visible)
        Screen.Dispose()
        ' The form and connection are released so that Main can open its own.
        myCon.Close()

        ' With "/auto" the run records the release and then leaves no form open.
        Answering(Sub() modMain.Main({"V10081410", "/auto"}))
        Assert.Equal("1", Value("SELECT vl_etc1 FROM versionlist WHERE vl_version = 'V10081410'"))
        Assert.Empty(Application.OpenForms.Cast(Of Form)())
    End Sub

    <Fact>
    Public Sub ExitClosesTheScreen()
        Open("V10081410")
        ' PerformClick raises the exit button's Click as a user would, and disposal shows the form
        ' was closed rather than hidden.
        Screen.cmdExit.PerformClick()
        Assert.True(Screen.IsDisposed)
    End Sub
End Class
