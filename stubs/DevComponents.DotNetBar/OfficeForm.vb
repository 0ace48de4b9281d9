' Stand-in for the commercial DevComponents DotNetBar library, written for this project,
' holding only what the program uses.

Namespace DevComponents.DotNetBar

    ''' <summary>Base class of frmVersionConversion; an ordinary Windows Forms form here.</summary>
    Public Class OfficeForm
        Inherits Form
    End Class

End Namespace
