' Stand-in for the ControlTextBoxString, ControlTextBoxStringNup, ControlTextBoxEntero and
' ControlTextBoxDecimal libraries: plain TextBox controls. Entero takes digits only; Decimal
' digits and one point; String and StringNup take any text (Nup: upper case).
Imports System.Windows.Forms

Namespace ControlTextBoxString
    Public Class clase_TextBoxString
        Inherits TextBox
    End Class
End Namespace

Namespace ControlTextBoxStringNup
    Public Class clase_TextBoxStringNup
        Inherits TextBox
        Public Sub New()
            CharacterCasing = CharacterCasing.Upper
        End Sub
    End Class
End Namespace

Namespace ControlTextBoxEntero
    Public Class clase_TextBoxEntero
        Inherits TextBox
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace

Namespace ControlTextBoxDecimal
    Public Class clase_TextBoxDecimal
        Inherits TextBox
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If e.KeyChar = "."c Then
                If Text.Replace(SelectedText, "").Contains(".") Then e.Handled = True
            ElseIf Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace
