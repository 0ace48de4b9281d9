' Stand-in for the commercial DevComponents DotNetBar library, written for this project,
' holding only what the program uses.

Namespace DevComponents.DotNetBar.Controls

    ''' <summary>
    ''' Progress bar. Value, Minimum, Maximum and Text are the Windows Forms ProgressBar's
    ''' (so a Value outside Minimum..Maximum raises ArgumentOutOfRangeException); Text is kept
    ''' but not drawn.
    ''' </summary>
    Public Class ProgressBarX
        Inherits ProgressBar

        Public ReadOnly Property BackgroundStyle As New ElementStyle()
    End Class

End Namespace
