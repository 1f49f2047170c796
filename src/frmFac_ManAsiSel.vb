''' <summary>
''' Asigna selecciones (OpeSel) a cada insumo. OpeIns_Sel lleva una marca por posición ("110" = selecciones
''' 1 y 2). Un clic en la selección n invierte la posición n del insumo marcado, la graba y pasa al insumo
''' siguiente, como en la asignación de grupos.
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
        Dim intSel As Integer = Val(grdGpo.Rows(e.RowIndex).Cells("aCve").Value.ToString)
        Dim strSel As String = rowIns.Cells("aSel").Value.ToString.TrimEnd.PadRight(intSel, "0"c)
        Mid(strSel, intSel, 1) = If(Mid(strSel, intSel, 1) = "1", "0", "1")
        If Cat_Ejecutar(modstrcnnBDOpe, "UPDATE OpeIns SET OpeIns_Sel = @p0 WHERE OpeIns_Cve = @p1", strSel, rowIns.Cells("aCve").Value.ToString.Trim) Then
            rowIns.Cells("aSel").Value = strSel
            Beep()
        End If
        If rowIns.Index < grdIns.Rows.Count - 1 Then grdIns.CurrentCell = grdIns.Rows(rowIns.Index + 1).Cells(0)
    End Sub
End Class
