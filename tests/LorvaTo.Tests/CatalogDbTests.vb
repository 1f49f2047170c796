Imports System.Reflection

''' <summary>Rows saved through the catalog forms, read back by the code that uses each catalog.</summary>
Public Class CatalogDbTests
    ''' <summary>
    ''' Each test gets a new instance, so connecting and setting the signed-in user here runs before
    ''' every test. The user key "01" and the name are what the catalog forms read when they save,
    ''' and modStaRep is zeroed before any lookup form opens.
    ''' </summary>
    Sub New()
        Conectar()
        modClaveUsuarioAcceso = "01" : modNombreUsuarioAcceso = "PRUEBA" : modStaRep = 0
    End Sub

    ''' <summary>Altas > Clientes: key, Enter, the required fields, Guardar.</summary>
    Friend Shared Sub Alta_Cliente(ByVal strCve As String, ByVal strNom As String, Optional ByVal strForPag As String = Nothing, Optional ByVal strMetPag As String = Nothing)
        ' The whole capture runs inside Responder, and its returned list must be empty, so any
        ' message the form raises fails the calling test. Enter after the key lets the form take
        ' the key before the other fields are typed. The fixed RFC and postal code fill the
        ' remaining required fields. Leaving strForPag or strMetPag as Nothing selects no payment
        ' option.
        Assert.Empty(Responder(Sub()
                                   Using frm As New frmFac_AltaClientes
                                       frm.Show()
                                       frm.txtCve.Text = strCve : LookupDbTests.Tecla(frm.txtCve, Keys.Return)
                                       frm.txtRfc.Text = "XAXX010101000" : frm.txtNom.Text = strNom : frm.txtCp.Text = "64000"
                                       frm.cmbForPag.SelectedItem = strForPag : frm.cmbMetPag.SelectedItem = strMetPag
                                       frm.GuardarToolStripButton.PerformClick()
                                   End Using
                               End Sub))
    End Sub

    ''' <summary>Altas > Insumos: key (type + code), Enter, the required fields and list price, Guardar.</summary>
    Private Shared Sub Alta_Insumo(ByVal strCve As String, ByVal strDes As String, ByVal strPre As String)
        ' This follows the same sequence as Alta_Cliente, for items. The price is typed into both
        ' txtPve and txtPre. The first character of strCve is the type, so "200903" is type "2",
        ' code "00903".
        Assert.Empty(Responder(Sub()
                                   Using frm As New frmFac_AltaInsMp
                                       frm.Show()
                                       frm.txtCve.Text = strCve : LookupDbTests.Tecla(frm.txtCve, Keys.Return)
                                       frm.txtDes.Text = strDes : frm.txtUco.Text = "PZA" : frm.txtIva.Text = "1" : frm.txtPve.Text = strPre : frm.txtPre.Text = strPre
                                       frm.GuardarToolStripButton.PerformClick()
                                   End Using
                               End Sub))
    End Sub

    ''' <summary>Runs routines of frmFac_Facturar's load, in order, on a form not shown.</summary>
    Private Shared Sub Facturar(ByVal frm As frmFac_Facturar, ByVal ParamArray strRutinas() As String)
        ' Each name must be a private, parameterless instance method of frmFac_Facturar, because
        ' Invoke passes Nothing as its arguments. GetMethod returns Nothing for a misspelt name,
        ' and calling Invoke on that throws NullReferenceException. The routines run in the order
        ' given, so Carga_Combos runs before Leer_ParametrosGrl.
        For Each strRut In strRutinas
            GetType(frmFac_Facturar).GetMethod(strRut, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
        Next
    End Sub

    <Fact>
    Public Sub ClienteGuardadoLoEncuentraLaConsultaDeClientes()
        Alta_Cliente("CT901", "CATALOGO OMEGA SA")
        ' The key is cleared so the final assertion can only pass if the lookup itself writes the
        ' chosen key back.
        modClaveCli = ""
        Using frm As New frmFac_ConsultaClientes
            frm.Show()
            ' Lower-case text finds the upper-case name saved above, so the name filter ignores
            ' case. Exactly one row is expected.
            frm.txtNombre.Text = "omega"
            Assert.Equal("1", frm.lblReg.Text)
            LookupDbTests.Tecla(frm.grdCat, Keys.Return)
        End Using
        Assert.Equal("CT901", modClaveCli)
    End Sub

    <Fact>
    Public Sub InsumoGuardadoLoEncuentraLaConsultaDeInsumos()
        Alta_Insumo("200901", "TORNILLO CATALOGO OMEGA", "10")
        ' The key is cleared so that only the Enter on the grid can fill it.
        modClaveIns = "" : modTip = 2
        Using frm As New frmFac_ConsultaInsumos
            frm.Show()
            frm.txtNombre.Text = "tornillo catalogo"
            Assert.Equal("1", frm.lblReg.Text)
            LookupDbTests.Tecla(frm.grdCat, Keys.Return)
        End Using
        ' Facturar and AltaSeries split it into type (character 1) and five-character code, and look up both joined.
        Assert.Equal({"2", "00901"}, {Mid(modClaveIns, 1, 1), Mid(modClaveIns, 2, 5)})
    End Sub

    <Fact>
    Public Sub PresupuestoGuardadoSeListaEnLaConsultaDePresupuestos()
        Alta_Cliente("CT902", "PRESUPUESTO OMEGA SC")
        Alta_Insumo("200902", "SERVICIO CATALOGO OMEGA", "250")
        ' VAT table '77' at 16 % is added only if missing. With 2 units at 250, the quotation is
        ' 500 plus 80 VAT, which is the 580 checked below.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeIva WHERE OpeIva_Clave = '77') INSERT INTO OpeIva (OpeIva_Clave, OpeIva_Por, OpeIva_Des) VALUES ('77', 16, 'IVA 16')")
        Dim strPre As String = ""
        Assert.Empty(Responder(Sub()
                                   Using frm As New frmFac_Presupuesto
                                       frm.Show()
                                       frm.txtCli.Text = "CT902" : LookupDbTests.Tecla(frm.txtCli, Keys.Return)
                                       frm.txtTabIva.Text = "77" : LookupDbTests.Tecla(frm.txtTabIva, Keys.Return)
                                       frm.txtIns.Text = "200902" : LookupDbTests.Tecla(frm.txtIns, Keys.Return)
                                       frm.txtCan.Text = "2"
                                       frm.btnAgregar.PerformClick()
                                       frm.btnGrabar.PerformClick()
                                       ' The number the form shows after Grabar is kept so it can
                                       ' be typed into the consultation to find this quotation.
                                       strPre = frm.lblPre.Text
                                   End Using
                               End Sub))
        ' The globals the consultation reads are reset to the same values the other quotation
        ' tests use, so earlier tests leave no filter behind.
        mTipPre = 0 : modTip = 0 : modRep = 0 : modFac = 0 : modOpciones = StrDup(200, "1")
        Using frm As New frmFac_ConsultarPresupuestos
            Responder(Sub() frm.Show())
            Responder(Sub() frm.txtFactura.Text = strPre)
            Responder(Sub() frm.CalcularToolStripButton.PerformClick())
            Dim dav = CType(frm.grdDoc.DataSource, DataView)
            Assert.Equal(1, dav.Count)
            Assert.Equal("PRESUPUESTO OMEGA SC", CStr(dav(0)("aNom")).Trim)
            Assert.Equal(580D, CDec(dav(0)("aTot")))
        End Using
    End Sub

    <Fact>
    Public Sub SmtpGuardadoEsElQueUsaElEnvio()
        ' Buzon yields the port it listens on and a task whose result holds the SMTP exchange it
        ' received.
        Dim intPuerto As Integer, tarea = CorreoTests.Buzon(intPuerto)
        Assert.Empty(Responder(Sub()
                                   Using frm As New frmFac_ManEmail
                                       frm.Show()
                                       frm.txtSvrSmtp.Text = "127.0.0.1" : frm.txtPtoSmtp.Text = intPuerto.ToString : frm.chkSegSmtp.Checked = False
                                       frm.txtDeEmi.Text = "catalogo@emisor.test" : frm.txtPswEmi.Text = "clave"
                                       frm.btnAceptar.PerformClick()
                                   End Using
                               End Sub))
        ' Facturar reads them back from OpePrm before it mails the invoice.
        mSvrSmtp = "" : mPtoSmtp = "" : mSegSmtp = "" : mDeEmi = ""
        Using frm As New frmFac_Facturar
            ' Only these two load routines run, and on a form that is never shown. The globals
            ' were cleared first, so the server the mail below reaches can only come from what
            ' frmFac_ManEmail saved.
            Assert.Empty(Responder(Sub() Facturar(frm, "Carga_Combos", "Leer_ParametrosGrl")))
        End Using
        ' A GUID in the name keeps the attachment file from colliding with one from another run.
        Dim strAdj = IO.Path.Combine(IO.Path.GetTempPath(), "catalogo-" & Guid.NewGuid().ToString("N") & ".pdf")
        IO.File.WriteAllText(strAdj, "pdf")
        Dim bolEnv As Boolean
        Assert.Empty(Responder(Sub() bolEnv = frmFac_ManEmail2.Enviar_Correo("cliente@receptor.test", "", "Asunto", "Mensaje", strAdj)))
        Assert.True(bolEnv)
        ' The test waits at most 10 seconds for the mailbox task. The sender must be the address
        ' saved above, which shows that Enviar_Correo used the stored settings.
        Assert.True(tarea.Wait(10000))
        Assert.Contains("MAIL FROM:<catalogo@emisor.test>", tarea.Result)
    End Sub

    <Fact>
    Public Sub AgrupacionGuardadaLaLeeFacturarPorVwStk()
        Alta_Insumo("200903", "CAJA CATALOGO OMEGA", "30")
        ' Group 977 is inserted only if missing, so the lookup on txtGpo can show its description.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeGpo WHERE OpeGpo_Clave = '977') INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Des) VALUES ('977', 'GRUPO OMEGA')")
        Assert.Empty(Responder(Sub()
                                   Using frm As New frmFac_AltaAgrupaciones
                                       frm.Show()
                                       frm.txtGpo.Text = "977" : LookupDbTests.Tecla(frm.txtGpo, Keys.Return)
                                       Assert.Equal("GRUPO OMEGA", frm.lblGpo.Text)
                                       frm.txtCan.Text = "3"
                                       ' The item's row is found by key because the grid lists the
                                       ' whole item catalog. OnCellDoubleClick is protected, so
                                       ' reflection raises the double-click that adds the item
                                       ' with the quantity typed in txtCan.
                                       Dim intRen = frm.grdIns.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("aCve").Value).Trim = "200903").Index
                                       GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.grdIns, New Object() {New DataGridViewCellEventArgs(0, intRen)})
                                       Assert.Equal("1", frm.lblTotGpo.Text)
                                   End Using
                               End Sub))
        ' Exhibe_Cdx3 reads the group key from this global.
        modClaveGpo = "977"
        Using frm As New frmFac_Facturar
            Assert.Empty(Responder(Sub() Facturar(frm, "Exhibe_Cdx3")))
            Assert.Equal(1, frm.davCdx3.Count)
            ' The extended amount is quantity times list price: 3 × 30 = 90.
            Assert.Equal({"200903", "3", "90"}, {CStr(frm.davCdx3(0)("aIns")).Trim, CDec(frm.davCdx3(0)("aCan")).ToString("0"), CDec(frm.davCdx3(0)("aExt")).ToString("0")})
        End Using
    End Sub
End Class
