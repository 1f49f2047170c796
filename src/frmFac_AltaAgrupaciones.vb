''' <summary>
''' Agrupaciones: los insumos y cantidades de un grupo (OpeAgr, leída por Facturar a través de vwStk:
''' aGpo, aIns, aCan). Doble clic en un insumo lo agrega con la cantidad; Supr lo quita.
''' </summary>
Public Class frmFac_AltaAgrupaciones

    Private Sub frmFac_AltaAgrupaciones_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' This grid lists every supply and is the source for double-click adds. If the query
            ' fails, the grid stays unbound and the counter below shows its current row count.
            grdIns.DataSource = Cat_Tabla(modstrcnnBDOpe, "SELECT OpeIns_Cve AS aCve, OpeIns_Des AS aDes FROM OpeIns ORDER BY OpeIns_Cve")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        lblTotIns.Text = grdIns.Rows.Count.ToString
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso txtGpo.Text.Trim <> "" Then
            ' Group keys are three digits wide, so "5" becomes "005".
            txtGpo.Text = StrDup(3 - Len(txtGpo.Text.Trim), "0") & txtGpo.Text.Trim
            Leer_Agrupacion()
        End If
    End Sub

    Friend Sub Leer_Agrupacion()
        Try
            ' The group must exist in OpeGpo before its members are shown. The typed key is passed
            ' as @p0.
            Dim datGpo As DataTable = Cat_Tabla(modstrcnnBDOpe, "SELECT OpeGpo_Des FROM OpeGpo WHERE OpeGpo_Clave = @p0", txtGpo.Text)
            If datGpo.Rows.Count = 0 Then
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                lblGpo.Text = ""
                ' Clearing lblGpo also blocks adding supplies, because grdIns_CellDoubleClick
                ' checks for an empty label.
                grdGpo.DataSource = Nothing
                Exit Sub
            End If
            ErrorProv.SetError(txtGpo, "")
            lblGpo.Text = datGpo.Rows(0)(0).ToString.Trim
            ' The left join keeps OpeAgr rows whose supply no longer exists in OpeIns; their
            ' description comes back empty.
            grdGpo.DataSource = Cat_Tabla(modstrcnnBDOpe, "SELECT OpeAgr.OpeAgr_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeAgr.OpeAgr_Can AS aCan " &
                                          "FROM OpeAgr LEFT OUTER JOIN OpeIns ON OpeAgr.OpeAgr_Ins = OpeIns.OpeIns_Cve WHERE OpeAgr.OpeAgr_Gpo = @p0 ORDER BY OpeAgr.OpeAgr_Ins", txtGpo.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This count is refreshed even after an error or a missing group, when the detail grid is
        ' unbound.
        lblTotGpo.Text = grdGpo.Rows.Count.ToString
    End Sub

    Private Sub grdIns_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdIns.CellDoubleClick
        ' A header double-click (row index -1) and a click with no group loaded are both ignored.
        If e.RowIndex < 0 OrElse lblGpo.Text = "" Then Exit Sub
        ' The quantity must be numeric and greater than zero. For example, "2.5" passes, while
        ' "0", "-1" and "abc" are rejected.
        If Not IsNumeric(txtCan.Text) OrElse Val(txtCan.Text) <= 0 Then
            ErrorProv.SetError(txtCan, "Sólo números mayores a cero")
            Exit Sub
        End If
        ErrorProv.SetError(txtCan, "")
        Dim strIns As String = grdIns.Rows(e.RowIndex).Cells("aCve").Value.ToString.Trim
        ' Any existing row for this group and supply is deleted first, so double-clicking a supply
        ' already in the group replaces its quantity instead of adding a second row. The log still
        ' records this as an "A".
        Cat_Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeAgr WHERE OpeAgr_Gpo = @p0 AND OpeAgr_Ins = @p1", txtGpo.Text, strIns)
        ' CDec parses with the current culture's decimal separator.
        If Cat_Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeAgr (OpeAgr_Gpo, OpeAgr_Ins, OpeAgr_Can) VALUES (@p0, @p1, @p2)", txtGpo.Text, strIns, CDec(txtCan.Text)) Then
            strTipo = "A"
            strActividad = "Alta: Agrupación, " & txtGpo.Text & ", " & strIns & ", " & txtCan.Text
            Registra_seguridad()
        End If
        Leer_Agrupacion()
    End Sub

    Private Sub grdGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdGpo.KeyDown
        ' Keys other than Delete pass through to the grid unchanged.
        If e.KeyCode <> Keys.Delete OrElse grdGpo.CurrentRow Is Nothing Then Exit Sub
        Dim strIns As String = grdGpo.CurrentRow.Cells("aIns").Value.ToString.Trim
        If MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            If Cat_Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeAgr WHERE OpeAgr_Gpo = @p0 AND OpeAgr_Ins = @p1", txtGpo.Text, strIns) Then
                strTipo = "B"
                strActividad = "Baja: Agrupación, " & txtGpo.Text & ", " & strIns
                Registra_seguridad()
            End If
            ' The group is reloaded only when the user confirms the delete.
            Leer_Agrupacion()
        End If
        ' Marking the key as handled, whether the answer was Yes or No, keeps the grid from
        ' running its own handling of Delete.
        e.Handled = True
    End Sub
End Class
