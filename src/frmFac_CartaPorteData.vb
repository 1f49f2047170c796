' A pick-list form that runs one of four SELECT queries, chosen by mTip, over the Cp_Ub, Cp_Tr,
' Cp_Tr_Re or Cp_Ft tables and shows the result in a read-only grid. Load builds the query and
' calls Exhibe_grid, which binds the rows and keeps their DefaultView in davCdx. Each keystroke in
' txtDes then narrows that view through its RowFilter. Selecting a row writes its values into
' mRowData as one tab-joined string. A double-click or the Insertar button closes the form with
' that pick in place.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Image
Imports System.Drawing.Printing

Public Class frmFac_CartaPorteData

    ''' <summary>
    ''' Connection, adapter and DataSet are rebuilt and disposed on each Exhibe_grid call; davCdx
    ''' keeps the bound table's DefaultView afterwards, and the filter and the row count both read
    ''' it.
    ''' </summary>
    Dim cnnBDCdx As New SqlClient.SqlConnection
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView

    Dim strFiltro As String
    Dim strFilDes As String

    Dim strArch As String
    Dim strLinea As String

    Dim strCve As String
    Dim strDes1 As String
    Dim strDes2 As String
    Dim strDes3 As String
    Dim strDes4 As String
    Dim intCRI As Integer
    Dim intI As Integer
    Dim intK As Integer
    ''' <summary>
    ''' Stays False while the grid is being rebound, so selection events raised by binding leave
    ''' mRowData empty instead of taking a row as the pick.
    ''' </summary>
    Dim bolLoadDgv As Boolean = False

    ''' <summary>
    ''' Clears mCve and mDes, picks the query for mTip and fills the grid before focusing the search
    ''' box; mRowData is reset only after filling.
    ''' </summary>
    Private Sub frmFac_CartaPorteData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mCve = ""
        mDes = ""
        ' Each case aliases its searchable column: Descripcion for 2, DescRem for 3, and Nombre
        ' for 1 and 4. These aliases are the names Ejecuta_Filtro puts in its RowFilter, so
        ' renaming one breaks the search for that case.
        Select Case mTip
            Case 1
                strCdx = "SELECT id_ub as Id, rfc_ub AS Rfc, nombre_ub AS Nombre, numregidtrib_ub AS NumRegIdTrib, resfis_ub AS ResFis, resfisdes_ub ResidenciaFiscal, calle_ub AS Calle, numext_ub AS NumExt, numint_ub AS NumInt, col_ub AS Col, coldes_ub AS Colonia, loc_ub AS Loc, locdes_ub AS Localizacion, ref_ub AS Referencia, mun_ub AS Mun, mundes_ub AS Municipio, edo_ub AS Edo, edodes_ub AS Estado, pai_ub AS Pai, paides_ub AS Pais, codpos_ub AS CP, codposdes_ub AS CodigoPostal FROM Cp_Ub"
            Case 2
                strCdx = "SELECT placavm_tr AS placas, descripcion_tr AS Descripcion, configvehicular_tr AS ConfigVehicular, configvehiculardes_tr AS ConfigVehicularDescripcion, aniomodelovm_tr AS Año, pesobrutovehicular_tr AS PesoBrutoVehicular, aseguradorarespciv_tr AS AseguradoraRespCivil, polizarespciv_tr AS PolizaRespCivil," & vbTab & "aseguramedambiente_tr AS AseguradoraMedAmbiente, polizamedambiente AS PolizaMedAmbiente, aseguracarga_tr AS AseguradoraCarga, polizacarga_tr AS PolizaCarga, primaseguro_tr AS PrimaSeguro  FROM Cp_Tr"
            Case 3
                strCdx = "SELECT placarem_tr AS PlacaRem, descripcionrem_tr AS DescRem, subtiporem_tr AS TipoRem, subtiporemdes_tr AS TipoRemDes  FROM Cp_Tr_Re"
            Case 4
                strCdx = "SELECT rfc_ft AS Rfc, nombre_ft AS Nombre, numlicencia_ft AS Licencia, tip_ft AS TipoFigTrans, tipdes_ft AS TipoFigTransDes, numregidtrib_ft AS RegIdTrib, resfiscal_ft AS ResFiscal, resfiscaldes_ft AS ResFiscalDes, partetransporte_ft AS ParteAutoTransporte, partetransportedes_ft AS ParteAutoTransporteDes, calle_ft AS Calle, numext_ft AS NumExt, numint_ft AS NumInt, col_ft AS Col, coldes_ft AS Colonia, loc_ft AS Loc, locdes_ft AS Localizacion, ref_ft AS Referencia, mun_ft AS Mun, mundes_ft AS Municipio, edo_ft AS Edo, edodes_ft AS Estado, pai_ft AS Pai, paides_ft AS Pais, codpos_ft AS CP, codposdes_ft AS CodigoPostal  FROM Cp_Ft"
        End Select

        Exhibe_grid()

        Me.ActiveControl = txtDes
        txtDes.Focus()

        ' Reset after the grid is bound, so nothing selected during binding counts as the caller's
        ' pick.
        mRowData = Nothing

        ' ResizeGrid is called only after mGrdView points at this form's grid.
        Dim ClasePantalla As New claseResizeForm
        ClasePantalla.ResizeForm(Me, mWidht, mHeight)
        mGrdView = Me.DataGridView1
        ClasePantalla.ResizeGrid()

        Me.CenterToScreen()
        Dim clsLogoSierrat As New claseLogoSierra 'objeto logo
        clsLogoSierrat.clase_ExhibeLogo()

        ' The logo and the icon are set in separate Try blocks, so failing to load one still lets
        ' the other apply and the form open.
        Try
            PicLogo.Image = clsLogoSierrat.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = clsLogoSierrat.clase_icon
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Formats the empty grid, fills table "tabCdx" on a fresh connection, binds it and formats
    ''' again so the styles cover the new rows. The Finally disposes the adapter, DataSet and
    ''' connection even on error, while the grid and davCdx keep referencing the filled table.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            bolLoadDgv = False
            DataGridView1.DataSource = Nothing
            FormatoDataGridView(DataGridView1, Color.GreenYellow, True)
            cnnBDCdx.ConnectionString = modstrcnnBDOpe
            cnnBDCdx.Open()

            dapCdx = New SqlClient.SqlDataAdapter(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")

            If Not dasCdx Is Nothing Then
                DataGridView1.DataSource = dasCdx.Tables("tabCdx")
                FormatoDataGridView(DataGridView1, Color.GreenYellow, True)
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            ' On failure the message shows and davCdx keeps whatever view it held before this
            ' call.
            MessageBox.Show("Error al exhibir grid: " & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
        ' Counted before any filter is set, so this shows the total number of rows returned by the
        ' query.
        Me.lblReg.Text = davCdx.Count.ToString
        bolLoadDgv = True
    End Sub

    ''' <summary>
    ''' Applies a subset of FormatoDataGridView's settings, always to DataGridView1: read-only,
    ''' single full-row selection, columns sized to their content.
    ''' </summary>
    Public Sub DGVFormat()
        With DataGridView1
            .ReadOnly = True
            .AllowUserToAddRows = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        End With
    End Sub

    ''' <summary>
    ''' Makes the grid read-only with single full-row selection and rows in colColor alternating
    ''' with white. Any error while styling is swallowed, leaving the grid with whatever settings
    ''' were already applied.
    ''' </summary>
    Sub FormatoDataGridView(ByVal dgv As DataGridView, ByVal colColor As Color, Optional ByVal bolarc As Boolean = True)
        Dim Gris As DataGridViewCellStyle, Blanco As DataGridViewCellStyle
        Try
            dgv.ReadOnly = True
            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = True
            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            DataGridView1.MultiSelect = False
            dgv.AllowUserToResizeColumns = True
            dgv.AllowUserToResizeRows = False
            dgv.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
            dgv.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
            dgv.AdvancedCellBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
            dgv.AdvancedCellBorderStyle.Top = DataGridViewAdvancedCellBorderStyle.None
            dgv.RowTemplate.ReadOnly = True
            dgv.RowTemplate.Resizable = DataGridViewTriState.False
            dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
            dgv.ColumnHeadersVisible = True
            dgv.RowHeadersVisible = False

            Gris = New DataGridViewCellStyle
            Gris.BackColor = colColor
            Blanco = New DataGridViewCellStyle
            Blanco.BackColor = Color.White
            dgv.RowsDefaultCellStyle = Gris
            dgv.AlternatingRowsDefaultCellStyle = Blanco
            dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            dgv.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the grid's DataSource to a DataTable, whether it is bound directly, through a
    ''' DataSet plus DataMember, or through a BindingSource. Here the grid is bound straight to the
    ''' filled table, so this returns "tabCdx".
    ''' </summary>
    Public Function GetBoundTableName(ByVal dgv As DataGridView) As String
        ' If no data source is currently assigned, just return an empty string.

        If dgv.DataSource Is Nothing Then Return ""
        Dim dt As DataTable = Nothing

        ' DataSource could be a DataTable, DataSet, or BindingSource.

        If (TypeOf dgv.DataSource Is DataTable) Then
            dt = CType(dgv.DataSource, DataTable)
        ElseIf (TypeOf dgv.DataSource Is DataSet) Then
            Dim ds As DataSet = CType(dgv.DataSource, DataSet)
            dt = GetDsDataTable(ds, dgv.DataMember)
        ElseIf (TypeOf dgv.DataSource Is BindingSource) Then
            Dim bs As BindingSource = CType(dgv.DataSource, BindingSource)
            dt = GetBsDataTable(bs)
        End If
        ' If we haven't been able to get a table, just return an empty string.

        If dt Is Nothing Then Return ""
        ' Finally, return the bound table's name.

        Return dt.TableName
    End Function

    Private Function GetBsDataTable(ByVal bs As BindingSource) As DataTable
        ' The BindingSource's DataSource could be a DataTable or DataSet.

        If (TypeOf bs.DataSource Is DataTable) Then
            Return CType(bs.DataSource, DataTable)
        Else
            Return GetDsDataTable(GetBsDataSet(bs), bs.DataMember)
        End If
    End Function

    ''' <summary>
    ''' Follows BindingSources nested in one another recursively until it reaches a DataSet, or
    ''' returns Nothing if the chain ends in anything else.
    ''' </summary>
    Private Function GetBsDataSet(ByVal bs As BindingSource) As DataSet
        ' The BindingSource's DataSource could be a DataSet or another BindingSource.

        If (TypeOf bs.DataSource Is DataSet) Then
            Return CType(bs.DataSource, DataSet)
        ElseIf (TypeOf bs.DataSource Is BindingSource) Then
            Return GetBsDataSet(CType(bs.DataSource, BindingSource))
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The DataMember may name either a table or a relation; a relation yields its child table. A
    ''' missing DataSet or an empty name gives Nothing.
    ''' </summary>
    Private Function GetDsDataTable(ByVal ds As DataSet, ByVal tableName As String) As DataTable
        If ((ds Is Nothing) OrElse (tableName = "")) Then Return Nothing
        If (ds.Tables.Contains(tableName)) Then Return ds.Tables(tableName)
        If (ds.Relations.Contains(tableName)) Then Return ds.Relations(tableName).ChildTable
        Return Nothing
    End Function

    Private Sub txtDes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDes.TextChanged
        Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Filtro()
    End Sub

    ''' <summary>
    ''' Rebuilt from scratch on every keystroke. Empty text sets an empty RowFilter, which shows
    ''' every row again.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        strFiltro = ""
        If txtDes.Text <> "" Then
            ' Doubling single quotes keeps the typed text inside the RowFilter literal, and the
            ' asterisks make it a contains match. Typing O'Neil gives ([Nombre] LIKE '*O''Neil*').
            strFilDes = "([" & If(mTip = 2, "Descripcion", If(mTip = 3, "DescRem", "Nombre")) & "] LIKE '*" & Replace(EscapaLike(txtDes.Text), "'", "''") & "*')"
            strFiltro = strFilDes
        End If
        davCdx.RowFilter = strFiltro
    End Sub

    ''' <summary>
    ''' Turns blank or whitespace-only text into the SQL keyword NULL; other text has its quotes
    ''' doubled, is trimmed and is wrapped in quotes, so "  D'Leon " becomes 'D''Leon'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Takes the current row as the pick and closes the form.
    ''' </summary>
    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        UpdateRowData()
        Me.Close()
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        ' Mono's grid drops its selection while the form is disposed; the pick the caller reads after Dispose stays.
        If Not Disposing Then UpdateRowData()
    End Sub

    ''' <summary>
    ''' Reads the first selected row; with MultiSelect off this is the only one. The caller gets the
    ''' fields by position, so their order follows the current mTip's SELECT list. If conversion
    ''' throws, mRowData keeps its previous value.
    ''' </summary>
    Private Sub UpdateRowData()
        If DataGridView1.SelectedRows.Count = 0 Or Not bolLoadDgv Then
            mRowData = Nothing
            Return
        End If
        Try
            Dim intIndex As Integer = DataGridView1.SelectedRows(0).Index
            Dim drv As DataRowView = CType(DataGridView1.Rows(intIndex).DataBoundItem, DataRowView)
            Dim dr As DataRow = drv.Row
            ' Every column goes in, in the SELECT's order, joined by tabs, so a comma inside a name
            ' or description stays in its field; a DBNull becomes an empty field.
            mRowData = String.Join(vbTab, Array.ConvertAll(Of Object, String)(dr.ItemArray,
                Function(item As Object) item.ToString()))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' With no selection, or while the grid is loading, clears the pick and leaves the form open;
    ''' otherwise behaves like a double-click.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        If DataGridView1.SelectedRows.Count = 0 Or Not bolLoadDgv Then
            mRowData = Nothing
            Return
        End If
        UpdateRowData()
        Me.Close()
    End Sub
End Class
