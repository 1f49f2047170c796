''' <summary>
''' Asigna a cada insumo su grupo de la póliza de ingresos (OpeAci). Facturar lee el grupo del
''' vector de 100 posiciones OpeIns_VecSel (columna 39): la posición del "1" es la clave del grupo.
''' </summary>
Public Class frmFac_AsignarGpo

    Private Sub frmFac_AsignarGpo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            grdIns.DataSource = Cat_Tabla(modstrcnnBDOpe, "SELECT OpeIns_Cve AS aCve, OpeIns_Des AS aDes, OpeIns_VecSel AS aVec FROM OpeIns ORDER BY OpeIns_Cve")
            ' The vector is hidden but kept in the row for decoding; the added Grupo column shows
            ' its key.
            grdIns.Columns("aVec").Visible = False
            grdIns.Columns.Add("aGpo", "Grupo")
            For Each rowIns As DataGridViewRow In grdIns.Rows
                ' A null vector becomes "" through ToString and shows no group.
                rowIns.Cells("aGpo").Value = Grupo_DelVector(rowIns.Cells("aVec").Value.ToString)
            Next
            grdGpo.DataSource = Cat_Tabla(modstrcnnBDOpe, "SELECT OpeAci_Clave AS aCve, OpeAci_Desc AS aDes FROM OpeAci ORDER BY OpeAci_Clave")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        lblTotIns.Text = grdIns.Rows.Count.ToString
        lblTotGpo.Text = grdGpo.Rows.Count.ToString
    End Sub

    ''' <summary>El vector con un solo "1" en la posición del grupo ("" si la clave no es 1 a 100).</summary>
    Friend Shared Function Vector_DelGrupo(ByVal strCveGpo As String) As String
        ' Val reads the leading number, so "007" gives 7 and the vector is six zeros, a "1" and 93
        ' zeros.
        Dim intPos As Integer = CInt(Val(strCveGpo))
        If intPos < 1 Or intPos > 100 Then Return ""
        Return StrDup(intPos - 1, "0") & "1" & StrDup(100 - intPos, "0")
    End Function

    Private Function Grupo_DelVector(ByVal strVec As String) As String
        ' InStr is 1-based and finds the first "1": position 7 returns "007", position 100 returns
        ' "100", and a vector with no "1" returns "".
        Dim intPos As Integer = InStr(strVec, "1")
        Return If(intPos = 0, "", StrDup(3 - Len(CStr(intPos)), "0") & CStr(intPos))
    End Function

    Private Sub grdGpo_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdGpo.CellClick
        ' Clicks on the header row (index -1), or with no insumo selected, do nothing.
        If e.RowIndex < 0 OrElse grdIns.CurrentRow Is Nothing Then Exit Sub
        Dim rowIns As DataGridViewRow = grdIns.CurrentRow
        Dim strVec As String = Vector_DelGrupo(grdGpo.Rows(e.RowIndex).Cells("aCve").Value.ToString.Trim)
        If strVec = "" Then
            MessageBox.Show("La clave del grupo debe ser de 1 a 100", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Cat_Ejecutar(modstrcnnBDOpe, "UPDATE OpeIns SET OpeIns_VecSel = @p0 WHERE OpeIns_Cve = @p1", strVec, rowIns.Cells("aCve").Value.ToString.Trim) Then
            ' The shown group is rebuilt from the vector just written.
            rowIns.Cells("aGpo").Value = Grupo_DelVector(strVec)
            Beep()
        End If
        ' Moves to the next insumo whether or not the update succeeded, so groups can be assigned
        ' row after row; on the last row the selection stays.
        If rowIns.Index < grdIns.Rows.Count - 1 Then grdIns.CurrentCell = grdIns.Rows(rowIns.Index + 1).Cells(0)
    End Sub
End Class
