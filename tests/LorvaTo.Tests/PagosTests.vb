Imports System.Reflection

Public Class PagosTests
    ''' <summary>
    ''' Holds the catalog the OpeCdxPag statements were last run on. Because it is shared, they run
    ''' once per catalog in a test run rather than once per test.
    ''' </summary>
    Private Shared strCatalogo As String

    ''' <summary>A PPD invoice of 1,000 + 160 VAT as Facturar saves it (OpeDoc header, one OpeMov line).</summary>
    Private Shared Sub FacturarPpd(ByVal strCve As String, ByVal strFac As String)
        Conectar()
        ' OpeCdxPag's payment columns and vwCdxPag come from Verifica_Version (frmFac_MenuPrincipal): its own texts, once per catalog.
        If strCatalogo <> modstrBDOpe Then
            ' Climbs five folders from the test's output directory and then goes into src, so this
            ' depends on the build output layout.
            Dim strFuente = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "src", "frmFac_MenuPrincipal.VerificaVersion.vb")
            ' Captures each quoted strVersion text that begins with ALTER TABLE OpeCdxPag, DROP
            ' VIEW vwCdxPag or CREATE VIEW vwCdxPag, up to its closing quote. They run in file
            ' order, so the view is dropped before it is created again.
            For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(strFuente), "strVersion = ""((ALTER TABLE OpeCdxPag|DROP VIEW vwCdxPag|CREATE VIEW vwCdxPag)[^""]*)""")
                Try
                    Ejecutar(modstrcnnBDOpe, m.Groups(1).Value)
                Catch ex As SqlClient.SqlException ' already done where another test ran the start's Verifica_Version
                End Try
            Next
            ' Recorded only after every statement has been attempted.
            strCatalogo = modstrBDOpe
        End If
        ' These session globals are set again on each call so values left by other tests cannot
        ' leak in: an all-zero vector of 130 characters, 8 invoice digits and series "P", the same
        ' series the receipts below use.
        modVecFac = StrDup(130, "0") : modMesOpe = "3" : modintDigFac = 8 : mFeSer = "P" : modClaveUsuarioAcceso = "0001" : modNombreUsuarioAcceso = "Ana Ruiz"
        ' This class has no accounting catalog (the receipt shows it "sin conexión"). A form that found one in another
        ' class's test (Facturar, Retail, ...) leaves modStaCnx on, and Buscar_Iva would then read the missing one here.
        modStaCnx = "0"
        ' The warehouse, customer 00001 and item INS001 inserts are guarded with IF NOT EXISTS, so
        ' repeated calls and the other tests sharing the catalog do not hit key violations.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeAlm WHERE OpeAlm_Clave = '001') INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Desc) VALUES ('001', 'MATRIZ')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = '00001') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp, OpeCli_Ema, OpeCli_Num, OpeCli_Mun) VALUES ('00001', 'XAXX010101000', 'CLIENTE UNO SA', 'REFORMA', 'CENTRO', '', '06000', '', '10', 'CUAUHTEMOC')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeIns WHERE OpeIns_Cve = 'INS001') INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Iva) VALUES ('INS001', 'SERVICIO', 'PZA', '01')")
        ' Invoice header: subtotal 1000, VAT rate 16, VAT 160, total 1160, method PPD and a new
        ' UUID on every call. The tests type the short folio, such as "201", and the form finds
        ' this row stored as "00000201", which matches modintDigFac = 8.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Num, OpeDoc_Fac, OpeDoc_Nom, OpeDoc_Alo, OpeDoc_Ald, OpeDoc_Fec, OpeDoc_Dsc, OpeDoc_Tca, OpeDoc_Ies, OpeDoc_Piv, OpeDoc_Iva, OpeDoc_Mon, OpeDoc_Tiv, OpeDoc_Pol, " &
                 "OpeDoc_FeFec, OpeDoc_FeSer, OpeDoc_FeImp, OpeDoc_FeSta, OpeDoc_Uuid, OpeDoc_RegFis, OpeDoc_ForPag, OpeDoc_MetPag, OpeDoc_SubTot, OpeDoc_RetIsr, OpeDoc_RetIva, OpeDoc_TipFac) " &
                 "VALUES (@p0, 'F', '00001', @p1, 'CLIENTE UNO SA', '001', '000', '20260302', 0, 1, 0, 16, 160, '0', '01', '', '2026-03-02T10:00:00', 'A', 1160, '1', @p2, '601', '99 Por definir', 'PPD Pago en parcialidades o diferido', 1000, 0, 0, '0')", strCve, strFac, Guid.NewGuid.ToString.ToUpper)
        ' A single line with quantity 1 at 1000 and VAT 160, matching the header totals.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can, OpeMov_Uni, OpeMov_Cto, OpeMov_Iva, OpeMov_Pes, OpeMov_Txt) VALUES (@p0, 'INS001', 1, 1000, 0, 160, 0, '')", strCve)
    End Sub

    ''' <summary>A stamped receipt intFol paying decImp on invoice strFac, as frmFac_RecElePago's Grabar_factura and Grabar_cardex save it.</summary>
    Private Shared Sub Recibo(ByVal intFol As Integer, ByVal strFac As String, ByVal decSalAnt As Decimal, ByVal intPar As Integer, ByVal decImp As Decimal)
        ' The folio text is zero-padded to 8 digits, so 9001 becomes "00009001".
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeDocPag (OpeDocPag_Fol, OpeDocPag_Ser, OpeDocPag_Fec, OpeDocPag_Cli, OpeDocPag_Imp, OpeDocPag_FecPag, OpeDocPag_ForPag, OpeDocPag_Mon, OpeDocPag_Tca, OpeDocPag_NumOpe, OpeDocPag_Uuid, OpeDocPag_strFol) " &
                 "VALUES (@p0, 'P', '20260310 12:00:00', '00001', @p1, '2026-03-10T12:00:00', '01', 'MXN', 1, 'OP-0', @p2, @p3)", intFol, decImp, Guid.NewGuid.ToString.ToUpper, intFol.ToString("00000000"))
        ' A positional insert, so the value order must match OpeCdxPag's columns after the
        ' statements above. @p4, the amount paid, fills two columns. The last value is the VAT
        ' inside the amount: 500 gives 500 − 431.03 = 68.97.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeCdxPag VALUES (@p0, @p1, '', @p2, @p3, @p4, '00001', '', 'MXN', 1, 'PPD', 1, @p4, '0', @p5)", intFol, strFac, decSalAnt, intPar, decImp, Math.Round(decImp - decImp / 1.16D, 2))
    End Sub

    Private Shared Sub Tecla(ByVal ctl As Control, Optional ByVal keyTec As Keys = Keys.Enter)
        ' Raises KeyDown on the control directly; a form under test does not receive real
        ' keystrokes. Enter is the default key.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {New KeyEventArgs(keyTec)})
    End Sub

    ''' <summary>Opens frmFac_RecElePago and captures a cash receipt of strImp for customer 00001 against invoice strFac (its balance and partiality shown).</summary>
    Private Shared Function Capturar(ByVal strFac As String, ByVal strImp As String) As frmFac_RecElePago
        Dim frm As New frmFac_RecElePago
        ' The whole capture runs inside Responder and must show no message. Entering the invoice
        ' folio is what fills in the balance and the partiality that the tests check.
        Assert.Empty(Responder(Sub()
                                   frm.Show()
                                   frm.txtCli.Text = "00001"
                                   frm.txtNumOpe.Text = "OP-1" : frm.txtImp.Text = strImp : Tecla(frm.txtImp)
                                   frm.txtFac.Text = strFac : Tecla(frm.txtFac)
                               End Sub))
        Return frm
    End Function

    ''' <summary>Runs a print job answering its messages; the report window (frmFac_ImpReportes) is closed as it opens.</summary>
    Private Shared Function Imprimir(ByVal accion As Action) As List(Of String)
        Dim lstTextos As List(Of String) = Nothing
        ' The second callback sees each form as it opens. Closing the report viewer keeps it from
        ' holding the print job open.
        Atender(Sub() lstTextos = Responder(accion), Sub(f) If TypeOf f Is frmFac_ImpReportes Then f.Close())
        Return lstTextos
    End Function


    Private Shared Function Pagos(ByVal frm As frmFac_RecElePago) As DataView
        ' The cast fails if the grid is bound to anything other than a DataView.
        Return CType(frm.grdCdx.DataSource, DataView)
    End Function

    <Fact>
    Public Sub PartialPaymentLeavesTheBalanceAndTheNextPartiality()
        FacturarPpd("PAG-1", "00000201")
        ' A previous receipt paid 500 of 1160 as partiality 1.
        Recibo(9001, "00000201", 1160, 1, 500)
        Using frm = Capturar("201", "300")
            ' 1160 − 500 = 660 is the previous balance, and the next partiality is 2.
            Assert.Equal("660.00", frm.txtSalAnt.Text)
            Assert.Equal("2", frm.txtPar.Text)
            frm.txtPago.Text = "300" : Tecla(frm.txtPago)
            Assert.Equal(1, Pagos(frm).Count)
            Assert.Equal(1, frm.grdCdx.VisibleRowCount) ' the payment row is committed, so the grid shows it
            Assert.Equal(2, CInt(Pagos(frm)(0)("aNumPar")))
            Assert.Equal(300D, CDec(Pagos(frm)(0)("aCdxPag")))
            ' The VAT inside 300 is 300 − 300/1.16 = 300 − 258.62 = 41.38.
            Assert.Equal(41.38D, CDec(Pagos(frm)(0)("aAplIva")))
            Assert.Equal("300.00", frm.lblTotPag.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PaymentAboveTheBalanceIsRefused()
        FacturarPpd("PAG-2", "00000202")
        ' 1000 paid leaves 160 owing, so the 200 typed next exceeds it.
        Recibo(9002, "00000202", 1160, 1, 1000)
        Using frm = Capturar("202", "200")
            Assert.Equal("160.00", frm.txtSalAnt.Text)
            frm.txtPago.Text = "200" : Tecla(frm.txtPago)
            Assert.Equal("El pago excede el saldo anterior...", frm.ErrorProv.GetError(frm.txtPago))
            ' A refused payment adds no row to the grid.
            Assert.Equal(0, Pagos(frm).Count)
        End Using
    End Sub
    <Fact>
    Public Sub ConsultarSaldoShowsTheInvoiceSettledAfterTheSecondPayment()
        FacturarPpd("PAG-3", "00000203")
        Recibo(9003, "00000203", 1160, 1, 500)
        ' The second receipt pays the remaining 660 as partiality 2: 500 + 660 = 1160, leaving 0.
        Recibo(9004, "00000203", 660, 2, 660)
        ' Printing computes the balances into the view handed to the report (modDataView).
        Using frm As New frmFac_ConsultarSaldo
            Imprimir(Sub()
                         frm.Show()
                         frm.ImprimirToolStripButton.PerformClick()
                     End Sub)
            ' A double-click hands the invoice picked on and closes the query.
            frm.grdCdx.CurrentRowIndex = 0
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.grdCdx, {EventArgs.Empty})
            ' modClaveConcepto receives the aCve of the row picked, which is row 0.
            Assert.Equal(CStr(modDataView(0)("aCve")).Trim, modClaveConcepto)
        End Using
        ' A customer key typed keeps only that customer's invoices: 00002 has none (this query finds the key in OpeCli_Cli).
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = '00002') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom) VALUES ('00002', 'XAXX010101000', 'CLIENTE DOS')")
        Ejecutar(modstrcnnBDOpe, "UPDATE OpeCli SET OpeCli_Cli = OpeCli_Cve WHERE OpeCli_Cve = '00002'")
        Using frm As New frmFac_ConsultarSaldo
            Responder(Sub() frm.Show())
            Assert.Empty(Responder(Sub() frm.txtCli.Text = "00002"))
            ' Customer 00002 has no invoices, so the count is zero.
            Assert.Equal("0", frm.lblReg.Text)
        End Using
        ' modDataView is still the view built by the first form's print, so this invoice is found
        ' in it.
        Dim drv = modDataView.Cast(Of DataRowView).Single(Function(r) CStr(r("aFac")).Trim = "00000203")
        ' Two payments summing to 1160 leave a balance of 0.
        Assert.Equal(2, CInt(drv("aNumPag")))
        Assert.Equal(1160D, CDec(drv("aSumPag")))
        Assert.Equal(0D, CDec(drv("aSalPag")))
    End Sub

    ' Consulta de recibos: a customer key typed keeps only that customer's receipts; a double-click hands the receipt on.
    <Fact>
    Public Sub ConsultarRecPagKeepsTheCustomerTyped()
        FacturarPpd("PAG-5", "00000205")
        Recibo(9006, "00000205", 1160, 1, 100)
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = '00002') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom) VALUES ('00002', 'XAXX010101000', 'CLIENTE DOS')")
        ' Only the required OpeDocPag columns are filled, and no OpeCdxPag row is added for this
        ' receipt.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeDocPag (OpeDocPag_Fol, OpeDocPag_Ser, OpeDocPag_Fec, OpeDocPag_Cli, OpeDocPag_Imp) VALUES (9007, 'P', '20260310 12:00:00', '00002', 50)")
        Using frm As New frmFac_ConsultarRecPag
            Responder(Sub() frm.Show())
            Assert.Empty(Responder(Sub() frm.txtCli.Text = "00002"))
            Dim dav = CType(frm.grdCdx.DataSource, DataView)
            ' After the filter only 9007 remains; 9006 belongs to customer 00001.
            Assert.Equal({"9007"}, dav.Cast(Of DataRowView).Select(Function(r) CStr(r("aFol"))).ToArray())
            frm.grdCdx.CurrentRowIndex = 0
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.grdCdx, {EventArgs.Empty})
            Assert.Equal("9007", modClaveConcepto)
        End Using
    End Sub

    <Fact>
    Public Sub ReceiptCfdiCarriesThePaymentComplementOfTheSecondPartiality()
        FacturarPpd("PAG-4", "00000204")
        Recibo(9005, "00000204", 1160, 1, 500)
        ' A new temporary folder on every run means the Single below finds only this receipt's
        ' XML.
        mPathCfdRe = IO.Path.Combine(IO.Path.GetTempPath(), "pag" & Guid.NewGuid.ToString("N")) & "/" : mPathPdfRe = mPathCfdRe
        IO.Directory.CreateDirectory(mPathCfdRe)
        ' The test certificate, key and password used to seal the receipt.
        mFeRutCer = CertificadoPrueba.RutaCer : mFeRutSel = CertificadoPrueba.RutaKey : mFeSelPsw = CertificadoPrueba.Password
        ' Mid overwrites single characters of modVecFac in place, setting positions 96 and 64 to
        ' "1".
        mUsuPac = "usuario" : mPswPac = "clave" : modRfc = "EKU9003173C9" : modCodPos = "64000" : mNomEmpXml = "EMPRESA PRUEBA" : mRegFisEmp = "601" : mFeNumCer = "" : Mid(modVecFac, 96, 1) = "1" : Mid(modVecFac, 64, 1) = "1"
        ' Changes programfiles for this process only, pointing it at a folder under the test
        ' output.
        Environment.SetEnvironmentVariable("programfiles", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ProgramFiles"))
        ' The stamp is requested from FacturarTests.Servicio.
        LorvaTo.My.MySettings.Default("UrlBuzonFiscal") = FacturarTests.Servicio
        Using frm = Capturar("204", "300")
            ' 300 paid against the 660 left after partiality 1.
            frm.txtPago.Text = "300" : Tecla(frm.txtPago)
            Imprimir(Sub() frm.ImprimirToolStripButton.PerformClick())
        End Using
        ' Stamped and kept under its folio (the working files are cleared for the next receipt).
        Dim xml = XDocument.Load(IO.Directory.GetFiles(mPathCfdRe, "P*.xml").Single())
        Assert.Single(xml.Descendants(XName.Get("TimbreFiscalDigital", "http://www.sat.gob.mx/TimbreFiscalDigital")))
        Assert.Equal("P", xml.Root.Attribute("TipoDeComprobante").Value)
        Dim doc = xml.Descendants(XName.Get("DoctoRelacionado", "http://www.sat.gob.mx/Pagos20")).Single()
        ' 660 − 300 = 360 remains unpaid after partiality 2.
        Assert.Equal({"00000204", "2", "660.00", "300.00", "360.00"}, {"Folio", "NumParcialidad", "ImpSaldoAnt", "ImpPagado", "ImpSaldoInsoluto"}.Select(Function(a) doc.Attribute(a).Value))
        ' Here the VAT is kept to six decimals, 300/1.16 × 0.16 = 41.379310, while the grid showed
        ' it rounded to 41.38.
        Assert.Equal("41.379310", xml.Descendants(XName.Get("TrasladoDR", "http://www.sat.gob.mx/Pagos20")).Single().Attribute("ImporteDR").Value)
        Assert.NotEmpty(CType(modDataView(0)("aJpg"), Byte())) ' the printed receipt carries its own QR image
    End Sub

    <Fact>
    Public Sub WalletReceiptCarriesTheTypedOrderingAndBeneficiaryBanks()
        FacturarPpd("PAG-5", "00000205")
        mPathCfdRe = IO.Path.Combine(IO.Path.GetTempPath(), "pag" & Guid.NewGuid.ToString("N")) & "/" : mPathPdfRe = mPathCfdRe
        IO.Directory.CreateDirectory(mPathCfdRe)
        mFeRutCer = CertificadoPrueba.RutaCer : mFeRutSel = CertificadoPrueba.RutaKey : mFeSelPsw = CertificadoPrueba.Password
        mUsuPac = "usuario" : mPswPac = "clave" : modRfc = "EKU9003173C9" : modCodPos = "64000" : mNomEmpXml = "EMPRESA PRUEBA" : mRegFisEmp = "601" : mFeNumCer = "" : Mid(modVecFac, 96, 1) = "1" : Mid(modVecFac, 64, 1) = "1"
        Environment.SetEnvironmentVariable("programfiles", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ProgramFiles"))
        LorvaTo.My.MySettings.Default("UrlBuzonFiscal") = FacturarTests.Servicio
        ' The full 1160 is paid in a single receipt.
        Using frm = Capturar("205", "1160")
            ' Form 05 (monedero electrónico): the ordering and beneficiary RFCs and accounts as typed.
            frm.cmbForPag.SelectedIndex = frm.cmbForPag.Items.Cast(Of String).ToList.FindIndex(Function(i) i.StartsWith("05"))
            frm.txtRfcBcoEmi.Text = "BBA830831LJ2" : frm.txtCtaBcoEmi.Text = "1234567890"
            frm.txtRfcBcoRec.Text = "BNM840515VB1" : frm.txtCtaBcoRec.Text = "0987654321"
            frm.txtPago.Text = "1160" : Tecla(frm.txtPago)
            Imprimir(Sub() frm.ImprimirToolStripButton.PerformClick())
        End Using
        Dim pago = XDocument.Load(IO.Directory.GetFiles(mPathCfdRe, "P*.xml").Single()).Descendants(XName.Get("Pago", "http://www.sat.gob.mx/Pagos20")).Single()
        ' Each attribute is read from the receipt's single Pago element.
        Assert.Equal({"05", "BBA830831LJ2", "1234567890", "BNM840515VB1", "0987654321"}, {"FormaDePagoP", "RfcEmisorCtaOrd", "CtaOrdenante", "RfcEmisorCtaBen", "CtaBeneficiario"}.Select(Function(a) pago.Attribute(a).Value))
    End Sub

    <Fact>
    Public Sub EmptiedAmountIsMarkedInsteadOfThrowing()
        FacturarPpd("PAG-6", "00000206")
        Using frm = Capturar("206", "1160")
            ' The payment row is added first, so the only problem left at printing time is the
            ' emptied amount.
            frm.txtPago.Text = "1160" : Tecla(frm.txtPago)
            ' Enter on an emptied amount keeps the form; printing with it marks the amount.
            frm.txtImp.Text = "" : Tecla(frm.txtImp)
            ' No message box appears; the problem is reported only through ErrorProv.
            Assert.Empty(Responder(Sub() frm.ImprimirToolStripButton.PerformClick()))
            Assert.Equal("Debe indicar un importe mayor de cero...", frm.ErrorProv.GetError(frm.txtImp))
        End Using
    End Sub
End Class
