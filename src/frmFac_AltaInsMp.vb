''' <summary>
''' Maintains one insumo row of OpeIns keyed by OpeIns_Cve. Enter or Down in the key box runs
''' Proceso_clave, which reads through Cat_Leer and keeps its result in bolExisteReg. It then
''' unlocks the fields together with Guardar and Cortar, and locks the key. Guardar validates and
''' saves through Cat_Grabar, Cortar deletes through Cat_Borrar after a Yes, and each success sets
''' strTipo and strActividad just before Registra_seguridad. Proceso_cancelar ends every path,
''' emptying and locking the fields and reopening the key box.
''' </summary>
Public Class frmFac_AltaInsMp
    ''' <summary>
    ''' Listed in the same order as the controls of ctlCampos (OpeIns_Des with txtDes, OpeIns_Tip
    ''' with txtTip and so on); both arrays go together to Cat_Leer and Cat_Grabar.
    ''' </summary>
    Private strCols() As String = {"OpeIns_Des", "OpeIns_Tip", "OpeIns_Uco", "OpeIns_Pco", "OpeIns_Pve", "OpeIns_Pre", "OpeIns_Pes", "OpeIns_Iva", "OpeIns_Gpo", "OpeIns_Sel", "OpeIns_Upc", "OpeIns_CatSat", "OpeIns_UniSat", "OpeIns_CtaPredial"}
    Private ctlCampos() As Control
    Private bolExisteReg As Boolean

    Private Sub frmFac_AltaInsMp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Built at Load, once the form's text boxes exist, and before Proceso_cancelar loops over
        ' it.
        ctlCampos = New Control() {txtDes, txtTip, txtUco, txtPco, txtPve, txtPre, txtPes, txtIva, txtGpo, txtSel, txtUpc, txtCatSat, txtUniSat, txtCtaPredial}
        Proceso_cancelar()
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso txtCve.Text.Trim <> "" Then
            Proceso_clave()
        End If
    End Sub

    Friend Sub Proceso_clave()
        bolExisteReg = Cat_Leer(modstrcnnBDOpe, "OpeIns", "OpeIns_Cve", txtCve.Text, strCols, ctlCampos)
        ' La clave empieza con el tipo del insumo.
        If txtTip.Text = "" Then txtTip.Text = Mid(txtCve.Text, 1, 1)
        ActivarInactivar_campos(True)
        txtCve.Enabled = False
        txtDes.Focus()
    End Sub

    Friend Sub Proceso_grabar()
        If Not Cat_Requeridos(ErrorProv, txtCve, txtDes, txtTip, txtUco, txtIva) Then Exit Sub
        ' Tip, Pco, Pve, Pre and Pes are checked only when filled; the first non-numeric one is
        ' marked and the save stops with the typed data still on screen.
        If txtTip.Text.Trim <> "" AndAlso Not IsNumeric(txtTip.Text) Then ErrorProv.SetError(txtTip, "Sólo números") : Exit Sub
        If txtPco.Text.Trim <> "" AndAlso Not IsNumeric(txtPco.Text) Then ErrorProv.SetError(txtPco, "Sólo números") : Exit Sub
        If txtPve.Text.Trim <> "" AndAlso Not IsNumeric(txtPve.Text) Then ErrorProv.SetError(txtPve, "Sólo números") : Exit Sub
        If txtPre.Text.Trim <> "" AndAlso Not IsNumeric(txtPre.Text) Then ErrorProv.SetError(txtPre, "Sólo números") : Exit Sub
        If txtPes.Text.Trim <> "" AndAlso Not IsNumeric(txtPes.Text) Then ErrorProv.SetError(txtPes, "Sólo números") : Exit Sub
        If Cat_Grabar(modstrcnnBDOpe, "OpeIns", "OpeIns_Cve", txtCve.Text, strCols, ctlCampos, bolExisteReg) Then
            strTipo = If(bolExisteReg, "M", "A")
            strActividad = If(bolExisteReg, "Modificación: ", "Alta: ") & "Insumo, " & txtCve.Text & ", " & txtDes.Text
            Registra_seguridad()
            Beep()
        End If
        ' Reached after a failed Cat_Grabar too, so any attempted save clears the screen.
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_borrar()
        If MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            If Cat_Borrar(modstrcnnBDOpe, "OpeIns", "OpeIns_Cve", txtCve.Text) Then
                strTipo = "B"
                strActividad = "Baja: Insumo, " & txtCve.Text & ", " & txtDes.Text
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
