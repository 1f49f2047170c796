Namespace ControlTextBoxEntero
    ''' <summary>
    ''' Caja de texto para numeros enteros: solo acepta digitos y teclas de control.
    ''' </summary>
    Public Class clase_TextBoxEntero
        Inherits System.Windows.Forms.TextBox

        Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
            If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace
