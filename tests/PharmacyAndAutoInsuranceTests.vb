''' <summary>
''' Pharmacy fee codes and auto-insurance prices, from the start.
''' </summary>
Public Class PharmacyAndAutoInsuranceTests
    Inherits ScreenTest

    <Fact>
    Public Sub PharmacyFeeCodesMakeNewItemsAndRepriceTheSitesItems()
        Open("V00010430")
        Tick("01", "02")
        Start()
        Assert.Empty(Messages)
        ' 01 pSugaNAdd: item ZZZ90011 linked to Z1000, priced by its points.
        Assert.Equal("1510", Value("SELECT ys_hmcode FROM ys WHERE ys_code = 'ZZZ90011'"))
        Assert.Equal("Z1000 7.71", Value("SELECT CONCAT(jk_ycode, ' ', jk_bodanga) FROM jk WHERE jk_code = 'ZZZ90011' AND jk_ymd = '20190101'"))
        Assert.Equal("120", Value("SELECT jk_bodanga FROM yj WHERE ys_code = 'ZZZ90012'"))
        ' 02 pSugaUAdd: a new dated price, the site's own name kept; an unchanged price writes nothing.
        Assert.Equal("11.13 조제기본료(원내)", Value("SELECT CONCAT(jk_bodanga, ' ', jk_kormyung) FROM jk WHERE jk_code = 'ZZZ90021' AND jk_ymd = '20190101'"))
        Assert.Equal("11.13 20190101", Value("SELECT CONCAT(jk_bodanga, ' ', jk_ymd) FROM yj WHERE ys_code = 'ZZZ90021'"))
        Assert.Equal("1", Value("SELECT COUNT(*) FROM jk WHERE jk_code = 'ZZZ90022'"))
    End Sub

    <Fact>
    Public Sub NameConversionTakesTheCentralName()
        Open("V10080550")
        Screen.chkName.Checked = True
        Tick("01")
        Start()
        Assert.Empty(Messages)
        Assert.Equal("12.05 조제기본료", Value("SELECT CONCAT(jk_bodanga, ' ', jk_kormyung) FROM jk WHERE jk_code = 'ZZZ90021' AND jk_ymd = '20250101'"))
        Assert.Equal("조제기본료", Value("SELECT jk_kormyung FROM yj WHERE ys_code = 'ZZZ90021'"))
    End Sub

    <Fact>
    Public Sub AutoInsurancePricesChangeOnlyTheAutoInsurancePrice()
        Open("V10080700")
        Screen.chkName.Checked = True
        Tick("02", "03")
        Start()
        Assert.Empty(Messages)
        ' 03 jSugaUAdd
        Assert.Equal("24.8 26.9 32.24", Value("SELECT CONCAT_WS(' ', jk_bodanga, jk_jbdanga, jk_ildanga) FROM jk WHERE jk_code = 'AA157' AND jk_ymd = '20250101'"))
        Assert.Equal("20250101", Value("SELECT jk_ymd FROM yj WHERE ys_code = 'AA157'"))
        ' 02 hjSugaUAdd: a changed price gets a new row, an unchanged one none; 명칭 변환 copies the
        ' Korean name into the English name columns.
        Assert.Equal("120.5 131.2 침술-1부위", Value("SELECT CONCAT_WS(' ', jk_bodanga, jk_jbdanga, jk_engname) FROM hjk WHERE jk_code = '00040011' AND jk_ymd = '20250101'"))
        Assert.Equal("20250101", Value("SELECT jk_ymd FROM hyj WHERE ys_code = '00040011'"))
        Assert.Equal("1", Value("SELECT COUNT(*) FROM hjk WHERE jk_code = '00040030'"))
    End Sub

    <Fact>
    Public Sub AFeeWithoutPricesLocksTheItemsAutoInsurancePrice()
        Open("V10080700")
        Tick("03")
        Start()
        Assert.Empty(Messages)
        Assert.Equal("000000001000000000", Value("SELECT ys_etc3 FROM ys WHERE ys_code = 'AR102'"))
        Assert.Equal("23650", Value("SELECT jk_jbdanga FROM jk WHERE jk_code = 'AR102' AND jk_ymd = '20250101'"))
    End Sub
End Class
