' Shows electronic payment receipts from the vwDocPag view in a grid, filtered by date range,
' amount type and customer, and either returns the chosen receipt's folio or prints the filtered
' list. On load, Iniciar sets the date pickers to the oldest and newest OpeDocPag dates and loads
' every row once. After that, each change of date, combo or customer only reapplies a RowFilter to
' the shared DataView davCdx. The grid, the selection, the printed report and the published filter
' string all read that view, and results go back to callers through module-level variables.
Imports System.Data
Imports System.Data.SqlClient

Public Class frmFac_ConsultarRecPag
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeFec As New SqlConnection
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    ''' <summary>
    ''' The view the grid is bound to. Filtering, row selection, the record count and printing all
    ''' go through it, so its row order is the order the user sees.
    ''' </summary>
    Dim davCdx As New DataView
    Dim datCdx As New DataTable

    Dim dapCli As New SqlDataAdapter
    Dim dasCli As New DataSet
    Dim cmdCli As New SqlCommand
    Dim strCli As String
    Dim darCli As SqlDataReader
    Dim davCli As New DataView
    Dim datCli As New DataTable

    Dim dapFec As New SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlCommand
    Dim strFec As String
    Dim davFec As New DataView
    Dim datFec As New DataTable

    Dim frmImp As New frmFac_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad

    Dim intMensaje As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    ''' <summary>
    ''' While True, the ValueChanged, SelectedIndexChanged and TextChanged handlers return at once,
    ''' so setting the controls during start-up does not filter a view that is not loaded yet.
    ''' </summary>
    Dim bLoad As Boolean = True

    Dim strFilFecha As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strFecha3 As String
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilRep As String
    Dim strFilCli As String

    Dim datFecha1 As Date
    Dim datFecha2 As Date

    Dim intI As Integer
    Dim bolExisteCli As Boolean

    Private Sub frmFac_ConsultarRecPag_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mClave = "" 'modulo1
        ' Raised before Iniciar so that the date limits and combo index set inside it do not fire
        ' a refilter; Iniciar lowers it again before loading the grid.
        bLoad = True
        Iniciar()
        'Dimensiona grid y forma
        Dim myResize As New claseResizeForm
        myResize.ResizeForm(Me, mWidht, mHeight) 'Modulo 1
        ' The resize helper works on the grid through the shared mGrd variable, so it has to be
        ' set before ResizeGrid is called.
        mGrd = grdCdx
        myResize.ResizeGrid()
        'Dimensiona grid y forma

        Me.CenterToScreen()

        'Exhibe logo de empresa
        Dim myLogoSierra As New claseLogoSierra
        myLogoSierra.clase_ExhibeLogo()
        ' A missing logo or icon is ignored and the form opens without it.
        Try
            PicLogo.Image = myLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try

        'Exhibe icono de empresa
        Try
            Me.Icon = myLogoSierra.clase_icon
        Catch ex As Exception
        End Try
        'Exhibe logo de empresa
    End Sub

    Private Sub Iniciar()
        ' Runs first so the pickers hold the real data range before the first filter is built from
        ' them.
        Limite_Fechas()
        ' Index 2 means no amount condition, so the first view shows every receipt in the date
        ' range.
        cmbRep.SelectedIndex = 2


        ' When the New button calls this again, bLoad is already False, so the date and combo
        ' changes above refilter the view that is currently loaded before it is replaced.
        bLoad = False

        strCdx = "SELECT * FROM vwDocPag "

        Exhibe_grid()
        ' Must follow Exhibe_grid because the filter is applied to the view that Exhibe_grid
        ' creates.
        Procesa_grid()
        Tool_tips()
        modStrSort = ""

    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        If Me.grdCdx.CurrentRowIndex = -1 Then Exit Sub
        ' Highlights the whole current row rather than a single cell.
        grdCdx.Select(grdCdx.CurrentRowIndex)
    End Sub

    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        If Me.grdCdx.CurrentRowIndex = -1 Then Exit Sub

        ' The folio is stored before Close so the form that opened this one can read it
        ' afterwards.
        Asigna_campos()
        Close()
    End Sub

    Private Sub Inactivar_campos()
        grdCdx.Enabled = False
        InsertarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes the filtered, sorted view, which is what the grid is bound to,
        ' so it gets the row the user clicked and not a row of the underlying table.
        modClaveConcepto = davCdx(grdCdx.CurrentRowIndex)("aFol").ToString.Trim 'Modulo 1
    End Sub

    Private Sub Tool_tips()
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Doble click en registro para insertar" & (Chr(13)) & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

#Region "Manejo de grid"

    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe 'modulo1
            cnnBDOpe.Open()
            'BD
            dapCdx = New SqlDataAdapter(strCdx, cnnBDOpe)
            dasCdx = New DataSet()
            ' Loads the whole view; date, amount and customer conditions are applied later on the
            ' client through RowFilter and never go back to the server.
            dapCdx.Fill(dasCdx, "tabCdx")

            If Not dasCdx Is Nothing Then
                grdCdx.DataSource = dasCdx.Tables("tabCdx")
                grdCdx.TableStyles.Add(DataGridTableStyle1)
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Runs after the Finally block, so it shows the count of whatever view is current even
        ' when loading failed.
        Me.lblReg.Text = davCdx.Count.ToString
    End Sub

#End Region

    Private Sub dtpFecIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecIni.ValueChanged
        If bLoad Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub dtpFecFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecFin.ValueChanged
        If bLoad Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Filtro()
        grdCdx.DataSource = davCdx
    End Sub

    Private Sub Ejecuta_Filtro()
        ' These yyyyMMdd strings are filled but play no part in the filter built below.
        strFecha1 = Format(dtpFecIni.Value.Date, "yyyyMMdd").ToString
        strFecha2 = Format(dtpFecFin.Value.Date, "yyyyMMdd").ToString
        ' The second end-date picker holds the day after the chosen end, which gives the exclusive
        ' upper bound.
        dtpFecFin2.Value = dtpFecFin.Value.AddDays(1)

        ' The upper bound is the day after the chosen end date, compared with <, so rows stamped
        ' later on the final day still pass. Example: end 15/03 gives aFec < '16/03'. Both dates
        ' are culture-formatted short dates.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFecIni.Value.ToShortDateString) & " AND aFec < " & PreparaStr(dtpFecFin2.Value.ToShortDateString) & ")"

        Select Case cmbRep.SelectedIndex
            Case 0
                ' PreparaStr turns 0 into the quoted text '0', so index 0 keeps rows with a
                ' positive amount and index 1 keeps rows with an amount of zero.
                strFilRep = "(aImp > " & PreparaStr(0) & ")"
            Case 1
                strFilRep = "(aImp = " & PreparaStr(0) & ")"
            Case 2
                strFilRep = ""
        End Select

        ' With index 2 the amount part is empty, so it is left out to avoid a dangling AND.
        If cmbRep.SelectedIndex = 2 Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFilFecha & " AND " & strFilRep
        End If
        ' A customer key in txtCli keeps only that customer's receipts.
        If txtCli.Text <> "" Then strFiltro = strFiltro & " AND (aCli = " & PreparaStr(txtCli.Text) & ")"

        davCdx.RowFilter = strFiltro
        lblReg.Text = davCdx.Count.ToString
        ' Publishes the same filter text for other code in the program that needs the current
        ' selection.
        modStrFiltro = strFiltro 'Modulo 1
    End Sub

    Private Sub Limite_Fechas()
        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe 'modulo1
            cnnBDOpeFec.Open()
            strFec = "SELECT MIN(OpeDocPag_Fec) FROM OpeDocPag "
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                ' MIN over an empty table returns NULL, and the conversion to Date then throws, so
                ' the fallback is today. The MAX query below behaves the same way.
                datFecha1 = cmdFec.ExecuteScalar()
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strFec = "SELECT MAX(OpeDocPag_Fec) FROM OpeDocPag "
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar()
            Catch ex As Exception
                datFecha2 = Today
            End Try

            ' Both pickers get the same bounds, so neither can move outside the dates stored in
            ' OpeDocPag.
            dtpFecIni.MinDate = datFecha1
            dtpFecIni.MaxDate = datFecha2
            dtpFecFin.MinDate = datFecha1
            dtpFecFin.MaxDate = datFecha2

            dtpFecIni.Value = datFecha1
            dtpFecFin.Value = datFecha2
        Catch ex As Exception
        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then 'Modulo 1
            ' Returns the unquoted word NULL, so a blank value compares as NULL in the filter
            ' expression.
            Return "NULL"
        Else
            ' Single quotes are doubled so that a value such as O'Hara stays inside the quoted
            ' literal.
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'") 'Modulo 1
        End If
    End Function

    Private Sub cmbRep_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRep.SelectedIndexChanged
        If bLoad Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub ConsultarClientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarClientesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim myfrmCons As New frmFac_ConsultaClientes
        myfrmCons.ShowDialog()
        ' The customer dialog leaves modClaveCli empty when nothing was picked, and focus then
        ' returns to the key box.
        If modClaveCli = "" Then 'modulo1
            txtCli.Focus()
        Else
            ' Setting the text raises TextChanged, which checks the key and refilters when its
            ' length equals MaxLength.
            txtCli.Text = modClaveCli 'modulo1
            mCliCve = txtCli.Text.Trim 'modulo1
            dtpFecIni.Focus()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtCli_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Left-pads the key with zeros to five characters. For example, 42 becomes 00042, and
            ' the TextChanged that follows can then run the lookup.
            txtCli.Text = StrDup(5 - (Len((txtCli.Text))), "0") & txtCli.Text
        End If
    End Sub

    Private Sub txtCli_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCli.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            ' Enter, Tab and Esc are swallowed so they do not beep or go into the box; the KeyDown
            ' handler deals with Enter.
            e.Handled = True
            Exit Sub
        End If
        ' Only digits and control keys such as Backspace are let through.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCli.TextChanged
        If bLoad Then Exit Sub
        ' The lookup runs only once the key is complete, meaning its length equals MaxLength, so
        ' partial typing never reaches the database.
        If Not Len(txtCli.Text) = txtCli.MaxLength Then Exit Sub
        Leer_cli()
        If bolExisteCli = False Then
            Beep()
            ErrorProv.SetError(txtCli, "No existe el cliente.")
            txtCli.Enabled = True
            txtCli.Focus() 'Modulo 1
            Exit Sub
        End If
        ErrorProv.SetError(txtCli, "")
        ' The filter is applied only after the key is confirmed to exist; a key that is not found
        ' leaves the previous filter in place.
        mCli = txtCli.Text 'modulo1
        Procesa_grid()
        dtpFecIni.Focus()
    End Sub

    Private Sub Leer_cli()
        Try
            ' Cleared first, so any failure or an empty result leaves the customer marked as not
            ' found.
            bolExisteCli = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe 'modulo1
            cnnBDOpe.Open()
            strCli = "SELECT * FROM OpeCli WHERE OpeCli_Cve = @Cve"
            cmdCli = New SqlCommand(strCli, cnnBDOpe)
            ' The key is sent as a parameter; a blank key is sent as DBNull, which matches no row.
            cmdCli.Parameters.AddWithValue("@Cve", If(txtCli.Text.Trim = "", CObj(DBNull.Value), CObj(txtCli.Text.Trim)))
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDOpe)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows Then
                If darCli.Read Then
                    bolExisteCli = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString()) 'modulo1
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            ' The report form reads the view and its header text from these module variables, so
            ' they must be set before ShowDialog.
            modDataView = davCdx 'DataView a imprimir. Debe declararse en el mainmodule 'modulo1
            mRep = 1 'modulo1
            modRep = 22 'modulo1
            mFiltro = "Del " & dtpFecIni.Value.ToShortDateString & " al " & dtpFecFin.Value.ToShortDateString 'modulo1
            ' The header joins the date range and the chosen amount option, separated by a dash.
            mFiltro = mFiltro & "  -  " & cmbRep.SelectedItem
            frmImp.ShowDialog()

            'Agrega registro a bitácora
            strTipo = "R" 'Modulo 1
            strActividad = "Reporte: Recibos electrónicos de pago" 'Modulo 1
            ' The report is logged in the security log after the print dialog closes; any error
            ' during printing or logging is ignored.
            Registra_seguridad() 'Modulo 1
            'Agrega registro a bitácora
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' Reloads the date limits and the data and returns the amount option to show all receipts.
        Iniciar()
    End Sub
End Class
