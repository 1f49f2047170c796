Imports System.Data.SqlClient
Imports System.ServiceModel
Imports LorvaTo.Module1
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing

Partial Public Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a click on the first grid by copying the current row of davCdx1 into the location
    ''' editing fields. It then enables the delete button and clears bolNvoCdx1, which marks the
    ''' loaded entry as an existing row rather than a new one.
    ''' </summary>
    Private Sub grdCdx1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx1.Click
        Try
            Dim r As Integer
            ' Reads the grid's current row index and writes the same value back before the view is
            ' consulted.
            r = grdCdx1.CurrentRowIndex
            grdCdx1.CurrentRowIndex = r
            ' When the view has no rows, nothing is touched and the fields keep whatever they
            ' held.
            If davCdx1.Count > 0 Then

                ' The stored value is used directly as the combo index, so the combo's item order
                ' must match the stored codes. For example, a stored 1 selects the second item.
                cmbTipUbi_Ub.SelectedIndex = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aTipUbi_ub")
                ' Appending an empty string turns a DBNull column into empty text instead of
                ' raising a cast error. The other text fields rely on the same pattern.
                txtIdeUbi_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aIdeUbi_ub") & ""
                txtRfcDes_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aRfcDes_ub") & ""
                txtNomdes_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aNomDes_ub") & ""
                txtNumRegIdTrib_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aIdTrib_ub") & ""
                txtCveResFis_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aResFis_ub") & ""
                txtNumEst_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aNumEst_ub") & ""
                txtNomEst_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aNomEst_ub") & ""
                cmbNavTra_Ub.SelectedIndex = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aNavTra_ub")
                ' The same date column feeds both the date picker and the time picker.
                dtpFecSalLle_Ub.Value = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aFecEs_ub")
                dtpHorSalLle_Ub.Value = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aFecEs_ub")

                txtTipEst_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aTipEst_ub") & ""
                ' This column gets its own Try, so an empty or non-convertible distance shows 0
                ' without stopping the rest of the load.
                Try
                    txtDisRec_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aDisRec_ub")
                Catch ex As Exception
                    txtDisRec_Ub.Text = 0
                End Try
                txtCalle_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aCalle_ub") & ""
                txtNumExt_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aNumExt_ub") & ""
                txtNumInt_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aNumInt_ub") & ""
                txtCol_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aCol_ub") & ""
                txtLoc_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aLoc_ub") & ""
                txtRef_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aRef_ub") & ""
                txtMun_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aMun_ub") & ""
                txtEdo_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aEdo_ub") & ""
                txtPaiCve_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aPai_ub") & ""
                txtCodPos_Ub.Text = davCdx1.Item(grdCdx1.CurrentRowIndex).Item("aCodPos_ub") & ""
                ' Deletion is only possible once a row has actually been loaded into the fields.
                btnBor_Ub.Enabled = True
                bolNvoCdx1 = False
            End If
        Catch ex As Exception
            ' Any other failure, such as an unconvertible combo index, leaves the fields filled
            ' only up to the column that failed. No message is shown.
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Fills the general carta porte fields with fixed values. It picks the second item of the
    ''' transport combo and the first item of the entry/exit combo.
    ''' </summary>
    Private Sub picCp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCp.Click
        cmbTraInt_Cp.SelectedIndex = 1
        cmbEntSal_Cp.SelectedIndex = 0
        txtCvePai_Cp.Text = "MEX"
        txtViaEnt_Cp.Text = "01"
        ' The description box is made visible so the text written into it can be seen.
        txtViaEntDes_Cp.Visible = True
        txtViaEntDes_Cp.Text = "Autortransporte"

        txtDisRec_Cp.Text = "525.5"

    End Sub

    ''' <summary>
    ''' Fills every transport field with fixed values in one click.
    ''' </summary>
    Private Sub picTr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTr.Click

        txtPerSct_Tr.Text = "TPAF01"
        txtNumPerSct_Tr.Text = "0XXTXZ0X5X0X3X2X1X0"
        txtConVeh_Tr.Text = "C2R2"
        txtPlaVeh_Tr.Text = "50132"
        ' Index 40 is the forty-first item, so the year combo must hold at least 41 entries or
        ' this assignment throws.
        cmbAno_Tr.SelectedIndex = 40
        txtAseRes_Tr.Text = "PFG Seguros SA de CV"
        txtPolRes_Tr.Text = "154647"
        txtAseMed_Tr.Text = "OLimpo SA de CV"
        txtPolMed_Tr.Text = "987423"

        txtAseCar_Tr.Text = "La Villa SA de CV"
        txtPolCar_Tr.Text = "368549"
        txtSubTip_Tr.Text = "CTR004"
        txtPlaRem_Tr.Text = "50125"
        ' These amounts carry a thousands separator, so any code that parses them must accept
        ' grouped digits.
        txtPriSeg_Tr.Text = "1,500.00"
        txtPesoBrutoVeh_Tr.Text = "2,200.00"
    End Sub

    ''' <summary>
    ''' Points the six m-prefixed view fields at the current views and resets every stored string to
    ''' empty and every stored amount to zero. DataView is a reference type, so the m-fields share
    ''' the same view objects, and later filter changes on davCdx1–6 are visible through them.
    ''' </summary>
    Private Sub Inicializar_Campos()
        mdavCdx1 = davCdx1
        mdavCdx2 = davCdx2
        mdavCdx3 = davCdx3
        mdavCdx4 = davCdx4
        mdavCdx5 = davCdx5
        mdavCdx6 = davCdx6

        mTraInt_cp = ""
        mEntSal_cp = ""
        mCvePai_cp = ""
        mViaEntSal_cp = ""
        mdecDistRec_cp = 0

        mTipPerSct_tr = ""

        mNumPerSct_tr = ""
        mCnfVeh_tr = ""
        mPlaVeh_tr = ""
        mAnoVeh_tr = ""
        mAsegRes_tr = ""
        mPolRes = ""
        mPolMed_tr = ""
        mAseCar_tr = ""
        mPolCar_tr = ""

        mSubTip_tr = "" 'CTR004
        mPlaRem_tr = ""

        mSubTip2_tr = "" 'CTR004
        mPlaRem2_tr = ""

        mdecPriSeg_tr = 0
        mdecPesoBrutVehicular_tr = 0
        mdecPesoBrut_tr = 0

    End Sub

    ''' <summary>
    ''' Handles a click on the merchandise grid by loading the current row of davCdx2 into the
    ''' editing fields. Each column is read inside its own Try, so a null or missing column falls
    ''' back to a default and the remaining fields still load.
    ''' </summary>
    Private Sub grdCdx2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx2.Click

        Dim r As Integer
        r = grdCdx2.CurrentRowIndex
        grdCdx2.CurrentRowIndex = r

        If davCdx2.Count > 0 Then
            Try
                ' Highlights the clicked row; a failure here is ignored so loading still proceeds.
                grdCdx2.Select(grdCdx2.CurrentRowIndex)
            Catch ex As Exception
            End Try
            Try
                txtUniPes_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aUniPes_me")
            Catch ex As Exception
                txtUniPes_Me.Text = ""
            End Try
            Try
                txtBieTra_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aCvePro_me")
            Catch ex As Exception
                txtBieTra_Me.Text = ""
            End Try
            Try
                txtCveStc_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aCveStc_me")
            Catch ex As Exception
                txtCveStc_Me.Text = ""
            End Try
            Try
                TxtDesMer_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aDesMer_me")
            Catch ex As Exception
                TxtDesMer_Me.Text = ""
            End Try
            Try
                txtCanMer_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aCanMer_me")
            Catch ex As Exception
                ' Numeric fields fall back to 0, while text fields fall back to an empty string.
                txtCanMer_Me.Text = 0
            End Try
            Try
                txtCveUni_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aCveUni_me")
            Catch ex As Exception
                txtCveUni_Me.Text = ""
            End Try
            Try
                TxtUniMer_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aUniMer_me")
            Catch ex As Exception
                TxtUniMer_Me.Text = ""
            End Try
            Try
                txtDimMer_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aDim_me")
            Catch ex As Exception
                txtDimMer_Me.Text = ""
            End Try
            Try
                ' aMatPel_me is read twice: once into intMp to drive the checkbox, and again as
                ' the combo index.
                intMp = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aMatPel_me")
            Catch ex As Exception
                intMp = 0
            End Try
            ' Only 0 and 1 change the checkbox; any other value leaves its previous state in
            ' place.
            Select Case intMp
                Case 0
                    chkMp.Checked = False
                Case 1
                    chkMp.Checked = True
            End Select

            Try
                cmbMatPel_Me.SelectedIndex = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aMatPel_me")
            Catch ex As Exception
                cmbMatPel_Me.SelectedIndex = 0
            End Try
            Try
                txtCveMpe_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aCveMpe_me")
            Catch ex As Exception
                txtCveMpe_Me.Text = ""
            End Try
            Try
                txtEmbMer_me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aCveEmb_me")
            Catch ex As Exception
                txtEmbMer_me.Text = ""
            End Try
            Try
                txtEmbMerDes_me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aDesEmb_me")
            Catch ex As Exception
                txtEmbMerDes_me.Text = ""
            End Try
            Try
                txtPesKgm_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPesKgm_me")
            Catch ex As Exception
                txtPesKgm_Me.Text = 0
            End Try
            Try
                txtValMer_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aValMer_me")
            Catch ex As Exception
                txtValMer_Me.Text = 0
            End Try
            Try
                txtMonMer_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aMonMer_me")
            Catch ex As Exception
                txtMonMer_Me.Text = ""
            End Try
            Try
                txtFraAra_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aFraAra_me")
            Catch ex As Exception
                txtFraAra_Me.Text = ""
            End Try
            Try
                txtUuiCom_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aUuid_me")
            Catch ex As Exception
                txtUuiCom_Me.Text = ""
            End Try
            Try
                txtNumPed_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPedImp_me")
            Catch ex As Exception
                txtNumPed_Me.Text = ""
            End Try
            Try
                txtNumGui_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aNumGui_me")
            Catch ex As Exception
                txtNumGui_Me.Text = ""
            End Try
            Try
                txtDesGui_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aDesGui_me")
            Catch ex As Exception
                txtDesGui_Me.Text = ""
            End Try
            Try
                txtPesGui_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPesGui_me")
            Catch ex As Exception
                txtPesGui_Me.Text = ""
            End Try
            Try
                txtCanTra_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aCanTra_me")
            Catch ex As Exception
                txtCanTra_Me.Text = ""
            End Try
            Try
                txtIdOri_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aIdOri_me")
            Catch ex As Exception
                txtIdOri_Me.Text = ""
            End Try
            Try
                txtIdDes_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aIdDes_me")
            Catch ex As Exception
                txtIdDes_Me.Text = ""
            End Try
            Try
                txtCveTra_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aCveTra_me")
            Catch ex As Exception
                txtCveTra_Me.Text = ""
            End Try
            Try
                txtUniPesMer_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aUniPesMer_me")
            Catch ex As Exception
                txtUniPesMer_Me.Text = ""
            End Try
            Try
                txtPesBruMer_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPesBruMer_me")
            Catch ex As Exception
                txtPesBruMer_Me.Text = 0
            End Try
            Try
                txtPesNetMer_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPesNetMer_me")
            Catch ex As Exception
                txtPesNetMer_Me.Text = 0
            End Try
            Try
                txtPesTarMer_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPesTarMer_me")
            Catch ex As Exception
                txtPesTarMer_Me.Text = 0
            End Try
            Try
                txtNumPieMer_Me.Text = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aNumPieMer_me")
            Catch ex As Exception
                txtNumPieMer_Me.Text = 0
            End Try
            Try
                ' aIns_me holds a combined key. Its first character goes to txtTipIns and the rest
                ' to txtIns, so "A123" splits into "A" and "123". An empty key leaves both boxes
                ' empty.
                strCveIns = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aIns_me")
            Catch ex As Exception
                strCveIns = ""
            End Try
            txtTipIns.Text = Mid(strCveIns, 1, 1)
            txtIns.Text = Mid(strCveIns, 2)
            ' modClaveIns must be set before Exhibe_Grids runs, because the child-grid filters are
            ' built from it.
            modClaveIns = strCveIns
            Exhibe_Grids()

            GroupBox5.Enabled = True
            GroupBox9.Enabled = True

            btnGra_Me.Enabled = True
            btnBor_Me.Enabled = True
            ' Clearing bolNvoCdx2 marks the loaded merchandise as an existing row, matching what
            ' the location grid does with bolNvoCdx1.
            bolNvoCdx2 = False
        End If


    End Sub

    ''' <summary>
    ''' Limits the three child views to the rows whose key column equals modClaveIns (passed through
    ''' PreparaStr). As a result, those grids show only the entries linked to the merchandise
    ''' currently selected. Each filter is cleared before the new one is set.
    ''' </summary>
    Private Sub Exhibe_Grids()
        davCdx4.RowFilter = ""
        davCdx4.RowFilter = "(aInsGi_me = " & PreparaStr(modClaveIns) & ")"

        davCdx5.RowFilter = ""
        davCdx5.RowFilter = "(aInsCt_me = " & PreparaStr(modClaveIns) & ")"

        davCdx6.RowFilter = ""
        davCdx6.RowFilter = "(aInsDm_me = " & PreparaStr(modClaveIns) & ")"
    End Sub

    ''' <summary>
    ''' Applies the same three filters using the fixed key "xxx" instead of modClaveIns. This puts
    ''' the child grids in a state that does not depend on any selected merchandise.
    ''' </summary>
    Private Sub Inicializa_Grids()
        davCdx4.RowFilter = ""
        davCdx4.RowFilter = "(aInsGi_me = " & PreparaStr("xxx") & ")"

        davCdx5.RowFilter = ""
        davCdx5.RowFilter = "(aInsCt_me = " & PreparaStr("xxx") & ")"

        davCdx6.RowFilter = ""
        davCdx6.RowFilter = "(aInsDm_me = " & PreparaStr("xxx") & ")"
    End Sub

    ''' <summary>
    ''' Rebuilds the origin and destination combos from the rows currently visible in davCdx1, so
    ''' any active RowFilter on that view also limits what appears. Both combos are cleared first,
    ''' so repeated calls do not add duplicates.
    ''' </summary>
    Private Sub Cargar_CombosId()
        cmbIdOri.Items.Clear()
        cmbIdDes.Items.Clear()

        For intI = 0 To davCdx1.Count - 1
            Try
                ' A null or unreadable type falls back to 0, so such a row is listed as an origin.
                intUbi_ub = davCdx1.Item(intI).Item("aTipUbi_ub")
            Catch ex As Exception
                intUbi_ub = 0
            End Try
            Try
                strIdUbi_ub = davCdx1.Item(intI).Item("aIdeUbi_ub")
            Catch ex As Exception
                strIdUbi_ub = ""
            End Try
            ' Type 0 adds "OR " plus the id to the origin combo, and type 1 adds "DE " plus the id
            ' to the destination combo. For example, type 1 with id "X1" becomes "DE X1". Rows of
            ' any other type are skipped.
            Select Case intUbi_ub
                Case 0  'Origen
                    strUbi_ub = "OR"
                    cmbIdOri.Items.Add(strUbi_ub & " " & strIdUbi_ub)
                Case 1  'Destino
                    strUbi_ub = "DE"
                    cmbIdDes.Items.Add(strUbi_ub & " " & strIdUbi_ub)
            End Select
        Next

    End Sub

End Class
