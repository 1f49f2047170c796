' Copies carta porte data that was already loaded into the form's fields and m-prefixed DataViews
' onto the tab controls and the editable davCdx DataViews, and handles a few control events that
' fill or normalize text boxes. The scalar tabs (Asigna_cp, Asigna_tr) set combos and text boxes
' directly, while the grid tabs (Asigna_ub, Asigna_me, Asigna_me0, Asigna_ft) append one new row
' to each davCdxN for every row visible in the matching source view. The copy methods never clear
' their target views, so calling one twice duplicates rows. intI is not declared in any of these
' methods, so every loop and Asigna_tr share the same class member. Errors are caught and dropped
' without any message.
Option Explicit On
Partial Public Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form


    '************************************************************************************
    '   Click en grdcdx3 (Figuras del Autotranporte)
    '************************************************************************************
    Private Sub grdCdx3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx3.Click
        Dim intRen As Integer
        intRen = grdCdx3.CurrentRowIndex
        grdCdx3.CurrentRowIndex = intRen
        ' The guard keeps Item(index) from being called on an empty view; with no rows the text
        ' boxes keep their old values and bolNvoCdx3 is left as it was.
        If davCdx3.Count > 0 Then
            Try
                ' Each field is read from the davCdx3 row at the grid's current index, so this
                ' relies on the grid showing rows in the same order as the view.
                txtTipFig_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aTipFig_ft").ToString()
                txtRfcFig_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aRfcFig_ft").ToString()
                txtNumLic_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aNumLic_ft").ToString()
                txtNomFig_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aNomFig_ft").ToString()
                txtRegId_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aRegId_ft").ToString()
                ' The column aResId_ft feeds txtResFis_ft; Asigna_ft copies the same column name,
                ' so both ends stay in step.
                txtResFis_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aResId_ft").ToString()
                txtParTra_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aParTra_ft").ToString()
                txtCalle_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aCalle_ft").ToString()
                txtNumExt_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aNumExt_ft").ToString()
                txtNumInt_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aNumInt_ft").ToString()
                txtCol_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aCol_ft").ToString()
                txtCveLoc_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aLoc_ft").ToString()
                txtRef_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aRef_ft").ToString()
                txtCveMun_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aMun_ft").ToString()
                txtEdo_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aEdo_ft").ToString()
                txtPai_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aPai_ft").ToString()
                txtCp_ft.Text = davCdx3.Item(grdCdx3.CurrentRowIndex).Item("aCp_ft").ToString()

                ' The delete button is enabled only after every field loads; if any read throws,
                ' the Catch skips the remaining fields and the button.
                btnBor_ft.Enabled = True

            Catch ex As Exception
            End Try

            ' This flag is cleared whenever the view has rows, even when loading the fields threw.
            bolNvoCdx3 = False
        End If
    End Sub

    '***************************************************************************************
    '   Controles de pestaña Mercancias
    '***************************************************************************************
    Private Sub Asigna_cp()
        ' Only the exact value "No" selects index 0; anything else, including an empty string,
        ' selects index 1.
        Select Case mTraInt_cp
            Case "No"
                cmbTraInt_Cp.SelectedIndex = 0
            Case Else
                cmbTraInt_Cp.SelectedIndex = 1
        End Select
        ' The decimal is converted implicitly to text, so its format follows the current culture.
        txtDisRec_Cp.Text = mdecDistRec_cp


        ' Only the exact value "Entrada" selects index 0; an empty or any other value shows index
        ' 1.
        Select Case mEntSal_cp
            Case "Entrada"
                cmbEntSal_Cp.SelectedIndex = 0
            Case Else
                cmbEntSal_Cp.SelectedIndex = 1
        End Select

        txtCvePai_Cp.Text = mCvePai_cp
        txtViaEnt_Cp.Text = mViaEntSal_cp
    End Sub

    '**************************************************************************************************
    '   Controles de pestaña Ubicaciones 
    '**************************************************************************************************
    Private Sub Asigna_ub()
        Dim drvNvo As DataRowView

        With Me
            ' The loop runs to Count - 1 of mdavCdx1, so only the rows that pass that view's
            ' current RowFilter are copied; a view with zero rows copies nothing.
            For intI = 0 To mdavCdx1.Count - 1
                ' The Try sits inside the loop, so a row that fails is skipped and the loop
                ' carries on with the next source row.
                Try
                    ' AddNew returns a pending row in the view, and EndEdit below commits it to
                    ' the underlying table.
                    drvNvo = davCdx1.AddNew()
                    drvNvo.BeginEdit()
                    ' aFac_ub is always set to an empty string rather than copied, so every copied
                    ' location starts without that value.
                    drvNvo.Item("aFac_ub") = ""
                    drvNvo.Item("aTipUbi_ub") = mdavCdx1.Item(intI).Item("aTipUbi_ub")
                    drvNvo.Item("aTipUbiDes_ub") = mdavCdx1.Item(intI).Item("aTipUbiDes_ub")
                    drvNvo.Item("aIdeUbi_ub") = mdavCdx1.Item(intI).Item("aIdeUbi_ub")
                    drvNvo.Item("aRfcDes_ub") = mdavCdx1.Item(intI).Item("aRfcDes_ub")
                    drvNvo.Item("aNomDes_ub") = mdavCdx1.Item(intI).Item("aNomDes_ub")
                    drvNvo.Item("aIdTrib_ub") = mdavCdx1.Item(intI).Item("aIdTrib_ub")
                    drvNvo.Item("aResFis_ub") = mdavCdx1.Item(intI).Item("aResFis_ub")
                    drvNvo.Item("aNumEst_ub") = mdavCdx1.Item(intI).Item("aNumEst_ub")
                    drvNvo.Item("aNomEst_ub") = mdavCdx1.Item(intI).Item("aNomEst_ub")
                    drvNvo.Item("aNavTra_ub") = mdavCdx1.Item(intI).Item("aNavTra_ub")
                    drvNvo.Item("aNavTraDes_ub") = mdavCdx1.Item(intI).Item("aNavTraDes_ub")
                    drvNvo.Item("aFecEs_ub") = mdavCdx1.Item(intI).Item("aFecEs_ub")
                    drvNvo.Item("aTipEst_ub") = mdavCdx1.Item(intI).Item("aTipEst_ub")
                    drvNvo.Item("aDisRec_ub") = mdavCdx1.Item(intI).Item("aDisRec_ub")
                    drvNvo.Item("aCalle_ub") = mdavCdx1.Item(intI).Item("aCalle_ub")
                    drvNvo.Item("aNumExt_ub") = mdavCdx1.Item(intI).Item("aNumExt_ub")
                    drvNvo.Item("aNumInt_ub") = mdavCdx1.Item(intI).Item("aNumInt_ub")
                    drvNvo.Item("aCol_ub") = mdavCdx1.Item(intI).Item("aCol_ub")
                    drvNvo.Item("aLoc_ub") = mdavCdx1.Item(intI).Item("aLoc_ub")
                    drvNvo.Item("aRef_ub") = mdavCdx1.Item(intI).Item("aRef_ub")
                    drvNvo.Item("aMun_ub") = mdavCdx1.Item(intI).Item("aMun_ub")
                    drvNvo.Item("aEdo_ub") = mdavCdx1.Item(intI).Item("aEdo_ub")
                    drvNvo.Item("aPai_ub") = mdavCdx1.Item(intI).Item("aPai_ub")
                    drvNvo.Item("aCodPos_ub") = mdavCdx1.Item(intI).Item("aCodPos_ub")
                    drvNvo.EndEdit()

                Catch ex As Exception
                End Try
            Next

        End With
    End Sub

    '***************************************************************************************
    '   Controles de pestaña Mercancia
    '***************************************************************************************
    Private Sub Asigna_me()
        Dim drvNvo As DataRowView
        ' This outer Try wraps the whole mercancias copy, so a failure in any row stops the
        ' remaining rows and skips the three child copies below; Inicializa_Grids still runs
        ' because it sits after End Try.
        Try

            With Me
                ' Only rows visible in mdavCdx2 are copied, one new davCdx2 row each, with all
                ' thirty columns taken under the same names.
                For intI = 0 To mdavCdx2.Count - 1
                    drvNvo = davCdx2.AddNew()
                    drvNvo.BeginEdit()


                    drvNvo.Item("aIns_me") = mdavCdx2.Item(intI).Item("aIns_me")
                    drvNvo.Item("aTxt_me") = mdavCdx2.Item(intI).Item("aTxt_me")
                    drvNvo.Item("aCan_me") = mdavCdx2.Item(intI).Item("aCan_me")
                    drvNvo.Item("aUco_me") = mdavCdx2.Item(intI).Item("aUco_me")
                    drvNvo.Item("aUni_me") = mdavCdx2.Item(intI).Item("aUni_me")
                    drvNvo.Item("aExt_me") = mdavCdx2.Item(intI).Item("aExt_me")
                    drvNvo.Item("aUniPes_me") = mdavCdx2.Item(intI).Item("aUniPes_me")
                    drvNvo.Item("aPesBru_me") = mdavCdx2.Item(intI).Item("aPesBru_me")
                    drvNvo.Item("aPesNet_me") = mdavCdx2.Item(intI).Item("aPesNet_me")
                    drvNvo.Item("aTotMer_me") = mdavCdx2.Item(intI).Item("aTotMer_me")
                    drvNvo.Item("aCarTas_me") = mdavCdx2.Item(intI).Item("aCarTas_me")
                    drvNvo.Item("aCvePro_me") = mdavCdx2.Item(intI).Item("aCvePro_me")
                    drvNvo.Item("aCveStc_me") = mdavCdx2.Item(intI).Item("aCveStc_me")
                    drvNvo.Item("aDesMer_me") = mdavCdx2.Item(intI).Item("aDesMer_me")
                    drvNvo.Item("aCanMer_me") = mdavCdx2.Item(intI).Item("aCanMer_me")
                    drvNvo.Item("aCveUni_me") = mdavCdx2.Item(intI).Item("aCveUni_me")
                    drvNvo.Item("aUniMer_me") = mdavCdx2.Item(intI).Item("aUniMer_me")
                    drvNvo.Item("aDim_me") = mdavCdx2.Item(intI).Item("aDim_me")
                    drvNvo.Item("aCmp_me") = mdavCdx2.Item(intI).Item("aCmp_me")
                    drvNvo.Item("aMatPel_me") = mdavCdx2.Item(intI).Item("aMatPel_me")
                    drvNvo.Item("aMatPelDes_me") = mdavCdx2.Item(intI).Item("aMatPelDes_me")
                    drvNvo.Item("aCveMpe_me") = mdavCdx2.Item(intI).Item("aCveMpe_me")
                    drvNvo.Item("aCveEmb_me") = mdavCdx2.Item(intI).Item("aCveEmb_me")
                    drvNvo.Item("aDesEmb_me") = mdavCdx2.Item(intI).Item("aDesEmb_me")
                    drvNvo.Item("aPesKgm_me") = mdavCdx2.Item(intI).Item("aPesKgm_me")
                    drvNvo.Item("aValMer_me") = mdavCdx2.Item(intI).Item("aValMer_me")
                    drvNvo.Item("aMonMer_me") = mdavCdx2.Item(intI).Item("aMonMer_me")
                    drvNvo.Item("aFraAra_me") = mdavCdx2.Item(intI).Item("aFraAra_me")
                    drvNvo.Item("aUuid_me") = mdavCdx2.Item(intI).Item("aUuid_me")
                    drvNvo.Item("aPedImp_me") = mdavCdx2.Item(intI).Item("aPedImp_me")
                    drvNvo.EndEdit()

                Next
            End With

            ' Each child copy has its own Try, so a failure in the guide rows does not stop the
            ' transport or detail copies that follow.
            Try
                With Me
                    For intI = 0 To mdavCdx4.Count - 1

                        ' No BeginEdit is called here; the row that AddNew returns is already in
                        ' edit mode, so EndEdit alone commits it.
                        drvNvo = davCdx4.AddNew()

                        drvNvo.Item("aInsGi_me") = mdavCdx4.Item(intI).Item("aInsGi_me")
                        drvNvo.Item("aNumGui_me") = mdavCdx4.Item(intI).Item("aNumGui_me")
                        drvNvo.Item("aDesGui_me") = mdavCdx4.Item(intI).Item("aDesGui_me")
                        drvNvo.Item("aPesGui_me") = mdavCdx4.Item(intI).Item("aPesGui_me")

                        drvNvo.EndEdit()

                    Next
                End With

                ' The filter is cleared only when the whole loop succeeds; if a row throws,
                ' mdavCdx4 keeps its filter for later callers.
                mdavCdx4.RowFilter = String.Empty
            Catch ex As Exception

            End Try

            Try
                With Me
                    ' As with the guides, only rows that pass mdavCdx5's current filter are
                    ' copied.
                    For intI = 0 To mdavCdx5.Count - 1

                        drvNvo = davCdx5.AddNew()

                        drvNvo.Item("aInsCt_me") = mdavCdx5.Item(intI).Item("aInsCt_me")
                        drvNvo.Item("aCanTra_me") = mdavCdx5.Item(intI).Item("aCanTra_me")
                        drvNvo.Item("aIdOri_me") = mdavCdx5.Item(intI).Item("aIdOri_me")
                        drvNvo.Item("aIdDes_me") = mdavCdx5.Item(intI).Item("aIdDes_me")
                        drvNvo.Item("aCveTra_me") = mdavCdx5.Item(intI).Item("aCveTra_me")

                        drvNvo.EndEdit()

                    Next
                End With

                ' As with mdavCdx4, the filter is reset only on success.
                mdavCdx5.RowFilter = String.Empty

            Catch ex As Exception

            End Try

            Try
                With Me
                    ' The copy follows the same pattern: one new davCdx6 row for each visible
                    ' mdavCdx6 row, with six columns copied.
                    For intI = 0 To mdavCdx6.Count - 1

                        drvNvo = davCdx6.AddNew()

                        drvNvo.Item("aInsDm_me") = mdavCdx6.Item(intI).Item("aInsDm_me")
                        drvNvo.Item("aUniPesMer_me") = mdavCdx6.Item(intI).Item("aUniPesMer_me")
                        drvNvo.Item("aPesBruMer_me") = mdavCdx6.Item(intI).Item("aPesBruMer_me")
                        drvNvo.Item("aPesNetMer_me") = mdavCdx6.Item(intI).Item("aPesNetMer_me")
                        drvNvo.Item("aPesTarMer_me") = mdavCdx6.Item(intI).Item("aPesTarMer_me")
                        drvNvo.Item("aNumPieMer_me") = mdavCdx6.Item(intI).Item("aNumPieMer_me")

                        drvNvo.EndEdit()

                    Next
                End With

                ' As with the other child views, the filter is reset only when every row copied
                ' without error.
                mdavCdx6.RowFilter = String.Empty

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
        ' The grids are set up after all the copies, whether or not any of them failed.
        Call Inicializa_Grids()
    End Sub

    ''' <summary>
    ''' This maps the unsuffixed invoice columns of mdavCdx0 (aIns, aTxt, aCan, aUco, aUni, aExt)
    ''' onto the matching _me columns of davCdx2. Columns not listed keep whatever values AddNew
    ''' gives them.
    ''' </summary>
    Private Sub Asigna_me0()
        ' When mdavCdx0 is empty, no rows are added, but the label below is still refreshed.
        If mdavCdx0.Count > 0 Then
            Dim drvNvo As DataRowView
            Try
                davCdx2 = davCdx2

                mdavCdx0 = mdavCdx0

                With Me
                    ' One failing row aborts the rest, because the Try wraps the whole loop.
                    For intI = 0 To mdavCdx0.Count - 1
                        drvNvo = davCdx2.AddNew()
                        drvNvo.BeginEdit()

                        drvNvo.Item("aIns_me") = mdavCdx0.Item(intI).Item("aIns")
                        drvNvo.Item("aTxt_me") = mdavCdx0.Item(intI).Item("aTxt")
                        drvNvo.Item("aCan_me") = mdavCdx0.Item(intI).Item("aCan")
                        drvNvo.Item("aUco_me") = mdavCdx0.Item(intI).Item("aUco")
                        drvNvo.Item("aUni_me") = mdavCdx0.Item(intI).Item("aUni")
                        drvNvo.Item("aExt_me") = mdavCdx0.Item(intI).Item("aExt")

                        drvNvo.EndEdit()

                    Next
                End With

            Catch ex As Exception
            End Try
        End If
        ' The count covers every row in davCdx2, including rows that were there before this call.
        lblReg_Me.Text = davCdx2.Count.ToString

    End Sub
    '***************************************************************************************
    '   Controles de pestaña Transporte
    '***************************************************************************************
    Private Sub Asigna_tr()
        txtPerSct_Tr.Text = mTipPerSct_tr
        txtNumPerSct_Tr.Text = mNumPerSct_tr
        txtConVeh_Tr.Text = mCnfVeh_tr
        txtPlaVeh_Tr.Text = mPlaVeh_tr
        Try
            ' The combo index is the year's offset from 1960, so "2015" gives 55. Val of
            ' non-numeric text is 0, which gives -1960 and falls back to index 60. A result past
            ' the last item also falls back to 60.
            intI = Val(mAnoVeh_tr) - 1960
            If intI < 0 OrElse intI >= cmbAno_Tr.Items.Count Then intI = 60
        Catch ex As Exception
            ' A value too large for an Integer throws during the assignment and lands here, using
            ' the same fallback.
            intI = 60
        End Try
        ' This line is outside the Try, so the fallback index 60 needs the combo to hold at least
        ' 61 items.
        cmbAno_Tr.SelectedIndex = intI
        txtAseRes_Tr.Text = mAsegRes_tr
        txtPolRes_Tr.Text = mPolRes

        txtAseMed_Tr.Text = mAseMed_tr
        txtPolMed_Tr.Text = mPolMed_tr
        txtAseCar_Tr.Text = mAseCar_tr
        txtPolCar_Tr.Text = mPolCar_tr
        ' "N2" gives two decimals with group separators in the current culture, for example
        ' 12500.5 shows as 12,500.50.
        txtPriSeg_Tr.Text = mdecPriSeg_tr.ToString("N2")
        ' The first trailer's four fields are usable only when its plate has a value. An empty
        ' plate disables and blanks all four, so text from an earlier load cannot remain.
        If String.IsNullOrEmpty(mPlaRem_tr) Then

            txtSubTip_Tr.Enabled = False
            txtSubTipDes_Tr.Enabled = False
            txtPlaRem_Tr.Enabled = False
            txtPlaRemDes_Tr.Enabled = False

            txtSubTip_Tr.Text = String.Empty
            txtSubTipDes_Tr.Text = String.Empty
            txtPlaRem_Tr.Text = String.Empty
            txtPlaRemDes_Tr.Text = String.Empty
        Else

            txtSubTip_Tr.Enabled = True
            txtSubTipDes_Tr.Enabled = True
            txtPlaRem_Tr.Enabled = True
            txtPlaRemDes_Tr.Enabled = True

            txtSubTip_Tr.Text = mSubTip_tr
            txtSubTipDes_Tr.Text = mSubTipDes_tr
            txtPlaRem_Tr.Text = mPlaRem_tr
            txtPlaRemDes_Tr.Text = mPlaRemDes_tr
        End If

        ' The second trailer is checked on its own, so it can be enabled even while the first is
        ' disabled.
        If String.IsNullOrEmpty(mPlaRem2_tr) Then

            txtSubTip2_Tr.Enabled = False
            txtSubTipDes2_Tr.Enabled = False
            txtPlaRem2_Tr.Enabled = False
            txtPlaRemDes2_Tr.Enabled = False

            txtSubTip2_Tr.Text = String.Empty
            txtSubTipDes2_Tr.Text = String.Empty
            txtPlaRem2_Tr.Text = String.Empty
            txtPlaRemDes2_Tr.Text = String.Empty
        Else

            txtSubTip2_Tr.Enabled = True
            txtSubTipDes2_Tr.Enabled = True
            txtPlaRem2_Tr.Enabled = True
            txtPlaRemDes2_Tr.Enabled = True

            txtSubTip2_Tr.Text = mSubTip2_tr
            txtSubTipDes2_Tr.Text = mSubTipDes2_tr
            txtPlaRem2_Tr.Text = mPlaRem2_tr
            txtPlaRemDes2_Tr.Text = mPlaRemDes2_tr
        End If

        ' The decimal is assigned through an implicit conversion to text, with culture formatting
        ' and no fixed decimals.
        txtPesoBrutoVeh_Tr.Text = mdecPesoBrut_tr
    End Sub

    '***************************************************************************************
    '   Controles de pestaña Autotransporte
    '***************************************************************************************
    Private Sub Asigna_ft()
        Dim drvNvo As DataRowView
        Try

            With Me
                ' Only rows visible in mdavCdx3 are copied. Every column comes across under the
                ' same name, which is what grdCdx3_Click later reads back.
                For intI = 0 To mdavCdx3.Count - 1
                    drvNvo = davCdx3.AddNew()
                    drvNvo.BeginEdit()

                    drvNvo.Item("aTipFig_ft") = mdavCdx3.Item(intI).Item("aTipFig_ft")
                    drvNvo.Item("aRfcFig_ft") = mdavCdx3.Item(intI).Item("aRfcFig_ft")
                    drvNvo.Item("aNumLic_ft") = mdavCdx3.Item(intI).Item("aNumLic_ft")
                    drvNvo.Item("aNomFig_ft") = mdavCdx3.Item(intI).Item("aNomFig_ft")
                    drvNvo.Item("aRegId_ft") = mdavCdx3.Item(intI).Item("aRegId_ft")
                    drvNvo.Item("aResId_ft") = mdavCdx3.Item(intI).Item("aResId_ft")
                    drvNvo.Item("aParTra_ft") = mdavCdx3.Item(intI).Item("aParTra_ft")
                    drvNvo.Item("aCalle_ft") = mdavCdx3.Item(intI).Item("aCalle_ft")
                    drvNvo.Item("aNumExt_ft") = mdavCdx3.Item(intI).Item("aNumExt_ft")
                    drvNvo.Item("aNumInt_ft") = mdavCdx3.Item(intI).Item("aNumInt_ft")
                    drvNvo.Item("aCol_ft") = mdavCdx3.Item(intI).Item("aCol_ft")
                    drvNvo.Item("aLoc_ft") = mdavCdx3.Item(intI).Item("aLoc_ft")
                    drvNvo.Item("aRef_ft") = mdavCdx3.Item(intI).Item("aRef_ft")
                    drvNvo.Item("aMun_ft") = mdavCdx3.Item(intI).Item("aMun_ft")
                    drvNvo.Item("aEdo_ft") = mdavCdx3.Item(intI).Item("aEdo_ft")
                    drvNvo.Item("aPai_ft") = mdavCdx3.Item(intI).Item("aPai_ft")
                    drvNvo.Item("aCp_ft") = mdavCdx3.Item(intI).Item("aCp_ft")
                    drvNvo.EndEdit()

                    ' The delete button is set on each pass, so it ends up enabled once at least
                    ' one figure row is copied before any failure.
                    btnBor_ft.Enabled = True

                Next
            End With

        Catch ex As Exception
        End Try
    End Sub


    '******************************************************************************
    '   Completa numero de ubicacion
    '******************************************************************************
    Private Sub txtIdeUbi_Ub_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIdeUbi_Ub.LostFocus
        Try
            ' The location id is left-padded with zeros to six characters, so "45" becomes
            ' "000045"; text of six or more characters is left unchanged.
            txtIdeUbi_Ub.Text = txtIdeUbi_Ub.Text.PadLeft(6, "0"c)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbTipUbi_Ub_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipUbi_Ub.SelectedIndexChanged
        ' Origin (index 0) forces the distance to "0.0" and locks it, and destination (index 1)
        ' unlocks it. Any other index, such as -1 when nothing is selected, leaves both boxes as
        ' they were.
        Select Case cmbTipUbi_Ub.SelectedIndex
            Case 0 '["OR - Origen"]
                TxtTipUbi_ubi.Text = "OR"
                txtDisRec_Ub.Text = "0.0"
                txtDisRec_Ub.Enabled = False
            Case 1 '["DE - Destino"]
                TxtTipUbi_ubi.Text = "DE"
                txtDisRec_Ub.Enabled = True
        End Select
    End Sub

    Private Sub cmbIdOri_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIdOri.SelectedIndexChanged
        Try
            ' Mid is 1-based and takes the six characters after a three-character prefix, so an
            ' item such as "OR 000045" yields "000045", the six-digit padded id. A failing
            ' conversion is dropped.
            txtIdOri_Me.Text = Mid(cmbIdOri.SelectedItem, 4, 6)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbIdDes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIdDes.SelectedIndexChanged
        Try
            ' The destination id is cut from the selected item the same way as the origin id: the
            ' six characters after a three-character prefix.
            txtIdDes_Me.Text = Mid(cmbIdDes.SelectedItem, 4, 6)
        Catch ex As Exception
        End Try
    End Sub
End Class
