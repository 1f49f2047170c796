' Runs the retail sale invoicing form's setup and its line-entry events. Load resets the
' connection flags, reads parameters and the next folio, then reads the last invoice date from the
' server, configures the electronic-invoice controls and resizes the form. Later handlers share
' form-level state: the davCdx rows, the staCnx flag, the bLoad guard and the folio fields. Edits
' to rows, IVA, exchange rate, currency or folio recalculate totals, and when staCnx is "1" they
' rebuild the accounting entry through Crear_PolizaContab.
Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

    Private Sub frmFac_FacturarRetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' The four selected keys start empty so that no earlier warehouse, IVA table, client or
        ' product is carried into this session.
        modClaveAlm = ""
        modClaveIva = ""
        modClaveCli = ""
        modClaveIns = ""

        Msg_Error()
        Cargar_Combos()

        ' All four connection flags start at "0". Later checks against "1" only pass if something
        ' run after this point sets them.
        modStaCnx = "0"
        staCnx = "0"
        staCnxCxc = "0"
        modCnxPol = "0"

        Inicializar_Campos()

        ' Handlers guarded by Not bLoad react to changes from here on, so control changes made
        ' later in Load can fire them.
        bLoad = False

        Leer_ParametrosGrl()
        lblCiu.Text = ""
        Exhibe_Parametros()

        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        lblNomMes.Text = modNomMes

        grdCdx2.CaptionBackColor = Color.Orange

        ' Left-pads the operating month to two digits, e.g. "7" becomes "07"; a two-character
        ' value is unchanged.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
        cmbTip.SelectedIndex = intTipMov
        Carga_controles()

        Autoriza_Opciones()

        cmbTip.Enabled = False

        ' The folio width must be between 6 and 12 digits, otherwise it becomes 8. This runs
        ' before Proceso_LeerFolio because that method pads the folio with it.
        If modintDigFac < 6 Or modintDigFac > 12 Then
            modintDigFac = 8
        End If

        Proceso_LeerFolio()
        ' Proceso_LeerFolio closes the form when the next folio already exists; this exit stops
        ' the rest of Load from running on a closing form.
        If bolExisteDoc Then Exit Sub

        Autoriza_botones()

        banOC = 0
        modPol = 0

        Tool_Tip3()
        Verificar_Pendientes()
        ' Validar_TipoDePoliza runs only when staCnx was set to "1" after the reset above.
        If staCnx = "1" Then
            Validar_TipoDePoliza()
        End If

        If staCnxCxc <> "1" Then
            radCre.Enabled = False
        End If

        Leer_ParametrosGrl()

        ' Characters 56 and 86 of modVecFac act as on/off flags. If either is "1", the issuer must
        ' validate, otherwise the form closes.
        If Mid(modVecFac, 56, 1) = "1" Or Mid(modVecFac, 86, 1) = "1" Then
            If Not Validar_Emisor() Then
                Beep()
                Me.Close()
                Exit Sub
            End If
            grdCdx.AllowSorting = False

            ValidarRfcEInformaciónToolStripMenuItem.Visible = True
        Else
            PicFacEle.Visible = False
            fraFe.Visible = False
            ValidarRfcEInformaciónToolStripMenuItem.Visible = False
            If Mid(modVecFac, 69, 1) = "1" Then
                Beep()
                MessageBox.Show("No tiene habilitado Facturación Electrónica.", "Verifique si es correcto...", MessageBoxButtons.OK, MessageBoxIcon.Question)
            End If
        End If

        'Ruta del directorio
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' On an AMD64 process architecture the 32-bit Program Files folder is used as the base for
        ' the Facturación directory and the logo paths below.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        strDirTxt = strPF + strDirSie + "\Facturación"

        'Obtener fecha del servidor
        cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
        ' The latest date among type F and K documents is read with its own connection, which is
        ' closed and disposed right after the query.
        cnnBDOpeFec.Open()
        strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc " & _
        "WHERE OpeDoc_Tip = " + PreparaStr("F") + " OR OpeDoc_Tip = " + PreparaStr("K")
        cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
        Try
            ' Any exception here falls back to today's date. That includes converting an empty
            ' result when no such documents exist.
            datFecha = cmdFec.ExecuteScalar
        Catch ex As Exception
            datFecha = Today
        End Try

        cnnBDOpeFec.Close()
        cnnBDOpeFec.Dispose()

        'Evitar que factures en meses anteriores
        If datFecha.Year >= CInt(modAno) AndAlso CInt(modMesOpe) < CInt(datFecha.Month.ToString) Then
            ' Only warns when the operating month is earlier than the month of the last invoice,
            ' e.g. modMesOpe "02" against a last invoice in March. lblAut stays visible in that
            ' case and is hidden otherwise.
            MessageBox.Show("El mes " & modMesOpe & " a facturar, es menor que " & vbCr & "el mes " & datFecha.Month.ToString & " en que elaboró la última factura." & vbCr & "no se le permitirá facturar...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCli.Focus()
        Else
            lblAut.Visible = False
        End If

        If modintDigFac < 6 Or modintDigFac > 12 Then
            modintDigFac = 8
        End If

        chkPdfXml()

        If Mid(modVecFac, 66, 1) = "1" Then
        End If

        ''--- Si existe instalado el control de integración a CXC
        If Mid(modVecFac, 68, 1) = "1" Then
        Else
            txtDesCxc.Visible = False
        End If

        ''--- Valida si tiene facturación electrónica
        If Mid(modVecFac, 64, 1) = "1" Then

            If mStaFac = 0 Then
                fraFe.Visible = False
            Else
                lblDemo.Visible = False
            End If
        Else
            lblDemo.Visible = False
        End If

        ''- VALIDAR SI TIENE HABILITADO EL MODULO DE FE
        If Mid(modVecFac, 56, 1) = "1" Then
        Else
            PicFacEle.Visible = False
            picCfd.Visible = False
        End If


        ''--- FACTURA ELECTRONICA (CBB)
        If Mid(modVecFac, 86, 1) = "1" Then
            ' A missing or unreadable logo file is ignored, and picCfd keeps whatever image it
            ' had.
            Try
                picCfd.Image = Image.FromFile(strPF + "\Sistemas SIERRA\Facturación\Logos\CBB.png")
                ToolTip1.SetToolTip(picCfd, "Comprobante Fiscal Digital (CBB)")
            Catch ex As Exception
            End Try
        Else
            '''' FACTURA ELECTRONICA (CFD)
            If Mid(modVecFac, 64, 1) = "1" Then
                Try
                    picCfd.Image = Image.FromFile(strPF + "\Sistemas SIERRA\Facturación\Logos\Cfdi.jpg")
                    ToolTip1.SetToolTip(picCfd, "Comprobante Fiscal Digital (CFD)")
                Catch ex As Exception
                End Try
            Else
                '''' FACTURA ELECTRONICA (CFDI)
                Try
                    picCfd.Image = Image.FromFile(strPF + "\Sistemas SIERRA\Facturación\Logos\Cfd.jpg")
                    ToolTip1.SetToolTip(picCfd, "Comprobante Fiscal Digital por Internet(CFDI)")
                Catch ex As Exception
                End Try
            End If
        End If

        ' Retail sales start on the public client, which makes Asigna_TipMov choose "11".
        txtCli.Text = modCliPub

        ''---- Ventas de RETAIL
        '' Oculta todos los controles del facturado de fe
        GuardarToolStripButton1.Visible = False
        NuevoToolStripButton.Visible = False
        ValidarRfcEInformaciónToolStripMenuItem.Visible = False
        ValidarRfcEInformaciónToolStripMenuItem.Visible = False
        ValidarcorreoElectrónicoToolStripMenuItem.Visible = False
        PortalToolStripMenuItem.Visible = False
        AyudaComoVerificarRfcEnSATToolStripMenuItem1.Visible = False
        ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem.Visible = False
        ConsultarPdfStripButton3.Visible = False
        RegistrarDllToolStripMenuItem.Visible = False
        VerificarToolStripMenuItem.Visible = False
        EliminarToolStripMenuItem.Visible = False



        cmbTip.SelectedIndex = 11
        txtCli.Enabled = False
        lblTitTotal.Visible = False
        lblTotal.Visible = False
        btnImpTkt.Visible = False

        ' The fiscal regime, payment form and payment method come from the stored mint indexes.
        ' The regime cannot be changed here.
        cmbRegFis.Enabled = False
        cmbRegFis.SelectedIndex = mintRegFis
        cmbForPag.SelectedIndex = mintForPag
        cmbMetPag.SelectedIndex = mintMetPag
        txtCtaPag.Text = ""
        If Mid(modVecFac, 78, 1) = "1" Then
            FacturaElectronicaToolStripButton1.Enabled = True
        Else
            FacturaElectronicaToolStripButton1.Enabled = False
        End If
        ' ResizeGrid is called once after pointing the shared mGrd field at each grid, so the
        ' assignment must come before each call.
        Dim mTamForm As New claseResizeForm
        mTamForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        mTamForm.ResizeGrid()
        mGrd = grdCdx2
        mTamForm.ResizeGrid()
        Me.CenterToScreen()
        Dim IconoLogo As New claseLogoSierra
        IconoLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = IconoLogo.clase_picLogo1c
        Catch z As Exception
        End Try

        Try
            Me.Icon = IconoLogo.clase_icon
        Catch z As Exception
        End Try

        ''--- Pasar el foco a Insumo
        txtUpc.Focus()

    End Sub

    Private Sub frmFac_FacturarRetail_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub

    ''' <summary>
    ''' Adds up how many printed lines the rows need, using modCarLin characters per line and
    ''' defaulting to "001" when it is zero. Example with modCarLin "040": a text of 85 characters
    ''' gives Fix(0.9999 + 2.125) = 3. A text of 80 characters gives 2, and an empty one gives 0.
    ''' </summary>
    Private Sub Calcular_decLinFac()
        If Val(modCarLin) = 0 Then
            modCarLin = "001"
        End If
        decLinFac = 0
        grdCdx.CurrentRowIndex = 0
        For intI = 1 To davCdx.Count
            ' Reads the row at the grid's current index and then moves the index to intI. So
            ' iteration i reads row i-1, and the grid's current row is moved as a side effect.
            strLinea = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTxt")
            decLinea = CDec(Fix(0.9999 + Len(strLinea) / Val(modCarLin)))
            decLinFac = decLinFac + decLinea
            grdCdx.CurrentRowIndex = intI
        Next
    End Sub

    ''' <summary>
    ''' The movement type depends only on whether the client is the public client.
    ''' </summary>
    Private Sub Asigna_TipMov()
        If txtCli.Text = modCliPub Then
            strTipoMov = "11"
        Else
            strTipoMov = "3"
        End If
    End Sub

    Private Sub Limpia_Insumo()
        txtTipIns.Text = ""
        txtIns.Text = ""
        txtUpc.Text = ""
        lblIns.Text = ""
        lblExi.Text = ""
        txtCan.Text = ""
        txtUni.Text = ""
        lblUni.Text = ""
    End Sub

    ''' <summary>
    ''' Builds the next invoice folio from intFolio + 1, padded to modintDigFac digits. Example:
    ''' intFolio 41 with 8 digits gives "00000042", and mFeFol gets "42" without zeros. The folio is
    ''' only used if no type F document has it.
    ''' </summary>
    Private Sub Proceso_LeerFolio()
        Leer_Folio()

        ' OBTENER FOLIO
        strFolio = (intFolio + 1).ToString.Trim
        strFolio = StrDup((modintDigFac) - Len(strFolio), "0") + strFolio
        mFeFol = (CInt(strFolio)).ToString.Trim

        ' VERIFICAR CONSECUTIVO
        strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Fac = " + PreparaStr(strFolio) + " AND OpeDoc_Tip = " + PreparaStr("F")
        ' Leer_Doc runs the query in strDoc and reports through bolExisteDoc, which Load checks
        ' right after this method returns.
        Leer_Doc()
        If Not bolExisteDoc Then
            'OBTENER FOLIO
            intFolio = intFolio + 1

            strFolio = StrDup((modintDigFac) - Len(intFolio.ToString), "0") + intFolio.ToString
            mFeFol = (CInt(strFolio)).ToString.Trim
            txtFac.Text = strFolio
            txtFac.Enabled = False
            txtCli.Focus()
        Else
            Beep()
            MessageBox.Show("Ya existe el folio " & strFolio + vbCr + "Debe modificar el folio en mantenimiento.", "No se permite facturar", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If

        cmbTip.SelectedIndex = 3
    End Sub

    ''' <summary>
    ''' Same as Proceso_LeerFolio, but uses the ticket folio from Leer_FolioTkt, checks against type
    ''' K documents and leaves cmbTip at index 11.
    ''' </summary>
    Private Sub Proceso_LeerFolioTkt()
        Leer_FolioTkt()

        ' OBTENER FOLIO
        strFolio = (intFolio + 1).ToString.Trim
        strFolio = StrDup((modintDigFac) - Len(strFolio), "0") + strFolio
        mFeFol = (CInt(strFolio)).ToString.Trim

        ' VERIFICAR CONSECUTIVO
        strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Fac = " + PreparaStr(strFolio) + " AND OpeDoc_Tip = " + PreparaStr("K")
        Leer_Doc()

        If Not bolExisteDoc Then
            'OBTENER FOLIO
            intFolio = intFolio + 1


            strFolio = StrDup((modintDigFac) - Len(intFolio.ToString), "0") + intFolio.ToString
            mFeFol = (CInt(strFolio)).ToString.Trim
            txtFac.Text = strFolio
            txtFac.Enabled = False
            txtCli.Focus()
        Else
            Beep()
            MessageBox.Show("Ya existe el folio " & strFolio + vbCr + "Debe modificar el folio en mantenimiento.", "No se permite facturar", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If

        cmbTip.SelectedIndex = 11
    End Sub

    ''' <summary>
    ''' Loads the vwMov rows whose aCve equals strClave into datCdxIns and its default view
    ''' davCdxIns. A failure is only shown as a message box, and the connection is closed in every
    ''' case.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * FROM vwMov WHERE " + _
                "aCve = " + PreparaStr(strClave)
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet

            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected row, recalculates both totals and resets the product entry. When the
    ''' accounting link is on and the accounts validate, the entry is rebuilt without the row.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            Calcula_total()
            Calcula_TotalExt()
            btnBorrar.Visible = False
            btnGrabar.Visible = False
            Inicializar_Insumo()
            ActivarInactivar_Grabar(True)
            If staCnx = "1" Then
                If Validar_CtaContab_AlmCliPrv() = True Then
                    Crear_PolizaContab()
                End If
            End If
            Try
                ' Shifts the parallel Ped, Fec and Adu arrays left from intPos so they stay
                ' aligned with the remaining rows. The out-of-range read at the end is swallowed
                ' by the empty Catch.
                For intI = intPos To davCdx.Count - 1
                    Ped(intI) = Ped(intI + 1).ToString
                    Fec(intI) = Fec(intI + 1).ToString
                    Adu(intI) = Adu(intI + 1).ToString
                Next
            Catch ex As Exception
            End Try
            Posiciona_EnUltimoRenglon()
            Focus_Insumo()
        End If
        ' These flags are set even when no row was selected.
        bolNuevoCdx = True
        bolPos = True
    End Sub

    ''' <summary>
    ''' Unselects the row at intPos, then selects the last row. Each step has its own Try, so an
    ''' empty grid (index -1) or a stale intPos does not stop the other step.
    ''' </summary>
    Private Sub Posiciona_EnUltimoRenglon()
        Try
            grdCdx.CurrentRowIndex = intPos
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
        Catch ex As Exception
        End Try
        Try
            grdCdx.CurrentRowIndex = (davCdx.Count - 1)
            grdCdx.Select(grdCdx.CurrentRowIndex)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnLimpiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
        Limpiar_Insumo()
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        ' Non-numeric quantity or unit price becomes 0 before Proceso_BorraModifica uses decCan
        ' and decUni.
        Try
            decCan = CDec(txtCan.Text)
        Catch ex As Exception
            decCan = 0
        End Try
        Try
            decUni = CDec(txtUni.Text)
        Catch ex As Exception
            decUni = 0
        End Try

        Proceso_BorraModifica()
        ActivarInactivar_Grabar(True)

        Exhibe_FacEle()

        Posiciona_EnUltimoRenglon()
        Focus_Insumo()
    End Sub

    Private Sub txtAlm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged
        If Not bLoad Then
            ' Processes the warehouse key only once the full MaxLength has been typed, then moves
            ' focus to the IVA table.
            If Len(txtAlm.Text) = txtAlm.MaxLength Then
                Proceso_claveAlm()
                txtTabIva.Focus()
            End If
        End If
    End Sub

    Private Sub txtAlm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtAlm.Text) = 0 Or Val(txtAlm.Text) = 0 Then
                txtAlm.Text = ""
                txtAlm.Focus()
            Else
                ' Enter or Down left-pads the key to three digits, e.g. "7" becomes "007". An
                ' empty key or one that evaluates to zero is cleared instead.
                txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") + txtAlm.Text
            End If
        End If
    End Sub

    Private Sub txtAlm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress
        If e.KeyChar = ChrW(Keys.Return) _
            Or e.KeyChar = ChrW(Keys.Tab) _
            Or e.KeyChar = ChrW(Keys.Escape) Then
            ' Enter, Tab and Escape are marked handled so the box does not beep. Only digits and
            ' control keys pass through.
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub chkIva_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIva.CheckedChanged
        If Not bLoad Then
            ' Checked clears and disables the IVA table. Unchecked restores it from character 2 of
            ' modVecFac, defaulting to "1". Setting txtTabIva.Text can also fire its TextChanged
            ' handler, which reads the IVA again.
            If chkIva.Checked Then
                txtTabIva.Text = ""
                lblIva.Text = ""
                txtTabIva.Enabled = False
                lblPorIva.Text = ""
            Else
                txtTabIva.Text = Mid(modVecFac, 2, 1)
                If Len(txtTabIva.Text) = 0 Then
                    txtTabIva.Text = "1"
                End If
            End If
            Leer_Iva()
            lblPorIva.Text = Format(decPiv, "#0.00")

            ' Totals are recalculated only when rows exist.
            If davCdx.Count > 0 Then
                Calcula_total()
                Calcula_TotalExt()
            End If
        End If
    End Sub

    Private Sub txtTabIva_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.LostFocus
        ' A blank IVA table falls back to "1" when the box loses focus.
        If Len(txtTabIva.Text) = 0 Then
            txtTabIva.Text = "1"
        End If
    End Sub

    Private Sub txtTabIva_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTabIva.TextChanged
        If Not bLoad Then
            If Len(txtTabIva.Text) = txtTabIva.MaxLength Then
                Leer_Iva()
                lblPorIva.Text = Format(decPiv, "#0.00")
                If davCdx.Count > 0 Then
                    Calcula_total()
                    Calcula_TotalExt()
                End If
                txtTca.Focus()
            End If
        End If
    End Sub

    Private Sub txtTca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                ' Normalises the exchange rate to five decimals, e.g. "17.5" becomes "17.50000".
                ' Text that cannot be converted becomes 1.00000.
                txtTca.Text = Format(CDec(txtTca.Text), "###0.00000")
            Catch ex As Exception
                txtTca.Text = Format((1), "###0.00000")
            End Try
            Focus_Insumo()
        End If
    End Sub

    Private Sub txtTca_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress
        If e.KeyChar = ChrW(Keys.Return) _
            Or e.KeyChar = ChrW(Keys.Tab) _
            Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) _
            Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtTca_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTca.LostFocus
        Try
            txtTca.Text = Format(CDec(txtTca.Text), "###0.00000")
        Catch ex As Exception
            txtTca.Text = Format((1), "###0.00000")
        End Try
        ' After normalising, Tipo_de_Cambio is applied. The accounting entry is rebuilt only for
        ' dollar invoices with rows and the accounting link on.
        Tipo_de_Cambio()
        If staCnx = "1" Then
            If davCdx.Count > 0 Then
                If radD.Checked Then
                    'GENERAR POLIZA CONTABLE
                    Crear_PolizaContab()
                End If
            End If
        End If
        Focus_Insumo()
    End Sub

    ''' <summary>
    ''' Each radio button's CheckedChanged fires both when it is checked and when it is unchecked. A
    ''' currency switch therefore runs both handlers, and both end up showing the newly chosen
    ''' currency.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged
        If Not bLoad Then
            If radP.Checked Then
                If Validar_CtaContab_AlmCliPrv() = True Then
                    ErrorProv.SetError(txtAlm, "")
                    ErrorProv.SetError(txtFac, "")
                    ErrorProv.SetError(txtCli, "")
                    Exhibe_Pesos()
                    If staCnx = "1" Then
                        'GENERAR POLIZA CONTABLE
                        If davCdx.Count > 0 Then
                            ' The entry concept has the form "F/<folio>, <short date>, <client
                            ' name>" and is set before Crear_PolizaContab is called.
                            strCon = "F/" + txtFac.Text.Trim + ", " + dtpFec.Value.ToShortDateString + ", " + lblCli.Text.Trim
                            Crear_PolizaContab()
                        End If
                    End If
                Else
                    ' When the warehouse, client or provider accounts fail validation, focus
                    ' returns to the product and no entry is built.
                    txtIns.Focus()
                End If
            Else
                Exhibe_Dolares()
            End If
        End If
    End Sub

    Private Sub radD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged
        If Not bLoad Then
            If radD.Checked Then
                If Validar_CtaContab_AlmCliPrv() = True Then
                    ErrorProv.SetError(txtAlm, "")
                    ErrorProv.SetError(txtFac, "")

                    ErrorProv.SetError(txtCli, "")
                    Exhibe_Dolares()
                    If staCnx = "1" Then
                        'GENERAR POLIZA CONTABLE
                        If davCdx.Count > 0 Then
                            strCon = "F/" + txtFac.Text.Trim + ", " + dtpFec.Value.ToShortDateString + ", " + lblCli.Text.Trim
                            Crear_PolizaContab()
                        End If
                    End If
                Else
                    txtIns.Focus()
                End If
            Else
                Exhibe_Pesos()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the folio clears its error. With rows and the accounting link on, the entry is
    ''' rebuilt so it reflects the current folio.
    ''' </summary>
    Private Sub txtFac_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFac.LostFocus
        ErrorProv.SetError(txtFac, "")
        If staCnx = "1" Then
            If davCdx.Count > 0 Then
                'GENERAR POLIZA CONTABLE
                Crear_PolizaContab()
            End If
        End If
    End Sub

End Class
