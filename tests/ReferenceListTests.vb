Imports calviTix
Imports pelnodexModCommon

''' <summary>
''' Reference lists, from the start: each loader on the latest release that runs it
''' (sources in stubs/central/seed-reference-lists.sql, existing rows at the end of db/local.sql).
''' </summary>
Public Class ReferenceListTests
    Inherits ScreenTest

    ''' <summary>Opens the release, ticks the steps and presses 시작.</summary>
    Private Sub Run(ByVal release As String, ByVal ParamArray steps() As String)
        ' Unlike the helper in the herbal tests, this one closes no earlier screen; each test here
        ' calls it once.
        Open(release)
        Tick(steps)
        Start()
    End Sub

    ''' <summary>Rows of a local query as one text, "a:b,c:d".</summary>
    Private Shared Function List(ByVal columns As String, ByVal fromWhere As String) As String
        ' The columns and fromWhere arguments are pasted into the SQL text; CONCAT_WS skips NULL
        ' fields, and an empty result comes back as "" through Value.
        Return Value("SELECT GROUP_CONCAT(CONCAT_WS(':', " & columns & ") ORDER BY 1) FROM " & fromWhere)
    End Function

    <Fact>
    Public Sub LabSiteAdd_CopiesTheQuarterFromItsDate()
        Run("V00021830", "01")
        Assert.Empty(Messages)
        ' Each entry reads site:date:grade, with both sites dated 20201001.
        Assert.Equal("11370291:20201001:5,31200443:20201001:5.5", List("ls_site, ls_ymd, ls_grade3", "labsite"))
    End Sub

    <Fact>
    Public Sub ICDAdd_CreatesAndFillsIcd()
        Run("V00030250", "05")
        Assert.Empty(Messages)
        Assert.Equal("A00,A00.0,J06.9", List("icd_code", "icd"))
        ' J06.9 is filed under J00-J06.
        Assert.Equal("J00-J06", Value("SELECT icd_smal FROM icd WHERE icd_code = 'J06.9'"))
    End Sub

    <Fact>
    Public Sub MediListAdd_CopiesTheDrgItems()
        Run("V10070260", "01")
        Assert.Empty(Messages)
        Assert.Equal("3:620101ATB:20240101,7:101301ATB:20240101,7:452000BIJ:20240101", List("ml_index, ml_sungbun, ml_ymd", "medilist"))
    End Sub

    ''' <summary>
    ''' Step 02 is not the medilist step, and its source is missing, so the row inserted beforehand
    ''' must survive.
    ''' </summary>
    <Fact>
    Public Sub MediListAdd_OnlyItsOwnStepEmptiesMedilist()
        Open("V00020365")
        My_EXECUTE(myCon, "INSERT INTO medilist (ml_index, ml_sungbun, ml_ymd) VALUES ('7', '101301ATB', '20190101')", WSREC.DBDir)
        Tick("02")
        Start()
        Assert.Equal({"변환할 감염병상병 데이터가 없습니다.!!"}, Messages)
        ' The pre-inserted 2019 row is still the only medilist row.
        Assert.Equal("7:101301ATB:20190101", List("ml_index, ml_sungbun, ml_ymd", "medilist"))
    End Sub

    <Fact>
    Public Sub JhAdd_RenamesAndAddsInstitutions()
        Run("V10070330", "01")
        Assert.Empty(Messages)
        Assert.Equal("35111000:전북특별자치도 전주시 완산구,35112000:전북특별자치도 전주시 덕진구", List("jh_saupkiho, jh_saupmyung", "jh"))
    End Sub

    <Fact>
    Public Sub GhAdd_AddsTheYearsHolidaysBesideTheOldOnes()
        Run("V10080580", "01")
        Assert.Empty(Messages)
        ' 20240101 was there before, and the three 2025 days are added beside it rather than in
        ' its place.
        Assert.Equal("20240101,20250101,20250128,20250303", List("gh_ymd", "gh"))
    End Sub

    <Fact>
    Public Sub SkNAdd_SendsEachDiseaseToItsSideAndEveryNameToSknames()
        Run("V10070350", "01")
        Assert.Empty(Messages)
        ' E11.9 goes only to sk, U23.0 only to hsk and U07.1 to both, while sknames keeps U07.1
        ' twice, with ilyun 1 and 2.
        Assert.Equal("E11.9,U07.1", List("sk_code", "sk"))
        Assert.Equal("U07.1,U23.0", List("sk_code", "hsk"))
        Assert.Equal("코로나바이러스감염증-19, 바이러스가 확인된 경우", Value("SELECT sk_kormyung FROM hsk WHERE sk_code = 'U07.1'"))
        Assert.Equal("E11.9:1,U07.1:1,U07.1:2,U23.0:1", List("skn_code, skn_ilyun", "sknames"))
    End Sub

    <Fact>
    Public Sub BrAddAndVCodeInSkAdd_ReplaceTheSymbolsAndTheirDiseases()
        Run("V10080030", "04", "05")
        Assert.Empty(Messages)
        Assert.Equal("V800:중증치매 산정특례(상세불명),V810:중증치매 산정특례(알츠하이머)", List("br_code, br_myung", "br"))
        ' The V800 and V810 symbols carry their diseases, and the gubun 2 row J06.9:J00 remains.
        Assert.Equal("0:V800:F03,0:V810:F00.0,0:V810:G30.0,2:J06.9:J00", List("vis_gubun, vis_vcode, vis_skcode", "vcodeinsk"))
    End Sub

    ' ---- rules and branches

    <Fact>
    Public Sub SkNAdd_ABatchWithNoDiseaseRowStillWritesItsNames()
        Open("V10070350")
        ' Removing the sk_dup = 1 source rows leaves only the ilyun 2 name, and hsk's U07.1 then
        ' holds the shorter name.
        My_EXECUTE(myCon, "DELETE FROM suga.sku20240105 WHERE sk_dup = 1", "")
        Tick("01")
        Start()
        Assert.Empty(Messages)
        Assert.Equal("U07.1:2", List("skn_code, skn_ilyun", "sknames"))
        Assert.Equal("코로나바이러스감염증-19", Value("SELECT sk_kormyung FROM hsk WHERE sk_code = 'U07.1'"))
    End Sub

    <Fact>
    Public Sub VCodeInSkAdd_PerSymbolReplacesOnlyTheSymbolsItLoads()
        Run("V10080010", "02")
        Assert.Empty(Messages)
        ' Step 02 adds V193:C16 and leaves the rows of the other symbols as they were.
        Assert.Equal("0:V193:C16,0:V800:F03,0:V810:F00.0,0:V810:G30.0,2:J06.9:J00", List("vis_gubun, vis_vcode, vis_skcode", "vcodeinsk"))
    End Sub

    <Fact>
    Public Sub AMissingSourceIsToldAndAnEmptyOneDeletesNothing_TheRunGoesOn()
        Open("V10080030")
        ' The br source is dropped and the vcodeinsk source emptied; the first shows a message and
        ' the second deletes nothing.
        My_EXECUTE(myCon, "DROP TABLE suga.br20240726", "")
        My_EXECUTE(myCon, "DELETE FROM suga.vcodeinsk20240726", "")
        Tick("04", "05")
        Start()
        Assert.Equal({"변환할 특정기호 데이터가 없습니다.!!"}, Messages)
        ' The rows already in vcodeinsk, V193 and V810:F03 among them, are all still there.
        Assert.Equal("0:V193:C16,0:V810:F03,2:J06.9:J00", List("vis_gubun, vis_vcode, vis_skcode", "vcodeinsk"))
        Assert.Equal("V10080030", Value("SELECT pu_version FROM cpm.proupdate"))
    End Sub
End Class
