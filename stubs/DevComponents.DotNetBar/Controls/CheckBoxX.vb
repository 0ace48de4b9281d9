' Stand-in for the commercial DevComponents DotNetBar library, written for this project,
' holding only what the program uses.

Namespace DevComponents.DotNetBar.Controls

    ''' <summary>
    ''' Check box. Text, Checked and Enabled are the Windows Forms CheckBox's; TextColor is
    ''' the ForeColor; BackgroundStyle and Style are stored only.
    ''' </summary>
    Public Class CheckBoxX
        Inherits CheckBox

        Public ReadOnly Property BackgroundStyle As New ElementStyle()
        Public Property Style As eDotNetBarStyle

        Public Property TextColor As Color
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property
    End Class

End Namespace
