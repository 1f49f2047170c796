' Controls the payment-method section of the electronic payment receipt form: it enables or
' disables the bank, amount and SPEI proof fields, refills them, and opens lookup dialogs for
' clients, SPEI transfers and invoices. Choosing a payment method in cmbForPag sets which fields
' are open and copies stored bank values into them. For method "03", cmbTipCadPag can open the
' SPEI lookup, whose results come back through shared variables that are read after ShowDialog
' returns. Verificar_Tca runs on both payment-method and currency changes, so the exchange-rate
' field follows cmbMon and chkTca.
Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form

    Private Sub cmbForPag_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbForPag.SelectedIndexChanged

        Dim strFormaPag As String
        ' The company RFC, bank and account are copied from module values on every method change,
        ' before the method is examined.
        mRfcEmp = modRfc
        mBcoEmp = mNomBan
        mCtaEmp = mCtaBan

        ' Only the first two characters of the item are used as the method code, so items must
        ' begin with a two-digit code such as "03 ...". A code that matches no case leaves every
        ' control as it was.
        strFormaPag = Mid(cmbForPag.SelectedItem, 1, 2)
        Select Case strFormaPag
            ' These methods carry no bank data, so both banks' fields are locked and blanked, and
            ' no values are left over from a previously chosen method.
            Case "01", "08", "12", "13", "14", "15", "17", "23", "24", "25", "26", "27", "30"
                Verificar_Tca()
                txtImp.Enabled = True
                txtNumOpe.Enabled = True
                txtCon.Enabled = True
                txtRfcBcoEmi.Enabled = False
                txtNomBcoEmi.Enabled = False
                txtCtaBcoEmi.Enabled = False
                txtRfcBcoRec.Enabled = False
                txtNomBcoRec.Enabled = False
                txtCtaBcoRec.Enabled = False
                cmbTipCadPag.Enabled = False
                txtCerPag.Enabled = False
                txtCadPag.Enabled = False
                txtSelPag.Enabled = False
                txtRfcBcoEmi.Text = ""
                txtNomBcoEmi.Text = ""
                txtCtaBcoEmi.Text = ""
                txtRfcBcoRec.Text = ""
                txtNomBcoRec.Text = ""
                txtCtaBcoRec.Text = ""
            ' Both banks' fields are opened and reloaded from the stored mRfcBcoEmi..mCtaBcoRec
            ' values, which replaces anything typed in them before.
            Case "02", "04", "28", "29"
                Verificar_Tca()
                txtImp.Enabled = True
                txtNumOpe.Enabled = True
                txtCon.Enabled = True
                txtRfcBcoEmi.Enabled = True
                txtNomBcoEmi.Enabled = True
                txtCtaBcoEmi.Enabled = True
                txtRfcBcoRec.Enabled = True
                txtNomBcoRec.Enabled = True
                txtCtaBcoRec.Enabled = True
                cmbTipCadPag.Enabled = False
                txtCerPag.Enabled = False
                txtCadPag.Enabled = False
                txtSelPag.Enabled = False
                txtRfcBcoEmi.Text = mRfcBcoEmi
                txtNomBcoEmi.Text = mNomBcoEmi
                txtCtaBcoEmi.Text = mCtaBcoEmi
                txtRfcBcoRec.Text = mRfcBcoRec
                txtNomBcoRec.Text = mNomBcoRec
                txtCtaBcoRec.Text = mCtaBcoRec
            Case "03" 'Transferencia Electronica
                Verificar_Tca()
                txtImp.Enabled = True
                txtNumOpe.Enabled = True
                txtCon.Enabled = True
                txtRfcBcoEmi.Enabled = True
                txtNomBcoEmi.Enabled = True
                txtCtaBcoEmi.Enabled = True
                txtRfcBcoRec.Enabled = True
                txtNomBcoRec.Enabled = True
                txtCtaBcoRec.Enabled = True

                ' The payment-chain type is offered only for a positive amount. "150.00" enables
                ' it, "0" disables it, and blank or non-numeric text makes CDec throw, which the
                ' Catch turns into disabled.
                Try
                    If CDec(txtImp.Text) > 0 Then
                        cmbTipCadPag.Enabled = True
                    Else
                        cmbTipCadPag.Enabled = False
                    End If
                Catch ex As Exception
                    cmbTipCadPag.Enabled = False
                End Try
                ' The certificate, chain and seal boxes stay locked here; only choosing SPEI in
                ' cmbTipCadPag opens them.
                txtCerPag.Enabled = False
                txtCadPag.Enabled = False
                txtSelPag.Enabled = False
                txtRfcBcoEmi.Text = mRfcBcoEmi
                txtNomBcoEmi.Text = mNomBcoEmi
                txtCtaBcoEmi.Text = mCtaBcoEmi
                txtRfcBcoRec.Text = mRfcBcoRec
                txtNomBcoRec.Text = mNomBcoRec
                txtCtaBcoRec.Text = mCtaBcoRec
            ' Bank names are locked and blanked for both sides, while the RFCs and accounts keep
            ' their stored values.
            Case "05"
                Verificar_Tca()
                txtImp.Enabled = True
                txtNumOpe.Enabled = True
                txtCon.Enabled = True
                txtRfcBcoEmi.Enabled = True
                txtNomBcoEmi.Enabled = False
                txtCtaBcoEmi.Enabled = True
                txtRfcBcoRec.Enabled = True
                txtNomBcoRec.Enabled = False
                txtCtaBcoRec.Enabled = True
                cmbTipCadPag.Enabled = False
                txtCerPag.Enabled = False
                txtCadPag.Enabled = False
                txtSelPag.Enabled = False
                txtRfcBcoEmi.Text = mRfcBcoEmi
                txtNomBcoEmi.Text = ""
                txtCtaBcoEmi.Text = mCtaBcoEmi
                txtRfcBcoRec.Text = mRfcBcoRec
                txtNomBcoRec.Text = ""
                txtCtaBcoRec.Text = mCtaBcoRec
            ' Only the issuing bank's RFC and account apply; the whole receiving side is cleared
            ' and locked.
            Case "06"
                Verificar_Tca()
                txtImp.Enabled = True
                txtNumOpe.Enabled = True
                txtCon.Enabled = True
                txtRfcBcoEmi.Enabled = True
                txtNomBcoEmi.Enabled = False
                txtCtaBcoEmi.Enabled = True
                txtRfcBcoRec.Enabled = False
                txtNomBcoRec.Enabled = False
                txtCtaBcoRec.Enabled = False
                cmbTipCadPag.Enabled = False
                txtCerPag.Enabled = False
                txtCadPag.Enabled = False
                txtSelPag.Enabled = False
                txtRfcBcoEmi.Text = mRfcBcoEmi
                txtNomBcoEmi.Text = ""
                txtCtaBcoEmi.Text = mCtaBcoEmi
                txtRfcBcoRec.Text = ""
                txtNomBcoRec.Text = ""
                txtCtaBcoRec.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Index 0 locks the three SPEI proof boxes. Index 1 opens them and runs the SPEI lookup. Any
    ''' other index changes nothing.
    ''' </summary>
    Private Sub cmbTipCadPag_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipCadPag.SelectedIndexChanged
        Select Case cmbTipCadPag.SelectedIndex
            Case 0 'NO APLICA
                txtCerPag.Enabled = False
                txtCadPag.Enabled = False
                txtSelPag.Enabled = False
            Case 1 'SPEI
                txtCerPag.Enabled = True
                txtCadPag.Enabled = True
                txtSelPag.Enabled = True
                Dim frmSpei As New frmFac_ConsultarSpei
                frmSpei.ShowDialog()
                frmSpei.Dispose()
                ' mBolSalir False is taken as a confirmed selection. Every transfer field,
                ' including date, amount and proof strings, is then overwritten with the values
                ' the dialog left in the mstr variables.
                If mBolSalir = False Then
                    dtpFecPag.Value = mdatFecSpei
                    txtNumOpe.Text = mstrSpei
                    txtRfcBcoEmi.Text = mstrRfcEmi
                    txtNomBcoEmi.Text = mstrBcoEmi
                    txtCtaBcoEmi.Text = mstrCtaEmi
                    txtRfcBcoRec.Text = mstrRfcRec
                    txtNomBcoRec.Text = mstrBcoRec
                    txtCtaBcoRec.Text = mstrCtaRec
                    txtCon.Text = mstrCon
                    txtCerPag.Text = mstrCerPag
                    txtCadPag.Text = mstrCadPag
                    txtSelPag.Text = mstrSelPag
                    txtImp.Text = mstrImp
                    ' decImp mirrors the amount text as a decimal and falls back to 0 when the
                    ' text is not numeric.
                    Try
                        decImp = CDec(txtImp.Text)
                    Catch ex As Exception
                        decImp = 0
                    End Try

                End If
                ' The invoice box is opened and focused whether the lookup was confirmed or
                ' cancelled.
                txtFac.Enabled = True
                txtFac.Focus()
        End Select
    End Sub

    Private Sub cmbMon_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMon.SelectedIndexChanged
        Verificar_Tca()
    End Sub
    ''' <summary>
    ''' With chkTca unchecked, the rate follows the currency: index 0 fixes it at "1" and locks it,
    ''' and index 1 clears and unlocks it so a rate must be typed. With chkTca checked, the box is
    ''' only unlocked and its text is kept. This also moves focus, so a payment-method change can
    ''' send the cursor to txtNumOpe or txtTca.
    ''' </summary>
    Private Sub Verificar_Tca()
        Select Case chkTca.Checked
            Case False
                Select Case cmbMon.SelectedIndex
                    Case 0 ' PESOS
                        txtTca.Enabled = False
                        txtTca.Text = "1"
                        txtNumOpe.Focus()
                    Case 1 ' DOLARES
                        txtTca.Enabled = True
                        txtTca.Text = ""
                        txtTca.Focus()
                End Select
            Case True
                txtTca.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Prepara la cadena que se va a incluir en la sentencia SQL.
    ''' Habilita la inclusion del signo de apostrofe en la cadena
    ''' para su actualizacion sin problemas de sintaxis de SQL.
    ''' </summary>
    ''' <param name="strValor">Cadena a procesar para SQL</param>
    ''' <returns>Cadena procesada para SQL</returns>
    Private Function PreparaStr(ByVal strValor As String) As String

        ' Blank or whitespace-only input gives the unquoted keyword NULL. Otherwise apostrophes
        ' are doubled before trimming and quoting, e.g. " it's " becomes 'it''s'.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub ConsultarClientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarClientesToolStripMenuItem.Click
        ' The wait cursor covers the modal lookup and is reset at the end on both branches.
        Cursor.Current = Cursors.WaitCursor
        Dim frmClientes As New frmFac_ConsultaClientes
        frmClientes.ShowDialog()
        frmClientes.Dispose()
        ' An empty modClaveCli means no client was picked, so focus returns to txtCli. Otherwise
        ' the key fills txtCli and is kept trimmed in mCliCve.
        If modClaveCli = "" Then
            txtCli.Focus()
        Else
            txtCli.Text = modClaveCli
            mCliCve = txtCli.Text.Trim
            dtpFecPag.Focus()
        End If
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor

        ' These shared values are assigned before the invoice lookup is created and shown.
        modRep = 6
        mRecEle = 1
        Dim frmFac As New frmFac_ConsultarFacturas
        frmFac.ShowDialog()
        frmFac.Dispose()
        ' An empty modStrFactura means no invoice was picked. Otherwise the number is placed in
        ' txtFac and Proceso_Factura runs before focus moves to txtPago.
        If modStrFactura = "" Then
            txtFac.Focus()
        Else
            txtFac.Text = modStrFactura
            Proceso_Factura()
            txtPago.Focus()
        End If
        Cursor.Current = Cursors.Default


    End Sub

End Class
