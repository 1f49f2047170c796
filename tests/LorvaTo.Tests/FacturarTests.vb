Imports System.IO
Imports System.Reflection

''' <summary>
''' End-to-end tests of frmFac_Facturar. Each test seeds the database and module fields by running
''' Configurar inside Responder, then types into the form as a user would. It then checks the shown
''' messages, generated files, grid rows or saved records. Configurar's module fields are shared
''' with the code under test, so it runs before any form is created.
''' </summary>
Public Class FacturarTests
    ' The company's seal, address and flags in OpePrm (Fact. Electrónica > Datos generales, Parámetros); a client, a
    ' warehouse, an agent, VAT tables 16% and 0% and two items in the catalogs; the module values the start sets
    ' (mNomEmpXml, the issuer's name for the CFDI, as the start's Asignar_NomEmpXml gives it from the company name).
    Private Shared Sub Configurar()
        ' The connection and user fields are set first, because every Ejecutar call below goes
        ' through modstrcnnBDOpe.
        Conectar()
        modClaveUsuarioAcceso = "01" : modNombreUsuarioAcceso = "PRUEBA" : modNombreEmpresa = "EMPRESA PRUEBA" : mNomEmpXml = modNombreEmpresa
        ' All four document paths share one docs folder with a trailing slash, so a test finds its
        ' XML and PDF by searching mPathCfd and mPathPdf.
        Dim strDir = Path.Combine(CertificadoPrueba.Carpeta, "docs") & "/"
        Directory.CreateDirectory(strDir & "Receptor")
        mPathDocTrf = strDir : mPathCfd = strDir : mPathPdf = strDir : modPathBmp = strDir
        ' Each seed is guarded by IF NOT EXISTS, so every test can run Configurar against the same
        ' database without duplicate-key failures.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpePrm WHERE OpePrm_Cve = '0001') INSERT INTO OpePrm (OpePrm_Cve) VALUES ('0001')")
        ' This UPDATE runs every time, so it rewrites OpePrm_VecFac and removes the flag 88 that
        ' another test adds. @p0 to @p4 take the trailing arguments in order, and OpePrm_FeCadCer
        ' gets a date thirty days from today.
        Ejecutar(modstrcnnBDOpe, "UPDATE OpePrm SET OpePrm_FeRutSel = @p0, OpePrm_FeSelPsw = @p1, OpePrm_FeRutCer = @p2, OpePrm_FeCadCer = @p3, OpePrm_VecFac = @p4, OpePrm_Rfc = 'EKU9003173C9', OpePrm_Dom = 'REFORMA', OpePrm_Num = '1', OpePrm_Col = 'CENTRO', OpePrm_Ciu = 'MEXICO', OpePrm_Cp = '06000', OpePrm_Mun = 'CUAUHTEMOC', OpePrm_CveCiu = '001', OpePrm_Per = '1', OpePrm_RetIsr = 10, OpePrm_RetIva = 0, OpePrm_Dig = 8 WHERE OpePrm_Cve = '0001'",
                 CertificadoPrueba.RutaKey, CertificadoPrueba.Password, CertificadoPrueba.RutaCer, Date.Today.AddDays(30).ToString("yyyy-MM-dd"), Banderas(3, 8, 25, 96))
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCiu WHERE OpeCiu_Cve = '001') INSERT INTO OpeCiu VALUES ('001', 'MEXICO', 'CDMX', 'MEXICO')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeAlm WHERE OpeAlm_Clave = '001') INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Desc) VALUES ('001', 'GENERAL')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeIva WHERE OpeIva_Clave = '1') INSERT INTO OpeIva VALUES ('1', 16, 'IVA 16'), ('2', 0, 'IVA 0')")
        ' OpeCli_Ciu '001' is the city seeded above, and '00070' is the client code that Capturar
        ' types.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = '00070') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp, OpeCli_Num, OpeCli_Mun, OpeCli_RegFis, OpeCli_ForPag, OpeCli_MetPag, OpeCli_UsoCfdi) VALUES ('00070', 'XAXX010101000', 'CLIENTE PRUEBA', 'JUAREZ', 'CENTRO', '001', '06000', '2', 'CUAUHTEMOC', 0, 0, 0, 0)")
        ' Item 1 costs 100 with VAT code '1' (16%), and item 2 costs 50 with VAT code '2' (0%).
        ' These prices give the totals asserted in InvoiceIsSavedSealedStampedAndPrinted.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeIns WHERE OpeIns_Cve = '000001') INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Iva, OpeIns_Pve, OpeIns_CatSat, OpeIns_UniSat) VALUES ('000001', 'SERVICIO', 'PZA', 0, '1', 100, '80111600', 'E48'), ('000002', 'LIBRO', 'PZA', 0, '2', 50, '55101500', 'H87')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeAge WHERE OpeAge_Cve = '0001') INSERT INTO OpeAge VALUES ('0001', 'MOSTRADOR', '')")
        mUsuPac = "USUARIO" : mPswPac = "CLAVE" : mNumSuc = "000"
        ' The code reads the shipped cadena XSLT under %programfiles%\Sistemas SIERRA\Facturación\Cfdi40.
        Dim strCfdi = Path.Combine(CertificadoPrueba.Carpeta, "Sistemas SIERRA", "Facturación", "Cfdi40")
        Directory.CreateDirectory(strCfdi)
        ' Overwrite is on, so a later Configurar in the same run replaces the copy instead of
        ' throwing.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Xslt), Path.Combine(strCfdi, "cadenaoriginal_4_0.xslt"), True)
        ' The invoice layout (a Crystal .rpt the installation ships) under Reps: the report stand-in only needs it to exist.
        Directory.CreateDirectory(Path.Combine(strCfdi, "..", "Reps"))
        File.WriteAllText(Path.Combine(strCfdi, "..", "Reps", "cyrCfdiHonS.rpt"), "")
        ' Pointing %programfiles% at the certificate folder makes the code's lookups land on
        ' strCfdi and on the Reps folder next to it.
        Environment.SetEnvironmentVariable("programfiles", CertificadoPrueba.Carpeta)
        ' The stamping address is set to the local listener, which answers every request with 200.
        LorvaTo.My.MySettings.Default("UrlBuzonFiscal") = Servicio
        ' The table the start's Verifica_Version adds to the catalog.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM sys.objects WHERE name = 'OpeMovDsc') CREATE TABLE OpeMovDsc (OpeMovDsc_Cve char(18), OpeMovDsc_Ins char(6), OpeMovDsc_PorDsc decimal (18, 4))")
        ' mdecPorRetIsr = 10 matches OpePrm_RetIsr above: 10% of the 250 subtotal is the 25
        ' withheld in the first test.
        modMesOpe = "01" : modEdo = "CDMX" : modPai = "MEXICO" : mdecPorRetIsr = 10 : mdecPorRetIva = 0
        ' modVecFac is read back from the first OpePrm row returned, so the module flags equal
        ' what the UPDATE wrote.
        modVecFac = CStr(Ejecutar(modstrcnnBDOpe, "SELECT OpePrm_VecFac FROM OpePrm").Rows(0)(0))
    End Sub

    ''' <summary>
    ''' One relative path serves two uses: it is the copy source under the test output folder, and
    ''' it is the transform the seal check loads.
    ''' </summary>
    Private Const Xslt As String = "ProgramFiles/Sistemas SIERRA/Facturación/Cfdi40/cadenaoriginal_4_0.xslt"

    ''' <summary>The code asks the stamping service's address before stamping: a local listener, set as that address, answers it.</summary>
    Friend Shared ReadOnly Servicio As String = Escuchar().Prefixes.First().Replace("+", "127.0.0.1")
    Private Shared Function Escuchar() As Net.HttpListener
        Dim lsn As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' A TcpListener on port 0 borrows a free port and releases it at once, so HttpListener can
        ' register that same port.
        lsn.Start() : Dim intPuerto = CType(lsn.LocalEndpoint, Net.IPEndPoint).Port : lsn.Stop()
        Dim htt As New Net.HttpListener
        htt.Prefixes.Add("http://+:" & intPuerto & "/") : htt.Start()
        Dim hilo As New Threading.Thread(Sub()
                                              Do
                                                  ' Every request is closed with an empty 200,
                                                  ' whatever its path or body. The loop never ends,
                                                  ' but the thread is a background thread, so it does
                                                  ' not keep the test process alive.
                                                  Dim ctx = htt.GetContext() : ctx.Response.StatusCode = 200 : ctx.Response.Close()
                                              Loop
                                          End Sub) With {.IsBackground = True}
        hilo.Start()
        Return htt
    End Function

    ''' <summary>OpePrm_VecFac with the flags given on: 3 VAT by item, 8 price typed, 25 sale without stock, 96 stamping.</summary>
    Private Shared Function Banderas(ParamArray intPos() As Integer) As String
        ' Position i, counted from 1, is '1' when i is listed. For example, Banderas(3, 8) gives
        ' "00100001" followed by 242 zeros, 250 characters in all.
        Return String.Concat(Enumerable.Range(1, 250).Select(Function(i) If(intPos.Contains(i), "1", "0")))
    End Function

    Private Shared Sub Enter(ByVal ctl As Control)
        ' OnKeyDown is protected, so reflection is used to raise the control's KeyDown for Enter
        ' without real keyboard input or focus. No KeyPress or KeyUp follows it.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>
    ''' Each field is confirmed with Enter right after it is filled, quantity before unit price, in
    ''' the order a user types them.
    ''' </summary>
    Private Shared Sub Renglon(ByVal frm As frmFac_Facturar, ByVal strIns As String, ByVal strCan As String, ByVal strUni As String)
        frm.txtTipIns.Text = "0" : frm.txtIns.Text = strIns
        frm.txtCan.Text = strCan : Enter(frm.txtCan)
        frm.txtUni.Text = strUni : Enter(frm.txtUni)
    End Sub

    ' Captures the invoice as a user does: warehouse, client, agent, invoice type with withholdings, two items.
    Private Shared Function Capturar(ByVal strCli As String) As frmFac_Facturar
        Dim frm As New frmFac_Facturar
        ' Show runs the form's Load before any field is typed.
        frm.Show()
        frm.txtAlm.Text = "001" : frm.txtCli.Text = "00070" : frm.txtAge.Text = "0001"
        frm.cmbTipoFac.SelectedIndex = 1
        Renglon(frm, "00001", "2", "100")
        Renglon(frm, "00002", "1", "50")
        ' The client box is set again after the items, so Capturar("") builds a full invoice that
        ' lacks only a client when it is saved.
        frm.txtCli.Text = strCli
        frm.GuardarToolStripButton1.PerformClick()
        Return frm
    End Function

    ' Altas > Facturar: saved with its totals and taxes, its CFDI sealed with the company's key, stamped, and its PDF made.
    <Fact>
    Public Sub InvoiceIsSavedSealedStampedAndPrinted()
        Dim frm As frmFac_Facturar = Nothing
        ' Setup and capture run inside Responder, which returns the messages shown during the run.
        ' frm is kept through the closure so it can be checked afterwards.
        Dim lstMsg = Responder(Sub()
                                   Configurar()
                                   frm = Capturar("00070")
                               End Sub, "Yes")
        frm.Close()
        Assert.Contains(lstMsg, Function(m) m.Contains("Factura timbrada con exito"))
        Dim xmlCfdi As New Xml.XmlDocument
        ' Single requires exactly one XML named for this client in the shared folder.
        xmlCfdi.Load(Directory.GetFiles(mPathCfd, "* CLIENTE PRUEBA.xml").Single())
        Dim cmp = xmlCfdi.DocumentElement
        ' The UUID comes from the stamp element, and 36 is the length of its hyphenated 8-4-4-4-12
        ' text form.
        Dim strUuid = CType(xmlCfdi.GetElementsByTagName("tfd:TimbreFiscalDigital")(0), Xml.XmlElement).GetAttribute("UUID")
        Assert.Equal(36, strUuid.Length)
        ' Looking the row up by UUID ties the saved OpeDoc record to the stamped XML.
        Dim doc = Ejecutar(modstrcnnBDOpe, "SELECT OpeDoc_SubTot, OpeDoc_Iva, OpeDoc_RetIsr, OpeDoc_Cve FROM OpeDoc WHERE OpeDoc_Uuid = @p0", strUuid).Rows(0)
        ' The subtotal is 2 × 100 + 1 × 50 = 250. VAT is 16% of the 200 line = 32, since the 50
        ' line is at 0%. The ISR withheld is 10% of 250 = 25.
        Assert.Equal({250D, 32D, 25D}, {CDec(doc(0)), CDec(doc(1)), CDec(doc(2))})
        ' There is one OpeMov row per captured item, linked to the document by OpeDoc_Cve.
        Assert.Equal(2, Ejecutar(modstrcnnBDOpe, "SELECT * FROM OpeMov WHERE OpeMov_Cve = @p0", doc(3)).Rows.Count)
        ' The total is 257.00 = 250 + 32 − 25, written with two decimals.
        Assert.Equal("257.00", cmp.GetAttribute("Total"))
        Dim xsl As New Xml.Xsl.XslCompiledTransform
        xsl.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Xslt))
        Dim sw As New StringWriter
        ' The cadena original is rebuilt from the stamped XML with the same XSLT the code was
        ' given.
        xsl.Transform(xmlCfdi, Nothing, sw)
        Dim cer As New Security.Cryptography.X509Certificates.X509Certificate2(CertificadoPrueba.RutaCer)
        Assert.Equal(Convert.ToBase64String(cer.RawData), cmp.GetAttribute("Certificado"))
        ' The embedded certificate must be the company's. Sello must verify as an RSA SHA-256
        ' signature over the UTF-8 cadena, using that certificate's public key.
        Assert.True(CType(cer.PublicKey.Key, Security.Cryptography.RSACryptoServiceProvider).VerifyData(Text.Encoding.UTF8.GetBytes(sw.ToString()), "SHA256", Convert.FromBase64String(cmp.GetAttribute("Sello"))))
        Assert.Single(Directory.GetFiles(mPathPdf, "* CLIENTE PRUEBA.pdf"))
    End Sub

    ' Imprimir with a free item (100% discount) beside a priced one: the invoice is saved, stamped and printed with that line at 0.
    <Fact>
    Public Sub FreeItemAtFullDiscountIsInvoiced()
        Dim frm As frmFac_Facturar = Nothing
        Dim lstMsg = Responder(Sub()
                                   Configurar()
                                   Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = '00072') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp, OpeCli_Num, OpeCli_Mun, OpeCli_RegFis, OpeCli_ForPag, OpeCli_MetPag, OpeCli_UsoCfdi) VALUES ('00072', 'XAXX010101000', 'CLIENTE REGALO', 'JUAREZ', 'CENTRO', '001', '06000', '2', 'CUAUHTEMOC', 0, 0, 0, 0)")
                                   frm = New frmFac_Facturar
                                   frm.Show()
                                   frm.txtAlm.Text = "001" : frm.txtCli.Text = "00072" : frm.txtAge.Text = "0001"
                                   frm.cmbTipoFac.SelectedIndex = 1
                                   Renglon(frm, "00001", "2", "100")
                                   ' The 100% discount is typed before the second line, so it
                                   ' applies to the 50 item, which the check expects at 0.
                                   frm.txtDsc.Text = "100"
                                   Renglon(frm, "00002", "1", "50")
                                   ' This uses Imprimir rather than Guardar; the check on the
                                   ' stamp message shows that this path also saves and stamps.
                                   frm.ImprimirToolStripButton.PerformClick()
                               End Sub, "Yes")
        frm.Close()
        Assert.Contains(lstMsg, Function(m) m.Contains("Factura timbrada con exito"))
        ' davCdxIns holds the printed lines, and ToString("0") rounds to whole units, so the lines
        ' compare as 100 and 0.
        Assert.Equal({"100", "0"}, frm.davCdxIns.Cast(Of DataRowView).Select(Function(r) CDec(r("aUni")).ToString("0")).ToArray())
    End Sub

    ' An invoice in dollars is saved in pesos; its printed lines are converted back to dollars at the invoice's rate.
    <Fact>
    Public Sub DollarInvoiceIsPrintedInDollars()
        Dim frm As frmFac_Facturar = Nothing
        Dim lstMsg = Responder(Sub()
                                   Configurar()
                                   Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = '00071') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Dom, OpeCli_Col, OpeCli_Ciu, OpeCli_Cp, OpeCli_Num, OpeCli_Mun, OpeCli_RegFis, OpeCli_ForPag, OpeCli_MetPag, OpeCli_UsoCfdi) VALUES ('00071', 'XAXX010101000', 'CLIENTE DOLARES', 'JUAREZ', 'CENTRO', '001', '06000', '2', 'CUAUHTEMOC', 0, 0, 0, 0)")
                                   frm = New frmFac_Facturar
                                   frm.Show()
                                   frm.txtAlm.Text = "001" : frm.txtCli.Text = "00071" : frm.txtAge.Text = "0001"
                                   frm.cmbTipoFac.SelectedIndex = 1
                                   ' The rate and currency are set before the lines, so both
                                   ' prices are typed in dollars at rate 20.
                                   frm.txtTca.Text = "20" : frm.radD.Checked = True
                                   Renglon(frm, "00001", "2", "100")
                                   Renglon(frm, "00002", "1", "50")
                                   frm.GuardarToolStripButton1.PerformClick()
                               End Sub, "Yes")
        frm.Close()
        Assert.Contains(lstMsg, Function(m) m.Contains("Factura timbrada con exito"))
        ' The typed prices 100 and 50 must come back unchanged on the printed lines, so converting
        ' to pesos at rate 20 and back again must cancel out.
        Assert.Equal({"100", "50"}, frm.davCdxIns.Cast(Of DataRowView).Select(Function(r) CDec(r("aUni")).ToString("0")).ToArray())
    End Sub

    ' Flete (type 5): the VAT withholding is taken on the freight items (position 99 of OpeIns_Vec), not on the whole subtotal.
    <Fact>
    Public Sub FreightWithholdingIsTakenOnTheFreightItemsOnly()
        Dim frm As frmFac_Facturar = Nothing
        Responder(Sub()
                      Configurar()
                      ' Configurar's UPDATE does not touch OpePrm_PorcFlet, so the 4 set here
                      ' stays for the tests that run later.
                      Ejecutar(modstrcnnBDOpe, "UPDATE OpePrm SET OpePrm_PorcFlet = 4")
                      ' New String("0"c, 98) & "1" is 99 characters with only position 99 set,
                      ' which is the freight mark. Item 3 costs 200 with 16% VAT.
                      Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeIns WHERE OpeIns_Cve = '000003') INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Iva, OpeIns_Pve, OpeIns_CatSat, OpeIns_UniSat, OpeIns_Vec) VALUES ('000003', 'FLETE', 'SERV', 0, '1', 200, '78101800', 'E48', @p0)", New String("0"c, 98) & "1")
                      frm = New frmFac_Facturar
                      frm.Show()
                      frm.txtAlm.Text = "001" : frm.txtCli.Text = "00070" : frm.txtAge.Text = "0001"
                      frm.cmbTipoFac.SelectedIndex = 5
                      Renglon(frm, "00003", "1", "200")
                      Renglon(frm, "00002", "1", "50")
                  End Sub, "Yes")
        frm.Close()
        ' The withholding is 4% of the 200 freight line = 8.00; taken on the whole 250 subtotal it
        ' would be 10.00. The label is read after Close.
        Assert.Equal("8.00", frm.lblRetIva.Text)
    End Sub

    ' Flag 88 puts the package count before the description; a quantity entered again replaces it instead of stacking a second one.
    <Fact>
    Public Sub PackageCountIsNotStackedWhenTheQuantityIsEnteredAgain()
        Dim frm As frmFac_Facturar = Nothing
        Responder(Sub()
                      Configurar()
                      ' These are the usual four flags plus 88. The next Configurar writes the
                      ' flags back without 88.
                      Ejecutar(modstrcnnBDOpe, "UPDATE OpePrm SET OpePrm_VecFac = @p0", Banderas(3, 8, 25, 88, 96))
                      frm = New frmFac_Facturar
                      frm.Show()
                      frm.txtAlm.Text = "001" : frm.txtCli.Text = "00070" : frm.txtAge.Text = "0001"
                      frm.txtTipIns.Text = "0" : frm.txtIns.Text = "00001"
                      ' The quantity is confirmed twice, first as 0 and then as 2, with no price
                      ' or save in between.
                      frm.txtCan.Text = "0" : Enter(frm.txtCan)
                      frm.txtCan.Text = "2" : Enter(frm.txtCan)
                  End Sub, "Yes")
        frm.Close()
        ' The label must show a single four-digit prefix before SERVICIO; a stacked second count
        ' would add another prefix ahead of it.
        Assert.Equal("0004         SERVICIO", frm.lblIns.Text)
    End Sub

    ' Altas > Facturar, Reimprimir factura (the client's pending remissions): the lines are billed at the remission's own
    ' unit price, with its four decimals, not at the catalogue price.
    <Fact>
    Public Sub RemissionIsBilledAtItsUnitPrice()
        ' Configurar runs on its own first, so the rows below are inserted after its seeds.
        Responder(AddressOf Configurar)
        ' The key joins type, client and folio: "S" & "00070" & "99000001" = "S0007099000001". The
        ' OpeMov row below uses the same key.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeDoc WHERE OpeDoc_Cve = 'S0007099000001') INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Num, OpeDoc_Fac, OpeDoc_Nom, OpeDoc_Alo, OpeDoc_Fec, OpeDoc_Tca, OpeDoc_Mon, OpeDoc_StaRem, OpeDoc_StaPagRem) VALUES ('S0007099000001', 'S', '00070', '99000001', 'CLIENTE PRUEBA', '001', @p0, 1, 'P', '1', '0')", Date.Today)
        ' The unit price 87.125 differs from the catalogue's 100 for item 000001, so the asserted
        ' price can only come from this line.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeMov WHERE OpeMov_Cve = 'S0007099000001') INSERT INTO OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can, OpeMov_Uni, OpeMov_Cto, OpeMov_Iva, OpeMov_Pes, OpeMov_Txt) VALUES ('S0007099000001', '000001', 2, 87.125, 0, 27.88, 0, 'SERVICIO')")
        Using frm As New frmFac_Facturar
            ' Atender runs the first action and hands forms to the second one. The second action
            ' acts only on the frmFac_ReimprimeFactura list that the menu opens.
            Responder(Sub() Atender(Sub()
                                        frm.Show() : frm.txtAlm.Text = "001" : frm.txtCli.Text = "00070"
                                        frm.MenuItem10.PerformClick()
                                    End Sub,
                                    Sub(f)
                                        If TypeOf f IsNot frmFac_ReimprimeFactura Then Return
                                        CType(f, frmFac_ReimprimeFactura).grdDoc.CurrentRowIndex = 0
                                        ' Row 0 is selected, then the protected OnDoubleClick is
                                        ' invoked by reflection to pick that row as a double-click
                                        ' would.
                                        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(CType(f, frmFac_ReimprimeFactura).grdDoc, {EventArgs.Empty})
                                    End Sub), "Yes")
            ' "0.####" keeps up to four decimals, so 87.125 must come through unrounded. aIns is
            ' trimmed before the comparison.
            Assert.Equal({"000001", "87.125"}, {CStr(frm.davCdx(0)("aIns")).Trim, CDec(frm.davCdx(0)("aUni")).ToString("0.####")})
        End Using
    End Sub

    ' Altas > Facturar, Consultar facturas: an earlier invoice's lines are copied at its unit price, with its four decimals.
    <Fact>
    Public Sub CopiedInvoiceKeepsItsUnitPrice()
        Responder(AddressOf Configurar)
        ' "F" & "00070" & "99000002" builds the invoice key, which its OpeMov line shares.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeDoc WHERE OpeDoc_Cve = 'F0007099000002') INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Num, OpeDoc_Fac, OpeDoc_Nom, OpeDoc_Alo, OpeDoc_Fec, OpeDoc_Tca, OpeDoc_Mon) VALUES ('F0007099000002', 'F', '00070', '99000002', 'CLIENTE PRUEBA', '001', @p0, 1, 'P')", Date.Today)
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeMov WHERE OpeMov_Cve = 'F0007099000002') INSERT INTO OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can, OpeMov_Uni, OpeMov_Cto, OpeMov_Iva, OpeMov_Pes, OpeMov_Txt) VALUES ('F0007099000002', '000001', 2, 87.125, 0, 27.88, 0, 'SERVICIO')")
        Using frm As New frmFac_Facturar
            Responder(Sub() Atender(Sub()
                                        frm.Show() : frm.txtAlm.Text = "001" : frm.txtCli.Text = "00070"
                                        frm.mnuConFac.PerformClick()
                                    End Sub,
                                    Sub(f)
                                        If TypeOf f IsNot frmFac_ReimprimeFactura Then Return
                                        Dim frmLis = CType(f, frmFac_ReimprimeFactura)
                                        ' The folio is typed into the list's txtFactura before row
                                        ' 0 is picked.
                                        frmLis.txtFactura.Text = "99000002" : frmLis.grdDoc.CurrentRowIndex = 0
                                        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmLis.grdDoc, {EventArgs.Empty})
                                    End Sub), "Yes")
            Assert.Equal({"000001", "87.125"}, {CStr(frm.davCdx(0)("aIns")).Trim, CDec(frm.davCdx(0)("aUni")).ToString("0.####")})
        End Using
    End Sub

    ' Altas > Clientes: the form and method of payment picked from their lists are those Facturar puts on the client's invoice.
    <Fact>
    Public Sub ClientsPickedPaymentFormAndMethodComeToTheInvoice()
        Responder(AddressOf Configurar)
        ' The client is created through CatalogDbTests.Alta_Cliente with these two list entries.
        ' Its city is then set to the '001' that Configurar seeded.
        CatalogDbTests.Alta_Cliente("CT903", "PAGO OMEGA SA", "28 Tarjeta de débito", "PPD Pago en parcialidades o diferido")
        Ejecutar(modstrcnnBDOpe, "UPDATE OpeCli SET OpeCli_Ciu = '001' WHERE OpeCli_Cve = 'CT903'")
        Using frm As New frmFac_Facturar
            Responder(Sub()
                          frm.Show()
                          ' Only the client code is typed, so the name and both payment lists must
                          ' be filled from the client's record.
                          frm.txtCli.Text = "CT903"
                      End Sub, "Yes")
            Assert.Equal("PAGO OMEGA SA", frm.lblCli.Text)
            Assert.Equal({"28 Tarjeta de débito", "PPD Pago en parcialidades o diferido"}, {frm.cmbForPag.SelectedItem, frm.cmbMetPag.SelectedItem})
        End Using
    End Sub

    ' A save without a client stops at Validar_CamposFac: the client box is flagged and nothing is saved.
    <Fact>
    Public Sub SaveWithoutClientIsRefused()
        Dim frm As frmFac_Facturar = Nothing
        Dim intDocs As Integer
        Responder(Sub()
                      Configurar()
                      ' All OpeDoc rows are counted before the capture, so any document written by
                      ' the refused save would change the count.
                      intDocs = Ejecutar(modstrcnnBDOpe, "SELECT * FROM OpeDoc").Rows.Count
                      frm = Capturar("")
                  End Sub, "Yes")
        ' ErrorProv carries the refusal on txtCli. The count check after Close shows that nothing
        ' reached OpeDoc.
        Assert.Equal("No existe el cliente", frm.ErrorProv.GetError(frm.txtCli))
        frm.Close()
        Assert.Equal(intDocs, Ejecutar(modstrcnnBDOpe, "SELECT * FROM OpeDoc").Rows.Count)
    End Sub
End Class
