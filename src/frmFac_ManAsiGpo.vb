''' <summary>
''' Lets the user set a group on each OpeIns row. On load, Exhibe_Insumos fills grdIns with OpeIns
''' rows (aCve, aDes, aGpo), and Exhibe_Grupos fills grdGpo from vwGpo; each grid is bound through a
''' DataView. Clicking a grdGpo row writes that group's aCve into OpeIns_Gpo for the row selected in
''' grdIns, then moves grdIns down one row, so repeated clicks assign groups to successive rows.
''' Writes pass through shared fields: Proceso_grabar sets strDatos and prmDatos, then
''' Actualiza_datos runs them on cnnBDOpe and reports success in bolBan.
''' </summary>
Public Class frmFac_ManAsiGpo
    Inherits System.Windows.Forms.Form

    'Logo
    Dim claExhibeLogo As New claseExhibeLogo

    ' Conexion a la Base de Datos
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDOpeIns As New SqlClient.SqlConnection
    Dim cnnBDOpeGpo As New SqlClient.SqlConnection
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim strGpo As String
    Dim davGpo As New DataView
    Dim datGpo As New DataTable

    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim cmdIns As New SqlClient.SqlCommand
    Dim darIns As SqlClient.SqlDataReader
    Dim dasIns As New DataSet
    Dim strIns As String
    Dim davIns As New DataView
    Dim datIns As New DataTable

    Dim dapSel2 As New SqlClient.SqlDataAdapter
    Dim dasSel2 As New DataSet
    Dim cmdSel2 As New SqlClient.SqlCommand
    Dim strSel2 As String
    Dim davSel2 As New DataView
    Dim datSel2 As New DataTable
    Dim darSel2 As SqlClient.SqlDataReader

    Dim strDatos As String
    Dim prmDatos As SqlClient.SqlParameter()
    Dim cmdDatos As New SqlClient.SqlCommand

    ' NUEVAS VARIABLES EXCLUSIVAS
    Dim dr1 As DataRow
    ''' <summary>
    ''' Holds up to 101 check boxes, indexes 0 to 100.
    ''' </summary>
    Dim ctrlSel(100) As CheckBox
    Dim intI, intJ As Integer
    Dim intSel As Integer
    Dim intMax As Integer = 100
    Dim bolExisteIns As Boolean
    Dim bolBan As Boolean
    Dim strClave As String
    Dim strTablaIva As String
    Dim strDes As String
    Dim strVecSel As String
    Dim strJ As String
    Dim strCveGpo As String
    Dim strCveIns As String

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region

    Private Sub frmFac_ManAsiGpo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        Tool_tips()
        ' Both grids are filled before the resize calls below.
        Exhibe_Insumos()
        Exhibe_Grupos()

        Dim claLogo As claseLogoSierra
        Dim objRES As New claseResizeForm
        objRES.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid takes no grid argument, so mGrd must point at the target grid before each
        ' call.
        mGrd = Me.grdIns
        objRES.ResizeGrid()

        mGrd = Me.grdGpo
        objRES.ResizeGrid()

        Me.CenterToScreen()

        claLogo = New claseLogoSierra
        claLogo.clase_ExhibeLogo()

        Try
            ' Replaces the logo set above with claLogo's image; a failure here is ignored so the
            ' form still opens.
            Me.PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmFac_ManAsiGpo_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Me.Close()

    End Sub

    Private Sub grdIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIns.DoubleClick, grdIns.Click
        ' CurrentRowIndex is -1 when the grid has no current row, as when it is empty; otherwise
        ' the whole row is highlighted.
        If (grdIns.CurrentRowIndex <> -1) Then
            grdIns.Select(grdIns.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdIns.KeyDown
        If (grdIns.CurrentRowIndex <> -1) Then
            grdIns.Select(grdIns.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdIns.KeyUp
        If (grdIns.CurrentRowIndex <> -1) Then
            grdIns.Select(grdIns.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Assigns the clicked group to the current grdIns row, then advances grdIns. For example, with
    ''' 5 rows and row 2 current, row 2 is saved and row 3 becomes current; at row 4 (Count - 1) the
    ''' selection stays put.
    ''' </summary>
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick, grdGpo.Click
        If (grdGpo.CurrentRowIndex <> -1) Then
            grdGpo.Select(grdGpo.CurrentRowIndex)
            strCveGpo = davGpo.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim
            Proceso_grabar()
            grdIns.UnSelect(grdIns.CurrentRowIndex)
            If grdIns.CurrentRowIndex < davIns.Count - 1 Then
                grdIns.CurrentRowIndex = grdIns.CurrentRowIndex + 1
            End If
            grdIns.Select(grdIns.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdGpo.KeyDown
        If (grdGpo.CurrentRowIndex <> -1) Then
            grdGpo.Select(grdGpo.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdGpo.KeyUp
        If (grdGpo.CurrentRowIndex <> -1) Then
            grdGpo.Select(grdGpo.CurrentRowIndex)
        End If
    End Sub

    Private Sub Proceso_grabar()
        ' Both keys are read from the DataViews at the grids' current row indexes, so each grid
        ' row index must address the same row in its bound view.
        strCveIns = CStr(davIns.Item(grdIns.CurrentRowIndex).Item("aCve"))
        strCveGpo = CStr(davGpo.Item(grdGpo.CurrentRowIndex).Item("aCve"))
        Try
            ' Only OpeIns_Gpo is changed, for the single row whose OpeIns_Cve matches.
            strIns = "UPDATE OpeIns " & _
                     "SET OpeIns_Gpo = @Gpo" & _
                     " WHERE OpeIns_Cve = @Cve"
            '
            dapIns.UpdateCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            strDatos = strIns
            ' PreparaStr trims both keys and turns a blank key into DBNull, so a group with an
            ' empty key clears OpeIns_Gpo. For example, " A1 " is sent as "A1" and "  " is sent as
            ' NULL.
            prmDatos = New SqlClient.SqlParameter() { _
                New SqlClient.SqlParameter("@Gpo", PreparaStr(strCveGpo)), _
                New SqlClient.SqlParameter("@Cve", PreparaStr(strCveIns))}

            Actualiza_datos()
            ' Actualiza_datos shows and absorbs its own errors, so bolBan tells whether the
            ' UPDATE ran.
            If bolBan Then
                ' Updates only the local view, so the grid shows the new group without reloading
                ' from the database.
                davIns.Item(grdIns.CurrentRowIndex).Item("aGpo") = strCveGpo
                Beep()
            End If

        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Insumos()
        Try
            ' Uses its own connection, cnnBDOpeIns, which is opened for the fill and closed in
            ' Finally.
            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns.Open()
            strIns = "SELECT OpeIns_Cve AS aCve, OpeIns_Des AS aDes, OpeIns_Gpo AS aGpo " & _
                     "FROM OpeIns"
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            dasIns = New DataSet
            dapIns.Fill(dasIns, "tabIns")
            datIns = dasIns.Tables("tabIns")
            ' If the Fill throws, davIns is not replaced and the grid keeps its earlier binding.
            If Not dasIns Is Nothing Then
                davIns = New DataView
                davIns = dasIns.Tables("tabIns").DefaultView
                grdIns.DataSource = davIns
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
            dasIns.Dispose()
            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
        End Try
        ' Runs after Finally, so it also runs after a failed load. In that case it counts whatever
        ' davIns held before; the initial empty DataView gives 0.
        lblTotIns.Text = davIns.Count.ToString
    End Sub

    Private Sub Exhibe_Grupos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' All columns of vwGpo are loaded, and grdGpo_Click and Proceso_grabar need an aCve
            ' column among them.
            strGpo = "SELECT * " & _
                     "FROM vwGpo"
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "tabGpo")
            datGpo = dasGpo.Tables("tabGpo")
            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("tabGpo").DefaultView
                grdGpo.DataSource = davGpo
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' As with the other list, the count shows the previous view if loading failed.
        lblTotGpo.Text = davGpo.Count.ToString
    End Sub

    Private Sub Actualiza_datos()
        ' Reset first, so that a true value left from an earlier call never signals success for
        ' this one.
        bolBan = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            ' With prmDatos set to Nothing, strDatos runs with no parameters.
            If Not prmDatos Is Nothing Then
                cmdDatos.Parameters.AddRange(prmDatos)
            End If
            ' Any failure here skips setting bolBan to true and is shown in a message box. The
            ' caller sees only bolBan, never an exception.
            cmdDatos.ExecuteNonQuery()
            bolBan = True
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As Object
        ' Leading and trailing spaces are ignored, so an all-space value counts as empty and
        ' becomes DBNull.Value.
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    Private Sub Tool_tips()
        ' vbCr splits each tooltip into two lines: one for row clicks and one for sorting by
        ' column header.
        ToolTip1.SetToolTip(Me.grdIns, "Click en registro para seleccionar insumo" & vbCr & "Click en columna para ordenar")
        ToolTip2.SetToolTip(Me.grdGpo, "Click en registro para grabar grupo, a insumo seleccionado." & vbCr & "Click en columna para ordenar")

    End Sub
End Class
