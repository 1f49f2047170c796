''' <summary>
''' Cambia la hoja de servicio (OpeDoc_Hoj) y la orden de compra (OpeDoc_Ord) de una factura ya
''' grabada, buscada por su número (OpeDoc_Fac, tipos F y K).
''' </summary>
Public Class frmFac_ModificarHojServ
    ''' <summary>
    ''' Holds the OpeDoc_Cve of the invoice on screen. An empty value means nothing is loaded, and
    ''' btnGrabar_Click does nothing while it is empty.
    ''' </summary>
    Private strClave As String = ""

    Private Sub frmFac_ModificarHojServ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pressing Esc clicks btnCancelar. Proceso_cancelar then opens the form ready to search
        ' for an invoice.
        CancelButton = btnCancelar
        Proceso_cancelar()
    End Sub

    Private Sub txtFac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFac.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso txtFac.Text.Trim <> "" Then Leer_Factura()
    End Sub

    Friend Sub Leer_Factura()
        Dim datDoc As DataTable = Nothing
        Try
            ' Only the first matching row is used. If the query throws, datDoc stays Nothing, so
            ' the user sees the message and then the "No existe la factura" error as well.
            datDoc = Cat_Tabla(modstrcnnBDOpe, "SELECT OpeDoc_Cve, OpeDoc_Nom, OpeDoc_Fec, OpeDoc_Hoj, OpeDoc_Ord FROM OpeDoc " &
                               "WHERE OpeDoc_Fac = @p0 AND (OpeDoc_Tip = @p1 OR OpeDoc_Tip = @p2)", txtFac.Text, "F", "K")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If datDoc Is Nothing OrElse datDoc.Rows.Count = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "No existe la factura")
            Exit Sub
        End If
        ErrorProv.SetError(txtFac, "")
        Dim drDoc As DataRow = datDoc.Rows(0)
        ' The update finds the row by this key, not by the invoice number, so only the row shown
        ' here changes.
        strClave = drDoc(0).ToString.Trim
        lblCli.Text = drDoc(1).ToString.Trim
        lblFec.Text = If(IsDBNull(drDoc(2)), "", CDate(drDoc(2)).ToShortDateString)
        txtHoj.Text = drDoc(3).ToString.Trim
        txtOrd.Text = drDoc(4).ToString.Trim
        ' The invoice field stays locked until the form is reset, so strClave always belongs to
        ' the number on screen.
        txtFac.Enabled = False
        txtHoj.Enabled = True
        txtOrd.Enabled = True
        btnGrabar.Enabled = True
        txtHoj.Focus()
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        If strClave = "" Then Exit Sub
        ' The text is saved as typed, without trimming, while the log text trims it. Only a
        ' successful update is logged.
        If Cat_Ejecutar(modstrcnnBDOpe, "UPDATE OpeDoc SET OpeDoc_Hoj = @p0, OpeDoc_Ord = @p1 WHERE OpeDoc_Cve = @p2", txtHoj.Text, txtOrd.Text, strClave) Then
            strTipo = "M"
            strActividad = "Modificación: Hoja de servicio, factura " & txtFac.Text.Trim & ", " & txtHoj.Text.Trim & ", " & txtOrd.Text.Trim
            Registra_seguridad()
            Beep()
        End If
        ' The form resets whether or not the update worked, so edits from a failed save are lost.
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        ' Clearing the key first means btnGrabar_Click cannot run against the last invoice after a
        ' reset.
        strClave = ""
        txtFac.Text = ""
        lblCli.Text = ""
        lblFec.Text = ""
        txtHoj.Text = ""
        txtOrd.Text = ""
        txtHoj.Enabled = False
        txtOrd.Enabled = False
        btnGrabar.Enabled = False
        txtFac.Enabled = True
        txtFac.Focus()
    End Sub
End Class
