''' <summary>
''' Edits accounting-account names keyed by CntCat_Clave, using modstrcnnBDCnt instead of the
''' operations connection that the other catalog forms use. The cycle is the same: Proceso_clave
''' stores what Cat_Leer returned in bolExisteReg, Proceso_grabar needs a key and a name, and every
''' toolbar action ends in Proceso_cancelar.
''' </summary>
Public Class frmFac_AltaCtaContab
    Private strCols() As String = {"CntCat_Nom"}
    Private ctlCampos() As Control
    Private bolExisteReg As Boolean

    Private Sub frmFac_AltaCtaContab_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlCampos = New Control() {txtNom}
        Proceso_cancelar()
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' The key goes to Cat_Leer exactly as typed, with no padding or trimming, unlike the
        ' client and group forms.
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso txtCve.Text.Trim <> "" Then
            Proceso_clave()
        End If
    End Sub

    Friend Sub Proceso_clave()
        bolExisteReg = Cat_Leer(modstrcnnBDCnt, "CntCat", "CntCat_Clave", txtCve.Text, strCols, ctlCampos)
        ActivarInactivar_campos(True)
        txtCve.Enabled = False
        txtNom.Focus()
    End Sub

    Friend Sub Proceso_grabar()
        If Not Cat_Requeridos(ErrorProv, txtCve, txtNom) Then Exit Sub
        If Cat_Grabar(modstrcnnBDCnt, "CntCat", "CntCat_Clave", txtCve.Text, strCols, ctlCampos, bolExisteReg) Then
            ' A true bolExisteReg from the lookup gives type "M" and a "Modificación" activity
            ' text, and a false one gives "A" and "Alta". Both values are set before
            ' Registra_seguridad is called.
            strTipo = If(bolExisteReg, "M", "A")
            strActividad = If(bolExisteReg, "Modificación: ", "Alta: ") & "Cuenta contable, " & txtCve.Text & ", " & txtNom.Text
            Registra_seguridad()
            Beep()
        End If
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_borrar()
        If MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            If Cat_Borrar(modstrcnnBDCnt, "CntCat", "CntCat_Clave", txtCve.Text) Then
                strTipo = "B"
                strActividad = "Baja: Cuenta contable, " & txtCve.Text & ", " & txtNom.Text
                Registra_seguridad()
                Beep()
            End If
        End If
        ' Also reached when the user answers No, so the form is cleared even when nothing was
        ' deleted.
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

    ''' <summary>
    ''' Enables or disables the fields and the save and delete buttons together. The callers always
    ''' give txtCve the opposite state, so either the key or the fields are editable, never both.
    ''' </summary>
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
