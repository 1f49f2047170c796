''' <summary>
''' Asigna una selección (OpeSel) a cada insumo (OpeIns_Sel). Un clic en la selección la graba en el
''' insumo marcado y pasa al insumo siguiente, como en la asignación de grupos.
''' </summary>
Public Class frmFac_ManAsiSel

    Private Sub frmFac_ManAsiSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            grdIns.DataSource = Cat_Tabla(modstrcnnBDOpe, "SELECT OpeIns_Cve AS aCve, OpeIns_Des AS aDes, OpeIns_Sel AS aSel FROM OpeIns ORDER BY OpeIns_Cve")
            grdGpo.DataSource = Cat_Tabla(modstrcnnBDOpe, "SELECT OpeSel_Clave AS aCve, OpeSel_Des AS aDes FROM OpeSel ORDER BY OpeSel_Clave")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        lblTotIns.Text = grdIns.Rows.Count.ToString
        lblTotGpo.Text = grdGpo.Rows.Count.ToString
    End Sub

    Private Sub grdGpo_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdGpo.CellClick
        If e.RowIndex < 0 OrElse grdIns.CurrentRow Is Nothing Then Exit Sub
        Dim rowIns As DataGridViewRow = grdIns.CurrentRow
        Dim strCveSel As String = grdGpo.Rows(e.RowIndex).Cells("aCve").Value.ToString.Trim
        If Cat_Ejecutar(modstrcnnBDOpe, "UPDATE OpeIns SET OpeIns_Sel = @p0 WHERE OpeIns_Cve = @p1", strCveSel, rowIns.Cells("aCve").Value.ToString.Trim) Then
            rowIns.Cells("aSel").Value = strCveSel
            Beep()
        End If
        If rowIns.Index < grdIns.Rows.Count - 1 Then grdIns.CurrentCell = grdIns.Rows(rowIns.Index + 1).Cells(0)
    End Sub
End Class
