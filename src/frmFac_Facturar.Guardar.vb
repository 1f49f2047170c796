' Saves, prints and emails invoices from this form, starts a new invoice, reloads parameters, and
' converts detail-row prices between net (after discount) and list (before discount) values.
' Behaviour is steered by single-character flags read with Mid from set positions of modVecFac and
' modVecCom, where "1" turns an option on. Saving runs in a set order: confirmations and
' validations, then Proceso_Grabar, then printing through frmFac_ImpReportes, optional email, and
' finally a reset that reads the next folio. The price helpers work on the davCdx and davCdxIns
' row views and share the non-local decCan, decUni and decDsc values.
Imports System.Environment

Imports System.Math
Imports System.Xml
Imports System.Security.Cryptography



Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares davCdxIns for printing by storing the list price in aUni and recomputing aExt from
    ''' it. decCan, decUni and decDsc are not local, so after the loop they hold the last row's
    ''' values.
    ''' </summary>
    Private Sub Verifica_Imprimir()
        For intI = 0 To davCdxIns.Count - 1

            ' Each field is read on its own, so a blank or non-numeric cell becomes 0 without
            ' stopping the row or the loop.
            Try ' Obtiene Cantidad
                decCan = CDec(davCdxIns(intI).Item("aCan"))
            Catch expCan As Exception
                decCan = 0
            End Try

            Try ' Obtiene Precio Unitario
                decUni = CDec(davCdxIns(intI).Item("aUni"))
            Catch expUni As Exception
                decUni = 0
            End Try

            Try ' Obtiene Porcentaje de Descuento
                decDsc = CDec(davCdxIns(intI).Item("aPorDsc"))
            Catch expDsc As Exception
                decDsc = 0
            End Try

            ' Turns the net unit price back into the list price for printing. With a net of 90 and
            ' a 10% discount, 90 / 0.9 = 100, so the extension for 3 units becomes 300. At a 100%
            ' discount the division by zero is caught and the price stays decUni, as in
            ' Registra_EnGrid.
            Try
                davCdxIns(intI).Item("aUni") = decUni / (1 - (decDsc / 100)) ' Para Imprimir
            Catch ex As DivideByZeroException
            End Try
            ' aExt is built from the value just stored, so when the division fails the original
            ' aUni is used.
            davCdxIns(intI).Item("aExt") = davCdxIns(intI).Item("aUni") * decCan

        Next intI

    End Sub

    ''' <summary>
    ''' Copies the discount percent, list price and discount description from davCdx into davCdxIns
    ''' row by row, matched by position, so both views must list the same lines in the same order.
    ''' </summary>
    Private Sub Asignar_Dsc()

        For intI = 0 To davCdxIns.Count - 1

            ' Each copy has its own Try, so a missing column or a row index past the end of davCdx
            ' skips only that field and leaves the target unchanged.
            Try
                davCdxIns(intI).Item("aPorDsc") = davCdx(intI).Item("aPorDsc")
            Catch expDsc As Exception
            End Try

            Try
                davCdxIns(intI).Item("aPreLis") = davCdx(intI).Item("aPreLis")
            Catch expDsc As Exception
            End Try

            Try
                davCdxIns(intI).Item("aDesDsc") = davCdx(intI).Item("aDesDsc")
            Catch expDsc As Exception
            End Try

        Next intI


    End Sub

    ''' <summary>
    ''' Same net-to-list conversion as Verifica_Imprimir, but applied to davCdx in place, so later
    ''' reads of aUni and aExt on that view see list prices until Convertir_Cdx_a_Neto reverses it.
    ''' </summary>
    Private Sub Convertir_Cdx_a_Bruto()

        For intI = 0 To davCdx.Count - 1

            Try ' Obtiene Cantidad
                decCan = CDec(davCdx(intI).Item("aCan"))
            Catch expCan As Exception
                decCan = 0
            End Try

            Try ' Obtiene Precio Unitario
                decUni = CDec(davCdx(intI).Item("aUni"))
            Catch expUni As Exception
                decUni = 0
            End Try

            Try ' Obtiene Porcentaje de Descuento
                decDsc = CDec(davCdx(intI).Item("aPorDsc"))
            Catch expDsc As Exception
                decDsc = 0
            End Try

            Try ' A 100% discount leaves the price at decUni, as in Registra_EnGrid.
                davCdx(intI).Item("aUni") = decUni / (1 - (decDsc / 100)) ' Para Imprimir
            Catch ex As DivideByZeroException
            End Try
            davCdx(intI).Item("aExt") = davCdx(intI).Item("aUni") * decCan ' Extendido

        Next intI

    End Sub
    ''' <summary>
    ''' Inverse of Convertir_Cdx_a_Bruto: a list price of 100 with a 10% discount becomes 100 * 0.9
    ''' = 90, and 3 units give an extension of 270. No division is done, so a 100% discount simply
    ''' gives 0.
    ''' </summary>
    Private Sub Convertir_Cdx_a_Neto()

        For intI = 0 To davCdx.Count - 1

            Try ' Obtiene Cantidad
                decCan = CDec(davCdx(intI).Item("aCan"))
            Catch expCan As Exception
                decCan = 0
            End Try

            Try ' Obtiene Precio Unitario
                decUni = CDec(davCdx(intI).Item("aUni"))
            Catch expUni As Exception
                decUni = 0
            End Try

            Try ' Obtiene Porcentaje de Descuento
                decDsc = CDec(davCdx(intI).Item("aPorDsc"))
            Catch expDsc As Exception
                decDsc = 0
            End Try

            ' Nothing is rounded here, so a round trip through Bruto and Neto may leave extra
            ' decimal places.
            davCdx(intI).Item("aUni") = decUni * (1 - (decDsc / 100)) ' Para Imprimir
            davCdx(intI).Item("aExt") = davCdx(intI).Item("aUni") * decCan ' Extendido

        Next intI

    End Sub

    ''' <summary>
    ''' Clears the current invoice, then reloads totals, detail format and the next folio in that
    ''' order, since the folio check below relies on the folio just read.
    ''' </summary>
    Private Sub NuevaFacturaToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevaFacturaToolStripButton1.Click

        Proceso_cancelar()
        txtIva.Text = ""
        txtAlm.Enabled = True
        Finalizar_grabar()

        Inicializar_Totales()
        Carga_FormatoCdx()
        Proceso_LeerFolio() ' de aquí tomará el folio
        ' When flag 64 is on, no authorized-folio range is checked; the range check applies only
        ' when flag 56 is on and 64 is off.
        If Mid(modVecFac, 64, 1) = "1" Then ' cfdi 3.3
        Else
            If Mid(modVecFac, 56, 1) = "1" Then ' CFD o CFDI 1.0
                If Validar_FolioAutorizado() = False Then
                    Beep()
                    ' The last authorized folio is shown as mFeFol - 1, so mFeFol is expected to
                    ' hold the first folio beyond the authorized range.
                    MessageBox.Show("Ya no hay folios disponibles. " & Chr(13) & _
                                    "Solicite nuevos folios al SAT." & Chr(13) & _
                                    "Ultimo folio autorizado: " & (mFeFol - 1).ToString & Chr(13) & Chr(13) & _
                                    "Se cerrará este proceso...", _
                                    "No se permite facturar...", MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)
                    ' The form is closed, so the remaining setup steps are never reached.
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If

        Verificar_Pendientes() ' Botoncito de Pendientes
        Exhibe_FacEle() ' Botoncito de Documentos ELec

        ' FACTURAR EN LINEA
        txtAlm.Focus()

    End Sub

    Private Sub ParametrosToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParametrosToolStripButton1.Click

        ' modMesOpe is saved before the parameters dialog and restored after it, so any change the
        ' dialog makes to it does not carry into this form.
        strMesOpeAnt = modMesOpe
        Dim X As New frmFac_ManParametros
        X.ShowDialog()
        modMesOpe = strMesOpeAnt

        Cursor.Current = Cursors.WaitCursor

        ' Connections are re-established before parameters are read again, so settings changed in
        ' the dialog are picked up in this order.
        Conexion_a_Contabilidad() ' Contabilidad
        Conexion_a_Cxc() ' Cuentas por cobrar
        Leer_Parametros() 'sistema de facturación
        Leer_ParametrosGrl() ' folios de facturacion y bases locales
        Exhibe_Parametros() 'status y folios de facturacion
        Autoriza_Opciones()
        Exhibe_Multiusuario()

        lblCarLin.Text = modCarLin & "/" & modLinFac
        lblNomMes.Text = modNomMes

        ' With flag 56 on, the CFD picture is always shown; otherwise flag 86 decides it and flag
        ' 69 only triggers a warning.
        If Mid(modVecFac, 56, 1) = "1" Then
            picCfd.Visible = True

        Else
            PicFacEle.Visible = False

            If Mid(modVecFac, 86, 1) = "1" Then
                picCfd.Visible = True
            Else
                picCfd.Visible = False
            End If

            If Mid(modVecFac, 69, 1) = "1" Then
                Beep()
                MessageBox.Show("No tiene habilitado Facturación Electrónica.", _
                                "Verifique si es correcto...", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Question)
            End If
        End If

        ' Logo choice goes by priority: flag 86 gives CBB.png, else flag 64 gives Cfdi.jpg, else
        ' Cfd.jpg. A missing or unreadable file is ignored and the previous image stays.
        If Mid(modVecFac, 86, 1) = "1" Then
            Try
                picCfd.Image = Image.FromFile(strPF & "\Sistemas Ejemplo\Facturación\Logos\CBB.png")
            Catch expFNF As Exception
            End Try
        Else
            If Mid(modVecFac, 64, 1) = "1" Then
                Try
                    picCfd.Image = Image.FromFile(strPF & "\Sistemas Ejemplo\Facturación\Logos\Cfdi.jpg")
                Catch expFNF As Exception
                End Try
            Else
                Try
                    picCfd.Image = Image.FromFile(strPF & "\Sistemas Ejemplo\Facturación\Logos\Cfd.jpg")
                Catch expFNF As Exception
                End Try
            End If
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs the whole save: every check that fails returns before Proceso_Grabar, so nothing is
    ''' written unless all pass. After saving, the invoice is printed, optionally emailed, and the
    ''' form is reset for the next folio.
    ''' </summary>
    Private Sub GuardarToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton1.Click

        If chkCarPor.Checked = True Then
            mCp = 1
        Else
            mCp = 0
        End If

        If Mid(modVecCom, 114, 1) = "1" Then ' si grabar insumos en ceros
            Eliminar_InsumosCero()
        End If

        mMetPagDes = lblMetPag.Text
        intMetPag = cmbMetPag.SelectedIndex
        intForPag = cmbForPag.SelectedIndex
        strCtaPag = txtCtaPag.Text

        ' mStaFac = 0 means demo billing; No is the default button, so pressing Enter cancels the
        ' save.
        If mStaFac = 0 Then
            Beep()
            Respuesta = MessageBox.Show("Está activada la opción de Facturar en DEMO." & Chr(13) & Chr(13) & _
                                        "Confirmar si desea facturar en DEMO. " & Chr(13), _
                                        "Confirmar...", _
                                        MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Warning, _
                                        MessageBoxDefaultButton.Button2)
            If Respuesta = vbNo Then
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        If txtFacCxc.Text <> "" Then ' si <> de vacío ON


            Try
                ' Left-pads the referenced invoice number with zeros to modintDigFac digits: with
                ' 6 digits, "123" becomes "000123". If the text is longer than that, the negative
                ' count makes StrDup fail and the field is cleared.
                txtFacCxc.Text = StrDup(modintDigFac - Len(txtFacCxc.Text.Trim), "0") & txtFacCxc.Text.Trim
            Catch expTx As Exception
                txtFacCxc.Text = ""
            End Try

            If Mid(Module1.modVecFac, 96, 1) = "1" Then
                Leer_UuidRel() ' de la Factura Relacionada Original
            End If
            ' For a credit note, a cxc connection means the referenced invoice must exist there;
            ' without one, the user must confirm the number, and No is the default.
            If mBolNotaDeCredito Then ' es nota de credito ON
                If staCnxCxc = "1" Then ' si hay conexión a cxc
                    Verificar_Cxc() ' Verifica si existe la factura en cxc
                    If bolExisteDoc = False Then
                        Exit Sub
                    End If
                Else ' Puede elegir si grabar o no si no existe en cxc
                    Beep()
                    Respuesta = MessageBox.Show("No hay conexión a Cuentas por Cobrar y el sistema no puede validar." & Chr(13) & Chr(13) & _
                                                "Confirmar que el número de factura " & txtFacCxc.Text & " a la que va a aplicar" & Chr(13) & _
                                                "esta nota de crédito, sea la correcta..." & Chr(13), _
                                                "Confirmar...", _
                                                MessageBoxButtons.YesNo, _
                                                MessageBoxIcon.Question, _
                                                MessageBoxDefaultButton.Button2)
                    If Respuesta = vbNo Then
                        Exit Sub
                    End If
                End If
            End If
        End If

        mCliCve = txtCli.Text ' se leyó de cxc y es la cve correcta antes de validar


        ' Validar Limite de Credito
        If Mid(modVecFac, 72, 1) = "1" Then ' si lleva control de Lim de Credito ON
            ' Only an amount strictly above the available balance is refused; a total equal to
            ' decSalDisp is allowed.
            If decTotTot > decSalDisp Then
                MessageBox.Show("El importe de la factura excede su Límite de Crédito Disponible." & Chr(13) & Chr(13) & _
                                "Límite de crédito Autorizado:  " + Format(decLimCre, "#,##0.00") & Chr(13) & _
                                "Saldo actual:  " + Format(decSaldo, "#,##0.00") & Chr(13) & _
                                "Saldo vencido:  " + Format(decSaldoVenc, "#,##0.00") & Chr(13) & Chr(13) & _
                                "Saldo disponible:  " + Format(decSalDisp, "#,##0.00"), _
                                "No autorizado...", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        Leer_ParametrosEmp()

        cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
        cnnBDOpeFec.Open()
        ' Finds the latest date among documents of types F, N and K, so a new invoice cannot be
        ' dated before any of them.
        strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc WHERE OpeDoc_Tip = " & PreparaStr("F") & " OR OpeDoc_Tip = " & PreparaStr("N") & " OR OpeDoc_Tip = " & PreparaStr("K")
        cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
        Try
            ' If there are no such documents, the scalar is null and CDate fails, so the floor
            ' becomes January 1 of modAno.
            datFecha = CDate(cmdFec.ExecuteScalar)
        Catch expFe As Exception
            datFecha = DateSerial(modAno, 1, 1)
        End Try
        cnnBDOpeFec.Close()
        cnnBDOpeFec.Dispose()
        ' Only the date part of the last document counts: with a last date of 15 March, an invoice
        ' dated 14 March is refused and any time on 15 March passes.
        If dtpFec.Value < datFecha.Date Then
            MessageBox.Show("La fecha " & dtpFec.Value.ToShortDateString & " de la factura, es menor que " & Chr(13) & _
                            "la última fecha " & datFecha.Date.ToShortDateString & " facturada." & Chr(13) & _
                            "no se permite facturar...", _
                            "No autorizado...", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Asterisk)
            txtCli.Focus()
            Exit Sub
        End If

        ' Checking the chkRfc box skips the RFC validation.
        If chkRfc.Checked = False Then
            If Validar_Rfc() = False Then
                txtCli.Focus()
                Exit Sub ' Nuevo
            End If
        End If

        ' The validations run in this order and each stops the save on False, so a failure in an
        ' earlier one hides the later ones.
        If Validar_PolizaDescuadrada() = False Then
            Exit Sub
        End If

        If Validar_CuentasContablesCdx() = False Then
            Exit Sub
        End If
        If Validar_LineasPorFactura() = False Then
            Exit Sub
        End If
        If Validar_FacturasEnCero() = False Then
            Exit Sub
        End If
        ' Validar Contable Cliente o Alamcén
        If Validar_CtaContab_AlmCliPrv() = False Then
            Exit Sub
        End If

        If Validar_CamposFac() = False Then
            Exit Sub
        End If

        If Validar_CtasContabIsrIvaRet() = False Then
            Exit Sub
        End If

        ' Grabar Diario
        Proceso_Grabar()

        ' Verifica si el proceso esta bien - Solicitar Folio Fiscal
        If Mid(modVecFac, 64, 1) = "1" And bolTimbrar = False Then
            ' Returning here also skips printing, email and the reset, so the form keeps the
            ' entered invoice.
            Exit Sub
        End If

        ' Imprimir
        If radP.Checked Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If

        modDecIva = decTotIva
        ' In manual mode the IVA percent comes from lblIva, and text that is not numeric gives 0.
        If chkIva.Checked Then ' si cálculo es automático o manual
            modDecPorIva = decPorDeIva
        Else ' Es Manual
            Try
                modDecPorIva = CDec(lblIva.Text)
            Catch expIva As Exception
                modDecPorIva = 0
            End Try
        End If

        modStaRei = ""

        Asigna_TipMov()

        modClavePol = ""
        Carga_RegsFactura()

        If Mid(modVecFac, 64, 1) = "1" Then ' 3.3 ON
            Cargar_Imagen()
        End If

        modMensaje = txtMsg.Text

        ' For dollar invoices the subtotal and IVA are read back from the screen after
        ' Convierte_a_Dolares, and the total is rebuilt from them.
        If radD.Checked Then
            Convierte_a_Dolares()

            Try
                decSub = CDec(lblSub.Text)
            Catch expSub As Exception
                decSub = 0
            End Try

            Try
                decTotIva = CDec(txtIva.Text)
            Catch expIva As Exception
                decTotIva = 0
            End Try

            ' Only with manual billing (flag 34 = "0") and exchange rate in prices (flag 3 = "1")
            ' are amounts divided: a subtotal of 2000 and IVA of 320 at decTca 20 give 100 and 16,
            ' total 116.00.
            If Mid(modVecFac, 34, 1) = "0" Then ' Tipo de Facturación "Manual"
                If Mid(modVecFac, 3, 1) = "1" Then ' Tipo de Cambio en Precios
                    decSub = decSub / decTca
                    decTotIva = decTotIva / decTca
                End If
            End If

            modDecIva = decTotIva ' Iva

            decTotTot = decSub + decTotIva
            decTotTot = Round(decTotTot, 2)
            Convertir_ImporteAtexto()

        End If

        modClavePol = strClavePol

        ' Going through CInt drops leading zeros, so folio "000123" is stored as "123"; a
        ' non-numeric strFolio makes this fail.
        mFeFol = CInt(strFolio).ToString.Trim

        mLeyenda = "" ' Puede ser desde un molde nuevo o desde parámetros

        mTipFacRep = cmbTipoFac.SelectedIndex.ToString

        Verifica_ModRep()

        ' Obtener parámetros para actualizar las facturas
        strMsgAnt = modMensaje

        modMensaje = txtMsg.Text.Trim
        mFac = txtFac.Text.Trim
        mCli = lblCli.Text.Trim
        ' The report reads its detail rows from davCdxIns through modDataView.
        modDataView = davCdxIns
        mRei = "0"
        mMail = ""
        ' The delivery note is built only when strEmail1 has text, and names which of PDF and XML
        ' were chosen.
        If Len(strEmail1.Trim) > 0 Then
            If chkPdf.Checked And chkXml.Checked Then
                mMail = "Documento PDF y XML enviado a: " & strEmail1.Trim
            ElseIf chkPdf.Checked Then
                mMail = "Documento PDF enviado a: " & strEmail1.Trim
            ElseIf chkXml.Checked Then
                mMail = "Documento XML enviado a: " & strEmail1.Trim
            Else
                mMail = ""
            End If
        End If
        mBolSoloGrabar = True
        Renombrar_XmlTimbrado()
        mTipoDeComprobante = mTipoDeComprobante & "            " & "Exportación " & "01"
        Dim X As New frmFac_ImpReportes
        ' The report dialog is modal, so emailing below waits until it is closed.
        X.ShowDialog()



        ' Enviar Documento Electrónico

        bolInter = False
        ' The PDF path is built from the PDF folder, series, invoice, date and client name, so the
        ' report must have written the file under this name for the attachment to match.
        strPdf = mPathPdf & mFeSer & mFac & " " & mFec & " " & mCli & ".pdf"

        If chkPdf.Checked Or chkXml.Checked Then
            frmEnviando.Show("Enviando Email...")
            ' The first attachment is the PDF when chkPdf is checked and the XML otherwise; the
            ' XML goes second only when both boxes are checked.
            bolInter = frmFac_ManEmail2.Enviar_Correo(strEmail1, strEmail2, mFac & " " & mFec & mAsuEmi, mMsgEmi, IIf(chkPdf.Checked, strPdf, strDocXml), IIf(chkPdf.Checked And chkXml.Checked, strDocXml, ""))
            If bolInter = False Then
                Beep()
                MessageBox.Show("Hay problemas con el internet." & Chr(13) & _
                                "No se envió el correo electrónico.", _
                                "Correo electrónico no enviado...", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                strMensaje = "No se envió correo.  Error en internet - Fac."
            ElseIf chkPdf.Checked And chkXml.Checked Then
                strMensaje = "Documento PDF y XML enviado - Fac."
            ElseIf chkPdf.Checked Then
                strMensaje = "Documento PDF enviado - Fac."
            Else
                strMensaje = "Documento XML enviado  - Fac."
            End If
            frmEnviando.Hide()
        ElseIf Len(strEmail.Trim) > 0 Then
            strMensaje = "No solicitó enviar correo."
        Else
            strMensaje = "Sin correo electrónico."
        End If

        modMensaje = strMsgAnt

        ' Flag 109 sends a second email with the PDF and strArch, whatever the checkboxes say.
        If Mid(modVecFac, 109, 1) = "1" Then
            frmEnviando.Show("Enviando Email...")
            bolInter = frmFac_ManEmail2.Enviar_Correo(strEmail1, strEmail2, mFac & " " & mFec & mAsuEmi, mMsgEmi, strPdf, strArch)
            If bolInter = False Then
                Beep()
                MessageBox.Show("Hay problemas con el internet." & Chr(13) & _
                                "No se envió el correo electrónico.", _
                                "Correo electrónico no enviado...", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
            End If
            frmEnviando.Hide()
        End If
        Grabar_Mail()


        ' Resets for the next invoice with the same folio check as
        ' NuevaFacturaToolStripButton1_Click, but focus ends on txtCli instead of txtAlm.
        Finalizar_grabar()

        txtIva.Text = ""
        ErrorProv.SetError(txtAlm, "")
        ErrorProv.SetError(txtCli, "")

        Inicializar_Totales()
        Proceso_LeerFolio() ' de aquí toma el folio
        If Mid(modVecFac, 64, 1) = "1" Then ' cfdi 3.3
        Else
            If Mid(modVecFac, 56, 1) = "1" Then ' cfd o cfdi 1.0
                If Validar_FolioAutorizado() = False Then
                    Beep()
                    MessageBox.Show("Ya no hay folios disponibles. " & Chr(13) & _
                                "Solicite nuevos folios al SAT." & Chr(13) & _
                                "Ultimo folio autorizado: " & (mFeFol - 1).ToString & Chr(13) & Chr(13) & _
                                "Se cerrará este proceso...", _
                                "No se permite facturar...", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If
        Carga_FormatoCdx()

        Verificar_Pendientes() ' Botoncito de Pendientes
        Exhibe_FacEle() ' Botoncito de Documentos ELec

        ' FACTURAR EN LINEA
        txtCli.Focus()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Restarts the form through Iniciar and refreshes the pending and electronic-document buttons,
    ''' without the folio check done by the new-invoice button.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        Iniciar()
        Verificar_Pendientes()
        Exhibe_FacEle()
        txtCli.Focus()

    End Sub

End Class
