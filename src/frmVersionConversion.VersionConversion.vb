' Brings the central database up to date for the program release named in Version. The sub first
' disables pnlTop and opens one connection, chosen by Version. It then runs a fixed series of
' table-change steps that take no connection argument, and dispatches to at most one
' version-specific step through a Select Case on the upper-cased Version. Afterwards it closes
' whichever connection was opened, records Version through updateVersionSave only when a case
' matched, re-enables pnlTop, and closes the form when notAuto is False. Version, WSREC.Local,
' notAuto and pnlTop all come from outside this sub.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports pelnodexModCommon
Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm
    ''' <summary>
    ''' Runs the whole conversion for the current Version in one call, with no arguments and no
    ''' return value. The only outward sign of an unmatched version is that updateVersionSave is not
    ''' called.
    ''' </summary>
    Public Sub versionConversion()
        ' Opened only on the branch for versions other than V00010435, and handed to every version
        ' step except V00010435Conversion. It stays Nothing on the V00010435 path.
        Dim cn As OdbcConnection = Nothing
        ' Opened only when Version is V00010435 and used only by that case; it stays Nothing on
        ' every other path.
        Dim mysqlCon As MySqlConnection = Nothing
        ' Both early exits below enable pnlTop again and close an automatic run, as the end does;
        ' no shared changes run and no version is saved.
        pnlTop.Enabled = False
        ' UCase makes the test case-insensitive, so "v00010435" also takes this branch. That
        ' version connects as root to port 3108 on CentralServer into mysqlCon. Every other
        ' version connects as appuser on port 3306 into cn, using CentralServerM when WSREC.Local
        ' upper-cases to "M" and CentralServer otherwise.
        If UCase(Version) = "V00010435" Then
            ' A False result from mySqlConnection ends the run here, before any table step or
            ' version step has touched the database.
            If mySqlConnection(mysqlCon, My.Settings.CentralServer, "3108", "root", My.Settings.CentralRootPassword, "4") = False Then
                pnlTop.Enabled = True
                If notAuto = False Then Me.Close()
                Exit Sub
            End If
        Else
            ''테스트소스중 변경필요한 부분 수정 5월15일 묶어서 추가
            If mySqlConnection(cn, If(UCase(WSREC.Local) = "M", My.Settings.CentralServerM, My.Settings.CentralServer), "3306", "appuser", My.Settings.CentralUserPassword, "3") = False Then
                pnlTop.Enabled = True
                If notAuto = False Then Me.Close()
                Exit Sub
            End If
        End If
        '병원환자군전산코드순서번호 관련 환경설정 관련 추가(2023.08.07)
        '선택과목 전용의원 누락되는 현상 개선 관련 테이블 개편 쿼리 추가(2023.08.16)
        Call hospitalOptionSeek()
        '급여차수 필드 추가
        Call sugaTableAlter20181201()
        'YS_JKYJ문제 해결용
        Call ysJkYjTableConv()
        '영유아발달사업 수가 추가 및 급여코드 말소일자 변경(예방접종사업수가)-202007월 적용
        Call sugaTableAlter20220101()

        ' 상한액 테이블 구조 변경
        Call sugaTableAlter20230831()

        '가족관계 컬럼 추가
        Call ysTableAlter20240124()

        ' 추가검사 관련 필드 추가(2024.09.23)
        ' 처방 관련 테이블 변경 사항 추가(2024.10.20)
        ' 소아틱 원내코드끼리 급여코드가 같은 점 개선(2024.10.20)
        Call sugaTableAlter20250101()

        ' TOOTH1, TOOTH2, POS1, POS2 -> TOOTH, POS로 통합 관련(2024.11.26)
        Call drgBaseTableAlter20250101()

        '접수변경추가 (20250512)
        Call sugaTableAlter20250512()

        ' By this point a connection is open, and the fixed steps from hospitalOptionSeek through
        ' sugaTableAlter20250512 have run. They run on every call, whatever Version is, even when
        ' no case below matches. blnError is set only by Case Else, and each step is called as a
        ' Sub with no result checked, so any step that returns normally counts as success.
        Dim blnError As Boolean : blnError = False
        ' Version is upper-cased, so the match ignores case, and each label is a distinct literal,
        ' so their order has no effect. A release needs its own Case to be saved. For example,
        ' "V10081410" runs V10081410Conversion(cn) and then updateVersionSave("V10081410"), while
        ' "V10081420" falls to Case Else.
        Select Case UCase(Version)
            ' Every case except V00010435 passes cn, which is open here because the non-V00010435
            ' branch above succeeded; mysqlCon is Nothing on these paths.
            Case "V00010100" : Call V00010100Conversion(cn)
            Case "V00010110" : Call V00010110Conversion(cn)
            Case "V00010120" : Call V00010120Conversion(cn)
            Case "V00010125" : Call V00010125Conversion(cn)
            Case "V00010200" : Call V00010200Conversion(cn)
            Case "V00010275" : Call V00010275Conversion(cn)
            Case "V00010280" : Call V00010280Conversion(cn)
            Case "V00010325" : Call V00010325Conversion(cn)
            Case "V00010355" : Call V00010355Conversion(cn)
            Case "V00010365" : Call V00010365Conversion(cn)
            Case "V00010405" : Call V00010405Conversion(cn)
            Case "V00010430" : Call V00010430Conversion(cn)
            ' The only case that uses mysqlCon, matching the branch at the top that opened it for
            ' this exact version; cn is Nothing here.
            Case "V00010435" : Call V00010435Conversion(mysqlCon)
            Case "V00010440" : Call V00010440Conversion(cn)
            Case "V00010445" : Call V00010445Conversion(cn)
            Case "V00010450" : Call V00010450Conversion(cn)
            Case "V00010470" : Call V00010470Conversion(cn)
            Case "V00010500" : Call V00010500Conversion(cn)
            Case "V00010510" : Call V00010510Conversion(cn)
            Case "V00010540" : Call V00010540Conversion(cn)
            Case "V00010575" : Call V00010575Conversion(cn)
            Case "V00010585" : Call V00010585Conversion(cn)
            Case "V00010595" : Call V00010595Conversion(cn)
            Case "V00010600" : Call V00010600Conversion(cn)
            Case "V00010635" : Call V00010635Conversion(cn)
            Case "V00010645" : Call V00010645Conversion(cn)
            Case "V00010665" : Call V00010665Conversion(cn)
            Case "V00010690" : Call V00010690Conversion(cn)
            Case "V00010710" : Call V00010710Conversion(cn)
            Case "V00010715" : Call V00010715Conversion(cn)
            Case "V00010730" : Call V00010730Conversion(cn)
            Case "V00020010" : Call V00020010Conversion(cn)
            Case "V00020020" : Call V00020020Conversion(cn)
            Case "V00020085" : Call V00020085Conversion(cn)
            Case "V00020120" : Call V00020120Conversion(cn)
            Case "V00020175" : Call V00020175Conversion(cn)
            Case "V00020200" : Call V00020200Conversion(cn)
            Case "V00020220" : Call V00020220Conversion(cn)
            Case "V00020255" : Call V00020255Conversion(cn)
            Case "V00020305" : Call V00020305Conversion(cn)
            Case "V00020315" : Call V00020315Conversion(cn)
            Case "V00020320" : Call V00020320Conversion(cn)
            Case "V00020365" : Call V00020365Conversion(cn)
            Case "V00020390" : Call V00020390Conversion(cn)
            Case "V00020420" : Call V00020420Conversion(cn)
            Case "V00020425" : Call V00020425Conversion(cn)
            Case "V00020430" : Call V00020430Conversion(cn)
            Case "V00020435" : Call V00020435Conversion(cn)
            Case "V00020540" : Call V00020540Conversion(cn)
            Case "V00020630" : Call V00020630Conversion(cn)
            Case "V00020715" : Call V00020715Conversion(cn)
            Case "V00020740" : Call V00020740Conversion(cn)
            Case "V00020825" : Call V00020825Conversion(cn)
            Case "V00020835" : Call V00020835Conversion(cn)
            Case "V00020855" : Call V00020855Conversion(cn)
            Case "V00020870" : Call V00020870Conversion(cn)
            Case "V00020930" : Call V00020930Conversion(cn)
            ' V00020935 reuses the V00020930 step instead of having its own. The same sharing
            ' appears for V00021170, V10050905, V10060080, V10070095, V10070620, V10080150,
            ' V10080190, V10080570, V10080710, V10080740, V10081030 and V10081035. Check every
            ' case that calls a step before changing that step.
            Case "V00020935" : Call V00020930Conversion(cn)
            Case "V00020975" : Call V00020975Conversion(cn)
            Case "V00021005" : Call V00021005Conversion(cn)
            Case "V00021010" : Call V00021010Conversion(cn)
            Case "V00021110" : Call V00021110Conversion(cn)
            Case "V00021165" : Call V00021165Conversion(cn)
            Case "V00021170" : Call V00021165Conversion(cn)
            Case "V00021270" : Call V00021270Conversion(cn)
            Case "V00021285" : Call V00021285Conversion(cn)
            Case "V00021290" : Call V00021290Conversion(cn)
            Case "V00021395" : Call V00021395Conversion(cn)
            Case "V00021420" : Call V00021420Conversion(cn)
            Case "V00021490" : Call V00021490Conversion(cn)
            Case "V00021570" : Call V00021570Conversion(cn)
            Case "V00021620" : Call V00021620Conversion(cn)
            Case "V00021660" : Call V00021660Conversion(cn)
            Case "V00021680" : Call V00021680Conversion(cn)
            Case "V00021730" : Call V00021730Conversion(cn)
            Case "V00021800" : Call V00021800Conversion(cn)
            Case "V00021810" : Call V00021810Conversion(cn)
            Case "V00021830" : Call V00021830Conversion(cn)
            Case "V00021840" : Call V00021840Conversion(cn)
            Case "V00021880" : Call V00021880Conversion(cn)
            Case "V00021915" : Call V00021915Conversion(cn)
            Case "V00021940" : Call V00021940Conversion(cn)
            Case "V00021945" : Call V00021945Conversion(cn)
            Case "V00022005" : Call V00022005Conversion(cn)
            Case "V00022040" : Call V00022040Conversion(cn)
            Case "V00022110" : Call V00022110Conversion(cn)
            Case "V00022160" : Call V00022160Conversion(cn)
            Case "V00022170" : Call V00022170Conversion(cn)
            Case "V00022190" : Call V00022190Conversion(cn)
            Case "V00030001" : Call V00030001Conversion(cn)
            Case "V00030020" : Call V00030020Conversion(cn)
            Case "V00030160" : Call V00030160Conversion(cn)
            Case "V00030250" : Call V00030250Conversion(cn)
            Case "V00030260" : Call V00030260Conversion(cn)
            Case "V00030340" : Call V00030340Conversion(cn)
            Case "V00030390" : Call V00030390Conversion(cn)
            Case "V10030440" : Call V10030440Conversion(cn)
            Case "V10030490" : Call V10030490Conversion(cn)
            Case "V10040050" : Call V10040050Conversion(cn)
            Case "V10040060" : Call V10040060Conversion(cn)
            Case "V10040070" : Call V10040070Conversion(cn)
            Case "V10040090" : Call V10040090Conversion(cn)
            Case "V10040150" : Call V10040150Conversion(cn)
            Case "V10040190" : Call V10040190Conversion(cn)
            Case "V10040245" : Call V10040245Conversion(cn)
            Case "V10040250" : Call V10040250Conversion(cn)
            Case "V10040280" : Call V10040280Conversion(cn)
            Case "V10040310" : Call V10040310Conversion(cn)
            Case "V10040350" : Call V10040350Conversion(cn)
            Case "V10040400" : Call V10040400Conversion(cn)
            Case "V10040430" : Call V10040430Conversion(cn)
            Case "V10040440" : Call V10040440Conversion(cn)
            Case "V10040450" : Call V10040450Conversion(cn)
            Case "V10040460" : Call V10040460Conversion(cn)
            Case "V10040540" : Call V10040540Conversion(cn)
            Case "V10040560" : Call V10040560Conversion(cn)
            Case "V10040570" : Call V10040570Conversion(cn)
            Case "V10040590" : Call V10040590Conversion(cn)
            Case "V10040610" : Call V10040610Conversion(cn)
            Case "V10040660" : Call V10040660Conversion(cn)
            Case "V10040670" : Call V10040670Conversion(cn)
            Case "V10040700" : Call V10040700Conversion(cn)
            Case "V10040750" : Call V10040750Conversion(cn)
            Case "V10040810" : Call V10040810Conversion(cn)
            Case "V10040820" : Call V10040820Conversion(cn)
            Case "V10040870" : Call V10040870Conversion(cn)
            Case "V10040890" : Call V10040890Conversion(cn)
            Case "V10040900" : Call V10040900Conversion(cn)
            Case "V10040910" : Call V10040910Conversion(cn)
            Case "V10040980" : Call V10040980Conversion(cn)
            Case "V10041070" : Call V10041070Conversion(cn)
            Case "V10041120" : Call V10041120Conversion(cn)
            Case "V10041130" : Call V10041130Conversion(cn)
            Case "V10041210" : Call V10041210Conversion(cn)
            Case "V10050050" : Call V10050050Conversion(cn)
            Case "V10050090" : Call V10050090Conversion(cn)
            Case "V10050100" : Call V10050100Conversion(cn)
            Case "V10050120" : Call V10050120Conversion(cn)
            Case "V10050140" : Call V10050140Conversion(cn)
            Case "V10050150" : Call V10050150Conversion(cn)
            Case "V10050170" : Call V10050170Conversion(cn)
            Case "V10050240" : Call V10050240Conversion(cn)
            Case "V10050260" : Call V10050260Conversion(cn)
            Case "V10050280" : Call V10050280Conversion(cn)
            Case "V10050290" : Call V10050290Conversion(cn)
            Case "V10050380" : Call V10050380Conversion(cn)
            Case "V10050470" : Call V10050470Conversion(cn)
            Case "V10050600" : Call V10050600Conversion(cn)
            Case "V10050610" : Call V10050610Conversion(cn)
            Case "V10050680" : Call V10050680Conversion(cn)
            Case "V10050730" : Call V10050730Conversion(cn)
            Case "V10050760" : Call V10050760Conversion(cn)
            Case "V10050770" : Call V10050770Conversion(cn)
            Case "V10050780" : Call V10050780Conversion(cn)
            Case "V10050790" : Call V10050790Conversion(cn)
            Case "V10050800" : Call V10050800Conversion(cn)
            Case "V10050820" : Call V10050820Conversion(cn)
            Case "V10050900" : Call V10050900Conversion(cn)
            Case "V10050905" : Call V10050900Conversion(cn)
            Case "V10050920" : Call V10050920Conversion(cn)
            Case "V10051000" : Call V10051000Conversion(cn)
            Case "V10051030" : Call V10051030Conversion(cn)
            Case "V10051110" : Call V10051110Conversion(cn)
            Case "V10051190" : Call V10051190Conversion(cn)
            Case "V10051350" : Call V10051350Conversion(cn)
            Case "V10051470" : Call V10051470Conversion(cn)
            Case "V10051510" : Call V10051510Conversion(cn)
            Case "V10051540" : Call V10051540Conversion(cn)
            Case "V10051580" : Call V10051580Conversion(cn)
            Case "V10051690" : Call V10051690Conversion(cn)
            Case "V10051790" : Call V10051790Conversion(cn)
            Case "V10051830" : Call V10051830Conversion(cn)
            Case "V10060010" : Call V10060010Conversion(cn)
            Case "V10060050" : Call V10060050Conversion(cn)
            Case "V10060070" : Call V10060070Conversion(cn)
            Case "V10060080" : Call V10060070Conversion(cn)
            Case "V10060100" : Call V10060100Conversion(cn)
            Case "V10060130" : Call V10060130Conversion(cn)
            Case "V10070020" : Call V10070020Conversion(cn)
            Case "V10070060" : Call V10070060Conversion(cn)
            Case "V10070080" : Call V10070080Conversion(cn)
            Case "V10070090" : Call V10070090Conversion(cn)
            Case "V10070095" : Call V10070090Conversion(cn)
            Case "V10070110" : Call V10070110Conversion(cn)
            Case "V10070120" : Call V10070120Conversion(cn)
            Case "V10070130" : Call V10070130Conversion(cn)
            Case "V10070160" : Call V10070160Conversion(cn)
            Case "V10070190" : Call V10070190Conversion(cn)
            Case "V10070210" : Call V10070210Conversion(cn)
            Case "V10070230" : Call V10070230Conversion(cn)
            Case "V10070260" : Call V10070260Conversion(cn)
            Case "V10070280" : Call V10070280Conversion(cn)
            Case "V10070300" : Call V10070300Conversion(cn)
            Case "V10070330" : Call V10070330Conversion(cn)
            Case "V10070350" : Call V10070350Conversion(cn)
            Case "V10070370" : Call V10070370Conversion(cn)
            Case "V10070510" : Call V10070510Conversion(cn)
            Case "V10070590" : Call V10070590Conversion(cn)
            Case "V10070620" : Call V10070590Conversion(cn)
            Case "V10070640" : Call V10070640Conversion(cn)
            Case "V10070670" : Call V10070670Conversion(cn)
            Case "V10070700" : Call V10070700Conversion(cn)
            Case "V10070730" : Call V10070730Conversion(cn)
            Case "V10070740" : Call V10070740Conversion(cn)
            Case "V10070760" : Call V10070760Conversion(cn)
            Case "V10070850" : Call V10070850Conversion(cn)
            Case "V10070940" : Call V10070940Conversion(cn)
            Case "V10070980" : Call V10070980Conversion(cn)
            Case "V10071020" : Call V10071020Conversion(cn)
            Case "V10071030" : Call V10071030Conversion(cn)
            Case "V10071110" : Call V10071110Conversion(cn)
            Case "V10080010" : Call V10080010Conversion(cn)
            Case "V10080020" : Call V10080020Conversion(cn)
            Case "V10080030" : Call V10080030Conversion(cn)
            Case "V10080130" : Call V10080130Conversion(cn)
            Case "V10080140" : Call V10080140Conversion(cn)
            Case "V10080150" : Call V10080140Conversion(cn)
            Case "V10080180" : Call V10080180Conversion(cn)
            Case "V10080190" : Call V10080180Conversion(cn)
            Case "V10080240" : Call V10080240Conversion(cn)
            Case "V10080250" : Call V10080250Conversion(cn)
            Case "V10080270" : Call V10080270Conversion(cn)
            Case "V10080320" : Call V10080320Conversion(cn)
            Case "V10080470" : Call V10080470Conversion(cn)
            Case "V10080550" : Call V10080550Conversion(cn)
            Case "V10080570" : Call V10080550Conversion(cn)
            Case "V10080580" : Call V10080580Conversion(cn)
            Case "V10080590" : Call V10080590Conversion(cn)
            Case "V10080670" : Call V10080670Conversion(cn)
            Case "V10080680" : Call V10080680Conversion(cn)
            Case "V10080690" : Call V10080690Conversion(cn)
            Case "V10080700" : Call V10080700Conversion(cn)
            Case "V10080710" : Call V10080700Conversion(cn)
            Case "V10080720" : Call V10080720Conversion(cn)
            Case "V10080730" : Call V10080730Conversion(cn)
            Case "V10080740" : Call V10080730Conversion(cn)
            Case "V10080850" : Call V10080850Conversion(cn)
            Case "V10080920" : Call V10080920Conversion(cn)
            Case "V10080930" : Call V10080930Conversion(cn)
            Case "V10080940" : Call V10080940Conversion(cn)
            Case "V10080980" : Call V10080980Conversion(cn)
            Case "V10081020" : Call V10081020Conversion(cn)
            Case "V10081030" : Call V10081020Conversion(cn)
            Case "V10081035" : Call V10081020Conversion(cn)
            Case "V10081100" : Call V10081100Conversion(cn)
            Case "V10081150" : Call V10081150Conversion(cn)
            Case "V10081210" : Call V10081210Conversion(cn)
            Case "V10081260" : Call V10081260Conversion(cn)
            Case "V10081300" : Call V10081300Conversion(cn)
            Case "V10081400" : Call V10081400Conversion(cn)
            Case "V10081410" : Call V10081410Conversion(cn)
            ' An unmatched Version still gets the fixed table steps and the connection close, but
            ' blnError makes the sub skip updateVersionSave.
            Case Else : blnError = True '버젼번호 추가후에는 패치되어 있다는 전제하에 변환
        End Select
        ' Closed before the version is saved. On the V00010435 path cn was never opened, so this
        ' block is skipped.
        If cn IsNot Nothing Then
            cn.Close() : cn = Nothing
        End If
        ' Skipped on every path except V00010435, the only one that opened mysqlCon.
        If mysqlCon IsNot Nothing Then
            mysqlCon.Close() : mysqlCon = Nothing
        End If
        ' updateVersionSave gets the same Version string that was matched, not a derived one, and
        ' no connection, since both connections are already closed here.
        If blnError = False Then
            Call updateVersionSave(Version)
        End If
        ' The normal end matches the early exits: pnlTop is re-enabled, then a run with notAuto
        ' False closes the form. When notAuto is True the form stays open for the user.
        pnlTop.Enabled = True
        If notAuto = False Then
            Me.Close() : Exit Sub
        End If
    End Sub
End Class
