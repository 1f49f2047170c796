''' <summary>
''' Edits customer records keyed by a five-character, zero-padded code, with 23 fields that include
''' two combos filled from vwCmb at load. Enter or Down on the key pads it and calls Proceso_clave,
''' which keeps the Cat_Leer result in bolExisteReg and unlocks the fields. Proceso_grabar checks
''' the required and numeric fields before calling Cat_Grabar. Save, delete and New all finish in
''' Proceso_cancelar.
''' </summary>
Public Class frmFac_AltaClientes
    ''' <summary>
    ''' Position n here matches position n of ctlCampos, for example OpeCli_LimCre with txtLim and
    ''' the last two entries with the two combos. Keep both arrays the same length and in the same
    ''' order.
    ''' </summary>
    Private strCols() As String = {"OpeCli_Rfc", "OpeCli_Nom", "OpeCli_NomCom", "OpeCli_Dom", "OpeCli_Num", "OpeCli_Col", "OpeCli_Mun", "OpeCli_Ciu", "OpeCli_Cp", "OpeCli_Tel", "OpeCli_Ema", "OpeCli_Ema2", "OpeCli_Cur", "OpeCli_Zon", "OpeCli_Gpo", "OpeCli_Sel", "OpeCli_Cta", "OpeCli_CtaNom", "OpeCli_Dsc", "OpeCli_Dia", "OpeCli_LimCre", "OpeCli_ForPag", "OpeCli_MetPag"}
    Private ctlCampos() As Control
    Private bolExisteReg As Boolean

    Private Sub frmFac_AltaClientes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlCampos = New Control() {txtRfc, txtNom, txtNomCom, txtDom, txtNum, txtCol, txtMun, txtCiu, txtCp, txtTel, txtEma, txtEma2, txtCur, txtZon, txtGpo, txtSel, txtCta, txtCtaNom, txtDsc, txtDia, txtLim, cmbForPag, cmbMetPag}
        ' Las listas de Facturar, en su orden: se graba la posición elegida
        For Each datRow As DataRow In Cat_Tabla(modstrcnnBDOpe, "SELECT aDes FROM vwCmb WHERE aCve = @p0 ORDER BY aOrd", "02").Rows
            cmbForPag.Items.Add(datRow("aDes").ToString.Trim)
        Next
        For Each datRow As DataRow In Cat_Tabla(modstrcnnBDOpe, "SELECT aDes FROM vwCmb WHERE aCve = @p0 ORDER BY aOrd", "03").Rows
            cmbMetPag.Items.Add(datRow("aDes").ToString.Trim)
        Next
        Proceso_cancelar()
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso txtCve.Text.Trim <> "" Then
            ' Left-pads the trimmed key with zeros to five characters and writes it back to the
            ' box, so " 42 " becomes "00042" and a five-character key is left as it is.
            txtCve.Text = StrDup(5 - Len(txtCve.Text.Trim), "0") & txtCve.Text.Trim
            Proceso_clave()
        End If
    End Sub

    Friend Sub Proceso_clave()
        bolExisteReg = Cat_Leer(modstrcnnBDOpe, "OpeCli", "OpeCli_Cve", txtCve.Text, strCols, ctlCampos)
        ActivarInactivar_campos(True)
        txtCve.Enabled = False
        txtNom.Focus()
    End Sub

    Friend Sub Proceso_grabar()
        If Not Cat_Requeridos(ErrorProv, txtCve, txtRfc, txtNom, txtCp) Then Exit Sub
        ' Discount, days and limit may be left blank. Non-blank text that IsNumeric rejects flags
        ' that box and stops the save without resetting the form, and only the first failing box
        ' is flagged.
        If txtDsc.Text.Trim <> "" AndAlso Not IsNumeric(txtDsc.Text) Then ErrorProv.SetError(txtDsc, "Sólo números") : Exit Sub
        If txtDia.Text.Trim <> "" AndAlso Not IsNumeric(txtDia.Text) Then ErrorProv.SetError(txtDia, "Sólo números") : Exit Sub
        If txtLim.Text.Trim <> "" AndAlso Not IsNumeric(txtLim.Text) Then ErrorProv.SetError(txtLim, "Sólo números") : Exit Sub
        If Cat_Grabar(modstrcnnBDOpe, "OpeCli", "OpeCli_Cve", txtCve.Text, strCols, ctlCampos, bolExisteReg) Then
            strTipo = If(bolExisteReg, "M", "A")
            strActividad = If(bolExisteReg, "Modificación: ", "Alta: ") & "Cliente, " & txtCve.Text & ", " & txtNom.Text
            Registra_seguridad()
            Beep()
        End If
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_borrar()
        If MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            If Cat_Borrar(modstrcnnBDOpe, "OpeCli", "OpeCli_Cve", txtCve.Text) Then
                strTipo = "B"
                strActividad = "Baja: Cliente, " & txtCve.Text & ", " & txtNom.Text
                Registra_seguridad()
                Beep()
            End If
        End If
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        txtCve.Text = ""
        For Each ctl As Control In ctlCampos
            ctl.Text = ""
        Next
        ' Sets both combos to no selection after the loop has blanked their Text. The item lists
        ' loaded at startup stay in place.
        cmbForPag.SelectedIndex = -1
        cmbMetPag.SelectedIndex = -1
        ErrorProv.Clear()
        ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        For Each ctl As Control In ctlCampos
            ctl.Enabled = bolValor
        Next
        GuardarToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Proceso_grabar()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Proceso_cancelar()
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Proceso_borrar()
    End Sub
End Class
