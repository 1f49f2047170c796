Imports System.Data.SqlClient

Partial Public Class frmFac_ManParametros
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the form on load. It reads parameters and folios, displays them, and connects to
    ''' the accounting and receivables databases. It then sets which check boxes can be edited and
    ''' which are fixed. Finally it resizes and centers the form and applies the logo and icon.
    ''' </summary>
    Private Sub frmFac_ManParametros_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' If the environment reports AMD64, strPF takes the "programfiles(x86)" folder. On any
        ' other architecture it takes the plain "programfiles" folder.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        claExhibeLogo.clase_ExhibeLogo()          'Cargar imagen logo
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        intColor = 0
        Leer_Parametros()
        Leer_Folios()
        Exhibe_parametros()
        Conexion_a_Contabilidad()
        Conexion_a_Cxc()
        Tool_Tip3()
        ' The 35th character of modAutorizaciones decides whether the eight check boxes below can
        ' be edited. Any other character unchecks and disables all eight. So does a string shorter
        ' than 35 characters, because Mid then returns an empty string.
        If Mid(modAutorizaciones, 35, 1) = "1" Then
            chkFacEle.Enabled = True
            chkMail.Enabled = True
            chkMail2.Enabled = True
            chkNoValCer.Enabled = True
            chkCfdi.Enabled = True
            chkEmaZon.Enabled = True
            chkPdf.Enabled = True
            chkImpNot.Enabled = True
        Else
            chkFacEle.Checked = False
            chkFacEle.Enabled = False
            chkMail.Checked = False
            chkMail.Enabled = False
            chkMail2.Checked = False
            chkMail2.Enabled = False
            chkNoValCer.Checked = False
            chkNoValCer.Enabled = False
            chkCfdi.Checked = False
            chkCfdi.Enabled = False
            chkEmaZon.Checked = False
            chkEmaZon.Enabled = False
            chkPdf.Checked = False
            chkPdf.Enabled = False
            chkImpNot.Checked = False
            chkImpNot.Enabled = False
        End If
        ' Keeps decIva0 to decIva3 as copies of the four mIva values as they stand at load time.
        decIva0 = mIva0
        decIva1 = mIva1
        decIva2 = mIva2
        decIva3 = mIva3
        ' This overrides the authorization block above for the two mail boxes. An empty mDeEmi
        ' disables them even when authorized. A non-empty mDeEmi enables them even when
        ' unauthorized, although they stay unchecked.
        If Len(mDeEmi) > 0 Then
            chkMail.Enabled = True
            chkMail2.Enabled = True
        Else
            chkMail.Enabled = False
            chkMail2.Enabled = False
        End If
        ' These lines run after everything above, whatever the authorization. chkFacEle and
        ' chkCfdi always end up checked and locked, and chkCBB always ends up unchecked and
        ' locked. cmbPac and txtTp are always disabled.
        cmbPac.Enabled = False
        txtTp.Enabled = False
        chkFacEle.Checked = True
        chkCfdi.Checked = True
        chkCBB.Checked = False
        chkFacEle.Enabled = False
        chkCfdi.Enabled = False
        chkCBB.Enabled = False
        Dim frm As New claseResizeForm
        frm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        ' The image from claseLogoSierra replaces the one set from claExhibeLogo. If this
        ' assignment throws, the earlier image stays.
        Dim o As New claseLogoSierra
        o.clase_ExhibeLogo()
        Try
            PicLogo.Image = o.clase_picLogo1c
        Catch ex As Exception

        End Try
        ' If no icon can be taken from claseLogoSierra, the form keeps its existing icon.
        Try
            Me.Icon = o.clase_icon
        Catch ex As Exception

        End Try
        txtAlmVta.Focus()
    End Sub

    ''' <summary>
    ''' Asks for confirmation first. It then opens the price editor modally, but only when the typed
    ''' key equals the ClaveAccesoPreciosParametros setting. Any other input ends the handler.
    ''' </summary>
    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        Beep()
        Respuesta = MessageBox.Show("Para uso exclusivo de Norvalle." & Chr(13) & "Modificar precios en dólares." & Chr(13) & _
                                    Chr(13) & "Confirmar...", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Respuesta = vbYes Then
            strPsw = InputBox("Para uso exclusivo de Norvalle...", "Clave de acceso...")
            If strPsw <> My.Settings.ClaveAccesoPreciosParametros Then
                Beep()
                MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim frm As New frmFac_AltPrecios
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Validation runs only once the text reaches MaxLength, so partial typing never triggers a
    ''' lookup. Clearing the box raises this event again, but at length 0 it does nothing.
    ''' </summary>
    Private Sub txtTp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTp.TextChanged
        If Len(txtTp.Text) = txtTp.MaxLength Then
            ' A value made only of two spaces is rejected before any database access.
            If txtTp.Text = "  " Then
                Beep()
                ErrorProv.SetError(txtTp, "No existe el tipo de póliza")
                txtTp.Text = ""
                txtTp.Focus()
            Else
                ErrorProv.SetError(txtTp, "")
                ' The lookup runs only when staCnx is "1". Otherwise a full-length value is
                ' accepted unchecked, and modTipoF is not updated.
                If staCnx = "1" Then
                    Leer_TipPol()
                    ' If uppercasing changes the text, this event fires again, and the lookup
                    ' repeats with the uppercase value. The nested run updates bolExisteTipPol
                    ' before this run tests it on the next line.
                    txtTp.Text = txtTp.Text.ToUpper
                    If bolExisteTipPol = False Then
                        Beep()
                        ErrorProv.SetError(txtTp, "No existe el tipo de póliza")
                        txtTp.Text = ""
                        txtTp.Focus()
                    Else
                        ' modTipoF is set only when the policy type is found in CntTipPol.
                        modTipoF = txtTp.Text
                        ErrorProv.SetError(txtTp, "")
                        txtAlmVta.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down moves forward to txtAlmVta. The matching KeyUp handler moves back on Escape or
    ''' Up.
    ''' </summary>
    Private Sub txtTp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtAlmVta.Focus()
        End If
    End Sub

    Private Sub txtTp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTp.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtAdu.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The lookup dialog returns its choice through modClaveTipPol, and an empty value means
    ''' nothing was chosen. Putting the choice into txtTp.Text also raises txtTp_TextChanged, which
    ''' validates it again.
    ''' </summary>
    Private Sub cmnuConTipPol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConTipPol.Click
        Dim frm As New frmFac_ConsultarTipoPol
        frm.ShowDialog()
        If modClaveTipPol = "" Then
            txtTp.Focus()
        Else
            txtTp.Text = modClaveTipPol
            modTipoF = txtTp.Text
            txtAlmVta.Focus()
        End If
    End Sub

    Private Sub chkIntCnt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIntCnt.CheckedChanged
    End Sub

    ''' <summary>
    ''' Looks the client up once the code is full length. On failure the text is left in place and
    ''' focus stays on the box. On success focus moves to txtTipIns.
    ''' </summary>
    Private Sub txtCli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCli.TextChanged
        If Len(txtCli.Text) = txtCli.MaxLength Then
            Leer_Cli()
            If bolExisteCli = False Then
                Beep()
                ErrorProv.SetError(txtCli, "No existe el cliente")
                txtCli.Focus()
            Else
                ErrorProv.SetError(txtCli, "")
                txtTipIns.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Left-pads the code with zeros to 5 digits, e.g. "42" becomes "00042", and an empty box
    ''' becomes "00000". If MaxLength is 5, the padded text triggers the lookup in
    ''' txtCli_TextChanged. Text longer than 5 gives StrDup a negative count.
    ''' </summary>
    Private Sub txtCli_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtCli.Text = StrDup(5 - Len(txtCli.Text), "0") & txtCli.Text
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape (characters 13, 9 and 27) are consumed, so they are not inserted and
    ''' do not beep. Any other character that is neither numeric nor a control character is also
    ''' consumed. This lets digits and Backspace through. Char.IsNumber also accepts non-ASCII
    ''' numeric characters.
    ''' </summary>
    Private Sub txtCli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCli.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape moves focus back to txtImpNot.
    ''' </summary>
    Private Sub txtCli_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtImpNot.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The same lookup pattern as the client box. On success focus moves to txtForFac.
    ''' </summary>
    Private Sub txtAge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAge.TextChanged
        If Len(txtAge.Text) = txtAge.MaxLength Then
            Leer_Agente()
            If bolExisteAge = False Then
                Beep()
                ErrorProv.SetError(txtAge, "No existe el agente")
                txtAge.Focus()
            Else
                ErrorProv.SetError(txtAge, "")
                txtForFac.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Left-pads the agent code to 4 digits, e.g. "7" becomes "0007".
    ''' </summary>
    Private Sub txtAge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAge.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as txtCli_KeyPress: digits and control keys only.
    ''' </summary>
    Private Sub txtAge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAge.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        Else
            Exit Sub
        End If
    End Sub

    Private Sub txtAge_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAge.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtTipIns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' At full length, Val must give 0, 1 or 3. For example, "2" or "9" sets the error and keeps
    ''' focus here, and valid values move focus on to txtIns.
    ''' </summary>
    Private Sub txtTipIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        If Len(txtTipIns.Text) = txtTipIns.MaxLength Then
            Select Case Val(txtTipIns.Text)
                Case 0, 1, 3
                    ErrorProv.SetError(txtTipIns, "")
                    txtIns.Focus()
                Case Else
                    ErrorProv.SetError(txtTipIns, "Tipo inválido.  Autorizado solo 0, 1 y 3")
                    txtTipIns.Focus()
                    Exit Sub
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same digit-only filter as the other code boxes.
    ''' </summary>
    Private Sub txtTipIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Looks up the insumo by type and code combined, see Leer_Ins. On success focus moves to
    ''' txtAge.
    ''' </summary>
    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        If Len(txtIns.Text) = txtIns.MaxLength Then
            Leer_Ins()
            If bolExisteIns = False Then
                ErrorProv.SetError(txtIns, "No existe el insumo")
                Beep()
                txtIns.Focus()
            Else
                ErrorProv.SetError(txtIns, "")
                txtAge.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on an empty box keeps focus here. Otherwise the code is padded to 5 digits, e.g. "123"
    ''' becomes "00123", which can trigger the lookup.
    ''' </summary>
    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
            End If
        End If
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        Else
            Exit Sub
        End If
    End Sub

    Private Sub txtIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtTipIns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' An insumo code cannot be entered before its type. Focus is sent back to txtTipIns while that
    ''' box is empty.
    ''' </summary>
    Private Sub txtIns_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.GotFocus
        If Len(txtTipIns.Text) = 0 Then
            txtTipIns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The three format boxes each set their own intFor value (1 here, then 2 and 3) just before
    ''' calling Valida_Formato. On success focus moves to the next box in the chain.
    ''' </summary>
    Private Sub txtForFac_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForFac.TextChanged
        If Len(txtForFac.Text) = txtForFac.MaxLength Then
            intFor = 1
            If Valida_Formato() = True Then
                txtForPre.Focus()
            Else
                txtForFac.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pads to 3 digits, e.g. "5" becomes "005". An empty box becomes "000", and because that fills
    ''' the box it also triggers validation.
    ''' </summary>
    Private Sub txtForFac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForFac.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtForFac.Text) <> 0 Then
                txtForFac.Text = StrDup(3 - Len(txtForFac.Text), "0") & txtForFac.Text
            Else
                txtForFac.Text = "000"
            End If
        End If
    End Sub

    Private Sub txtForFac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForFac.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        Else
            Exit Sub
        End If
    End Sub

    Private Sub txtForFac_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForFac.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtTipIns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Second format box: intFor = 2. On success focus moves to txtForNot.
    ''' </summary>
    Private Sub txtForPre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForPre.TextChanged
        If Len(txtForPre.Text) = txtForPre.MaxLength Then
            intFor = 2
            If Valida_Formato() = True Then
                txtForNot.Focus()
            Else
                txtForPre.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same 3-digit padding as txtForFac_KeyDown.
    ''' </summary>
    Private Sub txtForPre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForPre.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtForPre.Text) <> 0 Then
                txtForPre.Text = StrDup(3 - Len(txtForPre.Text), "0") & txtForPre.Text
            Else
                txtForPre.Text = "000"
            End If
        End If
    End Sub

    Private Sub txtForPre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForPre.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        Else
            Exit Sub
        End If
    End Sub

    Private Sub txtForPre_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForPre.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtForFac.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Third format box: intFor = 3. On success focus moves to txtCar.
    ''' </summary>
    Private Sub txtForNot_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForNot.TextChanged
        If Len(txtForNot.Text) = txtForNot.MaxLength Then
            intFor = 3
            If Valida_Formato() = True Then
                txtCar.Focus()
            Else
                txtForNot.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same 3-digit padding as txtForFac_KeyDown.
    ''' </summary>
    Private Sub txtForNot_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForNot.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtForNot.Text) <> 0 Then
                txtForNot.Text = StrDup(3 - Len(txtForNot.Text), "0") & txtForNot.Text
            Else
                txtForNot.Text = "000"
            End If
        End If
    End Sub

    Private Sub txtForNot_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForNot.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        Else
            Exit Sub
        End If
    End Sub

    Private Sub txtForNot_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForNot.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtForPre.Focus()
        End If
    End Sub

    ''' <summary>
    ''' No lookup or check here. Filling the box only moves focus on to txtLin.
    ''' </summary>
    Private Sub txtCar_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCar.TextChanged
        If Len(txtCar.Text) = txtCar.MaxLength Then
            txtLin.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Pads to 3 digits, or "000" when empty.
    ''' </summary>
    Private Sub txtCar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCar.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCar.Text) <> 0 Then
                txtCar.Text = StrDup(3 - Len(txtCar.Text), "0") & txtCar.Text
            Else
                txtCar.Text = "000"
            End If
        End If
    End Sub

    Private Sub txtCar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCar.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        Else
            Exit Sub
        End If
    End Sub

    Private Sub txtCar_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCar.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtForNot.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Like txtCar, a full-length value only moves focus, here to txtAlmVta.
    ''' </summary>
    Private Sub txtLin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLin.TextChanged
        If Len(txtLin.Text) = txtLin.MaxLength Then
            txtAlmVta.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Pads to 3 digits, or "000" when empty.
    ''' </summary>
    Private Sub txtLin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLin.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtLin.Text) <> 0 Then
                txtLin.Text = StrDup(3 - Len(txtLin.Text), "0") & txtLin.Text
            Else
                txtLin.Text = "000"
            End If
        End If
    End Sub

    Private Sub txtLin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLin.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        Else
            Exit Sub
        End If
    End Sub

    Private Sub txtLin_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLin.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCar.Focus()
        End If
    End Sub

    ''' <summary>
    ''' txtFac can be edited only while chkFolFac is checked.
    ''' </summary>
    Private Sub chkFolFac_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFolFac.CheckedChanged
        If chkFolFac.Checked = True Then
            txtFac.Enabled = True
        Else
            txtFac.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The chosen warehouse key comes back in modClaveAlm. An empty value keeps focus on txtAlmVta,
    ''' and a choice moves on to txtTca.
    ''' </summary>
    Private Sub mnuConAlmVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAlmVta.Click
        Dim frm As New frmFac_ConsultaAlmacen
        frm.ShowDialog()
        If modClaveAlm = "" Then
            txtAlmVta.Focus()
        Else
            txtAlmVta.Text = modClaveAlm
            txtTca.Focus()
        End If
    End Sub

    ''' <summary>
    ''' After a choice, Leer_Iva runs with the new txtTabIva text, and focus returns to txtTabIva in
    ''' both cases.
    ''' </summary>
    Private Sub mnuConIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIva.Click
        Dim frm As New frmFac_ConsultarIvas
        frm.ShowDialog()
        If modClaveIva = "" Then
            txtTabIva.Focus()
        Else
            txtTabIva.Text = modClaveIva
            Leer_Iva()
            txtTabIva.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Setting txtCli.Text raises txtCli_TextChanged, so a full-length choice is looked up and
    ''' focus moves on from there.
    ''' </summary>
    Private Sub mncCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncCli.Click
        Dim frm As New frmFac_ConsultaClientes
        frm.ShowDialog()
        If modClaveCli = "" Then
            txtCli.Focus()
        Else
            txtCli.Text = modClaveCli
        End If
    End Sub

    Private Sub mnuAltCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCli.Click
        Dim frm As New frmFac_AltaClientes
        frm.ShowDialog()
        txtCli.Focus()
    End Sub

    ''' <summary>
    ''' modTip is set to 4 before the insumo lookup dialog opens. The first character of the
    ''' returned key is the type, and the rest is the code. For example, "100123" gives type "1" and
    ''' code "00123". Setting the type first runs its validation before the code lookup.
    ''' </summary>
    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        modTip = 4
        Dim frm As New frmFac_ConsultaInsumos
        frm.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            txtTipIns.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
        End If
    End Sub

    ''' <summary>
    ''' After the add-insumo dialog closes, focus returns to the type box so the new insumo can be
    ''' entered.
    ''' </summary>
    Private Sub mnuAltIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltIns.Click
        Dim frm As New frmFac_AltaInsMp
        frm.ShowDialog()
        txtTipIns.Focus()
    End Sub

    Private Sub mnuConAge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAge.Click
        Dim frm As New frmFac_ConsultarAgentes
        frm.ShowDialog()
        If modClaveAge = "" Then
            txtAge.Focus()
        Else
            txtAge.Text = modClaveAge
        End If
    End Sub

    ''' <summary>
    ''' Sets bolExisteCli to True only when a row with this key is read. If the name in column 2 is
    ''' NULL or not a string, the label is blanked, but the client still counts as found. A database
    ''' error shows its message and leaves bolExisteCli False. The Finally block closes the reader
    ''' before the connection.
    ''' </summary>
    Private Sub Leer_Cli()
        Try
            bolExisteCli = False
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe             'Conectando con la base de datos
            cnnBDOpeCli.Open()
            strCli = "SELECT * " & _
                     "FROM OpeCli " & _
                     "WHERE OpeCli_Cve = @Cve"
            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDOpeCli)
            ' The key is passed as a parameter, so the typed text is never spliced into the SQL.
            cmdCli.Parameters.AddWithValue("@Cve", txtCli.Text)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDOpeCli)
            dapCli.SelectCommand.Parameters.AddWithValue("@Cve", txtCli.Text)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows Then
                If darCli.Read Then
                    Try
                        lblCli.Text = (darCli.GetString(2).Trim)
                    Catch Ex As Exception
                        lblCli.Text = ""
                    End Try
                    bolExisteCli = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The lookup key is the type followed by the code, e.g. "1" &amp; "00123" gives "100123". If
    ''' reading the name from column 1 fails, the label keeps its previous text, but bolExisteIns is
    ''' still set True.
    ''' </summary>
    Private Sub Leer_Ins()
        strClaveIns = txtTipIns.Text & txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe             'Conectando con la base de datos
            cnnBDOpeIns.Open()
            strIns = "SELECT * " & _
                     "FROM OpeIns " & _
                     "WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", strClaveIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        lblIns.Text = (darIns.GetString(1).Trim)
                    Catch Ex As Exception
                        Exit Try
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Leer_Cli, with the name taken from column 1. This method uses the cnnBDOpe
    ''' field and disposes it in Finally.
    ''' </summary>
    Private Sub Leer_Agente()
        Try
            bolExisteAge = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe             'Conectando con la base de datos
            cnnBDOpe.Open()
            strAge = "SELECT * " & _
                     "FROM OpeAge " & _
                     "WHERE OpeAge_Cve = @Cve"
            cmdAge = New SqlClient.SqlCommand(strAge, cnnBDOpe)
            cmdAge.Parameters.AddWithValue("@Cve", txtAge.Text)
            dapAge.SelectCommand = New SqlClient.SqlCommand(strAge, cnnBDOpe)
            dapAge.SelectCommand.Parameters.AddWithValue("@Cve", txtAge.Text)
            darAge = cmdAge.ExecuteReader
            If darAge.HasRows Then
                If darAge.Read Then
                    Try
                        lblAge.Text = (darAge.GetString(1).Trim)
                    Catch Ex As Exception
                        Exit Try
                    End Try
                    bolExisteAge = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdAge.Dispose()
            dapAge.Dispose()
            If darAge IsNot Nothing Then darAge.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Queries the accounting database through modstrcnnBDCnt rather than the operations database.
    ''' The name read from column 1 has no inner guard. A NULL there throws into the outer Catch,
    ''' which shows the message and leaves bolExisteTipPol False.
    ''' </summary>
    Private Sub Leer_TipPol()
        Try
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt             'Conectando con la base de datos
            cnnBDCnt.Open()
            strTipPol = "SELECT * " & _
                        "FROM CntTipPol " & _
                        "WHERE CntTipPol_Clave = @Clave"
            cmdTipPol = New SqlClient.SqlCommand(strTipPol, cnnBDCnt)
            cmdTipPol.Parameters.AddWithValue("@Clave", txtTp.Text)
            dapTipPol.SelectCommand = New SqlClient.SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand.Parameters.AddWithValue("@Clave", txtTp.Text)
            darTipPol = cmdTipPol.ExecuteReader
            If darTipPol.HasRows Then
                If darTipPol.Read Then
                    lblTipPol.Text = darTipPol.GetString(1)
                    bolExisteTipPol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            If darTipPol IsNot Nothing Then darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
End Class
