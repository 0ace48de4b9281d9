' Prepares the form by storing the given version, setting the spread cursor on the form, then
' running versionSetting and sugaTableAlter20200101 in that order.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Imports cspModCommon.modFunctions
Imports cspModCommon.modGeneral
Imports cspModCommon.modDBConnect
Imports cspModComSpread.modComSpread

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' 환경파일 로딩 및 폼환경 변환버튼 클릭(In Form_Load And Conv)
    ''' </summary>
    Public Function firstSetting(ByVal oVersion As String) As Boolean
        Version = oVersion
        SpreadSetCursor(Me)
        versionSetting()
        sugaTableAlter20200101()
        ' The result is True whenever the calls above finish without throwing.
        Return True
    End Function
End Class
