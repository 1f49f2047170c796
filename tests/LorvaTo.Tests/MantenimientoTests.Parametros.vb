Imports System.IO

Partial Public Class MantenimientoTests
    ' Mantenimiento > Parámetros: a flag and a text saved go to OpePrm and Leer_Parametros brings them back.
    <Fact>
    Public Sub ParameterSavedIsReadBackByLeerParametros()
        Conectar()
        modClaveUsuarioAcceso = "01" : modNombreUsuarioAcceso = "PRUEBA"
        ' The save checks that the invoice, quote and note layouts exist under Program Files.
        Dim strPF = Path.Combine(Path.GetTempPath(), "pf" & Guid.NewGuid.ToString("N"))
        ' The path is built with backslashes. Each layout is written under both the slash and
        ' backslash spellings, so the check finds it whichever separator the host uses.
        Dim strRep = strPF & "\Programas Norte\Facturación\Reps\"
        Directory.CreateDirectory(strRep.Replace("\", "/"))
        For Each strArc In {"cyrCfdi.rpt", "Presupuesto.rpt", "Nota.rpt"}
            File.WriteAllText((strRep & strArc).Replace("\", "/"), "")
            File.WriteAllText(strRep & strArc, "")
        Next
        ' Points programfiles at the temp folder, so the save's layout check looks there.
        Environment.SetEnvironmentVariable("programfiles", strPF)
        modintDigFac = 8
        Using frm As New frmFac_ManParametros
            Responder(Sub() frm.Show())
            ' Toggling guarantees a change whatever value is stored.
            frm.chkExhExi.Checked = Not frm.chkExhExi.Checked
            frm.txtLugExp.Text = "MONTERREY, N.L."
            Responder(Sub() frm.GuardarToolStripButton1.PerformClick())
            Assert.False(frm.Visible)
        End Using
        ' After the save, character 20 of modVecFac holds the checkbox. The table's OpePrm_VecFac
        ' must hold the same character.
        Dim bolExhExi = Mid(modVecFac, 20, 1) = "1"
        Assert.Equal(Mid(modVecFac, 20, 1), Mid(CStr(Ejecutar(modstrcnnBDOpe, "SELECT OpePrm_VecFac FROM OpePrm WHERE OpePrm_Cve = @p0", "0001").Rows(0)(0)), 20, 1))
        ' The in-memory values are wiped, so the second form can only show them if they come back
        ' from the table.
        modVecFac = StrDup(250, "0") : mLugExp = ""
        Using frm As New frmFac_ManParametros
            Responder(Sub() frm.Show())
            Assert.Equal(bolExhExi, frm.chkExhExi.Checked)
            Assert.Equal("MONTERREY, N.L.", frm.txtLugExp.Text)
        End Using
    End Sub

    ' Parámetros: a default client whose name is NULL in OpeCli is found, shows no name and keeps its key.
    <Fact>
    Public Sub DefaultClientWithoutNameKeepsItsKey()
        Conectar()
        ' No name column is given, so OpeCli_Nom stays NULL for client 00077.
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeCli WHERE OpeCli_Cve = '00077'; INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc) VALUES ('00077', 'XAXX010101000')")
        Using frm As New frmFac_ManParametros
            Responder(Sub() frm.Show())
            frm.txtCli.Text = "00077"
            ' The key survives the lookup and the name label is blank rather than failing on NULL.
            Assert.Equal({"00077", ""}, {frm.txtCli.Text, frm.lblCli.Text})
        End Using
    End Sub

    ' Cuentas de IVA saved with the accounting interface switched off keeps the accounts stored.
    <Fact>
    Public Sub VatAccountsSavedWithTheInterfaceOffAreKept()
        Conectar()
        modClaveUsuarioAcceso = "01" : modNombreUsuarioAcceso = "PRUEBA"
        ' Each column is added if missing. The exception raised when it already exists is
        ' swallowed, so reruns on the same database go on.
        For Each strCol In Split("CveBcoSat char(3)|CtaBcoSat char(20)|CtaIvaPorPag char(19)|NomCtaIvaPorPag char(100)|InsPdv char(80)|CtaIvaRetOut char(19)|NomCtaIvaRetOut char(100)|PorOut decimal(18,6)|PorRetIsr decimal(18,6)|CtaIeps char(19)|NomCtaIeps char(100)", "|")
            Try ' the columns the start's Verifica_Version adds, in its order
                Ejecutar(modstrcnnBDOpe, "ALTER TABLE OpePrm ADD OpePrm_" & strCol)
            Catch ex As SqlClient.SqlException
            End Try
        Next
        ' A known account, 2110 0001, is stored first so the save with the interface off can be
        ' checked against it.
        Ejecutar(modstrcnnBDOpe, "UPDATE OpePrm SET OpePrm_CtaIvaF = '2110 0001' WHERE OpePrm_Cve = '0001'")
        Dim strVec = modVecFac
        ' All 250 flags are zero, the interface-off state. The Finally restores the original
        ' string.
        modVecFac = StrDup(250, "0")
        Try
            Using frm As New frmFac_ManCtaIva
                Responder(Sub() frm.Show())
                Responder(Sub() frm.GuardarToolStripButton.PerformClick())
            End Using
            ' With the interface on (flag 10), Registrar refuses a major account that has subaccounts.
            Ejecutar(modstrcnnBDCnt, "IF NOT EXISTS (SELECT * FROM CntCat WHERE CntCat_Clave = '1102') INSERT INTO CntCat (CntCat_Clave, CntCat_Nom) VALUES ('1102', 'BANCOS'), ('1102 0001', 'BANCO UNO')")
            ' The Mid statement sets only character 10 to "1", turning the interface on.
            Mid(modVecFac, 10, 1) = "1"
            Using frm As New frmFac_ManCtaIva
                Responder(Sub() frm.Show())
                Assert.Contains(Responder(Sub()
                                              ' 1102 is a major account with subaccount 1102 0001,
                                              ' so Registrar must refuse it.
                                              frm.cmbSel.SelectedIndex = 0 : frm.txtCc1.Text = "1102"
                                              frm.btnReg.PerformClick()
                                          End Sub), Function(m) m.Contains("ltimo nivel"))
                ' The refused account must not reach the label.
                Assert.NotEqual("1102", frm.lblCtaIvaTra.Text.Trim)
            End Using
        Finally
            modVecFac = strVec
        End Try
        ' The save with the interface off left the stored account as it was.
        Assert.Equal("2110 0001", CStr(Ejecutar(modstrcnnBDOpe, "SELECT OpePrm_CtaIvaF FROM OpePrm WHERE OpePrm_Cve = '0001'").Rows(0)(0)).Trim)
    End Sub

    ' Tipo de cambio: a blank rate is refused and the saved rate stays.
    <Fact>
    Public Sub BlankExchangeRateIsRefusedAndTheSavedOneStays()
        Conectar()
        ' A known rate of 19.5, so any overwrite by the blank entry would show.
        Ejecutar(modstrcnnBDOpe, "UPDATE OpePrm SET OpePrm_Tca = 19.5 WHERE OpePrm_Cve = '0001'")
        Using frm As New frmFac_AltaTca
            Responder(Sub() frm.Show())
            frm.txtTca.Text = ""
            ' The refusal message names the exchange rate.
            Assert.Contains(Responder(Sub() frm.btnAceptar.PerformClick()), Function(m) m.Contains("Tipo de cambio"))
        End Using
        Assert.Equal(19.5D, CDec(Ejecutar(modstrcnnBDOpe, "SELECT OpePrm_Tca FROM OpePrm WHERE OpePrm_Cve = '0001'").Rows(0)(0)))
    End Sub

    ' Actualizar precios: a 10% margin on sale asked for one group reprices that group's items and no other.
    <Fact>
    Public Sub PriceUpdateOnAGroupChangesOnlyThatGroup()
        Conectar()
        ' Removes the MP items of earlier runs so only the three inserted below are compared.
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeIns WHERE OpeIns_Cve LIKE 'MP%'")
        For Each strFil In {"901|Grupo A", "902|Grupo B"}
            Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @p0) INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Des) VALUES (@p0, @p1)", strFil.Split("|"c))
        Next
        For Each strFil In {"MP0001|901", "MP0002|901", "MP0003|902"}
            ' Every item costs 90 and sells at 50, so any repricing is visible.
            Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Gpo, OpeIns_Pco, OpeIns_Pve) VALUES (@p0, 'PRUEBA', @p1, 90, 50)", strFil.Split("|"c))
        Next
        Using frm As New frmFac_AltaPrecios2
            Responder(Sub() frm.Show())
            frm.txtGpo.Text = "901"
            ' Filtering on group 901 lists its two items.
            Assert.Equal("2", frm.lblReg.Text)
            frm.chkPorVta.Checked = True
            ' A 10% margin on sale prices at cost / (1 − 0.10) = 90 / 0.9 = 100.
            frm.txtPorc.Text = "10"
            Responder(Sub() frm.ACtualizarToolStripButton.PerformClick(), "Yes")
        End Using
        Dim dat = Ejecutar(modstrcnnBDOpe, "SELECT OpeIns_Cve, OpeIns_Pve FROM OpeIns WHERE OpeIns_Cve LIKE 'MP%' ORDER BY OpeIns_Cve")
        ' The two 901 items move to 100, while the 902 item keeps 50.
        Assert.Equal({100D, 100D, 50D}, dat.Rows.Cast(Of DataRow).Select(Function(r) CDec(r(1))).ToArray())
    End Sub

    ' Actualizar precios with a margin on sale of 100% or more has no price to give: it is refused and no price changes.
    <Fact>
    Public Sub PriceUpdateWithASaleMarginOver100IsRefused()
        Conectar()
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeIns WHERE OpeIns_Cve = 'MP0009'")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Gpo, OpeIns_Pco, OpeIns_Pve) VALUES ('MP0009', 'PRUEBA', '901', 90, 50)")
        Using frm As New frmFac_AltaPrecios2
            Responder(Sub() frm.Show())
            frm.chkPorVta.Checked = True
            ' At 150% the divisor 1 − 1.5 is negative, so no price exists.
            frm.txtPorc.Text = "150"
            Responder(Sub() frm.ACtualizarToolStripButton.PerformClick(), "Yes")
        End Using
        ' The refused update left the price at 50.
        Assert.Equal(50D, CDec(Ejecutar(modstrcnnBDOpe, "SELECT OpeIns_Pve FROM OpeIns WHERE OpeIns_Cve = 'MP0009'").Rows(0)(0)))
    End Sub

    ' Precios > Actualizar costo en dólares with a family filter: the listed items take the cost of their last purchase.
    <Fact>
    Public Sub DollarCostRefreshOnAFamilyUpdatesTheListedItems()
        Conectar()
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeIns WHERE OpeIns_Cve LIKE 'DC%'; DELETE FROM OpeMov WHERE OpeMov_Cve = '3DC01'")
        ' The purchase document carries an exchange rate of 17.5.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeDoc WHERE OpeDoc_Cve = '3DC01') INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Fec, OpeDoc_Tca) VALUES ('3DC01', '20260105', 17.5)")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeGpo WHERE OpeGpo_Clave = '912') INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Des) VALUES ('912', 'Familia')")
        ' The item's family, not its group, is 912, yet the 912 filter lists it, so this form's
        ' filter reads the family.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Fam) VALUES ('DC0001', 'PRUEBA', '912')")
        ' The last purchase costs 350 in pesos.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can, OpeMov_Cto) VALUES ('3DC01', 'DC0001', 1, 350)")
        Using frm As New frmFac_AltPrecios
            Responder(Sub() frm.Show())
            frm.txtGpo.Text = "912"
            Assert.Equal("1", frm.lblReg.Text)
            Responder(Sub() frm.ACtualizarToolStripButton.PerformClick(), "Yes")
        End Using
        ' 350 / 17.5 = 20 dollars lands in OpeIns_Pr4.
        Assert.Equal(20D, CDec(Ejecutar(modstrcnnBDOpe, "SELECT OpeIns_Pr4 FROM OpeIns WHERE OpeIns_Cve = 'DC0001'").Rows(0)(0)))
    End Sub
End Class
