' The maker's shared grid library pelnodexModComSpread (older name cspModComSpread), as far as this
' program calls it.

Namespace Global.pelnodexModComSpread

    Public Module modComSpread

        ''' <summary>
        ''' Gives every spread grid on form (at any depth of its controls) the ordinary arrow cursor.
        ''' </summary>
        Public Sub SpreadSetCursor(ByVal form As Control)
            For Each ctl As Control In form.Controls
                If TypeOf ctl Is FarPoint.Win.Spread.FpSpread Then ctl.Cursor = Cursors.Default
                SpreadSetCursor(ctl)
            Next
        End Sub

    End Module

End Namespace
