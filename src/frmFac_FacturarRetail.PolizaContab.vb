Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

    ' Fields and routines the Retail pieces call, as frmFac_Facturar has them (adapted to this form's controls).
    Dim strTipoDeComprobante As String
    ''' <summary>
    ''' Customer debit of the accounting entry. Each Crear_PolizaContab_* method sets it from
    ''' lblTot. It then compares it with sales plus VAT to decide whether VAT absorbs a gap.
    ''' </summary>
    Dim decCliPol As Decimal
    ''' <summary>
    ''' Sales credit of the entry. Crear_PolizaContab_Cuentas stores one rounded figure here.
    ''' Crear_PolizaContab_Tabla and Crear_PolizaContab_TablaIns reset it to 0 and add each rounded
    ''' row, so there it is a sum of rounded parts.
    ''' </summary>
    Dim decVtaPol As Decimal
    ''' <summary>
    ''' VAT credit of the entry after rounding. It is replaced by the balancing difference when radD
    ''' is not checked and the two sides of the entry differ.
    ''' </summary>
    Dim decIvaPol As Decimal
    ''' <summary>
    ''' Debit of the extra strCtaCli2 row. That row is posted only when radD is checked and takes
    ''' the whole gap between the converted credits and the unconverted customer debit.
    ''' </summary>
    Dim decComPol As Decimal
    ''' <summary>
    ''' Item key of the line being written. Grabar_Cdx sets it from aIns, and Grabar_Insumo reads it
    ''' for both of its inserts.
    ''' </summary>
    Dim strCveIns As String
    ''' <summary>
    ''' The aPes value of the line being written, or 0 when that column cannot be read.
    ''' Grabar_Insumo writes it as the seventh OpeMov value.
    ''' </summary>
    Dim decPes As Decimal
    ''' <summary>
    ''' Text of the selected cmbRegFis item, cut to 80 characters. Only the insert path of
    ''' Grabar_Doc sets it.
    ''' </summary>
    Dim strRf As String
    ''' <summary>
    ''' Text of the next log entry. Grabar_Doc assigns it before each statement, Actualiza_datos
    ''' appends the statement and exception on failure, and Grabar_ErrLogFac writes whatever it
    ''' holds at that moment.
    ''' </summary>
    Dim strMsgLog As String

    ''' <summary>
    ''' Each message sits at a fixed position. Whoever shows these texts picks them by index, so
    ''' changing the order changes which message an index gives.
    ''' </summary>
    Private Sub Msg_Error()
        ' MsgErr must hold at least eight entries (0 to 7).
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    Private Sub Cargar_Combos()
        ' The flag at position 96 of modVecFac chooses between two layouts. With "1", cmbForPag
        ' holds the coded payment forms and cmbMetPag holds PUE/PPD. Otherwise the roles are
        ' swapped: cmbForPag holds single or partial payment and cmbMetPag holds the payment
        ' means.
        If Mid(modVecFac, 96, 1) = "1" Then
            ' Each combo is cleared before it is filled, so calling this method again replaces the
            ' lists instead of adding duplicate entries.
            cmbForPag.Items.Clear()
            ' The codes skip numbers (07, 09 to 11, 16, 18 to 22), so a list position is not the
            ' code. The code has to come from the leading digits of the text.
            cmbForPag.Items.Add("01 Efectivo")
            cmbForPag.Items.Add("02 Cheque nominativo")
            cmbForPag.Items.Add("03 Transferencia electrónica de fondos")
            cmbForPag.Items.Add("04 Tarjeta de crédito")
            cmbForPag.Items.Add("05 Monedero electrónico")
            cmbForPag.Items.Add("06 Dinero electrónico")
            cmbForPag.Items.Add("08 Vales de despensa")
            cmbForPag.Items.Add("12 Dación en pago")

            cmbForPag.Items.Add("13 Pago por subrogación")
            cmbForPag.Items.Add("14 Pago por consignación")
            cmbForPag.Items.Add("15 Condonación")
            cmbForPag.Items.Add("17 Compensación")
            cmbForPag.Items.Add("23 Novación")
            cmbForPag.Items.Add("24 Confusión")
            cmbForPag.Items.Add("25 Remisión de deuda")
            cmbForPag.Items.Add("26 Prescripción o caducidad")
            cmbForPag.Items.Add("27 A satisfacción del acreedor")
            cmbForPag.Items.Add("28 Tarjeta de débito")
            cmbForPag.Items.Add("29 Tarjeta de servicios")
            cmbForPag.Items.Add("30 Aplicacion de anticipos")
            cmbForPag.Items.Add("99 Por Definir")

            ' In this layout cmbMetPag holds two items, each a code with its description.
            ' Grabar_Doc stores the whole item text, not just the code.
            cmbMetPag.Items.Clear()
            cmbMetPag.Items.Add("PUE Pago en una sola exhibición")
            cmbMetPag.Items.Add("PPD Pago en parcialidades o diferido")

            ' Each regime item starts with a three-digit code followed by the description.
            ' Grabar_Doc stores the full item text cut to 80 characters, so code and description
            ' go together into strRf.
            cmbRegFis.Items.Clear()
            cmbRegFis.Items.Add("601 General de Ley Personas Morales")
            cmbRegFis.Items.Add("603 Personas Morales con Fines no Lucrativos")
            cmbRegFis.Items.Add("605 Sueldos y Salarios e Ingresos Asimilables a Salarios")
            cmbRegFis.Items.Add("606 Arrendamiento")
            cmbRegFis.Items.Add("607 Régimen de Enajenacion o Adquisición de Bienes")
            cmbRegFis.Items.Add("608 Demás ingresos")
            cmbRegFis.Items.Add("609 Consolidación")
            cmbRegFis.Items.Add("610 Residentes en el Extranjero sin Establecimiento Permanente en México")
            cmbRegFis.Items.Add("611 Ingresos por Dividendos (socios y accionistas)")
            cmbRegFis.Items.Add("612 Personas Físicas con Actividades Empresariales y Profesionales")
            cmbRegFis.Items.Add("614 Ingresos por intereses")
            cmbRegFis.Items.Add("615 Régimen de los ingresos por obtencion de premios")
            cmbRegFis.Items.Add("616 Sin obligaciones fiscales")
            cmbRegFis.Items.Add("620 Sociedades Cooperativas de Producción que optan por diferir sus ingresos")
            cmbRegFis.Items.Add("621 Incorporación Fiscal")
            cmbRegFis.Items.Add("622 Actividades Agrícolas, Ganaderas, Silvícolas y Pequeras")
            cmbRegFis.Items.Add("623 Opcional para Grupos de Sociedades")
            cmbRegFis.Items.Add("624 Coordinados")
            cmbRegFis.Items.Add("625 Régimen de las Actividades Empresariales con ingresos a través de Plataformas Tecnológicas")
            cmbRegFis.Items.Add("626 Régimen Simplificado de Confianza")

            ' Only this layout changes the visibility of txtCtaPag and cmbMetPag. The other branch
            ' leaves both as they were before the call.
            txtCtaPag.Visible = False
            cmbMetPag.Visible = True

        Else

            ' In this layout the regime items carry no code, so a document saved under it stores
            ' description-only text in the regime field.
            cmbRegFis.Items.Clear()
            cmbRegFis.Items.Add("GENERAL DE LEY PERSONAS MORALES")
            cmbRegFis.Items.Add("REGIMEN OPCIONAL PARA GRUPOS DE SOCIEDADES")
            cmbRegFis.Items.Add("DE LOS COORDINADOS DE AUTOTRANSPORTE")
            cmbRegFis.Items.Add("ACTIVIDADES AFRICOLAS, GANADERAS")
            cmbRegFis.Items.Add("PERSONAS MORALES CON FINES NO LUCRATIVOS")
            cmbRegFis.Items.Add("SUELDOS Y SALARIOS")
            cmbRegFis.Items.Add("ACTIVIDADES EMPRESARIALES Y PROFESIONALES")
            cmbRegFis.Items.Add("INCORPORACION FISCAL")

            cmbForPag.Items.Clear()
            cmbForPag.Items.Add("PAGO EN UNA SOLA EXHIBICION")
            cmbForPag.Items.Add("PAGO EN PARCIALIDADES")

            ' The same stored index mintMetPag selects different items under the two layouts,
            ' since cmbMetPag holds PUE/PPD in one and payment means in the other.
            cmbMetPag.Items.Clear()
            cmbMetPag.Items.Add("Efectivo")
            cmbMetPag.Items.Add("Tarjeta de Crédito")
            cmbMetPag.Items.Add("Tarjeta de Débito")
            cmbMetPag.Items.Add("Cheque nominativo")
            cmbMetPag.Items.Add("Transferencia electrónica de fondos")
            cmbMetPag.Items.Add("Tarjeta de Servicio")
            cmbMetPag.Items.Add("Otros")
            cmbMetPag.Items.Add("Monedero Electrónico")
            cmbMetPag.Items.Add("Dinero electrónico")
            cmbMetPag.Items.Add("Vales de despensa")

        End If
    End Sub

    ''' <summary>
    ''' Resets the form for a new document. It clears the certification strings, totals, customer
    ''' labels, accounting fields and error marks, then reloads the line grid and, when staCnx is
    ''' "1", the entry grid. Finally it reselects the three combos from the stored indexes.
    ''' Cargar_Combos must have filled the lists first, because the fallback to index 0 needs at
    ''' least one item.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        ' mdecDsc is a separate field from decDsc, which is cleared further down. Both go back to
        ' 0 for the new document.
        mdecDsc = 0

        mUuid = ""
        mFecCert = ""
        mCadOriCerSat = ""
        mSelloSat = ""

        Try
            ' A stored index outside the list falls back to the first item.
            cmbMetPag.SelectedIndex = mintMetPag
        Catch ex As Exception
            cmbMetPag.SelectedIndex = 0
        End Try
        ' mMetPag takes this first selection of cmbMetPag, and Asignar_mMetPagDes runs right after
        ' it. The combo is selected again at the end of this method with the same index.
        mMetPag = cmbMetPag.SelectedItem
        Asignar_mMetPagDes()

        txtAlm.Enabled = True
        mBolSal = False
        mRem = 0

        ' Option 96 "1" means invoice. Any other value is treated as a credit note.
        If Mid(modVecFac, 96, 1) = "1" Then
            'factura
            strTipoDeComprobante = "I"
            mTipoDeComprobante = "I  Ingreso"
        Else
            ' Nota de crédito
            strTipoDeComprobante = "ingreso"
            mTipoDeComprobante = "I  Ingreso"
        End If
        ' lblSalDisp is emptied and hidden, and the balance fields go to 0. Exhibe_SaldoDisponible
        ' therefore works with a zero decLimCre until other code loads a credit limit.
        lblSalDisp.Text = ""
        lblSalDisp.Visible = False
        decCar = 0
        decAbo = 0
        decSalDisp = 0
        decSaldo = 0
        decLimCre = 0
        ' Position 1 of modVecFac sets the default of chkUpc. ActivarInactivar_Insumo and
        ' Focus_Insumo then choose between txtUpc and the txtTipIns/txtIns pair from this check.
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
        ' The loop bound is inclusive, so Ped, Fec and Adu need intMaxPos + 1 entries.
        For intPed = 0 To intMaxPos
            ' Crear_CadenaOriginal and Crear_CadenaOriginalCfdi read Ped(intJ) for each grid row.
            ' Without this reset, values left from the previous document would be written into the
            ' new string.
            Ped(intPed) = ""
            Fec(intPed) = ""
            Adu(intPed) = ""
        Next
        Exhibe_FacEle()
        Iniciar_CamposImportacion()
        ' Shows the line counter as modCarLin over modLinFac. For example, 3 and 40 give "3/40".
        lblCarLin.Text = modCarLin & "/" & modLinFac
        ' Positions 52 and 68 of modVecFac decide whether txtMsg and txtDesCxc are visible. txtMsg
        ' still receives modMensaje below even when hidden, while txtDesCxc is emptied.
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
        chkRfc.Checked = False
        lblCli.Text = ""
        lblDom.Text = ""
        lblCiu.Text = ""
        mCliCiu = ""
        modCveCiu = ""
        strEdo = ""
        lblRfc.Text = ""
        lblPorIva.Text = ""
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

        ' The account and name fields are cleared so that an entry built later cannot reuse the
        ' previous document's customer, warehouse or VAT accounts.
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

        ' radP is set just before the test, so pesos are always shown here.
        radP.Checked = True
        If radP.Checked = True Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
        ' Setting an empty error text removes the ErrorProvider icon from each listed control.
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
        ' Carga_FormatoCdx overwrites strClave and reloads tblCdx. Anything that relies on
        ' strClave from an earlier step has to set it again after this call.
        Carga_FormatoCdx()
        If staCnx = "1" Then
            ' Grid2 is formatted only when staCnx is "1".
            Carga_FormatoGrid2()
        End If
        '** limpieza de Grid **
        bolNuevoCdx = True
        ' Popular combos
        ' Regimen fiscal
        Try
            ' Cargar_Combos fills cmbRegFis with 20 items in the first layout and 8 in the second.
            ' A stored mintRegFis of 10 is kept under the first and falls back to 0 under the
            ' second.
            cmbRegFis.SelectedIndex = mintRegFis
        Catch ex As Exception
            cmbRegFis.SelectedIndex = 0
        End Try
        ' Forma de pago
        Try
            ' cmbForPag has 21 items in the first layout and 2 in the second. A stored mintForPag
            ' of 1 works in both, while 5 works only in the first.
            cmbForPag.SelectedIndex = mintForPag
        Catch ex As Exception
            cmbForPag.SelectedIndex = 0
        End Try
        ' Metodo de pago
        Try
            ' This is the second selection of cmbMetPag from mintMetPag in this method. The combo
            ' has 2 items in the first layout and 10 in the second, so an index of 4 is kept only
            ' under the second.
            cmbMetPag.SelectedIndex = mintMetPag
        Catch ex As Exception
            cmbMetPag.SelectedIndex = 0
        End Try
        txtCtaPag.Text = ""
    End Sub

    ''' <summary>
    ''' Clears both the visible import fields and the accumulated mFePedImp, mFeFecImp and mFeAduImp
    ''' strings that Grabar_Doc truncates and stores.
    ''' </summary>
    Private Sub Iniciar_CamposImportacion()
        txtPed.Text = ""
        txtFec.Text = ""
        txtAdu.Text = ""
        mFePedImp = ""
        mFeFecImp = ""
        mFeAduImp = ""

    End Sub

    ''' <summary>
    ''' Clears only the totals and the entry sums. Lines, customer and accounts are left as they
    ''' are.
    ''' </summary>
    Private Sub Inicializar_Totales()

        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""

        lblImporteTexto.Text = ""
        lblReg2.Text = ""
        lblDebe.Text = ""
        lblHaber.Text = ""

    End Sub

    ''' <summary>
    ''' Enables or disables the header fields together. chkIva is disabled in both cases, whatever
    ''' bolValor is.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        txtMsg.Enabled = bolValor
        txtDesCxc.Enabled = bolValor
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
    ''' txtUni, txtIva and lblIns are disabled in every case. With chkUpc checked, the type and item
    ''' boxes are disabled even when bolValor is True, txtCan is enabled and focus goes to txtUpc.
    ''' Otherwise txtCan is disabled and txtUpc is hidden.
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

    ''' <summary>
    ''' Only shows or hides the two buttons. Their enabled state is not touched.
    ''' </summary>
    Private Sub ActivarInactivar_BotonesInsumo(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub

    ''' <summary>
    ''' Changes only captions and colors: green for dollars, blue for pesos. No amount or rate
    ''' changes here; radP and radD decide conversion in the methods that post amounts.
    ''' </summary>
    Private Sub Exhibe_Dolares()

        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = System.Drawing.Color.Green
        grdCdx.CaptionText = "Factura  en  Dólares"
        grdCdx.CaptionBackColor = System.Drawing.Color.Green

    End Sub

    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Factura  en  Pesos"
        grdCdx.CaptionBackColor = System.Drawing.Color.Blue

    End Sub

    ''' <summary>
    ''' Matches ActivarInactivar_Insumo: with chkUpc checked entry starts in txtUpc, otherwise in
    ''' txtTipIns.
    ''' </summary>
    Private Sub Focus_Insumo()
        If chkUpc.Checked = False Then
            txtTipIns.Focus()
        Else
            txtUpc.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs the query held in strUpc, which the caller must set before calling. On a match the
    ''' first column is split into txtTipIns and txtIns and bolExisteUpc becomes True. With no row,
    ''' strNomIns stays empty and bolExisteUpc stays False.
    ''' </summary>
    Private Sub Existe_Upc()
        Try
            strNomIns = ""
            bolExisteUpc = False
            ' The connection string is assigned before each Open because the connection is
            ' disposed in Finally at the end of every call.
            cnnBDOpeUpc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeUpc.Open()
            cmdUpc = New SqlClient.SqlCommand(strUpc, cnnBDOpeUpc)
            dapUpc.SelectCommand = New SqlClient.SqlCommand(strUpc, cnnBDOpeUpc)
            darUpc = cmdUpc.ExecuteReader
            If darUpc.HasRows Then
                If darUpc.Read Then
                    Try
                        ' A NULL or non-text second column throws here and is caught, leaving the
                        ' name empty. The first column has no such guard, so a NULL key goes to
                        ' the outer Catch and is shown as a message.
                        strNomIns = darUpc.GetString(1).Trim
                    Catch ex As Exception
                        strNomIns = ""
                    End Try
                    strClave = darUpc.GetString(0).Trim
                    ' The first character becomes the type and the rest the item. For example, a
                    ' key "A1234" gives "A" and "1234".
                    txtTipIns.Text = Mid(strClave, 1, 1)
                    txtIns.Text = Mid(strClave, 2)
                    bolExisteUpc = True
                    txtUpc.Text = ""
                    ' txtUpc is cleared and hidden only on a match. With no match it keeps the
                    ' entered code and stays visible.
                    txtUpc.Visible = False
                End If
            End If
        Catch ex As Exception
            ' Errors are shown and not rethrown, so the caller only sees bolExisteUpc left False.
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdUpc IsNot Nothing Then cmdUpc.Dispose()
            dapUpc.Dispose()
            If darUpc IsNot Nothing Then darUpc.Close()
            cnnBDOpeUpc.Close()
            cnnBDOpeUpc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works out three balances for the customer in txtCli from CxcCdx. The balance is debits minus
    ''' credits, and the available credit is decLimCre minus that balance. The overdue balance comes
    ''' from movements whose CxcCdx_Ven is on or before today. Results stay in decSaldo, decSalDisp
    ''' and decSaldoVenc; nothing is displayed here.
    ''' </summary>
    Private Sub Exhibe_SaldoDisponible()
        cnnBDCxc.ConnectionString = modstrcnnBDCxc
        ' Open is outside any Try. A connection failure reaches the caller, and this method does
        ' not close the connection in that case.
        cnnBDCxc.Open()
        strSum = "SELECT SUM(CxcCdx_Deb) FROM CxcCdx WHERE CxcCdx_Cli = " & PreparaStr(txtCli.Text)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxc)
        Try
            ' SUM over no rows returns NULL, which cannot be converted to Decimal. The Catch turns
            ' that into 0, so a customer with no movements has a zero balance.
            decCar = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCar = 0
        End Try
        strSum = "SELECT SUM(CxcCdx_Hab) FROM CxcCdx WHERE CxcCdx_Cli = " & PreparaStr(txtCli.Text)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxc)
        Try
            decAbo = cmdSum.ExecuteScalar
        Catch ex As Exception
            decAbo = 0
        End Try
        ' Example: limit 10000, debits 7000 and credits 2000 give a balance of 5000 and 5000
        ' available. With debits 12000 and credits 1000 the balance is 11000, and the available
        ' -1000 is raised to 0 on the next line.
        decSaldo = decCar - decAbo
        decSalDisp = decLimCre - decSaldo
        If decSalDisp < 0 Then decSalDisp = 0
        '-- Saldo vencido
        strSum = "SELECT SUM(CxcCdx_Deb) FROM CxcCdx WHERE CxcCdx_Cli = " & PreparaStr(txtCli.Text) & " AND CxcCdx_Ven <= " & PreparaStr(Today.Date)
        ' decCar and decAbo are reused here, so after the method they hold the overdue sums, not
        ' the totals.
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxc)
        Try
            decCar = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCar = 0
        End Try
        strSum = "SELECT SUM(CxcCdx_Hab) FROM CxcCdx WHERE CxcCdx_Cli = " & PreparaStr(txtCli.Text) & " AND CxcCdx_Ven <= " & PreparaStr(Today.Date)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxc)
        Try
            decAbo = cmdSum.ExecuteScalar
        Catch ex As Exception
            decAbo = 0
        End Try
        ' Example: overdue debits of 3000 and credits of 1000 give decSaldoVenc 2000. No floor
        ' applies here, so more credits than debits give a negative value.
        decSaldoVenc = decCar - decAbo
        cnnBDCxc.Close()
        cnnBDCxc.Dispose()
    End Sub

    ''' <summary>
    ''' Runs whatever SQL the caller left in strDatos on its own connection. Failures are shown,
    ''' appended to strMsgLog with the statement text, and written through Grabar_ErrLogFac.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            '   Establecer la conexión
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            ' cnnBDOpe is the same connection that Carga_Costo, Grabar_Cdx and Calcular_TotPorSel
            ' open and close. This method must not run while one of them holds it open.
            cnnBDOpe.Open()

            '   Crear comando para actualizar los datos
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)

            '   Ejecutar la actualización y cerrar la conexión
            cmdDatos.ExecuteNonQuery()
            '   Atrapar errores
        Catch excep As System.Exception
            System.Windows.Forms.MessageBox.Show(excep.Message.ToString)
            ' The statement and full exception are added to whatever strMsgLog already held. From
            ' Grabar_Doc that is a prefix plus the statement, so the statement appears twice in
            ' the entry.
            strMsgLog &= " - " & strDatos & " - " & excep.ToString
            ' This call is outside any Try. If the log cannot be written, the exception leaves the
            ' Catch, Finally still disposes the command and connection, and the caller receives
            ' the error.
            Grabar_ErrLogFac()
        Finally
            ' The shared connection is disposed after each use, so every method assigns the
            ' connection string again before calling Open.
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    Private Sub Grabar_ErrLogFac()
        '-------------------------------------------------------------------------------------------------------
        'Escribe bitacora del proceso
        '-------------------------------------------------------------------------------------------------------
        Dim strArcLog As System.IO.StreamWriter
        Dim dattmp As DateTime
        dattmp = Now
        ' The first two characters of the current directory give the drive, such as "C:". The log
        ' is appended to, and the folder must already exist, since any error here goes back to the
        ' caller.
        strArcLog = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\NortecDocs\Bitacora_Fac.log", True)
        ' Each entry starts with the date and time, upper-cased so the month abbreviation is in
        ' capitals.
        strArcLog.WriteLine(Format(dattmp, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog, False)
        ' The file is closed after every entry, so each call appends and releases it.
        strArcLog.Close()
    End Sub

    ''' <summary>
    ''' Reloads the line grid through its own connection, cnnBDOpeCdx, and keeps dasCdx alive for
    ''' later reloads.
    ''' </summary>
    Private Sub Carga_FormatoCdx()

        ' strClave is shared with Grabar_Doc and Grabar_Insumo, where it holds the document key.
        ' This assignment replaces it with eighteen "0" characters for the line query below.
        strClave = StrDup(18, "0")

        Try

            ' Clear drops the rows but keeps tblCdx's columns, so Fill reloads into the same
            ' schema instead of appending to earlier rows. dasCdx must already exist, for example
            ' from Exhibe_Doc.
            dasCdx.Clear()

            ' Uses cnnBDOpeCdx, separate from cnnBDOpe, so this reload does not disturb the
            ' connection that Actualiza_datos and the line writers share.
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            '************************************************************
            strCdx = "SELECT OpeMov.OpeMov_Con AS aCon, OpeMov.OpeMov_Cve AS aCve, OpeMov.OpeMov_Ins AS aIns, " &
                     "OpeIns.OpeIns_Des AS aDes, OpeMov.OpeMov_Can AS aCan, OpeIns.OpeIns_Uco AS aUco, " &
                     "OpeMov.OpeMov_Uni AS aUni, OpeMov.OpeMov_Cto AS aCto, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS aExt, " &
                     "OpeMov.OpeMov_Can * OpeMov.OpeMov_Cto AS aExc, OpeIns.OpeIns_Iva AS aTiv, OpeDoc.OpeDoc_Num AS aNum, " &
                     "OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Tca AS aTca, OpeDoc.OpeDoc_Tip AS aTip, " &
                     "OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, " &
                     "OpeMov.OpeMov_Iva AS aIva, OpePrv.OpePrv_Rfc AS aRfc, OpePrv.OpePrv_Dom AS aDom, " &
                     "OpePrv.OpePrv_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpePrv.OpePrv_Cp AS aCp, OpePrv.OpePrv_Fol AS aFol, " &
                     "OpePrv.OpePrv_Cur AS aCur, OpeDoc.OpeDoc_Mon AS aMon, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, " &
                     "MONTH(OpeDoc.OpeDoc_Fec) AS aMes, OpeIns.OpeIns_Tip AS aTii, OpeIns.OpeIns_Pco AS aPco, " &
                     "OpeMov.OpeMov_Pes AS aPes, 0.0000 AS aPun, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, " &
                     "OpeDoc.OpeDoc_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, OpeDoc.OpeDoc_Ped AS aDPed, OpeDoc.OpeDoc_Fei AS aDFei, " &
                     "OpeDoc.OpeDoc_Adu AS aDAdu, OpeIns.OpeIns_Ped AS aIPed, OpePed.OpePed_Fec AS aIFec, " &
                     "OpePed.OpePed_Adu AS aIAdu, OpeMov.OpeMov_Txt AS aTxt, OpeDoc.OpeDoc_FeCadOri AS aCadOri, " &
                     "OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, " &
                     "OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, CAST('' AS Image) AS aJpg, " &
                     "OpeDoc.OpeDoc_Uuid AS aUuid, OpeDoc.OpeDoc_FecCert AS aFecCert, OpeDoc.OpeDoc_Qrc AS aQrc, " &
                     "OpeDoc.OpeDoc_CadOriCerSat AS aCadOriCerSat, OpeDoc.OpeDoc_SelloSat AS aSelloSat, " &
                     "OpeDoc.OpeDoc_CertSat AS aCertSat, OpeDoc.OpeDoc_Iva AS aIvaDoc, OpeIns.OpeIns_CatSat AS aCveSat, " &
                     "OpeIns.OpeIns_UniSat AS aUniSat, '-' AS aDesCveSat, '-' AS aDesUniSat, '-' AS aTraslados, '-' AS aBase, " &
                     "'-' AS aImpuesto, '-' AS aTipoFactor, '-' AS aTasaOcuota, '-' AS aImporte, " &
                     "0.000000 AS aIsrTasaCuota, 0.000000 AS aIvaTasaCuota, 0.00 AS aIsrRet, 0.00 AS aIvaRet, " &
                     "OpeIns.OpeIns_CtaPredial AS aCtaPred, OpeDoc.OpeDoc_RetIsr AS aRetIsr, OpeDoc.OpeDoc_RetIva AS aRetIva, " &
                     "0.0000 AS aIeps, OpeDoc.OpeDoc_Ies AS aIepsDoc, OpeIns.OpeIns_Uem AS aUem, " &
                     "OpeIns.OpeIns_Emp AS aFem, 0.00 AS aPorDsc, 0.00 AS aPreLis, '-' AS aDesDsc " &
                     "FROM OpePrv RIGHT OUTER JOIN " &
                     "OpeMov LEFT OUTER JOIN OpeIns ON OpeMov.OpeMov_Ins = OpeIns.OpeIns_Cve LEFT OUTER JOIN " &
                     "OpePed ON OpeIns.OpeIns_Ped = OpePed.OpePed_Ped LEFT OUTER JOIN " &
                     "OpeCc RIGHT OUTER JOIN " &
                     "OpeDoc ON OpeCc.OpeCc_Cve = OpeDoc.OpeDoc_Cc ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve ON " &
                     "OpePrv.OpePrv_Cve = OpeDoc.OpeDoc_Num LEFT OUTER JOIN " &
                     "OpeCiu ON OpePrv.OpePrv_Ciu = OpeCiu.OpeCiu_Cve " &
                     "WHERE OpeMov.OpeMov_Cve = " & PreparaStr(strClave)
            '************************************************************************

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            ' The column aliases are the names the rest of the form reads. Grabar_Cdx uses aIns,
            ' aCan, aUni, aCto, aIva, aPorDsc, aPes and aTxt, and the string builders use aUco,
            ' aExt and aTiv. aExt is quantity times unit price computed by the server. Renaming an
            ' alias breaks those readers.
            dapCdx.Fill(dasCdx, "tblCdx")

            ' grdCdx is bound to the table's DefaultView. Several methods loop to davCdx.Count but
            ' read dasCdx.Tables("tblCdx").Rows at the same index. That pairs matching rows only
            ' while the view keeps table order with no sort or filter.
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx

        Catch excep As System.Exception
            System.Windows.Forms.MessageBox.Show(excep.Message.ToString)
        Finally
            ' The adapter is disposed each time. The next call gives it a new SelectCommand before
            ' filling.
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the entry grid from vwPolCdx on cnnBDCnt, a different database connection from the
    ''' one the line grid uses.
    ''' </summary>
    Private Sub Carga_FormatoGrid2()
        Try
            dasCdx2.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' This fill gives tblCdx2 the view's columns that Registra_EnGrid2 writes. The Clear
            ' above drops the rows of any earlier entry.
            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve='AAAAAAAAAA'"
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.Fill(dasCdx2, "tblCdx2")

            ' grdCdx2 binds to the table's DefaultView, and Registra_EnGrid2 adds rows through
            ' davCdx2, so every posted row lands in tblCdx2.
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            grdCdx2.DataSource = davCdx2

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Converts line amounts in place: aUni and aIva of each row are multiplied by decTca after
    ''' Tipo_de_Cambio runs. For example, a unit price of 10 at a rate of 17.5 becomes 175. The
    ''' earlier values are not kept, so running it twice multiplies twice.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        Tipo_de_Cambio()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                    Try
                        strClaveIns = dr1.Item("aIns")
                        ' A NULL or non-numeric value throws here. The inner Catch sets bolErr,
                        ' shows the message and goes on with the next row. If aUni succeeded and
                        ' aIva failed, the row is left with only aUni converted.
                        dr1.Item("aUni") = dr1.Item("aUni") * decTca
                        dr1.Item("aIva") = dr1.Item("aIva") * decTca
                    Catch ex As Exception
                        bolErr = True
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If

    End Sub

    ''' <summary>
    ''' Saves the document header and then its lines. The header goes through Actualiza_datos as an
    ''' UPDATE when bolExisteDoc is True and as an INSERT otherwise, and an audit entry follows
    ''' through Registra_seguridad. Carga_Costo then refreshes line costs, and Grabar_Cdx writes
    ''' every line under strClave. Actualiza_datos catches SQL errors itself, so a failed header
    ''' statement does not stop the lines from being written.
    ''' </summary>
    Private Sub Grabar_Doc()
        ' Each combo position maps to a one-letter type: 0 gives "C", 5 gives "D" and 13 gives
        ' "G". No selection (-1) or any other index gives an empty type.
        Select Case Me.cmbTip.SelectedIndex
            Case 0
                strTip = "C"
            Case 1
                strTip = "E"
            Case 2
                strTip = "N"
            Case 3
                strTip = "F"
            Case 4
                strTip = "S"
            Case 5
                strTip = "D"
            Case 6
                strTip = "T"
            Case 7
                strTip = "R"
            Case 8
                strTip = "V"
            Case 9
                strTip = "M"
            Case 10
                strTip = "I"
            Case 11
                strTip = "K"
            Case 12
                strTip = "P"
            Case 13
                strTip = "G"
            Case Else
                strTip = ""
        End Select

        ' Tipo_de_Cambio runs before decTca is used below for the VAT conversion and written into
        ' the header.
        Tipo_de_Cambio()
        If Me.radP.Checked = True Then
            strMon = "0"
        Else
            strMon = "1"
        End If

        Try
            ' The lblIva text is converted implicitly. Empty or non-numeric text gives 0.
            decPiv = Me.lblIva.Text
        Catch ex As Exception
            decPiv = 0
        End Try

        Try
            decIva = Me.txtIva.Text
        Catch ex As Exception
            decIva = 0
        End Try
        ' In dollars the VAT is saved converted, so 16 at a rate of 20 is stored as 320. Only
        ' decIva is converted at this point.
        If Me.radD.Checked = True Then
            decIva = decIva * decTca
        End If

        ' The default table is written with bLoad set: its TextChanged would total the sale again and lose the change frmFac_ConPag left.
        If Len(Me.txtTabIva.Text.Trim) = 0 Then
            bLoad = True : Me.txtTabIva.Text = Mid(modVecFac, 2, 1) : bLoad = False
        End If

        ' The folio step runs before the key and the header statements are built.
        Generar_FolioDespuesDeTimbrar()

        ' Asigna_TipMov runs first because strTipoMov starts the key.
        Asigna_TipMov()
        ' The parts are joined with no separator: customer "100" and invoice "55" give strTipoMov
        ' followed by "10055". This key is the WHERE value of the UPDATE, the first INSERT value
        ' and the key of every OpeMov and OpeMovDsc row.
        strClave = strTipoMov & Me.txtCli.Text.Trim & Me.txtFac.Text.Trim
        ' radCon checked stores "0" in the Cc column; anything else stores "1".
        If Me.radCon.Checked = True Then
            strCc = "0"
        Else
            strCc = "1"
        End If
        ' The dtpFec text goes through CDate and comes out as an eight-digit year, month, day
        ' string. That string is used for both date fields.
        strFechaG = Format(CDate(Me.dtpFec.Text), "yyyyMMdd").ToString
        strFechaG2 = strFechaG
        strNumFac = Me.txtFac.Text.Trim

        ' The three import strings are cut to 300, 350 and 600 characters before they are placed
        ' in the statements.
        If Len(mFePedImp) > 300 Then
            mFePedImp = Mid(mFePedImp, 1, 300)
        End If
        If Len(mFeFecImp) > 350 Then
            mFeFecImp = Mid(mFeFecImp, 1, 350)
        End If
        If Len(mFeAduImp) > 600 Then
            mFeAduImp = Mid(mFeAduImp, 1, 600)
        End If

        ' Apostrophes are removed from the order text, and the cleaned text is written back into
        ' txtOrd.
        Me.txtOrd.Text = Replace(Me.txtOrd.Text.Trim, "'", "")

        ' Empty order fields become "OC" and "OP", so those columns never receive empty text.
        Try
            If Len(txtHoj.Text.Trim) = 0 Then
                strOrdCom = "OC"
            Else
                strOrdCom = txtHoj.Text.Trim
            End If
        Catch ex As Exception
            strOrdCom = "OC"
        End Try
        Try
            If Len(txtOrd.Text.Trim) = 0 Then
                strOrdPor = "OP"
            Else
                strOrdPor = txtOrd.Text.Trim
            End If
        Catch ex As Exception
            strOrdPor = "OP"
        End Try

        bolExiste = False

        ' An empty agent becomes ".", and that dot also stays in the box.
        If Me.txtAge.Text = "" Then
            Me.txtAge.Text = "."
        End If

        Try
            If bolExisteDoc = True Then
                ' The UPDATE rewrites the header fields but leaves out mUuid, mFecCert, mQrcode,
                ' mCadOriCerSat, mSelloSat, mCertSat, the regime and payment combos and the
                ' withholdings. Only the INSERT writes those.
                strCompras = "UPDATE OpeDoc SET " & _
                "OpeDoc_Tip = " & PreparaStr(strTip) & _
                " ,OpeDoc_Num = " & PreparaStr(Me.txtCli.Text.Trim) & _
                " ,OpeDoc_Fac = " & PreparaStr(strNumFac) & _
                " ,OpeDoc_Nom = " & PreparaStr(Me.lblCli.Text.Trim) & _
                " ,OpeDoc_Alo = " & PreparaStr(Me.txtAlm.Text.Trim) & _
                " ,OpeDoc_Fec = " & PreparaStr(strFechaG) & _
                " ,OpeDoc_Dsc = " & PreparaStr(mdecDsc) & _
                " ,OpeDoc_Tca = " & PreparaStr(decTca) & _
                " ,OpeDoc_Ies = " & PreparaStr(0) & _
                " ,OpeDoc_Piv = " & PreparaStr(decPiv) & _
                " ,OpeDoc_Iva = " & PreparaStr(decIva) & _
                " ,OpeDoc_Mon = " & PreparaStr(strMon) & _
                " ,OpeDoc_Ped = " & PreparaStr("") & _
                " ,OpeDoc_Fei = " & PreparaStr(strFechaG2) & _
                " ,OpeDoc_Adu = " & PreparaStr("") & _
                " ,OpeDoc_Tiv = " & PreparaStr(Me.txtTabIva.Text.Trim) & _
                " ,OpeDoc_Pol = " & PreparaStr(strClavePol.Trim) & _
                " ,OpeDoc_Hoj = " & PreparaStr(strOrdCom) & _
                " ,OpeDoc_Ord = " & PreparaStr(strOrdPor) & _
                " ,OpeDoc_Age = " & PreparaStr(Me.txtAge.Text) & _
                " ,OpeDoc_Cc = " & PreparaStr(strCc) & _
                " ,OpeDoc_FePed = " & PreparaStr(mFePedImp) & _
                " ,OpeDoc_FeFei = " & PreparaStr(mFeFecImp) & _
                " ,OpeDoc_FeAdu = " & PreparaStr(mFeAduImp) & _
                " ,OpeDoc_FeCadOri = " & PreparaStr(mFeCadOri) & _
                " ,OpeDoc_FeSelDig = " & PreparaStr(mFeSelDig) & _
                " ,OpeDoc_FeNumCer = " & PreparaStr(mFeNumCer) & _
                " ,OpeDoc_FeNumApr = " & PreparaStr(mFeNumApr) & _
                " ,OpeDoc_FeAnoApr = " & PreparaStr(mFeAnoApr) & _
                " ,OpeDoc_FeFec = " & PreparaStr(mFeFecDoc) & _
                " ,OpeDoc_Cms = " & PreparaStr(0) & " WHERE OpeDoc_Cve = " & PreparaStr(strClave)
                ' The statement is run by Actualiza_datos through strDatos on its own command.
                dapCompras.UpdateCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
                '*+ ----------------------------------------------
                strDatos = strCompras
                strMsgLog = "Facturar Update Grabar_Doc " & strCompras
                Call Actualiza_datos()
                '----------------------------------------------+*
                strTipo = "M"
                ' strTipo "M" and the activity text are set before Registra_seguridad. The text
                ' differs only by "NoValRfc" when chkRfc is checked. This update text uses strRfc,
                ' while the insert text uses mCliRfc.
                If Me.chkRfc.Checked = True Then
                    strActividad = "Modificación: Factura NoValRfc " & Me.txtFac.Text.Trim & " " & _
                    Me.dtpFec.Value.ToShortDateString & " " & _
                    strRfc.Trim & " A:" & Me.txtAlm.Text.Trim & ", S:" & _
                    Me.lblSub.Text.Trim & " I:" & Me.txtIva.Text.Trim & _
                    " T:" & Me.lblTot.Text.Trim & ", " & _
                    Me.txtCli.Text.Trim & "  " & Me.lblCli.Text.Trim & _
                    ", " & strClavePol
                Else
                    strActividad = "Modificación: Factura " & Me.txtFac.Text.Trim & " " & _
                    Me.dtpFec.Value.ToShortDateString & " " & _
                    strRfc.Trim & " A:" & Me.txtAlm.Text.Trim & ", S:" & _
                    Me.lblSub.Text.Trim & " I:" & Me.txtIva.Text.Trim & _
                    " T:" & Me.lblTot.Text.Trim & ", " & _
                    Me.txtCli.Text.Trim & "  " & Me.lblCli.Text.Trim & _
                    ", " & strClavePol
                End If
                ' Cut to 200 characters before Registra_seguridad reads it.
                strActividad = Mid(strActividad, 1, 200)
                Call Registra_seguridad()
            Else
                ' With no regime selected, SelectedItem is Nothing and ToString throws. The outer
                ' Catch then logs, sets bolErr and leaves without writing lines. The same holds
                ' for cmbForPag and cmbMetPag in the values below.
                If Len(Me.cmbRegFis.SelectedItem.ToString) > 80 Then
                    strRf = Mid(Me.cmbRegFis.SelectedItem.ToString, 1, 80)
                Else
                    strRf = Me.cmbRegFis.SelectedItem.ToString()
                End If

                ' The values are positional and must follow the column order of OpeDoc. decTotSub
                ' and strFechaG each appear twice, and one date comes from Today rather than from
                ' dtpFec. Payment form and method are stored as the full item text.
                strCompras = "INSERT INTO OpeDoc VALUES (" & _
                    PreparaStr(strClave) & "," & _
                    PreparaStr(strTip) & "," & _
                    PreparaStr(Me.txtCli.Text) & "," & _
                    PreparaStr(strNumFac) & "," & _
                    PreparaStr(lblCli.Text.Trim) & "," & _
                    PreparaStr(Me.txtAlm.Text) & "," & _
                    PreparaStr("000") & "," & _
                    PreparaStr(strFechaG) & "," & _
                    PreparaStr(mdecDsc) & "," & _
                    PreparaStr(decTca) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(decPiv) & "," & _
                    PreparaStr(decIva) & "," & _
                    PreparaStr(strMon) & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr(strFechaG2) & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr(Me.txtTabIva.Text) & "," & _
                    PreparaStr(strClavePol) & "," & _
                    PreparaStr(strOrdCom) & "," & _
                    PreparaStr(strOrdPor) & "," & _
                    PreparaStr(Me.txtAge.Text) & "," & _
                    PreparaStr(strCc) & "," & _
                    PreparaStr(mFePedImp) & "," & _
                    PreparaStr(mFeFecImp) & "," & _
                    PreparaStr(mFeAduImp) & "," & _
                    PreparaStr(mFeCadOri) & "," & _
                    PreparaStr(mFeSelDig) & "," & _
                    PreparaStr(mFeFecDoc) & "," & _
                    PreparaStr(mFeNumCer) & "," & _
                    PreparaStr(mFeNumApr) & "," & _
                    PreparaStr(mFeAnoApr) & "," & _
                    PreparaStr(mFeSer) & "," & _
                    PreparaStr(CStr(decTotSub)) & "," & _
                    PreparaStr(CStr(1)) & "," & _
                    PreparaStr(strFechaG) & "," & _
                    PreparaStr(mUuid) & "," & _
                    PreparaStr(mFecCert) & "," & _
                    PreparaStr(mQrcode) & "," & _
                    PreparaStr(mCadOriCerSat) & "," & _
                    PreparaStr(mSelloSat) & "," & _
                    PreparaStr(mCertSat) & "," & _
                    PreparaStr(strRf) & "," & _
                    PreparaStr(cmbForPag.SelectedItem.ToString()) & "," & _
                    PreparaStr(cmbMetPag.SelectedItem.ToString()) & "," & _
                    PreparaStr(mCtaPag) & "," & _
                    PreparaStr(mNumSuc) & "," & _
                    PreparaStr("0") & "," & _
                    PreparaStr("0") & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr(Format(Today.Date, "yyyyMMdd").ToString()) & "," & _
                    PreparaStr(CStr(decTotSub)) & "," & _
                    PreparaStr(CStr(mdecRetIsr)) & "," & _
                    PreparaStr(CStr(mdecRetIva)) & "," & _
                    PreparaStr(CStr(Val(mTipFac))) & "," & _
                    PreparaStr("0") & ")"
                dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
                '*+ ----------------------------------------------
                strDatos = strCompras
                strMsgLog = "Facturar Insert Grabar_Doc " & strCompras
                Call Actualiza_datos()
                '----------------------------------------------+*
                strTipo = "A"

                ' The labels and the box are trimmed in place, so the activity text carries no
                ' padding. The Catch blocks only guard unexpected failures.
                Try
                    lblSub.Text = lblSub.Text.Trim
                Catch ex As Exception
                    lblSub.Text = ""
                End Try
                Try
                    txtIva.Text = txtIva.Text.Trim
                Catch ex As Exception
                    txtIva.Text = ""
                End Try
                Try
                    lblTot.Text = lblTot.Text.Trim
                Catch ex As Exception
                    lblTot.Text = ""
                End Try
                Try
                    lblCli.Text = lblCli.Text.Trim
                Catch ex As Exception
                    lblCli.Text = ""
                End Try

                If Me.chkRfc.Checked = True Then
                    strActividad = "Alta: Factura NoValRfc " & _
                    strNumFac & " " & _
                    Me.dtpFec.Value.ToShortDateString & " " & _
                    mCliRfc & " A:" & Me.txtAlm.Text & ", S:" & _
                    lblSub.Text & " I:" & txtIva.Text & " T:" & lblTot.Text & ", " & _
                    Me.txtCli.Text & "  " & lblCli.Text & _
                    ", " & strClavePol
                Else
                    strActividad = "Alta: Factura " & _
                    strNumFac & " " & _
                    Me.dtpFec.Value.ToShortDateString & " " & _
                    mCliRfc & " A:" & Me.txtAlm.Text & ", S:" & _
                    lblSub.Text & " I:" & txtIva.Text & " T:" & lblTot.Text & ", " & _
                    Me.txtCli.Text & "  " & lblCli.Text & _
                    ", " & strClavePol
                End If
                strActividad = Mid(strActividad, 1, 200)
                Call Registra_seguridad()
            End If
        Catch ex As Exception
            ' This log entry replaces strMsgLog instead of appending to it. bolErr lets the caller
            ' see the failure, and Exit Sub skips Carga_Costo and Grabar_Cdx, while Finally still
            ' disposes dapCompras.
            strMsgLog = "Grabar doc - " & strCompras & " - " & ex.ToString
            Call Grabar_ErrLogFac()
            bolErr = True
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            dapCompras.Dispose()
        End Try

        ' Costs are loaded before Grabar_Cdx, which reads aCto from every row.
        Call Carga_Costo()

        Call Grabar_Cdx()

    End Sub

    ''' <summary>
    ''' Option 93 of modVecFac set to "1" generates a new internal folio. With any other value
    ''' mFeFol is left as it was.
    ''' </summary>
    Private Sub Generar_FolioDespuesDeTimbrar()
        If Mid(modVecFac, 93, 1) = "1" Then
            Genera_FolioInterno()
        Else
        End If

    End Sub

    ''' <summary>
    ''' Runs strIncFolio, which must be set beforehand, and takes the scalar result as the folio. A
    ''' NULL or non-numeric result makes CInt throw, the message is shown and mFeFol keeps its
    ''' previous value.
    ''' </summary>
    Private Sub Genera_FolioInterno()
        'Generar el numero de folio y de pago
        Try

            'Realizar la conexión a la base de datos
            cnnBDCntfolio.ConnectionString = Module1.modstrcnnBDOpe

            cnnBDCntfolio.Open()

            'Inicializar la clase SqlCommand con los valores para la consulta
            cmdFolio = New SqlClient.SqlCommand(strIncFolio, cnnBDCntfolio)

            'Ejecutar la consulta
            intFolio = CInt(cmdFolio.ExecuteScalar())

            ' The internal folio is kept as text in mFeFol for later use.
            Module1.mFeFol = CStr(intFolio)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' With at least one line, opens cnnBDOpe and cnnBDOpeIns for the whole loop. For each row it
    ''' runs Leer_Costo_PorIva with strClaveIns set to aIns and copies decCto into aCto. An error
    ''' inside a row is ignored, and that row keeps its previous cost.
    ''' </summary>
    Private Sub Carga_Costo()
        If davCdx.Count > 0 Then
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns.Open()

            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                    Try
                        strClaveIns = dr1.Item("aIns")
                        Call Leer_Costo_PorIva()
                        dr1.Item("aCto") = decCto
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next

            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Opens cnnBDOpe once and hands each line to Grabar_Insumo through shared fields, and
    ''' Actualiza_datos3 uses that open connection. The Try has no Catch. A NULL in aIns, aCan,
    ''' aUni, aCto, aIva or aTxt throws, Finally closes the connection, and the exception leaves
    ''' Grabar_Doc, which calls this after its own Try.
    ''' </summary>
    Private Sub Grabar_Cdx()
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()

        Try
        For intI = 0 To davCdx.Count - 1
            strCveIns = davCdx.Item(intI).Item("aIns")
            decCan = davCdx.Item(intI).Item("aCan")
            decUni = davCdx.Item(intI).Item("aUni")
            decCto = davCdx.Item(intI).Item("aCto")
            decIva = davCdx.Item(intI).Item("aIva")
            Try
                ' Discount and aPes fall back to 0 when unreadable, so a missing value writes 0
                ' instead of stopping the loop.
                decDsc = davCdx.Item(intI).Item("aPorDsc")
            Catch ex As Exception
                decDsc = 0
            End Try
            Try
                decPes = davCdx.Item(intI).Item("aPes")
            Catch ex As Exception
                decPes = 0
            End Try
            strTxt = davCdx.Item(intI).Item("aTxt")
            Call Grabar_Insumo()
        Next
        Finally
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes one line as two rows. OpeMov gets key, item, quantity, unit price, cost, VAT, aPes
    ''' and text; OpeMovDsc gets key, item and discount. Every line of a document uses the same
    ''' strClave. Numbers go through CStr, so they are written in the current culture's format.
    ''' </summary>
    Private Sub Grabar_Insumo()

        strCompras = "INSERT INTO OpeMov VALUES (" & _
        PreparaStr(strClave) & "," & _
        PreparaStr(strCveIns) & "," & _
        PreparaStr(CStr(decCan)) & "," & _
        PreparaStr(CStr(decUni)) & "," & _
        PreparaStr(CStr(decCto)) & "," & _
        PreparaStr(CStr(decIva)) & "," & _
        PreparaStr(CStr(decPes)) & "," & _
        PreparaStr(strTxt) & ")"
        ' As in the header path, the statement runs through strDatos rather than through this
        ' adapter.
        dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
        '*+ ----------------------------------------------
        strDatos = strCompras
        ' Actualiza_datos3 uses the connection Grabar_Cdx already opened, so Grabar_Insumo must
        ' only be called while cnnBDOpe is open.
        Call Actualiza_datos3()
        '----------------------------------------------+*
        strCompras = "INSERT INTO OpeMovDsc VALUES (" & _
        PreparaStr(strClave) & "," & _
        PreparaStr(strCveIns) & "," & _
        PreparaStr(CStr(decDsc)) & ")"
        dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
        '*+ ----------------------------------------------
        strDatos = strCompras
        Call Actualiza_datos3()
        '----------------------------------------------+*
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDOpe without opening or closing it. Failures are shown but not logged,
    ''' and Grabar_Cdx goes on with the next line, so a document can end with only some of its lines
    ''' written.
    ''' </summary>
    Private Sub Actualiza_datos3()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Transfers (index 6) create no entry. Option 67 takes precedence over option 34. With neither
    ''' option, the entry is built from accounts. Each path has a separate credit note variant.
    ''' </summary>
    Private Sub Crear_PolizaContab()

        ' Proceso para crear la póliza de virtual

        '*******************
        ' Prefactura
        ' *********************
        If Val(mTipFac) = 6 Then Exit Sub
        ' Leer_Zona runs first in both table paths. Cargar_TotalPorCta later compares each tabTri
        ' row with lblZon.
        If Mid(modVecFac, 67, 1) = "1" Then
            Leer_Zona()
            'traer zona 
            Crear_PolizaContab_TablaIns()
        ElseIf Mid(modVecFac, 34, 1) = "1" Then
            Leer_Zona()
            ' Totals per selection and per account are loaded before the table-based entry reads
            ' them.
            Calcular_TotPorSel()
            Cargar_TotalPorCta()
            Crear_PolizaContab_Tabla()
        Else
            ' With neither option set, only this path runs, and its sales and VAT rows use
            ' modCtaVta and modCtaIvaF.
            Crear_PolizaContab_Cuentas()
        End If

    End Sub

    Private Sub Crear_PolizaContab_Cuentas()

        ' Rebuilding the grid first means each entry starts from no rows. The rows below are
        ' appended because bolNuevoCdx is True.
        Carga_FormatoGrid2()

        ' Whatever rate this sets is replaced at the first Registra_EnGrid2 call, which rereads
        ' decTca from txtTca. Every later conversion in this method therefore uses the text box
        ' rate.
        Tipo_de_Cambio()

        bolNuevoCdx = True

        ' modConcContab is emptied and strCon rebuilt, so every row of the entry gets the same
        ' description from Asignar_StrCon.
        modConcContab = ""

        Asignar_StrCon()

        ' strRef stays empty for every row this method posts.
        strRef = ""
        '--> CLIENTES
        strCta = strCtaCli
        strNom = strNomCli
        decHab = 0
        Try
            ' The label text is converted implicitly, and empty or non-numeric text gives a 0
            ' debit. The customer amount is never converted by decTca.
            decDeb = lblTot.Text
        Catch exError As Exception
            decDeb = 0
        End Try
        ' decCliPol keeps the customer amount for the balance check, and the same figure goes into
        ' decTot.
        decCliPol = decDeb
        Registra_EnGrid2()
        decTot = decDeb

        '--> RETENCIONES
        Select Case Val(mTipFac)
            ' Val(mTipFac) chooses which withholdings are posted. Any value other than 0 to 5
            ' matches no case, so nothing is posted. In that case mdecRetIsr and mdecRetIva keep
            ' their values and still enter the balance check and the balancing row.
            Case 0 'cta servicios sin iva
                ' Zeroing both withholdings keeps amounts from an earlier calculation out of the
                ' balance check and the balancing row.
                mdecRetIsr = 0
                mdecRetIva = 0
            Case 1, 2 'cta servicios con iva o renta
                ' Each withholding becomes a debit row only when it is positive. Zero posts no row
                ' and adds nothing to the sums below.
                If mdecRetIsr > 0 Then
                    strCta = mCtaIsrRet
                    strNom = mNomCtaIsrRet

                    ' In pesos the amount is posted as is; otherwise it is multiplied by decTca.
                    ' For example, 100 at a rate of 20 gives 2000.
                    If radP.Checked = True Then
                        decDeb = mdecRetIsr
                    Else
                        decDeb = mdecRetIsr * decTca
                    End If

                    decHab = 0
                    Registra_EnGrid2()
                End If
                If mdecRetIva > 0 Then
                    strCta = mCtaIvaRet
                    strNom = mNomCtaIvaRet

                    If radP.Checked = True Then
                        decDeb = mdecRetIva
                    Else
                        decDeb = mdecRetIva * decTca
                    End If

                    decHab = 0
                    Registra_EnGrid2()
                End If
            Case 3, 4, 5 'cta renta prof.arren.,bienes,donat.
                'consignar retenciones en iva
                If mdecRetIva > 0 Then
                    strCta = mCtaIvaRet
                    strNom = mNomCtaIvaRet
                    If radP.Checked = True Then
                        decDeb = mdecRetIva
                    Else
                        decDeb = mdecRetIva * decTca
                    End If
                    ' These invoice types post only VAT withholding, and zeroing ISR keeps it out
                    ' of the later sums. In this branch the amount is multiplied by decTca as well.
                    mdecRetIsr = 0
                    decHab = 0
                    Registra_EnGrid2()
                End If
        End Select

        '--> VENTAS
        strCta = modCtaVta
        strNom = modCtaVtaNom
        ' The sales row credits lblSub, converted by decTca unless radP is checked. Empty or
        ' non-numeric text gives 0.
        decDeb = 0
        Try
            If radP.Checked = True Then
                decHab = lblSub.Text
            Else
                decHab = lblSub.Text * decTca
            End If
        Catch exError As Exception
            decHab = 0
        End Try
        ' Rounding happens before decVtaPol is set, so the balance check compares the same figure
        ' the row holds.
        decHab = Math.Round(decHab, 2)
        decVtaPol = decHab
        Registra_EnGrid2()
        ' decSub holds the sales credit only until it is reset right after the VAT row.
        decSub = decHab

        '--> IVA
        strCta = modCtaIvaF
        strNom = modNomCtaIvaF
        decDeb = 0
        Try
            If radP.Checked = True Then
                decHab = txtIva.Text
            Else
                decHab = txtIva.Text * decTca
            End If
        Catch exError As Exception
            decHab = 0
        End Try
        decHab = Math.Round(decHab, 2)
        decIvaPol = decHab

        ' The correction runs only when radD is not checked. In dollars the gap goes to the
        ' strCtaCli2 row instead.
        If radD.Checked = False Then
            ' When radD is not checked and the sides differ, VAT becomes customer plus
            ' withholdings minus sales. Example: total 1160.01, no withholdings and sales 1000 give
            ' VAT 160.01.
            If decCliPol + mdecRetIsr + mdecRetIva <> decVtaPol + decIvaPol Then
                decHab = decCliPol + mdecRetIsr + mdecRetIva - decVtaPol
                decIvaPol = decHab
            End If
        End If

        ' The VAT row is posted with decHab, which holds either the rounded VAT or the corrected
        ' difference.
        Registra_EnGrid2()
        ' The VAT row is already posted at this point. decSub goes back to 0, while decVtaPol and
        ' decIvaPol stay for the balancing row.
        decSub = 0

        'CUENTAS
        If radD.Checked = True Then
            strCta = strCtaCli2
            strNom = strNomCli2
            decHab = 0
            ' Here the customer row keeps the unconverted lblTot amount, while sales, VAT and
            ' withholdings are multiplied by decTca. This row takes the whole gap. Example: rate
            ' 20, total 116, subtotal 100, VAT 16, no withholdings gives 2000 + 320 - 116 = 2204,
            ' so the debits 116 + 2204 equal the credits 2320.
            decComPol = (decVtaPol + decIvaPol - decCliPol) - ((mdecRetIsr + mdecRetIva) * decTca)
            decDif = decComPol
            Try
                decDeb = decDif
            Catch exError As Exception
                decDeb = 0
            End Try
            ' decDeb goes back into decComPol after the Try, so both hold the posted debit.
            decComPol = decDeb
            Registra_EnGrid2()
        End If

        ' Calcula_total2 runs once all rows are in the entry grid.
        Calcula_total2()

    End Sub

    ''' <summary>
    ''' Builds the entry like Crear_PolizaContab_Cuentas, but the sales credits come from the tabTri
    ''' rows whose aImp Cargar_TotalPorCta filled, one row per account. The VAT row uses strCta2 and
    ''' strDesCta2 instead of modCtaIvaF. Calcular_TotPorSel and Cargar_TotalPorCta must run first,
    ''' in that order, as Crear_PolizaContab calls them.
    ''' </summary>
    Private Sub Crear_PolizaContab_Tabla()

        Carga_FormatoGrid2()

        ' As in the account-based entry, Registra_EnGrid2 replaces decTca from txtTca at the first
        ' row.
        Tipo_de_Cambio()

        bolNuevoCdx = True

        modConcContab = ""

        Asignar_StrCon()

        strRef = ""
        '--> CLIENTES
        strCta = strCtaCli
        strNom = strNomCli
        decHab = 0
        Try
            decDeb = lblTot.Text
        Catch exErrror As Exception
            decDeb = 0
        End Try
        decCliPol = decDeb
        Registra_EnGrid2()
        decTot = decDeb

        '--> RETENCIONES
        Select Case Val(mTipFac)
            ' The withholding rules match the account-based entry case by case.
            Case 0 'cta servicios sin iva
                mdecRetIsr = 0
                mdecRetIva = 0
            Case 1, 2 'cta servicios con iva o renta
                If mdecRetIsr > 0 Then
                    strCta = mCtaIsrRet
                    strNom = mNomCtaIsrRet

                    If radP.Checked = True Then
                        decDeb = mdecRetIsr
                    Else
                        decDeb = mdecRetIsr * decTca
                    End If

                    decHab = 0
                    Registra_EnGrid2()
                End If
                If mdecRetIva > 0 Then
                    strCta = mCtaIvaRet
                    strNom = mNomCtaIvaRet

                    If radP.Checked = True Then
                        decDeb = mdecRetIva
                    Else
                        decDeb = mdecRetIva * decTca
                    End If

                    decHab = 0
                    Registra_EnGrid2()
                End If
            Case 3, 4, 5 'cta renta prof.arren.,bienes,donat.
                'consignar retenciones en iva
                If mdecRetIva > 0 Then
                    strCta = mCtaIvaRet
                    strNom = mNomCtaIvaRet
                    If radP.Checked = True Then
                        decDeb = mdecRetIva
                    Else
                        decDeb = mdecRetIva * decTca
                    End If
                    ' These invoice types post only VAT withholding, and zeroing ISR keeps it out
                    ' of the later sums. In this branch the amount is multiplied by decTca as well.
                    mdecRetIsr = 0
                    decHab = 0
                    Registra_EnGrid2()
                End If
        End Select

        '--> VENTAS
        decVtaPol = 0
        ' The loop bound comes from davTri and the row from the table by position, so both walk
        ' tabTri in load order.
        For intSel = 0 To davTri.Count - 1
            Try
                dr6 = dasTri.Tables("tabTri").Rows(intSel)
                ' Zero amounts post nothing. Any error on a row drops that row silently, so it
                ' adds nothing to decVtaPol.
                If CDec(dr6("aImp")) <> 0 Then

                    Try
                        ' An aCta or aNom that cannot be read leaves an empty account or name, but
                        ' the row is still posted.
                        strCta = dr6("aCta").Trim
                    Catch exError As Exception
                        strCta = ""
                    End Try
                    Try
                        strNom = dr6("aNom").Trim
                    Catch exerror As Exception
                        strNom = ""
                    End Try

                    decDeb = 0
                    Try
                        If radP.Checked = True Then
                            decHab = dr6("aImp")
                        Else
                            decHab = dr6("aImp") * decTca
                        End If
                    Catch exError As Exception
                        decHab = 0
                    End Try
                    decHab = Math.Round(decHab, 2)
                    ' Example: two rows of 500.004 each round to 500.00, giving decVtaPol 1000.00.
                    ' With a customer debit of 1160.01, VAT 160.00 and no withholdings, the check
                    ' below moves VAT to 160.01.
                    decVtaPol = decVtaPol + decHab
                    Registra_EnGrid2()

                End If
            Catch exError As Exception
            End Try
        Next

        ' The VAT account comes from strCta2 and strDesCta2, which must hold values before this
        ' method runs.
        strCta = strCta2
        strNom = strDesCta2
        decDeb = 0
        Try
            If radP.Checked = True Then
                decHab = txtIva.Text
            Else
                decHab = txtIva.Text * decTca
            End If
        Catch exError As Exception
            decHab = 0
        End Try
        decHab = Math.Round(decHab, 2)
        decIvaPol = decHab

        If radD.Checked = False Then
            If decCliPol + mdecRetIsr + mdecRetIva <> decVtaPol + decIvaPol Then
                decHab = decCliPol + mdecRetIsr + mdecRetIva - decVtaPol
                decIvaPol = decHab
            End If
        End If

        Registra_EnGrid2()
        decSub = 0

        'CUENTAS
        If radD.Checked = True Then
            strCta = strCtaCli2
            strNom = strNomCli2
            decHab = 0
            ' This is the same balancing row as in Crear_PolizaContab_Cuentas, with decVtaPol
            ' being the sum of the rounded per-row credits.
            decComPol = (decVtaPol + decIvaPol - decCliPol) - ((mdecRetIsr + mdecRetIva) * decTca)
            decDif = decComPol
            Try
                decDeb = decDif
            Catch exError As Exception
                decDeb = 0
            End Try
            decComPol = decDeb
            Registra_EnGrid2()
        End If

        Calcula_total2()

    End Sub

    ''' <summary>
    ''' Builds the entry with one sales credit per invoice line. Each row's aExt, converted unless
    ''' radP is checked, goes to the sales account that Leer_InsCnt gives for its item. Lines
    ''' sharing an account are not grouped, so two lines give two credit rows. VAT and balancing
    ''' follow the same rules as the other two builders.
    ''' </summary>
    Private Sub Crear_PolizaContab_TablaIns()

        Carga_FormatoGrid2()

        Tipo_de_Cambio()

        bolNuevoCdx = True

        modConcContab = ""

        Asignar_StrCon()

        strRef = ""
        '--> CLIENTES
        strCta = strCtaCli
        strNom = strNomCli
        decHab = 0
        Try
            decDeb = lblTot.Text
        Catch exError As Exception
            decDeb = 0
        End Try
        decCliPol = decDeb
        Registra_EnGrid2()
        decTot = decDeb

        '--> RETENCIONES
        Select Case Val(mTipFac)
            Case 0 'cta servicios sin iva
                mdecRetIsr = 0
                mdecRetIva = 0
            Case 1, 2 'cta servicios con iva o renta
                If mdecRetIsr > 0 Then
                    strCta = mCtaIsrRet
                    strNom = mNomCtaIsrRet

                    If radP.Checked = True Then
                        decDeb = mdecRetIsr
                    Else
                        decDeb = mdecRetIsr * decTca
                    End If

                    decHab = 0
                    Registra_EnGrid2()
                End If
                If mdecRetIva > 0 Then
                    strCta = mCtaIvaRet
                    strNom = mNomCtaIvaRet

                    If radP.Checked = True Then
                        decDeb = mdecRetIva
                    Else
                        decDeb = mdecRetIva * decTca
                    End If

                    decHab = 0
                    Registra_EnGrid2()
                End If
            Case 3, 4, 5 'cta renta prof.arren.,bienes,donat.
                'consignar retenciones en iva
                If mdecRetIva > 0 Then
                    strCta = mCtaIvaRet
                    strNom = mNomCtaIvaRet
                    If radP.Checked = True Then
                        decDeb = mdecRetIva
                    Else
                        decDeb = mdecRetIva * decTca
                    End If
                    ' These invoice types post only VAT withholding, and zeroing ISR keeps it out
                    ' of the later sums. In this branch the amount is multiplied by decTca as well.
                    mdecRetIsr = 0
                    decHab = 0
                    Registra_EnGrid2()
                End If
        End Select

        '--> VENTAS
        decVtaPol = 0
        ' Loops to davCdx.Count and reads tblCdx rows at the same index.
        For intSel = 0 To davCdx.Count - 1
            Try
                dr6 = dasCdx.Tables("tblCdx").Rows(intSel)
                ' Zero amounts post nothing. Any error on a row drops that row silently, so it
                ' adds nothing to decVtaPol.
                If CDec(dr6("aExt")) <> 0 Then

                    strInsCnt = dr6("aIns")
                    ' Leer_InsCnt runs with strInsCnt set to this row's aIns before strCtaCntVta
                    ' and strNomCtaCntVta are read.
                    Leer_InsCnt()

                    strCta = strCtaCntVta
                    strNom = strNomCtaCntVta
                    decDeb = 0
                    Try
                        If radP.Checked = True Then
                            decHab = dr6("aExt")
                        Else
                            decHab = dr6("aExt") * decTca
                        End If
                    Catch exError As Exception
                        decHab = 0
                    End Try
                    ' Example: a line of 3 × 33.335 has aExt 100.005. Decimal rounding is half to
                    ' even, so it becomes 100.00 before it is added to decVtaPol.
                    decHab = Math.Round(decHab, 2)
                    decVtaPol = decVtaPol + decHab
                    Registra_EnGrid2()

                End If
            Catch exError As Exception
            End Try
        Next

        ' Uses the same VAT account fields as Crear_PolizaContab_Tabla.
        strCta = strCta2
        strNom = strDesCta2
        decDeb = 0
        Try
            If radP.Checked = True Then
                decHab = txtIva.Text
            Else
                decHab = txtIva.Text * decTca
            End If
        Catch exError As Exception
            decHab = 0
        End Try
        decHab = Math.Round(decHab, 2)
        decIvaPol = decHab

        If radD.Checked = False Then
            If decCliPol + mdecRetIsr + mdecRetIva <> decVtaPol + decIvaPol Then
                decHab = decCliPol + mdecRetIsr + mdecRetIva - decVtaPol
                decIvaPol = decHab
            End If
        End If

        Registra_EnGrid2()
        decSub = 0

        'CUENTAS
        If radD.Checked = True Then
            strCta = strCtaCli2
            strNom = strNomCli2
            decHab = 0
            ' This is the same balancing row as in Crear_PolizaContab_Cuentas, with decVtaPol
            ' being the sum of the rounded per-row credits.
            decComPol = (decVtaPol + decIvaPol - decCliPol) - ((mdecRetIsr + mdecRetIva) * decTca)
            decDif = decComPol
            Try
                decDeb = decDif
            Catch exError As Exception
                decDeb = 0
            End Try
            decComPol = decDeb
            Registra_EnGrid2()
        End If

        Calcula_total2()

    End Sub

    ''' <summary>
    ''' Sums quantity times unit price of every line into decSel by selector, using the flags
    ''' Leer_InsSel leaves in strVecSel for each item. Crear_PolizaContab calls it before
    ''' Cargar_TotalPorCta, which reads decSel.
    ''' </summary>
    Private Sub Calcular_TotPorSel()
        'borra
        For intSel = 1 To 100
            ' Positions 1 to 100 are cleared; position 0 is not used here.
            decSel(intSel) = 0
        Next
        ' The grid cursor decides which row is read. It starts at 0, moves one row per pass and is
        ' put back to 0 at the end, so the user's current row is lost.
        grdCdx.CurrentRowIndex = 0
        If davCdx.Count > 0 Then
            ' One connection serves every Leer_InsSel call in the loop and is closed after it.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            For intSel = 0 To davCdx.Count - 1
                ' strClaveIns is set before Leer_InsSel, so the flags read next belong to this
                ' row's item.
                strClaveIns = davCdx(grdCdx.CurrentRowIndex)("aIns").ToString.Trim
                Leer_InsSel()
                intKont = 1
                Do While intKont <= 100
                    ' strVecSel holds one flag character per selector 1 to 100. Only the first "1"
                    ' receives the row's quantity times unit price, for example 3 × 25.50 adds
                    ' 76.50 at that position.
                    If Mid$(strVecSel, intKont, 1) = "1" Then
                        decCan = davCdx(grdCdx.CurrentRowIndex)("aCan")
                        decUni = davCdx(grdCdx.CurrentRowIndex)("aUni")
                        decSel(intKont) = decSel(intKont) + (decCan * decUni)
                        Exit Do
                    End If
                    intKont = intKont + 1
                Loop
                ' The cursor moves to the next row after every pass, whether or not a flag is
                ' found in strVecSel.
                grdCdx.CurrentRowIndex = intSel + 1
            Next
            grdCdx.CurrentRowIndex = 0
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Reloads tabTri and writes into each row's aImp. Rows of the current zone get their selector
    ''' total from decSel, and all other rows get 0. For example, a row in the lblZon zone with aSel
    ''' 3 receives decSel(3).
    ''' </summary>
    Private Sub Cargar_TotalPorCta()
        Cargar_VwTri3()
        For intSel = 0 To davTri.Count - 1
            Try
                dr6 = dasTri.Tables("tabTri").Rows(intSel)
                If dr6("aZon") = lblZon.Text.Trim Then
                    ' aSel is used as an index into decSel. A value it cannot index, or a failed
                    ' zone comparison, lands in the Catch and gives 0. Rows of other zones get 0,
                    ' so Crear_PolizaContab_Tabla skips them.
                    dr6("aImp") = decSel(dr6("aSel"))
                Else
                    dr6("aImp") = 0
                End If
            Catch exError As Exception
                dr6("aImp") = 0
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Loads every tabTri row with its zone and selector descriptions. The inner joins drop rows
    ''' whose zone or selector has no match in OpeZon or OpeAci.
    ''' </summary>
    Private Sub Cargar_VwTri3()
        Try
            cnnBDOpeTri.ConnectionString = modstrcnnBDOpe
            cnnBDOpeTri.Open()

            ' dasTri is emptied and then replaced by a new DataSet before the fill, so aImp values
            ' from an earlier load never carry over.
            dasTri.Clear()
            strTri = "SELECT OpeTri.OpeTri_Cve AS aCve, OpeTri.OpeTri_Zon AS aZon, " & _
                  "OpeZon.OpeZon_Des AS aDzo, OpeTri.OpeTri_Sel AS aSel, " & _
                  "OpeAci.OpeAci_Desc AS aDse, OpeTri.OpeTri_Cta AS aCta, " & _
                  "OpeTri.OpeTri_Nom AS aNom, OpeTri.OpeTri_Imp AS aImp, " & _
                  "OpeTri.OpeTri_Ct2 AS aCt2, OpeTri.OpeTri_Nc2 AS aNc2 " & _
                  "FROM OpeTri INNER JOIN OpeZon " & _
                  "ON OpeTri.OpeTri_Zon = OpeZon.OpeZon_Cve " & _
                  "INNER JOIN OpeAci " & _
                  "ON OpeTri.OpeTri_Sel = OpeAci.OpeAci_Clave "

            dapTri.SelectCommand = New SqlClient.SqlCommand(strTri, cnnBDOpeTri)
            dasTri = New DataSet
            dapTri.Fill(dasTri, "tabTri")
            ' On an error before this point the message is shown and davTri is not replaced.
            If dasTri IsNot Nothing Then
                davTri = New DataView
                ' davTri is rebuilt on each load, and Cargar_TotalPorCta and
                ' Crear_PolizaContab_Tabla walk its rows by position.
                davTri = dasTri.Tables("tabTri").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTri.Dispose()
            dasTri.Dispose()
            cnnBDOpeTri.Close()
            cnnBDOpeTri.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row to the entry grid from strCta, strNom, strCon, decDeb, decHab and strRef. When
    ''' bolNuevoCdx is False it overwrites the row at the grid cursor instead. Every builder sets
    ''' these shared fields and then calls this method once per row.
    ''' </summary>
    Private Sub Registra_EnGrid2()
        Try
            ' The rate is reread from txtTca on every row, so aTcCdx and every later
            ' multiplication by decTca use the text box. Unreadable text gives 1.
            decTca = txtTca.Text
        Catch exError As Exception
            decTca = 1
        End Try

        ' Leer_CtaContab runs for every row, with the trimmed account in strCtaContab.
        strCtaContab = strCta.Trim
        Leer_CtaContab()

        If bolNuevoCdx = True Then
            'nuevo
            decDeb = Math.Round(decDeb, 2)
            decHab = Math.Round(decHab, 2)

            Try
                ' AddNew creates the row through the view and EndEdit commits it to tblCdx2. A
                ' failing write only shows the message.
                Dim drv2 As DataRowView = davCdx2.AddNew()
                drv2.BeginEdit()

                drv2("aCta") = strCta.Trim
                drv2("aNom") = strNom.Trim
                drv2("aDes") = strCon.Trim
                drv2("aDeb") = decDeb
                drv2("aHab") = decHab
                drv2("aRef") = strRef.Trim
                drv2("aUuidCdx") = ""
                drv2("aRfcCdx") = ""
                ' aTcCdx stores the rate reread at the start of this call.
                drv2("aTcCdx") = decTca

                drv2.EndEdit()

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            'actualiza
            Try

                ' With bolNuevoCdx False, the row at grdCdx2.CurrentRowIndex is edited in place.
                davCdx2(grdCdx2.CurrentRowIndex)("aCta") = strCta.Trim
                davCdx2(grdCdx2.CurrentRowIndex)("aNom") = strNom.Trim
                davCdx2(grdCdx2.CurrentRowIndex)("aDes") = strCon.Trim
                davCdx2(grdCdx2.CurrentRowIndex)("aDeb") = decDeb
                davCdx2(grdCdx2.CurrentRowIndex)("aHab") = decHab
                davCdx2(grdCdx2.CurrentRowIndex)("aRef") = strRef.Trim

                davCdx2(grdCdx2.CurrentRowIndex)("aUuidCdx") = ""
                davCdx2(grdCdx2.CurrentRowIndex)("aRfcCdx") = ""
                davCdx2(grdCdx2.CurrentRowIndex)("aTcCdx") = decTca

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If

        ' Update mode lasts for one call only. A caller that wants to edit the current row must
        ' set bolNuevoCdx to False just before calling.
        bolNuevoCdx = True

    End Sub

    ''' <summary>
    ''' Builds the description shared by all entry rows: "F/" plus the invoice number, the short
    ''' date of dtpFec and the customer label, separated by ", ". For example, invoice "55" and
    ''' label "X" give "F/55, " plus the date plus ", X".
    ''' </summary>
    Private Sub Asignar_StrCon()
        strCon = ("F/" & txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString & ", " & lblCli.Text.Trim)
        ' Longer text is cut to 150 characters.
        If Len(strCon) > 150 Then
            strCon = Mid(strCon, 1, 150)
        End If
    End Sub

    ' Objetivo: En base a la información pasada y calculada en la Factura, se crear la Cadena Original
    Private Sub Crear_CadenaOriginal()
        'Eliminamos los Blancos Intermedios
        Eliminar_BlancosIntermedios()

        'Construimos la cadena original
        strLinea = ""
        ' Fields are appended in a fixed order, each followed by "|": document data, issuer, a
        ' second address group, receiver, one group per line, then taxes. Fields without a Len
        ' test are written even when empty, which leaves an empty slot. Only the fields tested
        ' with Len are dropped.
        Try
            strLinea = strLinea + "||"
            strLinea = strLinea + "2.2" + "|"

            'Datos de la Factura
            mFeSer = mFeSer.Trim()
            ' Optional fields are left out entirely when empty, with no empty slot between pipes.
            ' The field count therefore changes with the data.
            If Len(mFeSer) > 0 Then strLinea = strLinea + mFeSer.Trim() + "|"
            ' mFeFol is written as it is. With option 93 set it holds the folio from
            ' Genera_FolioInterno.
            strLinea = strLinea + mFeFol + "|"
            strLinea = strLinea + mFeFecDoc + "|"
            strLinea = strLinea + mFeNumApr + "|"
            strLinea = strLinea + mFeAnoApr + "|"
            ' strTipoDeComprobante comes from Inicializar_camposTxt: "I" when option 96 is "1",
            ' "ingreso" otherwise.
            strLinea = strLinea + strTipoDeComprobante + "|"
            ' mForPag is used here, while Grabar_Doc stores the text of cmbForPag, so the two
            ' values come from different fields.
            strLinea = strLinea + mForPag + "|"
            ' The "###.00" format always shows two decimals and no thousands separator. For
            ' example, 1234.5 gives "1234.50" and 0.5 gives ".50". The "." is the current
            ' culture's decimal separator.
            strLinea = strLinea + Format(decTotSub, "###.00") + "|"
            strLinea = strLinea + Format(decTotTot, "###.00") + "|"
            strLinea = strLinea + mMetPagDes + "|"
            strLinea = strLinea + mLugExp + "|"
            If Len(mCtaPag) > 0 Then strLinea = strLinea + mCtaPag + "|"

            'Datos del Emisor
            strLinea = strLinea + modRfcX + "|"
            strLinea = strLinea + modNombreEmpresa + "|"
            strLinea = strLinea + modDom + "|"
            If Len(modNum) > 0 Then strLinea = strLinea + modNum + "|"
            If Len(modCol) > 0 Then strLinea = strLinea + modCol + "|"
            If Len(modCiu) > 0 Then strLinea = strLinea + modCiu + "|"
            strLinea = strLinea + modMun + "|"
            strLinea = strLinea + modEdo + "|"
            strLinea = strLinea + modPai + "|"
            strLinea = strLinea + modCodPos + "|"

            ' The second address group follows the same rule as the issuer address: only the
            ' number, colony and city parts are dropped when empty.
            strLinea = strLinea + mDomExe + "|"
            If Len(mNumExe) > 0 Then strLinea = strLinea + mNumExe + "|"
            If Len(mColExe) > 0 Then strLinea = strLinea + mColExe + "|"
            If Len(mCiuExe) > 0 Then strLinea = strLinea + mCiuExe + "|"
            strLinea = strLinea + mMunExe + "|"
            strLinea = strLinea + mEdoExe + "|"
            strLinea = strLinea + mPaiExe + "|"
            strLinea = strLinea + mCpExe + "|"
            strLinea = strLinea + mRegFis + "|"

            'Datos del Receptor
            strLinea = strLinea + mCliRfcX + "|"
            ' Receiver fields other than mCliRfcX and mCliPai are dropped when empty.
            If Len(mCliNom) > 0 Then strLinea = strLinea + mCliNom + "|"
            If Len(mCliDom) > 0 Then strLinea = strLinea + mCliDom + "|"
            If Len(mCliNum) > 0 Then strLinea = strLinea + mCliNum + "|"
            If Len(mCliCol) > 0 Then strLinea = strLinea + mCliCol + "|"
            If Len(mCliCiu) > 0 Then strLinea = strLinea + mCliCiu + "|"
            If Len(mCliMun) > 0 Then strLinea = strLinea + mCliMun + "|"
            If Len(mCliEdo) > 0 Then strLinea = strLinea + mCliEdo + "|"
            strLinea = strLinea + mCliPai + "|"
            If Len(mCliCp) > 0 Then strLinea = strLinea + mCliCp + "|"

            'Las Partidas o conceptos
            For intJ = 0 To davCdx.Count - 1
                ' Every row is made current in the grid, so after the loop the selection sits on
                ' the last row.
                grdCdx.CurrentRowIndex = intJ
                ' Values come from davCdx as Object, and Trim is late-bound. A NULL aIns, aTxt,
                ' aUco or aTiv throws, and the Catch empties the whole string.
                strIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").Trim()
                strTxt = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTxt").Trim()
                strSpa = strTxt.Trim()
                ' Sustituir_Blancos takes its input in strSpa and leaves its result in strR, which
                ' is read back on the next line.
                Sustituir_Blancos()
                strTxt = strR.Trim()
                decCan = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan")
                strUni = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUco").Trim()
                decUni = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni")
                decExt = davCdx.Item(grdCdx.CurrentRowIndex).Item("aExt")
                strTiv = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTiv").Trim()

                ' Quantity, unit price and amount use "###.00", so 3 gives "3.00" and 0 gives
                ' ".00".
                strLinea = strLinea + Format(decCan, "###.00") + "|"
                If Len(strUni) > 0 Then strLinea = strLinea + strUni + "|"
                ' Item key and text are joined by one space into a single field.
                strLinea = strLinea + strIns + " " + strTxt + "|"
                strLinea = strLinea + Format(decUni, "###.00") + "|"
                strLinea = strLinea + Format(decExt, "###.00") + "|"

                'Se valida que exista un pedimento
                If Len(Ped(intJ)) > 0 AndAlso Len(Ped(intJ)) > 0 Then
                    ' Ped, Fec and Adu are indexed by line position, so they must follow the line
                    ' order of davCdx. A line count above intMaxPos + 1 throws and empties the
                    ' string.
                    strLinea = strLinea + Ped(intJ) + "|"
                    strLinea = strLinea + Fec(intJ) + "|"
                    strLinea = strLinea + Adu(intJ) + "|"
                End If
            Next

            'Impuestos
            strLinea = strLinea + "IVA" + "|"
            ' decPiv is the rate that Grabar_Doc takes from lblIva.
            strLinea = strLinea + Format(decPiv, "###.00") + "|"
            ' Both values are decTotIva: the amount of the single IVA line and the total of
            ' transferred taxes.
            strLinea = strLinea + Format(decTotIva, "###.00") + "|"
            strLinea = strLinea + Format(decTotIva, "###.00") + "|"
            ' Together with the "||" at the start, this extra pipe closes the string with "||".
            strLinea = strLinea + "|"

        Catch ex As Exception
            ' After the message, execution continues, and mFeCadOri is left empty rather than
            ' holding a partial string.
            MessageBox.Show(ex.Message.ToString())
            strLinea = ""
        End Try
        'Guardamos la cadena generada
        mFeCadOri = strLinea
    End Sub

    ''' <summary>
    ''' Builds the same string in version 2.0 layout, with a smaller set of invoice fields than the
    ''' 2.2 layout.
    ''' </summary>
    Private Sub Crear_CadenaOriginalCfdi()
        'Eliminamos los Blancos Intermedios
        Eliminar_BlancosIntermedios()

        'Construimos la cadena original
        strLinea = ""
        Try
            strLinea = strLinea + "||"
            ' Only the version text differs at this point. The folio, date and type fields that
            ' follow use the same values as the 2.2 builder.
            strLinea = strLinea + "2.0" + "|"

            'Datos de la Factura
            mFeSer = mFeSer.Trim()
            If Len(mFeSer) > 0 Then strLinea = strLinea + mFeSer.Trim() + "|"
            strLinea = strLinea + mFeFol + "|"
            strLinea = strLinea + mFeFecDoc + "|"
            strLinea = strLinea + strTipoDeComprobante + "|"
            ' This path uses a fixed payment-form text instead of mForPag. It also leaves out the
            ' approval number and year, payment method, place, account, the mDomExe to mCpExe
            ' group and mRegFis.
            strLinea = strLinea + "PAGO EN UNA SOLA EXHIBICION|"
            strLinea = strLinea + Format(decTotSub, "###.00") + "|"
            strLinea = strLinea + Format(decTotTot, "###.00") + "|"

            'Datos del Emisor
            strLinea = strLinea + modRfcX + "|"
            ' The issuer part matches the 2.2 layout, but no second address group follows it.
            strLinea = strLinea + modNombreEmpresa + "|"
            strLinea = strLinea + modDom + "|"
            If Len(modNum) > 0 Then strLinea = strLinea + modNum + "|"
            If Len(modCol) > 0 Then strLinea = strLinea + modCol + "|"
            If Len(modCiu) > 0 Then strLinea = strLinea + modCiu + "|"
            strLinea = strLinea + modMun + "|"
            strLinea = strLinea + modEdo + "|"
            strLinea = strLinea + modPai + "|"
            strLinea = strLinea + modCodPos + "|"

            'Datos del Receptor
            strLinea = strLinea + mCliRfcX + "|"
            If Len(mCliNom) > 0 Then strLinea = strLinea + mCliNom + "|"
            If Len(mCliDom) > 0 Then strLinea = strLinea + mCliDom + "|"
            If Len(mCliNum) > 0 Then strLinea = strLinea + mCliNum + "|"
            If Len(mCliCol) > 0 Then strLinea = strLinea + mCliCol + "|"
            If Len(mCliCiu) > 0 Then strLinea = strLinea + mCliCiu + "|"
            If Len(mCliMun) > 0 Then strLinea = strLinea + mCliMun + "|"
            If Len(mCliEdo) > 0 Then strLinea = strLinea + mCliEdo + "|"
            strLinea = strLinea + mCliPai + "|"
            If Len(mCliCp) > 0 Then strLinea = strLinea + mCliCp + "|"

            'Las Partidas o conceptos
            For intJ = 0 To davCdx.Count - 1
                ' As in the 2.2 builder, each line is made current in grdCdx, leaving the cursor
                ' on the last line.
                grdCdx.CurrentRowIndex = intJ
                strIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").Trim()
                strTxt = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTxt").Trim()
                strSpa = strTxt.Trim()
                Sustituir_Blancos()
                strTxt = strR.Trim()
                decCan = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan")
                strUni = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUco").Trim()
                decUni = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni")
                decExt = davCdx.Item(grdCdx.CurrentRowIndex).Item("aExt")
                strTiv = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTiv").Trim()

                strLinea = strLinea + Format(decCan, "###.00") + "|"
                If Len(strUni) > 0 Then strLinea = strLinea + strUni + "|"
                strLinea = strLinea + strIns + " " + strTxt + "|"
                strLinea = strLinea + Format(decUni, "###.00") + "|"
                strLinea = strLinea + Format(decExt, "###.00") + "|"

                'Se valida que exista un pedimento
                If Len(Ped(intJ)) > 0 AndAlso Len(Ped(intJ)) > 0 Then
                    strLinea = strLinea + Ped(intJ) + "|"
                    strLinea = strLinea + Fec(intJ) + "|"
                    strLinea = strLinea + Adu(intJ) + "|"
                End If
            Next

            'Impuestos
            strLinea = strLinea + "IVA" + "|"
            strLinea = strLinea + Format(decPiv, "###.00") + "|"
            strLinea = strLinea + Format(decTotIva, "###.00") + "|"
            strLinea = strLinea + Format(decTotIva, "###.00") + "|"
            strLinea = strLinea + "|"

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
            ' As in the 2.2 builder, any failure leaves mFeCadOri empty after the message.
            strLinea = ""
        End Try
        'Guardamos la cadena generada
        mFeCadOri = strLinea
    End Sub

End Class
