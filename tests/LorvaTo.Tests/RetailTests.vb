Public Class RetailTests
    Private Shared Function AbrirVenta() As frmFac_FacturarRetail
        Conectar()
        modClaveUsuarioAcceso = "0001" : modNombreUsuarioAcceso = "PRUEBA" : modMesOpe = Today.Month.ToString : modDia = Today.Day
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeAlm WHERE OpeAlm_Clave = '001') INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Desc) VALUES ('001', 'MATRIZ')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = '99999') INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom) VALUES ('99999', 'XAXX010101000', 'PUBLICO EN GENERAL')")
        Ejecutar(modstrcnnBDOpe, "UPDATE OpePrm SET OpePrm_CliPub = '99999', OpePrm_Per = @p0, OpePrm_CtaIvaF = '2080-001', OpePrm_CtaVta = '4010-001', OpePrm_VecFac = @p1 WHERE OpePrm_Cve = '0001'", Today.Month.ToString, StrDup(24, "0") & "1" & StrDup(225, "0"))
        For Each strIns In {"100901|750100000001|CAFE|100", "100902|750100000002|AZUCAR|50"}
            Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeIns WHERE OpeIns_Cve = @p0) INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Upc, OpeIns_Des, OpeIns_Uco, OpeIns_Iva, OpeIns_Pve) VALUES (@p0, @p1, @p2, 'PZA', '1', @p3)", strIns.Split("|"c))
        Next
        Console.WriteLine("Q: " & Ejecutar(modstrcnnBDOpe, "SELECT * FROM OpeIns WHERE OpeIns_Upc = '750100000001'").Rows.Count & " " & Ejecutar(modstrcnnBDOpe, "SELECT OpeIns_Pve, OpeIns_Upc FROM OpeIns WHERE OpeIns_Cve = '100901'").Rows(0)(0))
        Dim frm As New frmFac_FacturarRetail
        Dim lst = Responder(Sub() frm.Show())
        Console.WriteLine("LOAD: " & String.Join(" // ", lst))
        Return frm
    End Function

    Private Shared Sub Escanear(ByVal frm As frmFac_FacturarRetail, ByVal strUpc As String)
        frm.txtUpc.Text = strUpc
        Dim mi = GetType(frmFac_FacturarRetail).GetMethod("txtUpc_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        mi.Invoke(frm, {frm.txtUpc, New KeyEventArgs(Keys.Return)})
    End Sub

    <Fact>
    Public Sub SaleOfTwoScannedItemsPaidCashAndCard()
        Using frm = AbrirVenta()
            Console.WriteLine("upc " & frm.chkUpc.Checked & " cli " & frm.txtCli.Text & " alm " & frm.txtAlm.Text & " fac " & frm.txtFac.Text)
            frm.chkUpc.Checked = True
            Console.WriteLine("S1: " & String.Join(" // ", Responder(Sub() Escanear(frm, "750100000001"))))
            Console.WriteLine("E: " & frm.ErrorProv.GetError(frm.lblExi) & frm.ErrorProv.GetError(frm.txtUni) & "|" & frm.txtUni.Text & "|" & frm.lblIns.Text & "|" & frm.cmbPre.SelectedIndex & "|" & frm.txtTipIns.Text & frm.txtIns.Text)
            Console.WriteLine("S2: " & String.Join(" // ", Responder(Sub() Escanear(frm, "750100000002"))))
            Console.WriteLine("rows " & CType(frm.grdCdx.DataSource, DataView).Count & " lblTot " & frm.lblTotal.Text & " upc " & frm.txtUpc.Visible)
            For Each r As DataRowView In CType(frm.grdCdx.DataSource, DataView) : Console.WriteLine(String.Join("|", r.Row.ItemArray)) : Next
            Console.WriteLine("sub " & frm.lblSub.Text & " iva " & frm.txtIva.Text & " tot " & frm.lblTot.Text)
        End Using
    End Sub
End Class
