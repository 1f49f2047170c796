' Handles part of a waybill entry form: it resets each group of input fields, runs the buttons of
' the figure grid (save, delete, cancel), and loads the location and goods grids from the
' OpeCaPoUb and OpeCaPoMe tables into the shared DataViews davCdx1 and davCdx2. Registrar_EnGrid1
' writes the location fields into davCdx1. It either overwrites the grid's current row or appends
' a new one, depending on bolNvoCdx1. It then calls Grabar_Ubicacion_Bd, clears the fields and
' switches back to add mode. davCdx1 must be assigned by Exhibe_grid1 before Registrar_EnGrid1
' runs. Inicializa_Me reads davCdx2.Count, so it needs davCdx2 to be assigned, as Exhibe_grid2
' does. The goods sub-tab resets filter davCdx4, davCdx5 and davCdx6 by the current key
' modClaveIns.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Partial Public Class frmFac_AltaCartaPorte
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Saving a figure needs six fields: type, name, transport part, state, country and postal code.
   ''' If any one is empty, the click does nothing and the delete button keeps its state.
   ''' </summary>
   Private Sub btnGra_ft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGra_ft.Click
      If String.IsNullOrEmpty(txtTipFig_ft.Text) Or String.IsNullOrEmpty(txtNomFig_ft.Text) Or String.IsNullOrEmpty(txtParTra_ft.Text) Or String.IsNullOrEmpty(txtEdo_ft.Text) Or String.IsNullOrEmpty(txtPai_ft.Text) Or String.IsNullOrEmpty(txtCp_ft.Text) Then
         Exit Sub
      End If
      If txtTipFig_ft.Text <> "" Then
         ' The figure is handed to Registrar_EnGrid3, and delete is disabled afterwards, so
         ' another row has to be selected before delete can be used again.
         Registrar_EnGrid3()
      End If
      btnBor_ft.Enabled = False
   End Sub
   Private Sub btnBor_ft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBor_ft.Click
      ' Removes the view row at the grid's current index. Any failure, such as there being no row,
      ' is swallowed, and the flag and button are still reset below.
      Try
         davCdx3.Delete(grdCdx3.CurrentRowIndex)
      Catch ex As Exception

      End Try
      ' Sets the new-row flag for grid 3, just as Registrar_EnGrid1 sets bolNvoCdx1 after writing,
      ' so the next save is handled as an addition.
      bolNvoCdx3 = True
      btnBor_ft.Enabled = False
   End Sub
   Private Sub btnCan_ft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCan_ft.Click
      ' Cancelling clears every figure field and redisplays grid 3, discarding whatever was typed.
      Call Inicializa_Ft()
      Exhibe_grid3()
      btnBor_ft.Enabled = False
   End Sub
   Private Sub txtDisRec_Cp_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDisRec_Cp.LostFocus
      Try
         ' Reformats the typed distance with thousands grouping and one decimal, so 1234.56
         ' becomes "1,234.6" under a culture that uses comma grouping. Empty or non-numeric text
         ' makes CDec throw, and the box is then set to "0.0".
         txtDisRec_Cp.Text = Format(CDec(txtDisRec_Cp.Text), "#,##0.0").ToString
      Catch ex As Exception
         txtDisRec_Cp.Text = "0.0"
      End Try
   End Sub
   Private Sub Inicializa_Cp()
      cmbTraInt_Cp.SelectedIndex = 0
      ' The integer 0 is converted implicitly to the text "0".
      txtDisRec_Cp.Text = 0
      cmbEntSal_Cp.SelectedIndex = 1
      txtCvePai_Cp.Text = ""
      txtDesPai_Cp.Text = ""
      ' Each description box is cleared and hidden together with its key box. This pattern repeats
      ' in every reset routine below.
      txtDesPai_Cp.Visible = False
      txtViaEnt_Cp.Text = ""
      txtViaEntDes_Cp.Text = ""
      txtViaEntDes_Cp.Visible = False
   End Sub
    Private Sub Inicializa_Ub()
        cmbTipUbi_Ub.SelectedIndex = 0
        txtIdeUbi_Ub.Text = ""
        txtRfcDes_Ub.Text = ""
        txtNomdes_Ub.Text = ""
        txtNumRegIdTrib_Ub.Text = ""
        txtCveResFis_Ub.Text = ""
        txtDesResFis_Ub.Text = ""
        txtDesResFis_Ub.Visible = False
        txtNumEst_Ub.Text = ""
        txtNomEst_Ub.Text = ""
        txtNomEst_Ub.Visible = False
        cmbNavTra_Ub.SelectedIndex = 0
        ' Both pickers get Today.Date, which carries a 00:00:00 time. An untouched form therefore
        ' produces aFecEs as "yyyy-MM-ddT00:00:00" in Registrar_EnGrid1, which takes the date from
        ' the first picker and the time from the second.
        dtpFecSalLle_Ub.Value = Today.Date
        dtpHorSalLle_Ub.Value = Today.Date
        txtTipEst_Ub.Text = ""
        txtTipEstDes_Ub.Text = ""
        txtTipEstDes_Ub.Visible = False
        txtDisRec_Ub.Text = ""
        txtCalle_Ub.Text = ""
        txtNumExt_Ub.Text = ""
        txtNumInt_Ub.Text = ""
        txtCol_Ub.Text = ""
        txtColDes_Ub.Text = ""
        txtColDes_Ub.Visible = False
        txtLoc_Ub.Text = ""
        txtLocDes_Ub.Text = ""
        txtLocDes_Ub.Visible = False
        txtRef_Ub.Text = ""
        txtMun_Ub.Text = ""
        txtMunDes_Ub.Text = ""
        txtMunDes_Ub.Visible = False
        txtEdo_Ub.Text = ""
        txtEdoDes_Ub.Text = ""
        txtEdoDes_Ub.Visible = False
        txtPaiCve_Ub.Text = ""
        txtPaiDes_Ub.Text = ""
        txtPaiDes_Ub.Visible = False
        txtCodPos_Ub.Text = ""
        txtCodPosDes_Ub.Text = ""
        txtCodPosDes_Ub.Visible = False
        ' The location-type combo is selected again and left enabled for the next entry.
        cmbTipUbi_Ub.SelectedIndex = 0
        cmbTipUbi_Ub.Enabled = True
    End Sub
    Private Sub Inicializa_Me()
        txtPesBru_Me.Text = ""
        txtNumTot_Me.Text = ""
        txtBieTra_Me.Text = ""
        txtBieTraDes_Me.Text = ""
        txtBieTraDes_Me.Visible = False
        txtCveStc_Me.Text = ""
        TxtDesMer_Me.Text = ""
        txtCanMer_Me.Text = ""
        txtCveUni_Me.Text = ""
        TxtUniMer_Me.Text = ""
        TxtUniMer_Me.Visible = False
        txtDimMer_Me.Text = ""
        cmbMatPel_Me.SelectedIndex = 0
        txtCveMpe_Me.Text = ""
        txtCveMpeDes_Me.Text = ""
        txtCveMpeDes_Me.Visible = False
        txtEmbMer_me.Text = ""
        txtEmbMerDes_me.Text = ""
        txtEmbMerDes_me.Visible = False
        txtPesKgm_Me.Text = ""
        txtValMer_Me.Text = ""
        txtMonMer_Me.Text = ""
        txtMonMerDes_Me.Text = ""
        txtMonMerDes_Me.Visible = False
        txtFraAra_Me.Text = ""
        txtUuiCom_Me.Text = ""
        chkMp.Checked = False
        txtNumPed_Me.Text = ""
        ' The record label shows how many rows davCdx2 currently exposes, so davCdx2 must already
        ' be assigned.
        lblReg_Me.Text = davCdx2.Count.ToString
    End Sub
    Private Sub Inicializa_MeGi()
        txtNumGui_Me.Text = ""
        txtDesGui_Me.Text = ""
        txtPesGui_Me.Text = ""
        davCdx4.RowFilter = ""
        ' Restricts the guide rows to those whose aInsGi_me matches the current key modClaveIns.
        ' The label then counts only the rows that match this filter.
        davCdx4.RowFilter = "(aInsGi_me = " & PreparaStr(modClaveIns) & ")"
        lblReg_me_gi.Text = davCdx4.Count.ToString
    End Sub
    Private Sub Inicializa_MeCt()
        cmbIdOri.SelectedIndex = -1
        cmbIdDes.SelectedIndex = -1
        txtCanTra_Me.Text = ""
        txtIdOri_Me.Text = ""
        txtIdDes_Me.Text = ""
        ' Unlike the other key boxes, the transport key starts filled with "01" and its
        ' description box is visible.
        txtCveTra_Me.Text = "01"
        txtCveTraDes_Me.Text = "Autotransporte"
        txtCveTraDes_Me.Visible = True
        davCdx5.RowFilter = ""
        ' Shows only the rows for the current modClaveIns, using the same filter pattern as the
        ' guide rows.
        davCdx5.RowFilter = "(aInsCt_me = " & PreparaStr(modClaveIns) & ")"
        lblReg_me_ct.Text = davCdx5.Count.ToString
    End Sub
    Private Sub Inicializa_MeDm()
        txtUniPesMer_Me.Text = ""
        txtUniPesMerDes_Me.Text = ""
        txtUniPesMerDes_Me.Visible = False
        txtPesBruMer_Me.Text = ""
        txtPesNetMer_Me.Text = ""
        txtPesTarMer_Me.Text = ""
        txtNumPieMer_Me.Text = ""
        davCdx6.RowFilter = ""
        ' Filters the goods-detail view by modClaveIns before its count goes into the label.
        davCdx6.RowFilter = "(aInsDm_me = " & PreparaStr(modClaveIns) & ")"
        lblReg_me_dm.Text = davCdx6.Count.ToString
    End Sub
    Private Sub Inicializa_Tr()
        txtConVeh_Tr.Text = ""
        txtConVehDes_Tr.Text = ""
        txtConVehDes_Tr.Visible = False
        txtPlaVeh_Tr.Text = ""
        ' Selects the item at position 60. The year combo must hold at least 61 items, or this
        ' assignment throws ArgumentOutOfRangeException.
        cmbAno_Tr.SelectedIndex = 60                 ' MODIFCADO 3.3
        txtAseRes_Tr.Text = ""
        txtPolRes_Tr.Text = ""
        txtAseMed_Tr.Text = ""
        txtPolMed_Tr.Text = ""
        txtAseCar_Tr.Text = ""
        txtPolCar_Tr.Text = ""
        txtPriSeg_Tr.Text = ""
        txtSubTip_Tr.Text = ""
        txtSubTipDes_Tr.Text = ""
        txtSubTipDes_Tr.Visible = False
        txtPlaRem_Tr.Text = ""
        txtDescrp_Tr.Text = ""
        txtPesoBrutoVeh_Tr.Text = ""
        ChkRemolq_Tr.Checked = False

        ' Empties the first trailer slot and the second one (the controls with suffix 2).
        txtSubTip_Tr.Text = String.Empty
        txtSubTipDes_Tr.Text = String.Empty
        txtPlaRem_Tr.Text = String.Empty
        txtPlaRemDes_Tr.Text = String.Empty

        txtSubTip2_Tr.Text = String.Empty
        txtSubTipDes2_Tr.Text = String.Empty
        txtPlaRem2_Tr.Text = String.Empty
        txtPlaRemDes2_Tr.Text = String.Empty

    End Sub
   ''' <summary>
   ''' This also clears all six fields checked by btnGra_ft_Click, so a save right after a cancel
   ''' exits until they are filled again.
   ''' </summary>
   Private Sub Inicializa_Ft()
      txtTipFig_ft.Text = ""
      txtTipFigDes_ft.Text = ""
      txtRfcFig_ft.Text = ""
      txtNumLic_ft.Text = ""
      txtNomFig_ft.Text = ""
      txtRegId_ft.Text = ""
      txtResFis_ft.Text = ""
      txtResFisDes_ft.Text = ""
      txtParTra_ft.Text = ""
      txtParTraDes_ft.Text = ""
      txtCalle_ft.Text = ""
      txtNumExt_ft.Text = ""
      txtNumInt_ft.Text = ""
      txtCol_ft.Text = ""
      txtColDes_ft.Text = ""
      txtCveLoc_ft.Text = ""
      txtLoc_ft.Text = ""
      txtRef_ft.Text = ""
      txtCveMun_ft.Text = ""
      txtMun_ft.Text = ""
      txtEdo_ft.Text = ""
      txtEdoDes_ft.Text = ""
      txtPai_ft.Text = ""
      txtPaiDes_ft.Text = ""
      txtCp_ft.Text = ""
      txtCpDes_ft.Text = ""
   End Sub

   ' DROPS y alta al dataview

   Private Sub Exhibe_grid1()
      Try
         cnnBDCdx1.ConnectionString = modstrcnnBDOpe
            cnnBDCdx1.Open()
            ' Every column is aliased with an "a" prefix. Registrar_EnGrid1 writes to these alias
            ' names, so renaming an alias breaks the row updates there.
            strCdx1 = "SELECT OpeCaPoUb_Con AS aCon, OpeCaPoUb_Fac_ub AS aFac_ub, OpeCaPoUb_TipUbi_ub AS aTipUbi_ub, " & _
                                                "OpeCaPoUb_TipUbiDes_ub AS aTipUbiDes_ub, OpeCaPoUb_IdeUbi_ub AS aIdeUbi_ub, " & _
                                                "OpeCaPoUb_RfcDes_ub AS aRfcDes_ub, OpeCaPoUb_NomDes_ub AS aNomDes_ub, " & _
                                                "OpeCaPoUb_IdTrib_ub AS aIdTrib_ub, OpeCaPoUb_ResFis_ub AS aResFis_ub, " & _
                                                "OpeCaPoUb_NumEst_ub AS aNumEst_ub, OpeCaPoUb_NomEst_ub AS aNomEst_ub, " & _
                                                "OpeCaPoUb_NavTra_ub AS aNavTra_ub, OpeCaPoUb_NavTraDes_ub AS aNavTraDes_ub, " & _
                                                "OpeCaPoUb_FecEs_ub AS aFecEs_ub, OpeCaPoUb_TipEst_ub AS aTipEst_ub, " & _
                                                "OpeCaPoUb_DisRec_ub AS aDisRec_ub, OpeCaPoUb_Calle_ub AS aCalle_ub, " & _
                                                "OpeCaPoUb_NumExt_ub AS aNumExt_ub, OpeCaPoUb_NumInt_ub AS aNumInt_ub, " & _
                                                "OpeCaPoUb_Col_ub AS aCol_ub, OpeCaPoUb_Loc_ub AS aLoc_ub, " & _
                                                "OpeCaPoUb_Ref_ub AS aRef_ub, OpeCaPoUb_Mun_ub AS aMun_ub, " & _
                                                "OpeCaPoUb_Edo_ub AS aEdo_ub, OpeCaPoUb_Pai_ub AS aPai_ub, " & _
                                                "OpeCaPoUb_CodPos_ub AS aCodPos_ub " & _
                                                "FROM OpeCaPoUb"
            dapCdx1 = New SqlDataAdapter(strCdx1, cnnBDCdx1)
         dasCdx1 = New DataSet
         dapCdx1.Fill(dasCdx1, "tabCdx1")
         If Not dasCdx1 Is Nothing Then
            ' The grid is bound to the table, and the table's DefaultView is kept in davCdx1. Grid
            ' row indexes and view indexes therefore refer to the same rows.
            grdCdx1.DataSource = dasCdx1.Tables("tabCdx1")
            davCdx1 = dasCdx1.Tables("tabCdx1").DefaultView
         End If

      Catch ex As Exception
         ' Err.Number and Err.Description come from the Visual Basic Err object, which is filled
         ' when the exception is caught.
         MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Finally
         ' The adapter, DataSet and connection are released even on success. After that, only the
         ' bound table and davCdx1 carry the data.
         dapCdx1.Dispose()
         dasCdx1.Dispose()
         cnnBDCdx1.Close()
         cnnBDCdx1.Dispose()
      End Try
      ' This runs after the Try. If the load failed, it counts whatever view davCdx1 held before,
      ' or throws if none was ever assigned.
      lblReg_Ub.Text = davCdx1.Count.ToString
   End Sub
   Private Sub Registrar_EnGrid1()
      Const bolGrdAlta As Boolean = True
      Dim drwCdx1 As DataRowView

        ' A location needs both an identifier and an RFC. Without them nothing is written or
        ' saved, and the fields stay as typed.
        If String.IsNullOrEmpty(txtIdeUbi_Ub.Text) Or String.IsNullOrEmpty(txtRfcDes_Ub.Text) Then
            Exit Sub
        End If

        ' When the flag is False, the selected grid row is overwritten in place, found through
        ' grdCdx1.CurrentRowIndex in davCdx1.
        If bolNvoCdx1 = False Then
            Try
                ' The combo's index is stored as the type code, and its displayed item is stored
                ' as the description.
                davCdx1(grdCdx1.CurrentRowIndex).Item("aTipUbi_ub") = cmbTipUbi_Ub.SelectedIndex
                davCdx1(grdCdx1.CurrentRowIndex).Item("aTipUbiDes_ub") = cmbTipUbi_Ub.SelectedItem
                davCdx1(grdCdx1.CurrentRowIndex).Item("aIdeUbi_ub") = txtIdeUbi_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aRfcDes_ub") = txtRfcDes_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aNomDes_ub") = txtNomdes_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aIdTrib_ub") = txtNumRegIdTrib_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aResFis_ub") = txtCveResFis_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aNumEst_ub") = txtNumEst_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aNomEst_ub") = txtNomEst_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aNavTra_ub") = cmbNavTra_Ub.SelectedIndex
                davCdx1(grdCdx1.CurrentRowIndex).Item("aNavTraDes_ub") = cmbNavTra_Ub.SelectedItem
                ' The stored date joins the date picker's date to the time picker's time. A time
                ' of 14:30 gives "yyyy-MM-ddT14:30:00".
                davCdx1(grdCdx1.CurrentRowIndex).Item("aFecEs_ub") = dtpFecSalLle_Ub.Value.ToString("yyyy-MM-dd") & "T" & dtpHorSalLle_Ub.Value.ToString("HH:mm:ss")
                davCdx1(grdCdx1.CurrentRowIndex).Item("aTipEst_ub") = txtTipEst_Ub.Text.Trim
                ' This inner Try turns a bad distance into 0 without abandoning the rest of the
                ' update. "12.5" is stored as 12.5, and "" is stored as 0.
                Try
                    davCdx1(grdCdx1.CurrentRowIndex).Item("aDisRec_ub") = CDec(txtDisRec_Ub.Text)
                Catch ex As Exception
                    davCdx1(grdCdx1.CurrentRowIndex).Item("aDisRec_ub") = 0
                End Try
                davCdx1(grdCdx1.CurrentRowIndex).Item("aCalle_ub") = txtCalle_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aNumExt_ub") = txtNumExt_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aNumInt_ub") = txtNumInt_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aCol_ub") = txtCol_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aLoc_ub") = txtLoc_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aRef_ub") = txtRef_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aMun_ub") = txtMun_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aEdo_ub") = txtEdo_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aPai_ub") = txtPaiCve_Ub.Text.Trim
                davCdx1(grdCdx1.CurrentRowIndex).Item("aCodPos_ub") = txtCodPos_Ub.Text.Trim
            Catch ex As Exception

                ' If the in-place update fails, the message is shown and the method exits. Saving,
                ' clearing and the mode reset are skipped, so the typed fields stay for
                ' correction.
                MessageBox.Show(ex.Message.ToString)
                Exit Sub
            End Try
        ElseIf bolNvoCdx1 = bolGrdAlta Then
            Try
                ' AddNew creates a pending row. The row joins the view only when EndEdit runs
                ' after all columns are set.
                drwCdx1 = davCdx1.AddNew
                drwCdx1.BeginEdit()
                ' A new location starts with an empty aFac_ub.
                drwCdx1.Item("aFac_ub") = ""
                drwCdx1.Item("aTipUbi_ub") = cmbTipUbi_Ub.SelectedIndex
                drwCdx1.Item("aTipUbiDes_ub") = cmbTipUbi_Ub.SelectedItem
                drwCdx1.Item("aIdeUbi_ub") = txtIdeUbi_Ub.Text.Trim
                drwCdx1.Item("aRfcDes_ub") = txtRfcDes_Ub.Text.Trim
                drwCdx1.Item("aNomDes_ub") = txtNomdes_Ub.Text.Trim
                drwCdx1.Item("aIdTrib_ub") = txtNumRegIdTrib_Ub.Text.Trim
                drwCdx1.Item("aResFis_ub") = txtCveResFis_Ub.Text.Trim
                drwCdx1.Item("aNumEst_ub") = txtNumEst_Ub.Text.Trim
                drwCdx1.Item("aNomEst_ub") = txtNomEst_Ub.Text.Trim
                drwCdx1.Item("aNavTra_ub") = cmbNavTra_Ub.SelectedIndex
                drwCdx1.Item("aNavTraDes_ub") = cmbNavTra_Ub.SelectedItem
                drwCdx1.Item("aFecEs_ub") = dtpFecSalLle_Ub.Value.ToString("yyyy-MM-dd") & "T" & dtpHorSalLle_Ub.Value.ToString("HH:mm:ss")
                drwCdx1.Item("aTipEst_ub") = txtTipEst_Ub.Text.Trim
                Try
                    drwCdx1.Item("aDisRec_ub") = CDec(txtDisRec_Ub.Text)
                Catch ex As Exception
                    drwCdx1.Item("aDisRec_ub") = 0
                End Try
                drwCdx1.Item("aCalle_ub") = txtCalle_Ub.Text.Trim
                drwCdx1.Item("aNumExt_ub") = txtNumExt_Ub.Text.Trim
                drwCdx1.Item("aNumInt_ub") = txtNumInt_Ub.Text.Trim
                drwCdx1.Item("aCol_ub") = txtCol_Ub.Text.Trim
                drwCdx1.Item("aLoc_ub") = txtLoc_Ub.Text.Trim
                drwCdx1.Item("aRef_ub") = txtRef_Ub.Text.Trim
                drwCdx1.Item("aMun_ub") = txtMun_Ub.Text.Trim
                drwCdx1.Item("aEdo_ub") = txtEdo_Ub.Text.Trim
                drwCdx1.Item("aPai_ub") = txtPaiCve_Ub.Text.Trim
                drwCdx1.Item("aCodPos_ub") = txtCodPos_Ub.Text.Trim
                drwCdx1.EndEdit()
            Catch ex As Exception
                ' Unlike the edit branch, a failure here only shows the message, and execution
                ' continues to save and clear the form.
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If

      ' Persists through Grabar_Ubicacion_Bd, then clears the location fields. The flag goes back
      ' to True, so bolNvoCdx1 must be set to False before each later edit.
      Call Grabar_Ubicacion_Bd()
      Call Inicializa_Ub()
      bolNvoCdx1 = True
   End Sub
   Private Sub Exhibe_grid2()
      Try
         cnnBDCdx2.ConnectionString = modstrcnnBDOpe
         cnnBDCdx2.Open()
         ' Besides the OpeCaPoMe columns, the query adds six computed constant columns. aIns_me,
         ' aTxt_me and aUco_me hold '-'. aCan_me holds the number 0.0000, while aUni_me and
         ' aExt_me hold the text '0.0000'.
         strCdx2 = "SELECT OpeCaPoMe_Con AS aCon, OpeCaPoMe_Fac_me AS aFac_me, OpeCaPoMe_UniPes_me AS aUniPes_me, " & _
                   "OpeCaPoMe_PesBru_me AS aPesBru_me, OpeCaPoMe_PesNet_me AS aPesNet_me, OpeCaPoMe_TotMer_me AS aTotMer_me, " & _
                   "OpeCaPoMe_CarTas_me AS aCarTas_me, OpeCaPoMe_CvePro_me AS aCvePro_me, OpeCaPoMe_CveStc_me AS aCveStc_me, " & _
                   "OpeCaPoMe_DesMer_me AS aDesMer_me, OpeCaPoMe_CanMer_me AS aCanMer_me, OpeCaPoMe_CveUni_me AS aCveUni_me, " & _
                   "OpeCaPoMe_UniMer_me AS aUniMer_me, OpeCaPoMe_Dim_me AS aDim_me, OpeCaPoMe_Cmp_me AS aCmp_me, " & _
                   "OpeCaPoMe_MatPel_me AS aMatPel_me, OpeCaPoMe_MatPelDes_me AS aMatPelDes_me, OpeCaPoMe_CveMpe_me AS aCveMpe_me, " & _
                   "OpeCaPoMe_CveEmb_me AS aCveEmb_me, OpeCaPoMe_DesEmb_me AS aDesEmb_me, OpeCaPoMe_PesKgm_me AS aPesKgm_me, " & _
                   "OpeCaPoMe_ValMer_me AS aValMer_me, OpeCaPoMe_MonMer_me AS aMonMer_me, OpeCaPoMe_FraAra_me AS aFraAra_me, " & _
                   "OpeCaPoMe_Uuid_me AS aUuid_me, OpeCaPoMe_PedImp_me AS aPedImp_me, " & _
                   "'-' AS aIns_me, '-' AS aTxt_me, 0.0000 AS aCan_me, '-' AS aUco_me, '0.0000' AS aUni_me, '0.0000' AS aExt_me " & _
                   "FROM OpeCaPoMe"
         dapCdx2 = New SqlDataAdapter(strCdx2, cnnBDCdx2)
         dasCdx2 = New DataSet
         ' The rows are loaded into "tabCdx2", and the grid and davCdx2 are bound to that table.
         dapCdx2.Fill(dasCdx2, "tabCdx2")
         If Not dasCdx2 Is Nothing Then
            grdCdx2.DataSource = dasCdx2.Tables("tabCdx2")
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
         End If

      Catch ex As Exception
         MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Finally
         ' As in Exhibe_grid1, everything is released in Finally, and only the bound table and
         ' davCdx2 keep the loaded rows.
         dapCdx2.Dispose()
         dasCdx2.Dispose()
         cnnBDCdx2.Close()
         cnnBDCdx2.Dispose()
      End Try
      ' The goods record label is refreshed from davCdx2 after the load, or from the previous view
      ' if the load failed.
      lblReg_Me.Text = davCdx2.Count.ToString
   End Sub
 End Class
