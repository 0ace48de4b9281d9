Imports calviTix
Imports pelnodexModCommon

''' <summary>
''' Fee options, classes, English names and base rows, and the table changes every run makes, from
''' the start.
''' </summary>
Public Class FeeOptionsAndTableChangeTests
    Inherits ScreenTest

    ''' <summary>
    ''' Step 09 must flag the item of a code with no care-hospital price and leave alone the item of
    ''' a code that has one; steps 07 and 05 are checked in the same Start.
    ''' </summary>
    <Fact>
    Public Sub FeeOptionsFlagTheItemsOfCodesWithoutACareHospitalPrice()
        Open("V10080670")
        ' AA157's item carries a flag after place 18.
        My_EXECUTE(myCon, "UPDATE ys SET ys_etc3 = '0000000000000000001' WHERE ys_code = 'AA157'", WSREC.DBDir)
        Tick("05", "07", "09")
        Start()
        Assert.Empty(Messages)
        ' 09: AA157 is written and its item flagged; AR101 has a care-hospital price and is left.
        Assert.Equal("1830", Value("SELECT su_danga FROM suga WHERE su_code = 'AA157' AND su_ymd = '20250101'"))
        ' The flag lands in place 18, so '0000000000000000001' becomes '0000000000000000011' and
        ' the '1' set beforehand at place 19 is kept.
        Assert.Equal("0000000000000000011", Value("SELECT ys_etc3 FROM ys WHERE ys_code = 'AA157'"))
        ' AR101's 18-place ys_etc3 stays all zeros.
        Assert.Equal("000000000000000000", Value("SELECT ys_etc3 FROM ys WHERE ys_code = 'AR101'"))
        ' AR101 has no suga row dated 20250101.
        Assert.Equal("0", Value("SELECT COUNT(*) FROM suga WHERE su_code = 'AR101' AND su_ymd = '20250101'"))
        ' 07: a code with no item at the site, last of its table.
        Assert.Equal("4300", Value("SELECT su_danga FROM suga WHERE su_code = 'AL201'"))
        ' 05: Korean medicine, flag 8.
        Assert.Equal("1700", Value("SELECT su_danga FROM hsuga WHERE su_code = '40011' AND su_ymd = '20250101'"))
        ' The hsuga row is under 40011 and the hys item under 00040011, and place 8 of that item's
        ' ys_etc3 is '1'.
        Assert.Equal("00000001", Value("SELECT ys_etc3 FROM hys WHERE ys_code = '00040011'"))
    End Sub

    <Fact>
    Public Sub FeeClassesGoToItemsPricedOnOrBeforeTheClassDate()
        Open("V10070350")
        Tick("03", "04")
        Start()
        Assert.Empty(Messages)
        ' CONCAT_WS joins the four class levels of AA157 with '/'.
        Assert.Equal("기본진료료/진찰료/외래관리료/외래관리료", Value("SELECT CONCAT_WS('/', ys_class, ys_lclass, ys_mclass, ys_sclass) FROM ys WHERE ys_code = 'AA157'"))
        Assert.Equal("외래관리료", Value("SELECT ys_sclass FROM yj WHERE ys_code = 'AA157'"))
        Assert.Equal("혈액가스", Value("SELECT ys_sclass FROM ys WHERE ys_code = 'D2211'"))
        ' Value returns "" both for a NULL column and for no row at all, so this shows only that
        ' C3811 got no class.
        Assert.Equal("", Value("SELECT ys_class FROM ys WHERE ys_code = 'C3811'"))
        Assert.Equal("일반침술", Value("SELECT ys_mclass FROM hyj WHERE ys_code = '00040011'"))
    End Sub

    <Fact>
    Public Sub EnglishNamesGoToThePricesAndItemsOfTheCode()
        ' The older AA157 row goes into the suga database, named in place of WSREC.DBDir, before
        ' the step runs.
        Open("V00021660")
        ' An older row of AA157 beside the current one.
        My_EXECUTE(myCon, "INSERT INTO suga (su_code, su_ymd, su_kormyung, su_engmyung, su_hcode, su_mcode) VALUES ('AA157', '20180101', '외래관리료(구)', 'Outpatient care fee (old)', '01', '01')", "suga")
        Tick("01")
        Start()
        Assert.Empty(Messages)
        ' jk_engmyung takes the Korean name and jk_engname the English one, both from the current
        ' row and not from the older '(old)' row.
        Assert.Equal("외래관리료|Outpatient care fee", Value("SELECT CONCAT(jk_engmyung, '|', jk_engname) FROM jk WHERE jk_code = 'AA157'"))
        Assert.Equal("Outpatient care fee", Value("SELECT jk_engname FROM yj WHERE ys_code = 'AA157'"))
        Assert.Equal("복부초음파(구)(일반)", Value("SELECT jk_engmyung FROM jk WHERE jk_code = 'E6541'"))
        ' MySQL CONCAT returns NULL when any part is NULL, so the trailing '|' shows that
        ' jk_engname is an empty text and not NULL.
        Assert.Equal("개인정신치료(집중요법)|", Value("SELECT CONCAT(jk_engmyung, '|', jk_engname) FROM jk WHERE jk_code = 'AR102'"))
    End Sub

    <Fact>
    Public Sub BaseRowsAreWrittenWhateverIsTicked()
        Open("V00010100")
        ' Calling Tick with no steps sets every checkbox to False, so the rows checked below come
        ' from Start itself.
        Tick()
        Start()
        Assert.Equal("정신치료 외래본인부담 경감 항목", Value("SELECT kt_myung FROM kt WHERE kt_code = '0713'"))
        ' The new rate beside the site's 2016 one, and over it in the latest-price list.
        Assert.Equal("30|30|ZZZ91279", Value("SELECT CONCAT(jk_bodanga, '|', jk_ildanga, '|', jk_ycode) FROM jk WHERE jk_code = 'ZZZ91279' AND jk_ymd = '20180701'"))
        ' The 2016 row of 50 stays beside the new one, and yj below lists the 30 row as the
        ' latest.
        Assert.Equal("50", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'ZZZ91279' AND jk_ymd = '20160701'"))
        Assert.Equal("30|20180701", Value("SELECT CONCAT(jk_bodanga, '|', jk_ymd) FROM yj WHERE ys_code = 'ZZZ91279'"))
        Assert.Equal("10", Value("SELECT jk_bodanga FROM jk WHERE jk_code = 'ZZZ93280'"))
        Screen.Dispose()
        myCon.Close()

        Open("V00010500")
        Tick()
        Start()
        Assert.Equal("만성질환 환자관리료", Value("SELECT kt_myung FROM kt WHERE kt_code = '0166'"))
        Assert.Equal("2|01|210", Value("SELECT CONCAT_WS('|', br_username, br_mcode, br_etc2) FROM br WHERE br_code = '06S012'"))
        ' Messages is never cleared, so this covers both runs.
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub EveryRunLeavesTheColumnsTheCodeExpectsAndASecondRunChangesNothing()
        ' Every column's table, name, type, nullability and default is gathered, in table and
        ' position order, into one text that is compared before and after a second Start.
        Const schema As String = "SELECT GROUP_CONCAT(CONCAT_WS(' ', TABLE_NAME, COLUMN_NAME, COLUMN_TYPE, IS_NULLABLE, COLUMN_DEFAULT) ORDER BY TABLE_NAME, ORDINAL_POSITION SEPARATOR ', ') FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = 'calvitix'"
        Open("V10081410")
        Tick()
        Start()
        ' A comma is appended to the list and to each name below, so a name matches only where a
        ' listed column name ends.
        Dim columns As String = Value("SELECT GROUP_CONCAT(CONCAT(TABLE_NAME, '.', COLUMN_NAME)) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = 'calvitix'") & ","
        For Each c As String In {"suga.su_sub", "suga.su_hcode", "suga.su_spcode", "suga.su_np", "suga.su_hemo", "suga.su_ydanga", "suga.su_child",
                                 "hsuga.su_sub", "hsuga.su_ydanga", "jk.jk_engname", "yj.jk_engname", "yj.ys_etc10", "ys.ys_jabocntchk",
                                 "ys.ys_sclass", "ys.ys_etc30", "yj.ys_sclass", "hys.ys_sclass", "hyj.ys_sclass"}
            Assert.Contains(c & ",", columns)
        Next
        Dim first As String = Value(schema)
        Start()
        ' Any column that the second run added, retyped, reordered or re-defaulted would change
        ' this text.
        Assert.Equal(first, Value(schema))
        Assert.Empty(Messages)
    End Sub

    ''' <summary>
    ''' The options follow cpm.cs at each Start: with cs_etc20 and cs_etc21 set to '1' both flags
    ''' are True, and after cs_etc20 goes back to '0' only bigupDangaChange turns False.
    ''' </summary>
    <Fact>
    Public Sub TheSiteOptionsAreReadFromTheCentralSiteRecordOnEveryRun()
        Open("V10081410")
        Tick()
        ' The update comes after Open, so the values must be read when Start runs, not when the
        ' screen opened.
        My_EXECUTE(myCon, "UPDATE cpm.cs SET cs_etc20 = '1', cs_etc21 = '1' WHERE cs_code = '12345678'", "cpm")
        Start()
        Assert.True(bigupDangaChange)
        Assert.True(notNameChange)
        My_EXECUTE(myCon, "UPDATE cpm.cs SET cs_etc20 = '0' WHERE cs_code = '12345678'", "cpm")
        Start()
        Assert.False(bigupDangaChange)
        Assert.True(notNameChange)
    End Sub
End Class
