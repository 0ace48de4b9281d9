Imports pelnodexModCommon.clsCommFunc
Imports pelnodexModCommon.Constants
Imports pelnodexModCommon.clsSaupModule
Imports pelnodexModCommon.clsCalcModule
Imports pelnodexModComSpread.modComSpread
Imports calviTix.modVersionStructure
Imports calviTix.modVersionStructure.clsGyoAdd
Imports calviTix.modVersionStructure.clsGeupYeo
Imports calviTix.modCommFunc
Imports calviTix.modDeleteData

Imports calviTix.modV00010100
Imports calviTix.modV00010110
Imports calviTix.modV00010120
Imports calviTix.modV00010125
Imports calviTix.modV00010200
Imports calviTix.modV00010275
Imports calviTix.modV00010280
Imports calviTix.modV00010325
Imports calviTix.modV00010355
Imports calviTix.modV00010365
Imports calviTix.modV00010405
Imports calviTix.modV00010430
Imports calviTix.modV00010435
Imports calviTix.modV00010440
Imports calviTix.modV00010445
Imports calviTix.modV00010450
Imports calviTix.modV00010470
Imports calviTix.modV00010500
Imports calviTix.modV00010510
Imports calviTix.modV00010540
Imports calviTix.modV00010575
Imports calviTix.modV00010585
Imports calviTix.modV00010595
Imports calviTix.modV00010600
Imports calviTix.modV00010635
Imports calviTix.modV00010645
Imports calviTix.modV00010665
Imports calviTix.modV00010690
Imports calviTix.modV00010710
Imports calviTix.modV00010715
Imports calviTix.modV00010730
Imports calviTix.modV00020010
Imports calviTix.modV00020020
Imports calviTix.modV00020085
Imports calviTix.modV00020120
Imports calviTix.modV00020175
Imports calviTix.modV00020200
Imports calviTix.modV00020220
Imports calviTix.modV00020255
Imports calviTix.modV00020305
Imports calviTix.modV00020315
Imports calviTix.modV00020320
Imports calviTix.modV00020365
Imports calviTix.modV00020390
Imports calviTix.modV00020420
Imports calviTix.modV00020425
Imports calviTix.modV00020430
Imports calviTix.modV00020435
Imports calviTix.modV00020540
Imports calviTix.modV00020630
Imports calviTix.modV00020715
Imports calviTix.modV00020740
Imports calviTix.modV00020825
Imports calviTix.modV00020835
Imports calviTix.modV00020855
Imports calviTix.modV00020870
Imports calviTix.modV00020930
Imports calviTix.modV00020975
Imports calviTix.modV00021005
Imports calviTix.modV00021010
Imports calviTix.modV00021110
Imports calviTix.modV00021165
Imports calviTix.modV00021270
Imports calviTix.modV00021285
Imports calviTix.modV00021290
Imports calviTix.modV00021395
Imports calviTix.modV00021420
Imports calviTix.modV00021490
Imports calviTix.modV00021570
Imports calviTix.modV00021620
Imports calviTix.modV00021660
Imports calviTix.modV00021680
Imports calviTix.modV00021730
Imports calviTix.modV00021800
Imports calviTix.modV00021810
Imports calviTix.modV00021830
Imports calviTix.modV00021840
Imports calviTix.modV00021880
Imports calviTix.modV00021915
Imports calviTix.modV00021940
Imports calviTix.modV00021945
Imports calviTix.modV00022005
Imports calviTix.modV00022040
Imports calviTix.modV00022110
Imports calviTix.modV00022160
Imports calviTix.modV00022170
Imports calviTix.modV00022190
Imports calviTix.modV00030001
Imports calviTix.modV00030020
Imports calviTix.modV00030160
Imports calviTix.modV00030250
Imports calviTix.modV00030260
Imports calviTix.modV00030340
Imports calviTix.modV00030390
Imports calviTix.modV10030440
Imports calviTix.modV10030490
Imports calviTix.modV10030500

Imports calviTix.modV10040050
Imports calviTix.modV10040060
Imports calviTix.modV10040070
Imports calviTix.modV10040090
Imports calviTix.modV10040150
Imports calviTix.modV10040190
Imports calviTix.modV10040245
Imports calviTix.modV10040250
Imports calviTix.modV10040280
Imports calviTix.modV10040310
Imports calviTix.modV10040350
Imports calviTix.modV10040400
Imports calviTix.modV10040430
Imports calviTix.modV10040440
Imports calviTix.modV10040450
Imports calviTix.modV10040460
Imports calviTix.modV10040540
Imports calviTix.modV10040560
Imports calviTix.modV10040570
Imports calviTix.modV10040590
Imports calviTix.modV10040610
Imports calviTix.modV10040660
Imports calviTix.modV10040670
Imports calviTix.modV10040700
Imports calviTix.modV10040750
Imports calviTix.modV10040810
Imports calviTix.modV10040820
Imports calviTix.modV10040870
Imports calviTix.modV10040890
Imports calviTix.modV10040900
Imports calviTix.modV10040910
Imports calviTix.modV10040980
Imports calviTix.modV10041070
Imports calviTix.modV10041120
Imports calviTix.modV10041130
Imports calviTix.modV10041210
Imports calviTix.modV10050050
Imports calviTix.modV10050090
Imports calviTix.modV10050100
Imports calviTix.modV10050120
Imports calviTix.modV10050140
Imports calviTix.modV10050150
Imports calviTix.modV10050170
Imports calviTix.modV10050240
Imports calviTix.modV10050260
Imports calviTix.modV10050280
Imports calviTix.modV10050290
Imports calviTix.modV10050380
Imports calviTix.modV10050470
Imports calviTix.modV10050600
Imports calviTix.modV10050610
Imports calviTix.modV10050680
Imports calviTix.modV10050730
Imports calviTix.modV10050760
Imports calviTix.modV10050770
Imports calviTix.modV10050780
Imports calviTix.modV10050790
Imports calviTix.modV10050800
Imports calviTix.modV10050820
Imports calviTix.modV10050900
Imports calviTix.modV10050905
Imports calviTix.modV10050920
Imports calviTix.modV10051000
Imports calviTix.modV10051030
Imports calviTix.modV10051110
Imports calviTix.modV10051190
Imports calviTix.modV10051350
Imports calviTix.modV10051470
Imports calviTix.modV10051510
Imports calviTix.modV10051540
Imports calviTix.modV10051580
Imports calviTix.modV10051690
Imports calviTix.modV10051790
Imports calviTix.modV10051830
Imports calviTix.modV10060010
Imports calviTix.modV10060050
Imports calviTix.modV10060070
Imports calviTix.modV10060100
Imports calviTix.modV10060130
Imports calviTix.modV10070020
Imports calviTix.modV10070060
Imports calviTix.modV10070080
Imports calviTix.modV10070090
Imports calviTix.modV10070110
Imports calviTix.modV10070120
Imports calviTix.modV10070130
Imports calviTix.modV10070160
Imports calviTix.modV10070190
Imports calviTix.modV10070210
Imports calviTix.modV10070230
Imports calviTix.modV10070260
Imports calviTix.modV10070280
Imports calviTix.modV10070300
Imports calviTix.modV10070330
Imports calviTix.modV10070350
Imports calviTix.modV10070370
Imports calviTix.modV10070510
Imports calviTix.modV10070590
Imports calviTix.modV10070640
Imports calviTix.modV10070670
Imports calviTix.modV10070700
Imports calviTix.modV10070730
Imports calviTix.modV10070740
Imports calviTix.modV10070760
Imports calviTix.modV10070850
Imports calviTix.modV10070940
Imports calviTix.modV10070980
Imports calviTix.modV10071020
Imports calviTix.modV10071030
Imports calviTix.modV10071110
Imports calviTix.modV10080010
Imports calviTix.modV10080020
Imports calviTix.modV10080030
Imports calviTix.modV10080130
Imports calviTix.modV10080140
Imports calviTix.modV10080180
Imports calviTix.modV10080240
Imports calviTix.modV10080250
Imports calviTix.modV10080270
Imports calviTix.modV10080320
Imports calviTix.modV10080470
Imports calviTix.modV10080550
Imports calviTix.modV10080580
Imports calviTix.modV10080590
Imports calviTix.modV10080670
Imports calviTix.modV10080680
Imports calviTix.modV10080690
Imports calviTix.modV10080700
Imports calviTix.modV10080720
Imports calviTix.modV10080730
Imports calviTix.modV10080850
Imports calviTix.modV10080920
Imports calviTix.modV10080930
Imports calviTix.modV10080940
Imports calviTix.modV10080980
Imports calviTix.modV10081020
Imports calviTix.modV10081100
Imports calviTix.modV10081150
Imports calviTix.modV10081210
Imports calviTix.modV10081260
Imports calviTix.modV10081300
Imports calviTix.modV10081400
Imports calviTix.modV10081410

Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Sets the window title and the is요양정신병원 flag, then runs the one setting routine mapped to the
    ''' release held in Version. Select Case executes a single branch per call, so routines for
    ''' other releases are never run from here, even ones that sort before or after the chosen
    ''' release.
    ''' </summary>
    Private Sub versionSetting()

        ' The title shows Version exactly as passed in, before the upper-casing used for matching
        ' below. A lower-case value is therefore displayed in lower case even though it still
        ' selects its routine.
        lblTitle.Text = "eClick " & Version & " 변환프로그램..."
        ' This is set before the dispatch below, so any setting routine that reads is요양정신병원 sees
        ' the value derived from getBaseSaup for this run. Moving this line after the Select Case
        ' would let those routines see whatever value the field held before.
        is요양정신병원 = get요양정신병원(getBaseSaup)
        ' Matching is done on the upper-cased string, so "v10081410" selects V10081410Setting just
        ' as "V10081410" does. Surrounding spaces or any other spelling match no Case at all.
        ' There is no Case Else, so an unlisted release falls through silently: the title and the
        ' flag are still set, but no setting routine runs and no error is raised.
        Select Case UCase(Version)
            ' Cases are tested from the top until one label equals the upper-cased Version. For
            ' "V00010100" the first test succeeds, V00010100Setting runs, and control then jumps
            ' past End Select to End Sub without testing any later label. Because lblTitle.Text is
            ' assigned above, versionSetting must be called on the thread that owns the form's
            ' controls, as WinForms requires.
            Case "V00010100"
                ' Each setting routine is a Private Sub of this form (frmVersionConversion.Setting.*.vb).
                ' Without a Case here a release is never dispatched.
                V00010100Setting()
            ' Every label in this list is nine characters long: a capital V followed by eight
            ' digits. Input of another length, or input with any letter besides the leading V,
            ' cannot equal any label, so it reaches no routine even after upper-casing.
            Case "V00010110"
                ' The call is a bare statement with no arguments, so no value comes back to
                ' versionSetting. Whatever a routine needs must come from state it can reach
                ' itself, and whatever it changes is not reported back through this method.
                V00010110Setting()
            ' UCase returns a new string and leaves Version untouched, so code that reads Version
            ' later still sees the casing the caller supplied, not the upper-cased form used for
            ' matching.
            Case "V00010120"
                V00010120Setting()
            Case "V00010125"
                V00010125Setting()
            Case "V00010200"
                V00010200Setting()
            Case "V00010275"
                V00010275Setting()
            Case "V00010280"
                V00010280Setting()
            Case "V00010325"
                V00010325Setting()
            Case "V00010355"
                V00010355Setting()
            Case "V00010365"
                V00010365Setting()
            Case "V00010405"
                V00010405Setting()
            ' Nothing around these calls catches exceptions, so an error raised inside a setting
            ' routine leaves versionSetting at once and reaches its caller. lblTitle.Text and
            ' is요양정신병원 keep the values assigned before the Select Case.
            Case "V00010430"
                V00010430Setting()
            Case "V00010435"
                V00010435Setting()
            Case "V00010440"
                V00010440Setting()
            Case "V00010445"
                V00010445Setting()
            Case "V00010450"
                V00010450Setting()
            Case "V00010470"
                V00010470Setting()
            Case "V00010500"
                V00010500Setting()
            Case "V00010510"
                V00010510Setting()
            Case "V00010540"
                V00010540Setting()
            Case "V00010575"
                V00010575Setting()
            Case "V00010585"
                V00010585Setting()
            Case "V00010595"
                V00010595Setting()
            Case "V00010600"
                V00010600Setting()
            Case "V00010635"
                V00010635Setting()
            Case "V00010645"
                V00010645Setting()
            Case "V00010665"
                V00010665Setting()
            Case "V00010690"
                V00010690Setting()
            Case "V00010710"
                V00010710Setting()
            Case "V00010715"
                V00010715Setting()
            Case "V00010730"
                V00010730Setting()
            ' Matching compares whole strings for equality, so no label covers a range of
            ' releases. A code that falls between two listed labels, such as "V00010731" between
            ' V00010730 and V00020010, matches nothing and runs no routine.
            Case "V00020010"
                ' A single call reaches exactly one routine or none. Running the routines of two
                ' releases therefore means setting Version to each one in turn and calling
                ' versionSetting again for each.
                V00020010Setting()
            Case "V00020020"
                V00020020Setting()
            Case "V00020085"
                V00020085Setting()
            Case "V00020120"
                V00020120Setting()
            Case "V00020175"
                V00020175Setting()
            Case "V00020200"
                V00020200Setting()
            Case "V00020220"
                V00020220Setting()
            Case "V00020255"
                V00020255Setting()
            Case "V00020305"
                V00020305Setting()
            Case "V00020315"
                V00020315Setting()
            Case "V00020320"
                V00020320Setting()
            Case "V00020365"
                V00020365Setting()
            Case "V00020390"
                V00020390Setting()
            Case "V00020420"
                V00020420Setting()
            Case "V00020425"
                V00020425Setting()
            Case "V00020430"
                V00020430Setting()
            Case "V00020435"
                V00020435Setting()
            Case "V00020540"
                V00020540Setting()
            Case "V00020630"
                V00020630Setting()
            Case "V00020715"
                V00020715Setting()
            Case "V00020740"
                V00020740Setting()
            Case "V00020825"
                V00020825Setting()
            Case "V00020835"
                V00020835Setting()
            Case "V00020855"
                V00020855Setting()
            Case "V00020870"
                V00020870Setting()
            ' V00020935 has no routine of its own and runs the V00020930 step. Any change to
            ' V00020930Setting therefore also applies to a conversion started as V00020935.
            Case "V00020930", "V00020935"
                ' A routine shared by several labels gets no argument telling it which label
                ' matched. If V00020930Setting ever has to act differently for V00020935, it would
                ' have to read Version itself to tell the two apart.
                V00020930Setting()
            ' Each routine is called by its plain name, so the compiler resolves it at build time.
            ' Renaming or removing a routine makes its Case fail to compile rather than fail at
            ' run time.
            Case "V00020975"
                V00020975Setting()
            Case "V00021005"
                V00021005Setting()
            Case "V00021010"
                V00021010Setting()
            Case "V00021110"
                V00021110Setting()
            Case "V00021165"
                V00021165Setting()
            ' This is listed as its own Case but runs V00021165Setting, the same routine as the
            ' V00021165 label above. Folding the two labels into one Case would not change
            ' behavior. Giving V00021170 a different routine means changing only this call.
            Case "V00021170"
                ' Example: Version = "v00021170" is upper-cased to "V00021170". It does not match
                ' the V00021165 label above, because the last four characters differ, so it
                ' matches here instead and still runs V00021165Setting.
                V00021165Setting()
            Case "V00021270"
                V00021270Setting()
            Case "V00021285"
                V00021285Setting()
            Case "V00021290"
                V00021290Setting()
            Case "V00021395"
                V00021395Setting()
            Case "V00021420"
                V00021420Setting()
            Case "V00021490"
                V00021490Setting()
            Case "V00021570"
                V00021570Setting()
            Case "V00021620"
                V00021620Setting()
            Case "V00021660"
                V00021660Setting()
            Case "V00021680"
                V00021680Setting()
            Case "V00021730"
                V00021730Setting()
            Case "V00021800"
                V00021800Setting()
            Case "V00021810"
                V00021810Setting()
            Case "V00021830"
                V00021830Setting()
            Case "V00021840"
                V00021840Setting()
            Case "V00021880"
                V00021880Setting()
            Case "V00021915"
                V00021915Setting()
            Case "V00021940"
                V00021940Setting()
            Case "V00021945"
                V00021945Setting()
            Case "V00022005"
                V00022005Setting()
            Case "V00022040"
                V00022040Setting()
            Case "V00022110"
                V00022110Setting()
            Case "V00022160"
                V00022160Setting()
            Case "V00022170"
                V00022170Setting()
            Case "V00022190"
                V00022190Setting()
            Case "V00030001"
                ' Routines are called one after another only across separate calls of
                ' versionSetting, never within one. A routine that depends on work done by an
                ' earlier release's routine relies on the caller having run that release first.
                V00030001Setting()
            Case "V00030020"
                V00030020Setting()
            Case "V00030160"
                V00030160Setting()
            Case "V00030250"
                V00030250Setting()
            Case "V00030260"
                V00030260Setting()
            Case "V00030340"
                V00030340Setting()
            Case "V00030390"
                V00030390Setting()
            ' The prefix changes from V0 to V1 at this point. Labels are compared as whole
            ' strings, never as numbers, so the order of this list has no effect on which routine
            ' runs; it only keeps the list readable. A repeated label would matter, though,
            ' because Select Case takes the first match and would leave the later Case
            ' unreachable.
            Case "V10030440"
                V10030440Setting()
            Case "V10030490"
                V10030490Setting()
            Case "V10040050"
                V10040050Setting()
            Case "V10040060"
                V10040060Setting()
            Case "V10040070"
                V10040070Setting()
            Case "V10040090"
                V10040090Setting()
            Case "V10040150"
                V10040150Setting()
            Case "V10040190"
                V10040190Setting()
            Case "V10040245"
                V10040245Setting()
            Case "V10040250"
                V10040250Setting()
            Case "V10040280"
                V10040280Setting()
            Case "V10040310"
                V10040310Setting()
            Case "V10040350"
                V10040350Setting()
            Case "V10040400"
                V10040400Setting()
            Case "V10040430"
                V10040430Setting()
            Case "V10040440"
                V10040440Setting()
            Case "V10040450"
                V10040450Setting()
            Case "V10040460"
                V10040460Setting()
            Case "V10040540"
                V10040540Setting()
            Case "V10040560"
                V10040560Setting()
            Case "V10040570"
                V10040570Setting()
            Case "V10040590"
                V10040590Setting()
            Case "V10040610"
                V10040610Setting()
            Case "V10040660"
                V10040660Setting()
            Case "V10040670"
                V10040670Setting()
            Case "V10040700"
                V10040700Setting()
            Case "V10040750"
                V10040750Setting()
            Case "V10040810"
                V10040810Setting()
            Case "V10040820"
                V10040820Setting()
            Case "V10040870"
                V10040870Setting()
            Case "V10040890"
                V10040890Setting()
            Case "V10040900"
                V10040900Setting()
            Case "V10040910"
                V10040910Setting()
            Case "V10040980"
                V10040980Setting()
            Case "V10041070"
                V10041070Setting()
            Case "V10041120"
                V10041120Setting()
            Case "V10041130"
                V10041130Setting()
            Case "V10041210"
                V10041210Setting()
            ' A new label must be written in upper case. The input is upper-cased before matching,
            ' so a label containing a lower-case v could never be equal to it, and its Case would
            ' never run.
            Case "V10050050"
                V10050050Setting()
            Case "V10050090"
                V10050090Setting()
            Case "V10050100"
                V10050100Setting()
            Case "V10050120"
                V10050120Setting()
            Case "V10050140"
                V10050140Setting()
            Case "V10050150"
                V10050150Setting()
            Case "V10050170"
                V10050170Setting()
            Case "V10050240"
                V10050240Setting()
            Case "V10050260"
                V10050260Setting()
            Case "V10050280"
                V10050280Setting()
            Case "V10050290"
                V10050290Setting()
            Case "V10050380"
                V10050380Setting()
            Case "V10050470"
                V10050470Setting()
            Case "V10050600"
                V10050600Setting()
            Case "V10050610"
                V10050610Setting()
            Case "V10050680"
                V10050680Setting()
            Case "V10050730"
                V10050730Setting()
            Case "V10050760"
                V10050760Setting()
            Case "V10050770"
                V10050770Setting()
            Case "V10050780"
                V10050780Setting()
            Case "V10050790"
                V10050790Setting()
            Case "V10050800"
                V10050800Setting()
            Case "V10050820"
                V10050820Setting()
            Case "V10050900"
                V10050900Setting()
            ' V10050905 reuses V10050900Setting in the same way, so both releases perform
            ' identical steps.
            Case "V10050905"
                ' Example: "v10050905" becomes "V10050905", fails the V10050900 label above on its
                ' last digit, and matches here, so V10050900Setting runs. Nothing in the call
                ' tells that routine that V10050905 was the release requested.
                V10050900Setting()
            ' From here on each Case again calls the routine that carries its own label, until the
            ' next shared Case.
            Case "V10050920"
                V10050920Setting()
            Case "V10051000"
                V10051000Setting()
            Case "V10051030"
                V10051030Setting()
            Case "V10051110"
                V10051110Setting()
            Case "V10051190"
                V10051190Setting()
            Case "V10051350"
                V10051350Setting()
            Case "V10051470"
                V10051470Setting()
            Case "V10051510"
                V10051510Setting()
            Case "V10051540"
                V10051540Setting()
            Case "V10051580"
                V10051580Setting()
            Case "V10051690"
                V10051690Setting()
            Case "V10051790"
                V10051790Setting()
            Case "V10051830"
                V10051830Setting()
            Case "V10060010"
                V10060010Setting()
            Case "V10060050"
                V10060050Setting()
            ' Comma-separated labels share one routine; V10060080 runs the V10060070 step. The
            ' same rule holds for every multi-label Case below, where only the first release in
            ' the list has a setting routine of its own.
            Case "V10060070", "V10060080"
                ' With the comma form both labels sit on one line and share this single call.
                ' Editing the call therefore changes the step for V10060070 and V10060080
                ' together, and there is no separate line to edit for just one of them.
                V10060070Setting()
            Case "V10060100"
                V10060100Setting()
            Case "V10060130"
                V10060130Setting()
            Case "V10070020"
                V10070020Setting()
            Case "V10070060"
                V10070060Setting()
            Case "V10070080"
                V10070080Setting()
            ' V10070095 runs the V10070090 step.
            Case "V10070090", "V10070095"
                ' This call runs for either label. Example: Version "V10070090" and Version
                ' "V10070095" both run V10070090Setting, with identical steps and the same
                ' is요양정신병원 value for a given getBaseSaup.
                V10070090Setting()
            Case "V10070110"
                V10070110Setting()
            Case "V10070120"
                V10070120Setting()
            Case "V10070130"
                V10070130Setting()
            Case "V10070160"
                V10070160Setting()
            Case "V10070190"
                V10070190Setting()
            Case "V10070210"
                V10070210Setting()
            Case "V10070230"
                V10070230Setting()
            Case "V10070260"
                V10070260Setting()
            Case "V10070280"
                V10070280Setting()
            Case "V10070300"
                V10070300Setting()
            Case "V10070330"
                V10070330Setting()
            Case "V10070350"
                V10070350Setting()
            Case "V10070370"
                V10070370Setting()
            Case "V10070510"
                V10070510Setting()
            ' V10070620 runs the V10070590 step.
            Case "V10070590", "V10070620"
                ' Example: "V10070620" fails every label above, matches the second entry of this
                ' Case, and runs V10070590Setting. Control then leaves the Select Case without
                ' reaching the V10070640 label below.
                V10070590Setting()
            Case "V10070640"
                V10070640Setting()
            Case "V10070670"
                V10070670Setting()
            Case "V10070700"
                V10070700Setting()
            Case "V10070730"
                V10070730Setting()
            Case "V10070740"
                V10070740Setting()
            Case "V10070760"
                V10070760Setting()
            Case "V10070850"
                V10070850Setting()
            Case "V10070940"
                V10070940Setting()
            Case "V10070980"
                V10070980Setting()
            Case "V10071020"
                V10071020Setting()
            Case "V10071030"
                V10071030Setting()
            Case "V10071110"
                V10071110Setting()
            Case "V10080010"
                V10080010Setting()
            Case "V10080020"
                V10080020Setting()
            Case "V10080030"
                V10080030Setting()
            Case "V10080130"
                V10080130Setting()
            ' V10080150 runs the V10080140 step.
            Case "V10080140", "V10080150"
                ' Both V10080140 and V10080150 run this routine. A change made here for one of
                ' them applies to the other too, unless the Case is split.
                V10080140Setting()
            ' V10080190 runs the V10080180 step.
            Case "V10080180", "V10080190"
                ' V10080190 arrives here and runs V10080180Setting. A routine that writes records
                ' tagged with its own release would tag them the same way for either label,
                ' because the call carries no release information.
                V10080180Setting()
            Case "V10080240"
                V10080240Setting()
            Case "V10080250"
                V10080250Setting()
            Case "V10080270"
                V10080270Setting()
            Case "V10080320"
                V10080320Setting()
            Case "V10080470"
                V10080470Setting()
            ' V10080570 runs the V10080550 step.
            Case "V10080550", "V10080570"
                ' The routine runs once per call no matter which of the two labels matched.
                ' Nothing here guards against running it twice if versionSetting is called for
                ' both V10080550 and V10080570 in turn.
                V10080550Setting()
            Case "V10080580"
                V10080580Setting()
            Case "V10080590"
                V10080590Setting()
            Case "V10080670"
                V10080670Setting()
            Case "V10080680"
                V10080680Setting()
            Case "V10080690"
                V10080690Setting()
            ' V10080710 runs the V10080700 step.
            Case "V10080700", "V10080710"
                ' Example: "v10080710" is upper-cased to "V10080710", matches the second entry of
                ' this Case, and runs V10080700Setting.
                V10080700Setting()
            Case "V10080720"
                V10080720Setting()
            ' V10080740 runs the V10080730 step.
            Case "V10080730", "V10080740"
                ' This call serves both labels, so the V10080730 and V10080740 conversions stay
                ' identical for as long as they share this Case.
                V10080730Setting()
            Case "V10080850"
                V10080850Setting()
            Case "V10080920"
                V10080920Setting()
            Case "V10080930"
                V10080930Setting()
            Case "V10080940"
                V10080940Setting()
            Case "V10080980"
                V10080980Setting()
            ' Three releases share V10081020Setting. Splitting one of them out needs its own Case
            ' line and routine, and its label removed from this list, or this Case would still
            ' catch it first.
            Case "V10081020", "V10081030", "V10081035"
                ' Example: "V10081035" skips every earlier label, matches the third entry above,
                ' and runs V10081020Setting. It ends the same way a direct V10081020 request
                ' would.
                V10081020Setting()
            Case "V10081100"
                V10081100Setting()
            Case "V10081150"
                V10081150Setting()
            Case "V10081210"
                V10081210Setting()
            Case "V10081260"
                V10081260Setting()
            Case "V10081300"
                V10081300Setting()
            Case "V10081400"
                V10081400Setting()
            ' This is the last Case. A release newer than V10081410 needs a Case added here.
            ' Without one, the window title still shows the new release name while no setting
            ' routine runs, so the title alone does not prove that any steps were carried out.
            Case "V10081410"
                ' After this call returns, versionSetting ends. The only effects of the method are
                ' the title text, the is요양정신병원 flag, and whatever this single routine did.
                V10081410Setting()
        End Select
    End Sub

End Class
