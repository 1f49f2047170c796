' Drives data entry on the retail invoicing form by moving focus through the customer, order,
' agent, sheet, discount, item type, item, quantity, unit price and tax boxes. Each box follows
' the same pattern: KeyPress drops Enter, Tab and Esc and filters which characters are allowed,
' KeyDown pads or parses the value and moves focus, and TextChanged runs the lookup once the box
' is full. Lookups and line registration are done by form methods such as Leer_Cli, Leer_Ins and
' Proceso_Registrar, which set shared fields (bolExisteCli, bolExisteIns, decExi, decIvaIns,
' bolPos) that later handlers read. Many branches are switched by single characters of the
' settings string modVecFac, and every TextChanged or ValueChanged handler here does nothing while
' bLoad is set. Menu handlers open lookup or creation dialogs and read the chosen key back from a
' shared module variable.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports ControlTextBoxEntero
Imports ControlTextBoxString
Imports ControlTextBoxStringNup
Imports ControlTextBoxDecimal
Imports dllActualizaSsKey
Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form
#Region "Eventos del textbox CLIENTES"
    ''' <summary>
    ''' Acts only when the text reaches MaxLength, which happens with a full barcode read or after
    ''' KeyDown pads the key. It then checks the customer, shows the available balance, checks the
    ''' RFC, reads the next folio, chooses the payment option and locks the box.
    ''' </summary>
    Private Sub txtCli_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCli.TextChanged
        ' Skips while bLoad is set, so text assigned while the form is being filled does not start
        ' a lookup.
        If bLoad Then Exit Sub
        '* Evaluación de la clave del cliente a la hora de capturarlo con el lector de códigos de barras
        If Len(txtCli.Text) = txtCli.MaxLength Then
            ' Leer_Cli sets bolExisteCli and strNomCli, which the checks below read.
            Leer_Cli()
            'Mira a ver si existe el cliente.
            If Not (bolExisteCli) Then
                Beep()
                ErrorProv.SetError(txtCli, "No existe el cliente.")
                ' Clears the balance so a figure from a previously accepted customer is not left
                ' on screen.
                lblSalDisp.Text = ""
            Else
                'Evalúa si la cliente está marcado como NO AUTORIZADO
                If Mid$(strNomCli, 1, 1) = "*" Then
                    Beep()
                    MessageBox.Show("Cliente no autorizado...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtCli.Text = ""
                    lblCli.Text = ""
                    lblDom.Text = ""
                    lblCiu.Text = ""
                    txtCli.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtCli, "")
                End If
                'Exhibe SALDO DISPONIBLE
                If staCnxCxc = "1" Then
                    Call Exhibe_SaldoDisponible()
                Else
                    decSalDisp = decLimCre
                End If
                lblSalDisp.Text = Format$(decSalDisp, "#,##0.00")
                '* Validar el Registro Federal de Contribuyente antes de capturar los artículos
                If chkRfc.Checked = False Then
                    If Not (Validar_Rfc()) Then
                        txtCli.Focus()
                        Exit Sub
                    End If
                End If
                'Mira a ver si existe el cliente.
                If Not (bolExisteCli) Then
                    Beep()
                    ErrorProv.SetError(txtCli, "No existe el cliente")
                    txtCli.Focus()
                Else
                    'Si existe salta a capturar el folio
                    ErrorProv.SetError(txtCli, "")
                    'Leer el folio del último comprobante. 
                    If txtCli.Text = modCliPub Then
                        Proceso_LeerFolioTkt()
                    Else
                        Proceso_LeerFolio()
                        'Estado del certificado digital
                        If Mid$(modVecFac, 64, 1) <> "1" Then
                            If Mid$(modVecFac, 56, 1) = "1" Then
                                If Not Validar_FolioAutorizado() Then
                                    Beep()
                                    MessageBox.Show("Ya no hay folios disponibles. " & Chr(13) & "Solicite nuevos folios al SAT." & Chr(13) & "Ultimo folio autorizado: " & (mFeFol - 1).ToString & Chr(13) & Chr(13) & "Se cerrará este proceso...", "No se permite facturar...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Me.Close()
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If


                    ' An empty second account for the customer selects radP. Any non-blank value
                    ' selects radD.
                    If Len(strCtaCli2.Trim) = 0 Then
                        radP.Checked = True
                    Else
                        radD.Checked = True
                    End If
                    '* Para la tabla de contabilidad
                    If staCnx = "1" Then
                        If davCdx.Count > 0 Then
                            Crear_PolizaContab()
                        End If
                    End If
                    ActivarInactivar_Insumo(True)
                    txtOrd.Focus()
                    ' CBool turns character 34 into a flag ("1" is True, "0" is False). When it is
                    ' set, the customer's zone tax key strIvaZon fills txtTabIva.
                    If CBool(Mid$(modVecFac, 34, 1)) Then
                        txtTabIva.Text = strIvaZon
                    End If

                End If
                ' Disabling the box locks in the customer. The focus set here on txtUpc replaces
                ' the earlier focus on txtOrd.
                txtCli.Enabled = False
                txtUpc.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Left-pads to five characters with zeros, so "42" becomes "00042". The resulting TextChanged
    ''' then runs the lookup if five equals MaxLength. The text must not be longer than five for the
    ''' StrDup count to be valid.
    ''' </summary>
    Private Sub txtCli_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtCli.Text = StrDup(5 - Len(txtCli.Text), "0") & txtCli.Text
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Esc are swallowed because navigation is handled in KeyDown and KeyUp. Any
    ''' other key passes only if it is a numeric or control character such as Backspace.
    ''' </summary>
    Private Sub txtCli_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCli.KeyPress
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27) 'Enter, TAB o ESC
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub
    Private Sub txtCli_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyUp
    End Sub
#End Region

#Region "FECHA"
    ''' <summary>
    ''' When settings character 56 is "1", a failed Validar_Caducidad stops the handler before the
    ''' accounting entry is rebuilt. The new date is still kept in the picker.
    ''' </summary>
    Private Sub dtpFec_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        If bLoad = True Then Exit Sub
        If Mid$(modVecFac, 56, 1) = "1" Then
            If Not Validar_Caducidad() Then
                Beep()
                MessageBox.Show("El certificado está vencido." & Chr(13) & "Debe solicitar uno nuevo al SAT." & Chr(13) & Chr(13), "No se permite facturar...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                dtpFec.Focus()
                Exit Sub
            End If
        End If
        'Evalúa el estado de conexión con los comprobantes.
        If staCnx = "1" Then
            If davCdx.Count > 0 Then
                Crear_PolizaContab()
            End If
        End If
    End Sub
#End Region

#Region "Eventos del textbox ORDEN DE SERVICIO"
    ''' <summary>
    ''' Enter or Down moves to the agent box. No lookup is done for the order value.
    ''' </summary>
    Private Sub txtOrd_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOrd.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtAge.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Unlike the numeric boxes, this one accepts any character except Enter, Tab and Esc.
    ''' </summary>
    Private Sub txtOrd_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOrd.KeyPress
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27) 'Enter, TAB o ESC
                e.Handled = True
            Case Else
        End Select
    End Sub
    Private Sub txtOrd_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOrd.KeyUp
        ' Up or Esc is handled on KeyUp and moves back to the exchange-rate box txtTca.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtTca.Focus()
        End If
    End Sub
#End Region

#Region "Eventos del textbox AGENTE"
    ''' <summary>
    ''' Looks up the agent once four characters are present. Success moves to txtHoj, and failure
    ''' leaves focus here with an error mark.
    ''' </summary>
    Private Sub txtAge_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAge.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtAge.Text) = 4 Then
            Leer_Agente()
            If bolExisteAge Then
                ErrorProv.SetError(txtAge, "")
                txtHoj.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtAge, "No existe el agente")
                txtAge.Focus()
            End If
        End If
    End Sub
    Private Sub txtAge_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAge.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
            If bolExisteAge Then txtHoj.Focus()
        End If
    End Sub
    Private Sub txtAge_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAge.KeyPress
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27) 'Enter, TAB o ESC
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub
    Private Sub txtAge_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAge.KeyUp
        ' Moves back to the order box.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtOrd.Focus()
        End If
    End Sub
#End Region

#Region "Eventos textbox HOJA"
    ''' <summary>
    ''' Enter or Down passes to the item entry point chosen by Focus_Insumo.
    ''' </summary>
    Private Sub txtHoj_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHoj.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Focus_Insumo()
        End If
    End Sub
    Private Sub txtHoj_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHoj.KeyPress
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27) 'Enter, TAB o ESC
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub
    Private Sub txtHoj_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHoj.KeyUp
        ' Moves back to the agent box.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtAge.Focus()
        End If
    End Sub
#End Region

#Region "Eventos del textbox DESCUENTO"
    ''' <summary>
    ''' Option Strict is off, so the text converts implicitly. Text that cannot be parsed gives 0.
    ''' </summary>
    Private Sub txtDsc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDsc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decDsc = txtDsc.Text
            Catch ex As Exception
                decDsc = 0
            End Try
            ' The accepted range is 0 to 99.99 inclusive. "12.5" is shown as "12.50", and "100" or
            ' "-5" is rejected with decDsc reset to 0. The minus sign can be typed because
            ' KeyPress allows it, and it is rejected here.
            If decDsc < 0 Or decDsc > 99.99 Then
                Beep()
                ErrorProv.SetError(txtDsc, "Descuento inválido")
                decDsc = 0
                txtDsc.Focus()
            Else
                ErrorProv.SetError(txtDsc, "")
                txtDsc.Text = Format$(decDsc, "#0.00")
                Focus_Insumo()
            End If
        End If
    End Sub
    Private Sub txtDsc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDsc.KeyPress
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27) 'Enter, TAB o ESC
                e.Handled = True
            Case Else
                ' Digits, control keys, the decimal point and the minus sign are allowed, so a
                ' decimal or negative number can be typed.
                If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub
#End Region

#Region "Eventos del textbox TIPO DE INSUMO"
    'VALIDACIONES
    Private Sub txtTipIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        If bLoad Then Exit Sub
        Dim vlinTemp As Double
        ' Once full, Val reads the type, and only 0, 1 and 3 are accepted. A "2" is flagged, and
        ' focus goes back to the item entry point.
        If Len(txtTipIns.Text) = txtTipIns.MaxLength Then
            vlinTemp = Val(txtTipIns.Text)
            Select Case vlinTemp
                Case 0, 1, 3
                    ErrorProv.SetError(txtTipIns, "")
                    txtIns.Focus()
                Case Else
                    Beep()
                    ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido")
                    Focus_Insumo()
            End Select
        End If
    End Sub
    Private Sub txtTipIns_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Moves on without validating. Validation happens in TextChanged.
            txtIns.Focus()
        End If
    End Sub
    Private Sub txtTipIns_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27) 'Enter, TAB o ESC
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub
#End Region

#Region "Eventos del textbox INSUMO"
    ''' <summary>
    ''' Runs when the item code is full. The lookup key is the type followed by the code, for
    ''' example type "1" and code "00042" give "100042".
    ''' </summary>
    Private Sub txtIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        If bLoad Then Exit Sub
        If Len(txtIns.Text) = txtIns.MaxLength Then
            strClaveIns = txtTipIns.Text & txtIns.Text
            ' The comment key modComent skips account and stock checks. It opens the description
            ' box for free text and puts the cursor at its end.
            If strClaveIns = modComent Then
                Leer_Ins()
                lblIns.Enabled = True
                If Mid$(modVecFac, 56, 1) = "1" Then btnExhFacEle.Visible = True
                lblIns.Focus()
                lblIns.SelectionStart = Len(lblIns.Text)
            Else
                ' The account check for warehouse, customer and supplier must pass before any real
                ' item is read. If it fails, focus stays on the item code.
                If Validar_CtaContab_AlmCliPrv() Then
                    ErrorProv.SetError(txtAlm, "")
                    ErrorProv.SetError(txtFac, "")
                    ErrorProv.SetError(txtCli, "")

                    Leer_Ins()
                    If bolExisteIns Then
                        'Si se maneja en ALMACENES
                        If Mid$(modVecFac, 25, 1) = "0" Then
                            'Si no hay existencia que no permita ingresar el artículo.
                            If decExi = 0 Then
                                Beep()
                                Call Limpiar_Insumo()
                                ErrorProv.SetError(lblExi, "No hay existencia")
                                Focus_Insumo()
                                Exit Sub
                            End If
                            ErrorProv.SetError(lblExi, "")
                        Else
                            'No aplica
                            ErrorProv.SetError(lblExi, "")
                        End If
                        ErrorProv.SetError(txtIns, "")
                        txtCan.Enabled = True
                        Autoriza_Unitario()
                        btnLimpiar.Visible = True
                        ' Settings character 22 "1" allows the description to be edited.
                        If Mid$(modVecFac, 22, 1) = "1" Then
                            lblIns.Enabled = True
                            If Mid$(modVecFac, 56, 1) = "1" Then
                            End If
                            ' After a registered line (bolPos set), the next grid position is one
                            ' past the current row, and its Ped, Fec and Adu entries are cleared.
                            ' Otherwise the current row is used. If CurrentRowIndex throws,
                            ' position 0 is used.
                            If bolPos Then
                                Try
                                    intPos = grdCdx.CurrentRowIndex + 1
                                Catch ex As Exception
                                    intPos = 0
                                End Try
                                Ped(intPos) = ""
                                Fec(intPos) = ""
                                Adu(intPos) = ""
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
                            If Mid$(modVecFac, 56, 1) = "1" Then btnExhFacEle.Visible = False
                            txtCan.Focus()
                        End If

                        ' With modStaCnx "1", settings characters 34 and 67 each turn on an
                        ' assignment check, and a failed check clears the item. Otherwise both the
                        ' tax and the revenue accounts must be set. Only the first missing one is
                        ' reported, and both open the same maintenance dialog.
                        If modStaCnx = "1" Then
                            If Mid$(modVecFac, 34, 1) = "1" Then
                                If Not Valida_Asignacion_Seleccion2() Then
                                    Call Limpiar_Insumo()
                                    Focus_Insumo()
                                End If
                            End If
                            If Mid$(modVecFac, 67, 1) = "1" Then
                                If Not Valida_Asignacion_CtaInsumo() Then
                                    Call Limpiar_Insumo()
                                    Focus_Insumo()
                                End If
                            End If
                        Else
                            If Len(modCtaIvaF) = 0 Then
                                MessageBox.Show("No está asignada la cuenta contable de iva." & Chr(13) & "No se puede crear la póliza.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Dim frm As New frmFac_ManCtaIva
                                frm.ShowDialog()
                                Focus_Insumo()
                            ElseIf Len(modCtaVta) = 0 Then
                                MessageBox.Show("No está asignada la cuenta contable de ingresos." & Chr(13) & "No se puede crear la póliza.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Dim frm As New frmFac_ManCtaIva
                                frm.ShowDialog()
                                Focus_Insumo()
                            End If
                        End If
                    Else
                        ' When the item is unknown, quantity, price and description are disabled
                        ' so no line can be registered from stale values.
                        Beep()
                        ErrorProv.SetError(txtIns, "El insumo no existe")
                        lblIns.Enabled = False
                        If Mid$(modVecFac, 56, 1) = "1" Then
                            btnExhFacEle.Visible = False
                        End If
                        txtCan.Enabled = False
                        txtUni.Enabled = False
                        txtIns.Focus()
                    End If
                Else
                    txtIns.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtIns_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' An empty code keeps focus here. Otherwise it is padded to five digits, for example
            ' "42" becomes "00042", which fires TextChanged.
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                'Alinear el dato a la derecha y rellenarlo con ceros
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
            End If
        End If
    End Sub
    Private Sub txtIns_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27) 'Enter, TAB o ESC
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub
#End Region

#Region "Eventos del Label DESCRIPCION DE INSUMO"
    ''' <summary>
    ''' Comment lines skipped the quantity and price setup in txtIns_TextChanged, so both boxes are
    ''' enabled here before moving to quantity.
    ''' </summary>
    Private Sub lblIns_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ErrorProv.SetError(lblIns, "")
            If strClaveIns = modComent Then
                txtCan.Enabled = True
                txtUni.Enabled = True
            End If
            txtCan.Focus()
        End If
    End Sub
    Private Sub lblIns_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lblIns.KeyPress
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27) 'Enter, TAB o ESC
                e.Handled = True
        End Select
    End Sub
    Private Sub lblIns_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblIns.KeyUp
        ' Up or Esc re-enables the type and code boxes and returns to item entry so the item can
        ' be chosen again.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtTipIns.Enabled = True
            txtIns.Enabled = True
            Focus_Insumo()
        End If
    End Sub
#End Region

#Region "Eventos datos y de texto del textbox CANTIDAD"
    ''' <summary>
    ''' Parses the quantity, with text that cannot be parsed becoming 0, and shows it with two
    ''' decimals, so "3" becomes "3.00".
    ''' </summary>
    Private Sub txtCan_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decCan = txtCan.Text
            Catch ex As Exception
                decCan = 0
            End Try
            txtCan.Text = Format$(decCan, "##0.00").ToString
            ' Comment lines are registered at once with whatever quantity is entered, zero
            ' included, and bolPos is set.
            If strClaveIns = modComent Then
                Definir_DecIvaIns()
                Proceso_Registrar()
                bolPos = True
                Exit Sub
            Else
                'Pasa al siguiente campo si el insumo tiene cantidad...
                If decCan = 0 Then
                    Beep()
                    ErrorProv.SetError(txtCan, "Debe indicar un importe")
                    txtCan.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtCan, "")
                    txtUni.Focus()
                End If
            End If

            ' When settings character 8 is "0", the line is registered here without waiting for a
            ' price. With chkUpc checked and a line already registered, focus goes back to txtUpc
            ' for the next scan.
            If Not chkUpc.Checked Then
                If Mid$(modVecFac, 8, 1) = "0" Then
                    Call Definir_DecIvaIns()
                    Proceso_Registrar()
                    bolPos = True
                End If
                txtUni.Focus()
            Else
                If Not bolPos Then
                    If Mid$(modVecFac, 8, 1) = "0" Then
                        Call Definir_DecIvaIns()
                        Proceso_Registrar()
                        bolPos = True
                    End If
                    txtUni.Focus()
                Else
                    txtUpc.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the line tax rate decIvaIns from the form rate decPiv, or, when chkIva is checked, from
    ''' the rate Leer_Costo_PorIva reads over a connection opened just for that read. Each
    ''' registration path in this file calls it right before Proceso_Registrar.
    ''' </summary>
    Private Sub Definir_DecIvaIns()
        If chkIva.Checked = False Then
            decIvaIns = decPiv
        Else
            ' The connection string is set again on every call because the connection is disposed
            ' at the end of the previous call.
            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns.Open()
            Call Leer_Costo_PorIva()
            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
            decIvaIns = decPorIva
        End If
    End Sub
    Private Sub txtCan_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27) 'Enter, TAB o ESC
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub
#End Region

#Region "Eventos datos y de texto del textbox PRECIO UNITARIO"
    ''' <summary>
    ''' Parses the price, with text that cannot be parsed becoming 0, and refreshes decTca through
    ''' Tipo_de_Cambio before any conversion.
    ''' </summary>
    Private Sub txtUni_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUni.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decUni = txtUni.Text
            Catch ex As Exception
                decUni = 0
            End Try
            'Agregado para calcular valor en PESOS cuando está en DÓLARES
            Call Tipo_de_Cambio()
            ' A dollar price is converted with the refreshed rate, for example 10 × 17.50 =
            ' 175.00.
            If chkDls.Checked Then decUni = decUni * decTca
            ' Comment lines skip the zero-price rule. For real items, settings character 16 "0"
            ' forbids a zero price and keeps focus here.
            If strClaveIns = modComent Then
            Else
                If Mid$(modVecFac, 16, 1) = "0" Then
                    'No permite PRECIO UNITARIO en CERO
                    If decUni = 0 Then
                        ErrorProv.SetError(txtUni, "No se permite registrar precios en cero.")
                        txtUni.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' Registers the line, marks bolPos so the next item opens a new row, and updates the
            ' electronic-invoice display.
            ErrorProv.SetError(txtUni, "")
            Call Definir_DecIvaIns()
            Proceso_Registrar()
            bolPos = True
            Exhibe_FacEle()
        End If
    End Sub
    Private Sub txtUni_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUni.KeyPress
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27) 'Enter, TAB o ESC
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub
#End Region

#Region "Eventos del textbox IVA"
    ''' <summary>
    ''' CDec parses the tax amount, with failure giving 0, and the amount is shown with thousands
    ''' separators.
    ''' </summary>
    Private Sub txtIva_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decIva = CDec(txtIva.Text)
            Catch ex As Exception
                decIva = 0
            End Try
            txtIva.Text = Format$(decIva, "#,##0.00")
            ' Totals are recalculated only when staCnx is "1" and the account check passes. The
            ' total is the subtotal label plus the tax rounded to two decimals, for example 500.00
            ' + 80.00 = 580.00.
            If staCnx = "1" Then
                If Validar_CtaContab_AlmCliPrv() Then
                    Try
                        decTotSub = lblSub.Text
                    Catch ex As Exception
                        decTotSub = 0
                    End Try
                    Try
                        decTotIva = txtIva.Text
                    Catch ex As Exception
                        decTotIva = 0
                    End Try
                    decTotTot = decTotSub + decTotIva
                    decTotTot = Math.Round(decTotTot, 2)
                    lblTot.Text = Format$(decTotTot, "#,##0.00").ToString
                    ErrorProv.SetError(lblTot, "")
                    Calcula_TotalExt()
                End If
            End If
            ' Focus stays on the tax box after Enter.
            txtIva.Focus()
        End If
    End Sub
    Private Sub txtIva_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27) 'Enter, TAB o ESC
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub
#End Region

#Region "Botón imprimir"
    ''' <summary>
    ''' One handler serves the print button and two toolbar buttons, and shows a wait cursor while
    ''' Proceso_Imprimir runs.
    ''' </summary>
    Private Sub btnImpTkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpTkt.Click, ImprimirToolStripButton.Click, GuardarToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Proceso_Imprimir()
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Menús de la barra ESTANDAR"
    ''' <summary>
    ''' The lookup dialog puts the chosen warehouse in modClaveAlm. An empty value means nothing was
    ''' chosen, and focus returns to txtAlm.
    ''' </summary>
    Private Sub mnuConAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConAlm.Click
        Dim ThrCA As New frmFac_ConsultaAlmacen
        ThrCA.ShowDialog()

        If modClaveAlm = "" Then
            txtAlm.Focus()
        Else
            ' A chosen warehouse is processed by Proceso_claveAlm before moving on to the tax
            ' table.
            txtAlm.Text = modClaveAlm
            Call Proceso_claveAlm()
            txtTabIva.Focus()
        End If
    End Sub

    ''' <summary>
    ''' After the creation dialog closes, focus returns to the warehouse box so the key can be
    ''' entered.
    ''' </summary>
    Private Sub mnuAltAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltAlm.Click
        Dim ThrAA As New frmFac_AltaAmacen
        ThrAA.ShowDialog()
        txtAlm.Focus()
    End Sub

    Private Sub mnuConAge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConAge.Click
        Dim ThrCA As New frmFac_ConsultarAgentes
        ThrCA.ShowDialog()

        ' The agent key from the dialog is padded to four digits, for example "7" becomes "0007",
        ' before it is looked up.
        If modClaveAge = "" Then
            txtAge.Focus()
        Else
            txtAge.Text = modClaveAge
            ' Rellenar el código el agente con ceros a la izquierda.
            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
            Leer_Agente()
            txtHoj.Focus()
        End If
    End Sub

    ''' <summary>
    ''' After the creation dialog closes, focus returns to the agent box.
    ''' </summary>
    Private Sub mnuAltAge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltAge.Click
        Dim ThrAA As New frmFac_AltaAgente
        ThrAA.ShowDialog()
        txtAge.Focus()
    End Sub

    Private Sub mnuConIva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConIva.Click
        Dim ThrCI As New frmFac_ConsultarIvas
        ThrCI.ShowDialog()

        ' A chosen tax key is read with Leer_Iva before moving on to the exchange rate. An empty
        ' value means nothing was chosen.
        If modClaveIva = "" Then
            txtTabIva.Focus()
        Else
            txtTabIva.Text = modClaveIva
            Call Leer_Iva()
            txtTca.Focus()
        End If
    End Sub

    ''' <summary>
    ''' After the creation dialog closes, focus returns to the tax table box.
    ''' </summary>
    Private Sub mnuAltIva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltIva.Click
        Dim ThrAI As New frmFac_AltaIva
        ThrAI.ShowDialog()
        txtTabIva.Focus()
    End Sub

#End Region

End Class
