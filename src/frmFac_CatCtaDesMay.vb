''' <summary>
''' Consulta del catálogo de cuentas contables (CntCat). La cuenta elegida vuelve en modClaveCnt con
''' el formato del catálogo ("1102 0001 0002 0003"); vacía si se cierra sin elegir.
''' </summary>
Public Class frmFac_CatCtaDesMay
    Private davCta As DataView

    Private Sub frmFac_CatCtaDesMay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared first so that closing with Cancelar or Esc returns an empty account.
        modClaveCnt = ""
        CancelButton = btnCancelar
        Try
            Dim datCta As DataTable = Cat_Tabla(modstrcnnBDCnt, "SELECT * FROM CntCat ORDER BY CntCat_Clave")
            ' Filtering works on this view in memory, with no further query per keystroke.
            davCta = datCta.DefaultView
            grdCta.DataSource = davCta
            ' Se muestran la clave y el nombre (columnas 0 y 1 del catálogo).
            For intI As Integer = 2 To grdCta.Columns.Count - 1
                grdCta.Columns(intI).Visible = False
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtBus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBus.TextChanged
        If davCta Is Nothing Then Exit Sub
        ' Escapes the LIKE specials so they match literally: a quote is doubled and [, % and * are
        ' bracketed, so "10%" is searched as "10[%]".
        Dim strBus As String = txtBus.Text.Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]")
        ' Matches anywhere in the first two columns, addressed by name; an empty box drops the
        ' filter and shows all accounts.
        davCta.RowFilter = If(strBus = "", "", "[" & davCta.Table.Columns(0).ColumnName & "] LIKE '%" & strBus & "%' OR [" &
                                                davCta.Table.Columns(1).ColumnName & "] LIKE '%" & strBus & "%'")
    End Sub

    Friend Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click, grdCta.DoubleClick
        ' With no row selected, for example after a filter with no matches, the form stays open.
        If grdCta.CurrentRow Is Nothing Then Exit Sub
        modClaveCnt = grdCta.CurrentRow.Cells(0).Value.ToString.Trim
        Close()
    End Sub

    Private Sub grdCta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdCta.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            btnAceptar_Click(sender, e)
        End If
    End Sub
End Class
