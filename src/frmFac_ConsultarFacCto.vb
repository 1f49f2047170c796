' Lists invoice and sale-note documents from OpeDoc, joined with warehouse, client and agent data,
' and works out each document's subtotal, IVA, cost, gross profit and margin before handing the
' filtered list to a report form. The grid starts from a query limited to type 'W'. Calcular
' (Carga_Reporte) builds a SQL WHERE from the filter controls, reloads davCdx through Exhibe_grid
' and fills the computed columns with Carga_Subtotal2. Later control changes go through
' Procesa_grid, which only sets a RowFilter on davCdx and recomputes the total labels from the
' visible rows. The bLoad flag stops change events from filtering while setup code moves the
' controls, and the enabled state of the Calcular button tells Imprimir whether the view still
' matches the controls.
Imports System.Data.SqlClient
Public Class frmFac_ConsultarFacCto
    Dim claExhibeLogo As New claseExhibeLogo

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#Region " Declaración de objetos, variables "

    'Apertura de conexiones y objetos
    Private cnnBDOpe As New SqlClient.SqlConnection
    ''' <summary>
    ''' These connection fields are reused from call to call. The routine that opens one also closes
    ''' and disposes it in its Finally block, so every routine assigns modstrcnnBDOpe to
    ''' ConnectionString right before Open.
    ''' </summary>
    Private cnnBDOpeCdxIns As New SqlClient.SqlConnection
    Private cnnBDOpeCdx As New SqlClient.SqlConnection
    Private cnnBDOpeMov As New SqlClient.SqlConnection
    Private cnnBDOpeDat As New SqlClient.SqlConnection
    Private cnnBDOpeIns As New SqlClient.SqlConnection
    Private cnnBDOpeGpo As New SqlClient.SqlConnection
    Private cnnBDOpeSel As New SqlClient.SqlConnection
    Private cnnBDOpeFec As New SqlClient.SqlConnection
    Private cnnBDOpePrv As New SqlClient.SqlConnection

    'CREAR DATA ADAPTERS
    Private dapTip As New SqlClient.SqlDataAdapter
    Private dasTip As New DataSet
    Private cmdTip As New SqlClient.SqlCommand
    Private strTip As String
    Private davTip As New DataView
    Private datTip As New DataTable

    Private dapCli As New SqlClient.SqlDataAdapter
    Private cmdCli As New SqlClient.SqlCommand
    Private darCli As SqlClient.SqlDataReader
    Private dasCli As New DataSet
    Private strCli As String

    Private dapIns As New SqlClient.SqlDataAdapter
    Private dasIns As New DataSet
    Private cmdIns As New SqlClient.SqlCommand
    Private strIns As String
    Private davIns As New DataView
    Private darIns As SqlClient.SqlDataReader
    Private datIns As New DataTable

    Private dapPrv As New SqlClient.SqlDataAdapter
    Private dasPrv As New DataSet
    Private cmdPrv As New SqlClient.SqlCommand
    Private strPrv As String
    Private davPrv As New DataView
    Private datPrv As New DataTable

    Private dapFec As New SqlClient.SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlClient.SqlCommand
    Private strFec As String
    Private davFec As New DataView
    Private datFec As New DataTable

    Private dapCdx As New SqlClient.SqlDataAdapter 'defino un adaptador
    Private dasCdx As New DataSet 'defino un contenedo o cubu de datos
    Private cmdCdx As New SqlClient.SqlCommand 'defino un cmd para la conexion
    Private strCdx As String 'defino pasaporte a la base
    ''' <summary>
    ''' davCdx is replaced on every Exhibe_grid call with the DefaultView of the newly filled table.
    ''' The grid binding, the RowFilter, the totals and Asigna_campos all work on whichever view it
    ''' holds at the time.
    ''' </summary>
    Private davCdx As New DataView 'DEFINO LA VISTA
    Private datCdx As New DataTable 'DEFINO UNA TABLA
    Private darCdx As SqlClient.SqlDataReader
    Private davCdxA As DataView
    Private cmdSum As New SqlClient.SqlCommand 'defino un cmd para la conexion
    Private strSum As String

    Private dapMov As New SqlClient.SqlDataAdapter
    Private dasMov As New DataSet
    Private cmdMov As New SqlClient.SqlCommand
    Private strMov As String
    Private davMov As New DataView
    Private datMov As New DataTable
    Private darMov As SqlClient.SqlDataReader

    Private dapGpo As New SqlClient.SqlDataAdapter
    Private cmdGpo As New SqlClient.SqlCommand
    Private darGpo As SqlClient.SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String

    Private dapSel As New SqlClient.SqlDataAdapter
    Private cmdSel As New SqlClient.SqlCommand
    Private darSel As SqlClient.SqlDataReader
    Private dasSel As New DataSet
    Private strSel As String

    Private dapCdxIns As New SqlClient.SqlDataAdapter
    Private dasCdxIns As New DataSet
    Private cmdCdxIns As New SqlClient.SqlCommand
    Private strCdxIns As String
    Private davCdxIns As New DataView
    Private datCdxIns As New DataTable

    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    Private dapDatos As New SqlClient.SqlDataAdapter

    Private claRegSeg As New claseRegistraSeguridad

    Dim dr1, dr2 As DataRow

    Private bolExisteIns As Boolean
    Dim BolExisteBas As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteSel As Boolean
    Private bolExisteCli As Boolean

    ''' <summary>
    ''' True while Load or setup code changes the filter controls. The change handlers test it and
    ''' skip Procesa_grid, so no RowFilter is built against a view that is not ready.
    ''' </summary>
    Private bLoad As Boolean = True

    ''' <summary>
    ''' intI is a class field, not a local. Calcular_Totales, Carga_Subtotal2 and PicLogo_Click all
    ''' use it as their loop counter, and none of them calls another while its loop runs.
    ''' </summary>
    Dim intI, intJ, intReg, intMes, intKmes, intMax, intKont As Integer            'Contadores
    Dim decSub, decIva, decTot, decIvaIns, decMes, decAnu As Decimal    'Variables para subtotal, iva, total e iva de insumo
    Dim strClave, strGpoDes, strSelDes As String        'Clave, nombre de grpo y selección
    Dim strNomImg As String
    Dim strTip1, strTip2 As String
    Dim strFiltro, strFilNombre, strFilTip, strFilGpo, strFilIns, strFilNum As String    'Condicion de filtrado
    Dim strFilCam, strFilMes, strFilSel, strFilZro, strFilCli As String    'Condicion de filtrado
    Dim strClaveIns, strGpoCliDes, strNombre, strFilCto, strFilFecha, strFilRad As String    'Condicion de filtrado
    Dim strMsg, strFechaIni, strFechaFin As String
    Dim datFecha1, datFecha2 As Date, strFec1, strFec2, strFecha1, strFecha2 As String
    Dim strNomCli, strGpoCli, strFilGpoCli As String
    Dim strPsw, strCveIns, strCveMov, strCveGpo As String
    Dim decCto, decUti, decPor As Decimal
    Dim decCtoX, decPreX As Decimal


    ''' <summary>
    ''' Running totals of subtotal and cost. Carga_Subtotal2 builds them from the database sums, and
    ''' Calcular_Totales rebuilds them from the aSub and aCto columns of the filtered view. Both
    ''' feed lblFacTot, lblCtoTot and lblUtiBru.
    ''' </summary>
    Private decFacTot, decCtoTot As Decimal
    Private Respuesta As Object
    ''' <summary>
    ''' Set in Load from the grid's first table style, so that column sorting can be turned on.
    ''' </summary>
    Private Dg As System.Windows.Forms.DataGridTableStyle
    Private fs As System.IO.FileStream
    Private br As System.IO.BinaryReader


#End Region

    ''' <summary>
    ''' Clears the selection results, sets the filters up with bLoad raised, loads an initial grid,
    ''' then sizes, centres and decorates the form. The grid, the toolbar and the logo box must
    ''' already exist, so InitializeComponent has to run first.
    ''' </summary>
    Private Sub frmFac_ConsultarFacCto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' A caller that reads modClave after the form closes sees an empty key unless a row was
        ' chosen by double click or Insertar.
        modClaveIns = ""
        modClave = ""
        bLoad = True
        ' Inicializar_filtros sets the combo boxes, the check box and the date pickers. With bLoad
        ' still True, their change events do not filter.
        Inicializar_filtros()
        lblFacTot.Text = ""
        lblCtoTot.Text = ""
        lblUtiBru.Text = ""
        ' From here on, every filter control change goes through Procesa_grid.
        bLoad = False
        ' Loads only type 'W' documents, which gives the grid its columns. Each type condition
        ' built by Ejecuta_Filtro admits only F, K or Z. A filter change before Calcular therefore
        ' hides these rows and leaves the grid empty.
        strCdx = "SELECT     OpeDoc.OpeDoc_Cve AS aCve, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Num AS aNum, " & _
                      "OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Alo AS aAlo, " & _
                      "OpeDoc.OpeDoc_Ald AS aAld, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Dsc AS aDsc, OpeDoc.OpeDoc_Tca AS aTca, " & _
                      "OpeDoc.OpeDoc_Ies AS aIes, OpeDoc.OpeDoc_Iva AS aIva, OpeDoc.OpeDoc_Mon AS aMon, OpeDoc.OpeDoc_Ped AS aPed, " & _
                      "OpeDoc.OpeDoc_Fei AS aFei, OpeDoc.OpeDoc_Adu AS aAdu, 0.00 AS aSub, 0.00 AS aTot, OpeDoc.OpeDoc_Tiv AS aTiv, " & _
                      "OpeDoc.OpeDoc_Pol AS aPol, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, " & _
                      "OpeDoc.OpeDoc_Cc AS aCc, OpeAge.OpeAge_Nom AS aNag, OpeAlm.OpeAlm_Desc AS aNalm, " & _
                      "OpeDoc.OpeDoc_FePed AS aFePed, OpeDoc.OpeDoc_FeFei AS aFeFei, OpeDoc.OpeDoc_FeAdu AS aFeAdu, " & _
                      "OpeDoc.OpeDoc_FeCadOri AS aCadOri, OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, " & _
                      "OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, " & _
                      "OpeDoc.OpeDoc_FeSer AS aFeSer, OpeDoc.OpeDoc_FeImp AS aFeImp, OpeDoc.OpeDoc_FeSta AS aFeSta, " & _
                      "OpeDoc.OpeDoc_FeCanc AS aFeCanc, 0.00 AS aCto, 0.00 AS aUti, 0.00 AS aPor, OpeCli.OpeCli_Gpo AS aGpo, " & _
                      "OpeCli.OpeCli_Sel AS aSel, OpeCli.OpeCli_Cta AS aCta, OpeCli.OpeCli_CtaNom AS aNoc " & _
                    "FROM        OpeDoc INNER JOIN " & _
                                                "OpeAlm ON OpeDoc.OpeDoc_Alo = OpeAlm.OpeAlm_Clave INNER JOIN " & _
                      "OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve LEFT OUTER JOIN " & _
                      "OpeAge ON OpeDoc.OpeDoc_Age = OpeAge.OpeAge_Cve " & _
                    "WHERE OpeDoc.OpeDoc_Tip = " & PreparaStr("W")
        Exhibe_grid()   'Despliega la información en el grid

        Tool_tips()

        modStrSort = ""
        strGpoDes = ""
        strSelDes = ""
        modNomGpo = ""
        ' With modStaRep equal to 1, the Insertar button is disabled. Double click still returns a
        ' key.
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If
        ' Throws if the designer defined no table style for grdCdx, because index 0 must exist.
        Dg = grdCdx.TableStyles(0)
        Me.Text = "Sistema de Facturación - Imprimir Facturas y Costo"
        Dg.AllowSorting = True
        fraUpc.Visible = True

        ' The resize helper scales the form to mWidht and mHeight. It resizes the grid held in
        ' mGrd, so mGrd has to be set before ResizeGrid.
        Dim cResizeForm As New claseResizeForm
        cResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        cResizeForm.ResizeGrid()
        Me.CenterToScreen()
        ' A second logo class. If its image loads, it replaces the picture set at the top of Load.
        ' Failures are ignored, and the earlier picture or icon stays.
        Dim cExhibeLogo As claseLogoSierra
        cExhibeLogo = New claseLogoSierra
        cExhibeLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = cExhibeLogo.clase_picLogo1c
        Catch ae As Exception
        End Try
        Try
            Me.Icon = cExhibeLogo.clase_icon
        Catch ae As Exception
        End Try
        txtNombre.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the report from the database using the current filters. It resets the cost filter,
    ''' regenerates the SQL WHERE, reloads the view and computes every row's figures. It then
    ''' disables Calcular, which marks the view as current for Imprimir.
    ''' </summary>
    Private Sub Carga_Reporte()
        ' Moving the sign to index 0 before Asignar_strFiltro2 keeps the cost condition out of the
        ' SQL. Cost can only be filtered afterwards through the view, once aCto holds real values.
        ' Outside setup this change also fires cmbSigno_SelectedIndexChanged, which filters the
        ' old view first.
        Me.cmbSigno.SelectedIndex = 0
        Me.txtCto.Text = ""
        ' fraSigno starts disabled in Inicializar_filtros and is enabled only here. Before a
        ' calculation every aCto is 0.00, so a cost filter would mean nothing.
        Me.fraSigno.Enabled = True
        Asignar_strFiltro2()
        ' Same column list as the Load query, with computed columns (aSub, aTot, aCto, aUti, aPor)
        ' returned as 0.00 placeholders for Carga_Subtotal2 to fill. The WHERE now comes from
        ' strFiltro, built by Asignar_strFiltro2 with real table column names.
        strCdx = "SELECT     OpeDoc.OpeDoc_Cve AS aCve, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Num AS aNum, " & _
                          "OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Alo AS aAlo, " & _
                          "OpeDoc.OpeDoc_Ald AS aAld, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Dsc AS aDsc, OpeDoc.OpeDoc_Tca AS aTca, " & _
                          "OpeDoc.OpeDoc_Ies AS aIes, OpeDoc.OpeDoc_Iva AS aIva, OpeDoc.OpeDoc_Mon AS aMon, OpeDoc.OpeDoc_Ped AS aPed, " & _
                          "OpeDoc.OpeDoc_Fei AS aFei, OpeDoc.OpeDoc_Adu AS aAdu, 0.00 AS aSub, 0.00 AS aTot, OpeDoc.OpeDoc_Tiv AS aTiv, " & _
                          "OpeDoc.OpeDoc_Pol AS aPol, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, " & _
                          "OpeDoc.OpeDoc_Cc AS aCc, OpeAge.OpeAge_Nom AS aNag, OpeAlm.OpeAlm_Desc AS aNalm, " & _
                          "OpeDoc.OpeDoc_FePed AS aFePed, OpeDoc.OpeDoc_FeFei AS aFeFei, OpeDoc.OpeDoc_FeAdu AS aFeAdu, " & _
                          "OpeDoc.OpeDoc_FeCadOri AS aCadOri, OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, " & _
                          "OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, " & _
                          "OpeDoc.OpeDoc_FeSer AS aFeSer, OpeDoc.OpeDoc_FeImp AS aFeImp, OpeDoc.OpeDoc_FeSta AS aFeSta, " & _
                          "OpeDoc.OpeDoc_FeCanc AS aFeCanc, 0.00 AS aCto, 0.00 AS aUti, 0.00 AS aPor, OpeCli.OpeCli_Gpo AS aGpo, " & _
                          "OpeCli.OpeCli_Sel AS aSel, OpeCli.OpeCli_Cta AS aCta, OpeCli.OpeCli_CtaNom AS aNoc " & _
                        "FROM        OpeDoc INNER JOIN " & _
                                                    "OpeAlm ON OpeDoc.OpeDoc_Alo = OpeAlm.OpeAlm_Clave INNER JOIN " & _
                          "OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve LEFT OUTER JOIN " & _
                          "OpeAge ON OpeDoc.OpeDoc_Age = OpeAge.OpeAge_Cve " & _
                        "WHERE  " & strFiltro

        ' The order matters: the view must be reloaded before Carga_Subtotal2 walks its rows and
        ' writes the computed columns.
        Exhibe_grid()   'Despliega la información en el grid
        Carga_Subtotal2()
        CalcularToolStripButton1.Enabled = False
    End Sub


    ''' <summary>
    ''' Maps the type combo to one or two type letters: 0 gives F, 1 gives K, 2 gives F and K. Any
    ''' other index leaves strTip1 and strTip2 unchanged.
    ''' </summary>
    Private Sub Asignar_Tipo()
        Select Case cmbTipo.SelectedIndex
            Case 0
                strTip1 = "F"
                strTip2 = ""
            Case 1
                strTip1 = "K"
                strTip2 = ""
            Case 2
                strTip1 = "F"
                strTip2 = "K"
        End Select
    End Sub

    'Procedimientos para ejecutar filtros
    Private Sub chkUpc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUpc.CheckedChanged
        ' Outside setup, a filter change reapplies the view filter at once. Habilita_ImpCalc runs
        ' even during setup and re-enables Calcular, which tells Imprimir that the figures no
        ' longer match the controls.
        If Not bLoad Then
            Procesa_grid()
        End If
        Habilita_ImpCalc()
    End Sub
    ''' <summary>
    ''' The name box uses the same pattern: filter at once outside setup, and always mark the
    ''' calculation as stale.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If
        Habilita_ImpCalc()
    End Sub

    ''' <summary>
    ''' Start date change. Same pattern as the other filter controls.
    ''' </summary>
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If Not bLoad Then
            Procesa_grid()
        End If
        Habilita_ImpCalc()
    End Sub
    ''' <summary>
    ''' End date change. Same pattern as the other filter controls.
    ''' </summary>
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If Not bLoad Then
            Procesa_grid()
        End If
        Habilita_ImpCalc()

    End Sub

    ''' <summary>
    ''' Type combo change. Same pattern as the other filter controls.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        If Not bLoad Then
            Procesa_grid()
        End If
        Habilita_ImpCalc()
    End Sub


#Region " Procedimientos locales "

    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.CurrentCellChanged, grdCdx.Click
        ' Selects the whole current row on click and whenever the current cell moves, including
        ' the moves that Carga_Subtotal2 makes. CurrentRowIndex is -1 when the grid has no rows.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    'Selecciona un elemento para asignarlo a una variable y cerrar la ventana
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        ' Returns the chosen document key through modClave and closes the form. Nothing happens
        ' when no row is current.
        If grdCdx.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    'Procedimientos para ejecutar filtros
    Private Sub Procesa_grid()
        ' Rebinding the grid to davCdx after the filter step shows the newly filtered view.
        Ejecuta_Filtro()                 'Procedimientos para aplicar filtros
        grdCdx.DataSource = davCdx
    End Sub

    'Aplica los criterios de filtro
    Private Sub Ejecuta_Filtro()
        ' Empty or non-numeric text in the cost box becomes 0. The box is then rewritten in
        ' two-decimal form, for example "1500" becomes "1,500.00".
        Try
            decCtoX = CDec(txtCto.Text)
        Catch ae As Exception
            decCtoX = 0
        End Try
        txtCto.Text = Format(decCtoX, "#,##0.00").ToString

        strTip = "F"
        'Condiciones de filtrado
        strFilNombre = "(aNom LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        ' The sign combo's text is pasted in as the comparison operator. For example, ">" with
        ' cost 500 gives "(aCto >'500')". PreparaStr("0") returns "'0'", not NULL.
        strFilCto = "(aCto " & cmbSigno.SelectedItem & PreparaStr(CStr(decCtoX)) & ")"
        ' The group code is inserted without quotes. The condition is added below only when
        ' strCveGpo holds a code found by txtGpo_TextChanged.
        strFilGpo = "(aGpo = " & txtGpo.Text & ")"

        ' Index 0 keeps type F, 1 keeps K and 2 keeps both. Checking chkUpc also admits type Z.
        Select Case cmbTipo.SelectedIndex
            Case 0
                If chkUpc.Checked Then
                    strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("Z") & ")"
                Else
                    strFilTip = "(aTip = " & PreparaStr("F") & ")"
                End If
            Case 1
                If chkUpc.Checked Then
                    strFilTip = "(aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("Z") & ")"
                Else
                    strFilTip = "(aTip = " & PreparaStr("K") & ")"
                End If
            Case 2
                If chkUpc.Checked Then
                    strFilTip = "(aTip = " & PreparaStr("F") & " OR " & _
                                             " aTip = " & PreparaStr("K") & " OR " & _
                                             " aTip = " & PreparaStr("Z") & ")"
                Else
                    strFilTip = "(aTip = " & PreparaStr("F") & " OR " & _
                                             " aTip = " & PreparaStr("K") & ")"
                End If
        End Select


        ' With chkUpc checked, a Z condition is built that compares aNum with modCliPub: 0
        ' excludes that client, 1 requires it, 2 ignores it. strFiltro never includes strFilZro.
        If chkUpc.Checked Then
            Select Case cmbTipo.SelectedIndex
                Case 0
                    strFilZro = "(aTip = " & PreparaStr("Z") & " AND " & _
                                              "aNum <> " & PreparaStr(modCliPub) & ")"
                Case 1
                    strFilZro = "(aTip = " & PreparaStr("Z") & " AND " & _
                                              "aNum = " & PreparaStr(modCliPub) & ")"
                Case 2
                    strFilZro = "(aTip = " & PreparaStr("Z") & ")"
            End Select
        Else
            strFilZro = ""
        End If

        ' yyyyMMdd strings kept in fields. The view filter below uses the short date text of each
        ' picker instead.
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' Both ends are inclusive and compare aFec against the pickers' short date strings.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND " & _
                                    "aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        'Condiciones de filtrado
        strFiltro = ""
        ' Conditions are joined with AND in a fixed order: name, type, date, cost, group. Name is
        ' added only when the box is not empty, and cost only when a sign other than index 0 is
        ' chosen.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If strFiltro = "" Then
            strFiltro = strFilTip
        Else
            strFiltro = strFiltro & " AND " & strFilTip
        End If
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If
        If cmbSigno.SelectedIndex > 0 Then
            If strFiltro = "" Then
                strFiltro = strFilCto
            Else
                strFiltro = strFiltro & " AND " & strFilCto
            End If
        End If
        If strFiltro = "" Then
            If strCveGpo <> "" Then
                strFiltro = strFilGpo
            End If
        Else
            If strCveGpo <> "" Then
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If
        ' Filters the already loaded view in memory. No query runs, so aCto and aSub hold whatever
        ' the last Carga_Subtotal2 computed.
        davCdx.RowFilter = strFiltro
        lblNumFac.Text = davCdx.Count.ToString
        ' Totals cover only the rows that pass the filter. For example, with a visible subtotal of
        ' 1,000.00 and cost of 750.00, lblUtiBru shows 250.00.
        Calcular_Totales()
        lblFacTot.Text = Format(decFacTot, "#,##0.00").ToString
        lblCtoTot.Text = Format(decCtoTot, "#,##0.00").ToString
        decUti = decFacTot - decCtoTot
        lblUtiBru.Text = Format(decUti, "#,##0.00").ToString
        ' The finished filter is published in modStrFiltro for other forms.
        modStrFiltro = strFiltro
    End Sub
    ''' <summary>
    ''' Sums aSub and aCto over the visible rows of davCdx. Each addition has its own Try, so a row
    ''' whose value cannot be added is skipped for that column only.
    ''' </summary>
    Private Sub Calcular_Totales()
        decFacTot = 0.0#
        decCtoTot = 0.0#
        For intI = 0 To davCdx.Count - 1
            Try
                decFacTot = decFacTot + davCdx.Item(intI).Item("aSub")
            Catch ae As Exception
            End Try
            Try
                decCtoTot = decCtoTot + davCdx.Item(intI).Item("aCto")
            Catch ae As Exception
            End Try
        Next

    End Sub

    'Aplica los criterios de filtro
    Private Sub Asignar_strFiltro()
        ' Builds strFiltro in DataView syntax, like Ejecuta_Filtro, but a leading "*" in the name
        ' box is dropped and the name is wrapped in % wildcards. The group condition is never
        ' added here.
        strTip = "F"
        strNombre = ""
        Try
            decCtoX = CDec(txtCto.Text)
        Catch ae As Exception
            decCtoX = 0
        End Try
        txtCto.Text = Format(decCtoX, "#,##0.00").ToString

        ' A leading asterisk is removed before trimming, so "*abc" and "abc" give the same
        ' pattern, '%abc%'.
        If Len(txtNombre.Text) > 0 Then
            If Mid(txtNombre.Text, 1, 1) = "*" Then
                strNombre = Mid(txtNombre.Text, 2).Trim
            Else
                strNombre = txtNombre.Text.Trim
            End If
        End If
        strFilNombre = "(aNom LIKE " & PreparaStr("%" & strNombre & "%") & ")"
        strFilCto = "(aCto " & cmbSigno.SelectedItem & PreparaStr(CStr(decCtoX)) & ")"

        Select Case cmbTipo.SelectedIndex
            Case 0
                If chkUpc.Checked Then
                    strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("Z") & ")"
                Else
                    strFilTip = "(aTip = " & PreparaStr("F") & ")"
                End If
            Case 1
                If chkUpc.Checked Then
                    strFilTip = "(aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("Z") & ")"
                Else
                    strFilTip = "(aTip = " & PreparaStr("K") & ")"
                End If
            Case 2
                If chkUpc.Checked Then
                    strFilTip = "(aTip = " & PreparaStr("F") & " OR " & _
                                             " aTip = " & PreparaStr("K") & " OR " & _
                                             " aTip = " & PreparaStr("Z") & ")"
                Else
                    strFilTip = "(aTip = " & PreparaStr("F") & " OR " & _
                                             " aTip = " & PreparaStr("K") & ")"
                End If
        End Select


        If chkUpc.Checked Then
            Select Case cmbTipo.SelectedIndex
                Case 0
                    strFilZro = "(aTip = " & PreparaStr("Z") & " AND " & _
                                              "aNum <> " & PreparaStr(modCliPub) & ")"
                Case 1
                    strFilZro = "(aTip = " & PreparaStr("Z") & " AND " & _
                                              "aNum = " & PreparaStr(modCliPub) & ")"
                Case 2
                    strFilZro = "(aTip = " & PreparaStr("Z") & ")"
            End Select
        Else
            strFilZro = ""
        End If

        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND " & _
                                    "aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        'Condiciones de filtrado
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If strFiltro = "" Then
            strFiltro = strFilTip
        Else
            strFiltro = strFiltro & " AND " & strFilTip
        End If
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If
        If cmbSigno.SelectedIndex > 0 Then
            If strFiltro = "" Then
                strFiltro = strFilCto
            Else
                strFiltro = strFiltro & " AND " & strFilCto
            End If
        End If
    End Sub

    'Aplica los criterios de filtro
    Private Sub Asignar_strFiltro2()
        ' Builds the SQL WHERE for Carga_Reporte. Name, type and date refer to OpeDoc columns
        ' directly, because the query's column aliases cannot be used there.
        strTip = "F"
        strNombre = ""
        Try
            decCtoX = CDec(txtCto.Text)
        Catch ae As Exception
            decCtoX = 0
        End Try
        txtCto.Text = Format(decCtoX, "#,##0.00").ToString

        ' A leading asterisk is removed and the rest trimmed. For example, "*abc" becomes the LIKE
        ' pattern '%abc%'.
        If Len(txtNombre.Text) > 0 Then
            If Mid(txtNombre.Text, 1, 1) = "*" Then
                strNombre = Mid(txtNombre.Text, 2).Trim
            Else
                strNombre = txtNombre.Text.Trim
            End If
        End If
        strFilNombre = "(OpeDoc.OpeDoc_Nom LIKE " & PreparaStr("%" & strNombre & "%") & ")"
        ' Refers to the alias aCto, which the SQL WHERE cannot resolve. Carga_Reporte sets the
        ' sign to index 0 first, so this condition is never appended on that path.
        strFilCto = "(aCto " & cmbSigno.SelectedItem & PreparaStr(CStr(decCtoX)) & ")"

        Select Case cmbTipo.SelectedIndex
            Case 0
                If chkUpc.Checked Then
                    strFilTip = "(OpeDoc.OpeDoc_Tip = " & PreparaStr("F") & " OR OpeDoc.OpeDoc_Tip = " & PreparaStr("Z") & ")"
                Else
                    strFilTip = "(OpeDoc.OpeDoc_Tip = " & PreparaStr("F") & ")"
                End If
            Case 1
                If chkUpc.Checked Then
                    strFilTip = "(OpeDoc.OpeDoc_Tip = " & PreparaStr("K") & " OR OpeDoc.OpeDoc_Tip = " & PreparaStr("Z") & ")"
                Else
                    strFilTip = "(OpeDoc.OpeDoc_Tip = " & PreparaStr("K") & ")"
                End If
            Case 2
                If chkUpc.Checked Then
                    strFilTip = "(OpeDoc.OpeDoc_Tip = " & PreparaStr("F") & " OR " & _
                                             " OpeDoc.OpeDoc_Tip = " & PreparaStr("K") & " OR " & _
                                             " OpeDoc.OpeDoc_Tip = " & PreparaStr("Z") & ")"
                Else
                    strFilTip = "(OpeDoc.OpeDoc_Tip = " & PreparaStr("F") & " OR " & _
                                             " OpeDoc.OpeDoc_Tip = " & PreparaStr("K") & ")"
                End If
        End Select


        If chkUpc.Checked Then
            Select Case cmbTipo.SelectedIndex
                Case 0
                    strFilZro = "(OpeDoc.OpeDoc_Tip = " & PreparaStr("Z") & " AND " & _
                                              "OpeDoc.OpeDoc_Num <> " & PreparaStr(modCliPub) & ")"
                Case 1
                    strFilZro = "(OpeDoc.OpeDoc_Tip = " & PreparaStr("Z") & " AND " & _
                                              "OpeDoc.OpeDoc_Num = " & PreparaStr(modCliPub) & ")"
                Case 2
                    strFilZro = "(OpeDoc.OpeDoc_Tip = " & PreparaStr("Z") & ")"
            End Select
        Else
            strFilZro = ""
        End If


        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        ' Compares OpeDoc_Fec with yyyyMMdd literals, from the start date to the end date, both
        ' inclusive.
        strFilFecha = "(OpeDoc.OpeDoc_Fec >= " & PreparaStr(strFecha1) & " AND " & _
                                    "OpeDoc.OpeDoc_Fec <= " & PreparaStr(strFecha2) & ")"
        'Condiciones de filtrado
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If strFiltro = "" Then
            strFiltro = strFilTip
        Else
            strFiltro = strFiltro & " AND " & strFilTip
        End If
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If
        If cmbSigno.SelectedIndex > 0 Then
            If strFiltro = "" Then
                strFiltro = strFilCto
            Else
                strFiltro = strFiltro & " AND " & strFilCto
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the document key of the current grid row. The grid is bound to davCdx, so its row
    ''' index addresses the same row in the view. With no current row, the index is -1 and the
    ''' lookup throws.
    ''' </summary>
    Private Sub Asigna_campos()
        modClave = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub

    'Información para el controlador TollTips
    Private Sub Tool_tips()
        ' Chr(13) splits the tooltip over two lines.
        ToolTip1.SetToolTip(Me.grdCdx, "Doble click en registro para insertar" & Chr(13) & _
                                           "Click en columna para ordenar")
    End Sub

    'Despliega información en el grid
    Private Sub Exhibe_grid()
        ' Runs whatever query strCdx holds and rebinds the grid to the new table's DefaultView.
        ' Any previous RowFilter is therefore dropped. Errors are shown in a message box, and the
        ' grid keeps its old view.
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter, the data set and the connection are released after each load. The
            ' DataTable reached through davCdx stays in use by the grid.
            dapCdx.Dispose() 'se libera de las memoria por el metodo Dispose()
            dasCdx.Dispose() 'El cubo de datos deja de estar disponible
            cnnBDOpe.Close() 'Cierre formal la conexion
            cnnBDOpe.Dispose() 'Se libera la memoria que ocupa la conexión
        End Try
        ' lblNumFac shows the row count of the new, unfiltered view.
        lblNumFac.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Runs the query in strGpo. If at least one row comes back, it takes column 1 of the first
    ''' row, trimmed, as strGpoDes and sets bolExisteGpo. A null or non-text value leaves the
    ''' description empty.
    ''' </summary>
    Private Sub Leer_Gpo()
        bolExisteGpo = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader

            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strGpoDes = darGpo.GetString(1).Trim
                    Catch ae As Exception
                        strGpoDes = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If
        Catch e As Exception
            MessageBox.Show(e.Message.ToString)
        Finally
            cmdGpo.Dispose()    'se libera de las memoria por el metodo Dispose()
            dapGpo.Dispose()    'se libera de las memoria por el metodo Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()      'Libera el objeto DataReader y la conexiòn Cerrar_Conexion()
            cnnBDOpe.Close()    'Cierre formal la conexion
            cnnBDOpe.Dispose()  'Se libera la memoria que ocupa la conexión
        End Try
    End Sub

    ''' <summary>
    ''' Limits both date pickers to the range between the earliest and latest OpeDoc_Fec of type F
    ''' or K, then sets the start picker to the earliest date and the end picker to the latest. Any
    ''' failure is swallowed, and the pickers keep what they had.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()

            strFec = "SELECT MIN(OpeDoc_Fec) FROM OpeDoc " & _
                     "WHERE OpeDoc_Tip = " & PreparaStr("F") & " OR OpeDoc_Tip = " & PreparaStr("K")

            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                ' With no matching rows, MIN returns NULL, CDate fails, and today's date is used.
                ' The MAX query below behaves the same way.
                datFecha1 = CDate(cmdFec.ExecuteScalar())
            Catch ae As Exception
                datFecha1 = Today
            End Try

            strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc " & _
                     "WHERE OpeDoc_Tip = " & PreparaStr("F") & " OR OpeDoc_Tip = " & PreparaStr("K")

            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = CDate(cmdFec.ExecuteScalar())
            Catch ae As Exception
                datFecha2 = Today
            End Try

            ' Setting the picker text below fires ValueChanged. During setup bLoad is True, but
            ' from NuevoToolStripButton the handlers filter.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2

            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch e As Exception
        Finally
            cnnBDOpeFec.Close()    'Cierre formal la conexion
            cnnBDOpeFec.Dispose()  'Se libera la memoria que ocupa la conexión
        End Try
    End Sub

    ''' <summary>
    ''' For every row of the freshly loaded view, it queries vwMov for the document's summed aExt
    ''' (subtotal) and aExc (cost). It then writes subtotal, IVA, total, cost, profit and margin
    ''' into the in-memory row and adds to the grand totals. Nothing is written back to the
    ''' database.
    ''' </summary>
    Private Sub Carga_Subtotal2()
        'Carga subtotal y total en CDxCobrar
        If davCdx.Count > 0 Then
            intMax = davCdx.Count
            Parametros_ProgressBar()
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            decFacTot = 0.0#
            decCtoTot = 0.0#
            For intI = 0 To davCdx.Count - 1
                ' Moving the grid's current row to each index in turn scrolls the grid and drives
                ' the progress bar. The reads below use CurrentRowIndex, which equals intI.
                grdCdx.CurrentRowIndex = intI
                grdCdx.UnSelect(intI)
                PBar1.PerformStep()

                Try
                    strClave = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
                Catch ae As Exception
                    strClave = ""
                End Try
                Try
                    decIvaIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIva")
                Catch ae As Exception
                    decIvaIns = 0.0#
                End Try
                Try
                    strTip = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTip").ToString.Trim
                Catch ae As Exception
                    strTip = ""
                End Try

                ' One query per document, keyed on aCve. A SUM over no rows gives NULL, the
                ' assignment fails, and the subtotal becomes 0.
                strSum = "SELECT SUM(aExt) FROM vwMov WHERE aCve = " & PreparaStr(strClave)
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpeCdxIns)
                Try
                    decSub = cmdSum.ExecuteScalar()
                Catch ae As Exception
                    decSub = 0.0#
                End Try
                decFacTot = decFacTot + decSub
                ' IVA is zeroed for type Z documents and for documents with no subtotal. Total is
                ' subtotal plus IVA, so 1,000.00 with IVA 160.00 gives 1,160.00.
                If strTip = "Z" Or decSub = 0.0# Then 'Ajuste de iva para situaciones especiales
                    decIvaIns = 0.0#
                End If
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aSub") = decSub
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aIva") = decIvaIns
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aTot") = decSub + decIvaIns

                strSum = "SELECT SUM(aExc) FROM vwMov WHERE aCve = " & PreparaStr(strClave)
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpeCdxIns)
                Try
                    decCto = cmdSum.ExecuteScalar()
                Catch ae As Exception
                    decCto = 0.0#
                End Try
                decCtoTot = decCtoTot + decCto
                decUti = decSub - decCto
                ' Margin is profit as a percent of subtotal. For example, subtotal 1,000.00 and
                ' cost 750.00 give profit 250.00 and margin 25. A zero or negative subtotal gives
                ' margin 0, which avoids dividing by zero.
                If decSub > 0.0# Then
                    decPor = (decUti / decSub) * 100
                Else
                    decPor = 0.0#
                End If

                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCto") = decCto
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aUti") = decUti
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPor") = decPor

            Next
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
            PBar1.Visible = False
        End If
        ' The labels are written even when the view is empty. In that case decFacTot and decCtoTot
        ' keep the values they already held.
        lblNumFac.Text = davCdx.Count.ToString
        lblFacTot.Text = Format(decFacTot, "#,##0.00").ToString
        lblCtoTot.Text = Format(decCtoTot, "#,##0.00").ToString
        decUti = decFacTot - decCtoTot
        lblUtiBru.Text = Format(decUti, "#,##0.00").ToString
    End Sub

    ''' <summary>
    ''' Puts every filter back to its start state: no group, sign index 0, empty cost, cost frame
    ''' disabled, type "all", Z unchecked. Limite_Fechas runs last, so the pickers end at the full
    ''' date range.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtGpo.Text = ""
        Me.cmbSigno.SelectedIndex = 0
        Me.txtCto.Text = ""
        Me.fraSigno.Enabled = False
        Me.cmbTipo.SelectedIndex = 2

        modGpo = ""
        modNomGpo = ""
        chkUpc.Checked = False
        Limite_Fechas()
    End Sub


    ''' <summary>
    ''' Turns text into a SQL or filter literal. Blank or whitespace-only input becomes the bare
    ''' word NULL. Otherwise quotes are doubled and the trimmed value is quoted, so "O'Neil "
    ''' becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function
    ''' <summary>
    ''' With Maximum equal to intMax and a step of 1, one PerformStep per row fills the bar exactly.
    ''' intMax must be set before this is called.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Called from every filter change. An enabled Calcular tells Imprimir to rebuild the report
    ''' before printing.
    ''' </summary>
    Private Sub Habilita_ImpCalc()
        ImprimirToolStripButton.Enabled = True
        CalcularToolStripButton1.Enabled = True
    End Sub

    Private Sub txtCto_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCto.KeyDown
        ' Enter or Down arrow normalizes the cost text, applies the filter and moves focus back to
        ' the name box.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decCtoX = CDec(txtCto.Text)
            Catch ae As Exception
                decCtoX = 0
            End Try
            txtCto.Text = Format(decCtoX, "#,##0.00").ToString
            Procesa_grid()
            txtNombre.Focus()
        End If
    End Sub
    Private Sub txtCto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCto.KeyPress
        ' Enter, Tab and Esc are swallowed as characters. Otherwise only digits, control keys, "."
        ' and "-" reach the box. The comma added by formatting cannot be typed.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtCto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCto.TextChanged
        ' When the text reaches MaxLength, it is formatted and the filter runs without waiting for
        ' Enter. Rewriting Text re-enters this handler.
        If Len(txtCto.Text) = txtCto.MaxLength Then
            txtCto.Text = Format(txtCto.Text, "#,##0.00")
            decCtoX = CDec(txtCto.Text)
            txtCto.Text = Format(decCtoX, "#,##0.00").ToString
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Index 0 means no cost condition. Any other index adds "aCto &lt;sign&gt; value" to the view
    ''' filter.
    ''' </summary>
    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, the typed text must equal the ClaveAccesoCostos application
    ''' setting, or the routine stops. It then loads every OpeMov and OpeIns row. Each movement
    ''' whose OpeMov_Cto differs from its matching OpeIns_Pco is rewritten with that cost, and a
    ''' closing message reports the count.
    ''' </summary>
    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Beep()
        Respuesta = MessageBox.Show("Para uso exclusivo de Contoso." & Chr(13) & _
                                    "Actualizar último costo en movimientos." & Chr(13) & Chr(13) & _
                                    "Confirmar...", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Respuesta = MsgBoxResult.Yes Then
            strPsw = InputBox("Para uso exclusivo de Contoso...", "Clave de acceso...")
            If strPsw <> My.Settings.ClaveAccesoCostos Then
                Beep()
                MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Carga_Movs()
            Carga_Ins()
            intMax = davMov.Count
            Parametros_ProgressBar()
            Dim intCve As Integer
            cnnBDOpeDat.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDat.Open()
            intKont = 0
            ' For each movement, its consecutive key, supply code, unit price and stored cost are
            ' read. Unreadable values fall back to 0 or an empty string.
            For intI = 0 To davMov.Count - 1
                PBar1.PerformStep()
                Try
                    intCve = davMov.Item(intI).Item("OpeMov_Con")
                Catch ae As Exception
                    intCve = 0
                End Try
                Try
                    strCveMov = davMov.Item(intI).Item("OpeMov_Ins")
                Catch ae As Exception
                    strCveMov = ""
                End Try
                Try
                    decPreX = davMov.Item(intI).Item("OpeMov_Uni")
                Catch ae As Exception
                    decPreX = 0.0
                End Try
                Try
                    decCtoX = davMov.Item(intI).Item("OpeMov_Cto")
                Catch ae As Exception
                    decCtoX = 0.0
                End Try
                ' The inner scan stops at the first supply code that sorts after the movement's
                ' code. It therefore relies on davIns rows coming in ascending OpeIns_Cve order.
                For intJ = 0 To davIns.Count - 1
                    Try
                        strCveIns = davIns.Item(intJ).Item("OpeIns_Cve")
                    Catch ae As Exception
                        strCveIns = ""
                    End Try
                    If strCveIns = strCveMov Then
                        Try
                            decCto = davIns.Item(intJ).Item("OpeIns_Pco")
                        Catch ae As Exception
                            decCto = 0.0#
                        End Try
                        ' intKont is increased before the UPDATE runs. The UPDATE is keyed on
                        ' OpeMov_Con. Its errors are ignored, and the scan stops after the first
                        ' matching supply.
                        If decCtoX <> decCto Then
                            intKont = intKont + 1
                            strDatos = "UPDATE OpeMov SET OpeMov_Cto = " & PreparaStr(CStr(decCto)) & " WHERE OpeMov_Con = " & PreparaStr(CStr(intCve))
                            dapDatos.UpdateCommand = New SqlClient.SqlCommand(strDatos, cnnBDOpeDat)
                            Try
                                cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpeDat)
                                cmdDatos.ExecuteNonQuery()
                            Catch ae As Exception
                            Finally
                                cmdDatos.Dispose()
                            End Try
                            Exit For
                        End If
                    ElseIf strCveIns > strCveMov Then
                        Exit For
                    End If
                Next

            Next
            cnnBDOpeDat.Close()
            PBar1.Visible = False
        End If
        Beep()
        If intKont > 0 Then
            MessageBox.Show("Se actualizaron " & intKont.ToString & " movimientos", "Fin de proceso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Todo OK", "Fin de proceso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Loads the whole OpeMov table into davMov for the cost update. Errors are shown, and davMov
    ''' keeps its previous contents.
    ''' </summary>
    Private Sub Carga_Movs()
        Try
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()
            strMov = "SELECT * FROM OpeMov "
            dapMov.SelectCommand = New SqlClient.SqlCommand(strMov, cnnBDOpeMov)
            dasMov = New DataSet
            dapMov.Fill(dasMov, "tabMov")
            datMov = dasMov.Tables("tabMov")
            If Not dasMov Is Nothing Then
                davMov = New DataView
                davMov = dasMov.Tables("tabMov").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose() 'se libera de las memoria por el metodo Dispose()
            dasMov.Dispose() 'El cubo de datos deja de estar disponible
            cnnBDOpeMov.Close() 'Cierre formal la conexion
            cnnBDOpeMov.Dispose() 'Se libera la memoria que ocupa la conexión
        End Try
    End Sub

    ''' <summary>
    ''' Loads the whole OpeIns table into davIns. The same error handling and cleanup apply as in
    ''' Carga_Movs.
    ''' </summary>
    Private Sub Carga_Ins()
        Try
            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns.Open()
            strIns = "SELECT * FROM OpeIns "
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            dasIns = New DataSet
            dapIns.Fill(dasIns, "tabIns")
            datIns = dasIns.Tables("tabIns")
            If Not dasIns Is Nothing Then
                davIns = New DataView
                davIns = dasIns.Tables("tabIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose() 'se libera de las memoria por el metodo Dispose()
            dasIns.Dispose() 'El cubo de datos deja de estar disponible
            cnnBDOpeIns.Close() 'Cierre formal la conexion
            cnnBDOpeIns.Dispose() 'Se libera la memoria que ocupa la conexión
        End Try
    End Sub
    Private Sub txtGpo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        ' Enter or Down left-pads the group code with zeros to three characters, so "7" becomes
        ' "007". The new text fires txtGpo_TextChanged, which runs the lookup.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) = 0 Then
                txtGpo.Focus()
            Else
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        ' Only digits and control keys are accepted. Enter, Tab and Esc are swallowed.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' The lookup runs only when all three characters are present. A code that does not exist
        ' is reported through ErrorProv and the box is cleared; a box that is not full holds no
        ' group, so the filter drops the group condition.
        If Len(txtGpo.Text) <> txtGpo.MaxLength Then
            strCveGpo = ""
        Else
            strCveGpo = txtGpo.Text
            Leer_Grupo()
            If bolExisteGpo Then
                ErrorProv.SetError(txtGpo, "")
                Procesa_grid()
            Else
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                ' Clearing the box re-enters this handler with an empty text, which empties
                ' strCveGpo.
                txtGpo.Text = ""
            End If
            txtGpo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the group search dialog. If a group was chosen in modClaveGpo, copying it into txtGpo
    ''' fires the lookup and filter through txtGpo_TextChanged.
    ''' </summary>
    Private Sub ConsultarGruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarGruposToolStripMenuItem.Click
        Dim vGpos As frmFac_ConsultaGrupos
        vGpos = New frmFac_ConsultaGrupos
        vGpos.ShowDialog()
        vGpos.Dispose()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            txtGpo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the group code now in txtGpo in OpeGpo and sets bolExisteGpo when at least one row
    ''' matches. The query is also left in strGpo.
    ''' </summary>
    Private Sub Leer_Grupo()
        Try
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(txtGpo.Text)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    bolExisteGpo = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose() 'se libera de las memoria por el metodo Dispose()
            dapGpo.Dispose() 'se libera de las memoria por el metodo Dispose()
            If darGpo IsNot Nothing Then darGpo.Close() 'Libera el objeto DataReader y la conexiòn Cerrar_Conexion()
            cnnBDOpe.Close() 'Cierre formal la conexion
            cnnBDOpe.Dispose() 'Se libera la memoria que ocupa la conexión
        End Try
    End Sub

    ''' <summary>
    ''' Puts the filters back to their start values and reloads the 'W'-only query, like Load. bLoad
    ''' is False here, so the control resets already fire Procesa_grid against the old view.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Inicializar_filtros()
        strCdx = "SELECT     OpeDoc.OpeDoc_Cve AS aCve, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Num AS aNum, " & _
                          "OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Alo AS aAlo, " & _
                          "OpeDoc.OpeDoc_Ald AS aAld, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Dsc AS aDsc, OpeDoc.OpeDoc_Tca AS aTca, " & _
                          "OpeDoc.OpeDoc_Ies AS aIes, OpeDoc.OpeDoc_Iva AS aIva, OpeDoc.OpeDoc_Mon AS aMon, OpeDoc.OpeDoc_Ped AS aPed, " & _
                          "OpeDoc.OpeDoc_Fei AS aFei, OpeDoc.OpeDoc_Adu AS aAdu, 0.00 AS aSub, 0.00 AS aTot, OpeDoc.OpeDoc_Tiv AS aTiv, " & _
                          "OpeDoc.OpeDoc_Pol AS aPol, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, " & _
                          "OpeDoc.OpeDoc_Cc AS aCc, OpeAge.OpeAge_Nom AS aNag, OpeAlm.OpeAlm_Desc AS aNalm, " & _
                          "OpeDoc.OpeDoc_FePed AS aFePed, OpeDoc.OpeDoc_FeFei AS aFeFei, OpeDoc.OpeDoc_FeAdu AS aFeAdu, " & _
                          "OpeDoc.OpeDoc_FeCadOri AS aCadOri, OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, " & _
                          "OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, " & _
                          "OpeDoc.OpeDoc_FeSer AS aFeSer, OpeDoc.OpeDoc_FeImp AS aFeImp, OpeDoc.OpeDoc_FeSta AS aFeSta, " & _
                          "OpeDoc.OpeDoc_FeCanc AS aFeCanc, 0.00 AS aCto, 0.00 AS aUti, 0.00 AS aPor, OpeCli.OpeCli_Gpo AS aGpo, " & _
                          "OpeCli.OpeCli_Sel AS aSel, OpeCli.OpeCli_Cta AS aCta, OpeCli.OpeCli_CtaNom AS aNoc " & _
                        "FROM        OpeDoc INNER JOIN " & _
                                                "OpeAlm ON OpeDoc.OpeDoc_Alo = OpeAlm.OpeAlm_Clave INNER JOIN " & _
                          "OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve LEFT OUTER JOIN " & _
                          "OpeAge ON OpeDoc.OpeDoc_Age = OpeAge.OpeAge_Cve " & _
                        "WHERE OpeDoc.OpeDoc_Tip = " & PreparaStr("W")


        Exhibe_grid()   'Despliega la información en el grid

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        ' With no current row, Asigna_campos throws before Me.Close, so the form stays open.
        Try
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
            ' la excepción se ignora
        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        strTip = "F"
        strTip1 = "F"
        strTip2 = "K"

        Dim frmReportes As frmFac_ImpReportes
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString

        ' Builds the caption for the report header, for example "Del <start> al <end>  -  Todas",
        ' plus "  - Costo >500" when a sign is chosen.
        modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
        Select Case cmbTipo.SelectedIndex
            Case 0
                modFiltros = modFiltros & "  -  Facturas"
            Case 1
                modFiltros = modFiltros & "  -  Notas de Venta"
            Case 2
                modFiltros = modFiltros & "  -  Todas"
        End Select
        Try
            decCtoX = CDec(txtCto.Text)
        Catch ae As Exception
            decCtoX = 0
        End Try
        txtCto.Text = Format(decCtoX, "#,##0.00").ToString
        If cmbSigno.SelectedIndex > 0 Then
            modFiltros = modFiltros & "  - Costo " & cmbSigno.Text & decCtoX
        End If

        ' If the button is still enabled, the filters changed since the last calculation or
        ' Calcular was pressed last. In that case the report is rebuilt to match the shown filters
        ' before it is printed: the reload blanks the sign and cost and its query has no group, so
        ' the sign and cost are put back and the shown filters are applied to the new view.
        If CalcularToolStripButton1.Enabled Then
            Dim intSigno As Integer = cmbSigno.SelectedIndex, strCto As String = txtCto.Text
            Carga_Reporte()
            txtCto.Text = strCto
            cmbSigno.SelectedIndex = intSigno
            Procesa_grid()
        End If
        ' The report form reads its rows from modDataView and the report number from modRep.
        modDataView = davCdx
        modRep = 83
        frmReportes = New frmFac_ImpReportes
        frmReportes.ShowDialog()
        frmReportes.Dispose()

        ' After the report closes, modRep is set to 6. The action is then logged through
        ' Registra_seguridad with type "R" and a description of the report.
        modRep = 6
        strTipo = "R"
        strActividad = "Reporte: Facturas y Costo, " & strMsg
        Registra_seguridad()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Carga_Reporte disables Calcular at its end, and this handler enables it again. As a result,
    ''' the next Imprimir rebuilds the report before printing.
    ''' </summary>
    Private Sub CalcularToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Carga_Reporte()
        CalcularToolStripButton1.Enabled = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the reprint form with modRep and modTip at 0 and mSta set to "0". Control returns here
    ''' after that modal form is closed.
    ''' </summary>
    Private Sub ConsultarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmFac_ReimprimeFactura As frmFac_ReimprimeFactura
        frmFac_ReimprimeFactura = New frmFac_ReimprimeFactura
        modRep = 0
        modTip = 0
        mSta = "0" 'Pendiente de emitir
        frmFac_ReimprimeFactura.ShowDialog()
        frmFac_ReimprimeFactura.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

#End Region

End Class
