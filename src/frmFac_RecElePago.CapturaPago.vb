' Records one payment against an invoice on the receipt form. Proceso_Factura pads the typed
' invoice number and looks it up in the current database, then in up to two older ones.
' Proceso_LeerFactura checks the invoice and writes its outstanding balance to txtSalAnt. Key
' filters on txtSalAnt, txtPar and txtPago restrict what can be typed, and Enter or Down moves
' focus from balance to partiality to payment. Enter or Down in txtPago checks the amount,
' converts it between currencies, works out its VAT part, adds it to the grid and resets for the
' next invoice. Both flows share form-level fields such as strTipMon, decTot, decTcaFac and
' decTotDls, so the invoice has to be read before a payment is entered.
Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form

    Private Sub txtSalAnt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalAnt.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            ' Text that isn't a number is shown as 0.00.
            Try
                ' Passing the text through CDec and Format rounds it to two decimals with
                ' thousands separators, so "1234.5" becomes "1,234.50".
                txtSalAnt.Text = Format(CDec(txtSalAnt.Text), "#,##0.00").ToString
            Catch ex As Exception
                txtSalAnt.Text = Format(0, "#,##0.00").ToString
            End Try
            txtPar.Focus()
        End If
    End Sub

    Private Sub txtSalAnt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalAnt.KeyPress
        ' Enter, Tab and Escape are swallowed here because KeyDown already handles moving on. Only
        ' digits, control keys, '.' and '-' are let through.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            ' The filter only sees typed characters, so pasted text can still be non-numeric; the
            ' Try in KeyDown covers that case.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled() = True
            End If
        End If
    End Sub

    Private Sub txtPar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPar.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            txtPago.Focus()
        End If
    End Sub

    Private Sub txtPar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPar.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            ' The partiality number takes digits only, with no decimal point or sign.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled() = True
            End If
        End If
    End Sub

    Private Sub txtPago_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPago.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            ' The dollar figures are cleared before each new payment. decTotDls is cleared only
            ' for invoice type "0", because for type "1" it still holds the converted invoice
            ' amount set in Proceso_LeerFactura.
            decPagDls = 0
            Select Case strTipMon
                Case "0"
                    decTotDls = 0
            End Select
            If staCnx = "1" Then
                Leer_Banco()
            End If
            Revisar_Tca()
            Try
                ' decPagOri keeps the amount as typed, before any currency conversion below. It is
                ' used later for the amount check when strTipMon is "1" with index 0, and for the
                ' VAT base when index 0 is selected.
                decPagOri = CDec(txtPago.Text)
            Catch ex As Exception
                decPagOri = 0
            End Try
            ' An exchange rate is needed in every case except invoice type "0" with combo index 0.
            ' A rate of 1 or less, or text that is not a number, stops the payment here.
            If strTipMon = "0" And cmbMon.SelectedIndex = 0 Then
            Else
                Dim decTcaLei As Decimal
                Try
                    decTcaLei = CDec(txtTca.Text)
                Catch ex As Exception
                    decTcaLei = 0
                End Try
                If decTcaLei <= 1 Then
                    Beep()
                    ErrorProv.SetError(txtTca, "Debe indicar un tipo de cambio...")
                    txtTca.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtTca, "")
                End If
            End If
            Try
                ' Rounds the typed amount to two decimals by formatting it and parsing it back. A
                ' zero or unreadable amount is rejected just below.
                decPago = CDec(Format(CDec(txtPago.Text), "#,##0.00").ToString)
            Catch ex As Exception
                decPago = CDec(Format(0, "#,##0.00").ToString)
            End Try
            If decPago = 0 Then
                Beep()
                ErrorProv.SetError(txtPago, "Debe ingresar un importe...")
                txtPago.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtPago, "")
            End If
            txtPago.Text = Format(decPago, "#,##0.00").ToString
            Try
                ' decTotPag is read from the label before Calcula_total runs. The checks below use
                ' decTot as Calcula_total leaves it.
                decTotPag = CDec(lblTotPag.Text)
            Catch ex As Exception
                decTotPag = 0
            End Try
            Calcula_total()
            Select Case strTipMon
                Case "0"
                    Select Case cmbMon.SelectedIndex
                        Case 0
                            ' Same-currency case: the payment plus decTot may not exceed the
                            ' amount in txtImp, and the payment may not exceed the previous
                            ' balance.
                            If CDec(txtPago.Text) + decTot > CDec(txtImp.Text) Then
                                Beep()
                                ErrorProv.SetError(txtPago, "El pago ya excede el monto...")
                                txtPago.Focus()
                                Exit Sub
                            Else
                                ErrorProv.SetError(txtPago, "")
                            End If
                            If CDec(txtPago.Text) > CDec(txtSalAnt.Text) Then
                                Beep()
                                ErrorProv.SetError(txtPago, "El pago excede el saldo anterior...")
                                txtPago.Focus()
                                Exit Sub
                            Else
                                ErrorProv.SetError(lblTotPag, "")
                            End If
                        Case 1
                            Try
                                ' decPagDls keeps the typed amount, rounded to two decimals.
                                ' txtPago is then replaced by that amount times the rate, for
                                ' example 100.00 × 17.50 = 1,750.00, and the converted figure is
                                ' stored in decTotDls.
                                decPagDls = CDec(txtPago.Text)
                            Catch ex As Exception
                                decPagDls = 0
                            End Try
                            decPagDls = Math.Round(decPagDls, 2)
                            Try
                                txtPago.Text = Format(CDec(txtPago.Text) * CDec(txtTca.Text), "#,##0.00").ToString
                            Catch ex As Exception
                                txtPago.Text = Format(0, "#,##0.00").ToString
                            End Try
                            decTotDls = CDec(txtPago.Text)
                            ' The limit check uses the typed amount and allows 0.10 over txtImp to
                            ' absorb rounding. The balance check that follows uses the converted
                            ' amount in txtPago.
                            If decPagDls + decTot > CDec(txtImp.Text) + 0.1 Then
                                Beep()
                                ErrorProv.SetError(txtPago, "El pago ya excede el monto...")
                                txtPago.Focus()
                                Exit Sub
                            Else
                                ErrorProv.SetError(txtPago, "")
                            End If
                            If CDec(txtPago.Text) > CDec(txtSalAnt.Text) Then
                                Beep()
                                ErrorProv.SetError(txtPago, "El pago excede el saldo anterior...")
                                txtPago.Focus()
                                Exit Sub
                            Else
                                ErrorProv.SetError(lblTotPag, "")
                            End If
                    End Select
                Case "1"
                    Select Case cmbMon.SelectedIndex
                        Case 0
                            Try
                                ' The typed amount is divided by the rate, for example 1,750.00 /
                                ' 17.50 = 100.00. decTcaFac becomes the inverse rate (about
                                ' 0.0571) and decTcaFacV the rate itself. If the division fails,
                                ' both are set to 1 and the payment becomes 0.00.
                                txtPago.Text = Format(CDec(txtPago.Text) / CDec(txtTca.Text), "#,##0.00").ToString
                                decTcaFac = 1 / CDec(txtTca.Text)
                                decTcaFacV = CDec(txtTca.Text)
                            Catch ex As Exception
                                txtPago.Text = Format(0, "#,##0.00").ToString
                                decTcaFac = 1
                                decTcaFacV = 1
                            End Try
                            ' The limit check compares the unconverted decPagOri with txtImp. The
                            ' balance check uses the converted value now in txtPago.
                            If decPagOri + decTot > CDec(txtImp.Text) Then
                                Beep()
                                ErrorProv.SetError(txtPago, "El pago ya excede el monto...")
                                txtPago.Focus()
                                Exit Sub
                            Else
                                ErrorProv.SetError(txtPago, "")
                            End If
                            If CDec(txtPago.Text) > CDec(txtSalAnt.Text) Then
                                Beep()
                                ErrorProv.SetError(txtPago, "El pago excede el saldo anterior...")
                                txtPago.Focus()
                                Exit Sub
                            Else
                                ErrorProv.SetError(lblTotPag, "")
                            End If
                        Case 1
                            Try
                                ' With invoice type "1" and combo index 1, no conversion is done.
                                ' The typed amount is saved in decPagDls and checked directly.
                                decPagDls = CDec(txtPago.Text)
                            Catch ex As Exception
                                decPagDls = 0
                            End Try
                            If CDec(txtPago.Text) + decTot > CDec(txtImp.Text) Then
                                Beep()
                                ErrorProv.SetError(txtPago, "El pago ya excede el monto...")
                                txtPago.Focus()
                                Exit Sub
                            Else
                                ErrorProv.SetError(txtPago, "")
                            End If
                            If CDec(txtPago.Text) > CDec(txtSalAnt.Text) Then
                                Beep()
                                ErrorProv.SetError(txtPago, "El pago excede el saldo anterior...")
                                txtPago.Focus()
                                Exit Sub
                            Else
                                ErrorProv.SetError(lblTotPag, "")
                            End If
                    End Select
            End Select
            txtBan.Enabled = False
            Buscar_Iva()
            ' The VAT rate is the invoice VAT divided by its subtotal, rounded to four places; for
            ' example 16 / 100 = 0.1600. With no positive subtotal the rate is 0.
            If decSub > 0 Then
                Try
                    decPivaX = decIva / decSub
                Catch ex As Exception
                    decPivaX = 0
                End Try
                decPivaX = Math.Round(decPivaX, 4)
            Else
                decPivaX = 0
            End If
            Try
                decPagoX = CDec(txtPago.Text)
            Catch ex As Exception
                decPagoX = 0
            End Try
            ' The VAT inside the payment is taken out of a gross amount: amount − amount / (1 +
            ' rate). For example, 116 − 116 / 1.16 = 16.00. Index 0 uses the typed amount and
            ' index 1 uses the value now in txtPago.
            Select Case cmbMon.SelectedIndex
                Case 0
                    Try
                        decAplIva = decPagOri - (decPagOri / (1 + decPivaX))
                    Catch ex As Exception
                        decAplIva = 0
                    End Try
                Case 1
                    Try
                        decAplIva = decPagoX - (decPagoX / (1 + decPivaX))
                    Catch ex As Exception
                        decAplIva = 0
                    End Try
            End Select
            decAplIva = Math.Round(decAplIva, 2)
            Select Case cmbMon.SelectedIndex
                Case 0
                    strPagMon = "0"
                Case 1
                    strPagMon = "1"
            End Select
            ' The rate stored with the payment is decTcaFacOri in the same-currency case.
            ' Otherwise it is the rate typed in txtTca, or 1 if that text cannot be read.
            If strTipMon = "0" And cmbMon.SelectedIndex = "0" Then
                decTcaPag = decTcaFacOri
            Else
                Try
                    decTcaPag = CDec(txtTca.Text)
                Catch ex As Exception
                    decTcaPag = 1
                End Try
            End If
            Registra_EnGrid()
            ' Printing is enabled only while the grid view holds at least one payment row.
            If davCdx.Count > 0 Then
                ImprimirToolStripButton.Enabled = True
            Else
                ImprimirToolStripButton.Enabled = False
            End If
            ' After the row is added, the entry fields are reset and locked, and focus returns to
            ' the invoice box for the next invoice.
            Inicializa_Registro()
            txtFac.Enabled = True
            ActivarInactivar_registro(False)
            btnBorrar.Visible = False
            ' An accounting entry is built only when staCnx is "1" and ValidaCtaContab returns
            ' True.
            If staCnx = "1" Then
             If ValidaCtaContab() Then
              Carga_FormatoGrid2()
              Crear_PolizaContab()
             End If
            End If
            txtFac.Focus()
        End If
    End Sub

    Private Sub txtPago_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPago.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled() = True
            End If
        End If
    End Sub
    Private Sub Proceso_Factura()
        ' Left-pads the invoice number with zeros to modintDigFac characters. With 8 digits, "123"
        ' becomes "00000123".
        txtFac.Text = StrDup(modintDigFac - Len(txtFac.Text), "0") & txtFac.Text
        ' intFacBD picks which database Leer_Factura searches: 0 for the current one, 1 and 2 for
        ' the older ones. The older ones are tried only when their bolCnxBDOpeAnt flag is set and
        ' the invoice was not found in the newer one.
        intFacBD = 0
        Leer_Factura()
        If bolExisteFac Then
            Proceso_LeerFactura()
        Else
            If bolCnxBDOpeAnt Then
                intFacBD = 1
                Leer_Factura()
                If bolExisteFac Then
                    Proceso_LeerFactura()
                Else
                    If bolCnxBDOpeAnt2 Then
                        intFacBD = 2
                        Leer_Factura()
                        If bolExisteFac Then
                            Proceso_LeerFactura()
                        Else
                            Beep()
                            ErrorProv.SetError(txtFac, "No existe factura...")
                            txtFac.Focus()
                        End If
                    Else
                        Beep()
                        ErrorProv.SetError(txtFac, "No existe factura...")
                        txtFac.Focus()
                    End If
                End If
            Else
                Beep()
                ErrorProv.SetError(txtFac, "No existe factura...")
                txtFac.Focus()
            End If
        End If
    End Sub
    Private Sub Proceso_LeerFactura()
        ' The invoice is refused if its RFC differs from strRfcPag, if its payment method is not
        ' "PPD", or if its number is already in the grid's aFac column. In each case focus goes
        ' back to txtFac.
        If mCliRfc <> strRfcPag Then
            Beep()
            MessageBox.Show("El Rfc de la factura no pertence al emisor...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtFac.Focus()
            Exit Sub
        End If
        If strMetPagFac <> "PPD" Then
            Beep()
            MessageBox.Show("El método de pago de la factura debe ser PPD...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtFac.Focus()
            Exit Sub
        End If
        For intI = 0 To davCdx.Count - 1
            intFac = davCdx(intI)("aFac")
            If intFac = CInt(txtFac.Text) Then
                Beep()
                MessageBox.Show("Está factura ya esta registrada...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtFac.Focus()
                Exit Sub
            End If
        Next
        txtFac.Enabled = False
        ActivarInactivar_registro(True)
        ErrorProv.SetError(txtFac, "")
        ' For a type "1" (USD) invoice, the amount is divided by decTcaFac and rounded; for
        ' example 1,750.00 / 17.50 = 100.00. The result is also kept in decTotDls.
        Select Case strTipMon
            Case "0"
                strMonFac = "MXN"
            Case "1"
                strMonFac = "USD"
                Try
                    decImpFac = decImpFac / decTcaFac
                Catch ex As Exception
                    decImpFac = 0
                End Try
                decImpFac = Math.Round(decImpFac, 2)
                decTotDls = decImpFac
        End Select
        ' This replaces decTcaFac with the typed rate only after the invoice amount has been
        ' converted above. The conversion therefore still uses the earlier decTcaFac.
        If cmbMon.SelectedIndex = 1 Then
         Try
          decTcaFac = CDec(txtTca.Text)
         Catch ex As Exception
          decTcaFac = 1
         End Try
        End If
        ' The 105th character of modVecFac chooses how the balance is found. When it is "1", the
        ' balance comes from Calcular_SaldoCxc, or is 0 if staCnxCxc is not "1". Otherwise
        ' payments and credit notes are added up across the databases.
        If Mid(modVecFac, 105, 1) = "1" Then
            If staCnxCxc = "1" Then
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                strSum = "SELECT COUNT(aFac) FROM vwCdxPag WHERE aFac = @aFac"
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpe)
                cmdSum.Parameters.AddWithValue("@aFac", txtFac.Text)
                Try
                    ' The partiality number is the count of earlier rows for this invoice in
                    ' vwCdxPag plus one. Two earlier payments give partiality 3, and a failed
                    ' query gives 1.
                    intNumPar = cmdSum.ExecuteScalar
                Catch ex As Exception
                    intNumPar = 0
                End Try
                intNumPar += 1
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
                Calcular_SaldoCxc()
                decSalAnt = decCar - decAbo
            Else
                decSalAnt = 0
            End If
        Else
            ' Each database is opened, read by Calcular_Pagos, and closed in turn, and the results
            ' are copied into the A and A2 fields before the next call overwrites them. For the
            ' current-database pass, intFacBD is set to 0 and then set back.
            Select Case intFacBD
                Case 0
                    cnnBDOpe.ConnectionString = modstrcnnBDOpe
                    cnnBDOpe.Open()
                    Calcular_Pagos()
                    cnnBDOpe.Close()
                    cnnBDOpe.Dispose()
                    decSalAnt = decImpFac - decImpPag - decNotCre - decIvaNot
                Case 1
                    cnnBDOpe.ConnectionString = strcnnBDOpeAnt
                    cnnBDOpe.Open()
                    Calcular_Pagos()
                    decImpPagA = decImpPag
                    decNotCreA = decNotCre
                    decIvaNotA = decIvaNot
                    cnnBDOpe.Close()
                    cnnBDOpe.Dispose()
                    cnnBDOpe.ConnectionString = modstrcnnBDOpe
                    cnnBDOpe.Open()
                    intFacBD = 0
                    Calcular_Pagos()
                    intFacBD = 1
                    cnnBDOpe.Close()
                    cnnBDOpe.Dispose()
                    ' For example, an invoice of 1,000 with 300 paid in the older database, 200
                    ' paid in the current one and no credit notes leaves a balance of 500.
                    decSalAnt = decImpFac - (decImpPagA + decImpPag) - (decNotCreA + decNotCre) - (decIvaNotA + decIvaNot)
                Case 2
                    cnnBDOpe.ConnectionString = strcnnBDOpeAnt2
                    cnnBDOpe.Open()
                    Calcular_Pagos()
                    decImpPagA2 = decImpPag
                    decNotCreA2 = decNotCre
                    decIvaNotA2 = decIvaNot
                    cnnBDOpe.Close()
                    cnnBDOpe.Dispose()
                    cnnBDOpe.ConnectionString = strcnnBDOpeAnt
                    cnnBDOpe.Open()
                    Calcular_Pagos()
                    decImpPagA = decImpPag
                    decNotCreA = decNotCre
                    decIvaNotA = decIvaNot
                    cnnBDOpe.Close()
                    cnnBDOpe.Dispose()
                    cnnBDOpe.ConnectionString = modstrcnnBDOpe
                    cnnBDOpe.Open()
                    intFacBD = 0
                    Calcular_Pagos()
                    intFacBD = 1
                    cnnBDOpe.Close()
                    cnnBDOpe.Dispose()
                    decSalAnt = decImpFac - (decImpPagA2 + decImpPagA + decImpPag) - (decNotCreA2 + decNotCreA + decNotCre) - (decIvaNotA2 + decIvaNotA + decIvaNot)
            End Select
        End If
        ' If the balance is zero or negative, the invoice is refused and entry is unlocked again.
        ' Otherwise the balance and partiality are shown and focus moves to the payment box.
        If decSalAnt <= CDec(0) Then
            MessageBox.Show("La factura no tiene saldo...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtFac.Enabled = True
            ActivarInactivar_registro(False)
            txtFac.Focus()
        Else
            txtSalAnt.Text = Format(decSalAnt, "#,##0.00").ToString
            txtPar.Text = Format(intNumPar, "##0").ToString
            txtPago.Focus()
        End If
    End Sub
End Class
