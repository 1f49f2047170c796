''' <summary>
''' Rangos de folios aprobados: Facturar busca el folio entre OpeFeFol_Ini y OpeFeFol_Fin.
''' </summary>
Public Class frmFac_ManAltaFolios
    ''' <summary>
    ''' strCols and ctlCampos are parallel: column n is read into and saved from control n, so both
    ''' lists must keep the same order. The key column OpeFeFol_Ini is not listed, because its value
    ''' comes from txtCve.
    ''' </summary>
    Private strCols() As String = {"OpeFeFol_Fin", "OpeFeFol_NumApr", "OpeFeFol_AnoApr"}
    Private ctlCampos() As Control
    Private bolExisteReg As Boolean

    Private Sub frmFac_ManAltaFolios_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This is built here rather than where the field is declared, because field initializers
        ' run before InitializeComponent, when the text boxes are still Nothing.
        ctlCampos = New Control() {txtFin, txtNumApr, txtAnoApr}
        Proceso_cancelar()
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso txtCve.Text.Trim <> "" Then
            Proceso_clave()
        End If
    End Sub

    Friend Sub Proceso_clave()
        ' The result of Cat_Leer later picks "M"/"Modificación" or "A"/"Alta" for the log and is
        ' passed back to Cat_Grabar.
        bolExisteReg = Cat_Leer(modstrcnnBDOpe, "OpeFeFol", "OpeFeFol_Ini", txtCve.Text, strCols, ctlCampos)
        ActivarInactivar_campos(True)
        ' The key stays locked until Proceso_cancelar, so the record that is saved or deleted is
        ' the same one that was read.
        txtCve.Enabled = False
        txtFin.Focus()
    End Sub

    Friend Sub Proceso_grabar()
        If Not Cat_Requeridos(ErrorProv, txtCve, txtFin, txtNumApr, txtAnoApr) Then Exit Sub
        ' Only txtFin is checked as numeric. An empty value was already caught by Cat_Requeridos.
        If txtFin.Text.Trim <> "" AndAlso Not IsNumeric(txtFin.Text) Then ErrorProv.SetError(txtFin, "Sólo números") : Exit Sub
        If Cat_Grabar(modstrcnnBDOpe, "OpeFeFol", "OpeFeFol_Ini", txtCve.Text, strCols, ctlCampos, bolExisteReg) Then
            strTipo = If(bolExisteReg, "M", "A")
            strActividad = If(bolExisteReg, "Modificación: ", "Alta: ") & "Folios, " & txtCve.Text & ", " & txtFin.Text
            Registra_seguridad()
            Beep()
        End If
        ' This runs even when Cat_Grabar returns False, so the form always goes back to key entry.
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_borrar()
        If MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            If Cat_Borrar(modstrcnnBDOpe, "OpeFeFol", "OpeFeFol_Ini", txtCve.Text) Then
                strTipo = "B"
                strActividad = "Baja: Folios, " & txtCve.Text & ", " & txtFin.Text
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

    ''' <summary>
    ''' The save and delete buttons follow the data fields, so neither can be used before a key has
    ''' been read.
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
