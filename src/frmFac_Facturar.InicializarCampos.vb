' Sets up and resets the invoicing form and computes its withholdings. Calcular_Retenciones picks
' a withholding formula from the invoice type in cmbTipoFac. For restaurant surcharges and
' freight, that formula uses Calcular_SubTotRecRes, which walks the grid rows and reads each item.
' Inicializar_Campos resets the screen through Inicializar_camposTxt, the enable/disable helpers
' and Rango_Fecha. Many switches come from single-character flags in modVecFac, read with Mid, and
' the shared decimal fields feed the totals. Calcula_TotalExt converts the amount to text and,
' when connected, routes to one of the accounting-entry builders chosen in Crear_PolizaContab.
Imports System.Drawing.Printing

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills decTotRetIsr and decTotRetIva from the selected invoice type, and every branch sets
    ''' both. Index 0 withholds nothing, and an index outside 0-5 leaves both values as they were.
    ''' </summary>
    Private Sub Calcular_Retenciones()
        Select Case cmbTipoFac.SelectedIndex
            Case 0
                decTotRetIsr = 0
                decTotRetIva = 0
            Case 1, 2
                'FACTURA
                decTotRetIsr = decTotSub * mdecPorRetIsr / 100
                ' The IVA factor is the IVA rate times mdecPorRetIva, with no further /100,
                ' rounded to 6 places. With decPiv = 16 and mdecPorRetIva = 0.666667 this gives
                ' 0.106667, so a 1000 subtotal withholds 106.667.
                decTem = System.Math.Round((decPiv / 100) * mdecPorRetIva, 6)
                decTotRetIva = decTotSub * decTem
            Case 3
                ' Renta de Servicios
                decTotRetIsr = 0
                ' Here the IVA withholding is a share of the IVA amount rather than of the
                ' subtotal, for example 160 * 50 / 100 = 80.
                decTotRetIva = decTotIva * mdecPorDes / 100
            Case 4
                ' Recargos de Restaurante
                decTotRetIsr = 0
                ' The subtotal must be recomputed from the grid first, because decSubTotRecRes
                ' holds only the flagged rows.
                Calcular_SubTotRecRes()
                decTotRetIva = decSubTotRecRes * mdecPorRecRes / 100
            Case 5
                ' Flete
                decTotRetIsr = 0
                ' Freight uses the same row walk as case 4, but Calcular_SubTotRecRes selects rows
                ' by a different item flag for this index.
                Calcular_SubTotRecRes()
                decTotRetIva = decSubTotRecRes * mdecPorFle / 100
        End Select
    End Sub
    ''' <summary>
    ''' Sums the aExt column of the grid rows whose item flag matches the current invoice type. For
    ''' other types the sum stays 0.
    ''' </summary>
    Private Sub Calcular_SubTotRecRes()
        ' Moves the grid's current row as a cursor, and the row is put back at 0 when the loop
        ' ends.
        grdCdx.CurrentRowIndex = 0
        decSubTotRecRes = 0
        If davCdx.Count > 0 Then
            ' The connection is opened only when there are rows, and it is closed and disposed in
            ' the same branch.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            For intSel = 0 To davCdx.Count - 1
                grdCdx.CurrentRowIndex = intSel
                Try
                    ' A missing aIns value gives a blank key instead of stopping the loop.
                    strClaveIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
                Catch ex As Exception
                    strClaveIns = ""
                End Try
                ' strVec is read right after this call, for the key just taken from the current
                ' row.
                Leer_Insumo()
                ' Solo recargos de Restaurante
                Select Case cmbTipoFac.SelectedIndex
                    Case 4
                        ' Mid returns an empty string when strVec has fewer than 100 characters,
                        ' so such rows are skipped. For example, rows with aExt 100, 50 and 30
                        ' flagged 1, 0, 1 sum to 130.
                        If Mid(strVec, 100, 1) <> "1" Then Continue For
                        Try
                            ' A missing or non-numeric aExt counts as 0, so one bad row does not
                            ' stop the sum.
                            decRecRes = davCdx.Item(grdCdx.CurrentRowIndex).Item("aExt")
                        Catch ex As Exception
                            decRecRes = 0
                        End Try
                        decSubTotRecRes = decSubTotRecRes + decRecRes
                    Case 5 'flete
                        ' Freight rows are selected by position 99 of strVec instead of 100.
                        If Mid(strVec, 99, 1) = "1" Then
                            Try
                                decRecRes = davCdx.Item(grdCdx.CurrentRowIndex).Item("aExt")
                            Catch ex As Exception
                                decRecRes = 0
                            End Try
                            decSubTotRecRes = decSubTotRecRes + decRecRes
                        End If
                    Case Else
                        Continue For
                End Select

            Next

            grdCdx.CurrentRowIndex = 0
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Always refreshes the amount-in-words text. An accounting entry is built only when staCnx is
    ''' "1" and the account validation returns True.
    ''' </summary>
    Private Sub Calcula_TotalExt()
        Convertir_ImporteAtexto()
        If staCnx = "1" Then
            If Validar_CtaContab_AlmCliPrv() Then
                ' Asignar cliente, iva, almacén Control y afectables
                Asignar_StrCon()
                Crear_PolizaContab()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears the item-entry fields for the next line. Unlike Inicializar_Insumo, it keeps the UPC
    ''' text and also clears the stock label.
    ''' </summary>
    Private Sub Limpiar_Insumo()
        txtTipIns.Enabled = True
        txtIns.Enabled = True
        ' In UPC mode the item is found by barcode, so the type and key boxes are locked and
        ' quantity is typed directly.
        If chkUpc.Checked = True Then
            txtTipIns.Enabled = False
            txtIns.Enabled = False
            txtUpc.Visible = True
            txtCan.Enabled = True
        Else
            txtUpc.Visible = False
            txtCan.Enabled = False
        End If
        txtIns.Visible = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        lblExi.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        txtUni.Enabled = True
        txtUni.Text = ""
        ' Autoriza_Unitario runs while txtUni is enabled, so its flag check applies at this point.
        Autoriza_Unitario()
        lblIns.Enabled = False
        Exhibe_FacEle()
        txtUni.Enabled = False


        btnLimpiar.Visible = False

        Focus_Insumo()
    End Sub
    ''' <summary>
    ''' Resets the item fields and clears the UPC box. It then puts the focus on the UPC box or on
    ''' the item key, depending on the mode.
    ''' </summary>
    Private Sub Inicializar_Insumo()
        txtTipIns.Enabled = True
        txtIns.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        txtUni.Enabled = True
        txtUni.Text = ""
        Autoriza_Unitario()
        lblIns.Enabled = False
        Exhibe_FacEle()
        txtUni.Enabled = False

        btnLimpiar.Visible = False

        txtUpc.Text = ""
        If chkUpc.Checked = True Then
            txtTipIns.Enabled = False
            txtIns.Enabled = False
            txtCan.Enabled = True
            txtUpc.Visible = True
            txtUpc.Focus()
        Else
            txtTipIns.Enabled = True
            txtIns.Enabled = True
            txtCan.Enabled = False
            txtUpc.Visible = False
            Focus_Insumo()
        End If
    End Sub
    ''' <summary>
    ''' Turns the save, new and print buttons on or off together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        GuardarToolStripButton1.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        ImprimirToolStripButton.Enabled = bolValor
        ' txtIva follows bolValor only when flag 53 is "1". Otherwise it stays disabled even when
        ' saving is allowed.
        If Mid(modVecFac, 53, 1) = "1" Then
            txtIva.Enabled = bolValor
        Else
            txtIva.Enabled = False
        End If
    End Sub
    Private Sub Autoriza_Unitario()
        'Posición 8 option.ini, ventas.ini almacén
        If Mid(modVecFac, 8, 1) = "0" Then 'AUTORIZA UNITARIO
            txtUni.Enabled = False
        Else
            txtUni.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Limits the date picker to the working month. The year-wide range is set first so the
    ''' narrower bounds fall inside the range already set.
    ''' </summary>
    Private Sub Rango_Fecha()
        Try
            ' FECHA
            dtpFec.MinDate = New DateTime(modAno, 1, 1)
            dtpFec.MaxDate = New DateTime(modAno, 12, 31)
            ' In the current year and month the range ends today. For any other month it ends on
            ' day modDia. For example, with modMesOpe = 3 and today in May, the range is 1 March
            ' to modDia March.
            If Val(modAno) = Val(Today.Year.ToString) Then
                If Val(Today.Month.ToString) = Val(modMesOpe) Then
                    dtpFec.MinDate = New DateTime(modAno, modMesOpe, 1)
                    dtpFec.MaxDate = Today.Date
                    ' The default date is today in the current month. Otherwise it is the first
                    ' day of the working month.
                    dtpFec.Text = Today.ToString
                Else
                    dtpFec.MinDate = New DateTime(modAno, modMesOpe, 1)
                    dtpFec.MaxDate = New DateTime(modAno, modMesOpe, modDia)
                    dtpFec.Text = New DateTime(modAno, modMesOpe, 1).ToShortDateString
                End If
            Else
                dtpFec.MinDate = New DateTime(modAno, modMesOpe, 1)
                dtpFec.MaxDate = New DateTime(modAno, modMesOpe, modDia)
                dtpFec.Text = New DateTime(modAno, modMesOpe, 1).ToShortDateString
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resets the whole form for a new document. The text fields are reset first, and only then are
    ''' the controls disabled.
    ''' </summary>
    Private Sub Inicializar_Campos()

        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        ActivarInactivar_Insumo(False)
        ActivarInactivar_BotonesInsumo(False)
        ' Saving stays enabled only while the grid already holds rows.
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        strAnoPre = modAno

        ' Almacen
        strTxt = ""
        txtAlm.Text = ""
        txtAge.Text = ""
        strAgente = ""
        lblAlm.Text = ""

        ' Tabla de iva
        intCveTabIva = 0
        decPorIva = 0
        txtTabIva.Text = ""
        lblIva.Text = ""


        txtHoj.Text = ""
        txtOrd.Text = ""
        lblExi.Text = ""
        txtTca.Text = Format(modTca, "##0.00000")

        ' The date range is applied last, after the other fields are reset.
        Rango_Fecha()

    End Sub
    ''' <summary>
    ''' Flag 56 shows or hides both export checkboxes. Flags 59 and 60 set their default ticks only
    ''' when they are shown.
    ''' </summary>
    Private Sub chkPdfXml()
        ' Pdf
        If Mid(modVecFac, 56, 1) = "1" Then 'Visible
            chkPdf.Visible = True
            chkXml.Visible = True
            chkPdf.Enabled = True
            chkXml.Enabled = True
            ' pdf
            If Mid(modVecFac, 59, 1) = "1" Then 'activo
                chkPdf.Checked = True
            Else
                chkPdf.Checked = False
            End If
            ' xml
            If Mid(modVecFac, 60, 1) = "1" Then 'activo
                chkXml.Checked = True
            Else
                chkXml.Checked = False
            End If
        Else
            chkPdf.Visible = False
            chkXml.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Clears the document-level fields, combos and flags. It reapplies the defaults taken from
    ''' modVecFac and the stored m-int indexes.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        lblDsc.Text = ""
        mdecDsc = 0
        decTotDsc = 0
        mdecDsc = 0
        chkCarPor.Checked = False
        CartaPorteToolStripButton1.Visible = False
        ListaDeErroresCartaPorteToolStripMenuItem.Visible = False

        mUuid = ""
        mFecCert = ""
        mCadOriCerSat = ""
        mSelloSat = ""

        cmbTipRel.SelectedIndex = 6
        decPorDeIva = 0
        strAgente = ""
        bolActCmb = False
        bolMpAsi = False
        ' An index outside the combo's items throws an exception, so the first item is used
        ' instead.
        Try
            cmbMetPag.SelectedIndex = mintMetPag
        Catch ex As Exception
            cmbMetPag.SelectedIndex = 0
        End Try
        ' mMetPag must be set before Asignar_mMetPagDes, whose result is shown in lblMetPag.
        mMetPag = cmbMetPag.SelectedItem
        Asignar_mMetPagDes()
        lblMetPag.Text = mMetPagDes

        txtAlm.Enabled = True
        mBolSal = False
        mRem = 0

        ' The invoice type must be set here, because the voucher-type check below and the Uso CFDI
        ' choice both read it.
        cmbTipoFac.SelectedIndex = Val(mTipFac)

        If Mid(modVecFac, 90, 1) = "1" Then
            fraTipFac.Enabled = True
        Else
            fraTipFac.Enabled = False
        End If

        lblTotalTit.Text = "Total "
        lblTotalTit.ForeColor = Color.Black
        txtFacCxc.Text = ""
        mBolNotaDeCredito = False
        ' Flag 96 selects invoice mode. In that mode, type index 6 switches the voucher to "T" and
        ' sets the currency to "XXX".
        If Mid(modVecFac, 96, 1) = "1" Then
            'factura
            strTipoDeComprobante = "I"
            mTipoDeComprobante = "I  Ingreso"
            If cmbTipoFac.SelectedIndex = 6 Then
                'traslado 
                strTipoDeComprobante = "T"
                mTipoDeComprobante = "T  Trasladoo"
                mMoneda = "XXX"
            End If
        Else
            ' Nota de crédito
            strTipoDeComprobante = "ingreso"
            mTipoDeComprobante = "I  Ingreso"
        End If
        txtFacCxc.Visible = True
        picNotaCredito.Visible = False
        lblSalDisp.Text = ""
        lblSalDisp.Visible = False
        decCar = 0
        decAbo = 0
        decSalDisp = 0
        decSaldo = 0
        decLimCre = 0
        If Mid(modVecFac, 1, 1) = "1" Then
            chkUpc.Checked = True
        Else
            chkUpc.Checked = False
        End If
        chkPdfXml()
        lblMail.Visible = False
        lblCopia.Visible = False
        bolPos = True
        intPos = 0
        ' Index intMaxPos is included, so each array needs at least intMaxPos + 1 slots.
        For intPed = 0 To intMaxPos
            Ped(intPed) = ""
            Fec(intPed) = ""
            Adu(intPed) = ""
        Next
        Exhibe_FacEle()
        Iniciar_CamposImportacion()
        lblCarLin.Text = modCarLin & "/" & modLinFac
        Asigna_TituloFactura_NotaCredito()
        If Mid(modVecFac, 52, 1) = "1" Then
            txtMsg.Visible = True
        Else
            txtMsg.Visible = False
        End If

        txtDesCxc.Text = ""
        If Mid(modVecFac, 68, 1) = "1" Then
            txtDesCxc.Visible = True
        Else
            txtDesCxc.Visible = False
        End If

        txtMsg.Text = modMensaje


        strTxt = ""
        txtDsc.Text = ""
        decDsc = 0
        txtFac.Text = ""
        txtCli.Text = ""
        lblFolVta.Text = ""
        txtNotVta.Text = ""
        txtNotVta.Enabled = False
        chkRfc.Checked = False
        chkNo.Checked = False
        lblCli.Text = ""
        lblDom.Text = ""
        lblCiu.Text = ""
        mCliCiu = ""
        modCveCiu = ""
        strEdo = ""
        lblRfc.Text = ""
        lblPorIva.Text = ""
        LblIvaTit.Text = "Iva"
        lblRetIsr.Text = ""
        lblRetIva.Text = ""
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        lblImporteTexto.Text = ""
        lblOc.Text = ""
        fraOc.Visible = False
        lblZon.Text = ""
        lblDescZon.Text = ""
        lblZn.Visible = False
        lblZon.Visible = False
        lblDescZon.Visible = False

        lblDls.Text = ""
        fraDls.Visible = False

        strCtaAlm = ""
        strCtaIva = ""
        strCtaCli = ""
        strNomAlm = ""
        strNomIva = ""
        strNomCli = ""
        strCtaCli2 = ""
        strNomCli2 = ""
        strCta = ""
        strNom = ""
        strRef = ""
        strCon = ""
        decDeb = 0
        decHab = 0
        lblDebe.Text = ""
        lblHaber.Text = ""
        lblReg2.Text = ""

        ' radP is forced on, so the peso captions and colors are applied.
        radP.Checked = True
        If radP.Checked = True Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
        ' Clears any earlier validation icon on each input that gets one.
        ErrorProv.SetError(txtAlm, "")
        ErrorProv.SetError(txtAge, "")
        ErrorProv.SetError(txtFac, "")
        ErrorProv.SetError(txtDsc, "")
        ErrorProv.SetError(txtCli, "")
        ErrorProv.SetError(txtIva, "")
        ErrorProv.SetError(txtTca, "")
        ErrorProv.SetError(txtCan, "")
        ErrorProv.SetError(txtUni, "")
        ErrorProv.SetError(lblTot, "")
        ErrorProv.SetError(lblExi, "")
        ErrorProv.SetError(lblFolVta, "")
        ErrorProv.SetError(txtNotVta, "")
        ErrorProv.SetError(txtFacCxc, "")
        Carga_FormatoCdx()
        ' The second grid's format is loaded only when staCnx is "1", the same condition that
        ' gates building the accounting entry.
        If staCnx = "1" Then
            Carga_FormatoGrid2()
        End If
        '** limpieza de Grid **
        bolNuevoCdx = True
        ' Popular combos
        ' Regimen fiscal
        Try
            cmbRegFis.SelectedIndex = mintRegFis
        Catch ex As Exception
            cmbRegFis.SelectedIndex = 0
        End Try
        ' Forma de pago
        Try
            cmbForPag.SelectedIndex = mintForPag
        Catch ex As Exception
            cmbForPag.SelectedIndex = 0
        End Try
        ' Metodo de pago
        Try
            cmbMetPag.SelectedIndex = mintMetPag
        Catch ex As Exception
            cmbMetPag.SelectedIndex = 0
        End Try

        ' Usocfdi
        Try
            ' Index 6 gets index 22; other types get the stored Uso CFDI.
            If cmbTipoFac.SelectedIndex = 6 Then
                'Sin efectos fiscales
                cmbUsoCfdi.SelectedIndex = 22
            Else
                ' The stored Uso CFDI index applies here. An invalid index falls through to the
                ' catch block and selects item 0.
                cmbUsoCfdi.SelectedIndex = mintUsoCfdi
            End If

        Catch ex As Exception
            cmbUsoCfdi.SelectedIndex = 0
        End Try
        txtCtaPag.Text = ""
        ' The tooltip wording follows the same flag 96 that chose invoice or credit-note mode
        ' above.
        If Mid(modVecFac, 96, 1) = "1" Then
            ToolTip1.SetToolTip(txtFacCxc, "Factura relacionada")
        Else
            ToolTip1.SetToolTip(txtFacCxc, "Factura a la que se aplica la nota de crédito")
        End If
        cmbTipRel.Visible = True
        ' Flag 90 controls both the frame and the invoice-type combo, so the type can be changed
        ' only when that flag is "1".
        If Mid(modVecFac, 90, 1) = "1" Then
            cmbTipoFac.Enabled = True
        Else
            cmbTipoFac.Enabled = False
        End If
    End Sub
    Private Sub Iniciar_CamposImportacion()
        txtPed.Text = ""
        txtFec.Text = ""
        txtAdu.Text = ""
        mFePedImp = ""
        mFeFecImp = ""
        mFeAduImp = ""

    End Sub

    ''' <summary>
    ''' Blanks only the total and accounting-entry labels, and leaves the grid and the decimal
    ''' totals as they are.
    ''' </summary>
    Private Sub Inicializar_Totales()

        lblSub.Text = ""
        lblRetIsr.Text = ""
        lblRetIva.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""

        lblImporteTexto.Text = ""
        lblReg2.Text = ""
        lblDebe.Text = ""
        lblHaber.Text = ""

    End Sub

    ''' <summary>
    ''' chkIva is disabled whatever bolValor is.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        txtMsg.Enabled = bolValor
        txtDesCxc.Enabled = bolValor
        txtFacCxc.Enabled = bolValor
        txtTabIva.Enabled = bolValor
        txtTca.Enabled = bolValor
        chkIva.Enabled = False
        fraMon.Enabled = bolValor
        txtFac.Enabled = bolValor
        txtCli.Enabled = bolValor
        txtDsc.Enabled = bolValor
        dtpFec.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' In UPC mode the key boxes are locked and the quantity box is enabled, even when bolValor is
    ''' False.
    ''' </summary>
    Private Sub ActivarInactivar_Insumo(ByVal bolValor As Boolean)
        chkUpc.Enabled = bolValor
        txtTipIns.Enabled = bolValor
        txtIns.Enabled = bolValor
        lblIns.Enabled = False
        Exhibe_FacEle()
        txtUni.Enabled = False
        txtIva.Enabled = False
        ' Upc
        If chkUpc.Checked = True Then
            txtTipIns.Enabled = False
            txtIns.Enabled = False
            txtCan.Enabled = True
            txtUpc.Visible = True
            txtUpc.Focus()
        Else
            txtCan.Enabled = False
            txtUpc.Visible = False

        End If
    End Sub
    Private Sub ActivarInactivar_BotonesInsumo(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub

    ''' <summary>
    ''' Fills indexes 0 to 7, so MsgErr must hold at least 8 entries.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
    Private Sub Exhibe_Dolares()

        lblMon.Text = "Dólares"
        lblTotalTit.Text = "Total " + lblMon.Text
        lblTotalTit.ForeColor = Color.Green
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = System.Drawing.Color.Green
        grdCdx.CaptionText = "Factura  en  Dólares"
        grdCdx.CaptionBackColor = System.Drawing.Color.Green

    End Sub
    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblTotalTit.Text = "Total " + lblMon.Text
        lblTotalTit.ForeColor = Color.Blue
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Factura  en  Pesos"
        grdCdx.CaptionBackColor = System.Drawing.Color.Blue

    End Sub

    ''' <summary>
    ''' Returns a SQL literal: blank input gives the unquoted word NULL, and quotes are doubled. For
    ''' example, " O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim + "'"
        End If
    End Function
    ''' <summary>
    ''' Only message 1 sets Respuesta. Message 2 just informs, and any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()

        '1	Desea borrar el registro?	Aviso!
        '2	El registro está relacionado	Opción no permitida!

        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Select
    End Sub
    ''' <summary>
    ''' Invoice type index 6 builds no entry. Otherwise flag 67 is checked before flag 34, with the
    ''' account-based builders as the fallback. In each path mBolNotaDeCredito picks the credit-note
    ''' variant.
    ''' </summary>
    Private Sub Crear_PolizaContab()

        ' Proceso para crear la póliza de virtual

        '*******************
        ' Prefactura
        ' *********************
        If cmbTipoFac.SelectedIndex = 6 Then Exit Sub
        If Mid(modVecFac, 67, 1) = "1" Then
            Leer_Zona()
            'traer zona 
            If Not mBolNotaDeCredito Then
                Crear_PolizaContab_TablaIns()
            Else
                Crear_PolizaContab_TablaInsNC()
            End If
        ElseIf Mid(modVecFac, 34, 1) = "1" Then
            Leer_Zona()
            ' The per-selection totals and per-account totals are computed before the table-based
            ' builder runs.
            Calcular_TotPorSel()
            Cargar_TotalPorCta()
            If Not mBolNotaDeCredito Then
                Crear_PolizaContab_Tabla()
            Else
                Crear_PolizaContab_TablaNC()
            End If
        Else
            If Not mBolNotaDeCredito Then
                Crear_PolizaContab_Cuentas()
            Else
                Crear_PolizaContab_CuentasNC()
            End If
        End If

    End Sub

End Class
