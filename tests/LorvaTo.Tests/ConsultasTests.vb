Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine

Public Class ConsultasTests
    Sub New()
        ' This runs before every test and sets the signed-in user and the public-client key
        ' "00000", globals the consultation forms read.
        Conectar()
        modClaveUsuarioAcceso = "0001" : modNombreUsuarioAcceso = "Ana Ruiz" : modCliPub = "00000"
    End Sub

    ''' <summary>A document as Facturar saves it: OpeDoc header and one OpeMov line (quantity × price, cost, VAT).</summary>
    Private Shared Sub Documento(ByVal strCve As String, ByVal strTip As String, ByVal strCli As String, ByVal strFac As String, ByVal strFec As String, ByVal decUni As Decimal, ByVal decIva As Decimal, Optional ByVal decCto As Decimal = 0, Optional ByVal strCc As String = "1", Optional ByVal strIns As String = "INS771")
        ' The warehouse and client rows are inserted only when missing, so several documents can
        ' share a client. The header and line inserts have no such check, and each test passes its
        ' own document keys.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeAlm WHERE OpeAlm_Clave = '001') INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Desc) VALUES ('001', 'MATRIZ')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = @p0) INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom) VALUES (@p0, @p1)", strCli, "CONSULTA " & strCli)
        ' The header stores twice decUni as subtotal and decIva as VAT, matching the line's
        ' quantity of 2. For example, decUni 100 and decIva 32 give a subtotal of 200 and the 232
        ' the grids show as the total.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Num, OpeDoc_Fac, OpeDoc_Nom, OpeDoc_Alo, OpeDoc_Ald, OpeDoc_Fec, OpeDoc_Tca, OpeDoc_Piv, OpeDoc_Iva, OpeDoc_Mon, OpeDoc_Cc, OpeDoc_SubTot) " &
                 "VALUES (@p0, @p1, @p2, @p3, @p4, '001', '000', @p5, 1, 16, @p6, '0', @p7, @p8)", strCve, strTip, strCli, strFac, "CONSULTA " & strCli, strFec, decIva, strCc, 2 * decUni)
        ' The item is @p4, out of sequence, because strIns is the fifth value passed.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can, OpeMov_Uni, OpeMov_Cto, OpeMov_Iva, OpeMov_Pes, OpeMov_Txt) VALUES (@p0, @p4, 2, @p1, @p2, @p3, 0, '')", strCve, decUni, decCto, decIva, strIns)
    End Sub

    ''' <summary>Runs an action that opens frmFac_ImpReportes; the report shown is taken and the window closed.</summary>
    Friend Shared Function Reporte(ByVal accion As Action) As ReportDocument
        ' The result stays Nothing if the action opens no report window. The handler skips every
        ' other form, takes the viewer's ReportSource as a ReportDocument, and closes the window
        ' so the action can return.
        Dim rpt As ReportDocument = Nothing
        Atender(accion, Sub(frm)
                            If TypeOf frm IsNot frmFac_ImpReportes Then Return
                            rpt = CType(CType(frm, frmFac_ImpReportes).CrystalReportViewer1.ReportSource, ReportDocument)
                            frm.Close()
                        End Sub)
        Return rpt
    End Function

    Private Shared Function Filas(ByVal dav As DataView) As String
        ' Each row becomes "invoice=total" with two decimals, and the list is sorted so the
        ' comparison does not depend on grid order.
        Return String.Join(";", Enumerable.Range(0, dav.Count).Select(Function(i) CStr(dav(i)("aFac")).Trim & "=" & CDec(dav(i)("aTot")).ToString("0.00")).OrderBy(Function(s) s))
    End Function

    <Fact>
    Public Sub FacturasPorClienteYFechasConSusTotales()
        ' CON-1 (F, 2 × 100 + 32 = 232) and CON-2 (K, 2 × 50 = 100) fall in May for client 00771.
        ' CON-3 is in June and CON-4 belongs to another client, so neither appears.
        Documento("CON-1", "F", "00771", "CON00001", "20260504", 100, 32)
        Documento("CON-2", "K", "00771", "CON00002", "20260520", 50, 0)
        Documento("CON-3", "F", "00771", "CON00003", "20260610", 70, 0)
        Documento("CON-4", "F", "00772", "CON00004", "20260510", 80, 0)
        ' These are set before the form is created so it sees them when it opens.
        mRecEle = 0 : modTip = 0 : modRep = 8 : modStaRep = 1
        Using frm As New frmFac_ConsultarFacturas
            frm.Show()
            frm.dtpFechaIni.Value = #5/4/2026# : frm.dtpFechaFin.Value = #5/31/2026#
            frm.txtCli.Text = "00771"
            frm.CalcularToolStripButton1.PerformClick()
            Assert.Equal("CON00001=232.00;CON00002=100.00", Filas(CType(frm.grdCdx.DataSource, DataView)))
            Dim rpt = Reporte(Sub() frm.ImprimirToolStripButton.PerformClick())
            Assert.Equal("cyrFacPorCli", rpt.GetType.Name)
            ' Printing fills modDataView, which must hold the same two rows as the grid.
            Assert.Equal("CON00001=232.00;CON00002=100.00", Filas(modDataView))
            ' A range with no invoice of the client leaves the grid empty.
            frm.dtpFechaIni.Value = #5/21/2026#
            ' Moving the start to 21 May leaves out CON-1 (4 May) and CON-2 (20 May), so the date
            ' change alone brings the count to zero.
            Assert.Equal("0", frm.lblNumFac.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FacturasYCostoPorNombreSumanVentaYCosto()
        ' Costs are per unit, so CTO-1 costs 2 × 60 = 120 and CTO-2 costs 2 × 20 = 40. CTO-3,
        ' dated in June, falls outside the range.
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
            ' The sales total uses subtotals without VAT (200 + 100 = 300). Cost is 120 + 40 =
            ' 160, and gross profit is 300 − 160 = 140.
            Assert.Equal("300.00", frm.lblFacTot.Text)
            Assert.Equal("160.00", frm.lblCtoTot.Text)
            Assert.Equal("140.00", frm.lblUtiBru.Text)
            ' Printing keeps the cost condition shown in the header: only the document costing more than 100.
            frm.txtCto.Text = "100" : frm.cmbSigno.SelectedIndex = 1
            Reporte(Sub() frm.ImprimirToolStripButton.PerformClick())
            ' With 100 and the second sign, only CTO-1 (cost 120) passes, since CTO-2 costs 40.
            ' The printed filter text ends with that condition.
            Assert.EndsWith("Costo >100.00", modFiltros)
            Assert.Equal("CTO00001=232.00", Filas(modDataView))
            ' A group that does not exist clears the box, and the next filter change no longer uses it.
            frm.txtGpo.Text = "999"
            ' The cost condition set for printing still applies here, which is why only CTO-1
            ' remains after the refilter.
            frm.chkUpc.Checked = False
            Assert.Equal("CTO00001=232.00", Filas(CType(frm.grdCdx.DataSource, DataView)))
            ' Through a filter with no rows and back, the grid shows the row again and takes the focus.
            frm.cmbTipo.SelectedIndex = 1 : frm.cmbTipo.SelectedIndex = 0
            ' Index 1 yields no rows, and returning to index 0 must fill the grid again so that
            ' one row is visible.
            frm.grdCdx.Focus()
            Assert.Equal(1, frm.grdCdx.VisibleRowCount)
        End Using
    End Sub

    <Fact>
    Public Sub PresupuestoSeBuscaPorNumeroYSeBorraConSusRenglones()
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = '00774') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom) VALUES ('00774', 'CONSULTA 00774')")
        ' The quotation key ends in the number 077401 typed into the search below. Its single line
        ' is 2 × 50 at 16 % VAT.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpePre (OpePre_Cve, OpePre_Num, OpePre_Fec, OpePre_Tca, OpePre_Piv, OpePre_Iva, OpePre_Mon, OpePre_Sta, OpePre_Sfa) VALUES ('2026077401', '00774', '20260507', 1, 16, 16, '0', '0', '0')")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeMpr (OpeMpr_Cve, OpeMpr_Ins, OpeMpr_Can, OpeMpr_Uni, OpeMpr_Iva) VALUES ('2026077401', 'INS771', 2, 50, 16)")
        mTipPre = 0 : modTip = 0 : modRep = 0 : modFac = 0 : modOpciones = StrDup(200, "1")
        Using frm As New frmFac_ConsultarPresupuestos
            Responder(Sub() frm.Show())
            Responder(Sub() frm.txtFactura.Text = "077401")
            Responder(Sub() frm.CalcularToolStripButton.PerformClick())
            Dim dav = CType(frm.grdDoc.DataSource, DataView)
            Assert.Equal(1, dav.Count)
            ' 2 × 50 = 100, plus 16 % VAT, gives 116.
            Assert.Equal(116D, CDec(dav(0)("aTot")))
            ' Its line has no supplied quantity recorded: the report of pending quotations lists it.
            Responder(Sub() frm.chkR.Checked = True)
            Reporte(Sub() frm.ImprimirTodToolStripButton.PerformClick())
            Assert.Contains(modDataView.Cast(Of DataRowView), Function(r) CStr(r("aCve")).Trim = "2026077401")
            ' "Yes" answers the confirmation, and the returned messages must include the deletion
            ' question, so it was asked before anything was removed.
            Assert.Contains(Responder(Sub() frm.BorrarToolStripButton.PerformClick(), "Yes"), Function(m) m.Contains("Desea borrar presupuesto"))
        End Using
        ' After the form closes, both the header and its lines must be gone.
        Assert.Equal(0, Ejecutar(modstrcnnBDOpe, "SELECT * FROM OpePre WHERE OpePre_Cve = '2026077401'").Rows.Count)
        Assert.Equal(0, Ejecutar(modstrcnnBDOpe, "SELECT * FROM OpeMpr WHERE OpeMpr_Cve = '2026077401'").Rows.Count)
    End Sub

    <Fact>
    Public Sub PresupuestoEnPesosSeConsultaEnPesos()
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = '00776') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom) VALUES ('00776', 'CONSULTA 00776')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeIva WHERE OpeIva_Clave = '76') INSERT INTO OpeIva (OpeIva_Clave, OpeIva_Por, OpeIva_Des) VALUES ('76', 16, 'IVA 16')")
        ' Item INS776 carries a list price of 50, so a single Agregar is enough without typing
        ' quantity or price.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeIns WHERE OpeIns_Cve = 'INS776') INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Pve) VALUES ('INS776', 'PRESUPUESTO', 50)")
        Dim strPre As String
        ' Altas > Presupuestar: client, VAT table, one item, Agregar, Grabar (pesos is the default).
        Using frm As New frmFac_Presupuesto
            frm.Show()
            frm.txtCli.Text = "00776" : LookupDbTests.Tecla(frm.txtCli, Keys.Return)
            frm.txtTabIva.Text = "76" : LookupDbTests.Tecla(frm.txtTabIva, Keys.Return)
            frm.txtIns.Text = "INS776" : LookupDbTests.Tecla(frm.txtIns, Keys.Return)
            frm.btnAgregar.PerformClick()
            Assert.Empty(Responder(Sub() frm.btnGrabar.PerformClick()))
            strPre = frm.lblPre.Text
        End Using
        mTipPre = 0 : modTip = 0 : modRep = 0 : modFac = 0 : modOpciones = StrDup(200, "1")
        Using frm As New frmFac_ConsultarPresupuestos
            Responder(Sub() frm.Show())
            Responder(Sub() frm.txtFactura.Text = strPre)
            Assert.Equal(1, CType(frm.grdDoc.DataSource, DataView).Count)
            ' The number search finds the single quotation, and the currency option is still pesos
            ' (radP), as it was saved.
            Assert.True(frm.radP.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub AuditoriaCxcListaLasFacturasACreditoSinDocumentoEnCxc()
        ' AUD-1 (232) gets a receivables document below, while AUD-2 (2 × 40 = 80) has none. AUD-3
        ' passes "0" as strCc and appears in neither list.
        Documento("AUD-1", "F", "00775", "AUD00001", "20260508", 100, 32)
        Documento("AUD-2", "F", "00775", "AUD00002", "20260509", 40, 0)
        Documento("AUD-3", "F", "00775", "AUD00003", "20260509", 30, 0, 0, "0")
        ' This positional insert writes AUD-1's key and invoice number into receivables, so AUD-1
        ' counts as already recorded there.
        Ejecutar(modstrcnnBDCxc, "INSERT INTO CxcDoc VALUES ('AUD-1', 'AUD00001', '01', '00775', 'CONSULTA 00775', 232, 0, '20260508', '20260508', 1, '01', '', 'FAC', 0)")
        modVecFac = StrDup(120, "1")
        Using frm As New frmFac_ConsultarAudFacCxc
            frm.Show()
            frm.dtpFechaIni.Value = #5/8/2026# : frm.dtpFechaFin.Value = #5/9/2026#
            frm.CalcularToolStripButton.PerformClick()
            frm.txtNombre.Text = "CONSULTA 00775"
            ' The default list shows only AUD00002, the credit invoice with no receivable.
            Assert.Equal("AUD00002=80.00", Filas(CType(frm.grdCdx.DataSource, DataView)))
            ' The second option lists the invoice that does have one, AUD00001 at 232.
            frm.cmbAudCxc.SelectedIndex = 1
            Assert.Equal("AUD00001=232.00", Filas(CType(frm.grdCdx.DataSource, DataView)))
        End Using
    End Sub

    <Fact>
    Public Sub AuditoriaCxcAvisaFechasInvertidasYBuscaNombresConAsterisco()
        modVecFac = StrDup(120, "1")
        Using frm As New frmFac_ConsultarAudFacCxc
            frm.Show()
            frm.dtpFechaIni.Value = #5/9/2026# : frm.dtpFechaFin.Value = #5/8/2026#
            ' With the start after the end, Calcular produces a warning containing "fecha final es
            ' anterior".
            Assert.Contains(Responder(Sub() frm.CalcularToolStripButton.PerformClick()), Function(m) m.Contains("fecha final es anterior"))
            frm.dtpFechaIni.Value = #5/8/2026#
            frm.CalcularToolStripButton.PerformClick()
            ' An asterisk inside the name is text, not a pattern the filter cannot read.
            frm.txtNombre.Text = "CONSULTA*00775"
            ' No name holds a literal asterisk, so the filter returns zero rows instead of
            ' failing.
            Assert.Equal(0, CType(frm.grdCdx.DataSource, DataView).Count)
        End Using
    End Sub

    <Fact>
    Public Sub ServicioSeBuscaPorDescripcionYSeDevuelveSuClave()
        ' The services are written to the modstrcnnBDPol database, and only SRV-771's description
        ' contains "PREVENTIVO".
        Ejecutar(modstrcnnBDPol, "INSERT INTO PolSerie (PolSerie_Cve, PolSerie_Ins, PolSerie_Des, PolSerie_Nom) VALUES ('SRV-771', 'INS771', 'MANTENIMIENTO PREVENTIVO', 'CONSULTA 00771')")
        Ejecutar(modstrcnnBDPol, "INSERT INTO PolSerie (PolSerie_Cve, PolSerie_Ins, PolSerie_Des, PolSerie_Nom) VALUES ('SRV-772', 'INS771', 'INSTALACION', 'CONSULTA 00772')")
        modStaRep = 0
        Using frm As New frmFac_ConsultarServicios
            frm.Show()
            ' Lower-case "preventivo" matches the upper-case description, so the search ignores
            ' case.
            frm.txtNombre.Text = "preventivo"
            Assert.Equal("1", frm.lblReg.Text)
            frm.InsertarToolStripButton.PerformClick()
        End Using
        Assert.Equal("SRV-771", modClaveSer)
    End Sub

    Private Shared Function Renglones(ByVal dav As DataView, ByVal strCve As String, ByVal strVal As String) As String
        ' This works like Filas, but the key and value columns are given by name, producing
        ' entries such as "00761=300.00".
        Return String.Join(";", Enumerable.Range(0, dav.Count).Select(Function(i) CStr(dav(i)(strCve)).Trim & "=" & CDec(dav(i)(strVal)).ToString("0.00")).OrderBy(Function(s) s))
    End Function

    ''' <summary>Starts a background run and pumps messages until the condition holds; the worker reports to the window's thread, as under Application.Run.</summary>
    Private Shared Sub Esperar(ByVal accion As Action, ByVal condicion As Func(Of Boolean))
        ' The current context is saved for restoring later. The 60-second limit ends the wait if
        ' the condition never holds, so the assertions that follow fail instead of the test
        ' hanging.
        Dim ctx = Threading.SynchronizationContext.Current, datLimite = Now.AddSeconds(60)
        ' With a WindowsFormsSynchronizationContext on this thread, a BackgroundWorker started by
        ' the action posts its progress and completion events back here, where DoEvents runs them.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Try
            accion()
            ' The condition is checked before each pump, and the 20 ms sleep keeps the loop from
            ' spinning.
            Do Until condicion() OrElse Now > datLimite
                Application.DoEvents() : Threading.Thread.Sleep(20)
            Loop
        Finally
            ' The context is restored in Finally so later code on this thread gets the original
            ' one back even if the action throws.
            Threading.SynchronizationContext.SetSynchronizationContext(ctx)
        End Try
    End Sub

    ''' <summary>The five item types of vwTipos; "Todos" (index 5) follows them in the type list.</summary>
    Private Shared Sub Tipos()
        ' Keys "0" to "4" are inserted only when missing, so every test can call this.
        For intT = 0 To 4
            Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeTip WHERE OpeTip_Cve = @p0) INSERT INTO OpeTip (OpeTip_Cve, OpeTip_Des) VALUES (@p0, @p1)", CStr(intT), "TIPO " & intT)
        Next
    End Sub

    <Fact>
    Public Sub AnualPorClienteSumaLosMesesDelAnoYFiltraPorNombre()
        Tipos()
        ' Client 00760 is named "OTRO 00760", so the name filter "CONSULTA 0076" excludes it even
        ' though its key shares the prefix.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = '00760') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom) VALUES ('00760', 'OTRO 00760')")
        Documento("ANU-1", "F", "00761", "ANU00001", "20260505", 100, 16)
        Documento("ANU-2", "F", "00761", "ANU00002", "20260510", 50, 0)
        Documento("ANU-3", "K", "00761", "ANU00003", "20260511", 40, 0)
        Documento("ANU-4", "F", "00761", "ANU00004", "20260605", 30, 0)
        Documento("ANU-5", "F", "00762", "ANU00005", "20260506", 70, 0)
        ' The tests use modRep 30 for the per-client view, 26 per classification and 29 per item.
        ' An all-"0" modVecFac is used here, unlike the opening test below, where its 24th
        ' character is "1".
        modTip = 5 : modRep = 30 : modStaRep = 1 : modVecFac = StrDup(120, "0")
        Using frm As New frmFac_ConsultarAnualIns
            Assert.Empty(Responder(Sub() frm.Show()))
            frm.cmbMes.SelectedIndex = 4
            frm.txtNombre.Text = "CONSULTA 0076"
            frm.CalcularToolStripButton.PerformClick()
            ' January to May of the year's catalog, F documents only (the public client reads K).
            Assert.Equal("00761=300.00;00762=140.00", Renglones(frm.grdCdx.DataSource, "aCve", "aTot"))
            ' For 00761, ANU-1 (200) and ANU-2 (100) are both in May, so its May column is 300.
            ' ANU-3 is a K note, and ANU-4 is in June, after the month at index 4. For 00762,
            ' ANU-5 gives 2 × 70 = 140.
            Assert.Equal(300D, CDec(CType(frm.grdCdx.DataSource, DataView)(0)("May")))
            ' No client name matches, so the record label drops to "0".
            frm.txtNombre.Text = "CONSULTA 00769"
            Assert.Equal("0", frm.lblReg.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AnualPorClienteAlAbrirSumaHastaElMesQueMuestra()
        Tipos()
        Documento("ANU-9", "F", "00795", "ANU00009", "20260107", 60, 0)
        ' 23 zeros, one "1" and 96 zeros make the 120 characters, with the "1" at position 24.
        modTip = 5 : modRep = 30 : modStaRep = 1 : modVecFac = StrDup(23, "0") & "1" & StrDup(96, "0")
        Using frm As New frmFac_ConsultarAnualIns
            ' Character 24 calculates on opening, up to the month the list shows (January is in every range).
            Assert.Empty(Responder(Sub() frm.Show()))
            frm.txtNombre.Text = "CONSULTA 00795"
            ' ANU-9 is 2 × 60 = 120, dated in January.
            Assert.Equal("00795=120.00", Renglones(frm.grdCdx.DataSource, "aCve", "aTot"))
        End Using
    End Sub

    <Fact>
    Public Sub AnualPorClasificacionSumaLosInsumosDeCadaTipo()
        Tipos()
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeIns WHERE OpeIns_Cve = 'INS764') INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Tip) VALUES ('INS764', 'TIPO CUATRO', '4')")
        ' Item INS764 has type 4. The F line (2 × 25 = 50) and the K line (2 × 10 = 20) add up to
        ' the 70 checked under "4".
        Documento("ANU-6", "F", "00763", "ANU00006", "20260512", 25, 0, 0, "1", "INS764")
        Documento("ANU-7", "K", "00763", "ANU00007", "20260513", 10, 0, 0, "1", "INS764")
        modTip = 5 : modRep = 26 : modStaRep = 1 : modVecFac = StrDup(120, "0")
        Using frm As New frmFac_ConsultarAnualIns
            Assert.Empty(Responder(Sub() frm.Show()))
            frm.cmbMes.SelectedIndex = 4
            ' Calcular must raise no message. Other tests' rows can appear too, which is why the
            ' check below only looks for the type "4" entry.
            Assert.Empty(Responder(Sub() frm.CalcularToolStripButton.PerformClick()))
            ' Both invoices and sales notes ("Todo"), by the type of the item sold.
            Assert.Contains("4=70.00", Renglones(frm.grdCdx.DataSource, "aCve", "aTot").Split(";"c))
        End Using
    End Sub

    <Fact>
    Public Sub AnualPorInsumoFiltraPorSeleccionYTipo()
        Tipos()
        For Each strSel In {"001", "002"}
            Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeSel WHERE OpeSel_Clave = @p0) INSERT INTO OpeSel (OpeSel_Clave, OpeSel_Des) VALUES (@p0, @p1)", strSel, "SELECCION " & strSel)
        Next
        ' Rows with keys starting SEL76 are removed first so the multi-row insert does not meet
        ' rows left from an earlier run.
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeIns WHERE OpeIns_Cve LIKE 'SEL76%'")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Tip) VALUES ('SEL761', 'SEL 1', '3'), ('SEL762', 'SEL 2', '3'), ('SEL763', 'SEL 3', '1')")
        ' Mantenimiento > Definir > Asignar > Selecciones a Insumos: 002, 001 and 002 to the three items in turn.
        Using frm As New frmFac_ManAsiSel
            frm.Show()
            frm.grdIns.CurrentCell = frm.grdIns.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("aCve").Value).Trim = "SEL761").Cells(0)
            For Each strSel In {"002", "001", "002"}
                Dim intRen = frm.grdGpo.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("aCve").Value).Trim = strSel).Index
                ' OnCellClick is protected, so reflection raises a click on column 0 of the row
                ' holding each selection key.
                GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.grdGpo, New Object() {New DataGridViewCellEventArgs(0, intRen)})
            Next
        End Using
        modTip = 5 : modRep = 29 : modStaRep = 1 : modVecFac = StrDup(120, "0")
        Using frm As New frmFac_ConsultarAnualIns
            Assert.Empty(Responder(Sub() frm.Show()))
            frm.txtNombre.Text = "SEL "
            ' Selection 002 is the second character of the item's selections, the type the index of its list.
            Assert.Empty(Responder(Sub() frm.txtSel.Text = "002"))
            ' SEL761 and SEL763 received 002, and SEL762 received 001, so it is filtered out.
            Assert.Equal("SEL761;SEL763", String.Join(";", CType(frm.grdCdx.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) CStr(r("aCve")).Trim)))
            ' Type index 3 keeps SEL761 (type '3') and drops SEL763 (type '1'), leaving one
            ' record.
            Assert.Empty(Responder(Sub() frm.cmbTip.SelectedIndex = 3))
            Assert.Equal("1", frm.lblReg.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ComparativoAnualDelGrupoDeClientesPorAno()
        ' Group 779 and its two clients are inserted only if missing. Only 00783 gets documents,
        ' so 00784 has no sales.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeGpo WHERE OpeGpo_Clave = '779') INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Des) VALUES ('779', 'CONSULTA')")
        For Each strCli In {"00783", "00784"}
            Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = @p0) INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom, OpeCli_Gpo) VALUES (@p0, @p1, '779')", strCli, "CONSULTA " & strCli)
        Next
        Documento("CMP-1", "F", "00783", "CMP00001", "20260515", 100, 16)
        Documento("CMP-2", "K", "00783", "CMP00002", "20260516", 40, 0)
        modMesOpe = "5"
        Using frm As New frmFac_CompAnual
            Assert.Empty(Responder(Sub() frm.Show()))
            frm.cmbAno.SelectedItem = "2026"
            frm.txtGpoCli.Text = "779"
            Assert.Equal("2", frm.lblReg.Text)
            ' Calcular runs in the background. Esperar pumps messages until the print button is
            ' enabled, which the test takes as the sign the run has finished, before it reads the
            ' grid.
            Assert.Empty(Responder(Sub() Esperar(Sub() frm.CalcularToolStripButton1.PerformClick(), Function() frm.ImprimirToolStripButton.Enabled)))
            ' a05 for 00783 is 200, the subtotal of CMP-1 (2 × 100) without VAT. The K note CMP-2
            ' is not counted, and 00784 shows 0.
            Assert.Equal("00783=200.00;00784=0.00", Renglones(frm.grdCdx.DataSource, "aCve", "a05"))
            ' "> 0" keeps only the clients with sales in the five years.
            frm.cmbOpc.SelectedIndex = 1
            Assert.Equal("00783=200.00", Renglones(frm.grdCdx.DataSource, "aCve", "a05"))
        End Using
        ' "= 0" chosen before Calcular: the client that had sales is still calculated, and the option shows the other one.
        Using frm As New frmFac_CompAnual
            Assert.Empty(Responder(Sub() frm.Show()))
            frm.cmbAno.SelectedItem = "2026"
            frm.txtGpoCli.Text = "779"
            frm.cmbOpc.SelectedIndex = 0
            Assert.Empty(Responder(Sub() Esperar(Sub() frm.CalcularToolStripButton1.PerformClick(), Function() frm.ImprimirToolStripButton.Enabled)))
            ' The option chosen before Calcular is applied to the result: "= 0" leaves only 00784,
            ' and index 2 then shows both clients.
            Assert.Equal("00784=0.00", Renglones(frm.grdCdx.DataSource, "aCve", "a05"))
            frm.cmbOpc.SelectedIndex = 2
            Assert.Equal("00783=200.00;00784=0.00", Renglones(frm.grdCdx.DataSource, "aCve", "a05"))
        End Using
        ' A group looked up while the server refuses the connection shows the error, on first use of either box.
        Dim strCnn = modstrcnnBDOpe
        Using frm As New frmFac_CompAnual
            Assert.Empty(Responder(Sub() frm.Show()))
            ' Only the password in the connection string is swapped, so the next query fails to
            ' log in. The swap happens after Show so the form opens with the working string.
            modstrcnnBDOpe = strCnn.Replace("Password=Prueba.1", "Password=Otra")
            Try
                Assert.Contains(Responder(Sub() frm.txtGpoCli.Text = "779"), Function(m) m.Contains("Login failed"))
                Assert.Contains(Responder(Sub() frm.txtAgr.Text = "001"), Function(m) m.Contains("Login failed"))
            Finally
                ' The string is restored in Finally so later tests can still connect if an
                ' assertion here fails.
                modstrcnnBDOpe = strCnn
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AuditoriaContabilidadListaLasFacturasSinPoliza()
        Documento("ACN-1", "F", "00785", "ACN00001", "20260512", 100, 32)
        Documento("ACN-2", "F", "00785", "ACN00002", "20260513", 40, 0)
        Documento("ACN-3", "F", "00785", "ACN00003", "20260513", 30, 0, 0, "0")
        ' ACN-1 is linked to entry PACN1, which is written to the accounting database. ACN-2 (2 ×
        ' 40 = 80) has no entry, and ACN-3 passes strCc "0".
        Ejecutar(modstrcnnBDOpe, "UPDATE OpeDoc SET OpeDoc_Pol = 'PACN1' WHERE OpeDoc_Cve = 'ACN-1'")
        Ejecutar(modstrcnnBDCnt, "INSERT INTO CntPol (CntPol_Clave, CntPol_Tip, CntPol_Fec) VALUES ('PACN1', 'DI', '20260512')")
        modVecFac = StrDup(120, "1")
        Using frm As New frmFac_ConsultarAudFacCnt
            Assert.Empty(Responder(Sub() frm.Show()))
            frm.dtpFechaIni.Value = #5/12/2026# : frm.dtpFechaFin.Value = #5/13/2026#
            ' "Yes" answers any question Calcular asks, and its messages are not checked.
            Responder(Sub() frm.CalcularToolStripButton.PerformClick(), "Yes")
            frm.txtNombre.Text = "CONSULTA 00785"
            ' It opens on credit invoices without a journal entry.
            Assert.Equal("ACN00002=80.00", Filas(CType(frm.grdCdx.DataSource, DataView)))
            ' The second option lists the invoice that has a journal entry, ACN00001 at 232.
            frm.cmbAudCxc.SelectedIndex = 1
            Assert.Equal("ACN00001=232.00", Filas(CType(frm.grdCdx.DataSource, DataView)))
            ' Ending the range on 12 May drops ACN-2 and ACN-3 (13 May), and with the third option
            ' no record remains.
            frm.dtpFechaFin.Value = #5/12/2026# : frm.cmbAudCxc.SelectedIndex = 2
            Assert.Equal("0", frm.lblReg.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AuditoriaContabilidadAvisaFechasInvertidas()
        modVecFac = StrDup(120, "1")
        Using frm As New frmFac_ConsultarAudFacCnt
            Assert.Empty(Responder(Sub() frm.Show()))
            frm.dtpFechaIni.Value = #5/13/2026# : frm.dtpFechaFin.Value = #5/12/2026#
            ' Reversed dates produce a warning containing "fecha inicial es mayor", and the
            ' Calcular button stays enabled so the user can retry.
            Assert.Contains(Responder(Sub() frm.CalcularToolStripButton.PerformClick(), "Yes"), Function(m) m.Contains("fecha inicial es mayor"))
            Assert.True(frm.CalcularToolStripButton.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ComprasPorProveedorYFechasConSusTotales()
        ' FCC-1 (C, 2 × 100 + 16 = 216) is the only match. FCC-2 is type E, FCC-3 is in June, and
        ' FCC-4 belongs to supplier 00788.
        Documento("FCC-1", "C", "00787", "FCC00001", "20260514", 100, 16)
        Documento("FCC-2", "E", "00787", "FCC00002", "20260515", 50, 0)
        Documento("FCC-3", "C", "00787", "FCC00003", "20260610", 70, 0)
        Documento("FCC-4", "C", "00788", "FCC00004", "20260515", 80, 0)
        modTip = 0 : modRep = 15 : modStaRep = 0 : modOpciones = StrDup(200, "1")
        Try
            Using frm As New frmFac_ConsultarFacComp
                Assert.Empty(Responder(Sub() frm.Show()))
                frm.dtpFechaIni.Value = #5/14/2026# : frm.dtpFechaFin.Value = #5/31/2026#
                frm.txtNombre.Text = "CONSULTA 00787"
                Assert.Equal("FCC00001=216.00", Filas(CType(frm.grdDoc.DataSource, DataView)))
                ' FCC-1 is dated 14 May, so starting on 15 May leaves no purchase from this
                ' supplier.
                frm.dtpFechaIni.Value = #5/15/2026#
                Assert.Equal(0, CType(frm.grdDoc.DataSource, DataView).Count)
            End Using
        Finally
            ' DataGridTests opens this form on a catalog without purchases.
            Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeDoc WHERE OpeDoc_Cve LIKE 'FCC-%'")
            Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeMov WHERE OpeMov_Cve LIKE 'FCC-%'")
        End Try
    End Sub

    <Fact>
    Public Sub SeriesPorClienteYSerieDevuelvenLaElegida()
        ' OpeSerie is created, if missing, from the CREATE TABLE text in the VerificaVersion
        ' source. The match stops at the first double quote, which is the end of the string
        ' literal there.
        Ejecutar(modstrcnnBDOpe, "IF OBJECT_ID('OpeSerie') IS NULL " & Text.RegularExpressions.Regex.Match(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "src", "frmFac_MenuPrincipal.VerificaVersion.vb")), "CREATE TABLE OpeSerie [^""]+").Value)
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeIns WHERE OpeIns_Cve = 'INS789') INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des) VALUES ('INS789', 'BOMBA SUMERGIBLE')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpePrv WHERE OpePrv_Cve = '00789') INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom) VALUES ('00789', 'PROVEEDOR 00789')")
        For Each strCli In {"00789", "00790"}
            Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = @p0) INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom) VALUES (@p0, @p1)", strCli, "CONSULTA " & strCli)
        Next
        For Each strSer In {"SER789A|00789|PED1", "SER789B|00789|PED2", "SER790A|00790|PED3"}
            Dim v = strSer.Split("|"c)
            ' In this positional insert, the series key @p0 goes first, the PED value @p2 sixth
            ' and the client @p1 eighth. Every row shares item INS789, supplier 00789 and '470' in
            ' the last column.
            Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeSerie VALUES (@p0, 'INS789', '00789', 'C1', '20260501', @p2, '20260502', @p1, 'V1', '20260510', '20260503', '470')", v(0), v(1), v(2))
        Next
        modStaRep = 0
        Using frm As New frmFac_ConsultarSeries
            Assert.Empty(Responder(Sub() frm.Show()))
            frm.txtCli.Text = "00789"
            ' Client 00789 has two series, SER789A and SER789B, and typing the series then narrows
            ' the list to one.
            Assert.Equal("2", frm.lblTot.Text)
            frm.txtSerie.Text = "SER789B"
            Assert.Equal("1", frm.lblTot.Text)
            frm.InsertarToolStripButton.PerformClick()
        End Using
        ' Insertar returns the chosen series key, its PED value and the last column's '470'
        ' through three globals.
        Assert.Equal({"SER789B", "PED2", "470"}, {modClaveSerie, modPedImpX, modAduImpX})
    End Sub
End Class
