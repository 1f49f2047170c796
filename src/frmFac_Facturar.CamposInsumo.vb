' Handles keyboard entry for the line-item fields of an invoice form: each text box filters typed
' keys in KeyPress, validates and moves focus forward in KeyDown, and steps back in KeyUp. Data
' flows from the item type and code through the item lookup and its checks, then into the
' description, quantity and unit price, and ends when Proceso_Registrar runs with the tax rate
' chosen by Definir_DecIvaIns. Many checks are switched on or off by single characters of the
' settings string modVecFac, read with Mid at fixed positions. The handlers share form fields such
' as strClaveIns, decCan, decUni, bolPos and bLoad, so the order in which the fields are filled
' matters. The file also computes the invoice total from tax and withholdings, invoices sales
' notes, and reads a related document record.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Math
Imports System.Xml.XPath
Imports SF_ConectorWS_TypeLib
#End Region

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

#Region "Procedimientos"


    ''' <summary>
    ''' Up or Escape moves focus back to txtOrd, the backward step of the field chain.
    ''' </summary>
    Private Sub txtAge_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAge.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtOrd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down jumps from txtHoj straight to item entry through Focus_Insumo.
    ''' </summary>
    Private Sub txtHoj_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHoj.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Focus_Insumo()
        End If
    End Sub
    ''' <summary>
    ''' Swallowing Enter (13), Tab (9) and Escape (27) here keeps the box from inserting or beeping
    ''' on them, because navigation is done in KeyDown and KeyUp; the same pattern opens every
    ''' KeyPress handler below.
    ''' </summary>
    Private Sub txtHoj_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHoj.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtHoj_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHoj.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtAge.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Text that CDec can't parse counts as 0, so an empty box is accepted as no discount.
    ''' </summary>
    Private Sub txtDsc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDsc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Validar porcentaje
            Try
                decDsc = CDec(txtDsc.Text)
            Catch ex As Exception
                decDsc = 0
            End Try
            ' Accepted range is 0 to 99.99 inclusive: "12.5" is shown as "12.50" and focus moves
            ' on, while "100" or "-3" beeps, resets decDsc to 0 and keeps focus here.
            If decDsc < 0 Or CDbl(decDsc) > 99.99 Then
                Beep()
                ErrorProv.SetError(txtDsc, "Descuento inválido")
                decDsc = 0
                txtDsc.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtDsc, "")
                txtDsc.Text = Format(decDsc, "#0.00")
                Focus_Insumo()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Digits, control keys, "." and "-" pass through the empty branch; "-" is allowed so a
    ''' negative value reaches the range check in KeyDown and is rejected there.
    ''' </summary>
    Private Sub txtDsc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDsc.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then

        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The check runs only once the type code fills MaxLength and bLoad is not set, so text put in
    ''' by code does not trigger it. Types 0, 1 and 3 move on to txtIns; any other value beeps and
    ''' returns to item entry.
    ''' </summary>
    Private Sub txtTipIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        If Not bLoad Then
            If Len(txtTipIns.Text) = txtTipIns.MaxLength Then
                ' Val reads the leading digits, so "2" gives 2 and falls to Case Else.
                Select Case Val(txtTipIns.Text)
                    Case 0, 1, 3
                        ErrorProv.SetError(txtTipIns, "")
                        txtIns.Focus()
                    Case Else
                        Beep()
                        ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido")
                        Focus_Insumo()
                End Select
            End If
        End If
    End Sub
    Private Sub txtTipIns_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtIns.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Only digits and control keys can be typed, so Val normally sees a plain number.
    ''' </summary>
    Private Sub txtTipIns_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then

        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Item lookup, fired when the item code reaches MaxLength. The key is type code plus item
    ''' code; the comment key modComent skips every item check and goes straight to editing the
    ''' description with the caret at its end.
    ''' </summary>
    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        If Not bLoad Then
            If Len(txtIns.Text) = txtIns.MaxLength Then
                strClaveIns = txtTipIns.Text + txtIns.Text
                If strClaveIns = modComent Then
                    ' Quiere insertar un comentario
                    Leer_Ins()
                    lblIns.Enabled = True
                    ' Character 56 of modVecFac decides whether btnExhFacEle is shown next to the
                    ' editable description.
                    If Mid(modVecFac, 56, 1) = "1" Then btnExhFacEle.Visible = True
                    lblIns.Focus()
                    lblIns.SelectionStart = Len(lblIns.Text)
                    Exit Sub
                End If
                ' If Validar_CtaContab_AlmCliPrv fails the item is never read and focus stays on
                ' the code; otherwise the error marks on warehouse, invoice and client are
                ' cleared.
                If Not Validar_CtaContab_AlmCliPrv() Then txtIns.Focus() : Exit Sub

                ErrorProv.SetError(txtAlm, "")
                ErrorProv.SetError(txtFac, "")
                ErrorProv.SetError(txtCli, "")

                strClaveIns = txtTipIns.Text + txtIns.Text
                ' The checks below read bolExisteIns, strNomIns, strCveSat, strUniSat and decExi
                ' as they stand after Leer_Ins returns.
                Leer_Ins()
                If bolExisteIns Then
                    ' An item name that starts with "*" is refused and the line is reset with
                    ' Nuevo_Insumo.
                    If Mid(strNomIns, 1, 1) = "*" Then
                        Beep()
                        MessageBox.Show("Insumo no autorizado...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Nuevo_Insumo() : Exit Sub
                    End If
                    ' With setting 96 at "1", both the sat key and the sat unit must be non-empty;
                    ' either one missing clears the item.
                    If Mid(modVecFac, 96, 1) = "1" Then
                        If strCveSat = "" Then
                            Beep()
                            MessageBox.Show("Requiere clave sat para timbrar", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Limpiar_Insumo() : Exit Sub
                        End If
                        If strUniSat = "" Then
                            Beep()
                            MessageBox.Show("Requiere unidad sat para timbrar", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Limpiar_Insumo() : Exit Sub
                        End If
                    End If
                    ' The stock check applies only when mBolSal is False and setting 25 is "0";
                    ' then a stock of exactly 0 rejects the item, while any other stock value
                    ' clears the mark on lblExi.
                    If mBolSal = False Then
                        If Mid(modVecFac, 25, 1) = "0" Then
                            If decExi = 0 Then
                                Beep()
                                Limpiar_Insumo()
                                ErrorProv.SetError(lblExi, "No hay existencia")
                                Focus_Insumo()
                                Exit Sub
                            Else
                                ErrorProv.SetError(lblExi, "")
                            End If
                        Else
                            ErrorProv.SetError(lblExi, "")
                        End If
                    Else
                        ErrorProv.SetError(lblExi, "")
                    End If
                    ErrorProv.SetError(txtIns, "")
                    ' Quantity entry is enabled and Autoriza_Unitario runs before focus moves on.
                    txtCan.Enabled = True
                    Autoriza_Unitario()

                    ' Si captura descripcion
                    btnLimpiar.Visible = True
                    ' Setting 22 decides whether the description is editable: if so focus goes to
                    ' lblIns with the caret at the end, otherwise lblIns is disabled and focus
                    ' goes to txtCan.
                    If Mid(modVecFac, 22, 1) = "1" Then
                        lblIns.Enabled = True
                        If Mid(modVecFac, 56, 1) = "1" Then btnExhFacEle.Visible = True
                        ' With bolPos set, the new line goes after the current grid row
                        ' (CurrentRowIndex + 1) and its Ped, Fec and Adu slots are blanked before
                        ' Iniciar_CamposImportacion; otherwise the current row index is used as
                        ' is. An error reading the index falls back to 0.
                        If bolPos Then
                            Try
                                intPos = grdCdx.CurrentRowIndex + 1
                            Catch ex As Exception
                                intPos = 0
                            End Try
                            Ped(intPos) = ""
                            Fec(intPos) = ""
                            Adu(intPos) = ""
                            Iniciar_CamposImportacion()
                        Else
                            Try
                                intPos = grdCdx.CurrentRowIndex
                            Catch ex As Exception
                                intPos = 0
                            End Try
                        End If
                        lblIns.Focus()
                        lblIns.SelectionStart = Len(lblIns.Text)
                    Else
                        lblIns.Enabled = False
                        If Mid(modVecFac, 56, 1) = "1" Then btnExhFacEle.Visible = False
                        txtCan.Focus()
                    End If
                    ' Validación asignación de unidades
                    If modStaCnx = "1" Then
                        ' These two checks run only when modStaCnx is "1"; setting 34 enables the
                        ' unit-assignment check and setting 67 the item account check, and either
                        ' failure clears the item.
                        If Mid(modVecFac, 34, 1) = "1" Then
                            If Not Valida_Asignacion_Seleccion2() Then
                                Limpiar_Insumo() : Focus_Insumo() : Exit Sub
                            End If
                        End If
                        ' Validar la cuenta contable de insumo
                        If Mid(modVecFac, 67, 1) = "1" Then
                            If Not Valida_Asignacion_CtaInsumo() Then
                                Limpiar_Insumo() : Focus_Insumo() : Exit Sub
                            End If
                        End If
                    End If
                Else
                    ' For an unknown code, the description, quantity and price are disabled and
                    ' focus stays on the code.
                    Beep()
                    ErrorProv.SetError(txtIns, "El insumo no existe")
                    lblIns.Enabled = False
                    If Mid(modVecFac, 56, 1) = "1" Then btnExhFacEle.Visible = False
                    txtCan.Enabled = False : txtUni.Enabled = False : txtIns.Focus()
                End If

                ' Whenever the description is not editable, focus ends on txtCan.
                If Not lblIns.Enabled Then txtCan.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down left-pads the code with zeros to five characters, so "42" becomes "00042"; the
    ''' change fires TextChanged, which runs the lookup when the padded length matches MaxLength.
    ''' </summary>
    Private Sub txtIns_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' An empty code just keeps focus here.
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") + txtIns.Text
            End If
        End If
    End Sub
    Private Sub txtIns_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then

        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Leaving the description with Enter or Down; for a comment line the quantity and price are
    ''' enabled here, since the lookup path skipped that step.
    ''' </summary>
    Private Sub lblIns_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ErrorProv.SetError(lblIns, "")
            If strClaveIns = modComent Then
                txtCan.Enabled = True : txtUni.Enabled = True
            End If
            txtCan.Focus()
        End If
    End Sub
    Private Sub lblIns_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lblIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Up or Escape re-enables the type and code boxes and returns to item entry.
    ''' </summary>
    Private Sub lblIns_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblIns.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtTipIns.Enabled = True : txtIns.Enabled = True
            Focus_Insumo()
        End If
    End Sub

    ''' <summary>
    ''' Holds the package prefix last put before lblIns, so re-entering the quantity strips that
    ''' prefix before adding the new one instead of stacking them.
    ''' </summary>
    Private mStrPaqIns As String = ""

    ''' <summary>
    ''' Text that can't be parsed becomes a quantity of 0, and the box is shown again with four
    ''' decimals.
    ''' </summary>
    Private Sub txtCan_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Validar cantidad
            Try
                decCan = CDec(txtCan.Text)
            Catch ex As Exception
                decCan = 0
            End Try
            Dim strPaq As String
            txtCan.Text = Format(decCan, "##0.0000").ToString
            ' Mandar imprimir el monto de paquetes
            If Mid(modVecFac, 88, 1) = "1" Then
                Try
                    If mStrPaqIns <> "" AndAlso lblIns.Text.StartsWith(mStrPaqIns) Then lblIns.Text = lblIns.Text.Substring(mStrPaqIns.Length)
                    decPaq = 2 * decCan
                    strPaq = Format(decPaq, "##0").ToString.Trim
                    If Len(strPaq) > 4 Then
                        mStrPaqIns = strPaq & "         "
                    Else
                        mStrPaqIns = StrDup(4 - Len(strPaq), "0") & strPaq & "         "
                    End If
                    lblIns.Text = mStrPaqIns & lblIns.Text
                Catch ex As Exception

                End Try
            End If
            ' Catalogo para capturar datos de facturacion electronica
            If fraFacEle.Visible Then
                ' If the electronic invoicing frame is open, Asignar_Pedimentos takes its data
                ' before the frame is hidden.
                Asignar_Pedimentos()
                fraFacEle.Visible = False
            End If

            ' Non-comment lines need a nonzero quantity; a comment line is registered right away
            ' with no price step, and bolPos is set so the next item takes the CurrentRowIndex + 1
            ' branch in txtIns_TextChanged.
            If Not (strClaveIns = modComent) Then
                If decCan = 0 Then
                    Beep()
                    ErrorProv.SetError(txtCan, "Debe indicar un importe")
                    txtCan.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtCan, "")
                    txtUni.Focus()
                End If
            Else
                Definir_DecIvaIns()
                Proceso_Registrar()
                bolPos = True
                Exit Sub
            End If

            ' When setting 8 is "0", the line is registered right after the quantity without
            ' waiting for the price. With chkUpc checked and bolPos already set, nothing is
            ' registered here and focus goes to txtUpc.
            If Not chkUpc.Checked Then
                If Mid(modVecFac, 8, 1) = "0" Then
                    Definir_DecIvaIns()
                    Proceso_Registrar()
                    bolPos = True
                End If
                txtUni.Focus()
            ElseIf Not bolPos Then
                If Mid(modVecFac, 8, 1) = "0" Then
                    Definir_DecIvaIns()
                    Proceso_Registrar()
                    bolPos = True
                End If
                txtUni.Focus()
            Else
                txtUpc.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Picks the line's tax rate: with chkIva cleared, the default decPiv goes into both decIvaIns
    ''' and decPorIva; with it checked, decIvaIns takes decPorIva as left by Leer_Costo_PorIva, over
    ''' a connection opened here and closed right after.
    ''' </summary>
    Private Sub Definir_DecIvaIns()
        If Not chkIva.Checked Then
            decIvaIns = decPiv
            decPorIva = decPiv
        Else
            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe : cnnBDOpeIns.Open()
            Leer_Costo_PorIva() : cnnBDOpeIns.Close() : cnnBDOpeIns.Dispose()
            decIvaIns = decPorIva
        End If
    End Sub
    Private Sub txtCan_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Then

        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text that can't be parsed is a price of 0. Tipo_de_Cambio runs first, so with chkDls checked
    ''' the price is converted by decTca; for example 10.00 at 17.50 gives 175.00.
    ''' </summary>
    Private Sub txtUni_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUni.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Validar precio unitario
            ' Validar importe
            Try
                decUni = CDec(txtUni.Text)
            Catch ex As Exception
                decUni = 0
            End Try

            Tipo_de_Cambio()
            If chkDls.Checked Then
                decUni = decUni * decTca
            End If

            If Not (strClaveIns = modComent) Then
                ' With setting 16 at "0", a zero price is refused, except on comment lines.
                If Mid(modVecFac, 16, 1) = "0" Then
                    If decUni = 0 Then
                        ErrorProv.SetError(txtUni, "No se permite registrar precios en cero.")
                        txtUni.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ErrorProv.SetError(txtUni, "")

            ' The tax rate is fixed before registering, so Proceso_Registrar sees the rate for
            ' this line.
            Definir_DecIvaIns()
            ' Catalogo para capturar datos de facturacion electronica
            If fraFacEle.Visible Then
                Asignar_Pedimentos()
                fraFacEle.Visible = False
            End If
            ' After registering, bolPos is set and the electronic-invoice display and the tax
            ' title are refreshed.
            Proceso_Registrar()
            bolPos = True
            Exhibe_FacEle()
            Exhibir_TitIva()
        End If
    End Sub
    Private Sub txtUni_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUni.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Then

        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Public-client invoices (modCliPub) force the tax to 0. Total = subtotal + tax − ISR withheld
    ''' − IVA withheld, rounded to 2 places; for example 1000 + 160 − 100 − 106.67 = 953.33. Each
    ''' label that fails to parse counts as 0.
    ''' </summary>
    Private Sub txtIva_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Validar iva
            Try
                decIva = CDec(txtIva.Text)
            Catch ex As Exception
                decIva = 0
            End Try
            If txtCli.Text = modCliPub Then decIva = 0
            txtIva.Text = Format(decIva, "#,##0.00")
            ' Retenciones
            Try
                decTotSub = CDec(lblSub.Text)
            Catch ex As Exception
                decTotSub = 0
            End Try
            Try
                decTotIva = CDec(txtIva.Text)
            Catch ex As Exception
                decTotIva = 0
            End Try
            Try
                decTotRetIsr = CDec(lblRetIsr.Text)
            Catch ex As Exception
                decTotRetIsr = 0
            End Try
            Try
                decTotRetIva = CDec(lblRetIva.Text)
            Catch ex As Exception
                decTotRetIva = 0
            End Try
            decTotTot = decTotSub + decTotIva - decTotRetIsr - decTotRetIva
            decTotTot = Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            ' Keeps the withholdings in mdecRetIsr and mdecRetIva, clears the mark on the total,
            ' then runs Calcula_TotalExt.
            mdecRetIsr = decTotRetIsr : mdecRetIva = decTotRetIva
            ErrorProv.SetError(lblTot, "")
            Calcula_TotalExt()
            ' Validar la cuenta contable de insumo
            If staCnx = "1" Then
                ' The account check runs here only when staCnx is "1".
                Validar_CtaContab_AlmCliPrv()
            End If
            txtIva.Focus()
        End If
    End Sub
    Private Sub txtIva_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then

        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Invoices a sales note after the client, invoice and note checks pass, loading its lines with
    ''' the key "11" + public client + note number and totalling them. If lines were loaded, item
    ''' entry is reset, the edit buttons are hidden, saving is enabled and, when staCnx is "1" and
    ''' the account check passes, the accounting entry is created. If no lines load, a message is
    ''' shown and the form restarts; a note already invoiced shows the earlier invoice.
    ''' </summary>
    Private Sub Proceso_NotaVta()
        Cursor.Current = Cursors.WaitCursor
        bolFacturado = False
        If ValidaCliente() AndAlso ValidaFactura() Then
            If Valida_Nota() Then
                ' Errors while loading or totalling are swallowed; davCdx.Count then decides which
                ' path is taken.
                Try
                    strClave = "11" + modCliPub + txtNotVta.Text
                    Leer_CdxNotaVta()
                    Calcula_total()
                Catch ex As Exception

                End Try
                If davCdx.Count > 0 Then
                    Inicializar_Insumo()
                    btnBorrar.Visible = False
                    btnGrabar.Visible = False : btnLimpiar.Visible = False
                    ActivarInactivar_Grabar(True)
                    ' Crear la poliza
                    If staCnx = "1" Then
                        If Validar_CtaContab_AlmCliPrv() Then
                            Crear_PolizaContab()
                        End If
                    End If
                    bolFacturado = False
                Else
                    Beep()
                    MessageBox.Show("No existe la nota de venta " + txtNotVta.Text + "", "No existe...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' strFac takes the invoice number from txtFac just before Iniciar restarts the
                    ' form.
                    strFac = txtFac.Text
                    Iniciar() : bolFacturado = True : txtNotVta.Focus()
                End If
            Else
                ' The name, number, date and amount of the earlier invoice are read from strNombX,
                ' strFactX, datFechX and decTotaX as they stand after Valida_Nota.
                MessageBox.Show("Esta nota de venta  " + txtNotVta.Text.Trim + ",  ya fué facturada a: " & vbCr & vbCr & _
                                strNombX & vbCr & _
                                "Factura: " & strFactX & vbCr & _
                                "Fecha  : " & datFechX.ToShortDateString & vbCr & _
                                "Importe: " & Format(decTotaX, "#,##0.00") & vbCr, _
                                "No autorizado a facturar...", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNotVta.Focus() : bolFacturado = True : Exit Sub
            End If
        End If
        Focus_Insumo()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Tax percentage = tax / subtotal × 100, so 160 over 1000 gives 16.00; a zero subtotal or
    ''' unreadable text throws and falls back to decPiv.
    ''' </summary>
    Private Sub Exhibir_TitIva()
        Try
            decPorcIva = (CDec(txtIva.Text) / CDec(lblSub.Text)) * 100
        Catch ex As Exception
            decPorcIva = decPiv
        End Try
        lblPorIva.Text = Format(decPorcIva, "#0.00")
        LblIvaTit.Text = "Iva  " + lblPorIva.Text + "%"
    End Sub
    ''' <summary>
    ''' Reads the OpeDoc row of type "F" for the number in txtFacCxc. Column 37, trimmed, goes into
    ''' mUuidRel and column 23 into strCre, each with its default if reading fails; strCre "0"
    ''' checks radCon, "1" checks radCre, and any other value leaves both buttons as they are.
    ''' </summary>
    Private Sub Leer_UuidRel()
        Dim ex_CL1 As Exception
        Dim ex_CL2 As Exception
        Try

            ' Defaults are set before the query, so when no row is found mUuidRel stays empty,
            ' strCre stays "0" and the radio buttons are untouched.
            mUuidRel = ""
            strCre = "0"
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpeDoc " & _
                        "WHERE OpeDoc_Fac = @Fac AND " & _
                        "OpeDoc_Tip = @Tip"
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            cmdOpe.Parameters.AddWithValue("@Fac", txtFacCxc.Text)
            cmdOpe.Parameters.AddWithValue("@Tip", "F")
            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand.Parameters.AddWithValue("@Fac", txtFacCxc.Text)
            dapOpe.SelectCommand.Parameters.AddWithValue("@Tip", "F")
            darOpe = cmdOpe.ExecuteReader
            If darOpe.HasRows Then
                ' Only the first row returned is read.
                If darOpe.Read Then
                    Try
                        mUuidRel = darOpe.GetString(37).Trim
                    Catch ex_CL1
                        mUuidRel = ""
                    End Try

                    Try
                        strCre = darOpe.GetString(23).Trim
                    Catch ex_CL2
                        strCre = "0"
                    End Try
                    Select Case strCre
                        Case "0" : radCon.Checked = True
                        Case "1" : radCre.Checked = True
                    End Select

                End If

            End If
        Catch ex As Exception
            ' Any failure is shown in a message box; Finally then disposes the command and adapter
            ' and closes the reader and connection.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try

    End Sub
#End Region
End Class
