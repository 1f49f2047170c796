' Runs the Calcular toolbar action under a wait cursor, choosing between loading a report and
' showing invoices with subtotals, then disables the button.
Partial Public Class frmFac_ConsultarFacturas
    Inherits System.Windows.Forms.Form


    Private Sub CalcularToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton1.Click

        Cursor.Current = Cursors.WaitCursor        '<-- convierte el cursor en reloj de arena

        If modRep = 6 Then
            Call Carga_Reporte()
        Else
            chkUpc.Checked = True
            Call Exhibe_Facturas()
            Call Carga_Subtotal()
            If txtIns.Text = "" Then
                Call Procesa_grid()
            End If

        End If
        ' Disabling the button stops a second click from repeating the run.
        CalcularToolStripButton1.Enabled = False

        Cursor.Current = Cursors.Default           '<-- regresa el cursor a normal


    End Sub


End Class
