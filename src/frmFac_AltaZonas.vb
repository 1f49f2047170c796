''' <summary>
''' Maintains zone rows of OpeZon keyed by OpeZon_Cve. A key typed in txtCve is zero-padded to three
''' characters and read through Cat_Leer. The result, kept in bolExisteReg, later tells Cat_Grabar
''' and the log whether this is a change or an alta. Guardar and Cortar then save or delete and log
''' through Registra_seguridad. Proceso_cancelar resets the form at Load and after every attempt.
''' </summary>
Public Class frmFac_AltaZonas
    ''' <summary>
    ''' Paired by position with ctlCampos; OpeZon_CtaNom goes with txtNomCta, whose name breaks the
    ''' pattern of the others.
    ''' </summary>
    Private strCols() As String = {"OpeZon_Des", "OpeZon_Cta", "OpeZon_CtaNom", "OpeZon_Iva", "OpeZon_Ema"}
    Private ctlCampos() As Control
    Private bolExisteReg As Boolean

    Private Sub frmFac_AltaZonas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlCampos = New Control() {txtDes, txtCta, txtNomCta, txtIva, txtEma}
        Proceso_cancelar()
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso txtCve.Text.Trim <> "" Then
            ' Padding happens before the read, so "5" and "005" both reach Cat_Leer as "005".
            txtCve.Text = StrDup(3 - Len(txtCve.Text.Trim), "0") & txtCve.Text.Trim
            Proceso_clave()
        End If
    End Sub

    Friend Sub Proceso_clave()
        bolExisteReg = Cat_Leer(modstrcnnBDOpe, "OpeZon", "OpeZon_Cve", txtCve.Text, strCols, ctlCampos)
        ActivarInactivar_campos(True)
        ' Locking the key keeps the saved key equal to the one read, since bolExisteReg belongs to
        ' that read.
        txtCve.Enabled = False
        txtDes.Focus()
    End Sub

    Friend Sub Proceso_grabar()
        ' Only the key and description are required; the other four fields may stay blank.
        If Not Cat_Requeridos(ErrorProv, txtCve, txtDes) Then Exit Sub
        ' Of the optional fields only txtIva is checked as a number, and only when filled.
        If txtIva.Text.Trim <> "" AndAlso Not IsNumeric(txtIva.Text) Then ErrorProv.SetError(txtIva, "Sólo números") : Exit Sub
        If Cat_Grabar(modstrcnnBDOpe, "OpeZon", "OpeZon_Cve", txtCve.Text, strCols, ctlCampos, bolExisteReg) Then
            strTipo = If(bolExisteReg, "M", "A")
            strActividad = If(bolExisteReg, "Modificación: ", "Alta: ") & "Zona, " & txtCve.Text & ", " & txtDes.Text
            Registra_seguridad()
            Beep()
        End If
        ' A failed Cat_Grabar still clears the screen, discarding what was typed.
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_borrar()
        If MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            If Cat_Borrar(modstrcnnBDOpe, "OpeZon", "OpeZon_Cve", txtCve.Text) Then
                strTipo = "B"
                strActividad = "Baja: Zona, " & txtCve.Text & ", " & txtDes.Text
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
