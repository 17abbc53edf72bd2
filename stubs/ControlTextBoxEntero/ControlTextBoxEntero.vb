' Stand-in for the ControlTextBoxEntero library (no registry serves it): a TextBox that takes digits only.
Imports System.Windows.Forms

Namespace ControlTextBoxEntero
    Public Class clase_TextBoxEntero
        Inherits TextBox
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace
