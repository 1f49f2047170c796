' Starts or resumes a transport waybill (carta porte) capture on this form, and on exit copies
' what was captured back into shared module-level fields. Load first checks the extra database
' tables. If any of the three saved views `mdavCdx1`–`mdavCdx3` still has rows, the user can
' resume from them; otherwise `Nueva_CarPor` resets every tab. `btnSalir_Click` checks each
' required section, copies the six `davCdx` views and every field into the `m`-prefixed fields,
' then runs the `Grabar_*` routines. Each catalog picker sets `mTip`, opens `frmFac_CatSat`
' modally, and afterwards reads `mCve`/`mDes`.
Option Strict Off
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports System.Data.sqlclient
Partial Public Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

    ''' <summary>Mono gives every TextBox an edit menu of its own and shows it before the ContextMenuStrip the designer
    ''' sets (the SAT and saved-record pickers); it is dropped where a strip is set, as .NET has none.</summary>
    Private Sub Quitar_MenuEdicion(ByVal ctlPadre As Control)
        ' Walks the whole control tree depth-first. Only TextBoxes that have a ContextMenuStrip
        ' lose their ContextMenu, so TextBoxes without a picker keep it.
        For Each ctl As Control In ctlPadre.Controls
            If TypeOf ctl Is TextBox AndAlso ctl.ContextMenuStrip IsNot Nothing Then ctl.ContextMenu = Nothing
            ' The recursion is needed because the TextBoxes sit inside tab pages and group boxes,
            ' not directly on the form.
            Quitar_MenuEdicion(ctl)
        Next
    End Sub

    Private Sub frmFac_AltaCartaPorte_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Quitar_MenuEdicion(Me)
        ' If the extra tables can't be prepared, the form closes at once, and `Exit Sub` keeps the
        ' rest of Load from touching controls on a closing form.
        If RevisarBDOpe() = False Then
            MsgBox("Error al crear las tablas adicionales para carta porte.")
            Close()
            Exit Sub
        End If
        ' The pages are copied into an ArrayList first, because removing from `TabPages` while
        ' enumerating that same collection would throw. Pages are matched by their caption text,
        ' so renaming a caption would keep that tab on screen.
        For Each pagina As TabPage In New System.Collections.ArrayList(TabControl2.TabPages)
            If pagina.Text = "Marítimo" Or pagina.Text = "Aéreo" Or pagina.Text = "Ferroviario" Then
                TabControl2.TabPages.Remove(pagina)
            End If
        Next
        Label80.ForeColor = SystemColors.ControlText
        Label79.ForeColor = SystemColors.ControlText
        Label36.ForeColor = SystemColors.ControlText
        Label38.ForeColor = SystemColors.ControlText
        txtSubTip_Tr.Enabled = False
        txtPlaRem_Tr.Enabled = False
        txtPlaRemDes_Tr.Enabled = False
        txtSubTip2_Tr.Enabled = False
        txtPlaRem2_Tr.Enabled = False
        txtPlaRemDes2_Tr.Enabled = False

        ' Rows in any saved view mean an earlier capture is still in memory. The question defaults
        ' to the second button (No), so pressing Enter restores the earlier capture instead of
        ' discarding it.
        If mdavCdx1.Count > 0 Or _
            mdavCdx2.Count > 0 Or _
            mdavCdx3.Count > 0 Then
            Beep()
            Respuesta = MessageBox.Show("Es una nueva carta Porte ?" + vbCr + vbCr + "Confirmar... " + vbCr, "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            If Respuesta = MsgBoxResult.Yes Then
                Nueva_CarPor()
            Else
                Carga_Anios()
                ' `Carga_Anios` fills the year list starting at 1960, so index 60 selects "2020".
                ' This needs the current year to be 2020 or later, or the index is out of range.
                cmbAno_Tr.SelectedIndex = 60
                Asigna_cp()
                Asigna_tr()
                Exhibe_grid1()
                Asigna_ub()
                Exhibe_grid2()
                Exhibe_grid4()
                Exhibe_grid5()
                Exhibe_grid6()
                Asigna_me()
                ' Restores the merchandise totals and the weight unit that `btnSalir_Click` stored
                ' when the earlier capture was closed.
                txtPesBru_Me.Text = mdecPesBru_me
                txtPesNet_Me.Text = mdecPesNet_me
                txtNumTot_Me.Text = mdecTotMer_me
                txtCarTas_Me.Text = mdecImpTas_me
                txtUniPes_Me.Text = mUniPes_me
                Exhibe_grid3()
                Asigna_ft()
                btnBgi_me.Enabled = False
                btnBct_me.Enabled = False
                btnBdm_me.Enabled = False
                bLoad = False
                Calcular_TotalesMer()
                txtPesoBrutoVeh_Tr.Text = mdecPesoBrut_tr
                ChkRemolq_Tr.CheckState = mChkRemolq_Tr
                Calcular_Distancia()
                txtIdCCP_cp.Text = mIdCCP_cp
            End If
        Else
            Nueva_CarPor()
        End If
        ' `Mid` is 1-based, so this reads the 110th character of `modVecFac`. Only "1" shows the
        ' five picture boxes; any other character, or a shorter string, hides them.
        If Mid(modVecFac, 110, 1) = "1" Then
            picCp.Visible = True
            picUb.Visible = True
            picMe.Visible = True
            picTr.Visible = True
            picFt.Visible = True
        Else
            picCp.Visible = False
            picUb.Visible = False
            picMe.Visible = False
            picTr.Visible = False
            picFt.Visible = False
        End If

        Leer_Generales()
        TabControl1.SelectedTab = TabUbicaciones
        ' `ResizeGrid` takes no argument and works on whichever grid `mGrd` points to. That is why
        ' `mGrd` is reassigned before each of the six calls.
        Dim Redimensionar As New claseResizeForm
        Redimensionar.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx1
        Redimensionar.ResizeGrid()
        mGrd = grdCdx2
        Redimensionar.ResizeGrid()
        mGrd = grdCdx3
        Redimensionar.ResizeGrid()
        mGrd = grdCdx4
        Redimensionar.ResizeGrid()
        mGrd = grdCdx5
        Redimensionar.ResizeGrid()
        mGrd = grdcdx6
        Redimensionar.ResizeGrid()
        Me.CenterToScreen()
        Dim Puntero As New claseLogoSierra
        Puntero.clase_ExhibeLogo()
        ' A missing logo or icon is ignored, so the form still opens without them.
        Try
            PicLogo.Image = Puntero.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = Puntero.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets every tab for a new capture. `intSec` moves through 1, 2 and 3 around each tab's
    ''' combo resets. Setting `cmbTraInt_Cp` to index 0 raises its SelectedIndexChanged handler and
    ''' hides the country fields, but only if the index was not already 0.
    ''' </summary>
    Private Sub Nueva_CarPor()
        intSec = 1
        cmbTraInt_Cp.SelectedIndex = 0
        cmbEntSal_Cp.SelectedIndex = 0
        intSec = 2
        cmbTipUbi_Ub.SelectedIndex = 0
        cmbNavTra_Ub.SelectedIndex = 0
        intSec = 3
        cmbMatPel_Me.SelectedIndex = 0
        Carga_Anios()
        cmbAno_Tr.SelectedIndex = 60
        ' All six "new" flags are raised before the tables are built. Each `Inicializa_*` runs
        ' right before the grid it feeds: Ub→grid1, Me→grid2, MeGi→grid4, MeCt→grid5, MeDm→grid6,
        ' Ft→grid3.
        bolNvoCdx1 = True
        bolNvoCdx2 = True
        bolNvoCdx3 = True
        bolNvoCdx4 = True
        bolNvoCdx5 = True
        bolNvoCdx6 = True
        Inicializa_Ub()
        Exhibe_grid1()
        Inicializa_Me()
        Exhibe_grid2()
        Inicializa_MeGi()
        Exhibe_grid4()
        Inicializa_MeCt()
        Exhibe_grid5()
        Inicializa_MeDm()
        Exhibe_grid6()
        Inicializa_Ft()
        Exhibe_grid3()
        Inicializar_Campos()
        bLoad = False
        ' This tests the module value `mViaEntSal_cp` left by an earlier save, not the "01"
        ' written into `txtViaEnt_Cp` a few lines below. With "02", only GroupBox10 is enabled;
        ' otherwise GroupBoxes 10, 5 and 9 are disabled.
        If mViaEntSal_cp = "02" Then
            GroupBox10.Enabled = True
        Else
            GroupBox10.Enabled = False
            GroupBox5.Enabled = False
            GroupBox9.Enabled = False
        End If
        ' The delete buttons and the merchandise save button start disabled for a new capture.
        btnBor_Ub.Enabled = False
        btnGra_Me.Enabled = False
        btnBor_Me.Enabled = False
        btnBor_ft.Enabled = False
        btnBgi_me.Enabled = False
        btnBct_me.Enabled = False
        btnBdm_me.Enabled = False
        txtViaEnt_Cp.Text = "01"
        txtViaEntDes_Cp.Visible = True
        txtViaEntDes_Cp.Text = "Autotransporte"
        ' A GUID in its default text form has 36 characters. Dropping its first three and
        ' prefixing "CCC" keeps the length at 36. For example, "1a2b3c4d-…" becomes "CCCb3c4d-…".
        mIdCCP_cp = "CCC" & Guid.NewGuid.ToString.Remove(0, 3)
        txtIdCCP_cp.Text = mIdCCP_cp
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' An empty weight unit defaults to "KGM"/"Kilogramo" before any check, so this default is
        ' stored even when the user leaves early.
        If String.IsNullOrEmpty(txtUniPes_Me.Text) Then
            txtUniPes_Me.Text = "KGM"
            txtUniPesDes_Me.Text = "Kilogramo"
        End If
        ' The locations are sorted by type before `Contar_Or` sets `orCount`. Fewer than two
        ' locations, or an `orCount` of 0, fails the check.
        davCdx1.Sort = "aTipUbi_ub Asc"
        Contar_Or()
        Dim intRespuesta As Integer
        If davCdx1.Count < 2 Or
           orCount = 0 Then
            ' In each check, Yes closes the form without copying or saving anything, and No moves
            ' to the tab that needs work and keeps the form open.
            intRespuesta = MessageBox.Show("No se dieron de alta las Ubicaciones requeridas, Origen y/o Destino (minimo 1 de c/u) " + vbCrLf + vbCrLf + "Desea salir de la captura de Carta Porte?", "Ubicaciones", MessageBoxButtons.YesNo)
            If intRespuesta = DialogResult.Yes Then
                Me.Close()
                Exit Sub
            Else
                TabControl1.SelectedTab = TabUbicaciones
                Exit Sub
            End If
        End If
        If davCdx2.Count = 0 Then
            intRespuesta = MessageBox.Show("No se capturaron  Mercancias" + vbCrLf + vbCrLf + "Desea salir de la captura de Carta Porte?", "Mercancias", MessageBoxButtons.YesNo)
            If intRespuesta = DialogResult.Yes Then
                Me.Close()
                Exit Sub
            Else
                TabControl1.SelectedTab = TabMercancias
                Exit Sub
            End If

        End If
        If davCdx3.Count = 0 Then
            intRespuesta = MessageBox.Show("No se capturo informacion de la Figura Transporte" + vbCrLf + vbCrLf + "Desea salir de la captura de Carta Porte?", "FiguraTransporte", MessageBoxButtons.YesNo)
            If intRespuesta = DialogResult.Yes Then
                Me.Close()
                Exit Sub
            Else
                TabControl1.SelectedTab = TabFiguraTransporte
                Exit Sub
            End If
        End If
        If String.IsNullOrEmpty(txtPerSct_Tr.Text) Or
           String.IsNullOrEmpty(txtNumPerSct_Tr.Text) Then
            intRespuesta = MessageBox.Show("No se capturo informacion de Autotransporte" + vbCrLf + vbCrLf + "Desea salir de la captura de Carta Porte?", "AutoTransporte", MessageBoxButtons.YesNo)
            If intRespuesta = DialogResult.Yes Then
                Me.Close()
                Exit Sub
            Else
                TabControl1.SelectedTab = TabTransporte
                Exit Sub
            End If
        End If
        If String.IsNullOrEmpty(txtConVeh_Tr.Text) Or
           String.IsNullOrEmpty(txtPlaVeh_Tr.Text) Or
           String.IsNullOrEmpty(txtPesoBrutoVeh_Tr.Text) Or
           String.IsNullOrEmpty(txtAseRes_Tr.Text) Or
            String.IsNullOrEmpty(txtPolRes_Tr.Text) Then
            intRespuesta = MessageBox.Show("La informacion capturada de Identificacion Vehicular esta incompleta" + vbCrLf + vbCrLf + "Desea salir de la captura de Carta Porte?", "IdentificacionVehicular", MessageBoxButtons.YesNo)
            If intRespuesta = DialogResult.Yes Then
                Me.Close()
                Exit Sub
            Else
                TabControl1.SelectedTab = TabTransporte
                Exit Sub
            End If
        End If
        ' Filters are cleared so the stored views expose every row, not just the subset shown
        ' last. The `mdav` fields receive the same DataView objects, not copies.
        davCdx4.RowFilter = ""
        davCdx5.RowFilter = ""
        davCdx6.RowFilter = ""
        mdavCdx1 = davCdx1
        mdavCdx2 = davCdx2
        mdavCdx3 = davCdx3
        mdavCdx4 = davCdx4
        mdavCdx5 = davCdx5
        mdavCdx6 = davCdx6
        mTraInt_cp = cmbTraInt_Cp.SelectedItem
        mEntSal_cp = cmbEntSal_Cp.SelectedItem
        mCvePai_cp = txtCvePai_Cp.Text.Trim
        mViaEntSal_cp = txtViaEnt_Cp.Text.Trim
        ' With Option Strict Off, text converts to Decimal implicitly. Empty or non-numeric text
        ' throws, and the Catch stores 0. For example, "" gives 0 and "15.5" gives 15.5.
        Try
            mdecDistRec_cp = txtDisRec_Cp.Text
        Catch ex As Exception
            mdecDistRec_cp = 0
        End Try
        Try
            mdecPesBru_me = txtPesBru_Me.Text
        Catch ex As Exception
            mdecPesBru_me = 0
        End Try
        Try
            mdecPesNet_me = txtPesNet_Me.Text
        Catch ex As Exception
            mdecPesNet_me = 0
        End Try
        Try
            mdecTotMer_me = txtNumTot_Me.Text
        Catch ex As Exception
            mdecTotMer_me = 0
        End Try
        Try
            mdecImpTas_me = txtCarTas_Me.Text
        Catch ex As Exception
            mdecImpTas_me = 0
        End Try
        mUniPes_me = txtUniPes_Me.Text.Trim
        mTipPerSct_tr = txtPerSct_Tr.Text.Trim
        mNumPerSct_tr = txtNumPerSct_Tr.Text.Trim
        mCnfVeh_tr = txtConVeh_Tr.Text.Trim
        mPlaVeh_tr = txtPlaVeh_Tr.Text.Trim
        ' The selected year item is stored as the vehicle year. Both load paths rebuild the year
        ' list, so restoring works by index rather than by this value.
        mAnoVeh_tr = cmbAno_Tr.SelectedItem
        mAsegRes_tr = txtAseRes_Tr.Text.Trim
        mPolRes = txtPolRes_Tr.Text.Trim
        mAseMed_tr = txtAseMed_Tr.Text.Trim
        mPolMed_tr = txtPolMed_Tr.Text.Trim
        mAseCar_tr = txtAseCar_Tr.Text.Trim
        mPolCar_tr = txtPolCar_Tr.Text.Trim
        mSubTip_tr = txtSubTip_Tr.Text.Trim
        mPlaRem_tr = txtPlaRem_Tr.Text.Trim
        mSubTip2_tr = txtSubTip2_Tr.Text.Trim
        mPlaRem2_tr = txtPlaRem2_Tr.Text.Trim
        ' Distance is recalculated from the current location rows before the trailer descriptions
        ' are read and the data is saved.
        Calcular_Distancia()
        mSubTipDes_tr = txtSubTipDes_Tr.Text.Trim
        mPlaRemDes_tr = txtPlaRemDes_Tr.Text.Trim
        mSubTipDes2_tr = txtSubTipDes2_Tr.Text.Trim
        mPlaRemDes2_tr = txtPlaRemDes2_Tr.Text.Trim
        ' All commas are stripped before parsing, so "12,500.75" gives 12500.75. When parsing
        ' fails, `TryParse` leaves `mdecPesoBrut_tr` at 0.
        Decimal.TryParse(txtPesoBrutoVeh_Tr.Text.Replace(",", ""), mdecPesoBrut_tr)
        ' The combined vehicular weight adds `decPesBru` to the vehicle's own gross weight. For
        ' example, 8000 plus 12500.75 gives 20500.75.
        mdecPesoBrutVehicular_tr = decPesBru + mdecPesoBrut_tr
        ' General data is saved first, then transport. A trailer is saved only when the trailer
        ' box is checked and that trailer's plate is filled, so trailer 2 can be saved without
        ' trailer 1.
        Grabar_Generales()
        Grabar_Transporte_Bd()
        If ChkRemolq_Tr.Checked = True Then
            If Not String.IsNullOrEmpty(txtPlaRem_Tr.Text) Then
                Grabar_Remolque_Transporte_Bd(1)
            End If
            If Not String.IsNullOrEmpty(txtPlaRem2_Tr.Text) Then
                Grabar_Remolque_Transporte_Bd(2)
            End If
        End If
        ' The check state is kept so Load can put it back on `ChkRemolq_Tr` when the capture is
        ' resumed.
        mChkRemolq_Tr = ChkRemolq_Tr.CheckState
        Try
            mdecPriSeg_tr = txtPriSeg_Tr.Text.Trim(","c)
        Catch ex As Exception
            mdecPriSeg_tr = 0
        End Try
        Close()
    End Sub

    ''' <summary>
    ''' Index 0 hides the entry/exit combo and the country fields. Index 1 shows them, but does not
    ''' re-show the country description, which only the country picker makes visible. Any other
    ''' index changes nothing.
    ''' </summary>
    Private Sub cmbTraInt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTraInt_Cp.SelectedIndexChanged
        Select Case cmbTraInt_Cp.SelectedIndex
            Case 0
                cmbEntSal_Cp.Visible = False
                txtViaEnt_Cp.Visible = True
                txtCvePai_Cp.Visible = False
                Label2.Visible = False
                Label35.Visible = False
                Label3.Visible = True
                txtDesPai_Cp.Visible = False
                txtDisRec_Cp.Visible = True
            Case 1
                cmbEntSal_Cp.Visible = True
                txtViaEnt_Cp.Visible = True
                txtDisRec_Cp.Visible = True
                txtCvePai_Cp.Visible = True
                Label2.Visible = True
                Label35.Visible = True
                Label3.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Appends one item per year from 1960 to the current year, so item i is 1960 + i. Each call
    ''' adds to any items already present, and each Load path calls it exactly once.
    ''' </summary>
    Private Sub Carga_Anios()
        For intI = 1960 To Today.Year
            Try
                cmbAno_Tr.Items.Add(intI.ToString)
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Country picker for the waybill header, with `mTip` 0. If `mCve` comes back empty, the
    ''' current key and description are left unchanged.
    ''' </summary>
    Private Sub ConsultarPaisesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPaisesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Consultar As New frmFac_CatSat
        mTip = 0
        Consultar.ShowDialog()
        Consultar.Dispose()
        Cursor.Current = Cursors.Default
        If mCve <> "" Then
            txtCvePai_Cp.Text = mCve
            txtDesPai_Cp.Text = mDes
            txtDesPai_Cp.Visible = True
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Uses the same catalog selector as the country pickers (`mTip` 0), but fills the location's
    ''' fiscal-residence fields.
    ''' </summary>
    Private Sub ConsultarResidenciaFisaclToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarResidenciaFisaclToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Consultar As New frmFac_CatSat
        mTip = 0
        Consultar.ShowDialog()
        Consultar.Dispose()
        Cursor.Current = Cursors.Default
        If mCve <> "" Then
            txtCveResFis_Ub.Text = mCve
            txtDesResFis_Ub.Text = mDes
            txtDesResFis_Ub.Visible = True
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' `mTip` 1, filling the location's `txtNumEst_Ub`/`txtNomEst_Ub` pair.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Consultar As New frmFac_CatSat
        mTip = 1
        Consultar.ShowDialog()
        Consultar.Dispose()
        Cursor.Current = Cursors.Default
        If mCve <> "" Then
            txtNumEst_Ub.Text = mCve
            txtNomEst_Ub.Text = mDes
            txtNomEst_Ub.Visible = True
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' `mTip` 2, filling `txtTipEst_Ub` and its description.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Consultar As New frmFac_CatSat
        mTip = 2
        Consultar.ShowDialog()
        Consultar.Dispose()
        Cursor.Current = Cursors.Default
        If mCve <> "" Then
            txtTipEst_Ub.Text = mCve
            txtTipEstDes_Ub.Text = mDes
            txtTipEstDes_Ub.Visible = True
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' One handler serves two menu items. Both fill the location's country key and description
    ''' through `mTip` 0.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click, ConsultarPaisesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Consultar As New frmFac_CatSat
        mTip = 0
        Consultar.ShowDialog()
        Consultar.Dispose()
        Cursor.Current = Cursors.Default
        If mCve <> "" Then
            txtPaiCve_Ub.Text = mCve
            txtPaiDes_Ub.Text = mDes
            txtPaiDes_Ub.Visible = True
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' `mTip` 3 fills the weight unit. This can replace the "KGM" default set on exit.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Consultar As New frmFac_CatSat
        mTip = 3
        Consultar.ShowDialog()
        Consultar.Dispose()
        Cursor.Current = Cursors.Default
        If mCve <> "" Then
            txtUniPes_Me.Text = mCve
            txtUniPesDes_Me.Text = mDes
            txtUniPesDes_Me.Visible = True
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' `mTip` 4 fills `txtBieTra_Me` and its description on the merchandise tab.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Consultar As New frmFac_CatSat
        mTip = 4
        Consultar.ShowDialog()
        Consultar.Dispose()
        Cursor.Current = Cursors.Default
        If mCve <> "" Then
            txtBieTra_Me.Text = mCve
            txtBieTraDes_Me.Text = mDes
            txtBieTraDes_Me.Visible = True
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
