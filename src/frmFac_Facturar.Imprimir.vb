' Drives the invoice form's print action. It checks the document, saves it, prepares shared fields
' and data views for the report, shows the report, then mails it and resets the form for the next
' folio. Most steps are switched on or off by single characters of modVecFac (and one of
' modVecCom) read with Mid, so the same click can take different paths depending on configuration.
' The related-invoice lookup temporarily points the shared operations connection strings at
' earlier years and restores them after each try. For document type index 6 it also rebuilds four
' carta porte print tables, and Renombrar_XmlTimbrado gives the stamped XML its final name before
' the report and the mail use it.
Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole save-print-mail cycle in a fixed order. First come checks that each end the
    ''' click with Exit Sub before anything is saved. Then Proceso_Grabar saves the document, the
    ''' report fields are prepared and the modal report is shown. After that come the optional
    ''' sale-note cancellation, the mail sends and the reset for the next folio. An exit before
    ''' Proceso_Grabar leaves the form as it was, so the user can correct the data and press again.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        ' mCp is 1 when the carta porte box is ticked and 0 otherwise. It is worked out again the
        ' same way just before the carta porte tables are built.
        mCp = 0
        If chkCarPor.Checked = True Then
            mCp = 1
        End If

        ' For combo index 6 only the report title changes, between the two TRASLADO texts; for any
        ' other index mTitFac keeps whatever it already holds.
        If cmbTipoFac.SelectedIndex = 6 Then
            If chkCarPor.Checked = True Then
                mTitFac = "TRASLADO  -  CARTA PORTE"
            Else
                mTitFac = "TRASLADO"
            End If
        End If

        ' This test reads position 114 of modVecCom, not modVecFac. As with every Mid(..., n, 1)
        ' test in this method, "1" turns the step on and any other character skips it.
        If Mid(modVecCom, 114, 1) = "1" Then
            Call Eliminar_InsumosCero()
        End If

        ' The payment method text, both combo indices and the account are copied into fields here,
        ' before the checks and the save.
        mMetPagDes = lblMetPag.Text
        Try
            ' ComboBox.SelectedIndex returns -1 when nothing is selected instead of throwing, so
            ' the Catch fallback to 0 does not cover that case and -1 can reach intMetPag. The
            ' same holds for intForPag below.
            intMetPag = Me.cmbMetPag.SelectedIndex
        Catch ex As Exception
            intMetPag = 0
        End Try
        Try
            intForPag = Me.cmbForPag.SelectedIndex
        Catch ex As Exception
            intForPag = 0
        End Try
        strCtaPag = txtCtaPag.Text

        ' With mStaFac at 0 the user must confirm demo invoicing. The default button is Button2
        ' (No), so pressing Enter cancels.
        If mStaFac = 0 Then
            Beep()
            Respuesta = MessageBox.Show("Está activada la opción de Facturar en DEMO." & Chr(13) & Chr(13) & _
                "Confirmar si desea facturar en DEMO. " & Chr(13), "Confirmar...", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

            ' MessageBox.Show returns a DialogResult, while the test uses MsgBoxResult.No. Both
            ' enumerations give No the value 7, so the comparison works.
            If Respuesta = MsgBoxResult.No Then
                Exit Sub
            End If
        End If


        Cursor.Current = Cursors.WaitCursor

        ' strCre is reset to "0" on every click and this method never sets it to "1". The
        ' credit-note balance checks under strCre = "1" therefore run only if a routine called
        ' between here and that test changes it.
        strCre = "0"
        ' A non-empty txtFacCxc names the related invoice. For a credit note, an empty field is
        ' rejected in the Else branch further down.
        If txtFacCxc.Text <> "" Then
            Try
                ' Left-pads the number with zeros to modintDigFac digits. With modintDigFac 6, "
                ' 45 " becomes "000045", and "123456" gets StrDup(0, ...) = "" and stays as it is.
                ' A seven-digit entry makes the count negative, so StrDup throws and the field is
                ' cleared.
                txtFacCxc.Text = StrDup(modintDigFac - Len(txtFacCxc.Text.Trim), "0") + txtFacCxc.Text.Trim
            Catch ex As Exception
                txtFacCxc.Text = ""
            End Try

            ' The related invoice's UUID is searched first in the current operations database,
            ' then in the databases of up to five earlier years. BolAnoAct stays True only when
            ' the first lookup finds it.
            If Mid(modVecFac, 96, 1) = "1" Then 'Utiliza Módulo de Facturación Electrónica
                BolAnoAct = True
                Call Leer_UuidRel()
                If mUuidRel = "" Then
                    ' Each earlier-year try saves modstrcnnBDOpe and modstrBDOpe, points them at
                    ' "BDOpe_" + modClaveLicencia + "_" + (modAno minus n) so that Leer_UuidRel
                    ' reads that year, then restores both. strcnnBDOpe keeps the last year tried
                    ' and is what the totals query uses when BolAnoAct is False. Without the
                    ' restore, the rest of the form would keep working against the older year.
                    strCnnAnt = modstrcnnBDOpe : strCnnBD = modstrBDOpe
                    modstrBDOpe = "BDOpe_" + modClaveLicencia + "_" + (Val(modAno) - 1).ToString
                    modstrcnnBDOpe = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + _
                        modstrBDOpe + ";POOLING=FALSE"
                    strcnnBDOpe = modstrcnnBDOpe
                    BolAnoAct = False
                    Call Leer_UuidRel()
                    modstrcnnBDOpe = strCnnAnt : modstrBDOpe = strCnnBD

                    If mUuidRel = "" Then
                        strCnnAnt = modstrcnnBDOpe : strCnnBD = modstrBDOpe
                        modstrBDOpe = "BDOpe_" + modClaveLicencia + "_" + (Val(modAno) - 2).ToString
                        modstrcnnBDOpe = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + _
                            modstrBDOpe + ";POOLING=FALSE"
                        strcnnBDOpe = modstrcnnBDOpe
                        BolAnoAct = False
                        Call Leer_UuidRel()
                        modstrcnnBDOpe = strCnnAnt : modstrBDOpe = strCnnBD

                        If mUuidRel = "" Then
                            strCnnAnt = modstrcnnBDOpe : strCnnBD = modstrBDOpe
                            modstrBDOpe = "BDOpe_" + modClaveLicencia + "_" + (Val(modAno) - 3).ToString
                            modstrcnnBDOpe = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + _
                                modstrBDOpe + ";POOLING=FALSE"
                            strcnnBDOpe = modstrcnnBDOpe
                            BolAnoAct = False
                            Call Leer_UuidRel()
                            modstrcnnBDOpe = strCnnAnt : modstrBDOpe = strCnnBD

                            If mUuidRel = "" Then
                                strCnnAnt = modstrcnnBDOpe : strCnnBD = modstrBDOpe
                                modstrBDOpe = "BDOpe_" + modClaveLicencia + "_" + (Val(modAno) - 4).ToString
                                modstrcnnBDOpe = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + _
                                    modstrBDOpe + ";POOLING=FALSE"
                                strcnnBDOpe = modstrcnnBDOpe
                                BolAnoAct = False
                                Call Leer_UuidRel()
                                modstrcnnBDOpe = strCnnAnt : modstrBDOpe = strCnnBD

                                If mUuidRel = "" Then
                                    strCnnAnt = modstrcnnBDOpe : strCnnBD = modstrBDOpe
                                    modstrBDOpe = "BDOpe_" + modClaveLicencia + "_" + (Val(modAno) - 5).ToString
                                    modstrcnnBDOpe = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + _
                                        modstrBDOpe + ";POOLING=FALSE"
                                    strcnnBDOpe = modstrcnnBDOpe
                                    BolAnoAct = False
                                    Call Leer_UuidRel()
                                    modstrcnnBDOpe = strCnnAnt : modstrBDOpe = strCnnBD

                                    ' Once the fifth earlier year also fails, the document is
                                    ' refused; nothing has been saved at this point.
                                    If mUuidRel = "" Then
                                        Beep()
                                        MessageBox.Show("La factura " & txtFacCxc.Text & "  no existe" & Chr(13) & Chr(13), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' Selects the database where the search stopped: the current one when BolAnoAct is
                ' True, otherwise the last earlier year tried.
                Select Case BolAnoAct
                    Case False
                        cnnBDSum.ConnectionString = strcnnBDOpe
                    Case True
                        cnnBDSum.ConnectionString = modstrcnnBDOpe
                End Select
                cnnBDSum.Open()
                ' Reads the invoice's subtotal and tax separately from vwMov for the client, type
                ' "F" and the padded number, passing the values as parameters. When no rows match,
                ' SUM returns NULL and ExecuteScalar gives DBNull. Converting that to the numeric
                ' field throws, and the Catch turns it into 0.
                strSum = "SELECT SUM(aExt) FROM vwMov WHERE aNum = @aNum AND aTip = @aTip AND aFac = @aFac"
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                cmdSum.Parameters.AddWithValue("@aNum", txtCli.Text)
                cmdSum.Parameters.AddWithValue("@aTip", "F")
                cmdSum.Parameters.AddWithValue("@aFac", txtFacCxc.Text)
                Try
                    decSubF = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decSubF = 0
                End Try
                strSum = "SELECT SUM(aIva) FROM vwMov WHERE aNum = @aNum AND aTip = @aTip AND aFac = @aFac"
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                cmdSum.Parameters.AddWithValue("@aNum", txtCli.Text)
                cmdSum.Parameters.AddWithValue("@aTip", "F")
                cmdSum.Parameters.AddWithValue("@aFac", txtFacCxc.Text)
                Try
                    decIvaF = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decIvaF = 0
                End Try
                ' decTotF is the invoice total rounded to cents. For example, 1,000.004 + 160.003
                ' = 1,160.007, which rounds to 1,160.01. It is the upper bound for the credit-note
                ' checks below.
                decTotF = decSubF + decIvaF
                decTotF = Math.Round(decTotF, 2)
                cnnBDSum.Close()
                cnnBDSum.Dispose()
            End If

            ' A credit note against a related invoice is checked against that invoice only when
            ' staCnxCxc is "1". Otherwise receivables cannot be reached and the user has to
            ' confirm the invoice number by hand.
            If mBolNotaDeCredito = True Then
                If staCnxCxc = "1" Then
                    If strCre = "1" Then
                        ' First bound: the note total decTotTot may not exceed the whole invoice
                        ' total decTotF.
                        If decTotTot > decTotF Then
                            Beep()

                            MessageBox.Show("El importe de la nota de crédito es mayor al monto de la factura" & _
                                Chr(13) & "Factura " & Format(decTotF, "#,##0.00").ToString + "   Notas de crédito " & _
                                Format(decTotTot, "#,##0.00").ToString + "   ", "No autorizado...", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        ' Verificar_Cxc sets bolExisteDoc. A False value ends the click, and no
                        ' message is shown here.
                        Call Verificar_Cxc()
                        If bolExisteDoc = False Then
                            Exit Sub
                        End If

                        cnnBDSum.ConnectionString = modstrcnnBDCxc
                        cnnBDSum.Open()
                        ' Adds up the credits (aHab) already posted in receivables for this client
                        ' and document, so decSalDisp = decTotF - decTotN is what remains. An
                        ' invoice of 1,160.00 with 400.00 already credited leaves 760.00. A new
                        ' note of 800.00 is then refused by the test below, while one of 760.00
                        ' passes.
                        strSum = "SELECT SUM(aHab) FROM vwCdx WHERE aCli = @aCli AND aDoc = @aDoc"
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
                        cmdSum.Parameters.AddWithValue("@aCli", txtCli.Text)
                        cmdSum.Parameters.AddWithValue("@aDoc", txtFacCxc.Text)
                        Try
                            decTotN = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decTotN = 0
                        End Try
                        decSalDisp = decTotF - decTotN
                        cnnBDSum.Close()
                        cnnBDSum.Dispose()
                        ' A remainder of exactly zero stops with its own message. A negative
                        ' remainder is caught by the next test, because any positive note exceeds
                        ' it.
                        If decSalDisp = 0 Then
                            Beep()
                            MessageBox.Show("No hay saldo disponible para esta factura" & Chr(13) & "Fueron aplicadas notas de crédito por " + Format(decTotN, "#,##0.00").ToString + "", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        If decTotTot > decSalDisp Then
                            Beep()
                            MessageBox.Show("El importe de la nota de crédito es mayor al saldo disponible" & _
                                Chr(13) & "Factura " & Format(decTotF, "#,##0.00").ToString + "   Notas de crédito " & _
                                Format(decTotN, "#,##0.00").ToString + "   Saldo " & _
                                Format(decSalDisp, "#,##0.00").ToString + "", "No autorizado...", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                Else
                    Beep()
                    ' The default button is No, so the user has to actively confirm the invoice
                    ' number before the credit note goes ahead.
                    Respuesta = MessageBox.Show("No hay conexión a Cuentas por Cobrar y el sistema no puede validar." & Chr(13) & Chr(13) & _
                        "Confirmar que el número de factura " & txtFacCxc.Text & " a la que va a aplicar" & Chr(13) & _
                        "esta nota de crédito, sea la correcta..." & Chr(13), _
                        "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                        MessageBoxDefaultButton.Button2)

                    If Respuesta = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            End If
        Else
            ' A credit note needs a related invoice number. An empty field puts an ErrorProvider
            ' marker on txtFacCxc and stops the click.
            If mBolNotaDeCredito = True Then
                Beep()
                ErrorProv.SetError(Me.txtFacCxc, "No existe factura.")
                Exit Sub
            End If
        End If

        mCliCve = txtCli.Text
        ' With position 72 on, the document total is compared with decSalDisp as it stands at this
        ' point. The message also shows decLimCre, decSaldo and decSaldoVenc, which this method
        ' reads but never sets.
        If Mid(modVecFac, 72, 1) = "1" Then 'Valida Límite de Crédito
            If decTotTot > decSalDisp Then
                Beep()
                MessageBox.Show("El importe de la factura excede su Límite de Crédito Disponible." & Chr(13) & Chr(13) & _
                    "Límite de crédito Autorizado:  " + Format(decLimCre, "#,##0.00") + Chr(13) + _
                    "Saldo actual:  " + Format(decSaldo, "#,##0.00") + Chr(13) + _
                    "Saldo vencido:  " + Format(decSaldoVenc, "#,##0.00") + Chr(13) + Chr(13) + _
                    "Saldo disponible:  " + Format(decSalDisp, "#,##0.00"), "No autorizado...", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        ' Leer_ParametrosEmp runs before the date check and the validators.
        Call Leer_ParametrosEmp()
        cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
        cnnBDOpeFec.Open()
        ' Takes the latest date among documents of type F, N or K in the current year's operations
        ' database. An empty table gives NULL and an error ends in the Catch; both leave January 1
        ' of modAno, so the first document of the year passes.
        strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc WHERE OpeDoc_Tip = " + PreparaStr("F") + _
            " OR OpeDoc_Tip = " + PreparaStr("N") + _
            " OR OpeDoc_Tip = " + PreparaStr("K")
        cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
        Try
            datFecha = cmdFec.ExecuteScalar
        Catch ex As Exception
            datFecha = DateSerial(modAno, 1, 1)
        End Try
        cnnBDOpeFec.Close()
        cnnBDOpeFec.Dispose()

        ' Only dates strictly before the last one are refused. datFecha.Date drops its time while
        ' dtpFec.Value keeps the picker's time, so a new document dated the same day as the last
        ' one passes and one dated the day before fails.
        If dtpFec.Value < datFecha.Date Then
            MessageBox.Show("La fecha " + dtpFec.Value.ToShortDateString + " de la factura, es menor que " + Chr(13) + _
                "la última fecha " + datFecha.Date.ToShortDateString + " facturada." + Chr(13) + _
                "no se permite facturar...", "No autorizado...", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCli.Focus()
            Exit Sub
        End If

        ' With chkRfc ticked, the RFC validation is skipped entirely.
        If chkRfc.Checked = False Then
            If Validar_Rfc() = False Then
                txtCli.Focus()
                Exit Sub
            End If
        End If
        ' The validators run in this order, and the first one returning False ends the click
        ' before saving. No message is shown here for these exits.
        If Validar_PolizaDescuadrada() = False Then Exit Sub
        If Validar_CuentasContablesCdx() = False Then Exit Sub
        If Validar_LineasPorFactura() = False Then Exit Sub
        If Validar_FacturasEnCero() = False Then Exit Sub
        If Validar_CtaContab_AlmCliPrv() = False Then Exit Sub
        If Validar_CamposFac() = False Then Exit Sub
        If Validar_CtasContabIsrIvaRet() = False Then Exit Sub

        ' The conversion has to come before Proceso_Grabar, because the save follows it directly.
        Call Convertir_Cdx_a_Bruto()         'Convierte los importes a bruto
        Call Proceso_Grabar()       'Graba el documento
        ' With position 64 on, a False bolTimbrar ends the click after the save. Proceso_Grabar
        ' has already written the document, but nothing is printed or mailed.
        If Mid(modVecFac, 64, 1) = "1" Then
            If bolTimbrar = False Then
                Exit Sub
            End If
        End If

        ' modMoneda gets a first value here for the steps that follow. It is overwritten with the
        ' "MXN"/"USD" labels further down, before the report opens.
        If radP.Checked = True Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If

        ' The tax rate comes from decPorDeIva when chkIva is ticked, otherwise from the lblIva
        ' text; text that cannot be converted gives 0.
        modDecIva = decTotIva
        If chkIva.Checked = True Then
            modDecPorIva = decPorDeIva
        Else
            Try
                modDecPorIva = lblIva.Text
            Catch ex As Exception
                modDecPorIva = 0
            End Try
        End If
        ' modStaRei and modClavePol are cleared before Asigna_TipMov and the report loaders run.
        ' modClavePol receives strClavePol later, once the dollar handling is done.
        modStaRei = ""
        Call Asigna_TipMov()
        modClavePol = ""

        '*-*-Imprimir  
        Call Carga_RegsFactura()
        ' Asignar_Dsc follows Carga_RegsFactura, and Cargar_Imagen runs only when position 64 is
        ' on.
        Call Asignar_Dsc()
        If Mid(modVecFac, 64, 1) = "1" Then 'Utiliza Módulo de Facturación Electrónica
            Call Cargar_Imagen()
        End If
        modMensaje = txtMsg.Text

        ' Dollar documents convert through Convierte_a_Dolares and then read the subtotal and tax
        ' again from the screen controls. Text that cannot be converted becomes 0.
        If radD.Checked = True Then
            Call Convierte_a_Dolares()

            Try
                decSub = lblSub.Text
            Catch ex As Exception
                decSub = 0
            End Try
            Try
                decTotIva = txtIva.Text
            Catch ex As Exception
                decTotIva = 0
            End Try
            ' The division by decTca applies only when position 34 is "0" and position 3 is "1".
            ' Example: lblSub 1,000.00, txtIva 160.00 and decTca 20 give 50.00 and 8.00, so the
            ' total before Convertir_ImporteAtexto is 58.00.
            If Mid(modVecFac, 34, 1) = "0" Then 'Vectores
                If Mid(modVecFac, 3, 1) = "1" Then 'Base factura grupo
                    decSub = decSub / decTca
                    decTotIva = decTotIva / decTca
                End If
            End If

            modDecIva = decTotIva
            decTotTot = decSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)
            Call Convertir_ImporteAtexto()
        End If

        modClavePol = strClavePol
        ' CInt strips leading zeros, so strFolio "000123" gives "123". Non-numeric text throws
        ' here, after the document has already been saved.
        mFeFol = CInt(strFolio).ToString.Trim
        mLeyenda = ""
        ' mTipFacRep holds the combo index as text; index 2, for instance, gives "2". It decides
        ' which retention columns are copied below.
        mTipFacRep = cmbTipoFac.SelectedIndex.ToString

        Call Verifica_ModRep()
        strMsgAnt = modMensaje 'Se guarda la msg del reporte
        modMensaje = txtMsg.Text.Trim
        mFac = txtFac.Text.Trim
        mCli = lblCli.Text.Trim

        ' After Verifica_Imprimir, davCdxIns becomes the report's data view through modDataView,
        ' and mRei is set to "0".
        Call Verifica_Imprimir()
        modDataView = davCdxIns
        mRei = "0"

        ' mMail is the line printed about the mail, built from the check boxes before any sending.
        ' Both boxes give the "PDF y XML" text and a single box names that type. No box, or an
        ' empty strEmail1, gives an empty line. It reflects what was requested, not whether
        ' sending worked.
        mMail = ""
        If Len(strEmail1.Trim) > 0 Then
            If chkPdf.Checked = True And chkXml.Checked = True Then
                mMail = "Documento PDF y XML enviado a: " + strEmail1.Trim
            Else
                If chkPdf.Checked = True Then
                    mMail = "Documento PDF enviado a: " + strEmail1.Trim
                Else
                    If chkXml.Checked = True Then
                        mMail = "Documento XML enviado a: " + strEmail1.Trim
                    Else
                        mMail = ""
                    End If
                End If
            End If
        End If

        mBolSoloGrabar = False
        If radD.Checked = False Then
            modMoneda = "MXN  Peso Mexicano"
        Else
            modMoneda = "USD  Dólar americano"
        End If

        ' With position 96 on, cmbRegFis, cmbMetPag, cmbForPag and cmbUsoCfdi each need a
        ' selection, since SelectedItem.ToString is called without a check. mLugExp2 keeps the
        ' previous mLugExp before modCodPos replaces it.
        If Mid(modVecFac, 96, 1) = "1" Then
            mRegFis = cmbRegFis.SelectedItem.ToString
            mMetPag = cmbMetPag.SelectedItem.ToString
            mMetPagDes = mMetPag
            mForPag = cmbForPag.SelectedItem.ToString
            mCtaPag = cmbUsoCfdi.SelectedItem.ToString

            mLugExp2 = mLugExp
            mLugExp = modCodPos

            ' Copies the SAT columns row by row, by position, from davCdx into davCdxIns. Both
            ' views must list the same lines in the same order, and davCdxIns needs at least
            ' davCdx.Count rows. For the retention columns, "1" and "2" copy ISR and IVA, "3" to
            ' "5" copy only IVA, and any other index copies none.
            For intJ = 0 To davCdx.Count - 1
                davCdxIns(intJ)("aDesCveSat") = davCdx(intJ)("aDesCveSat")
                davCdxIns(intJ)("aDesUniSat") = davCdx(intJ)("aDesUniSat")
                davCdxIns(intJ)("aTraslados") = davCdx(intJ)("aTraslados")
                davCdxIns(intJ)("aBase") = davCdx(intJ)("aBase")
                davCdxIns(intJ)("aImpuesto") = davCdx(intJ)("aImpuesto")
                davCdxIns(intJ)("aTipoFactor") = davCdx(intJ)("aTipoFactor")
                davCdxIns(intJ)("aTasaOCuota") = davCdx(intJ)("aTasaOCuota")
                davCdxIns(intJ)("aImporte") = davCdx(intJ)("aImporte")

                Select Case mTipFacRep
                    Case "1", "2"
                        davCdxIns(intJ)("aIsrTasaCuota") = davCdx(intJ)("aIsrTasaCuota")
                        davCdxIns(intJ)("aIvaTasaCuota") = davCdx(intJ)("aIvaTasaCuota")
                        davCdxIns(intJ)("aIsrRet") = davCdx(intJ)("aIsrRet")
                        davCdxIns(intJ)("aIvaRet") = davCdx(intJ)("aIvaRet")
                        davCdxIns(intJ)("aCtaPred") = davCdx(intJ)("aCtaPred")

                    Case "3", "4", "5"
                        davCdxIns(intJ)("aIvaTasaCuota") = davCdx(intJ)("aIvaTasaCuota")
                        davCdxIns(intJ)("aIvaRet") = davCdx(intJ)("aIvaRet")

                End Select
            Next
        End If

        ' From here on, mUuidRel holds a printable "UUID:  ..." label rather than the bare value.
        ' With no related invoice, both labels are empty.
        If txtFacCxc.Text <> "" Then
            mTipRel = "Tipo Relación:  " & cmbTipRel.SelectedItem
            mUuidRel = "UUID:  " & mUuidRel
        Else
            mTipRel = ""
            mUuidRel = ""
        End If

        ' The rename comes before the report and the mails, so strDocXml names this document's
        ' stamped XML when it is attached.
        Call Renombrar_XmlTimbrado()

        '-*-*Carta Porte
        If cmbTipoFac.SelectedIndex = 6 Then
            ' The carta porte part fills four print tables in turn: locations, goods, vehicle and
            ' figures. Before each one, intCdx is set (0 to 3) and Exhibe_CdxUb is called, then
            ' the row at index 0 of that view is deleted, with any failure ignored. When mCp is 0
            ' the tables get none of the rows built below.
            mCp = 0
            If chkCarPor.Checked = True Then
                mCp = 1
            End If

            intCdx = 0
            Call Exhibe_CdxUb()
            Try
                mdavCdxUb.Delete(0)
            Catch ex As Exception

            End Try
            ' Row 0 becomes the column header, and the origin lines that follow take rows 1 to
            ' intOri.
            If mCp = 1 Then
                Dim mdrwCdx As DataRowView
                mdrwCdx = mdavCdxUb.AddNew
                mdrwCdx.BeginEdit()
                mdrwCdx("aOri") = "          O R I G E N"
                mdrwCdx("aDes") = "         D E S T I N O"
                mdrwCdx.EndEdit()
            End If

            ' Origin pass: each location of type "0" adds one row per non-empty field, all in the
            ' aOri column with aDes blank. intOri counts these rows for the destination pass.
            intOri = 0
            If mCp = 1 Then
                For intI = 0 To mdavCdx1.Count - 1
                    Try
                        strTipUbi = mdavCdx1(intI)("aTipUbi_ub")
                    Catch ex As Exception
                        strTipUbi = ""
                    End Try
                    If strTip <> "" Then
                        Select Case strTipUbi
                            Case "0"   'Origen
                                If Not mdavCdx1(intI)("aIdeUbi_ub") = "" Then
                                    Dim mdrwCdx As DataRowView
                                    mdrwCdx = mdavCdxUb.AddNew
                                    mdrwCdx.BeginEdit()
                                    mdrwCdx("aOri") = "Origen:  OR" & mdavCdx1(intI)("aIdeUbi_ub")
                                    mdrwCdx("aDes") = ""
                                    mdrwCdx.EndEdit()
                                    intOri = intOri + 1
                                End If
                                If Not mdavCdx1(intI)("aRfcDes_ub") = "" Then
                                    Dim mdrwCdx As DataRowView
                                    mdrwCdx = mdavCdxUb.AddNew
                                    mdrwCdx.BeginEdit()
                                    mdrwCdx("aOri") = "Rfc: " & mdavCdx1(intI)("aRfcDes_ub") & " " & mdavCdx1(intI)("aNomDes_ub")
                                    mdrwCdx("aDes") = ""
                                    mdrwCdx.EndEdit()
                                    intOri = intOri + 1
                                End If
                                If Not mdavCdx1(intI)("aNumEst_ub") = "" Then
                                    Dim mdrwCdx As DataRowView
                                    mdrwCdx = mdavCdxUb.AddNew
                                    mdrwCdx.BeginEdit()
                                    mdrwCdx("aOri") = "Estación: " & mdavCdx1(intI)("aNumEst_ub") & " " & mdavCdx1(intI)("aNomEst_ub")
                                    mdrwCdx("aDes") = ""
                                    mdrwCdx.EndEdit()
                                    intOri = intOri + 1
                                End If

                                If Not mdavCdx1(intI)("aFecEs_ub") = "" Then
                                    Dim mdrwCdx As DataRowView
                                    mdrwCdx = mdavCdxUb.AddNew
                                    mdrwCdx.BeginEdit()
                                    mdrwCdx("aOri") = "Fecha: " & mdavCdx1(intI)("aFecEs_ub")
                                    mdrwCdx("aDes") = ""
                                    mdrwCdx.EndEdit()
                                    intOri = intOri + 1
                                End If

                                If Not mdavCdx1(intI)("aCalle_ub") = "" Then
                                    Dim mdrwCdx As DataRowView
                                    mdrwCdx = mdavCdxUb.AddNew
                                    mdrwCdx.BeginEdit()
                                    mdrwCdx("aOri") = "Dirección: " & mdavCdx1(intI)("aCalle_ub") & " " & mdavCdx1(intI)("aNumExt_ub") & " " & mdavCdx1(intI)("aNumInt_ub")
                                    mdrwCdx("aDes") = ""
                                    mdrwCdx.EndEdit()
                                    intOri = intOri + 1
                                End If
                                If Not mdavCdx1(intI)("aCol_ub") = "" Then
                                    Dim mdrwCdx As DataRowView
                                    mdrwCdx = mdavCdxUb.AddNew
                                    mdrwCdx.BeginEdit()
                                    mdrwCdx("aOri") = "Colonia: " & mdavCdx1(intI)("aCol_ub") & "   " & _
                                        "Localidad: " & mdavCdx1(intI)("aLoc_ub") & "   " & _
                                        "Municipio: " & mdavCdx1(intI)("aMun_ub")
                                    mdrwCdx("aDes") = ""
                                    mdrwCdx.EndEdit()
                                    intOri = intOri + 1
                                End If

                                If Not mdavCdx1(intI)("aEdo_ub") = "" Then
                                    Dim mdrwCdx As DataRowView
                                    mdrwCdx = mdavCdxUb.AddNew
                                    mdrwCdx.BeginEdit()
                                    mdrwCdx("aOri") = "Estado: " & mdavCdx1(intI)("aEdo_ub") & "   " & mdavCdx1(intI)("aPai_ub") & "   " & _
                                        "Código Postal: " & mdavCdx1(intI)("aCodPos_ub")
                                    mdrwCdx("aDes") = ""
                                    mdrwCdx.EndEdit()
                                    intOri = intOri + 1
                                End If

                                ' This block sits inside the origin loop, so two origin locations
                                ' give two spacer-plus-IdCCP pairs when mIdCCP_cp is set.
                                If String.IsNullOrEmpty(mIdCCP_cp) = False Then
                                    Dim mdrwCdx As DataRowView
                                    mdrwCdx = mdavCdxUb.AddNew
                                    mdrwCdx.BeginEdit()
                                    mdrwCdx("aOri") = " "
                                    mdrwCdx("aDes") = ""
                                    mdrwCdx.EndEdit()
                                    intOri = intOri + 1

                                    mdrwCdx = mdavCdxUb.AddNew
                                    mdrwCdx.BeginEdit()
                                    mdrwCdx("aOri") = "IdCCP: " & mIdCCP_cp
                                    mdrwCdx("aDes") = ""
                                    mdrwCdx.EndEdit()
                                    intOri = intOri + 1
                                End If
                        End Select
                    End If
                Next

                ' Destination pass: the k-th destination line goes into aDes of row k as long as k
                ' is at most intOri, next to the k-th origin line; beyond that, new rows with an
                ' empty aOri are added. With 7 origin rows and 9 destination lines, rows 1 to 7
                ' get their aDes filled and 2 new rows are appended.
                intDes = 0
                For intI = 0 To mdavCdx1.Count - 1
                    Try
                        strTipUbi = mdavCdx1(intI)("aTipUbi_ub")
                    Catch ex As Exception
                        strTipUbi = ""
                    End Try
                    If strTip <> "" Then
                        Select Case strTipUbi
                            Case "1"   'Destino
                                If Not mdavCdx1(intI)("aIdeUbi_ub") = "" Then
                                    intDes = intDes + 1
                                    If intDes > intOri Then
                                        Dim mdrwCdx As DataRowView
                                        mdrwCdx = mdavCdxUb.AddNew
                                        mdrwCdx.BeginEdit()
                                        mdrwCdx("aOri") = ""
                                        mdrwCdx("aDes") = "Destino: DE" & mdavCdx1(intI)("aIdeUbi_ub")
                                        mdrwCdx.EndEdit()
                                    Else
                                        mdavCdxUb(intDes)("aDes") = "Destino: DE" & mdavCdx1(intI)("aIdeUbi_ub")
                                    End If
                                End If
                                If Not mdavCdx1(intI)("aRfcDes_ub") = "" Then
                                    intDes = intDes + 1
                                    If intDes > intOri Then
                                        Dim mdrwCdx As DataRowView
                                        mdrwCdx = mdavCdxUb.AddNew
                                        mdrwCdx.BeginEdit()
                                        mdrwCdx("aOri") = ""
                                        mdrwCdx("aDes") = "Rfc: " & mdavCdx1(intI)("aRfcDes_ub") & " " & mdavCdx1(intI)("aNomDes_ub")
                                        mdrwCdx.EndEdit()
                                    Else
                                        mdavCdxUb(intDes)("aDes") = "Rfc: " & mdavCdx1(intI)("aRfcDes_ub") & " " & mdavCdx1(intI)("aNomDes_ub")
                                    End If
                                End If
                                If Not mdavCdx1(intI)("aNumEst_ub") = "" Then
                                    intDes = intDes + 1
                                    If intDes > intOri Then
                                        Dim mdrwCdx As DataRowView
                                        mdrwCdx = mdavCdxUb.AddNew
                                        mdrwCdx.BeginEdit()
                                        mdrwCdx("aOri") = ""
                                        mdrwCdx("aDes") = "Estación: " & mdavCdx1(intI)("aNumEst_ub") & " " & mdavCdx1(intI)("aNomEst_ub")
                                        mdrwCdx.EndEdit()
                                    Else
                                        mdavCdxUb(intDes)("aDes") = "Estación: " & mdavCdx1(intI)("aNumEst_ub") & " " & mdavCdx1(intI)("aNomEst_ub")
                                    End If
                                End If

                                If Not mdavCdx1(intI)("aFecEs_ub") = "" Then
                                    intDes = intDes + 1
                                    If intDes > intOri Then
                                        Dim mdrwCdx As DataRowView
                                        mdrwCdx = mdavCdxUb.AddNew
                                        mdrwCdx.BeginEdit()
                                        mdrwCdx("aOri") = ""
                                        mdrwCdx("aDes") = "Fecha: " & mdavCdx1(intI)("aFecEs_ub")
                                        mdrwCdx.EndEdit()
                                    Else
                                        mdavCdxUb(intDes)("aDes") = "Fecha: " & mdavCdx1(intI)("aFecEs_ub")
                                    End If
                                End If

                                If Not mdavCdx1(intI)("aCalle_ub") = "" Then
                                    intDes = intDes + 1
                                    If intDes > intOri Then
                                        Dim mdrwCdx As DataRowView
                                        mdrwCdx = mdavCdxUb.AddNew
                                        mdrwCdx.BeginEdit()
                                        mdrwCdx("aOri") = ""
                                        mdrwCdx("aDes") = "Dirección: " & mdavCdx1(intI)("aCalle_ub") & " " & mdavCdx1(intI)("aNumExt_ub") & " " & mdavCdx1(intI)("aNumInt_ub")
                                        mdrwCdx.EndEdit()
                                    Else
                                        mdavCdxUb(intDes)("aDes") = "Dirección: " & mdavCdx1(intI)("aCalle_ub") & " " & mdavCdx1(intI)("aNumExt_ub") & " " & mdavCdx1(intI)("aNumInt_ub")
                                    End If
                                End If
                                If Not mdavCdx1(intI)("aCol_ub") = "" Then
                                    intDes = intDes + 1
                                    If intDes > intOri Then
                                        Dim mdrwCdx As DataRowView
                                        mdrwCdx = mdavCdxUb.AddNew
                                        mdrwCdx.BeginEdit()
                                        mdrwCdx("aOri") = ""
                                        mdrwCdx("aDes") = "Colonia: " & mdavCdx1(intI)("aCol_ub") & "   " & _
                                            "Localidad: " & mdavCdx1(intI)("aLoc_ub") & "   " & _
                                            "Municipio: " & mdavCdx1(intI)("aMun_ub")
                                        mdrwCdx.EndEdit()
                                    Else
                                        mdavCdxUb(intDes)("aDes") = "Colonia: " & mdavCdx1(intI)("aCol_ub") & "   " & _
                                            "Localidad: " & mdavCdx1(intI)("aLoc_ub") & "   " & _
                                            "Municipio: " & mdavCdx1(intI)("aMun_ub")
                                    End If
                                End If

                                If Not mdavCdx1(intI)("aEdo_ub") = "" Then
                                    intDes = intDes + 1
                                    If intDes > intOri Then
                                        Dim mdrwCdx As DataRowView
                                        mdrwCdx = mdavCdxUb.AddNew
                                        mdrwCdx.BeginEdit()
                                        mdrwCdx("aOri") = ""
                                        mdrwCdx("aDes") = "Estado: " & mdavCdx1(intI)("aEdo_ub") & "   " & _
                                            mdavCdx1(intI)("aPai_ub") & "   " & _
                                            "Código Postal: " & mdavCdx1(intI)("aCodPos_ub")
                                        mdrwCdx.EndEdit()
                                    Else
                                        mdavCdxUb(intDes)("aDes") = "Estado: " & mdavCdx1(intI)("aEdo_ub") & "   " & _
                                            mdavCdx1(intI)("aPai_ub") & "   " & _
                                            "Código Postal: " & mdavCdx1(intI)("aCodPos_ub")
                                    End If
                                End If

                                ' The distance is tested against 0 as a number, unlike the text
                                ' fields above, so a distance of zero adds no row.
                                If Not mdavCdx1(intI)("aDisRec_ub") = 0 Then
                                    intDes = intDes + 1
                                    If intDes > intOri Then
                                        Dim mdrwCdx As DataRowView
                                        mdrwCdx = mdavCdxUb.AddNew
                                        mdrwCdx.BeginEdit()
                                        mdrwCdx("aOri") = ""
                                        mdrwCdx("aDes") = "Distancia recorrida: " & mdavCdx1(intI)("aDisRec_ub")
                                        mdrwCdx.EndEdit()
                                    Else
                                        mdavCdxUb(intDes)("aDes") = "Distancia recorrida: " & mdavCdx1(intI)("aDisRec_ub")
                                    End If
                                End If
                        End Select
                    End If
                Next
            End If

            '*-*-*Mercancias
            intCdx = 1
            Call Exhibe_CdxUb()
            Try
                mdavCdxMe.Delete(0)
            Catch ex As Exception
            End Try
            ' The goods table starts with a caption row. After it comes one row per goods line
            ' whose aIns_me is non-empty; lines with an empty or unreadable aIns_me are skipped.
            If mCp = 1 Then
                Dim mdrwCdx As DataRowView
                mdrwCdx = mdavCdxMe.AddNew
                mdrwCdx.BeginEdit()
                mdrwCdx("aCan") = "Cantidad"
                mdrwCdx("aCve") = "Clave"
                mdrwCdx("aUni") = "Unidad"
                mdrwCdx("aPes") = "Peso en Kgm"
                mdrwCdx("aVal") = "Valor"
                mdrwCdx("aDes") = "Descripción"
                mdrwCdx.EndEdit()
            End If

            If mCp = 1 Then
                intI = 0
                Do While intI <= mdavCdx2.Count - 1
                    Try
                        strInsX = mdavCdx2(intI)("aIns_me")
                    Catch ex As Exception
                        strInsX = ""
                    End Try
                    If strInsX <> "" Then
                        Dim mdrwCdx As DataRowView
                        mdrwCdx = mdavCdxMe.AddNew
                        mdrwCdx.BeginEdit()
                        mdrwCdx("aCan") = mdavCdx2(intI)("aCanMer_me")
                        mdrwCdx("aCve") = mdavCdx2(intI)("aCvePro_me")
                        mdrwCdx("aUni") = mdavCdx2(intI)("aUniMer_me")
                        mdrwCdx("aPes") = mdavCdx2(intI)("aPesKgm_me")
                        mdrwCdx("aVal") = mdavCdx2(intI)("aValMer_me")
                        mdrwCdx("aDes") = mdavCdx2(intI)("aDesMer_me")
                        mdrwCdx.EndEdit()
                    End If
                    intI = intI + 1
                Loop
            End If

            '*-*-*-* Tracto/remolque
            intCdx = 2
            Call Exhibe_CdxUb()
            Try
                mdavCdxTr.Delete(0)
            Catch ex As Exception
            End Try
            ' The vehicle table has a caption row and then one data row from the m*_tr fields.
            ' aCnfRem carries the gross vehicle weight under the "P Bruto Veh" caption, and
            ' aPlaRem joins the trailer subtype and plates.
            If mCp = 1 Then
                Dim mdrwCdx As DataRowView
                mdrwCdx = mdavCdxTr.AddNew
                mdrwCdx.BeginEdit()
                mdrwCdx("aPerSct") = "Permiso SCT"
                mdrwCdx("aNumSct") = "Número SCT"
                mdrwCdx("aCnfVeh") = "Tractor"
                mdrwCdx("aPlaVeh") = "Placas"
                mdrwCdx("aAnoVeh") = "Año"
                mdrwCdx("aCnfRem") = "P Bruto Veh"
                mdrwCdx("aPlaRem") = "Remolque  Placas"
                mdrwCdx("aNomAse") = "Aseguradora"
                mdrwCdx("aPolSeg") = "Póliza"
                mdrwCdx.EndEdit()
            End If

            If mCp = 1 Then
                Dim mdrwCdx As DataRowView
                mdrwCdx = mdavCdxTr.AddNew
                mdrwCdx.BeginEdit()
                mdrwCdx("aPerSct") = mTipPerSct_tr
                mdrwCdx("aNumSct") = mNumPerSct_tr
                mdrwCdx("aCnfVeh") = mCnfVeh_tr
                mdrwCdx("aPlaVeh") = mPlaVeh_tr
                mdrwCdx("aAnoVeh") = mAnoVeh_tr
                mdrwCdx("aCnfRem") = mdecPesoBrutVehicular_tr
                mdrwCdx("aPlaRem") = mSubTip_tr + "  " + mPlaRem_tr
                mdrwCdx("aNomAse") = mAsegRes_tr
                mdrwCdx("aPolSeg") = mPolRes
                mdrwCdx.EndEdit()
            End If

            ' A second trailer row is added only when mSubTip2_tr is non-empty, with only its two
            ' trailer columns filled.
            If mCp = 1 Then
                If mSubTip2_tr <> "" Then
                    Dim mdrwCdx As DataRowView
                    mdrwCdx = mdavCdxTr.AddNew
                    mdrwCdx.BeginEdit()
                    mdrwCdx("aPerSct") = ""
                    mdrwCdx("aNumSct") = ""
                    mdrwCdx("aCnfVeh") = ""
                    mdrwCdx("aPlaVeh") = ""
                    mdrwCdx("aAnoVeh") = ""
                    mdrwCdx("aPesBrVeh") = ""
                    mdrwCdx("aCnfRem") = mSubTip2_tr
                    mdrwCdx("aPlaRem") = mPlaRem2_tr
                    mdrwCdx("aNomAse") = ""
                    mdrwCdx("aPolSeg") = ""
                    mdrwCdx.EndEdit()
                End If
            End If

            intCdx = 3
            Call Exhibe_CdxUb()
            Try
                mdavCdxFt.Delete(0)
            Catch ex As Exception
            End Try
            ' The figure captions are added only when at least one figure row exists. The RFC and
            ' name captions depend on the first row's aTipFig_ft, which defaults to "01" when
            ' unreadable. A value outside "01" to "04" leaves those two captions unset.
            If mCp = 1 Then
                If mdavCdx3.Count > 0 Then
                    Dim mdrwCdx As DataRowView
                    mdrwCdx = mdavCdxFt.AddNew
                    mdrwCdx.BeginEdit()
                    Try
                        strTipFig = mdavCdx3(0)("aTipFig_ft")
                    Catch ex As Exception
                        strTipFig = "01"
                    End Try
                    Select Case strTipFig
                        Case "01"
                            mdrwCdx("aRfc") = "Rfc Operador"
                            mdrwCdx("aNom") = "Nombre Operador"
                        Case "02"
                            mdrwCdx("aRfc") = "Rfc Propietario"
                            mdrwCdx("aNom") = "Nombre Propietario"
                        Case "03"
                            mdrwCdx("aRfc") = "Rfc Arrendadorr"
                            mdrwCdx("aNom") = "Nombre Arrendador"
                        Case "04"
                            mdrwCdx("aRfc") = "Rfc Notificado"
                            mdrwCdx("aNom") = "Nombre Notificado"
                    End Select
                    mdrwCdx("aLic") = "Licencia"
                    mdrwCdx("aPar") = "Parte"
                    mdrwCdx("aCal") = "Domicilio"
                    mdrwCdx("aLoc") = "Loc"
                    mdrwCdx("aCol") = "Col"
                    mdrwCdx("aCp") = "Cp"
                    mdrwCdx("aMun") = "Mun"
                    mdrwCdx("aEdo") = "Edo"
                    mdrwCdx("aPai") = "Pais"
                    mdrwCdx.EndEdit()
                End If

                ' Copies each figure whose RFC is non-empty; the address column joins street and
                ' exterior number.
                intI = 0
                Do While intI <= mdavCdx3.Count - 1
                    Try
                        strRfcX = mdavCdx3(intI)("aRfcFig_ft")
                    Catch ex As Exception
                        strRfcX = ""
                    End Try
                    If strRfcX <> "" Then
                        Dim mdrwCdx As DataRowView
                        mdrwCdx = mdavCdxFt.AddNew
                        mdrwCdx.BeginEdit()
                        mdrwCdx("aRfc") = mdavCdx3(intI)("aRfcFig_ft")
                        mdrwCdx("aNom") = mdavCdx3(intI)("aNomFig_ft")
                        mdrwCdx("aLic") = mdavCdx3(intI)("aNumLic_ft")
                        mdrwCdx("aPar") = mdavCdx3(intI)("aParTra_ft")
                        mdrwCdx("aCal") = mdavCdx3(intI)("aCalle_ft") & " " & mdavCdx3(intI)("aNumExt_ft")
                        mdrwCdx("aLoc") = mdavCdx3(intI)("aLoc_ft")
                        mdrwCdx("aCol") = mdavCdx3(intI)("aCol_ft")
                        mdrwCdx("aCp") = mdavCdx3(intI)("aCp_ft")
                        mdrwCdx("aMun") = mdavCdx3(intI)("aMun_ft")
                        mdrwCdx("aEdo") = mdavCdx3(intI)("aEdo_ft")
                        mdrwCdx("aPai") = mdavCdx3(intI)("aPai_ft")
                        mdrwCdx.EndEdit()
                    End If
                    intI = intI + 1
                Loop
            End If
        End If

        ' The export text is appended to mTipoDeComprobante right before the report is shown.
        mTipoDeComprobante = mTipoDeComprobante + "            Exportación 01"

        ' ShowDialog blocks until the report window closes. Everything below, from the sale-note
        ' cancellation and the mails to the reset, runs only after that.
        Dim frmFac_ImpReportes As New frmFac_ImpReportes()
        Call frmFac_ImpReportes.ShowDialog()

        ' With position 77 on, the sale note numbered in txtNotVta is cancelled after printing,
        ' using the key "11" + modCliPub + that number. An error while deleting its movement rows
        ' is shown, but the header update below still runs.
        If Mid(modVecFac, 77, 1) = "1" Then         'Se intenta borrar y cancelar la Nota de Venta
            strClave = "11" & modCliPub & Me.txtNotVta.Text
            Try
                strCdx = "DELETE OpeMov WHERE OpeMov_CVE = " + PreparaStr(strClave)
                dapCdx.DeleteCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
                strDatos = strCdx
                Call Actualiza_datos()
                dapCdx.Dispose()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapCdx.Dispose()
            End Try

            ' The sale note's header is kept but retyped as "Z" and renamed, with its amount
            ' fields set to 0. As with the delete, the SQL text is passed to Actualiza_datos
            ' through strDatos.
            strDoc = "UPDATE OpeDoc SET OpeDoc_Tip = " + PreparaStr("Z") + " ,OpeDoc_Nom = " + PreparaStr("C A N C E L A D A") + _
                " ,OpeDoc_Dsc = " + PreparaStr(0) + _
                " ,OpeDoc_Ies = " + PreparaStr(0) + _
                " ,OpeDoc_Iva = " + PreparaStr(0) + _
                " ,OpeDoc_FeSta = " + PreparaStr(0) + _
                " WHERE OpeDoc_Cve = " + PreparaStr(strClave)
            dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            strDatos = strDoc
            Call Actualiza_datos()
            dapDoc.Dispose()

            ' leer_CliPub runs before the PDF names are built, since they include strNomPub.
            Call leer_CliPub()

            ' The watermarked copy is saved with an "F" after the note number. The original PDF is
            ' then deleted only when the watermark step succeeded.
            strPdf1 = mPathNotVta & txtNotVta.Text & " " & mFec & " " & strNomPub + ".pdf"
            strPdf2 = mPathNotVta & txtNotVta.Text & "F " & mFec & " " & strNomPub + ".pdf"
            strMarcaAgua = strPF & strDirSie + "\Facturación\Logos\FacturadoNota.png"
            Try
                AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
                Try
                    ' A failure to delete the original is ignored, which leaves both PDFs on disk.
                    Kill(strPdf1)
                Catch ex As Exception

                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If

        ' bolInter stays False unless the mail goes out. If a send box is ticked but strEmail1
        ' is empty, the internet-problem message is shown.
        bolInter = False
        ' strPdf follows the same pattern as strDocXml in Renombrar_XmlTimbrado (path, mFeSer,
        ' mFac, mFec, mCli), with ".pdf" at the end.
        strPdf = mPathPdf & mFeSer & mFac & " " & mFec & " " & mCli & ".pdf"
        If chkPdf.Checked = True Or chkXml.Checked = True Then
            Call frmEnviando.Show("Enviando Email...")

            If strEmail1 <> "" Then
                bolInter = False
                ' The first attachment is strPdf when chkPdf is ticked, otherwise strDocXml; the
                ' second is strDocXml only when both boxes are ticked. Both boxes give (PDF, XML),
                ' XML alone gives (XML, ""). The subject joins mFac, mFec and mAsuEmi.
                bolInter = frmFac_ManEmail2.Enviar_Correo(strEmail1, strEmail2, mFac & " " & mFec & mAsuEmi, mMsgEmi, IIf(chkPdf.Checked, strPdf, strDocXml), IIf(chkPdf.Checked And chkXml.Checked, strDocXml, ""))
            End If
            mMsgEmi = mMsgEmi.Trim

            ' Every path through this block leaves an outcome text in strMensaje, either the
            ' failure text or the text for the boxes that were ticked.
            If bolInter = False Then
                Beep()
                MessageBox.Show("Hay problemas con el internet." & Chr(13) & _
                    "No se envió el correo electrónico.", "Correo electrónico no enviado...", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                strMensaje = "No se envió correo.  Error en internet - Fac."
            Else
                If chkPdf.Checked = True And chkXml.Checked = True Then
                    strMensaje = "Documento PDF y XML enviado - Fac."
                Else
                    If chkPdf.Checked = True Then
                        strMensaje = "Documento PDF enviado - Fac."
                    Else
                        If chkXml.Checked = True Then
                            strMensaje = "Documento XML enviado  - Fac."
                        Else
                            strMensaje = ""
                        End If
                    End If
                End If
            End If
            Call frmEnviando.Hide()
        Else
            ' When no box is ticked, strMensaje only tells whether strEmail holds an address.
            If Len(strEmail.Trim) > 0 Then
                strMensaje = "No solicitó enviar correo."
            Else
                strMensaje = "Sin correo electrónico."
            End If
        End If

        ' With position 109 on, another mail with strPdf and strArch is sent regardless of the two
        ' check boxes and of whether strEmail1 is empty.
        If Mid(modVecFac, 109, 1) = "1" Then
            Call frmEnviando.Show("Enviando Email...")
            bolInter = frmFac_ManEmail2.Enviar_Correo(strEmail1, strEmail2, mFac & " " & mFec & mAsuEmi, mMsgEmi, strPdf, strArch)
            If bolInter = False Then
                Beep()
                MessageBox.Show("Hay problemas con el internet." & Chr(13) & _
                    "No se envió el correo electrónico.", "Correo electrónico no enviado...", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
            Call frmEnviando.Hide()
        End If
        ' Grabar_Mail runs after the check-box and position-109 sends but before the position-92
        ' send, with strMensaje as the check-box branch left it.
        Call Grabar_Mail()

        ' Restores the module message saved in strMsgAnt before the report used txtMsg's text.
        modMensaje = strMsgAnt

        bolInter = False
        If strEmail1 <> "" Then
            ' With position 92 on, another copy is sent, but only when strEmail1 has an address;
            ' its result does not change strMensaje.
            If Mid(modVecFac, 92, 1) = "1" Then
                Call frmEnviando.Show("Enviando Email...")
                bolInter = frmFac_ManEmail2.Enviar_Correo(strEmail1, strEmail2, mFac & " " & mFec & mAsuEmi, mMsgEmi, strPdf, strArch)
                If bolInter = False Then
                    Beep()
                    MessageBox.Show("Hay problemas con el internet." & Chr(13) & _
                        "No se envió el correo electrónico.", "Correo electrónico no enviado...", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If
                Call frmEnviando.Hide()
            End If
        End If

        Cursor.Current = Cursors.Default

        strTipo = "A" 'Para limpiar todo el formulario
        ' strRfc is taken from the label before Finalizar_grabar and the resets below run.
        strRfc = lblRfc.Text
        Call Finalizar_grabar()
        Call Inicializar_Totales()        'Inizializa los totales
        ' The next folio is read before the folio-range check, which relies on the value just
        ' loaded.
        Call Proceso_LeerFolio() 'Lee siguente folio de la Fac. 
        ' The folio-range check applies only when position 64 is not "1" and position 56 is "1".
        ' On failure the form closes, and the last authorised folio shown is mFeFol minus 1;
        ' "124", for example, is shown as 123.
        If Mid(modVecFac, 64, 1) <> "1" Then
            If Mid(modVecFac, 56, 1) = "1" Then
                If Validar_FolioAutorizado() = False Then
                    Beep()
                    MessageBox.Show("Ya no hay folios disponibles. " & Chr(13) & _
                           "Solicite nuevos folios al SAT." & Chr(13) & _
                           "Ultimo folio autorizado: " & CDbl(mFeFol) - 1 & Chr(13) & _
                           Chr(13) & _
                           "Se cerrará este proceso...", _
                            "No se permite facturar...", _
                            MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If
        ' Reloads the format, pending items and electronic-invoice display, then returns focus to
        ' the client field for the next document.
        Call Carga_FormatoCdx()
        Call Verificar_Pendientes()
        Call Exhibe_FacEle()
        Beep()
        txtCli.Focus()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Gives the stamped XML its own name (strDocXml) and removes the unstamped one. Imprimir and
    ''' Guardar call it before the report, so the mail attaches this invoice's XML.
    ''' </summary>
    Private Sub Renombrar_XmlTimbrado()
        ' With position 96 off, the XML files are left untouched.
        If Mid(modVecFac, 96, 1) = "1" Then
            ' Asignar_mCli has to run first, because mCli is part of the new file name.
            Call Asignar_mCli()
            strDocXmlAnt = mPathCfd & "CFDITimbrado.xml"
            ' The new name is built as path + mFeSer + mFac + " " + mFec + " " + mCli + ".xml",
            ' the same pattern the PDF name uses.
            strDocXml = mPathCfd & mFeSer & mFac & " " & mFec & " " & mCli & ".xml"
            Try
                ' Rename errors are ignored. If the source is missing or the target already
                ' exists, the files stay as they are.
                Rename(strDocXmlAnt, strDocXml)
            Catch ex As Exception
            End Try
            Try
                ' The unstamped file is deleted whether or not the rename worked, and a missing
                ' file is ignored.
                Kill(mPathCfd & "CFDINoTimbrado.xml")
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
