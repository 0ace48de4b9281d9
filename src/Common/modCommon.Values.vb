' pelnodexModCommon.modCommon, continued: text and number helpers (GetStr, IsNumerics, myVal,
' RoundD, Round).

Namespace Global.pelnodexModCommon

    Partial Public Module modCommon

        ''' <summary>
        ''' text as a plain string that can stand inside '…' in SQL: a single quote becomes ` and a
        ''' backslash /. A maxLen above 0 cuts the text to that many characters (1 for the
        ''' one-letter gasan columns); 0 keeps it whole.
        ''' </summary>
        Public Function GetStr(ByVal text As String, Optional ByVal maxLen As Integer = 0) As String
            text = Replace(Replace(text & "", "'", "`"), "\", "/")
            If maxLen > 0 AndAlso Len(text) > maxLen Then text = Left(text, maxLen)
            Return text
        End Function

        ''' <summary>
        ''' True when value, trimmed, is a number (sign, digits, decimal point, exponent), so
        ''' CDec/CDbl/CSng of it cannot fail. Blank, Nothing and DBNull are not numbers.
        ''' </summary>
        Public Function IsNumerics(ByVal value As Object) As Boolean
            Dim d As Double
            Return Double.TryParse(Trim(value & ""), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d)
        End Function

        ''' <summary>
        ''' The number in value, 0 when it is not a number (see IsNumerics).
        ''' </summary>
        Public Function myVal(ByVal value As Object) As Double
            Dim d As Double
            If Double.TryParse(Trim(value & ""), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return d
            Return 0
        End Function

        ''' <summary>
        ''' value rounded half away from zero (4사5입) to digits decimal places; with integerPlaces,
        ''' to digits places left of the point instead (1: to tens, as won amounts from points).
        ''' The text argument is taken for the callers' four-argument form; every caller passes "".
        ''' Decimal keeps values such as 148.145 exact, so the half is not lost to binary fractions.
        ''' </summary>
        Public Function RoundD(ByVal value As Double, Optional ByVal digits As Integer = 0, Optional ByVal integerPlaces As Boolean = False,
                               Optional ByVal text As String = "") As Double
            If integerPlaces Then
                Dim unit As Decimal = CDec(10 ^ digits)
                Return CDbl(Math.Round(CDec(value) / unit, MidpointRounding.AwayFromZero) * unit)
            End If
            Return CDbl(Math.Round(CDec(value), digits, MidpointRounding.AwayFromZero))
        End Function

        ''' <summary>
        ''' The same rounding as RoundD.
        ''' </summary>
        Public Function Round(ByVal value As Double, Optional ByVal digits As Integer = 0, Optional ByVal integerPlaces As Boolean = False,
                              Optional ByVal text As String = "") As Double
            Return RoundD(value, digits, integerPlaces, text)
        End Function

    End Module

End Namespace
