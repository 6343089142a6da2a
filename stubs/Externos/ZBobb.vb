' Stand-in for the third-party ZBobb AlphaBlendTextBox: only the member CaldaRio sets.
Namespace ZBobb

    ''' <summary>A text box whose background alpha is kept (0-255); WinForms text boxes paint it opaque.</summary>
    Public Class AlphaBlendTextBox
        Inherits System.Windows.Forms.TextBox

        Public Property BackAlpha As Integer = 255
    End Class

End Namespace
