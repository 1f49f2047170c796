''' <summary>
''' modAc 0: selecciones (OpeSel); 1: grupos contables de la póliza de ingresos (OpeAci); 2: grupos de la tabla de aplicación contable (OpeAcc).
''' </summary>
Public Class frmFac_AltaSel2
    ''' <summary>
    ''' Column for OpeSel; Load swaps it for OpeAci_Desc or OpeAcc_Desc when modAc is 1 or 2.
    ''' </summary>
    Private strCols() As String = {"OpeSel_Des"}
    Private ctlCampos() As Control
    Private bolExisteReg As Boolean
    ''' <summary>
    ''' Table used by every read, save and delete; its key column is the table name plus "_Clave",
    ''' for example OpeAci_Clave.
    ''' </summary>
    Private strTabla As String = "OpeSel"

    Private Sub frmFac_AltaSel2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any modAc other than 1 or 2 keeps the OpeSel table, its column and the form's own title.
        Select Case modAc
            Case 1
                strTabla = "OpeAci"
                Text = "Alta de grupos para póliza de ingresos"
                strCols = New String() {"OpeAci_Desc"}
            Case 2
                strTabla = "OpeAcc"
                Text = "Alta de grupos para aplicación contable"
                strCols = New String() {"OpeAcc_Desc"}
        End Select
        ' Set after the Select so that, whatever the table, the one description box pairs with the
        ' single column in strCols.
        ctlCampos = New Control() {txtDes}
        Proceso_cancelar()
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso txtCve.Text.Trim <> "" Then
            ' Left-pads the trimmed key with zeros to three characters, so "7" becomes "007" and
            ' "45" becomes "045"; a three-character key is kept as it is.
            txtCve.Text = StrDup(3 - Len(txtCve.Text.Trim), "0") & txtCve.Text.Trim
            Proceso_clave()
        End If
    End Sub

    Friend Sub Proceso_clave()
        bolExisteReg = Cat_Leer(modstrcnnBDOpe, strTabla, strTabla & "_Clave", txtCve.Text, strCols, ctlCampos)
        ActivarInactivar_campos(True)
        txtCve.Enabled = False
        txtDes.Focus()
    End Sub

    Friend Sub Proceso_grabar()
        If Not Cat_Requeridos(ErrorProv, txtCve, txtDes) Then Exit Sub
        If Cat_Grabar(modstrcnnBDOpe, strTabla, strTabla & "_Clave", txtCve.Text, strCols, ctlCampos, bolExisteReg) Then
            strTipo = If(bolExisteReg, "M", "A")
            ' The log label stays "Selección" for all three tables; only the key and description
            ' tell them apart.
            strActividad = If(bolExisteReg, "Modificación: ", "Alta: ") & "Selección, " & txtCve.Text & ", " & txtDes.Text
            Registra_seguridad()
            Beep()
        End If
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_borrar()
        If MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            If Cat_Borrar(modstrcnnBDOpe, strTabla, strTabla & "_Clave", txtCve.Text) Then
                strTipo = "B"
                strActividad = "Baja: Selección, " & txtCve.Text & ", " & txtDes.Text
                Registra_seguridad()
                Beep()
            End If
        End If
        ' Runs after a No or a failed delete as well, clearing the screen back to the key box.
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
    ''' The key box is not touched here; callers set it to the opposite state, locked while the
    ''' fields are open.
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
