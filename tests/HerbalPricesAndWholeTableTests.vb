Imports calviTix
Imports pelnodexModCommon

''' <summary>
''' Herbal preparation prices and herbal materials (hYakgaAdd, hYakjaeAdd) and tables copied
''' whole (tableDataAdd, tableDataAddODBC, tableDataAddODBCNew), from the start.
''' </summary>
Public Class HerbalPricesAndWholeTableTests
    Inherits ScreenTest

    Private Sub Run(ByVal release As String, ByVal ParamArray steps() As String)
        If Screen IsNot Nothing Then Screen.Dispose() : myCon.Close()
        Open(release)
        Tick(steps)
        Start()
    End Sub

    <Fact>
    Public Sub HerbalProductCodesPreparationPricesAndWholeTablesAreLoaded()
        Open("V10081400")
        ' A row whose length the source leaves empty.
        My_EXECUTE(myCon, "ALTER TABLE HiraStdFormAttr MODIFY sfa_len INT NULL", "suga")
        My_EXECUTE(myCon, "UPDATE HiraStdFormAttr SET sfa_len = NULL WHERE sfa_attrcode = 'A003'", "suga")
        Tick("01", "02", "03")
        Start()
        ' 01 tableDataAddODBCNew into herbsmedbasis, 02 hYakgaAdd, 03 HiraStdFormAttr.
        Assert.Equal("3", Value("SELECT COUNT(*) FROM herbsmedbasis WHERE hmb_symd = '20250801'"))
        Assert.Equal("412", Value("SELECT ya_danga FROM hyakga WHERE ya_code = '647801310' AND ya_ymd = '20250801'"))
        Assert.Equal("412", Value("SELECT jk_bodanga FROM hjk WHERE jk_code = '647801310' AND jk_ymd = '20250801'"))
        Assert.Equal("3", Value("SELECT COUNT(*) FROM HiraStdFormAttr"))
        Assert.Equal("A003", Value("SELECT sfa_attrcode FROM HiraStdFormAttr WHERE sfa_len IS NULL"))

        ' tableDataAddODBC into the tables the release creates itself.
        Run("V10050240", "01", "02", "03", "04")
        Assert.Empty(Messages)
        Assert.Equal("3", Value("SELECT COUNT(*) FROM herbsmed"))
        Assert.Equal("3.75", Value("SELECT hpd_quantity FROM herbspresdetail WHERE hpd_sungbun = 'H00310'"))
    End Sub

    <Fact>
    Public Sub PreparationPriceRepricesOnlyChangedItemsTheSiteDidNotFix()
        Open("V10081400")
        My_EXECUTE(myCon, "UPDATE hjk SET jk_username = 'Dr. O''Neil' WHERE jk_code = '647801310'", WSREC.DBDir)
        Tick("02")
        Start()
        ' New price: jb x1.00 (setup 010), il x1.20 (setup 011), rounded; hyj follows.
        Assert.Equal("412|494|Dr. O'Neil", Value("SELECT CONCAT(jk_jbdanga, '|', jk_ildanga, '|', jk_username) FROM hjk WHERE jk_code = '647801310' AND jk_ymd = '20250801'"))
        Assert.Equal("412|20250801", Value("SELECT CONCAT(jk_bodanga, '|', jk_ymd) FROM hyj WHERE ys_code = '647801310'"))
        ' Same price: no new row, only the ingredient code.
        Assert.Equal("1|H312400", Value("SELECT CONCAT(COUNT(*), '|', MAX(ys_sungbun)) FROM hjk, hys WHERE jk_code = ys_code AND ys_code = '647802020'"))
        ' The site's own price (ys_etc3 place 7 '1'): untouched.
        Assert.Equal("1|H313501", Value("SELECT CONCAT(COUNT(*), '|', MAX(ys_sungbun)) FROM hjk, hys WHERE jk_code = ys_code AND ys_code = '647803050'"))
    End Sub

    <Fact>
    Public Sub HerbalMaterialsOf2019GetTheirGubunIn2024AndKeepTheirCodes()
        Open("V00010435")
        My_EXECUTE(myCon, "DROP TABLE hcheop", "suga")
        Tick("01", "05")
        Start()
        ' tableDataAdd through the MySqlConnection: a missing source is reported, the next step runs.
        Assert.Equal({"변환할 한방첩약테이블1 데이터가 없습니다.!!"}, Messages)
        Assert.Equal("2", Value("SELECT COUNT(*) FROM hyakjae"))

        Run("V10070670", "01")
        ' 감초 keeps the site's code H001 under gubun '0'; 창출 gets gubun '0'; 당귀 and 황기 are new.
        Assert.Equal("H001|Glycyrrhizae Radix et Rhizoma", Value("SELECT CONCAT(hyj_code, '|', hyj_sungbun) FROM hyakjae WHERE hyj_gubun = '0' AND hyj_myung = '감초'"))
        Assert.Equal("0H001,0H002,0H0025,1C0058", Value("SELECT GROUP_CONCAT(hyj_gubun, hyj_code ORDER BY hyj_gubun, hyj_code) FROM hyakjae"))
    End Sub

    <Fact>
    Public Sub WholeTablesAreKeptOrDroppedAsAskedAndAMissingSourceIsReported()
        Open("V10070670")
        My_EXECUTE(myCon, "DROP TABLE hychimcar", "suga")
        ' Last year's matching code, which step 06 drops with its table.
        My_EXECUTE(myCon, "CREATE TABLE bigupmatchcode LIKE suga.bigupmatchcode2024", "")
        My_EXECUTE(myCon, "INSERT INTO bigupmatchcode VALUES ('MX1220000', 'MM104', '도수치료')", "")
        Tick("04", "05", "06", "07")
        Start()
        Assert.Equal({"변환할 한방 자동차보험 약침액코드 데이터가 없습니다.!!"}, Messages)
        ' bigupbase keeps last year's row, now ended; bigupmatchcode is made anew from the source.
        Assert.Equal("20230101-20240131,20240201-99991231", Value("SELECT GROUP_CONCAT(bb_ymd, '-', bb_eymd ORDER BY bb_ymd) FROM bigupbase WHERE bb_code = 'MX1220000'"))
        Assert.Equal("MM105", Value("SELECT GROUP_CONCAT(bm_matchcode) FROM bigupmatchcode WHERE bm_code = 'MX1220000'"))
        Assert.Equal("2", Value("SELECT COUNT(*) FROM nhicexsk"))
    End Sub
End Class
