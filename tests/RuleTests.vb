Imports calviTix
Imports pelnodexModCommon

''' <summary>
''' The rules and error paths the loader jobs rest on.
''' </summary>
Public Class RuleTests
    Inherits ScreenTest

    ''' <summary>
    ''' The serversetup value '120 130' gives 1.2 and 1.3 for IlI and IlII, and the non-numeric
    ''' '1x0' leaves both Jabo factors at 1.0.
    ''' </summary>
    <Fact>
    Public Sub PriceFactorsComeFromTheSiteSetupAndANonNumericSliceLeavesOne()
        Open("V10081410")
        My_EXECUTE(myCon, "UPDATE serversetup SET ss_value = '120 130' WHERE ss_saup = '00' AND ss_code = '011'", WSREC.DBDir)
        My_EXECUTE(myCon, "UPDATE serversetup SET ss_value = '1x0' WHERE ss_saup = '00' AND ss_code = '010'", WSREC.DBDir)
        Dim IlI, IlII, JaboI, JaboII As Single
        ' The four Singles get their values only through this call.
        modVersionStructure.baseAddGasanSeek(IlI, IlII, JaboI, JaboII)
        Assert.Equal({1.2F, 1.3F, 1.0F, 1.0F}, {IlI, IlII, JaboI, JaboII})
    End Sub

    ''' <summary>
    ''' The trigger makes step 02 fail after its suga rows are written, and the exception must leave
    ''' B5101 with only the pre-inserted name, no C5102 row and vl_etc1 '0'.
    ''' </summary>
    <Fact>
    Public Sub AFailedBatchIsRolledBackAndTheReleaseIsNotRecorded()
        Open("V10081410")
        ' yj refuses new rows, so the batch fails after its fee rows are written.
        My_EXECUTE(myCon, "CREATE TRIGGER yj_refuses BEFORE INSERT ON yj FOR EACH ROW SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'yj refuses'", WSREC.DBDir)
        ' A first run of the release left its row of B5101.
        My_EXECUTE(myCon, "INSERT INTO suga (su_code, su_ymd, su_kormyung) VALUES ('B5101', '20250801', '연속혈당측정')", WSREC.DBDir)
        Tick("02")
        Assert.ThrowsAny(Of Exception)(Sub() Start())
        ' GROUP_CONCAT returns a single name, so no further B5101 row remains.
        Assert.Equal("연속혈당측정", Value("SELECT GROUP_CONCAT(su_kormyung) FROM suga WHERE su_code = 'B5101'"))
        Assert.Equal("0", Value("SELECT COUNT(*) FROM suga WHERE su_code = 'C5102'"))
        Assert.Equal("0", Value("SELECT vl_etc1 FROM versionlist WHERE vl_version = 'V10081410'"))
    End Sub

    <Fact>
    Public Sub AMissingSourceTableIsReportedAndTheRunGoesOn()
        Open("V10081410")
        My_EXECUTE(myCon, "DROP TABLE sugad20250801", "suga")
        ' There is no Tick, so the run uses the ticks the screen opened with.
        Start()
        Assert.Equal({"변환할 2025년 8월 1일 양방수가(삭제) 데이터가 없습니다.!!"}, Messages)
        Assert.Equal("150.2", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'B5101'"))
        ' vl_etc1 '1' records the release despite the message.
        Assert.Equal("1", Value("SELECT vl_etc1 FROM versionlist WHERE vl_version = 'V10081410'"))
    End Sub

    ''' <summary>
    ''' With a 2019 row beside the 2018 one, step 02 prices each by its date (200 and 210), yj takes
    ''' the later 210, and ys_etc4 ends as '0'.
    ''' </summary>
    <Fact>
    Public Sub PsychiatricPointFeesTurnIntoPricesInJkAndYj()
        Open("V00010120")
        ' A later price of AR101 beside the 2018 one.
        My_EXECUTE(myCon, "INSERT INTO jk (jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_bodanga, jk_jbdanga, jk_ildanga) VALUES ('AR101', '20190101', 'AR101', '개인정신치료(지지요법)', 15435, 16978.5, 20065.5)", WSREC.DBDir)
        Tick("02")
        Start()
        Assert.Equal("0", Value("SELECT ys_etc4 FROM ys WHERE ys_code = 'AR101'"))
        Assert.Equal("200", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'AR101' AND jk_ymd = '20180101'"))
        Assert.Equal("210", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'AR101' AND jk_ymd = '20190101'"))
        Assert.Equal("210", Value("SELECT jk_bodanga FROM yj WHERE ys_code = 'AR101'"))
    End Sub
End Class
