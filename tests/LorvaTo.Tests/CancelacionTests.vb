Imports System.IO

Partial Public Class CancelacionTests
    ''' <summary>An issued invoice as Facturar saves it: OpeDoc header, one OpeMov line, the receivable in CxcDoc/CxcCdx.</summary>
    Private Shared Sub Facturar(ByVal strCve As String, ByVal strFac As String, ByVal strUuid As String)
        ' IF NOT EXISTS lets Facturar run several times in one class's catalogs, as the monthly
        ' report test does, without duplicating the warehouse, client and product.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeAlm WHERE OpeAlm_Clave = '001') INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Desc) VALUES ('001', 'MATRIZ')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = '00001') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp, OpeCli_Ema, OpeCli_Num, OpeCli_Mun) VALUES ('00001', 'XAXX010101000', 'CLIENTE UNO SA', 'REFORMA', 'CENTRO', '', '06000', '', '10', 'CUAUHTEMOC')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeIns WHERE OpeIns_Cve = 'INS001') INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Iva) VALUES ('INS001', 'SERVICIO', 'PZA', '01')")
        ' Ejecutar names parameters @p0, @p1, @p2 by position, so strCve, strFac and strUuid bind
        ' in that order; 16% IVA on 1000 gives 160.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Num, OpeDoc_Fac, OpeDoc_Nom, OpeDoc_Alo, OpeDoc_Ald, OpeDoc_Fec, OpeDoc_Dsc, OpeDoc_Tca, OpeDoc_Ies, OpeDoc_Piv, OpeDoc_Iva, OpeDoc_Mon, OpeDoc_Tiv, OpeDoc_Pol, " &
                 "OpeDoc_FeFec, OpeDoc_FeNumApr, OpeDoc_FeAnoApr, OpeDoc_FeSer, OpeDoc_FeImp, OpeDoc_FeSta, OpeDoc_FeCanc, OpeDoc_Uuid, OpeDoc_SubTot, OpeDoc_TipFac) " &
                 "VALUES (@p0, 'F', '00001', @p1, 'CLIENTE UNO SA', '001', '000', '20260302', 0, 1, 0, 16, 160, '0', '01', '', '2026-03-02T10:00:00', '12345', '2026', 'A', 1000, '1', '20260302', @p2, 1000, '0')", strCve, strFac, strUuid)
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can, OpeMov_Uni, OpeMov_Cto, OpeMov_Iva, OpeMov_Pes, OpeMov_Txt) VALUES (@p0, 'INS001', 1, 1000, 0, 160, 0, '')", strCve)
        ' Inserted without a column list, so the values follow the table's column order; the 1160
        ' balance is 1000 plus 160 IVA.
        Ejecutar(modstrcnnBDCxc, "INSERT INTO CxcDoc VALUES (@p0, @p1, '01', '00001', 'CLIENTE UNO SA', 1160, 0, '20260302', '20260302', 1, '01', '', 'FAC', 0)", strCve, strFac)
        Ejecutar(modstrcnnBDCxc, "INSERT INTO CxcCdx VALUES (@p0, @p1, '01', '00001', 'CLIENTE UNO SA', '0', 1160, 0, '20260302', '20260302', @p2, 1, '01', '', '', 0)", strCve, strFac, "F/" & strFac & "/01")
        ' Session values the forms read afterwards; the certificate, key and password come from
        ' CertificadoPrueba.
        modClaveUsuarioAcceso = "0001" : modNombreUsuarioAcceso = "Ana Ruiz" : modMesOpe = "3" : mFeSer = "A"
        mFeRutCer = CertificadoPrueba.RutaCer : mFeRutSel = CertificadoPrueba.RutaKey : mFeSelPsw = CertificadoPrueba.Password
    End Sub

    <Fact>
    Public Sub ReprintWithXmlRebuildsTheSealOverTheInvoice()
        Conectar()
        Facturar("REIM-1", "00000127", "")
        ' CFD (flag 56) not stamped (flag 64 off): the reprint rebuilds the cadena, the seal and the XML.
        modVecFac = StrDup(55, "0") & "1" & StrDup(64, "0") : modTip = 0 : mSta = "0"
        ' Issuer data that go into the rebuilt cadena and XML; the RFC is the one Timbrar uses for
        ' the test certificate.
        modRfc = "EKU9003173C9" : modNombreEmpresa = "EMPRESA PRUEBA" : modDom = "JUAREZ" : modNum = "1" : modCol = "CENTRO" : modCiu = "MONTERREY"
        modMun = "MONTERREY" : modEdo = "NUEVO LEON" : modPai = "MEXICO" : modCodPos = "64000"
        ' A fresh folder for the XML, so no earlier file is read back.
        mPathCfd = Path.Combine(Path.GetTempPath(), "cfd" & Guid.NewGuid.ToString("N")) & "/"
        Directory.CreateDirectory(mPathCfd)
        Using frm As New frmFac_ReimprimeFactura
            frm.Show()
            frm.txtFactura.Text = "00000127"
            frm.chkXml.Checked = True : frm.chkNoImp.Checked = True
            ' Yes answers the program's question, and the collected texts must include the XML
            ' notice.
            Assert.Contains(Responder(Sub() frm.ImprimirToolStripButton.PerformClick(), "Yes"), Function(m) m.Contains("Documento XML creado"))
        End Using
        Dim row = Ejecutar(modstrcnnBDOpe, "SELECT OpeDoc_FeCadOri, OpeDoc_FeSelDig FROM OpeDoc WHERE OpeDoc_Cve = 'REIM-1'").Rows(0)
        ' The folio appears as 127, the saved number without its zeros, followed by the date,
        ' approval number and year saved by Facturar.
        Assert.StartsWith("||2.0|A|127|2026-03-02T10:00:00|12345|2026|ingreso|PAGO EN UNA SOLA EXHIBICION|1000.00|1160.00|EKU9003173C9|", CStr(row(0)))
        ' The assertion relies on Cifrar giving the same seal for the same key and chain, so the
        ' stored seal must sign exactly the stored cadena.
        Assert.Equal(LorvaTo.CFD.CryptoCFD.Cifrar(mFeRutSel, New Text.StringBuilder(mFeSelPsw), CStr(row(0))), CStr(row(1)))
        Dim xml = XDocument.Load(Path.Combine(mPathCfd, "A00000127 02-03-2026 CLIENTE UNO SA.xml"))
        Assert.Equal(CStr(row(1)), xml.Root.Attribute("sello").Value)
    End Sub

    ''' <summary>Receipt intFol of client strCli paying invoice strFac, saved as frmFac_RecElePago does: OpeDocPag, OpeCdxPag, its CxcCdx credit.</summary>
    Private Shared Sub Recibo(ByVal intFol As Integer, ByVal strCli As String, ByVal strNom As String, ByVal strFac As String)
        ' No existence check here, so each receipt uses its own client key, 00902 and 00903.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom) VALUES (@p0, 'XAXX010101000', @p1)", strCli, strNom)
        ' Values follow OpeDocPag's column order; @p2 is a fresh UUID with the folio as text and
        ' @p3 the folio padded to eight digits, e.g. 9001 gives 00009001.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeDocPag VALUES (@p0, 'A', '20260305 10:00:00', @p1, 1160, '2026-03-05T12:00:00', '01', 'MXN', 1, '', '', '', '', '', '', '', '', '', '', '', " &
                 "'2026-03-05T10:00:01', '', '', '', '', '', '', '2026-03-05T10:00:00', @p2, 'PAGO', '', @p3)", intFol, strCli, Timbrar(intFol.ToString), Format(intFol, "00000000"))
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeCdxPag (OpeCdxPag_Fol, OpeCdxPag_Fac, OpeCdxPag_Ser, OpeCdxPag_SalAnt, OpeCdxPag_NumPar, OpeCdxPag_Imp, OpeCdxPag_Cli, OpeCdxPag_Uuid, OpeCdxPag_Mon, OpeCdxPag_Tca, OpeCdxPag_MetPag) " &
                 "VALUES (@p0, @p1, 'A', 1160, 1, 1160, @p2, '', 'MXN', 1, 'PPD')", intFol, strFac, strCli)
        ' The credit row has nature 1 and 1160 in the other amount column; its key is the invoice
        ' number plus 01, its reference e.g. REP/9001, PAGO.
        Ejecutar(modstrcnnBDCxc, "INSERT INTO CxcCdx VALUES (@p0, @p1, '01', @p2, @p3, '1', 0, 1160, '20260305', '20260305', @p4, 1, '01', '', '', @p5)", strFac & "01", strFac, strCli, strNom, "REP/" & intFol & ", PAGO", intFol)
        ' 124 characters with 1 only at position 64.
        modVecFac = StrDup(63, "0") & "1" & StrDup(60, "0")
        modStaCnxCxc = "1" : mNumPac = 0 : mUsuPac = "usuario" : mPswPac = "clave"
    End Sub

    <Fact>
    Public Sub CancellingAStampedPaymentReceiptMarksItCancelledAndRemovesItsPayments()
        Conectar()
        Facturar("RECP-1", "00000131", "")
        Recibo(9001, "00902", "CLIENTE RECIBO CANCELADO", "00000131")
        Using frm As New frmFac_ManCancRecElePag
            frm.Show()
            ' Part of the client's name; each receipt test uses a different name, so only its own
            ' receipt is found in the class's shared catalogs.
            frm.txtNombre.Text = "RECIBO CANCELADO"
            Assert.Contains(Responder(Sub() frm.BorrarToolStripButton.PerformClick(), "Yes"), Function(m) m.Contains("Recibo electrónico de pago cancelado con exito."))
        End Using
        ' The receipt row stays, marked with the spaced-out text, with amount zero and no UUID.
        Assert.Equal(1, Ejecutar(modstrcnnBDOpe, "SELECT * FROM OpeDocPag WHERE OpeDocPag_Fol = 9001 AND OpeDocPag_Des = 'C A N C E L A D A' AND OpeDocPag_Imp = 0 AND OpeDocPag_Uuid IS NULL").Rows.Count)
        Assert.Equal(0, Ejecutar(modstrcnnBDOpe, "SELECT * FROM OpeCdxPag WHERE OpeCdxPag_Fol = 9001").Rows.Count)
        ' Only the payment credit is removed; the invoice's charge row, nature 0, remains.
        Assert.Equal(0, Ejecutar(modstrcnnBDCxc, "SELECT * FROM CxcCdx WHERE CxcCdx_Doc = '00000131' AND CxcCdx_Nat = '1'").Rows.Count)
        Assert.Equal(1, Ejecutar(modstrcnnBDCxc, "SELECT * FROM CxcCdx WHERE CxcCdx_Doc = '00000131' AND CxcCdx_Nat = '0'").Rows.Count)
    End Sub

    <Fact>
    Public Sub CancellingAReceiptWithARelatedInvoiceCancelsTheReceiptShownNotTheRelatedNumber()
        Conectar()
        ' Stamped this time, unlike RECP-1, and its number 134 is then given as the related
        ' document.
        Facturar("RECP-2", "00000134", Timbrar("134"))
        Recibo(9003, "00903", "CLIENTE RECIBO RELACIONADO", "00000134")
        Using frm As New frmFac_ManCancRecElePag
            frm.Show()
            frm.txtNombre.Text = "RECIBO RELACIONADO"
            ' The first relation type with 134; the asserts check receipt 9003, not a document
            ' numbered 134.
            frm.cmbTipRel.SelectedIndex = 0 : frm.txtFacCxc.Text = "134"
            Assert.Contains(Responder(Sub() frm.BorrarToolStripButton.PerformClick(), "Yes"), Function(m) m.Contains("Recibo electrónico de pago cancelado con exito."))
        End Using
        Assert.Equal(1, Ejecutar(modstrcnnBDOpe, "SELECT * FROM OpeDocPag WHERE OpeDocPag_Fol = 9003 AND OpeDocPag_Des = 'C A N C E L A D A'").Rows.Count)
        Assert.Equal(0, Ejecutar(modstrcnnBDOpe, "SELECT * FROM OpeCdxPag WHERE OpeCdxPag_Fol = 9003").Rows.Count)
    End Sub

    <Fact>
    Public Sub MonthlyReportListsTheMonthsIssuedAndCancelledInvoices()
        Conectar()
        Facturar("INF-1", "00000132", Timbrar("132"))
        Facturar("INF-2", "00000133", Timbrar("133"))
        ' Cancelar sets modVecFac itself, which the next line replaces for the report.
        Cancelar("00000133")
        ' Fact. Electrónica > Informe mensual: March, its TXT for the SAT and the report 74 over the same rows.
        modVecFac = StrDup(55, "0") & "1" & StrDup(68, "0") : mSta = "1" : modTip = 0 : modRfc = "EKU9003173C9"
        mPathImce = Path.Combine(Path.GetTempPath(), "imce" & Guid.NewGuid.ToString("N")) & "/"
        Directory.CreateDirectory(mPathImce)
        Try
            Using frm As New frmFac_ReimprimeFactura
                ' It opens on the current month; with no document in it, the program says "Mes inválido...".
                Responder(Sub() frm.Show())
                ' Index 2 is March, the 03 in the TXT name read below.
                frm.cmbMes.SelectedIndex = 2
                ' ConsultasTests.Reporte returns the report shown while the action runs; Yes
                ' answers the question the program asks.
                Assert.Equal("cyrFeInfMes", ConsultasTests.Reporte(Sub() Responder(Sub() frm.InformeToolStripButton1.PerformClick(), "Yes")).GetType.Name)
            End Using
        Finally
            ' mSta is a module value, so it is put back to 0 even when an assertion fails, keeping
            ' it from the class's other tests.
            mSta = "0"
        End Try
        ' The name joins 1, the RFC, month 03 and year 2026.
        Dim lineas = File.ReadAllLines(mPathImce & "1EKU9003173C9032026.txt")
        Assert.Contains("|XAXX010101000|A|132|12345|02/03/2026 10:00:00|1000.00|160.00|1|I||||", lineas)
        ' The cancelled one: its "X" row of the month it was issued (status 1); its cancellation row falls in today's month.
        Assert.Contains("|1|I|", Assert.Single(lineas.Where(Function(l) l.StartsWith("|XAXX010101000|A|133|"))))
        Assert.Equal(lineas.Length, modDataView.Count)
    End Sub
End Class
