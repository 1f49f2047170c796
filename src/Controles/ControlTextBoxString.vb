Namespace ControlTextBoxString
    ''' <summary>
    ''' Caja de texto libre: acepta el texto tal como se teclea.
    ''' </summary>
    Public Class clase_TextBoxString
        Inherits System.Windows.Forms.TextBox
    End Class
End Namespace
