Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions

Public Class CartaPorteTests
    Private Shared strCatalogo As String

    ''' <summary>
    ''' The OpeCaPo* and OpeCat*_c tables come from Verifica_Version (frmFac_MenuPrincipal's start):
    ''' its own CREATE TABLE texts are run once per catalog; a table the start already made stays.
    ''' </summary>
    Private Shared Sub Preparar()
        Conectar()
        If strCatalogo = modstrBDOpe Then Return
        Dim strFuente = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "src", "frmFac_MenuPrincipal.VerificaVersion.vb")
        For Each m As Match In Regex.Matches(File.ReadAllText(strFuente), "strNvaTab = ""(CREATE TABLE (\w+)[^""]+)""")
            Ejecutar(modstrcnnBDOpe, "IF OBJECT_ID('" & m.Groups(2).Value & "') IS NULL " & m.Groups(1).Value)
        Next
        strCatalogo = modstrBDOpe
    End Sub

    Private Shared Sub Clic(ByVal ctl As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {EventArgs.Empty})
    End Sub

    Private Shared Function Renglones(ByVal grd As DataGrid) As Integer
        Return CType(grd.DataSource, DataTable).Rows.Count
    End Function

    <Fact>
    Public Sub CartaPorteWithTwoLocationsAGoodAndAVehicleIsSavedAndReadBack()
        Preparar()
        modClaveIns = "1000001" ' the supply as frmFac_ConsultaInsumos leaves it
        Dim lstMsg = Responder(Sub()
                                   Using frm As New frmFac_AltaCartaPorte
                                       frm.Show()
                                       ' The form's own sample buttons fill each section, as picUb etc. do for the user.
                                       Clic(frm.picUb) : frm.txtIdeUbi_Ub.Text = "000501" : frm.txtDisRec_Ub.Text = "0" : Clic(frm.btbGra_Ub)
                                       Clic(frm.picUb) : frm.cmbTipUbi_Ub.SelectedIndex = 1 : Clic(frm.btbGra_Ub)
                                       frm.txtTipIns.Text = "1" : frm.txtIns.Text = "000001"
                                       Clic(frm.picMe) : Clic(frm.btnGct_me) : Clic(frm.btnGra_Me)
                                       Clic(frm.picFt) : Clic(frm.btnGra_ft)
                                       Clic(frm.picCp) : Clic(frm.picTr)
                                       frm.ChkRemolq_Tr.Checked = True : frm.txtPlaRem2_Tr.Text = "R2" : frm.txtSubTip2_Tr.Text = "CTR002" : frm.txtSubTipDes2_Tr.Text = "Caja"
                                       Clic(frm.btnSalir)
                                   End Using
                               End Sub)
        Assert.Empty(lstMsg)
        ' The rows Cp_* keep for the lookups, and what the invoice's CartaPorte complement is built from.
        Assert.Equal({"000501", "000502"}, Ejecutar(modstrcnnBDOpe, "SELECT id_ub FROM Cp_Ub ORDER BY id_ub").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
        Assert.Single(Ejecutar(modstrcnnBDOpe, "SELECT id FROM Cp_Me WHERE clave_me = @p0", "1000001").Rows)
        Assert.Equal("C2R2", Ejecutar(modstrcnnBDOpe, "SELECT configvehicular_tr FROM Cp_Tr WHERE placavm_tr = @p0", "50132").Rows(0)(0))
        Assert.Equal({"50125", "R2"}, Ejecutar(modstrcnnBDOpe, "SELECT placarem_tr FROM Cp_Tr_Re ORDER BY id").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
        Assert.Equal({0, 1}, {mdavCdx1(0)("aTipUbi_ub"), mdavCdx1(1)("aTipUbi_ub")})
        Assert.Equal("21280", mdavCdx1(1)("aCodPos_ub"))
        Assert.Equal({"1000001", "24131510"}, {mdavCdx2(0)("aIns_me"), mdavCdx2(0)("aCvePro_me")})
        Assert.Equal({"000501", "000502"}, {mdavCdx5(0)("aIdOri_me"), mdavCdx5(0)("aIdDes_me")})
        Assert.Equal({"TPAF01", "50132", "C2R2"}, {mTipPerSct_tr, mPlaVeh_tr, mCnfVeh_tr})
        Assert.Equal(525.5D, mdecDistRec_cp)
        ' Opened again (as from the invoice) and told it is not a new one, it shows what was captured.
        Using frm As New frmFac_AltaCartaPorte
            lstMsg = Responder(Sub() frm.Show())
            Assert.Contains("Es una nueva carta Porte", lstMsg.Single)
            Assert.Equal(2, Renglones(frm.grdCdx1))
            Assert.Equal({"50132", "50125", "R2", "Caja"}, {frm.txtPlaVeh_Tr.Text, frm.txtPlaRem_Tr.Text, frm.txtPlaRem2_Tr.Text, frm.txtSubTipDes2_Tr.Text})
        End Using
        ' The saved vehicle is offered by the lookup of saved records (mTip 2) with its fields in order.
        mTip = 2
        Using frm As New frmFac_CartaPorteData
            frm.Show()
            frm.DataGridView1.Rows(0).Selected = True
        End Using
        Assert.StartsWith("50132" & vbTab, mRowData) ' read by the caller after the picker is disposed
    End Sub

    <Fact>
    Public Sub DeletedQuantityAndGoodsRowsLeaveTheTotalsAndSavedFiguresFilterByName()
        Preparar()
        modClaveIns = "1000001" : mdavCdx1 = New DataView : mdavCdx2 = New DataView : mdavCdx3 = New DataView
        Using frm As New frmFac_AltaCartaPorte
            frm.Show()
            frm.txtTipIns.Text = "1" : frm.txtIns.Text = "000001"
            ' The quantity row just saved is the grid's current row; deleted, the goods quantity drops to what remains.
            Clic(frm.picMe) : Clic(frm.btnGct_me)
            Assert.Equal({"1", "0"}, {frm.txtCanMer_Me.Text, frm.grdCdx5.CurrentRowIndex.ToString})
            Clic(frm.btnBct_me)
            Assert.Equal("0", frm.txtCanMer_Me.Text)
            ' Likewise the goods row: the weight and piece totals the invoice reads drop with it.
            Clic(frm.picMe) : Clic(frm.btnGct_me) : Clic(frm.btnGra_Me)
            Assert.Equal({650.25D, 0}, {CDec(frm.txtPesBru_Me.Text), frm.grdCdx2.CurrentRowIndex})
            Clic(frm.btnBor_Me)
            Assert.Equal({"0", "0", "0"}, {frm.txtPesBru_Me.Text, frm.txtPesNet_Me.Text, frm.txtNumTot_Me.Text})
            Clic(frm.picFt) : Clic(frm.btnGra_ft)
        End Using
        ' The saved-figure picker (mTip 4) filters on the name typed.
        mTip = 4
        Using frm As New frmFac_CartaPorteData
            frm.Show()
            frm.txtDes.Text = "Ejemplo"
            Assert.Equal(1, frm.DataGridView1.Rows.Count)
            frm.txtDes.Text = "Zz"
            Assert.Equal(0, frm.DataGridView1.Rows.Count)
        End Using
        ' A driver picked from it whose name holds a comma: each box gets its own field.
        Ejecutar(modstrcnnBDOpe, "UPDATE Cp_Ft SET nombre_ft = 'Pérez, Juan'")
        Using frm As New frmFac_AltaCartaPorte
            Responder(Sub() frm.Show())
            Atender(Sub() frm.ToolStripMenuItem36.PerformClick(), Sub(f)
                                                                       Dim pick = TryCast(f, frmFac_CartaPorteData)
                                                                       If pick IsNot Nothing Then pick.DataGridView1.Rows(0).Selected = True : pick.InsertarToolStripButton.PerformClick()
                                                                   End Sub)
            Assert.Equal({"Pérez, Juan", "000004"}, {frm.txtNomFig_ft.Text, frm.txtNumLic_ft.Text})
        End Using
    End Sub

    <Fact>
    Public Sub LocationWithoutPostalCodeIsRefused()
        Preparar()
        ' A new carta porte, opened as picNet and frmFac_Facturar open it (no supply chosen yet).
        modClaveIns = "" : mdavCdx1 = New DataView : mdavCdx2 = New DataView : mdavCdx3 = New DataView
        Using frm As New frmFac_AltaCartaPorte
            frm.Show()
            Dim intAntes = Renglones(frm.grdCdx1)
            Clic(frm.picUb) : frm.txtIdeUbi_Ub.Text = "000503" : frm.txtCodPos_Ub.Text = ""
            Assert.Empty(Responder(Sub() Clic(frm.btbGra_Ub)))
            Assert.Equal(intAntes, Renglones(frm.grdCdx1))
            Assert.Equal("000503", frm.txtIdeUbi_Ub.Text)
            Assert.Empty(Ejecutar(modstrcnnBDOpe, "SELECT id FROM Cp_Ub WHERE id_ub = @p0", "000503").Rows)
        End Using
    End Sub

    <Fact>
    Public Sub SatCatalogueFileFeedsThePicker()
        Preparar()
        mTip = 18
        Using frm As New frmFac_CatSat
            frm.Show()
            ' TxtSat\c_Estado.csv next to the program: five heading lines, then key, country, name.
            Assert.Equal("6", frm.lblReg.Text)
            frm.txtDes.Text = "Nuevo"
            frm.InsertarToolStripButton.PerformClick()
        End Using
        Assert.Equal({"NLE", "Nuevo León"}, {mCve, mDes})
    End Sub

    <Fact>
    Public Sub ClickedRowOfSatCatalogueIsInserted()
        Preparar()
        mTip = 18
        Using frm As New frmFac_CatSat
            frm.Show()
            ' The rows come from TxtSat\c_Estado.csv into the table already bound; a click on the third row picks it.
            Dim rc = frm.grdCdx.GetCellBounds(2, 0)
            GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.grdCdx, {New MouseEventArgs(MouseButtons.Left, 1, rc.X + 5, rc.Y + 5, 0)})
            Clic(frm.grdCdx)
            frm.InsertarToolStripButton.PerformClick()
        End Using
        Assert.Equal({"BCS", "Baja California Sur"}, {mCve, mDes})
    End Sub
End Class
