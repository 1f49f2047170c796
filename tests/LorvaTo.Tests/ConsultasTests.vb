Imports CrystalDecisions.CrystalReports.Engine

Public Class ConsultasTests
    Sub New()
        Conectar()
        modClaveUsuarioAcceso = "0001" : modNombreUsuarioAcceso = "Ana Ruiz" : modCliPub = "00000"
    End Sub

    ''' <summary>A document as Facturar saves it: OpeDoc header and one OpeMov line (quantity × price, cost, VAT).</summary>
    Private Shared Sub Documento(ByVal strCve As String, ByVal strTip As String, ByVal strCli As String, ByVal strFac As String, ByVal strFec As String, ByVal decUni As Decimal, ByVal decIva As Decimal, Optional ByVal decCto As Decimal = 0, Optional ByVal strCc As String = "1")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeAlm WHERE OpeAlm_Clave = '001') INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Desc) VALUES ('001', 'MATRIZ')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = @p0) INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom) VALUES (@p0, @p1)", strCli, "CONSULTA " & strCli)
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Num, OpeDoc_Fac, OpeDoc_Nom, OpeDoc_Alo, OpeDoc_Ald, OpeDoc_Fec, OpeDoc_Tca, OpeDoc_Piv, OpeDoc_Iva, OpeDoc_Mon, OpeDoc_Cc, OpeDoc_SubTot) " &
                 "VALUES (@p0, @p1, @p2, @p3, @p4, '001', '000', @p5, 1, 16, @p6, '0', @p7, @p8)", strCve, strTip, strCli, strFac, "CONSULTA " & strCli, strFec, decIva, strCc, 2 * decUni)
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can, OpeMov_Uni, OpeMov_Cto, OpeMov_Iva, OpeMov_Pes, OpeMov_Txt) VALUES (@p0, 'INS771', 2, @p1, @p2, @p3, 0, '')", strCve, decUni, decCto, decIva)
    End Sub

    ''' <summary>Runs an action that opens frmFac_ImpReportes; the report shown is taken and the window closed.</summary>
    Friend Shared Function Reporte(ByVal accion As Action) As ReportDocument
        Dim rpt As ReportDocument = Nothing
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 For Each frm In Application.OpenForms.OfType(Of frmFac_ImpReportes).ToList()
                                     rpt = CType(frm.CrystalReportViewer1.ReportSource, ReportDocument)
                                     frm.Close()
                                 Next
                             End Sub
        tmr.Start()
        Try
            accion()
        Finally
            tmr.Stop()
        End Try
        Return rpt
    End Function

    Private Shared Function Filas(ByVal dav As DataView) As String
        Return String.Join(";", Enumerable.Range(0, dav.Count).Select(Function(i) CStr(dav(i)("aFac")).Trim & "=" & CDec(dav(i)("aTot")).ToString("0.00")).OrderBy(Function(s) s))
    End Function

    <Fact>
    Public Sub FacturasPorClienteYFechasConSusTotales()
        Documento("CON-1", "F", "00771", "CON00001", "20260504", 100, 32)
        Documento("CON-2", "K", "00771", "CON00002", "20260520", 50, 0)
        Documento("CON-3", "F", "00771", "CON00003", "20260610", 70, 0)
        Documento("CON-4", "F", "00772", "CON00004", "20260510", 80, 0)
        mRecEle = 0 : modTip = 0 : modRep = 8 : modStaRep = 1
        Using frm As New frmFac_ConsultarFacturas
            frm.Show()
            frm.dtpFechaIni.Value = #5/4/2026# : frm.dtpFechaFin.Value = #5/31/2026#
            frm.txtCli.Text = "00771"
            frm.CalcularToolStripButton1.PerformClick()
            Assert.Equal("CON00001=232.00;CON00002=100.00", Filas(CType(frm.grdCdx.DataSource, DataView)))
            Dim rpt = Reporte(Sub() frm.ImprimirToolStripButton.PerformClick())
            Assert.Equal("cyrFacPorCli", rpt.GetType.Name)
            Assert.Equal("CON00001=232.00;CON00002=100.00", Filas(modDataView))
            ' A range with no invoice of the client leaves the grid empty.
            frm.dtpFechaIni.Value = #5/21/2026#
            Assert.Equal("0", frm.lblNumFac.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FacturasYCostoPorNombreSumanVentaYCosto()
        Documento("CTO-1", "F", "00773", "CTO00001", "20260505", 100, 32, 60)
        Documento("CTO-2", "Z", "00773", "CTO00002", "20260506", 50, 16, 20)
        Documento("CTO-3", "F", "00773", "CTO00003", "20260612", 10, 0, 5)
        Using frm As New frmFac_ConsultarFacCto
            frm.Show()
            frm.dtpFechaIni.Value = #5/5/2026# : frm.dtpFechaFin.Value = #5/31/2026#
            frm.txtNombre.Text = "CONSULTA 00773"
            frm.cmbTipo.SelectedIndex = 0
            frm.chkUpc.Checked = True
            frm.CalcularToolStripButton1.PerformClick()
            ' The Z document (not stamped) comes with the invoices and carries no VAT.
            Assert.Equal("CTO00001=232.00;CTO00002=100.00", Filas(CType(frm.grdCdx.DataSource, DataView)))
            Assert.Equal("300.00", frm.lblFacTot.Text)
            Assert.Equal("160.00", frm.lblCtoTot.Text)
            Assert.Equal("140.00", frm.lblUtiBru.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PresupuestoSeBuscaPorNumeroYSeBorraConSusRenglones()
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = '00774') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom) VALUES ('00774', 'CONSULTA 00774')")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpePre (OpePre_Cve, OpePre_Num, OpePre_Fec, OpePre_Tca, OpePre_Piv, OpePre_Iva, OpePre_Mon, OpePre_Sta, OpePre_Sfa) VALUES ('2026077401', '00774', '20260507', 1, 16, 16, '0', '0', '0')")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeMpr (OpeMpr_Cve, OpeMpr_Ins, OpeMpr_Can, OpeMpr_Uni, OpeMpr_Iva) VALUES ('2026077401', 'INS771', 2, 50, 16)")
        mTipPre = 0 : modTip = 0 : modRep = 0 : modFac = 0 : modOpciones = StrDup(200, "1")
        Using frm As New frmFac_ConsultarPresupuestos
            Responder(Sub() frm.Show())
            Responder(Sub() frm.txtFactura.Text = "077401")
            Responder(Sub() frm.CalcularToolStripButton.PerformClick())
            Dim dav = CType(frm.grdDoc.DataSource, DataView)
            Assert.Equal(1, dav.Count)
            Assert.Equal(116D, CDec(dav(0)("aTot")))
            Assert.Contains(Responder(Sub() frm.BorrarToolStripButton.PerformClick(), "Yes"), Function(m) m.Contains("Desea borrar presupuesto"))
        End Using
        Assert.Equal(0, Ejecutar(modstrcnnBDOpe, "SELECT * FROM OpePre WHERE OpePre_Cve = '2026077401'").Rows.Count)
        Assert.Equal(0, Ejecutar(modstrcnnBDOpe, "SELECT * FROM OpeMpr WHERE OpeMpr_Cve = '2026077401'").Rows.Count)
    End Sub

    <Fact>
    Public Sub AuditoriaCxcListaLasFacturasACreditoSinDocumentoEnCxc()
        Documento("AUD-1", "F", "00775", "AUD00001", "20260508", 100, 32)
        Documento("AUD-2", "F", "00775", "AUD00002", "20260509", 40, 0)
        Documento("AUD-3", "F", "00775", "AUD00003", "20260509", 30, 0, 0, "0")
        Ejecutar(modstrcnnBDCxc, "INSERT INTO CxcDoc VALUES ('AUD-1', 'AUD00001', '01', '00775', 'CONSULTA 00775', 232, 0, '20260508', '20260508', 1, '01', '', 'FAC', 0)")
        modVecFac = StrDup(120, "1")
        Using frm As New frmFac_ConsultarAudFacCxc
            frm.Show()
            frm.dtpFechaIni.Value = #5/8/2026# : frm.dtpFechaFin.Value = #5/9/2026#
            frm.CalcularToolStripButton.PerformClick()
            frm.txtNombre.Text = "CONSULTA 00775"
            Assert.Equal("AUD00002=80.00", Filas(CType(frm.grdCdx.DataSource, DataView)))
            frm.cmbAudCxc.SelectedIndex = 1
            Assert.Equal("AUD00001=232.00", Filas(CType(frm.grdCdx.DataSource, DataView)))
        End Using
    End Sub

    <Fact>
    Public Sub ServicioSeBuscaPorDescripcionYSeDevuelveSuClave()
        Ejecutar(modstrcnnBDPol, "INSERT INTO PolSerie (PolSerie_Cve, PolSerie_Ins, PolSerie_Des, PolSerie_Nom) VALUES ('SRV-771', 'INS771', 'MANTENIMIENTO PREVENTIVO', 'CONSULTA 00771')")
        Ejecutar(modstrcnnBDPol, "INSERT INTO PolSerie (PolSerie_Cve, PolSerie_Ins, PolSerie_Des, PolSerie_Nom) VALUES ('SRV-772', 'INS771', 'INSTALACION', 'CONSULTA 00772')")
        modStaRep = 0
        Using frm As New frmFac_ConsultarServicios
            frm.Show()
            frm.txtNombre.Text = "preventivo"
            Assert.Equal("1", frm.lblReg.Text)
            frm.InsertarToolStripButton.PerformClick()
        End Using
        Assert.Equal("SRV-771", modClaveSer)
    End Sub
End Class
