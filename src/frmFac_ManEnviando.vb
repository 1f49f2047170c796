''' <summary>
''' Ventana de espera que se muestra mientras se envía un correo.
''' </summary>
Public Class frmFac_ManEnviando

    Public Overloads Sub Show(ByVal strMensaje As String)
        lblMensaje.Text = strMensaje
        Show()
        ' Se procesan los mensajes para que el texto se pinte antes de que el envío bloquee.
        Windows.Forms.Application.DoEvents()
    End Sub

End Class
