''' <summary>
''' Maintains rows of the IVA table OpeIva, keyed by OpeIva_Clave, whose only value is OpeIva_Por in
''' txtPor. A key read through Cat_Leer sets bolExisteReg and unlocks txtPor. Guardar saves through
''' Cat_Grabar, Cortar deletes through Cat_Borrar after a Yes, each success is logged through
''' Registra_seguridad, and Proceso_cancelar then resets the screen. Unlike the zone and selection
''' forms, the key is used as typed, without zero padding.
''' </summary>
Public Class frmFac_AltaIva
    Private strCols() As String = {"OpeIva_Por"}
    Private ctlCampos() As Control
    Private bolExisteReg As Boolean

    Private Sub frmFac_AltaIva_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlCampos = New Control() {txtPor}
        Proceso_cancelar()
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso txtCve.Text.Trim <> "" Then
            Proceso_clave()
        End If
    End Sub

    Friend Sub Proceso_clave()
        ' True for an existing key; it travels to Cat_Grabar and chooses M or A for the log.
        bolExisteReg = Cat_Leer(modstrcnnBDOpe, "OpeIva", "OpeIva_Clave", txtCve.Text, strCols, ctlCampos)
        ActivarInactivar_campos(True)
        txtCve.Enabled = False
        txtPor.Focus()
    End Sub

    Friend Sub Proceso_grabar()
        If Not Cat_Requeridos(ErrorProv, txtCve, txtPor) Then Exit Sub
        ' The value must parse as a number, such as "16"; text like "abc" is marked and stops the
        ' save.
        If txtPor.Text.Trim <> "" AndAlso Not IsNumeric(txtPor.Text) Then ErrorProv.SetError(txtPor, "Sólo números") : Exit Sub
        If Cat_Grabar(modstrcnnBDOpe, "OpeIva", "OpeIva_Clave", txtCve.Text, strCols, ctlCampos, bolExisteReg) Then
            strTipo = If(bolExisteReg, "M", "A")
            ' The log text carries the key and the percentage, as there is no description.
            strActividad = If(bolExisteReg, "Modificación: ", "Alta: ") & "Tabla de IVA, " & txtCve.Text & ", " & txtPor.Text
            Registra_seguridad()
            Beep()
        End If
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_borrar()
        If MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            If Cat_Borrar(modstrcnnBDOpe, "OpeIva", "OpeIva_Clave", txtCve.Text) Then
                strTipo = "B"
                strActividad = "Baja: Tabla de IVA, " & txtCve.Text & ", " & txtPor.Text
                Registra_seguridad()
                Beep()
            End If
        End If
        ' Reached after a No or a failed delete as well, so the form always returns to an empty
        ' key box.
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
