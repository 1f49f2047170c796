' Lets the user pick a key and description pair from one of several catalogs chosen by mTip, and
' leaves the choice in mCve and mDes when the form closes. For the listed mTip values, Exhibe_grid
' loads a database table into the grid. For the other values, Exhibe_grid first loads the
' OpeCarPor query, then Carga_Catalogo appends rows read from a CSV file in the TxtSat folder
' beside the executable. davCdx is the state these methods share: Exhibe_grid creates it,
' Carga_Catalogo adds to it, Ejecuta_Filtro filters it as txtDes changes, and Asignar_Campos reads
' the current row from it.
Imports System.Data.SqlClient
Imports System.IO

Public Class frmFac_CatSat

    ''' <summary>
    ''' Exhibe_grid sets the connection string and opens, closes and disposes this connection within
    ''' one call.
    ''' </summary>
    Dim cnnBDCdx As New SqlConnection()
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    ''' <summary>
    ''' Default view of the loaded table. Row counts, CSV rows, filtering and selection all go
    ''' through it, so Exhibe_grid must set it before any of those run.
    ''' </summary>
    Dim davCdx As New DataView

    ''' <summary>
    ''' strFiltro is rebuilt on every keystroke; leaving it empty clears RowFilter so all rows show.
    ''' </summary>
    Dim strFiltro As String, strFilDes As String

    Dim strArch As String
    Dim strLinea As String
    Dim strCve As String, strDes1 As String, strDes2 As String, strDes3 As String, strDes4 As String
    Dim intCRI As Integer
    Dim intI As Integer
    ''' <summary>
    ''' intK counts the CSV lines read so far. It starts at zero when the form is created, and the
    ''' first five lines are skipped.
    ''' </summary>
    Dim intK As Integer

    Private Sub frmFac_CatSat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Cleared first, so closing the form without choosing a row leaves both values empty.
        mCve = ""
        mDes = ""

        '03/04/2014
        Select Case mTip
            ' Each query aliases its columns to aCve and aDes1, so the grid, the filter and
            ' Asignar_Campos use the same names for every catalog.
            Case 1
                strCdx = "SELECT OpeCatEst_c_Cve AS aCve, OpeCatEst_c_Des1 AS aDes1 " & _
                        "FROM   OpeCatEst_c"
                Exhibe_grid()
                grdCdx.CaptionText = "CATALOGO  DE  ESTACIONES"
            Case 4
                strCdx = "SELECT OpeCatCvePro_c_Cve AS aCve, OpeCatCvePro_c_Des1 AS aDes1 " & _
                        "FROM   OpeCatCvePro_c"
                Exhibe_grid()
                grdCdx.CaptionText = "CATALOGO  DE  PRODUCTOS"
            Case 5
                strCdx = "SELECT OpeCatMatPel_c_Cve AS aCve, OpeCatMatPel_c_Des1 AS aDes1 " & _
                        "FROM   OpeCatMatPel_c"
                Exhibe_grid()
                grdCdx.CaptionText = "CATALOGO  DE  MATERIALES  PELIGROSOS"
            Case 8
                strCdx = "SELECT OpeCatFraAra_c_Cve AS aCve, OpeCatFraAra_c_Des1 AS aDes1 " & _
                        "FROM   OpeCatFraAra_c"
                Exhibe_grid()
                grdCdx.CaptionText = "CATALOGO  DE  FRACCIONES  ARANCELARIAS"
            Case 16
                strCdx = "SELECT OpeCatMun_c_Cve AS aCve, OpeCatMun_c_Des2 AS aDes1 " & _
                        "FROM   OpeCatMun_c"
                Exhibe_grid()
                grdCdx.CaptionText = "CATALOGO  DE  MUNICIPIOS"
            Case 17
                strCdx = "SELECT OpeCatCveUni_c_Cve AS aCve, OpeCatCveUni_c_Des1 AS aDes1 " & _
                        "FROM   OpeCatCveUni_c"
                Exhibe_grid()
                grdCdx.CaptionText = "CATALOGO  DE  UNIDADES"
            ' Here aCve is filled from the Des1 column rather than Cve, and rows come back sorted
            ' by it.
            Case 19
                strCdx = "SELECT OpeCatColCp_c_Des1 AS aCve, OpeCatColCp_c_Des2 AS aDes1 " & _
                        "FROM   OpeCatColCp_c ORDER BY OpeCatColCp_c_Des1 ASC"
                Exhibe_grid()
                grdCdx.CaptionText = "CATALOGO  DE  CODIGOS  POSTALES"
            Case 20
                strCdx = "SELECT OpeCatColCp_c_Cve AS aCve, OpeCatColCp_c_Des2 AS aDes1 " & _
                        "FROM   OpeCatColCp_c"
                Exhibe_grid()
                grdCdx.CaptionText = "CATALOGO  DE  COLONIAS"

            Case 22
                ' This case returns a third column, aDes2, with an accent-insensitive collation.
                ' The filter and Asignar_Campos use aDes2 instead of aDes1 only when mTip is 22.
                strCdx = "SELECT OpeCatColCp_c_Cve AS aCve, OpeCatColCp_c_Des1 AS aDes1, OpeCatColCp_c_Des2 COLLATE SQL_Latin1_General_CP1253_CI_AI AS aDes2 FROM OpeCatColCp_c ORDER BY OpeCatColCp_c_Cve ASC, OpeCatColCp_c_Des1 ASC"
                Exhibe_grid()
                grdCdx.CaptionText = "CATALOGO  DE  COLONIAS CARTA PORTE"
                ' Column widths and headers are adjusted only for this three-column case.
                Des1.Width = 80
                Des1.HeaderText = "CodigoPostal"
                Des2.Width = 495
                Des2.HeaderText = "   Descripción"

            ' Any other mTip gets its caption here, then OpeCarPor rows, then the CSV rows, so the
            ' grid shows both sources.
            Case Else
                Select Case mTip
                    Case 0
                        grdCdx.CaptionText = "CATALOGO  DE  PAISES"
                    Case 2
                        grdCdx.CaptionText = "CATALOGO  DE  TIPOS  DE  ESTACION"
                    Case 3
                        grdCdx.CaptionText = "CATALOGO  DE  UNIDAD  PESO"
                    Case 6
                        grdCdx.CaptionText = "CATALOGO  DE  EMBALAJES"
                    Case 7
                        grdCdx.CaptionText = "CATALOGO  DE  MONEDAS"
                    Case 8
                        grdCdx.CaptionText = "CATALOGO  PEDIMENTOS  DE  IMPORTACION"
                    Case 9
                        grdCdx.CaptionText = "CATALOGO  DE  TRANSPORTES"
                    Case 10
                        grdCdx.CaptionText = "CATALOGO  TIPOS  DE  PERMISO"
                    Case 11
                        grdCdx.CaptionText = "CATALOGO  AUTOTRANSPORTES"
                    Case 12
                        grdCdx.CaptionText = "CATALOGO  DE  SUBTIPOS  DE  REMOLQUES"
                    Case 13
                        grdCdx.CaptionText = "CATALOGO  DE  FIGURAS  TRANSPORTE"
                    Case 14
                        grdCdx.CaptionText = "CATALOGO  DE  PARTES  TRANSPORTE"
                    Case 15
                        grdCdx.CaptionText = "CATALOGO  DE  LOCALIDADES"
                    Case 18
                        grdCdx.CaptionText = "CATALOGO  DE  ESTADOS"
                End Select

                ' The aCve and aDes1 aliases give the DataTable the columns that Carga_Catalogo
                ' writes into.
                strCdx = "SELECT OpeCarPor_Cve AS aCve, OpeCarPor_Des1 AS aDes1 " & _
                        "FROM   OpeCarPor"
                Exhibe_grid()

                Carga_Catalogo()
                ' Recounted because Exhibe_grid set the label before the CSV rows were added.
                lblReg.Text = davCdx.Count.ToString
        End Select

        ' Focus goes to the search box so typing filters the grid at once.
        Me.ActiveControl = txtDes

        '-------[  Obtiene tamaño anterior de la forma  ] -----------
        Dim cf As New claseResizeForm
        ' The form is resized to the stored size first; mGrd is set to this grid before ResizeGrid
        ' is called.
        cf.ResizeForm(Me, mWidht, mHeight)

        '-------[  Reajusta la forma Formulario seleccionado  ] ---------------------
        mGrd = grdCdx
        '-------[  Asigma datos de grid y ajusta formato  ] --------------------------
        cf.ResizeGrid()
        Me.CenterToScreen()

        '-------[  Exhibe logo  ] --------------
        Dim cec As New claseLogoSierra
        cec.clase_ExhibeLogo()
        ' Errors from the logo and icon are swallowed, so the form still opens without them.
        Try
            PicLogo.Image = cec.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = cec.clase_icon
        Catch ex As Exception

        End Try
        txtDes.Focus()

    End Sub

    ''' <summary>
    ''' Fills table tabCdx from the query in strCdx, binds it to the grid and takes its DefaultView
    ''' as davCdx. On error the message shows, and davCdx keeps whatever view it held before.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try
            cnnBDCdx.ConnectionString = modstrcnnBDOpe
            cnnBDCdx.Open()

            dapCdx = New SqlDataAdapter(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")

            If Not dasCdx Is Nothing Then
                grdCdx.DataSource = dasCdx.Tables("tabCdx")
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number.ToString & " " & Err.Description, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            ' Runs on success and on failure. The filled table stays bound to the grid and davCdx,
            ' so it is still usable after the adapter and DataSet are disposed.
            dapCdx.Dispose()
            dasCdx.Dispose()

            cnnBDCdx.Close()
            cnnBDCdx.Dispose()

        End Try

        lblReg.Text = davCdx.Count.ToString

    End Sub

    ''' <summary>
    ''' Appends rows from a CSV file to davCdx. It skips the first five lines, splits each later
    ''' line on commas, and takes the key from field 0. Example: the line "ABC,Some text" adds aCve
    ''' "ABC" and aDes1 "Some text".
    ''' </summary>
    Private Sub Carga_Catalogo()

        ' CodeBase is a URI, so its path is unescaped before taking the directory, turning
        ' sequences such as %20 back into characters.
        strArch = Path.GetDirectoryName(Uri.UnescapeDataString(New UriBuilder(System.Reflection.Assembly.GetExecutingAssembly().CodeBase).Path))

        ' Only mTip values that reach the Case Else branch of the load handler call this method.
        Select Case mTip
            Case 0
                strArch = strArch & "\TxtSat\c_Pais.csv"
            Case 1
                strArch = strArch & "\TxtSat\c_Estaciones.csv"
            Case 2
                strArch = strArch & "\TxtSat\c_TipoEstacion.csv"
            Case 3
                strArch = strArch & "\TxtSat\c_ClaveUnidadPeso.csv"
            Case 4
                strArch = strArch & "\TxtSat\c_ClaveProdServCP.csv"
            Case 5
                strArch = strArch & "\TxtSat\c_MaterialPeligroso.csv"
            Case 6
                strArch = strArch & "\TxtSat\c_TipoEmbalaje.csv"
            Case 7
                strArch = strArch & "\TxtSat\c_Moneda.csv"
            Case 8
                strArch = strArch & "\TxtSat\c_FraccionArancelaria.csv"
            Case 9
                strArch = strArch & "\TxtSat\c_CveTransporte.csv"
            Case 10
                strArch = strArch & "\TxtSat\c_TipoPermiso.csv"
            Case 11
                strArch = strArch & "\TxtSat\c_ConfigAutoTransporte.csv"
            Case 12
                strArch = strArch & "\TxtSat\c_SubTipoRem.csv"
            Case 13
                strArch = strArch & "\TxtSat\c_FiguraTransporte.csv"
            Case 14
                strArch = strArch & "\TxtSat\c_ParteTransporte.csv"
            Case 15
                strArch = strArch & "\TxtSat\c_Localidad.csv"
            Case 16
                strArch = strArch & "\TxtSat\c_Municipio.csv"
            Case 17
                strArch = strArch & "\TxtSat\c_ClaveUnidad.csv"
            Case 18
                strArch = strArch & "\TxtSat\c_Estado.csv"
        End Select

        Try
            ' Uses VB file number 1 with FileOpen, EOF and LineInput, reading one text line per
            ' pass.
            FileOpen(1, strArch, OpenMode.Input)
            While Not EOF(1)
                strLinea = LineInput(1)
                intK += 1
                If intK <= 5 Then
                    GoTo Siquiente
                End If
                Dim arrPrima()
                ' Split ignores quotes, so every comma starts a new field.
                arrPrima = Split(strLinea, ",")

                Try
                    ' A line with too few fields throws on the index. The catch turns that into an
                    ' empty value.
                    strCve = arrPrima(0).Trim
                Catch ex As Exception
                    strCve = ""
                End Try

                Select Case mTip
                    ' These catalogs take their description from the third field. Example: "X,Y,Z"
                    ' gives aDes1 "Z".
                    Case 15, 16, 18
                        Try
                            strDes1 = arrPrima(2).Trim
                        Catch ex As Exception
                            strDes1 = ""
                        End Try

                    Case Else
                        Try
                            strDes1 = arrPrima(1).Trim
                        Catch ex As Exception
                            strDes1 = ""
                        End Try
                End Select

                ' Lines with an empty key are skipped.
                If strCve <> "" Then

                    Select Case mTip
                        Case 3
                            ' For unit weight, only keys of three characters or fewer are added.
                            ' Example: "KGM" is added and "ABCD" is not.
                            If Len(strCve) <= 3 Then
                                Try

                                    ' AddNew followed by EndEdit commits the new row to the table
                                    ' behind davCdx.
                                    Dim davNewRowView As DataRowView = davCdx.AddNew()
                                    davNewRowView.BeginEdit()
                                    davNewRowView("aCve") = strCve
                                    davNewRowView("aDes1") = strDes1

                                    davNewRowView.EndEdit()
                                Catch ex As Exception
                                    MessageBox.Show(ex.Message.ToString)
                                End Try

                            End If
                        Case Else
                            Try
                                Dim davNewRowView As DataRowView = davCdx.AddNew()
                                davNewRowView.BeginEdit()
                                davNewRowView("aCve") = strCve
                                davNewRowView("aDes1") = strDes1

                                davNewRowView.EndEdit()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message.ToString)
                            End Try
                    End Select


                End If
Siquiente:
            End While
            ' Any read error ends loading silently; rows already added stay in the grid.
            FileClose(1)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        ' CurrentRowIndex is -1 when the grid has no current row.
        If grdCdx.CurrentRowIndex <> -1 Then
            ' Highlights the whole current row instead of a single cell.
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex <> -1 Then
            Asignar_Campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads the current row by index from davCdx. The grid shows either the table, whose
    ''' DefaultView is davCdx, or davCdx itself, so the index lines up with the visible, filtered
    ''' rows.
    ''' </summary>
    Private Sub Asignar_Campos()

        Try
            mCve = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
        Catch ex As Exception
            mCve = ""
        End Try
        Try
            mDes = davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes1").ToString.Trim
            ' For mTip 22 the returned description is aDes2, replacing aDes1.
            If mTip = 22 Then
                mDes = davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes2").ToString.Trim
            End If

        Catch ex As Exception
            mDes = ""
        End Try
    End Sub

    Private Sub txtDes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDes.TextChanged
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Applies the filter and rebinds the grid to davCdx, so the displayed rows and
    ''' Asignar_Campos's index refer to the same filtered view.
    ''' </summary>
    Private Sub Procesa_grid()

        Ejecuta_Filtro()
        grdCdx.DataSource = davCdx

    End Sub

    Private Sub Ejecuta_Filtro()

        strFiltro = ""

        If txtDes.Text <> "" Then
            ' Wrapping the text in stars makes this a contains-match. Single quotes are doubled so
            ' the filter expression stays valid.
            strFilDes = "(aDes1 LIKE '*" & Replace(EscapaLike(txtDes.Text), "'", "''") & "*')"
            If mTip = 22 Then
                ' For mTip 22 this is a prefix match on aDes2 (trailing star only), quoted through
                ' PreparaStr. The argument always ends in "*", so PreparaStr never returns NULL
                ' here.
                strFilDes = "(aDes2 LIKE " & PreparaStr(EscapaLike(txtDes.Text) & "*") & ")"
            End If

            strFiltro = strFilDes
        End If

        ' An empty strFiltro removes any filter and shows every row.
        davCdx.RowFilter = strFiltro

    End Sub

    ''' <summary>
    ''' Returns the literal NULL for blank input. Otherwise it doubles quotes, trims and wraps the
    ''' value in single quotes. Example: " O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function


    ''' <summary>
    ''' Unlike the double-click, this does not check for a current row first. If there is none, the
    ''' Try blocks in Asignar_Campos leave mCve and mDes empty.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Asignar_Campos()
        Me.Close()
    End Sub
End Class
