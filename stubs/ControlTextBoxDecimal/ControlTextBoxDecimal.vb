' Stand-in for the ControlTextBoxDecimal library (no registry serves it): a TextBox that takes digits and one point.
Imports System.Windows.Forms

Namespace ControlTextBoxDecimal
    Public Class clase_TextBoxDecimal
        Inherits TextBox
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If e.KeyChar = "."c Then
                If Text.Remove(SelectionStart, SelectionLength).Contains(".") Then e.Handled = True
            ElseIf Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace
