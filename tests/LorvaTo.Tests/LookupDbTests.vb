Imports System.Reflection

Public Class LookupDbTests
    ''' <summary>
    ''' Calls the protected Control.OnKeyDown through reflection, so the control's KeyDown handling
    ''' runs as if the key were pressed, with no focus or message loop needed. Invoking the virtual
    ''' method dispatches to any override on the form's control.
    ''' </summary>
    Friend Shared Sub Tecla(ByVal ctlDes As Control, ByVal keyTec As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctlDes, New Object() {New KeyEventArgs(keyTec)})
    End Sub

    Private Shared Sub Clientes()
        Conectar()
        ' modStaRep 0 keeps the lookup in picking mode; the report mode used further down is 1.
        modStaRep = 0 : modClaveUsuarioAcceso = "01" : modNombreUsuarioAcceso = "PRUEBA"
        For Each strCli In {"LK001|LOOKUP ALFA SA", "LK002|LOOKUP BETA SC"}
            Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeCli WHERE OpeCli_Cve = @p0) INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Rfc, OpeCli_Nom) VALUES (@p0, 'XAXX010101000', @p1)", strCli.Split("|"c))
        Next
    End Sub

    <Fact>
    Public Sub EnterOnTheGridPicksTheFilteredClient()
        Clientes()
        ' Seeded with a value no client has, so the final assertion proves that Enter wrote the
        ' key.
        modClaveCli = "ANTES"
        Using frm As New frmFac_ConsultaClientes
            frm.Show()
            ' The lowercase "beta" still matches "LOOKUP BETA SC", so the filter ignores case. A
            ' count of 1 leaves LK002 as the only row, which Enter on the grid then picks.
            frm.txtNombre.Text = "beta"
            Assert.Equal("1", frm.lblReg.Text)
            Tecla(frm.grdCat, Keys.Return)
            ' A pick hides the lookup instead of leaving it open.
            Assert.False(frm.Visible)
            Assert.Equal("LK002", modClaveCli)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickPicksNumberDateAndOfficeOfTheCustomsEntry()
        Conectar()
        modStaRep = 0
        ' Earlier runs' LKPED rows are removed so the "LKPED" filter shows exactly the two rows
        ' inserted next, in key order.
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpePed WHERE OpePed_Ped LIKE 'LKPED%'")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpePed (OpePed_Ped, OpePed_Fec, OpePed_Adu) VALUES ('LKPED-1', '20260301', 'VERACRUZ')")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpePed (OpePed_Ped, OpePed_Fec, OpePed_Adu) VALUES ('LKPED-2', '20260402', 'MANZANILLO')")
        Using frm As New frmFac_ConsultarPedimentos
            frm.Show()
            frm.txtNombre.Text = "LKPED"
            ' The current cell and the event's row index both point at row 1, the second filtered
            ' row. That row is LKPED-2, dated 2026-04-02, office MANZANILLO.
            frm.grdCat.CurrentCell = frm.grdCat.Rows(1).Cells(0)
            ' OnCellDoubleClick is protected, so it is raised through reflection, the same way
            ' Tecla raises key presses.
            GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.grdCat, New Object() {New DataGridViewCellEventArgs(0, 1)})
            Assert.False(frm.Visible)
        End Using
        ' Checked after the Using, because the pick leaves its result in module fields that
        ' outlive the form.
        Assert.Equal({"LKPED-2", "MANZANILLO"}, {modClavePedimento, modAdu})
        Assert.Equal(New Date(2026, 4, 2), modFechaPed)
    End Sub

    <Fact>
    Public Sub GroupLookupOfTheAccountingTableListsItsGroupsAndReturnsThePickedKey()
        Conectar()
        modStaRep = 0
        ' Selection 901 goes into OpeSel but not OpeAcc. The expected list "902,903" therefore
        ' shows that this group lookup reads OpeAcc.
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeSel WHERE OpeSel_Clave = '901') INSERT INTO OpeSel (OpeSel_Clave, OpeSel_Des) VALUES ('901', 'SELECCION LOOKUP')")
        For Each strGpo In {"902|GRUPO LOOKUP ALFA", "903|GRUPO LOOKUP BETA"}
            Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeAcc WHERE OpeAcc_Clave = @p0) INSERT INTO OpeAcc (OpeAcc_Clave, OpeAcc_Desc) VALUES (@p0, @p1)", strGpo.Split("|"c))
        Next
        Dim strClaves As String = ""
        Using frm As New frmFac_AltaTabRef
            Responder(Sub() frm.Show())
            ' Tabla para aplicación contable: right click on the group, Consultar grupos, Enter on the last row.
            Atender(Sub() frm.mnuConSel.PerformClick(),
                    Sub(f)
                        ' Atender hands over every form that opens during the click; only the
                        ' selection lookup is handled here.
                        If TypeOf f IsNot frmFac_ConsultaSelecciones Then Return
                        Dim grdCat = CType(f, frmFac_ConsultaSelecciones).grdCat
                        ' Keys are read in grid order before picking, so the list records what the
                        ' lookup showed.
                        strClaves = String.Join(",", grdCat.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value).Trim))
                        ' The last row is 903, the key that must land in txtSel.
                        grdCat.CurrentCell = grdCat.Rows(grdCat.Rows.Count - 1).Cells(0)
                        Tecla(grdCat, Keys.Return)
                    End Sub)
            Assert.Equal("903", frm.txtSel.Text)
        End Using
        Assert.Equal("902,903", strClaves)
    End Sub

    ' The same table saved with the accounting interface switched off keeps the account stored on the row.
    <Fact>
    Public Sub AccountingTableSavedWithTheInterfaceOffKeepsTheAccount()
        Conectar()
        modClaveUsuarioAcceso = "01" : modNombreUsuarioAcceso = "PRUEBA"
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeZon WHERE OpeZon_Cve = '905') INSERT INTO OpeZon (OpeZon_Cve, OpeZon_Des) VALUES ('905', 'ZONA')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeAcc WHERE OpeAcc_Clave = '902') INSERT INTO OpeAcc (OpeAcc_Clave, OpeAcc_Desc) VALUES ('902', 'GRUPO LOOKUP ALFA')")
        ' Delete-then-insert gives a fresh row whose stored account, 5101 0001, the save must
        ' leave untouched.
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeTrc WHERE OpeTrc_Clave = '905902'; INSERT INTO OpeTrc (OpeTrc_Clave, OpeTrc_Zon, OpeTrc_Sel, OpeTrc_Cta, OpeTrc_Nom) VALUES ('905902', '905', '902', '5101 0001', 'VENTAS')")
        ' The flag string is replaced by 250 zeros, the switched-off interface. The Finally puts
        ' the original back, so later tests see the usual flags.
        Dim strVec = modVecCom : modVecCom = StrDup(250, "0")
        Try
            Using frm As New frmFac_AltaTabRef
                Responder(Sub() frm.Show())
                frm.txtZon.Text = "905" : frm.txtSel.Text = "902"
                Responder(Sub() frm.GuardarToolStripButton.PerformClick())
            End Using
        Finally
            modVecCom = strVec
        End Try
        ' Trim drops padding so only the account text is compared.
        Assert.Equal("5101 0001", CStr(Ejecutar(modstrcnnBDOpe, "SELECT OpeTrc_Cta FROM OpeTrc WHERE OpeTrc_Clave = '905902'").Rows(0)(0)).Trim)
    End Sub

    ''' <summary>Picks the row with key strCve in the lookup of type T that the menu item opens, as Enter on it does.</summary>
    Private Shared Sub Elegir(Of T As frmFac_ConsultaCatalogo)(ByVal mnu As MenuItem, ByVal strCve As String)
        ' Selects by key rather than by position, so the result does not depend on row order.
        ' First throws if no row has strCve, which fails the test.
        Atender(Sub() mnu.PerformClick(),
                Sub(f)
                    If TypeOf f IsNot T Then Return
                    Dim grdCat = CType(f, T).grdCat
                    grdCat.CurrentCell = grdCat.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value).Trim = strCve).Cells(0)
                    Tecla(grdCat, Keys.Return)
                    ' If Enter left the lookup open, it is closed so it cannot linger over the
                    ' next step.
                    If f.Visible Then f.Close()
                End Sub)
    End Sub

    <Fact>
    Public Sub PickersOfAnInvoiceReportReturnThePickedKey()
        Conectar()
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeSel WHERE OpeSel_Clave = '904') INSERT INTO OpeSel (OpeSel_Clave, OpeSel_Des) VALUES ('904', 'SELECCION REPORTE')")
        Ejecutar(modstrcnnBDOpe, "IF NOT EXISTS (SELECT * FROM OpeIns WHERE OpeIns_Cve = '190401') INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Tip) VALUES ('190401', 'INSUMO TIPO UNO', '1')")
        ' Reportes > Facturas > Por Insumo, as the menu opens it (items of type 0).
        mRecEle = 0 : modTip = 0 : modRep = 13 : modStaRep = 1
        ' modStaRep is set to 1 for this report screen and restored in the Finally, so later
        ' lookups run in picking mode.
        Try
            Using frm As New frmFac_ConsultarFacturas
                frm.Show()
                Elegir(Of frmFac_ConsultaSelecciones)(frm.mnuConSel, "904")
                Assert.Equal("904", frm.txtSel.Text)
                ' The item lookup lists the type in the type box.
                frm.txtTip.Text = "1"
                Elegir(Of frmFac_ConsultaInsumos)(frm.mnuIns, "190401")
                ' Key 190401 splits on the screen: the type box holds "1" and the item box
                ' "90401".
                Assert.Equal("1 90401", frm.txtTip.Text & " " & frm.txtIns.Text)
            End Using
        Finally
            modStaRep = 0
        End Try
    End Sub

    ''' <summary>The viewer's page grid, which shows the data table of the report it holds.</summary>
    Private Shared Function Rejilla(ByVal ctl As Control) As DataGridView
        ' Depth-first search that returns the first DataGridView at or below ctl, or Nothing when
        ' none exists. Select is lazy, so FirstOrDefault stops at the first hit.
        If TypeOf ctl Is DataGridView Then Return ctl
        Return ctl.Controls.Cast(Of Control).Select(Function(c) Rejilla(c)).FirstOrDefault(Function(g) g IsNot Nothing)
    End Function

    <Fact>
    Public Sub CatalogReportCarriesTheRowsOfTheTable()
        Clientes()
        ' Report mode: printing builds a report of the catalog instead of picking a client.
        modStaRep = 1
        Dim datRep As DataTable = Nothing
        Try
            Using frm As New frmFac_ConsultaClientes
                frm.Show()
                ' No message box may appear while the report is built, so the texts Responder
                ' collects must be empty.
                Atender(Sub() Assert.Empty(Responder(Sub() frm.ImprimirToolStripButton.PerformClick())),
                        Sub(f)
                            ' Takes the viewer grid's data table, then closes the viewer so the
                            ' click can finish.
                            If TypeOf f Is frmFac_ImpReportes Then datRep = CType(Rejilla(CType(f, frmFac_ImpReportes).CrystalReportViewer1).DataSource, DataTable) : f.Close()
                        End Sub)
            End Using
        Finally
            modStaRep = 0
        End Try
        ' The whole table in key order, not just the filtered rows: the report must carry every
        ' client in the same order. Contains rules out both lists being empty.
        Dim lstTabla = Ejecutar(modstrcnnBDOpe, "SELECT OpeCli_Cve FROM OpeCli ORDER BY OpeCli_Cve").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString.Trim)
        Assert.Equal(lstTabla, datRep.Rows.Cast(Of DataRow).Select(Function(r) r("OpeCli_Cve").ToString.Trim))
        Assert.Contains("LK002", lstTabla)
    End Sub

    ''' <summary>
    ''' Clears the pre-2021 log rows and adds five entries around midnight boundaries. Each entry's
    ''' activity text is its own timestamp, so every row names itself.
    ''' </summary>
    Private Shared Sub Bitacora()
        Conectar()
        modClaveUsuarioAcceso = "01" : modNombreUsuarioAcceso = "PRUEBA"
        Ejecutar(modstrCnnBDSEG, "DELETE FROM SegSeguridad WHERE SegSeguridad_Fecha < '20210101'")
        ' For a 2–3 January range, 1 Jan 23:59:59 and 4 Jan 00:00:00 fall just outside. 2 Jan
        ' 00:00:00 and 3 Jan 23:59:59 fall just inside, so both end days count in full.
        For Each strFec In {"20200101 23:59:59", "20200102 00:00:00", "20200102 12:30:00", "20200103 23:59:59", "20200104 00:00:00"}
            Ejecutar(modstrCnnBDSEG, "INSERT INTO SegSeguridad (SegSeguridad_Fecha, SegSeguridad_ClaveUsuario, SegSeguridad_NombreUsuario, SegSeguridad_Tipo, SegSeguridad_Actividad) VALUES (@p0, '01', 'PRUEBA', 'A', @p0)", strFec)
        Next
    End Sub

    Private Shared Function Actividades(ByVal frm As frmFac_ConsultarSeguridad) As String()
        ' Reads the activity column by name, trimmed, in grid order.
        Return frm.grdCat.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("SegSeguridad_Actividad").Value).Trim).ToArray
    End Function

    <Fact>
    Public Sub SecurityLogListsTheDaysOfTheRange()
        Bitacora()
        Using frm As New frmFac_ConsultarSeguridad
            frm.Show()
            ' No search button is pressed, so changing the dates alone must refresh the grid.
            frm.dtpFecIni.Value = New Date(2020, 1, 2)
            frm.dtpFecFin.Value = New Date(2020, 1, 3)
            Assert.Equal({"20200102 00:00:00", "20200102 12:30:00", "20200103 23:59:59"}, Actividades(frm))
            Assert.Equal("3", frm.lblReg.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DeletingASecurityRangeRemovesExactlyThoseDays()
        Bitacora()
        Using frm As New frmFac_BorrarSeguridad
            frm.Show()
            frm.dtpFecIni.Value = New Date(2020, 1, 2)
            frm.dtpFecFin.Value = New Date(2020, 1, 3)
            ' "Yes" answers the delete confirmation.
            Responder(Sub() frm.BorrarToolStripButton.PerformClick(), "Yes")
            Assert.Empty(Actividades(frm))
        End Using
        ' The query is limited to the pre-2021 test rows. Only the two entries outside the range
        ' survive, in date order.
        Assert.Equal({"20200101 23:59:59", "20200104 00:00:00"}, Ejecutar(modstrCnnBDSEG, "SELECT SegSeguridad_Actividad FROM SegSeguridad WHERE SegSeguridad_Fecha < '20210101' ORDER BY SegSeguridad_Fecha").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Sub
End Class
