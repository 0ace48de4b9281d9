' Stand-in for the commercial DevComponents DotNetBar library, written for this project,
' holding only what the program uses.

Namespace DevComponents.DotNetBar

    ''' <summary>
    ''' Push button. Text, Enabled and Click are the Windows Forms button's; the look settings
    ''' (colour table, shape, style, symbol) are stored only. The symbol is a character of an
    ''' icon font that is not part of this stand-in, so it is not drawn.
    ''' </summary>
    Public Class ButtonX
        Inherits Button

        Public Property ColorTable As eButtonColor
        Public Property Shape As RoundRectangleShapeDescriptor
        Public Property Style As eDotNetBarStyle
        Public Property Symbol As String = ""
        Public Property SymbolColor As Color = Color.Empty
        Public Property SymbolSize As Single
    End Class

End Namespace
