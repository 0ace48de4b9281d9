' Stand-in for the commercial DevComponents DotNetBar library, written for this project,
' holding only what the program uses.

Namespace DevComponents.DotNetBar.Controls

    ''' <summary>
    ''' A group box showing Text as its title. The style objects are stored only.
    ''' </summary>
    Public Class GroupPanel
        Inherits GroupBox

        Public Property CanvasColor As Color = SystemColors.Control
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property DisabledBackColor As Color = Color.Empty
        Public Property DrawTitleBox As Boolean = True
        Public ReadOnly Property Style As New ElementStyle()
        Public ReadOnly Property StyleMouseOver As New ElementStyle()
        Public ReadOnly Property StyleMouseDown As New ElementStyle()
    End Class

End Namespace
