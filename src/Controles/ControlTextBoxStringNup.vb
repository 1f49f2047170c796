Namespace ControlTextBoxStringNup
    ''' <summary>
    ''' Caja de texto que escribe en mayusculas lo que se teclea; el texto asignado por codigo queda igual.
    ''' </summary>
    Public Class clase_TextBoxStringNup
        Inherits System.Windows.Forms.TextBox

        Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
            e.KeyChar = Char.ToUpper(e.KeyChar)
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace
