Imports System.IO
Imports System.Reflection

Public Class RetailTests
    Private Const Privado = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' The retail counter as the start leaves it: the issuer's data, public client 99999, agent 0000, VAT table 1 (16%), warehouse 001,
    ''' VAT by the item's table (position 3), no stock control (position 25), the note previewed (position 23), CFDI on (56, 64: Parámetros always saves
    ''' them so); two products with their UPC. Also what
    ''' the installation and the main menu provide: the table Verifica_Version creates, the log folder, Nota.rpt.
    ''' </summary>
    Private Shared Sub Preparar()
        ' A year of its own: its catalogs hold only these tests' documents and parameters.
        Conectar(CStr(Today.Year + 1))
        modClaveUsuarioAcceso = "0001" : modNombreUsuarioAcceso = "PRUEBA" : mNumSuc = "000" : modintDigFac = 8 : modNombreEmpresa = "EMPRESA PRUEBA" : modEdo = "NUEVO LEON" : modPai = "MEXICO"
        modMesOpe = Today.Month.ToString : modDia = Today.Day
        For Each strSql In {"IF NOT EXISTS (SELECT * FROM OpeAlm WHERE OpeAlm_Clave = '001') INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Desc) VALUES ('001', 'MATRIZ')",
                            "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = '99999') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom) VALUES ('99999', 'XAXX010101000', 'PUBLICO EN GENERAL')",
                            "IF NOT EXISTS (SELECT * FROM OpeAge WHERE OpeAge_Cve = '0000') INSERT INTO OpeAge (OpeAge_Cve, OpeAge_Nom) VALUES ('0000', 'MOSTRADOR')",
                            "IF NOT EXISTS (SELECT * FROM OpeIva WHERE OpeIva_Clave = '1') INSERT INTO OpeIva (OpeIva_Clave, OpeIva_Por, OpeIva_Des) VALUES ('1', 16, 'IVA 16')",
                            "IF NOT EXISTS (SELECT * FROM OpeCiu WHERE OpeCiu_Cve = '001') INSERT INTO OpeCiu VALUES ('001', 'MONTERREY', 'NUEVO LEON', 'MEXICO')",
                            "UPDATE OpePrm SET OpePrm_Rfc = 'EKU9003173C9', OpePrm_Dom = 'JUAREZ', OpePrm_Num = '1', OpePrm_Col = 'CENTRO', OpePrm_Ciu = 'MONTERREY', OpePrm_Cp = '64000', OpePrm_Mun = 'MONTERREY', OpePrm_CveCiu = '001' WHERE OpePrm_Cve = '0001'",
                            "IF OBJECT_ID('OpeMovDsc') IS NULL CREATE TABLE OpeMovDsc (OpeMovDsc_Cve char(18), OpeMovDsc_Ins char(6), OpeMovDsc_PorDsc decimal (18, 4))"}
            Ejecutar(modstrcnnBDOpe, strSql)
        Next
        ' The menu's Leer_Parametros has read the same vector and the series.
        modVecFac = "011" & StrDup(19, "0") & "1" & "0" & "1" & StrDup(30, "0") & "1" & StrDup(7, "0") & "1" & StrDup(186, "0") : mFeSer = "A"
        Ejecutar(modstrcnnBDOpe, "UPDATE OpePrm SET OpePrm_CliPub = '99999', OpePrm_Per = @p0, OpePrm_CtaIvaF = '2080-001', OpePrm_CtaVta = '4010-001', OpePrm_VecFac = @p1 WHERE OpePrm_Cve = '0001'",
                 Today.Month.ToString, modVecFac)
        For Each strIns In {"100901|750100000001|CAFE|100|50201700", "100902|750100000002|AZUCAR|50|50161500"}
            Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeIns WHERE OpeIns_Cve = @p0) INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Upc, OpeIns_Des, OpeIns_Uco, OpeIns_Iva, OpeIns_Pve, OpeIns_CatSat, OpeIns_UniSat) VALUES (@p0, @p1, @p2, 'PZA', '1', @p3, @p4, 'H87')", strIns.Split("|"c))
        Next
        Directory.CreateDirectory(Mid(CurDir(), 1, 2) & "/NortecDocs")
        Dim strPF = Path.Combine(Path.GetTempPath(), "pf" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strPF & "/Sistemas SIERRA/Facturación/Reps")
        File.WriteAllText(strPF & "/Sistemas SIERRA/Facturación/Reps/Nota.rpt", "")
        Environment.SetEnvironmentVariable("programfiles", strPF)
    End Sub

    ''' <summary>The scanner types the code and Enter in txtUpc.</summary>
    Private Shared Function Escanear(ByVal frm As frmFac_FacturarRetail, ByVal strUpc As String) As List(Of String)
        frm.txtUpc.Text = strUpc
        Return Responder(Sub() GetType(frmFac_FacturarRetail).GetMethod("txtUpc_KeyDown", Privado).Invoke(frm, {frm.txtUpc, New KeyEventArgs(Keys.Return)}))
    End Function

    ''' <summary>Runs an action handing each modal form that opens to atender (closing the ones it leaves open).</summary>
    Private Shared Sub Atender(ByVal accion As Action, ByVal atender As Action(Of Form), ByVal principal As Form)
        MensajesPrueba.Atender(accion, Sub(f)
                                           If f Is principal OrElse Not f.Modal Then Return
                                           atender(f)
                                           If f.Visible Then f.Close()
                                       End Sub)
    End Sub

    ''' <summary>Two scanned items, 100 + 50 plus 16% VAT (the retail unit carries it: 116 + 58 = 174), paid 100 cash and
    ''' 80 by card in frmFac_ConPag; returns the ticket's folio.</summary>
    Private Shared Function Vender(ByVal frm As frmFac_FacturarRetail) As String
        Responder(Sub() frm.Show())
        Dim strFolio = frm.txtFac.Text
        frm.chkUpc.Checked = True
        Escanear(frm, "750100000001") : Escanear(frm, "750100000002")
        Dim pagar = Sub(fp As frmFac_ConPag, strImp As String, intRen As Integer)
                        fp.grdCdxFp.CurrentRowIndex = intRen
                        GetType(frmFac_ConPag).GetMethod("grdCdxFp_Click", Privado).Invoke(fp, {fp.grdCdxFp, EventArgs.Empty})
                        fp.txtFpImp.Text = strImp
                        GetType(frmFac_ConPag).GetMethod("txtFpImp_KeyDown", Privado).Invoke(fp, {fp.txtFpImp, New KeyEventArgs(Keys.Enter)})
                    End Sub
        Atender(Sub() frm.ImprimirToolStripButton.PerformClick(),
                Sub(f)
                    If TypeOf f Is frmFac_ConPag Then pagar(f, "100", 0) : pagar(f, "80", 3)
                End Sub, frm)
        Return strFolio
    End Function

    ' The sale paid cash and card: the ticket K is saved with its lines, and the screen shows the change.
    <Fact>
    Public Sub SaleOfTwoScannedItemsPaidCashAndCardIsSaved()
        Preparar()
        Using frm As New frmFac_FacturarRetail
            Dim strFolio = Vender(frm)
            Assert.Equal(180D, mdecFpPag)
            Assert.Equal("CAMBIO", frm.lblTitTotal.Text)
            Assert.Equal("-6.00", frm.lblTotal.Text)
            Dim doc = Ejecutar(modstrcnnBDOpe, "SELECT OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Num, OpeDoc_SubTot, OpeDoc_Piv FROM OpeDoc WHERE OpeDoc_Fac = @p0", strFolio).Rows(0)
            Assert.Equal({"K", "99999", "174"}, {CStr(doc(1)), CStr(doc(2)).Trim, CDec(doc(3)).ToString("0")})
            Dim lineas = Ejecutar(modstrcnnBDOpe, "SELECT OpeMov_Ins, OpeMov_Can, OpeMov_Uni FROM OpeMov WHERE OpeMov_Cve = @p0 ORDER BY OpeMov_Ins", doc(0))
            Assert.Equal({"100901 1 116", "100902 1 58"}, lineas.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString.Trim & " " & CDec(r(1)).ToString("0") & " " & CDec(r(2)).ToString("0")).ToArray())
            ' The ticket counter moved on: the screen is ready for the next folio.
            Assert.Equal(Format(CInt(strFolio) + 1, StrDup(modintDigFac, "0")), frm.txtFac.Text)
        End Using
    End Sub

    ' Pago exacto on the cash row that already holds 100 of the 174: the row takes the whole sale and the dialog closes.
    <Fact>
    Public Sub ExactPaymentOnARowAlreadyPaidSettlesTheSale()
        Preparar()
        mdecFpVta = 174
        Using fp As New frmFac_ConPag
            Responder(Sub() fp.Show())
            Dim clic = Sub() GetType(frmFac_ConPag).GetMethod("grdCdxFp_Click", Privado).Invoke(fp, {fp.grdCdxFp, EventArgs.Empty})
            clic() : fp.txtFpImp.Text = "100"
            GetType(frmFac_ConPag).GetMethod("txtFpImp_KeyDown", Privado).Invoke(fp, {fp.txtFpImp, New KeyEventArgs(Keys.Enter)})
            fp.grdCdxFp.CurrentRowIndex = 0 : clic()
            fp.btnPagoExacto.PerformClick()
            Assert.Equal(174D, mdecFpPag)
            Assert.False(fp.Visible)
        End Using
    End Sub

    ' Grabar on the only line, unchanged, keeps its price; Borrar on it leaves nothing to pay: the total is not the removed line's amount.
    <Fact>
    Public Sub DeletingTheOnlyLineLeavesNothingToPay()
        Preparar()
        Using frm As New frmFac_FacturarRetail
            Responder(Sub() frm.Show())
            frm.chkUpc.Checked = True
            Escanear(frm, "750100000001")
            Assert.Equal("116.00", frm.lblTotal.Text)
            Dim clic = Sub()
                           frm.grdCdx.CurrentRowIndex = 0
                           GetType(frmFac_FacturarRetail).GetMethod("grdCdx_Click", Privado).Invoke(frm, {frm.grdCdx, EventArgs.Empty})
                       End Sub
            ' Grabar on the clicked line, unchanged, keeps its price: the VAT is not added twice.
            Responder(Sub()
                          clic()
                          frm.btnGrabar.PerformClick()
                      End Sub)
            Assert.Equal("116.00", frm.lblTotal.Text)
            Responder(Sub()
                          clic()
                          frm.btnBorrar.PerformClick()
                      End Sub)
            Assert.Equal(0, CType(frm.grdCdx.DataSource, DataView).Count)
            Assert.Equal("0.00", frm.lblTotal.Text)
        End Using
    End Sub

    ' A barcode no product has is refused with the program's message and adds no line.
    <Fact>
    Public Sub UnknownBarcodeIsRefused()
        Preparar()
        Using frm As New frmFac_FacturarRetail
            Responder(Sub() frm.Show())
            frm.chkUpc.Checked = True
            Assert.Contains(Escanear(frm, "999999999999"), Function(m) m.Contains("No existe el código upc"))
            Assert.Equal(0, CType(frm.grdCdx.DataSource, DataView).Count)
        End Using
    End Sub

    ' A customer whose name starts with "*" is marked not authorized: reading its key refuses it.
    <Fact>
    Public Sub CustomerMarkedNotAuthorizedIsRefused()
        Preparar()
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = 'NA001') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom, OpeCli_Ciu) VALUES ('NA001', 'XAXX010101000', '*MOROSO', '001')")
        Using frm As New frmFac_FacturarRetail
            Responder(Sub() frm.Show())
            Assert.Contains(Responder(Sub() frm.txtCli.Text = "NA001"), Function(m) m.Contains("Cliente no autorizado"))
            Assert.Equal("", frm.txtCli.Text)
        End Using
    End Sub

    ' Mantenimiento > Parámetros, "retail" on: saved to OpePrm, read back by the menu's Leer_Parametros, and
    ' Altas > Facturar opens frmFac_FacturarRetail.
    <Fact>
    Public Sub RetailParameterChoosesTheRetailFormFromTheMenu()
        Preparar()
        Dim strRep = Environment.GetEnvironmentVariable("programfiles") & "/Programas Norte/Facturación/Reps/"
        Directory.CreateDirectory(strRep)
        For Each strArc In {"cyrCfdi.rpt", "Presupuesto.rpt", "Nota.rpt"}
            File.WriteAllText(strRep & strArc, "")
        Next
        Using frm As New frmFac_ManParametros
            Responder(Sub() frm.Show())
            frm.chkForAltFac.Checked = True
            Responder(Sub() frm.GuardarToolStripButton1.PerformClick())
        End Using
        modVecFac = StrDup(250, "0") : mVecCnx = StrDup(4, "0")
        Dim lstAbiertas As New List(Of String)
        Using frm As New frmFac_MenuPrincipal
            ' What the menu's Load does before it reads the parameters: its connections, commands and adapters,
            ' the accounting key; its combos.
            For Each fld In GetType(frmFac_MenuPrincipal).GetFields(Privado).Where(Function(f) {GetType(SqlClient.SqlConnection), GetType(SqlClient.SqlCommand), GetType(SqlClient.SqlDataAdapter)}.Contains(f.FieldType))
                fld.SetValue(frm, Activator.CreateInstance(fld.FieldType))
            Next
            GetType(frmFac_MenuPrincipal).GetField("strClaveCnt", Privado).SetValue(frm, "0001")
            For Each strRutina In {"Carga_Combos", "Leer_Parametros"}
                Responder(Sub() GetType(frmFac_MenuPrincipal).GetMethod(strRutina, Privado).Invoke(frm, Nothing))
            Next
            Assert.Equal("1", Mid(modVecFac, 70, 1))
            Atender(Sub() Responder(Sub() frm.AltFacturarToolStripMenuItem.PerformClick()), Sub(f) lstAbiertas.Add(f.GetType().Name), frm)
        End Using
        Assert.Contains("frmFac_FacturarRetail", lstAbiertas)
    End Sub

    ' Factura opens frmFac_Facturar, where the ticket's folio typed in Nota Vta (as wide as the folios) brings its lines,
    ' net of VAT, with their items' SAT keys, which the CFDI's concepts need.
    <Fact>
    Public Sub TicketTypedInFacturarBringsItsLinesWithTheirSatKeys()
        Preparar()
        Dim lineas As String() = Nothing
        Using frm As New frmFac_FacturarRetail
            Dim strFolio = Vender(frm)
            Atender(Sub() frm.FacturaElectronicaToolStripButton1.PerformClick(),
                    Sub(f)
                        If TypeOf f Is frmFac_Facturar Then
                            Dim fac = CType(f, frmFac_Facturar)
                            Responder(Sub()
                                          fac.txtCli.Text = "99999"
                                          fac.txtNotVta.Text = strFolio
                                      End Sub)
                            lineas = CType(fac.grdCdx.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("aIns").ToString.Trim & " " & CDec(r("aUni")).ToString("0") & " " & r("aCveSat").ToString & " " & r("aUniSat").ToString).ToArray()
                        End If
                    End Sub, frm)
        End Using
        Assert.Equal({"100901 100 50201700 H87", "100902 50 50161500 H87"}, lineas)
    End Sub
End Class
