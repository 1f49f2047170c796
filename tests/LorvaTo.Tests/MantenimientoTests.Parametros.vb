Imports System.IO

Partial Public Class MantenimientoTests
    ' Mantenimiento > Parámetros: a flag and a text saved go to OpePrm and Leer_Parametros brings them back.
    <Fact>
    Public Sub ParameterSavedIsReadBackByLeerParametros()
        Conectar()
        modClaveUsuarioAcceso = "01" : modNombreUsuarioAcceso = "PRUEBA"
        ' The save checks that the invoice, quote and note layouts exist under Program Files.
        Dim strPF = Path.Combine(Path.GetTempPath(), "pf" & Guid.NewGuid.ToString("N"))
        Dim strRep = strPF & "\Programas Norte\Facturación\Reps\"
        Directory.CreateDirectory(strRep.Replace("\", "/"))
        For Each strArc In {"cyrCfdi.rpt", "Presupuesto.rpt", "Nota.rpt"}
            File.WriteAllText((strRep & strArc).Replace("\", "/"), "")
            File.WriteAllText(strRep & strArc, "")
        Next
        Environment.SetEnvironmentVariable("programfiles", strPF)
        modintDigFac = 8
        Using frm As New frmFac_ManParametros
            Responder(Sub() frm.Show())
            frm.chkExhExi.Checked = Not frm.chkExhExi.Checked
            frm.txtLugExp.Text = "MONTERREY, N.L."
            Responder(Sub() frm.GuardarToolStripButton1.PerformClick())
            Assert.False(frm.Visible)
        End Using
        Dim bolExhExi = Mid(modVecFac, 20, 1) = "1"
        Assert.Equal(Mid(modVecFac, 20, 1), Mid(CStr(Ejecutar(modstrcnnBDOpe, "SELECT OpePrm_VecFac FROM OpePrm WHERE OpePrm_Cve = @p0", "0001").Rows(0)(0)), 20, 1))
        modVecFac = StrDup(250, "0") : mLugExp = ""
        Using frm As New frmFac_ManParametros
            Responder(Sub() frm.Show())
            Assert.Equal(bolExhExi, frm.chkExhExi.Checked)
            Assert.Equal("MONTERREY, N.L.", frm.txtLugExp.Text)
        End Using
    End Sub

    ' Actualizar precios: a 10% margin on sale asked for one group reprices that group's items and no other.
    <Fact>
    Public Sub PriceUpdateOnAGroupChangesOnlyThatGroup()
        Conectar()
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeIns WHERE OpeIns_Cve LIKE 'MP%'")
        For Each strFil In {"901|Grupo A", "902|Grupo B"}
            Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @p0) INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Des) VALUES (@p0, @p1)", strFil.Split("|"c))
        Next
        For Each strFil In {"MP0001|901", "MP0002|901", "MP0003|902"}
            Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Gpo, OpeIns_Pco, OpeIns_Pve) VALUES (@p0, 'PRUEBA', @p1, 90, 50)", strFil.Split("|"c))
        Next
        Using frm As New frmFac_AltaPrecios2
            Responder(Sub() frm.Show())
            frm.txtGpo.Text = "901"
            Assert.Equal("2", frm.lblReg.Text)
            frm.chkPorVta.Checked = True
            frm.txtPorc.Text = "10"
            Responder(Sub() frm.ACtualizarToolStripButton.PerformClick(), "Yes")
        End Using
        Dim dat = Ejecutar(modstrcnnBDOpe, "SELECT OpeIns_Cve, OpeIns_Pve FROM OpeIns WHERE OpeIns_Cve LIKE 'MP%' ORDER BY OpeIns_Cve")
        Assert.Equal({100D, 100D, 50D}, dat.Rows.Cast(Of DataRow).Select(Function(r) CDec(r(1))).ToArray())
    End Sub
End Class
