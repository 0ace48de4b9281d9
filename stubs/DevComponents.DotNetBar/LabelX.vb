' Stand-in for the commercial DevComponents DotNetBar library, written for this project,
' holding only what the program uses.

Namespace DevComponents.DotNetBar

    ''' <summary>
    ''' Label that draws its Text itself: left-aligned, placed vertically by TextLineAlignment
    ''' (Center unless set), wrapped at word boundaries when WordWrap is True and kept on one
    ''' line otherwise. The symbol settings are stored only (the icon font is not available).
    ''' </summary>
    Public Class LabelX
        Inherits Label

        Private _textLineAlignment As StringAlignment = StringAlignment.Center
        Private _wordWrap As Boolean

        Public ReadOnly Property BackgroundStyle As New ElementStyle()
        Public Property Symbol As String = ""
        Public Property SymbolColor As Color = Color.Empty
        Public Property SymbolSize As Single

        Public Property TextLineAlignment As StringAlignment
            Get
                Return _textLineAlignment
            End Get
            Set(value As StringAlignment)
                _textLineAlignment = value
                Invalidate()
            End Set
        End Property

        Public Property WordWrap As Boolean
            Get
                Return _wordWrap
            End Get
            Set(value As Boolean)
                _wordWrap = value
                Invalidate()
            End Set
        End Property

        ' The background is painted by Label.OnPaintBackground; Label's own text drawing is
        ' replaced, so the Paint event is raised here after the text.
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim flags As TextFormatFlags = TextFormatFlags.Left
            If _wordWrap Then
                flags = flags Or TextFormatFlags.WordBreak
            Else
                flags = flags Or TextFormatFlags.SingleLine
            End If
            Select Case _textLineAlignment
                Case StringAlignment.Near
                    flags = flags Or TextFormatFlags.Top
                Case StringAlignment.Center
                    flags = flags Or TextFormatFlags.VerticalCenter
                Case Else
                    flags = flags Or TextFormatFlags.Bottom
            End Select
            If Not UseMnemonic Then flags = flags Or TextFormatFlags.NoPrefix

            Dim area As Rectangle = ClientRectangle
            area.X += Padding.Left
            area.Y += Padding.Top
            area.Width -= Padding.Horizontal
            area.Height -= Padding.Vertical
            Dim color As Color = If(Enabled, ForeColor, SystemColors.GrayText)
            TextRenderer.DrawText(e.Graphics, Text, Font, area, color, flags)

            RaisePaintEvent(Me, e)
        End Sub
    End Class

End Namespace
