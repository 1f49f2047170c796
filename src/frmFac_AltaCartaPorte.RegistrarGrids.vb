' Moves data typed into the form's text boxes into DataView-backed grids, then saves each grid.
' Registrar_EnGrid2 and Registrar_EnGrid3 follow the same steps. A Boolean flag (bolNvoCdx2,
' bolNvoCdx3) decides whether to append a new row or overwrite the grid's current row. A save call
' follows, the capture fields are reinitialized, and the flag is set back to True. Exhibe_grid3
' loads the OpeCaPoFt table into grdCdx3 and davCdx3, which Registrar_EnGrid3 later writes to by
' grid index. Three click handlers fill the location, merchandise and transport-figure fields with
' fixed sample values.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Math
#End Region

Partial Public Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

#Region "Mover entre grids"

    'grid cfdis de carta porte
    Private Sub Registrar_EnGrid2()
        ' When bolNvoCdx2 is True a row is appended through davCdx2.AddNew; when it is False the
        ' row at grdCdx2.CurrentRowIndex is overwritten. Both paths end by setting the flag back
        ' to True, so an edit needs it set to False before each call.
        Select Case bolNvoCdx2
            Case True 'Nuevo
                'Crear renglón y capturar datos en el grid
                Dim drwServ As DataRowView = davCdx2.AddNew
                With drwServ
                    ' BeginEdit and EndEdit bracket the fills, so the new row reaches the view's
                    ' table only once, at EndEdit.
                    .BeginEdit()
                    ' The invoice column starts empty on a new row; nothing in this method fills
                    ' it.
                    .Item("aFac_me") = "" 'Factura
                    ' Each field has its own Try, so one bad value falls back to a default ("" or
                    ' 0) and the remaining fields are still filled.
                    Try
                        .Item("aUniPes_me") = txtUniPes_Me.Text.Trim
                    Catch ex As Exception
                        .Item("aUniPes_me") = ""
                    End Try
                    Try
                        .Item("aIns_me") = modClaveIns
                    Catch ex As Exception
                        .Item("aIns_me") = ""
                    End Try
                    Try
                        .Item("aTxt_me") = lblIns.Text.Trim
                    Catch ex As Exception
                        .Item("aTxt_me") = ""
                    End Try
                    Try
                        ' CDec parses with the current culture. An empty or non-numeric box
                        ' throws, and the catch stores 0: "" gives 0, "1" gives 1. aCanMer_me
                        ' below also reads txtCanMer_Me, so a new row holds the same quantity in
                        ' both columns.
                        .Item("aCan_me") = CDec(txtCanMer_Me.Text)
                    Catch ex As Exception
                        .Item("aCan_me") = 0
                    End Try
                    Try
                        ' aUco_me and, further down, aCveUni_me both take txtCveUni_Me.
                        .Item("aUco_me") = txtCveUni_Me.Text.Trim
                    Catch ex As Exception
                        .Item("aUco_me") = ""
                    End Try
                    Try
                        .Item("aCvePro_me") = txtBieTra_Me.Text.Trim
                    Catch ex As Exception
                        .Item("aCvePro_me") = ""
                    End Try
                    Try
                        .Item("aCveStc_me") = txtCveStc_Me.Text.Trim
                    Catch ex As Exception
                        .Item("aCveStc_me") = ""
                    End Try
                    Try
                        .Item("aDesMer_me") = TxtDesMer_Me.Text.Trim
                    Catch ex As Exception
                        .Item("aDesMer_me") = ""
                    End Try
                    Try
                        .Item("aCanMer_me") = CDec(txtCanMer_Me.Text)
                    Catch ex As Exception
                        .Item("aCanMer_me") = 0
                    End Try
                    Try
                        .Item("aCveUni_me") = txtCveUni_Me.Text.Trim
                    Catch ex As Exception
                        .Item("aCveUni_me") = ""
                    End Try
                    Try
                        .Item("aUniMer_me") = TxtUniMer_Me.Text.Trim
                    Catch ex As Exception
                        .Item("aUniMer_me") = ""
                    End Try
                    Try
                        .Item("aDim_me") = txtDimMer_Me.Text.Trim
                    Catch ex As Exception
                        .Item("aDim_me") = ""
                    End Try
                    ' The checkbox becomes 0 (unchecked) or 1 (checked) in the form-level intMp
                    ' before it is stored in aCmp_me.
                    Select Case chkMp.Checked
                        Case False
                            intMp = 0
                        Case True
                            intMp = 1
                    End Select
                    Try
                        .Item("aCmp_me") = intMp
                    Catch ex As Exception
                        .Item("aCmp_me") = 0
                    End Try
                    Try
                        ' Stores the list position, not the text. With nothing selected,
                        ' SelectedIndex is -1 and is stored as is, so the "No" fallback applies
                        ' only if the assignment itself throws.
                        .Item("aMatPel_me") = cmbMatPel_Me.SelectedIndex
                    Catch ex As Exception
                        .Item("aMatPel_me") = "No"
                    End Try
                    Try
                        ' Stores the selected list item itself, next to the index stored in
                        ' aMatPel_me.
                        .Item("aMatPelDes_me") = cmbMatPel_Me.SelectedItem
                    Catch ex As Exception
                        .Item("aMatPelDes_me") = "No"
                    End Try
                    Try
                        .Item("aCveMpe_me") = txtCveMpe_Me.Text.Trim
                    Catch ex As Exception
                        .Item("aCveMpe_me") = ""
                    End Try
                    Try
                        .Item("aCveEmb_me") = txtEmbMer_me.Text.Trim
                    Catch ex As Exception
                        .Item("aCveEmb_me") = ""
                    End Try
                    Try
                        .Item("aDesEmb_me") = txtEmbMerDes_me.Text.Trim
                    Catch ex As Exception
                        .Item("aDesEmb_me") = ""
                    End Try
                    Try
                        .Item("aPesKgm_me") = CDec(txtPesKgm_Me.Text)
                    Catch ex As Exception
                        .Item("aPesKgm_me") = 0
                    End Try
                    Try
                        ' Under a culture whose group separator is a comma, CDec("150,000.00")
                        ' gives 150000.00, the sample value from picMe_Click; text it cannot parse
                        ' stores 0.
                        .Item("aValMer_me") = CDec(txtValMer_Me.Text)
                    Catch ex As Exception
                        .Item("aValMer_me") = 0
                    End Try
                    Try
                        .Item("aMonMer_me") = txtMonMer_Me.Text.Trim
                    Catch ex As Exception
                        .Item("aMonMer_me") = ""
                    End Try
                    Try
                        .Item("aFraAra_me") = txtFraAra_Me.Text.Trim
                    Catch ex As Exception
                        .Item("aFraAra_me") = ""
                    End Try
                    Try
                        .Item("aUuid_me") = txtUuiCom_Me.Text.Trim
                    Catch ex As Exception
                        .Item("aUuid_me") = ""
                    End Try
                    Try
                        .Item("aPedImp_me") = txtNumPed_Me.Text.Trim
                    Catch ex As Exception
                        .Item("aPedImp_me") = ""
                    End Try
                    ' Commits the pending AddNew row into the view's table.
                    .EndEdit()
                End With
            ' Every write on the edit path targets the view row at the grid's current index, so
            ' grdCdx2 and davCdx2 must list rows in the same order.
            Case False
                'Modificar renglón en el grid
                Try
                    ' A single outer Try guards this block. If the index or a column fails, the
                    ' remaining writes are skipped silently, but the save and reset steps below
                    ' still run. Only the numeric fields have an inner Try that falls back to 0.
                    davCdx2(grdCdx2.CurrentRowIndex)("aUniPes_me") = txtUniPes_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aCvePro_me") = txtBieTra_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aCveStc_me") = txtCveStc_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aDesMer_me") = TxtDesMer_Me.Text.Trim
                    Try
                        davCdx2(grdCdx2.CurrentRowIndex)("aCanMer_me") = CDec(txtCanMer_Me.Text)
                    Catch ex As Exception
                        davCdx2(grdCdx2.CurrentRowIndex)("aCanMer_me") = 0
                    End Try
                    davCdx2(grdCdx2.CurrentRowIndex)("aCveUni_me") = txtCveUni_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aUniMer_me") = TxtUniMer_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aDim_me") = txtDimMer_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aCveMpe_me") = txtCveMpe_Me.Text.Trim
                    ' intMp is recomputed from chkMp, and the same 0 or 1 is written to both
                    ' aCmp_me and aMatPel_me below.
                    Select Case chkMp.Checked
                        Case False
                            intMp = 0
                            chkMp.Checked = False
                        Case True
                            intMp = 1
                            chkMp.Checked = True
                    End Select
                    davCdx2(grdCdx2.CurrentRowIndex)("aCmp_me") = intMp
                    davCdx2(grdCdx2.CurrentRowIndex)("aMatPel_me") = intMp
                    davCdx2(grdCdx2.CurrentRowIndex)("aMatPelDes_me") = cmbMatPel_Me.SelectedItem
                    davCdx2(grdCdx2.CurrentRowIndex)("aCveMpe_me") = txtCveMpe_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aCveEmb_me") = txtEmbMer_me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aDesEmb_me") = txtEmbMerDes_me.Text.Trim
                    Try
                        davCdx2(grdCdx2.CurrentRowIndex)("aPesKgm_me") = CDec(txtPesKgm_Me.Text)
                    Catch ex As Exception
                        davCdx2(grdCdx2.CurrentRowIndex)("aPesKgm_me") = 0
                    End Try
                    Try
                        davCdx2(grdCdx2.CurrentRowIndex)("aValMer_me") = CDec(txtValMer_Me.Text)
                    Catch ex As Exception
                        davCdx2(grdCdx2.CurrentRowIndex)("aValMer_me") = 0
                    End Try
                    davCdx2(grdCdx2.CurrentRowIndex)("aMonMer_me") = txtMonMer_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aFraAra_me") = txtFraAra_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aUuid_me") = txtUuiCom_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aPedImp_me") = txtNumPed_Me.Text.Trim
                    ' The guide, transport, origin/destination and weight columns from here to
                    ' aNumPieMer_me are written only on this edit path; the new-row branch does
                    ' not set them.
                    davCdx2(grdCdx2.CurrentRowIndex)("aNumGui_me") = txtNumGui_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aDesGui_me") = txtDesGui_Me.Text.Trim
                    Try
                        davCdx2(grdCdx2.CurrentRowIndex)("aPesGui_me") = CDec(txtPesGui_Me.Text)
                    Catch ex As Exception
                        davCdx2(grdCdx2.CurrentRowIndex)("aPesGui_me") = 0
                    End Try
                    Try
                        davCdx2(grdCdx2.CurrentRowIndex)("aCanTra_me") = CDec(txtCanTra_Me.Text)
                    Catch ex As Exception
                        davCdx2(grdCdx2.CurrentRowIndex)("aCanTra_me") = 0
                    End Try
                    davCdx2(grdCdx2.CurrentRowIndex)("aIdOri_me") = txtIdOri_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aIdDes_me") = txtIdDes_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aCveTra_me") = txtCveTra_Me.Text.Trim
                    davCdx2(grdCdx2.CurrentRowIndex)("aUniPesMer_me") = txtUniPesMer_Me.Text.Trim
                    Try
                        ' Gross, net and tare weights are parsed separately. With the sample data,
                        ' 650.250, 620.250 and 30.000 are stored as given.
                        davCdx2(grdCdx2.CurrentRowIndex)("aPesBruMer_me") = CDec(txtPesBruMer_Me.Text)
                    Catch ex As Exception
                        davCdx2(grdCdx2.CurrentRowIndex)("aPesBruMer_me") = 0
                    End Try
                    Try
                        davCdx2(grdCdx2.CurrentRowIndex)("aPesNetMer_me") = CDec(txtPesNetMer_Me.Text)
                    Catch ex As Exception
                        davCdx2(grdCdx2.CurrentRowIndex)("aPesNetMer_me") = 0
                    End Try
                    Try
                        davCdx2(grdCdx2.CurrentRowIndex)("aPesTarMer_me") = CDec(txtPesTarMer_Me.Text)
                    Catch ex As Exception
                        davCdx2(grdCdx2.CurrentRowIndex)("aPesTarMer_me") = 0
                    End Try
                    Try
                        ' The piece count goes through CDec like the weights, so "1" becomes 1 and
                        ' an empty box becomes 0.
                        davCdx2(grdCdx2.CurrentRowIndex)("aNumPieMer_me") = CDec(txtNumPieMer_Me.Text)
                    Catch ex As Exception
                        davCdx2(grdCdx2.CurrentRowIndex)("aNumPieMer_me") = 0
                    End Try
                Catch excepc As Exception
                End Try
        End Select
        ' mdavCdx0 now refers to the same DataView object just edited, not a copy, before
        ' Grabar_Insumo_Bd runs.
        mdavCdx0 = davCdx2
        ' Saving runs before the Inicializa_ calls, while the capture boxes still hold the values
        ' just written to the grid.
        Grabar_Insumo_Bd()
        Inicializa_Me() 'Recargar
        Inicializa_MeGi()
        Inicializa_MeCt()
        Inicializa_MeDm()
        ' The form returns to add mode whichever branch ran.
        bolNvoCdx2 = True 'Se va a capturar un nuevo renglón!
    End Sub

#End Region

#Region "Exhibe grids"

    ''' <summary>
    ''' Loads OpeCaPoFt into table tabCdx3, binds grdCdx3 to it and keeps its DefaultView in
    ''' davCdx3. Registrar_EnGrid3 indexes that view by grid row.
    ''' </summary>
    Private Sub Exhibe_grid3()
        'Me va a tronar pues no tengo la conexion al servidor
        Try
            cnnBDCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDCdx3.Open()
            ' The aliases rename OpeCaPoFt_* columns to the a*_ft names that Registrar_EnGrid3
            ' writes. OpeCaPoFt_ResFis_ft becomes aResId_ft, and the postal code is read from
            ' OpeCaPoMe_Cp_ft.
            strCdx3 = "SELECT OpeCaPoFt_Con AS aCon, OpeCaPoFt_Fac_ft AS aFac_ft, OpeCaPoFt_TipFig_ft AS aTipFig_ft, OpeCaPoFt_RfcFig_ft AS aRfcFig_ft, OpeCaPoFt_NumLic_ft AS aNumLic_ft, OpeCaPoFt_NomFig_ft AS aNomFig_ft, OpeCaPoFt_RegId_ft AS aRegId_ft, OpeCaPoFt_ResFis_ft AS aResId_ft, OpeCaPoFt_ParTra_ft AS aParTra_ft, OpeCaPoFt_Calle_ft AS aCalle_ft, OpeCaPoFt_NumExt_ft AS aNumExt_ft, OpeCaPoFt_NumInt_ft AS aNumInt_ft, OpeCaPoFt_Col_ft AS aCol_ft, OpeCaPoFt_Loc_ft AS aLoc_ft, OpeCaPoFt_Ref_ft AS aRef_ft, OpeCaPoFt_Mun_ft AS aMun_ft, OpeCaPoFt_Edo_ft AS aEdo_ft, OpeCaPoFt_Pai_ft AS aPai_ft, OpeCaPoMe_Cp_ft AS aCp_ft FROM OpeCaPoFt"
            dapCdx3 = New SqlClient.SqlDataAdapter(strCdx3, cnnBDCdx3)
            dasCdx3 = New DataSet
            ' The connection is already open, so Fill uses it and leaves it open for the Finally
            ' block to close.
            dapCdx3.Fill(dasCdx3, "tabCdx3")
            If Not dasCdx3 Is Nothing Then
                ' A bound DataTable is shown through its DefaultView, the same object stored in
                ' davCdx3, so grid row indexes match view indexes.
                grdCdx3.DataSource = dasCdx3.Tables("tabCdx3")
                davCdx3 = dasCdx3.Tables("tabCdx3").DefaultView
            End If
        Catch excepc As Exception
            ' The VB runtime fills Err.Number and Err.Description from the caught exception.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Disposing the adapter and DataSet does not empty the loaded table, so the grid and
            ' davCdx3 keep their rows after the connection closes.
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDCdx3.Close()
            cnnBDCdx3.Dispose()
        End Try
        ' lblReg_Ft shows how many rows the view holds.
        lblReg_Ft.Text = davCdx3.Count.ToString
    End Sub

#End Region

#Region "Registrar en grids con otros grids"

    ''' <summary>
    ''' Follows the same add-or-edit steps as Registrar_EnGrid2, for transport-figure fields in
    ''' davCdx3, with bolNvoCdx3 choosing the branch. All values are stored as trimmed text without
    ''' parsing, so there are no per-field fallbacks.
    ''' </summary>
    Private Sub Registrar_EnGrid3()
        Select Case bolNvoCdx3
            Case True 'Nuevo
                ' One Try covers the whole new row. A failure shows the exception message and
                ' leaves later fields unset, yet the save below still runs.
                Try
                    Dim drwServ As DataRowView = davCdx3.AddNew
                    With drwServ
                        .BeginEdit()
                        .Item("aFac_ft") = ""
                        .Item("aTipFig_ft") = txtTipFig_ft.Text.Trim
                        .Item("aRfcFig_ft") = txtRfcFig_ft.Text.Trim
                        .Item("aNumLic_ft") = txtNumLic_ft.Text.Trim
                        .Item("aNomFig_ft") = txtNomFig_ft.Text.Trim
                        .Item("aRegId_ft") = txtRegId_ft.Text.Trim
                        ' txtResFis_ft is stored under aResId_ft, the alias Exhibe_grid3 gives to
                        ' OpeCaPoFt_ResFis_ft.
                        .Item("aResId_ft") = txtResFis_ft.Text.Trim
                        .Item("aParTra_ft") = txtParTra_ft.Text.Trim
                        .Item("aCalle_ft") = txtCalle_ft.Text.Trim
                        .Item("aNumExt_ft") = txtNumExt_ft.Text.Trim
                        .Item("aNumInt_ft") = txtNumInt_ft.Text.Trim
                        .Item("aCol_ft") = txtCol_ft.Text.Trim
                        .Item("aLoc_ft") = txtCveLoc_ft.Text.Trim
                        .Item("aRef_ft") = txtRef_ft.Text.Trim
                        .Item("aMun_ft") = txtCveMun_ft.Text.Trim
                        .Item("aEdo_ft") = txtEdo_ft.Text.Trim
                        .Item("aPai_ft") = txtPai_ft.Text.Trim
                        .Item("aCp_ft") = txtCp_ft.Text.Trim
                        .EndEdit()
                    End With
                Catch excepc As Exception
                    MessageBox.Show(excepc.Message.ToString)
                End Try
            Case False
                ' This path ignores errors without a message, unlike the new-row path. Writes stop
                ' at the first failure.
                Try
                    ' The row is chosen by grdCdx3.CurrentRowIndex, which lines up with davCdx3
                    ' because the grid shows the table's DefaultView.
                    davCdx3(grdCdx3.CurrentRowIndex)("aTipFig_ft") = txtTipFig_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aRfcFig_ft") = txtRfcFig_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aNumLic_ft") = txtNumLic_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aNomFig_ft") = txtNomFig_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aRegId_ft") = txtRegId_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aResId_ft") = txtResFis_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aParTra_ft") = txtParTra_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aCalle_ft") = txtCalle_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aNumExt_ft") = txtNumExt_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aNumInt_ft") = txtNumInt_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aCol_ft") = txtCol_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aLoc_ft") = txtCveLoc_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aRef_ft") = txtRef_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aMun_ft") = txtCveMun_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aEdo_ft") = txtEdo_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aPai_ft") = txtPai_ft.Text.Trim
                    davCdx3(grdCdx3.CurrentRowIndex)("aCp_ft") = txtCp_ft.Text.Trim
                Catch excepc As Exception
                End Try
        End Select
        ' Saves, calls Inicializa_Ft and returns to add mode, so a later edit needs bolNvoCdx3 set
        ' to False again.
        Grabar_FiguraTransporte_Bd()
        Inicializa_Ft()
        bolNvoCdx3 = True 'Se va a capturar un nuevo renglón!
    End Sub

#End Region

#Region "Boton de autollenado"

    'Boton poner datos ubicaciones
    Private Sub picUb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picUb.Click
        'Ubicaciones
        cmbTipUbi_Ub.SelectedIndex = 0
        ' Only fills the location capture boxes; nothing is added to a grid or saved here. The
        ' identifier 000502 is the same value picMe_Click puts in txtIdDes_Me.
        txtIdeUbi_Ub.Text = "000502"
        txtRfcDes_Ub.Text = "AAA010101AAA"
        txtNomdes_Ub.Text = "TRANSPORTES EJEMPLO SA DE CV"
        txtDisRec_Ub.Text = "525.5"
        txtCalle_Ub.Text = "CALLE EJEMPLO"
        txtNumExt_Ub.Text = "100"
        txtNumInt_Ub.Text = "A"
        txtCol_Ub.Text = "0128"
        txtLoc_Ub.Text = "02"   'Catalogo
        txtRef_Ub.Text = "FRENTE AL PARQUE"
        txtMun_Ub.Text = "002"  'Catalogo
        txtEdo_Ub.Text = "BCN"  'Catalogo
        txtPaiCve_Ub.Text = "MEX" 'Catalogo
        txtCodPos_Ub.Text = "21280"
    End Sub
    'Boton poner datos mercancias
    Private Sub picMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMe.Click
        'Mercancias
        txtUniPes_Me.Text = "KGM"
        ' The sample weights agree with each other: gross 650.250 minus tare 30.000 gives 620.250,
        ' the value also put in txtPesNetMer_Me.
        txtPesNet_Me.Text = "620.250" 'Precargar con la suma de las mercmcias
        txtCarTas_Me.Text = "425.38"

        txtBieTra_Me.Text = "24131510"  'Catalogo
        txtCveStc_Me.Text = "STC001"
        TxtDesMer_Me.Text = "REFRIGERADORES DE MOSTRADOR DE 2 PUERTAS"
        txtCanMer_Me.Text = "1"
        txtCveUni_Me.Text = "H87"
        TxtUniMer_Me.Text = "PIEZA"
        txtDimMer_Me.Text = "59/40/36plg"
        ' Index 0 selects the first list entry, which Registrar_EnGrid2 stores as 0 in aMatPel_me
        ' on a new row.
        cmbMatPel_Me.SelectedIndex = 0  'Catalogo
        chkMp.Checked = False  'dependeria de matpel?
        txtCveMpe_Me.Text = "2857" 'Catalogo
        txtEmbMer_me.Text = "4D"   'Catalogo
        txtEmbMerDes_me.Text = "CAJAS DE MADERA CONTRACHAPADAS"
        txtPesKgm_Me.Text = "650.25"
        ' Includes a thousands separator; Registrar_EnGrid2 converts it with CDec and stores 0 if
        ' the current culture cannot parse it.
        txtValMer_Me.Text = "150,000.00"
        txtMonMer_Me.Text = "MXN"  'Catalogo
        txtFraAra_Me.Text = "8418699999"
        txtUuiCom_Me.Text = "3BABD24C-C26B-4A7E-AB64-4C7A44A4542E"
        txtNumPed_Me.Text = "10 47 3807 8003832"
        txtNumGui_Me.Text = "123456"
        txtDesGui_Me.Text = "REFRIGERADORES DE MOSTRADOR"
        txtPesGui_Me.Text = "650.250"
        txtCanTra_Me.Text = "1"
        ' 000501 and 000502 are the origin and destination ids; 000502 matches txtIdeUbi_Ub from
        ' picUb_Click.
        txtIdOri_Me.Text = "000501"
        txtIdDes_Me.Text = "000502"
        txtCveTra_Me.Text = "01"  'Catalogo
        txtUniPesMer_Me.Text = "KGM"
        txtPesBruMer_Me.Text = "650.250"
        txtPesNetMer_Me.Text = "620.250"
        txtPesTarMer_Me.Text = "30.000"
        txtNumPieMer_Me.Text = "1"
    End Sub

    'Boton poner datos figura de transporte
    Private Sub picFt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picFt.Click
        'Figura de transporte
        txtTipFig_ft.Text = "01"  'Catalogo
        ' Registrar_EnGrid3 stores these values as trimmed text. The colony, locality,
        ' municipality, state, country and postal code values repeat those set in picUb_Click.
        txtRfcFig_ft.Text = "XAXX010101000"
        txtNumLic_ft.Text = "000004"
        txtNomFig_ft.Text = "Juan Ejemplo Ficticio"
        txtRegId_ft.Text = "123456789"
        txtResFis_ft.Text = "MEX" 'Catalogo
        txtParTra_ft.Text = "PT01" 'Catalogo
        txtCalle_ft.Text = "Avenida Ejemplo"
        txtNumExt_ft.Text = "10"
        txtNumInt_ft.Text = "5"
        txtCol_ft.Text = "0128"
        txtCveLoc_ft.Text = "02"  'Catalogo
        txtRef_ft.Text = "Frente al parque"
        txtCveMun_ft.Text = "002" 'Catalogo
        txtEdo_ft.Text = "BCN"   'Catalogo
        txtPai_ft.Text = "MEX"  'Catalogo
        txtCp_ft.Text = "21280"
    End Sub

#End Region

End Class
