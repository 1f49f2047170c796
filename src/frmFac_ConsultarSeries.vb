' Lets the user browse series rows loaded from SQL Server, narrow them by name, series, client and
' provider, and pick one to hand back through module-level variables. Exhibe_grid runs one joined
' query at load and binds its default view, davSerie, to grdSerie. Every later filter change goes
' through Procesa_grid, which only rewrites davSerie.RowFilter and never returns to the database.
' Client and provider codes are checked by Leer_Cli and Leer_Prv, which need their connection
' already opened by the caller. Choosing a row copies aCve, aPed, aFecPed and aAduPed into mod*
' variables and closes the form, and printing passes the same filtered view to frmFac_ImpReportes.
Imports System.Data.SqlClient

Public Class frmFac_ConsultarSeries

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpeIns As New SqlConnection
    Private cnnBDOpePrv As New SqlConnection
    Private cnnBDOpeCli As New SqlConnection
    Private cnnBDOpeZon As New SqlConnection
    Private cnnBDPolPrv As New SqlConnection
    Private cnnBDPolSer As New SqlConnection
    Private cnnBDPolNom As New SqlConnection

    Private dapSerie As New SqlDataAdapter
    Private dasSerie As New DataSet
    Private cmdSerie As New SqlCommand
    Private strSerie As String
    ''' <summary>
    ''' This view is shared: the grid binds to it, Ejecuta_Proceso filters it, Asigna_campos reads
    ''' the chosen row from it and printing passes it on, so all of them see the same rows.
    ''' </summary>
    Private davSerie As New DataView
    Private datSerie As New DataTable

    Private dapIns As New SqlDataAdapter
    Private cmdIns As New SqlCommand
    Private darIns As SqlDataReader
    Private dasIns As New DataSet
    Private strIns As String

    Private dapPrv As New SqlDataAdapter
    Private cmdPrv As New SqlCommand
    Private darPrv As SqlDataReader
    Private dasPrv As New DataSet
    Private strPrv As String

    Private dapCli As New SqlDataAdapter
    Private cmdCli As New SqlCommand
    Private darCli As SqlDataReader
    Private dasCli As New DataSet
    Private strCli As String

    Private dapNom As New SqlDataAdapter
    Private cmdNom As New SqlCommand
    Private darNom As SqlDataReader
    Private dasNom As New DataSet
    ''' <summary>
    ''' On entry this holds the SQL text for Leer_NomOpe and Leer_NomPol, and those methods
    ''' overwrite it with the name they read, so it must be set again before each call.
    ''' </summary>
    Private strNom As String

    Private dapZon As New SqlDataAdapter
    Private cmdZon As New SqlCommand
    Private darZon As SqlDataReader
    Private dasZon As New DataSet
    Private strZon As String

    Private cmdFec As New SqlCommand
    Private strFec As String

    Private frmImp As New frmFac_ImpReportes
    Private claRegSeg As New claseRegistraSeguridad

    Private strFiltro As String
    Private strFilNombre As String
    Private strFilFecha As String
    Private strFilCli As String
    Private strFilPrv As String
    Private strFilSer As String
    Private strFilSta As String
    Private strFilSerie As String
    Private strFilOfi As String
    Private strFilZon As String
    Private strFilGpo As String

    Private strNomCli As String
    Private strNomPrv As String
    Private strNomSer As String
    Private strNomOfi As String
    Private strNomZon As String
    Private strNomGpo As String
    Private strFecha1 As String
    Private strFecha2 As String
    Private strCveIns As String
    Private strCvePrv As String
    Private strCveCli As String
    Private strNomIns As String
    Private strNomCom As String

    Private bolExisteCli As Boolean
    Private bolExistePrv As Boolean
    Private bolExisteSer As Boolean
    Private bolExisteNom As Boolean
    Private bolExisteZon As Boolean
    ''' <summary>
    ''' bolLoad stops the name and series boxes from refiltering while Load clears them. bLoad does
    ''' the same for the client and provider lookups, and it starts True.
    ''' </summary>
    Private bolLoad As Boolean

    Private datFecha1 As Date
    Private datFecha2 As Date
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private intI As Integer
    Private bLoad As Boolean = True

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmFac_ConsultarSeries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Cleared first, so closing the form without choosing a row leaves modClaveSerie empty.
        modClaveSerie = ""
        ' Both flags are raised only around Inicializar_filtros, so clearing the boxes neither
        ' filters nor queries before Exhibe_grid has loaded the data.
        bolLoad = True
        bLoad = True
        Inicializar_filtros()
        bolLoad = False
        bLoad = False
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()
        ' When modStaRep = 1, InsertarToolStripButton is off, though a double click on the grid
        ' still returns a row.
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If
        ' Index 0 makes printing default to modRep 62.
        cmbRep.SelectedIndex = 0

        Dim claLogo As claseLogoSierra
        Dim claResize As New claseResizeForm
        claResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdSerie
        claResize.ResizeGrid()
        CenterToScreen()

        claLogo = New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' A logo or icon that fails to load is ignored, so the form still opens.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch Excp As Exception
        End Try
        Try
            Icon = claLogo.clase_icon
        Catch Excp As Exception
        End Try
        txtNombre.Focus()
    End Sub

    Private Sub txtCli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCli.TextChanged
        ' The client is looked up only once the box holds MaxLength characters, whether typed or
        ' produced by the padding in txtCli_KeyDown. Leer_Cli needs cnnBDOpeCli open, which is why
        ' it is opened and closed around the call.
        If Not bLoad AndAlso Len(txtCli.Text) = txtCli.MaxLength Then
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCli.Open()
            strCveCli = txtCli.Text
            Leer_Cli()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
            ' A valid client applies the filter and moves focus to the provider box. An unknown
            ' one sets the error icon and keeps focus here for correction.
            If bolExisteCli Then
                ErrorProv.SetError(txtCli, "")
                Procesa_grid()
                txtPrv.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtCli, "No existe el cliente")
                txtCli.Focus()
            End If
        End If
    End Sub

    Private Sub txtCli_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtCli.Text) <> 0 Then
                ' Return or Down left-pads with zeros to 5 characters, e.g. "42" becomes "00042".
                ' That raises TextChanged, which looks the code up if its length equals MaxLength.
                txtCli.Text = StrDup(5 - Len(txtCli.Text), "0") & txtCli.Text
            Else
                txtCli.Focus()
            End If
        End If
    End Sub

    Private Sub txtCli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCli.KeyPress
        ' Enter, Tab and Escape characters are swallowed, and Enter and Escape are acted on in
        ' KeyDown and KeyUp. Any other character that is neither a digit nor a control key is
        ' rejected, so typed input is only digits.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCli_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyUp
        ' Up or Escape steps back to txtNombre, the field before the client in the focus order.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtNombre.Focus()
        End If
    End Sub

    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        ' Follows the client box's rule: the lookup runs at MaxLength characters, with cnnBDOpePrv
        ' opened here for Leer_Prv. A valid provider moves focus back to txtNombre.
        If Not bLoad AndAlso Len(txtPrv.Text) = txtPrv.MaxLength Then
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strCvePrv = txtPrv.Text
            Leer_Prv()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
            If bolExistePrv Then
                ErrorProv.SetError(txtPrv, "")
                Procesa_grid()
                txtNombre.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtPrv, "No existe el proveedor")
                txtPrv.Focus()
            End If
        End If
    End Sub

    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtPrv.Text) <> 0 Then
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") & txtPrv.Text
            Else
                txtPrv.Focus()
            End If
        End If
    End Sub

    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtPrv_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyUp
        ' Up or Escape returns to the client box.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCli.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The lookup dialog leaves its choice in modClaveCli. Assigning that to txtCli runs the normal
    ''' TextChanged validation, and an empty value only returns focus.
    ''' </summary>
    Private Sub mnuConCli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCli.Click
        Dim frmCli As New frmFac_ConsultaClientes
        frmCli.ShowDialog()
        If modClaveCli = "" Then
            txtCli.Focus()
        Else
            txtCli.Text = modClaveCli
        End If
    End Sub

    Private Sub mnuConPrv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConPrv.Click
        Dim frmPrv As New frmFac_ConsultarProv
        frmPrv.ShowDialog()
        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClavePrv
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Once loading is done, name and series edits refilter on every change.
        If Not bolLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub txtSerie_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSerie.TextChanged
        If Not bolLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not bolLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not bolLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub chkSta_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not bolLoad Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Handles both clicks and current-cell moves so the whole current row is highlighted. A value
    ''' of -1 means the view has no current row.
    ''' </summary>
    Private Sub grdSerie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSerie.CurrentCellChanged, grdSerie.Click
        If grdSerie.CurrentRowIndex <> -1 Then
            grdSerie.Select(grdSerie.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdSerie_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSerie.DoubleClick
        ' Copies the selected row's values out and closes, so the caller receives them only
        ' through the mod* variables.
        If grdSerie.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Filtering happens only in memory. Ejecuta_Proceso sets davSerie.RowFilter, and the total
    ''' label then shows the filtered row count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdSerie.DataSource = davSerie
        lblTot.Text = davSerie.Count.ToString
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Every clause is built first in DataView expression syntax. The name is a contains match,
        ' the series a prefix match, and client and provider exact matches, and single quotes are
        ' doubled so they stay inside the literal.
        strFilNombre = "(aNomIns LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        strFilSerie = "(aCve LIKE " & PreparaStr(txtSerie.Text & "*") & ")"
        strFilCli = "(aCli = " & PreparaStr(txtCli.Text) & ")"
        strFilPrv = "(aPrv = " & PreparaStr(txtPrv.Text) & ")"

        ' Only boxes with text add a clause, joined with AND, and with every box empty the filter
        ' is "" so all loaded rows show. Example: series "AB" and client "00042" give (aCve LIKE
        ' 'AB*') AND (aCli = '00042').
        strFiltro = ""

        If txtNombre.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If

        If txtSerie.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilSerie
            Else
                strFiltro = strFiltro & " AND " & strFilSerie
            End If
        End If

        If txtCli.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilCli
            Else
                strFiltro = strFiltro & " AND " & strFilCli
            End If
        End If

        If txtPrv.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilPrv
            Else
                strFiltro = strFiltro & " AND " & strFilPrv
            End If
        End If

        davSerie.RowFilter = strFiltro
        ' The same expression is published in modStrFiltro for use outside this form.
        modStrFiltro = strFiltro
    End Sub

    ''' <summary>
    ''' Runs whatever SQL is in strNom and replaces strNom with column 1 of the first row, or "" if
    ''' that column cannot be read as a string. bolExisteNom is set True when a row is read. Unlike
    ''' Leer_Cli and the others, it opens and closes its own connection.
    ''' </summary>
    Private Sub Leer_NomOpe()
        Try
            bolExisteZon = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdNom = New SqlCommand(strNom, cnnBDOpe)
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDOpe)
            darNom = cmdNom.ExecuteReader()
            If darNom.HasRows Then
                If darNom.Read() Then
                    Try
                        strNom = darNom.GetString(1).Trim
                    Catch Excp As Exception
                        strNom = ""
                    End Try
                    bolExisteNom = True
                End If
            End If
        Catch Excp As Exception
            MessageBox.Show(Excp.Message.ToString)
        Finally
            cmdNom.Dispose()
            dapNom.Dispose()
            darNom.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Does the same read through the connection string in modstrcnnBDPol. Here bolExisteNom is
    ''' cleared first, so afterwards it tells whether a row was found.
    ''' </summary>
    Private Sub Leer_NomPol()
        Try
            bolExisteNom = False
            cnnBDPolNom.ConnectionString = modstrcnnBDPol
            cnnBDPolNom.Open()
            cmdNom = New SqlCommand(strNom, cnnBDPolNom)
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDPolNom)
            darNom = cmdNom.ExecuteReader()
            If darNom.HasRows Then
                If darNom.Read() Then
                    Try
                        strNom = darNom.GetString(1).Trim
                    Catch Excp As Exception
                        strNom = ""
                    End Try
                    bolExisteNom = True
                End If
            End If
        Catch Excp As Exception
            MessageBox.Show(Excp.Message.ToString)
        Finally
            cmdNom.Dispose()
            dapNom.Dispose()
            darNom.Close()
            cnnBDPolNom.Close()
            cnnBDPolNom.Dispose()
        End Try
    End Sub

    Private Sub Inactivar_campos()
        grdSerie.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' CurrentRowIndex indexes davSerie, not the table, so the values come from the row as the
        ' grid shows it after filtering and sorting.
        modClaveSerie = davSerie(grdSerie.CurrentRowIndex)("aCve").ToString.Trim
        modPedImpX = davSerie(grdSerie.CurrentRowIndex)("aPed").ToString.Trim
        Try
            ' If aFecPed is null or CDate cannot parse it, modFecImpX becomes empty instead of
            ' raising an error. Otherwise it is rewritten as a short date in the current culture.
            modFecImpX = CDate(davSerie(grdSerie.CurrentRowIndex)("aFecPed").ToString.Trim).ToShortDateString
        Catch Excp As Exception
            modFecImpX = ""
        End Try
        modAduImpX = davSerie(grdSerie.CurrentRowIndex)("aAduPed").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdSerie, "Doble click en registro para insertar" & vbCr & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Loads all series with the OpeIns, OpePrv and OpeCli names in one query. Because these are
    ''' INNER JOINs, a series whose key has no matching row in any of those tables is not listed.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' The a-prefixed aliases are the column names that the row filter, Asigna_campos and
            ' the grid use, so renaming one here means changing them too.
            strSerie = "SELECT OpeSerie.OpeSerie_Cve AS aCve, OpeSerie.OpeSerie_Ins AS aIns, OpeSerie.OpeSerie_Prv AS aPrv, OpeSerie.OpeSerie_FacCom AS aFacCom, OpeSerie.OpeSerie_FecCom AS aFecCom, OpeSerie.OpeSerie_Ped AS aPed, OpeSerie.OpeSerie_FecPed AS aFecPed, OpeSerie.OpeSerie_Cli AS aCli, OpeSerie.OpeSerie_FacVta AS aFacVta, OpeSerie.OpeSerie_FecVta AS aFecVta, OpeSerie.OpeSerie_FecIns AS aFecIns, OpeSerie.OpeSerie_AduPed AS aAduPed, OpeIns.OpeIns_Des AS aNomIns, OpePrv.OpePrv_Nom AS aNomPrv, OpeCli.OpeCli_Nom AS aNomCli, OpeCli.OpeCli_NomCom AS aNomCom FROM  OpeSerie INNER JOIN OpeIns ON OpeSerie.OpeSerie_Ins = OpeIns.OpeIns_Cve INNER JOIN OpePrv ON OpeSerie.OpeSerie_Prv = OpePrv.OpePrv_Cve INNER JOIN OpeCli ON OpeSerie.OpeSerie_Cli = OpeCli.OpeCli_Cve ORDER BY OpeSerie_Cve"
            dapSerie.SelectCommand = New SqlCommand(strSerie, cnnBDOpe)
            dasSerie = New DataSet
            dapSerie.Fill(dasSerie, "tabSerie")
            datSerie = dasSerie.Tables("tabSerie")
            If Not dasSerie Is Nothing Then
                davSerie = New DataView
                ' The grid binds to the table's DefaultView, and that view keeps its reference to
                ' the filled table after the adapter, DataSet and connection are disposed below.
                davSerie = dasSerie.Tables("tabSerie").DefaultView
                grdSerie.DataSource = davSerie
            End If
        Catch Excp As Exception
            MessageBox.Show(Excp.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            dapSerie.Dispose()
            dasSerie.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' This runs even after a load error, showing the row count of whatever view davSerie
        ' holds.
        lblTot.Text = davSerie.Count.ToString
    End Sub

    ''' <summary>
    ''' Fills the name columns row by row, with one lookup per key. Leer_Ins, Leer_Prv and Leer_Cli
    ''' read through these three connections, so they are opened once before the loop and closed
    ''' after it.
    ''' </summary>
    Private Sub Cargar_Nombres()
        cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
        cnnBDOpeIns.Open()
        cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
        cnnBDOpePrv.Open()
        cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCli.Open()

        For intI = 0 To davSerie.Count - 1
            dr1 = dasSerie.Tables("tabSerie").Rows(intI)
            ' Each row has its own Try, so a failing row shows its message and the loop goes on. A
            ' null key becomes "", which PreparaParam turns into DBNull, so the lookup finds
            ' nothing and the names stay empty.
            Try
                Try
                    strCveIns = CStr(dr1("aIns"))
                Catch Excp As Exception
                    strCveIns = ""
                End Try
                Leer_Ins()
                dr1("aNomIns") = strNomIns

                Try
                    strCvePrv = CStr(dr1("aPrv"))
                Catch Excp As Exception
                    strCvePrv = ""
                End Try
                Leer_Prv()
                dr1("aNomPrv") = strNomPrv

                Try
                    strCveCli = CStr(dr1("aCli"))
                Catch Excp As Exception
                    strCveCli = ""
                End Try
                Leer_Cli()
                dr1("aNomCli") = strNomCli
                dr1("aNomCom") = strNomCom
            Catch Excp As Exception
                MessageBox.Show(Excp.Message.ToString)
            End Try
        Next

        cnnBDOpeIns.Close()
        cnnBDOpeIns.Dispose()
        cnnBDOpePrv.Close()
        cnnBDOpePrv.Dispose()
        cnnBDOpeCli.Close()
        cnnBDOpeCli.Dispose()
    End Sub

    ''' <summary>
    ''' Reads column 1 of the OpeIns row matching strCveIns into strNomIns, which is "" when no row
    ''' exists or the value is not a string. The caller must have cnnBDOpeIns open. Because the
    ''' query is SELECT *, ordinal 1 depends on the table's column order.
    ''' </summary>
    Private Sub Leer_Ins()
        Try
            strNomIns = ""
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpeIns)
            cmdIns.Parameters.AddWithValue("@Cve", PreparaParam(strCveIns))
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpeIns)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read() Then
                    Try
                        strNomIns = darIns.GetString(1).Trim
                    Catch Excp As Exception
                        strNomIns = ""
                    End Try
                End If
            End If
        Catch Excp As Exception
            MessageBox.Show(Excp.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads column 2 of the matching OpePrv row into strNomPrv and sets bolExistePrv only when a
    ''' row is read. The caller must have cnnBDOpePrv open.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            strNomPrv = ""
            bolExistePrv = False
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve"
            cmdPrv = New SqlCommand(strPrv, cnnBDOpePrv)
            cmdPrv.Parameters.AddWithValue("@Cve", PreparaParam(strCvePrv))
            dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader()
            If darPrv.HasRows Then
                If darPrv.Read() Then
                    Try
                        strNomPrv = darPrv.GetString(2).Trim
                    Catch Excp As Exception
                        strNomPrv = ""
                    End Try
                    bolExistePrv = True
                End If
            End If
        Catch Excp As Exception
            MessageBox.Show(Excp.Message.ToString)
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            darPrv.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads columns 2 and 25 of the matching OpeCli row into strNomCli and strNomCom, and each
    ''' becomes "" on its own if unreadable. bolExisteCli becomes True whenever a row is read, even
    ''' if both names failed.
    ''' </summary>
    Private Sub Leer_Cli()
        Try
            strNomCli = ""
            strNomCom = ""
            bolExisteCli = False
            strCli = "SELECT * FROM OpeCli WHERE OpeCli_Cve = @Cve"
            cmdCli = New SqlCommand(strCli, cnnBDOpeCli)
            cmdCli.Parameters.AddWithValue("@Cve", PreparaParam(strCveCli))
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDOpeCli)
            darCli = cmdCli.ExecuteReader()
            If darCli.HasRows Then
                If darCli.Read() Then
                    Try
                        strNomCli = darCli.GetString(2).Trim
                    Catch Excp As Exception
                        strNomCli = ""
                    End Try
                    Try
                        strNomCom = darCli.GetString(25).Trim
                    Catch Excp As Exception
                        strNomCom = ""
                    End Try
                    bolExisteCli = True
                End If
            End If
        Catch Excp As Exception
            MessageBox.Show(Excp.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            darCli.Close()
        End Try
    End Sub

    ''' <summary>
    ''' txtSerie is not cleared here, so its prefix filter survives a reset.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtCli.Text = ""
        txtPrv.Text = ""
        txtNombre.Text = ""
    End Sub

    ''' <summary>
    ''' Makes a row-filter string literal: quotes are doubled, then the value is trimmed and
    ''' wrapped, e.g. "O'B " becomes 'O''B'. Blank input returns the bare word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    Private Function PreparaParam(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' Inicializar_filtros fires the TextChanged handlers, and empty text does not reach
        ' MaxLength, so no lookup runs. The explicit Procesa_grid then refilters even when no box
        ' changed.
        Cursor.Current = Cursors.WaitCursor
        Inicializar_filtros()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        ' With no current row, the davSerie lookup throws, and the empty Catch keeps the form open
        ' with nothing returned.
        Try
            Asigna_campos()
            Close()
        Catch Excp As Exception
        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            ' modFiltros lists the active client and provider codes, each with its last looked-up
            ' name, separated by a comma and two spaces.
            modFiltros = ""

            If txtCli.Text <> "" Then
                If modFiltros = "" Then
                    modFiltros = txtCli.Text & " " & strNomCli.Trim
                Else
                    modFiltros = modFiltros & ",  " & txtCli.Text & " " & strNomCli.Trim
                End If
            End If

            If txtPrv.Text <> "" Then
                If modFiltros = "" Then
                    modFiltros = txtPrv.Text & " " & strNomPrv.Trim
                Else
                    modFiltros = modFiltros & ",  " & txtPrv.Text & " " & strNomPrv.Trim
                End If
            End If

            ' Combo positions 0 to 3 select modRep 62 to 65. Any other index keeps the previous
            ' modRep.
            Select Case cmbRep.SelectedIndex
                Case 0
                    modRep = 62
                Case 1
                    modRep = 63
                Case 2
                    modRep = 64
                Case 3
                    modRep = 65
            End Select

            ' The report gets the filtered view itself, so it prints the rows the grid shows.
            ' ShowDialog blocks until the report form closes, and then the form is disposed.
            modDataView = davSerie
            frmImp = New frmFac_ImpReportes
            frmImp.ShowDialog()
            frmImp.Dispose()

            ' Records the printed report, with the selected combo text, through Registra_seguridad
            ' with type "R".
            strTipo = "R"
            strActividad = "Reporte: Series.  Por " & cmbRep.SelectedItem
            Registra_seguridad()
        Catch Excp As Exception
            MessageBox.Show(Excp.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        ' Set outside the Try so the cursor is reset after an error too.
        Cursor.Current = Cursors.Default
    End Sub

End Class
