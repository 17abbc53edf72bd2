' Stand-in for the ControlTextBoxStringNup library (no registry serves it): a TextBox that writes in upper case.
Imports System.Windows.Forms

Namespace ControlTextBoxStringNup
    Public Class clase_TextBoxStringNup
        Inherits TextBox
        Public Sub New()
            CharacterCasing = CharacterCasing.Upper
        End Sub
    End Class
End Namespace
