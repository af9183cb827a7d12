''' <summary>
''' Stand-in for the XP common controls library, which no registry serves: a plain text box with
''' the one member that the extractors call, PasswortChar, which masks what is typed.
''' </summary>
Public Class XPTextBox
    Inherits TextBox

    Public Property PasswortChar As Char
        Get
            Return PasswordChar
        End Get
        Set(ByVal value As Char)
            PasswordChar = value
        End Set
    End Property

End Class
