Imports System.Data.SqlClient

Partial Public Class frmFac_ConsultarFacturas
    Inherits System.Windows.Forms.Form

#Region " Carga de combos y filtros "

    ''' <summary>
    ''' The item text itself is what Arma_strFiltro later compares with aForPag, so each entry keeps
    ''' the trimmed description from vwCmb rather than a code, and only indexes above 0 add a
    ''' payment filter.
    ''' </summary>
    Private Sub Carga_ComboForPag()
        'Formas de pago del catalogo vwCmb (clave 02); el indice 0 no filtra
        cmbForPag.Items.Clear()
        cmbForPag.Items.Add("Todas")
        strCdxIns = "SELECT * FROM vwCmb WHERE aCve = " & PreparaStr("02") & " ORDER BY aOrd"
        ' Leer_Cdx fills the shared davCdxIns, so the loop has to read it right away, before
        ' another catalog read replaces the view; if the read fails, davCdxIns keeps its earlier
        ' value.
        Leer_Cdx()
        For intI = 0 To davCdxIns.Count - 1
            cmbForPag.Items.Add(davCdxIns.Item(intI).Item("aDes").ToString.Trim)
        Next intI
        cmbForPag.SelectedIndex = 0
    End Sub

    Private Sub Cargar_CmbTip()
        'Clasificaciones de vwTipos y al final "Todos"
        cmbTip.Items.Clear()
        strCdxIns = "SELECT * FROM vwTipos "
        Leer_Cdx()
        For intI = 0 To davCdxIns.Count - 1
            cmbTip.Items.Add(davCdxIns.Item(intI).Item("aDes"))
        Next intI
        cmbTip.Items.Add("Todos")
    End Sub

    Private Sub Inicializar_filtros()
        ' Index 2 falls into the Case Else of Asigna_FilTip, so the default filter takes both F
        ' and K documents.
        cmbTipo.SelectedIndex = 2
        cmbTip.SelectedIndex = cmbTip.Items.Count - 1
        cmbForPag.SelectedIndex = 0
        txtNombre.Text = ""
        txtCli.Text = ""
        txtGpo.Text = ""
        txtSel.Text = ""
        txtGpoCli.Text = ""
        txtTip.Text = ""
        ' Clearing a box that held text raises its TextChanged handler, which for empty text calls
        ' Valida_Clave with True and refreshes the grid unless bLoad is set.
        txtIns.Text = ""
        modGpo = ""
        modNomGpo = ""
        ' The date range goes last, after the other filters are cleared.
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' The date pickers are limited to the earliest and latest F or K document date, and both
    ''' pickers start at those bounds.
    ''' </summary>
    Private Sub Limite_Fechas()
        'Rango de fechas de las facturas y notas de venta registradas
        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()
            strFec = "SELECT MIN(OpeDoc_Fec) FROM OpeDoc WHERE OpeDoc_Tip = " & PreparaStr("F") & " OR OpeDoc_Tip = " & PreparaStr("K")
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                ' With no F or K documents, MIN returns a null that CDate cannot convert, so the
                ' catch uses Today, and both pickers collapse to a single day.
                datFecha1 = CDate(cmdFec.ExecuteScalar())
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc WHERE OpeDoc_Tip = " & PreparaStr("F") & " OR OpeDoc_Tip = " & PreparaStr("K")
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = CDate(cmdFec.ExecuteScalar())
            Catch ex As Exception
                datFecha2 = Today
            End Try
            ' The bounds are set before the values so that each Value falls inside MinDate and
            ' MaxDate; a DateTimePicker rejects a value outside its range.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            dtpFechaIni.Value = datFecha1
            dtpFechaFin.Value = datFecha2
        Catch ex As Exception
        Finally
            ' Close and Dispose run on every call, so each call sets ConnectionString again before
            ' Open.
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try
    End Sub

    Private Sub Tool_tips()
        ' Chr(13) splits the tooltip into two lines.
        ToolTip1.SetToolTip(grdCdx, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Callers set intMax before calling; with Step 1, one PerformStep per document brings the bar
    ''' to Maximum on the last row.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Called from Valida_Clave, this turns Calcular back on after CalcularToolStripButton1_Click
    ''' has disabled it, so a new key lets the totals be recomputed.
    ''' </summary>
    Private Sub Habilita_ImpCalc()
        ImprimirToolStripButton.Enabled = True
        CalcularToolStripButton1.Enabled = True
    End Sub

#End Region

#Region " Lectura de documentos "

    'Carga strCdx en davCdx (tabCdx) sin tocar el grid
    Private Sub Leer_Facturas()
        ' strCdx must already hold the query. On failure, the error is shown and davCdx keeps
        ' whatever it pointed to before.
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            ' datCdx is the filled table and davCdx is its default view, so the RowFilter and Sort
            ' set later act on the same rows whose aSub, aIva and aTot Calcula_Subtotales writes.
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            davCdx = datCdx.DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_grid()
        Leer_Facturas()
        grdCdx.DataSource = davCdx
        ' The view is new and has no filter, so the count is every document loaded.
        lblNumFac.Text = davCdx.Count.ToString
    End Sub

    'Carga strCdxIns (resumenes y catalogos) en davCdxIns (tblCdxIns)
    Private Sub Leer_Cdx()
        ' Catalog and summary reads use their own connection, adapter and view, so they never
        ' replace davCdx, which the grid shows.
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblCdxIns")
            datCdxIns = dasCdxIns.Tables("tblCdxIns")
            davCdxIns = datCdxIns.DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    'Nombre del cliente strCliX en strNomX (cnnBDOpeIns abierta por el llamador)
    Private Sub Leer_Cli2()
        ' When the client does not exist, ExecuteScalar returns Nothing and ToString throws; the
        ' empty catch then leaves strNomX as the blank set here.
        strNomX = ""
        Try
            cmdCli = New SqlCommand("SELECT OpeCli_Nom FROM OpeCli WHERE OpeCli_Cve = @Cve", cnnBDOpeIns)
            cmdCli.Parameters.AddWithValue("@Cve", strCliX)
            strNomX = cmdCli.ExecuteScalar().ToString.Trim
        Catch ex As Exception
        Finally
            cmdCli.Dispose()
        End Try
    End Sub

    'Existe la clave en la tabla; la columna intCol (descripcion o nombre) queda en strDes
    Private Function Leer_Clave(ByVal strTabla As String, ByVal strCampo As String, ByVal strValor As String, ByVal intCol As Integer, ByRef strDes As String) As Boolean
        ' Each call opens and closes its own connection. Only the key value goes in as a
        ' parameter; the table and column names come from the fixed strings passed by the
        ' TextChanged handlers.
        Dim cnn As New SqlConnection(modstrcnnBDOpe)
        Dim dar As SqlDataReader = Nothing
        Leer_Clave = False
        strDes = ""
        Try
            cnn.Open()
            cmdGpo = New SqlCommand("SELECT * FROM " & strTabla & " WHERE " & strCampo & " = @Cve", cnn)
            cmdGpo.Parameters.AddWithValue("@Cve", strValor)
            dar = cmdGpo.ExecuteReader
            If dar.Read Then
                Leer_Clave = True
                Try
                    ' GetString throws on a null or non-text column; the result stays True and
                    ' only the description is blank.
                    strDes = dar.GetString(intCol).Trim
                Catch ex As Exception
                    strDes = ""
                End Try
            End If
        Catch ex As Exception
            ' A query error leaves the result False, so the caller also marks the key as not
            ' existing.
            MessageBox.Show(ex.Message.ToString)
        Finally
            If dar IsNot Nothing Then dar.Close()
            cmdGpo.Dispose()
            cnn.Close()
            cnn.Dispose()
        End Try
    End Function

#End Region

#Region " Subtotales "

    'aSub de los renglones en vwMov y aTot = aSub + aIva, para cada documento cargado
    Private Sub Calcula_Subtotales(ByVal bolAjusteIva As Boolean)
        ' With no documents loaded, no connection is opened and only the count label is refreshed.
        If datCdx.Rows.Count > 0 Then
            intMax = datCdx.Rows.Count
            Parametros_ProgressBar()
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            ' One connection serves the SUM query of every row and is closed after the loop.
            cnnBDOpeCdxIns.Open()
            For intI = 0 To datCdx.Rows.Count - 1
                PBar1.PerformStep()
                dr1 = datCdx.Rows(intI)
                Try
                    strClave = dr1.Item("aCve").ToString.Trim
                    ' aCve links each document to its lines in vwMov; a failed SUM read counts as
                    ' a subtotal of 0.
                    strSum = "SELECT SUM(aExt) FROM vwMov WHERE aCve = " & PreparaStr(strClave)
                    cmdSum = New SqlCommand(strSum, cnnBDOpeCdxIns)
                    Try
                        decSub = cmdSum.ExecuteScalar
                    Catch ex As Exception
                        decSub = 0
                    End Try
                    Try
                        decIvaIns = dr1.Item("aIva")
                    Catch ex As Exception
                        decIvaIns = 0
                    End Try
                    'Ajuste de iva para documentos Z y sin importe
                    If bolAjusteIva AndAlso (dr1.Item("aTip").ToString.Trim = "Z" Or decSub = 0) Then
                        ' Example: with the adjustment on, a Z document with aSub 500 and aIva 80
                        ' ends with aIva 0 and aTot 500; with it off, aTot is 580.
                        decIvaIns = 0
                    End If
                    ' Rows are changed in memory, so the grid shows the new amounts without
                    ' another query. The aSub, aIva and aTot columns must come in the loaded
                    ' documents.
                    dr1.Item("aSub") = decSub
                    dr1.Item("aIva") = decIvaIns
                    dr1.Item("aTot") = decSub + decIvaIns
                Catch ex As Exception
                    ' An error on one document is shown, and the loop goes on with the next one.
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next intI
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
            PBar1.Visible = False
        End If
        lblNumFac.Text = davCdx.Count.ToString
    End Sub

    Private Sub Carga_Subtotal()
        ' False keeps the stored IVA of every document; this is the variant the Calcular button
        ' uses.
        Calcula_Subtotales(False)
    End Sub

    Private Sub Carga_Subtotal2()
        Calcula_Subtotales(True)
    End Sub

    'Facturas con notas de crédito: importes de la factura en positivo, de la nota en negativo
    Private Sub Carga_Subtotal3()
        ' Example: an invoice with aSub 1000 and aIva 160 gives aSubFac 1000, aSubNc 0, aIvaDif
        ' 160 and aTotFacNc 1160; a note with aSub 200 and aIva 32 gives aSubNc 200, aIvaDif -32
        ' and aTotFacNc -232.
        Calcula_Subtotales(True)
        For intI = 0 To datCdx.Rows.Count - 1
            dr1 = datCdx.Rows(intI)
            ' The four amounts are reset for each row so that nothing from the previous document
            ' carries over.
            decSubFac = 0 : decIvaFac = 0 : decSubNotCre = 0 : decIvaNotCre = 0
            ' Only aTip "N" counts as a note; F, K, Z and any other type go to the invoice
            ' columns.
            If dr1.Item("aTip").ToString.Trim = "N" Then
                decSubNotCre = dr1.Item("aSub")
                decIvaNotCre = dr1.Item("aIva")
            Else
                decSubFac = dr1.Item("aSub")
                decIvaFac = dr1.Item("aIva")
            End If
            decTotFacNotCre = decSubFac + decIvaFac - decSubNotCre - decIvaNotCre
            dr1.Item("aSubFac") = decSubFac
            dr1.Item("aSubNc") = decSubNotCre
            dr1.Item("aIvaDif") = decIvaFac - decIvaNotCre
            dr1.Item("aTotFacNc") = decTotFacNotCre
        Next intI
    End Sub

    'Facturas por importe: de mayor a menor total
    Private Sub Carga_Subtotal4()
        Calcula_Subtotales(True)
        ' The sort is set on the view, so the current RowFilter stays in place.
        davCdx.Sort = "aTot DESC"
    End Sub

#End Region

#Region " Filtros "

    'Tipos de documento según cmbTipo; chkUpc agrega los no timbrados (Z)
    Private Sub Asigna_FilTip()
        ' Index 0 gives F, index 1 gives K, and any other index, -1 included, gives both.
        Select Case cmbTipo.SelectedIndex
            Case 0
                strFilTip = "aTip = " & PreparaStr("F")
            Case 1
                strFilTip = "aTip = " & PreparaStr("K")
            Case Else
                strFilTip = "aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("K")
        End Select
        If chkUpc.Checked Then strFilTip = strFilTip & " OR aTip = " & PreparaStr("Z")
        ' The outer parentheses matter because Agrega_Filtro joins conditions with AND, which
        ' binds tighter than the ORs inside.
        strFilTip = "(" & strFilTip & ")"
    End Sub

    Private Sub Agrega_Filtro(ByVal strCondicion As String)
        ' The first condition goes in alone and later ones are prefixed with AND; callers must
        ' empty strFiltro first.
        If strFiltro = "" Then
            strFiltro = strCondicion
        Else
            strFiltro = strFiltro & " AND " & strCondicion
        End If
    End Sub

    'Arma strFiltro con strFilTip y los filtros de la forma. strCom "%" para SQL sobre vwDoc,
    '"*" para el RowFilter de davCdx (sólo con las columnas que traigan los documentos cargados)
    Private Sub Arma_strFiltro(ByVal strCom As String)
        Dim bolVista As Boolean = (strCom = "*")
        ' For SQL every column is assumed to exist; for the view, a condition on a column missing
        ' from datCdx would make RowFilter fail, so it is skipped.
        Dim HayCol = Function(strCol As String) Not bolVista OrElse datCdx.Columns.Contains(strCol)
        strFiltro = ""
        strNombre = txtNombre.Text.Trim
        ' A leading "*" is dropped and the name is always wrapped in wildcards, so "*ROS" becomes
        ' LIKE "%ROS%" in the SQL form.
        If Mid(strNombre, 1, 1) = "*" Then strNombre = Mid(strNombre, 2)
        If bolVista Then strNombre = EscapaLike(strNombre)
        strFilNombre = "(aNom LIKE " & PreparaStr(strCom & strNombre & strCom) & ")"
        ' The name condition is built every time but added only when a name was typed.
        If strNombre <> "" Then Agrega_Filtro(strFilNombre)
        Agrega_Filtro(strFilTip)
        If bolVista Then
            ' The view form compares short-date strings, while the SQL form uses yyyyMMdd text.
            strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        Else
            strFilFecha = "(aFec >= " & PreparaStr(Format(dtpFechaIni.Value.Date, "yyyyMMdd")) & " AND aFec <= " & PreparaStr(Format(dtpFechaFin.Value.Date, "yyyyMMdd")) & ")"
        End If
        Agrega_Filtro(strFilFecha)
        strFilCli = "(aNum = " & PreparaStr(txtCli.Text) & ")"
        ' Keys count only at full MaxLength, the same length at which TextChanged validates them,
        ' so a partly typed key adds no filter.
        If Len(txtCli.Text) = txtCli.MaxLength Then Agrega_Filtro(strFilCli)
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        If Len(txtGpo.Text) = txtGpo.MaxLength AndAlso HayCol("aGpo") Then Agrega_Filtro(strFilGpo)
        ' aSel is read as a row of one-character flags: txtSel "003" gives Val 3, and the
        ' condition asks that the third character be "1".
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr("1") & ")"
        If Len(txtSel.Text) = txtSel.MaxLength AndAlso HayCol("aSel") Then Agrega_Filtro(strFilSel)
        strForPag = CStr(cmbForPag.SelectedItem)
        strFilForPag = "(aForPag = " & PreparaStr(strForPag) & ")"
        ' strForPag is the selected item's text; index 0, "Todas", is skipped.
        If cmbForPag.SelectedIndex > 0 AndAlso HayCol("aForPag") Then Agrega_Filtro(strFilForPag)
        ' The input-item and client-group conditions exist only in the view form. aIns is matched
        ' against the type digit joined to the item key, the same composition txtIns_TextChanged
        ' validates.
        If bolVista Then
            strFilIns = "(aIns = " & PreparaStr(txtTip.Text & txtIns.Text) & ")"
            If Len(txtIns.Text) = txtIns.MaxLength AndAlso HayCol("aIns") Then Agrega_Filtro(strFilIns)
            strFilGpoCli = "(aGpoCli = " & PreparaStr(txtGpoCli.Text) & ")"
            If Len(txtGpoCli.Text) = txtGpoCli.MaxLength AndAlso HayCol("aGpoCli") Then Agrega_Filtro(strFilGpoCli)
        End If
    End Sub

    'Facturas (SQL)
    Private Sub Asignar_strFiltro()
        Asigna_FilTip()
        ' "%" builds the SQL form from the current cmbTipo and chkUpc choice.
        Arma_strFiltro("%")
    End Sub

    'Notas de crédito (SQL)
    Private Sub Asignar_strFiltro3()
        ' The type is fixed to N, which ignores cmbTipo and chkUpc.
        strFilTip = "(aTip = " & PreparaStr("N") & ")"
        Arma_strFiltro("%")
    End Sub

    'Facturas y notas de crédito (SQL)
    Private Sub Asignar_strFiltro4()
        ' The type is fixed to F or N, so K and Z documents are left out.
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("N") & ")"
        Arma_strFiltro("%")
    End Sub

    'Aplica los filtros a los documentos ya cargados
    Private Sub Ejecuta_Filtro()
        ' chkNotCre is checked first, so with modRep 6 and both boxes checked only notes are
        ' shown.
        If modRep = 6 And chkNotCre.Checked Then
            strFilTip = "(aTip = " & PreparaStr("N") & ")"
        ElseIf modRep = 6 And chkFacNotCre.Checked Then
            strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("N") & ")"
        Else
            Asigna_FilTip()
            'Los reportes por insumo, documento y agente leen también las notas de crédito
            If modRep = 13 Or modRep = 14 Or modRep = 39 Then strFilTip = "(" & strFilTip & " OR aTip = " & PreparaStr("N") & ")"
        End If
        Arma_strFiltro("*")
        ' The RowFilter is replaced as a whole, so conditions from earlier calls do not pile up.
        davCdx.RowFilter = strFiltro
        lblNumFac.Text = davCdx.Count.ToString
        ' The applied filter text is kept in modStrFiltro.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Filtro()
        ' The grid is bound again to the filtered view so that the count and the rows agree.
        grdCdx.DataSource = davCdx
    End Sub

    Private Sub Asigna_campos()
        ' The grid is bound to davCdx, so CurrentRowIndex points into the filtered and sorted
        ' view. With no current row the index is -1 and the lookup throws, and the Try of the
        ' insert button then skips Close.
        modClave = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
        modStrFactura = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFac").ToString.Trim
        modFacturar = modStrFactura
        modFecha = CDate(davCdx.Item(grdCdx.CurrentRowIndex).Item("aFec"))
    End Sub

#End Region

#Region " Eventos "

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.CurrentCellChanged
        If grdCdx.CurrentRowIndex <> -1 Then
            ' Select highlights the whole current row.
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex <> -1 Then
            ' A double click picks the row and closes the form, the same as Insertar.
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' The filters are cleared first; clearing boxes may refresh the old view before the new
        ' load below replaces davCdx.
        Inicializar_filtros()
        strCdx = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("W")
        ' The rows of vwDoc with aTip "W" are loaded into davCdx and bound to the grid.
        Exhibe_grid()
        Cursor.Current = Cursors.Default
    End Sub

    'Teclas de las claves numéricas: Enter o flecha abajo completan con ceros, sólo dígitos
    Private Sub txtClave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown, txtGpo.KeyDown, txtGpoCli.KeyDown, txtIns.KeyDown, txtSel.KeyDown, txtTip.KeyDown
        Dim txt As TextBox = CType(sender, TextBox)
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txt.Text) <> 0 Then
                ' Example: with MaxLength 5, "42" becomes "00042"; the text is now full length, so
                ' its TextChanged handler validates the key.
                txt.Text = StrDup(txt.MaxLength - Len(txt.Text), "0") & txt.Text
            End If
        End If
    End Sub

    Private Sub txtClave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCli.KeyPress, txtGpo.KeyPress, txtGpoCli.KeyPress, txtIns.KeyPress, txtSel.KeyPress, txtTip.KeyPress
        ' Enter, Tab and Esc are swallowed; apart from digits, only other control characters such
        ' as Backspace reach the box.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCli_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            ' Up or Esc returns the focus to the name box.
            txtNombre.Focus()
        End If
    End Sub

    'Clave completa: se valida y se filtra; vacía: se quita el filtro
    Private Sub Valida_Clave(ByVal txt As TextBox, ByVal bolExiste As Boolean, ByVal strMsgErr As String)
        If bolExiste Then
            ErrorProv.SetError(txt, "")
            ' bLoad holds back the grid refresh while it is set. An invalid key leaves the grid
            ' and buttons as they were.
            If Not bLoad Then Procesa_grid()
            Habilita_ImpCalc()
        Else
            Beep()
            ErrorProv.SetError(txt, strMsgErr)
            txt.Focus()
        End If
    End Sub

    Private Sub txtCli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCli.TextChanged
        If Len(txtCli.Text) = txtCli.MaxLength Then
            ' Column 2 of the OpeCli row gives the client name in strNomCli.
            bolExisteCli = Leer_Clave("OpeCli", "OpeCli_Cve", txtCli.Text, 2, strNomCli)
            Valida_Clave(txtCli, bolExisteCli, "No existe el cliente")
        ElseIf txtCli.Text = "" Then
            ' An empty box clears the error and refreshes the grid, and the grid drops this filter
            ' because Arma_strFiltro skips keys that are not full.
            Valida_Clave(txtCli, True, "")
        End If
    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            bolExisteGpo = Leer_Clave("OpeGpo", "OpeGpo_Clave", txtGpo.Text, 1, strGpoDes)
            Valida_Clave(txtGpo, bolExisteGpo, "No existe el grupo")
        ElseIf txtGpo.Text = "" Then
            strGpoDes = ""
            Valida_Clave(txtGpo, True, "")
        End If
    End Sub

    Private Sub txtGpoCli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpoCli.TextChanged
        If Len(txtGpoCli.Text) = txtGpoCli.MaxLength Then
            ' This shares bolExisteGpo with txtGpo, so the flag reflects whichever box was
            ' validated last.
            bolExisteGpo = Leer_Clave("OpeGpo", "OpeGpo_Clave", txtGpoCli.Text, 1, strGpoCliDes)
            Valida_Clave(txtGpoCli, bolExisteGpo, "No existe el grupo")
        ElseIf txtGpoCli.Text = "" Then
            strGpoCliDes = ""
            Valida_Clave(txtGpoCli, True, "")
        End If
    End Sub

    Private Sub txtSel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSel.TextChanged
        If Len(txtSel.Text) = txtSel.MaxLength Then
            ' Column 1 of the OpeSel row gives the description in strSelDes.
            bolExisteSel = Leer_Clave("OpeSel", "OpeSel_Clave", txtSel.Text, 1, strSelDes)
            Valida_Clave(txtSel, bolExisteSel, "No existe la selección")
        ElseIf txtSel.Text = "" Then
            strSelDes = ""
            Valida_Clave(txtSel, True, "")
        End If
    End Sub

    Private Sub txtTip_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        ' A full type digit moves the focus on to the item key.
        If Len(txtTip.Text) = txtTip.MaxLength Then txtIns.Focus()
    End Sub

    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        If Len(txtIns.Text) = txtIns.MaxLength Then
            ' Type and key are joined: type "1" with key "00042" is looked up as "100042".
            bolExisteIns = Leer_Clave("OpeIns", "OpeIns_Cve", txtTip.Text & txtIns.Text, 1, strDesX)
            Valida_Clave(txtIns, bolExisteIns, "No existe el insumo")
        ElseIf txtIns.Text = "" Then
            Valida_Clave(txtIns, True, "")
        End If
    End Sub

    Private Sub cmnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click
        ' modStaRep is reset before the picker opens; an empty modClaveGpo after it closes means
        ' nothing was picked. Setting txtGpo.Text runs its validation.
        modStaRep = 0
        Dim frm As New frmFac_ConsultaGrupos
        frm.ShowDialog()
        frm.Dispose()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
    End Sub

    Private Sub mnuConGpoCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpoCli.Click
        modStaRep = 0
        Dim frm As New frmFac_ConsultaGrupos
        frm.ShowDialog()
        frm.Dispose()
        If modClaveGpo = "" Then
            txtGpoCli.Focus()
        Else
            txtGpoCli.Text = modClaveGpo
        End If
    End Sub

    Private Sub mnuConSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConSel.Click
        modStaRep = 0
        ' modAc is reset too before the selection picker opens.
        modAc = 0
        Dim frm As New frmFac_ConsultaSelecciones
        frm.ShowDialog()
        frm.Dispose()
        If modClaveSel = "" Then
            txtSel.Focus()
        Else
            txtSel.Text = modClaveSel
        End If
    End Sub

    Private Sub mnuIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIns.Click
        modStaRep = 0
        ' An empty type box lists every type (4), as in Facturar's item picker
        modTip = If(Len(txtTip.Text) = 0, 4, Val(txtTip.Text))
        Dim frm As New frmFac_ConsultaInsumos
        frm.ShowDialog()
        frm.Dispose()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' The picked key is split into its first character as type and the next five as the
            ' item; txtTip must be set first, because txtIns_TextChanged reads txtTip when it
            ' validates.
            txtTip.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2, 5)
        End If
    End Sub

#End Region

End Class
