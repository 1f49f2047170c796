Namespace ControlTextBoxEntero
    ''' <summary>
    ''' El mismo estilo de columna bajo el nombre con que lo declaran algunas formas.
    ''' </summary>
    Public Class DataGridTextBoxColumnNoActiveCell
        Inherits Global.LorvaTo.DataGridTextBoxColumnNoActiveCell
    End Class
End Namespace
