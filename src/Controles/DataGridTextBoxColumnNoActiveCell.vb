''' <summary>
''' Columna de texto de DataGrid cuyas celdas no abren la caja de edicion: al seleccionar una celda
''' no aparece el cursor de edicion, la columna solo muestra.
''' </summary>
Public Class DataGridTextBoxColumnNoActiveCell
    Inherits DataGridTextBoxColumn

    Protected Overloads Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
    End Sub
End Class
