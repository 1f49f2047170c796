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

    ' Fact. Electrónica > Datos generales on the seed row, with no licence name and no city read yet (a fresh start):
    ' it opens without an error, and the seal typed (key, password, certificate) is saved with the certificate's expiry.
    <Fact>
    Public Sub DatosGeneralesOpensOnTheSeedRowAndSavesTheSeal()
        Conectar()
        modClaveUsuarioAcceso = "01" : modNombreUsuarioAcceso = "PRUEBA"
        modNombreEmpresa = "" : modCiu = Nothing : modEdo = Nothing : modPai = Nothing
        For Each strCol In {"OpePrm_CveBcoSat char(3)", "OpePrm_CtaBcoSat char(20)"} ' the columns the start's Verifica_Version adds
            Try
                Ejecutar(modstrcnnBDOpe, "ALTER TABLE OpePrm ADD " & strCol)
            Catch ex As SqlClient.SqlException
            End Try
        Next
        Using frm As New frmFac_ManDatGrl
            Assert.Empty(Responder(Sub() frm.Show()))
            frm.lblSel.Text = CertificadoPrueba.RutaKey : frm.txtPsw.Text = CertificadoPrueba.Password
            frm.lblCer.Text = CertificadoPrueba.RutaCer
            Assert.Empty(Responder(Sub() frm.GuardarToolStripButton.PerformClick()))
        End Using
        Dim dat = Ejecutar(modstrcnnBDOpe, "SELECT OpePrm_FeRutSel, OpePrm_FeRutCer, OpePrm_FeCadCer FROM OpePrm WHERE OpePrm_Cve = @p0", "0001")
        Assert.Equal({CertificadoPrueba.RutaKey, CertificadoPrueba.RutaCer}, {CStr(dat.Rows(0)(0)), CStr(dat.Rows(0)(1))})
        Assert.Equal(New Security.Cryptography.X509Certificates.X509Certificate2(CertificadoPrueba.RutaCer).NotAfter.ToString("yyyy-MM-dd"), CStr(dat.Rows(0)(2)))
    End Sub
End Class
