Public Class MantenimientoTests
    ' Definir > Mensajes: the invoice messages are saved in OpePrm and come back when the screen opens again.
    <Fact>
    Public Sub MessageSavedIsReadBackOnTheNextOpening()
        Conectar()
        modClaveUsuarioAcceso = "01" : modNombreUsuarioAcceso = "PRUEBA"
        Using frm As New frmFac_Mensaje
            frm.Show()
            frm.txtMensaje.Text = "GRACIAS POR SU COMPRA"
            frm.txtMensaje2.Text = ""
            frm.GuardarToolStripButton.PerformClick()
            Assert.False(frm.Visible)
        End Using
        Dim dat = Ejecutar(modstrcnnBDOpe, "SELECT OpePrm_Msg, OpePrm_Msg2 FROM OpePrm WHERE OpePrm_Cve = @p0", "0001")
        Assert.Equal("GRACIAS POR SU COMPRA", CStr(dat.Rows(0)(0)).Trim)
        Assert.True(IsDBNull(dat.Rows(0)(1)))
        modMensaje = "" : modMensaje2 = "ANTES"
        Using frm As New frmFac_Mensaje
            frm.Show()
            Assert.Equal("GRACIAS POR SU COMPRA", frm.txtMensaje.Text)
            Assert.Equal("", frm.txtMensaje2.Text)
        End Using
    End Sub
End Class
