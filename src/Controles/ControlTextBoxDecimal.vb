Namespace ControlTextBoxDecimal
    ''' <summary>
    ''' Caja de texto para importes: acepta digitos, teclas de control, "." y "-", como las cajas de
    ''' importes del programa; cualquier otra tecla se descarta.
    ''' </summary>
    Public Class clase_TextBoxDecimal
        Inherits System.Windows.Forms.TextBox

        Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
            If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c) Then
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace
