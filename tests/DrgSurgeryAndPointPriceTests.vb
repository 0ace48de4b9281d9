Imports calviTix
Imports pelnodexModCommon

''' <summary>
''' DRG fees and surgery, anaesthesia and point-price fees, from the start.
''' </summary>
Public Class DrgSurgeryAndPointPriceTests
    Inherits ScreenTest

    ''' <summary>
    ''' Two releases run one after the other: step 01 of V00010100 fills sdr, then step 02 of
    ''' V10080580 fills drgbase, and each is checked by value and by row count.
    ''' </summary>
    <Fact>
    Public Sub DrgFeesAreCopiedIntoSdrAndDrgbase()
        Open("V00010100")
        Tick("01")
        Start()
        ' Messages collects the text of every message box that Answering closed during Start, so
        ' an empty list means the run showed none.
        Assert.Empty(Messages)
        ' drgAdd creates sdr on a site without it; the '?' leaves the name.
        Assert.Equal("12040.55", Value("SELECT sdr_sjumsu1 FROM sdr WHERE sdr_ycode = 'C05100' AND sdr_ymd = '20180701'"))
        Assert.Equal("수정체수술-편측", Value("SELECT sdr_myung FROM sdr WHERE sdr_ycode = 'C05100'"))
        ' The count pins sdr at exactly three rows after the step, so a duplicated fee row would
        ' fail here.
        Assert.Equal("3", Value("SELECT COUNT(*) FROM sdr"))

        ' The first release's screen and the shared connection are closed before Open builds the
        ' screen of the next release.
        Screen.Dispose() : myCon.Close()
        Open("V10080580")
        Tick("02")
        Start()
        Assert.Empty(Messages)
        Assert.Equal("82.5", Value("SELECT db_yjumdanga FROM drgbase WHERE db_drgcode = 'G08100' AND db_ymd = '20250101'"))
        ' drgbase must hold exactly two rows after step 02.
        Assert.Equal("2", Value("SELECT COUNT(*) FROM drgbase"))
    End Sub

    ''' <summary>
    ''' A first run creates sdr, twelve price columns (ajumsu, gjumsu and jdanga, 1 to 4) are then
    ''' dropped, and a second Start of the same step must add them again and fill them.
    ''' </summary>
    <Fact>
    Public Sub DrgAddWidensTheSdrOfAnEarlierRelease()
        Open("V00010100")
        Tick("01")
        Start()
        My_EXECUTE(myCon, "ALTER TABLE sdr DROP sdr_ajumsu1, DROP sdr_ajumsu2, DROP sdr_ajumsu3, DROP sdr_ajumsu4, " &
                   "DROP sdr_gjumsu1, DROP sdr_gjumsu2, DROP sdr_gjumsu3, DROP sdr_gjumsu4, " &
                   "DROP sdr_jdanga1, DROP sdr_jdanga2, DROP sdr_jdanga3, DROP sdr_jdanga4", WSREC.DBDir)
        ' There is no new Tick, because the screen still holds step 01 from before, so this Start
        ' repeats it.
        Start()
        Assert.Empty(Messages)
        ' A value is asserted, not just the column, so the restored columns must be filled by this
        ' second run.
        Assert.Equal("660.2", Value("SELECT sdr_ajumsu4 FROM sdr WHERE sdr_ycode = 'O01101'"))
        Assert.Equal("235", Value("SELECT sdr_gjumsu4 FROM sdr WHERE sdr_ycode = 'O01101'"))
    End Sub

    <Fact>
    Public Sub SurgeryAnaesthesiaRatesAndPointPricesAreWritten()
        Open("V00010100")
        Tick("10", "11")
        Start()
        Assert.Empty(Messages)
        ' susulAdd and machiAdd re-date the newest price row of the linked items, marked jk_etc4 '1'.
        Assert.Equal("5841.2 1", Value("SELECT CONCAT(jk_bodanga, ' ', jk_etc4) FROM jk WHERE jk_code = 'Q2860' AND jk_ymd = '20180701'"))
        Assert.Equal("1480.3 1", Value("SELECT CONCAT(jk_bodanga, ' ', jk_etc4) FROM jk WHERE jk_code = 'L1211' AND jk_ymd = '20180701'"))
        ' A count of one means no new dated price row was written for L0101.
        Assert.Equal("1", Value("SELECT COUNT(*) FROM jk WHERE jk_code = 'L0101'"))
        ' ktAddV00010100 runs whatever is ticked.
        Assert.Equal("1", Value("SELECT COUNT(*) FROM kt WHERE kt_code = '0713'"))
        Assert.Equal("10", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'ZZZ93280' AND jk_ymd = '20180701'"))

        Screen.Dispose() : myCon.Close()
        Open("V10070190")
        Tick("01", "02")
        Start()
        Assert.Empty(Messages)
        ' gasanYulAdd: rate, auto-insurance rate, and the general rate of the row before (or the rate).
        Assert.Equal("5 6 25", Value("SELECT CONCAT_WS(' ', jk_bodanga, jk_jbdanga, jk_ildanga) FROM jk WHERE jk_code = 'ZZZ92001' AND jk_ymd = '20240101'"))
        ' ZZZ93001 takes its own rate 5 as jk_ildanga, while ZZZ92001 above takes 25 from the row
        ' before it, covering the two cases named in the comment above.
        Assert.Equal("5 6 5", Value("SELECT CONCAT_WS(' ', jk_bodanga, jk_jbdanga, jk_ildanga) FROM jk WHERE jk_code = 'ZZZ93001' AND jk_ymd = '20240101'"))
        ' pointPerPriceAdd: prices by institution kind, the same in hjk on a site without a
        ' Korean-medicine hospital, and the year's surcharge rows.
        Assert.Equal("81.2", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'ZZZ92114' AND jk_ymd = '20240101'"))
        Assert.Equal("93.6", Value("SELECT jk_bodanga FROM hjk WHERE jk_code = 'ZZZ91114' AND jk_ymd = '20240101'"))
        ' basejumsu index 3 carries the same 93.6 as the hjk price of ZZZ91114 above.
        Assert.Equal("93.6", Value("SELECT bj_jumsu FROM basejumsu WHERE bj_index = '3' AND bj_ymd = '20240101'"))
        ' Exactly four basejumsu rows are dated 20240101.
        Assert.Equal("4", Value("SELECT COUNT(*) FROM basejumsu WHERE bj_ymd = '20240101'"))
    End Sub

    ''' <summary>
    ''' Both rows go in before Tick and Start, so the run sees them; afterwards the 2025 prices
    ''' differ by bj_subindex, and one code is priced apart in jk and hjk.
    ''' </summary>
    <Fact>
    Public Sub PointPricesFrom2025SplitCareHospitalsAndGiveKoreanMedicineHospitalsTheirPrice()
        Open("V10080470")
        My_EXECUTE(myCon, "INSERT INTO serversetup VALUES ('02', '001', '12935678')", WSREC.DBDir)
        My_EXECUTE(myCon, "INSERT INTO doctor VALUES ('H001', '박한의', '02', '80')", WSREC.DBDir)
        Tick("01")
        Start()
        Assert.Empty(Messages)
        Assert.Equal("82.5", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'ZZZ93282' AND jk_ymd = '20250101'"))
        Assert.Equal("1", Value("SELECT COUNT(*) FROM ys WHERE ys_code = 'ZZZ93282'"))
        ' Subindex 1 matches the 82.5 jk price of ZZZ93282, and subindex 0 holds 82.2.
        Assert.Equal("82.5", Value("SELECT bj_jumsu FROM basejumsu WHERE bj_index = '2' AND bj_subindex = '1' AND bj_ymd = '20250101'"))
        Assert.Equal("82.2", Value("SELECT bj_jumsu FROM basejumsu WHERE bj_index = '2' AND bj_subindex = '0' AND bj_ymd = '20250101'"))
        ' ZZZ91114 is 94.1 in jk but 102.4 in hjk, so the hjk price is not a copy of the jk one.
        Assert.Equal("94.1", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'ZZZ91114' AND jk_ymd = '20250101'"))
        Assert.Equal("102.4", Value("SELECT jk_bodanga FROM hjk WHERE jk_code = 'ZZZ91114' AND jk_ymd = '20250101'"))
    End Sub

    <Fact>
    Public Sub AMissingDrgSourceIsReportedAndTheReleaseIsStillRecorded()
        Open("V10070230")
        Tick("02")
        Start()
        ' Comparing the array with the list requires exactly this one message.
        Assert.Equal({"변환할 2024년 1월 1일 DRG수가 데이터가 없습니다.!!"}, Messages)
        ' The table is qualified with cpm, so it is read from that database; Rows passes
        ' WSREC.DBDir only for unqualified tables.
        Assert.Equal("V10070230", Value("SELECT pu_version FROM cpm.proupdate"))
    End Sub
End Class
