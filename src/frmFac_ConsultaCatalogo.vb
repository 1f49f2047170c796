Imports System.Data.SqlClient

''' <summary>
''' Lookup over one catalog, shared by the frmFac_Consulta... pickers: each one sets the query,
''' the connection, the key column and the report, and fills the Module1 values its callers read
''' in Asigna_campos. Every filter works in memory through davCat.RowFilter.
''' </summary>
Partial Public Class frmFac_ConsultaCatalogo
    Protected strCnn As String
    Protected strCat As String
    Protected cmdCat As New SqlCommand
    ''' <summary>Column searched by txtNombre, by ordinal (the catalog's description).</summary>
    Protected intColDes As Integer = 1
    Protected strColDes As String = ""
    Protected strFilFijo As String = ""
    ''' <summary>modRep of the catalog report; 0 hides Imprimir.</summary>
    Protected intRep As Integer
    Protected strRep As String = ""
    Protected davCat As New DataView
    Protected datCat As New DataTable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmFac_ConsultaCatalogo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared so that a caller finds it empty when the form closes without a pick.
        Limpia_clave()
        Configura()
        Exhibe_grid()
        modStrSort = ""
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If
        ImprimirToolStripButton.Visible = intRep <> 0
        ToolTip1.SetToolTip(grdCat, "Doble click en registro para insertar" & vbCr & "Click en columna para ordenar")
        txtNombre.Focus()
    End Sub

    ''' <summary>Sets strCnn, strCat (and its parameters in cmdCat), the columns and the report.</summary>
    Protected Overridable Sub Configura()
    End Sub

    Protected Overridable Sub Limpia_clave()
    End Sub

    Protected Overridable Sub Asigna_campos()
    End Sub

    ''' <summary>Sets modRep and the parameters frmFac_ImpReportes reads for this catalog.</summary>
    Protected Overridable Sub Prepara_reporte()
        modRep = intRep
    End Sub

    ''' <summary>The highlighted row of the filtered view, Nothing when the view is empty.</summary>
    Protected Function Renglon() As DataRowView
        If grdCat.CurrentRow Is Nothing Then Return Nothing
        Return TryCast(grdCat.CurrentRow.DataBoundItem, DataRowView)
    End Function

    Protected Function Valor(ByVal strCol As String) As String
        Return Renglon()(strCol).ToString.Trim
    End Function

    Protected Sub Exhibe_grid()
        Try
            Carga_datos()
            davCat = datCat.DefaultView
            Procesa_grid()
        Catch ex As Exception
            ' On a failed load the error is shown and the form still opens.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        lblReg.Text = davCat.Count.ToString
    End Sub

    ''' <summary>Fills datCat from strCat.</summary>
    Protected Overridable Sub Carga_datos()
        Using cnnBD As New SqlConnection(strCnn)
            cmdCat.CommandText = strCat
            cmdCat.Connection = cnnBD
            datCat = New DataTable("tabCat")
            Using dapCat As New SqlDataAdapter(cmdCat)
                dapCat.Fill(datCat)
            End Using
        End Using
    End Sub

    Private Sub Procesa_grid()
        Dim strFiltro As String = strFilFijo
        If strColDes = "" AndAlso datCat.Columns.Count > intColDes Then strColDes = datCat.Columns(intColDes).ColumnName
        If txtNombre.Text <> "" AndAlso strColDes <> "" Then
            ' strColDes "*" searches every column.
            Dim strCond As String = ""
            For Each colCat As DataColumn In datCat.Columns
                If strColDes = "*" OrElse colCat.ColumnName = strColDes Then
                    strCond &= IIf(strCond = "", "", " OR ") & "Convert([" & colCat.ColumnName & "], 'System.String') LIKE '*" & EscapaFiltro(txtNombre.Text) & "*'"
                End If
            Next
            strFiltro = IIf(strFiltro = "", "", strFiltro & " AND ") & "(" & strCond & ")"
        End If
        davCat.RowFilter = strFiltro
        modStrFiltro = strFiltro
        grdCat.DataSource = davCat
        lblReg.Text = davCat.Count.ToString
    End Sub

    ''' <summary>
    ''' Makes typed text literal inside a RowFilter LIKE: quotes are doubled and wildcard or bracket
    ''' characters are wrapped in brackets.
    ''' </summary>
    Private Function EscapaFiltro(ByVal strValor As String) As String
        Dim strRes As String = ""
        For Each chrVal As Char In strValor
            Select Case chrVal
                Case "'"c
                    strRes &= "''"
                Case "*"c, "%"c, "["c, "]"c
                    strRes &= "[" & chrVal & "]"
                Case Else
                    strRes &= chrVal
            End Select
        Next
        Return strRes
    End Function

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub txtNombre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNombre.KeyDown
        If e.KeyCode = Keys.Down Then
            grdCat.Focus()
        ElseIf e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            Selecciona()
        End If
    End Sub

    Private Sub grdCat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdCat.KeyDown
        If e.KeyCode = Keys.Return Then
            e.Handled = True
            Selecciona()
        End If
    End Sub

    Private Sub grdCat_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCat.CellDoubleClick
        Selecciona()
    End Sub

    Private Sub frmFac_ConsultaCatalogo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    ''' <summary>In report mode (modStaRep = 1) and in the forms that pick nothing, Insertar is off.</summary>
    Protected Sub Selecciona()
        If Not InsertarToolStripButton.Enabled OrElse Renglon() Is Nothing Then Exit Sub
        Asigna_campos()
        Close()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        txtNombre.Text = ""
        Procesa_grid()
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Selecciona()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            Prepara_reporte()
            ' The report receives the filtered view as shown.
            modDataView = davCat
            Imprime_reporte(strRep)
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>Shows the report modRep names and logs it.</summary>
    Friend Shared Sub Imprime_reporte(ByVal strRep As String)
        Muestra_reporte()
        strTipo = "R"
        strActividad = "Reporte: " & strRep
        Registra_seguridad()
    End Sub

    ''' <summary>Opens frmFac_ImpReportes; written in frmFac_ConsultaCatalogo.Rep.vb.</summary>
    Partial Private Shared Sub Muestra_reporte()
    End Sub
End Class
