''' <summary>
''' Columna de DataGrid cuyas celdas nunca abren el editor: un clic selecciona el renglón.
''' </summary>
Public Class DataGridTextBoxColumnNoActiveCell
    Inherits DataGridTextBoxColumn

    Protected Overloads Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
        Me.DataGridTableStyle.DataGrid.Select(rowNum)
    End Sub
End Class
