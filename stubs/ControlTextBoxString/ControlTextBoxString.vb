' Stand-in for the ControlTextBoxString library (no registry serves it): a plain TextBox.
Imports System.Windows.Forms

Namespace ControlTextBoxString
    Public Class clase_TextBoxString
        Inherits TextBox
    End Class
End Namespace
