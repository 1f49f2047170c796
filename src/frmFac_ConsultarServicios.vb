' A lookup form that loads every row of vwSer into an in-memory DataView and lets the user narrow
' it by typing part of a description. A chosen row's aCve is handed back through the shared
' modClaveSer variable. Load clears the shared keys, fills the grid once and then sizes it. After
' that, each keystroke only changes the view's RowFilter, with no new query. Double-click or
' Insert stores the key and closes the form, while Print passes the current view to a report form
' and logs the action.
Imports System.Data.SqlClient
Public Class frmFac_ConsultarServicios
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDPol As New SqlConnection
    Dim dapZon As New SqlDataAdapter
    Dim dasZon As New DataSet
    Dim cmdZon As New SqlCommand
    Dim strZon As String
    Dim davZon As New DataView
    Dim datZon As New DataTable
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String

    Private Sub frmFac_ConsultarServicios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing both keys first means that closing the form without choosing a row leaves
        ' modClaveSer empty.
        modClaveDep = ""
        modClaveSer = ""
        Inicializar_filtros()
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""
        ' With modStaRep equal to 1 only the toolbar Insert is disabled; the double-click handler
        ' still assigns a key.
        If modStaRep = 1 Then
            Me.InsertarToolStripButton.Enabled = False
        End If
        Dim claResizeForm As New claseResizeForm
        claResizeForm.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid takes no argument, so the grid is handed over through mGrd first.
        mGrd = Me.grdZon
        claResizeForm.ResizeGrid()
        Me.CenterToScreen()

        'Exhibir logo
        Dim clase_logo_sierra As claseLogoSierra
        clase_logo_sierra = New claseLogoSierra
        clase_logo_sierra.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = clase_logo_sierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = clase_logo_sierra.clase_icon
        Catch ex As Exception
        End Try

        Me.txtNombre.Focus()
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub grdZon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdZon.Click, grdZon.CurrentCellChanged
        ' CurrentRowIndex is -1 when the grid has no current row, and selecting it would fail.
        If grdZon.CurrentRowIndex <> -1 Then
            grdZon.Select(grdZon.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdZon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdZon.DoubleClick
        If grdZon.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdZon.DataSource = davZon
        lblReg.Text = davZon.Count.ToString
    End Sub
    Private Sub Ejecuta_Proceso()
        ' The leading and trailing asterisks make this a contains match; for example, typing O'B*
        ' gives (aDes LIKE '*O''B[*]*'). Empty text leaves the filter blank, which shows all rows.
        strFilNombre = "(" & "aDes LIKE '*" & EscapaFiltro(txtNombre.Text) & "*')"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        davZon.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub
    ''' <summary>
    ''' Doubles single quotes so the literal stays closed, and brackets *, %, [ and ] so RowFilter
    ''' treats them as plain characters rather than wildcards. Nothing yields an empty string.
    ''' </summary>
    Private Function EscapaFiltro(ByVal strValor As String) As String
        Dim strRes As String = ""
        If strValor Is Nothing Then Return strRes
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
    Private Sub Inactivar_campos()
        grdZon.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub
    Private Sub Asigna_campos()
        ' The index is read from davZon, the filtered and sorted view the grid shows, so it
        ' matches the row on screen rather than the row's place in the table.
        modClaveSer = davZon.Item(grdZon.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdZon, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_grid()
        Try
            With cnnBDPol
                .ConnectionString = modstrcnnBDPol
                .Open()
            End With
            strZon = "SELECT * FROM vwSer "
            dapZon.SelectCommand = New SqlCommand(strZon, cnnBDPol)
            dasZon = New DataSet()
            ' Fill stores the rows in the table named grdZon, and the grid binds to that table's
            ' DefaultView, which Ejecuta_Proceso later filters.
            dapZon.Fill(dasZon, "grdZon")
            datZon = dasZon.Tables("grdZon")
            If dasZon IsNot Nothing Then
                davZon = New DataView
                davZon = dasZon.Tables("grdZon").DefaultView
                grdZon.DataSource = davZon
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapZon.Dispose()
            dasZon.Dispose()
            cnnBDPol.Close()
            cnnBDPol.Dispose()
        End Try
        ' This runs after the Finally block, so the count is shown even when loading failed and
        ' davZon is still the form's initial view.
        lblReg.Text = davZon.Count.ToString
    End Sub
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
    End Sub
    ''' <summary>
    ''' Builds a SQL literal: blank or whitespace-only input becomes NULL; otherwise quotes are
    ''' doubled and the trimmed text is quoted, so " ab " becomes 'ab'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Inicializar_filtros()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        ' If Asigna_campos throws, the exception is ignored and the form stays open.
        Try
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            modRep = 58
            ' The report gets the same view object as the grid, so it carries the current
            ' description filter.
            modDataView = davZon
            Dim frmImpRep As New frmFac_ImpReportes
            frmImpRep.ShowDialog()
            frmImpRep.Dispose()
            ' The security entry is recorded only after the report dialog closes without an
            ' exception.
            strTipo = "R"
            strActividad = "Reporte: Servicios."
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
