' ********************************************************************************************************************
' frmFac_ConsultarAudFacCnt: Auditoria de subtotales Fac - Cnt
' ********************************************************************************************************************
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Public Class frmFac_ConsultarAudFacCnt
    Inherits System.Windows.Forms.Form
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each query group has its own SqlConnection field. The methods assign ConnectionString again
    ''' before every Open because a disposed SqlConnection loses its connection string, and most
    ''' loaders dispose theirs in Finally.
    ''' </summary>
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCntPol As New SqlClient.SqlConnection
    Dim cnnBDOpeDoc As New SqlClient.SqlConnection
    Dim cnnBDCxc As New SqlClient.SqlConnection
    Dim cnnBDOpeCdxIns As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx As New SqlClient.SqlConnection
    Dim cnnBDOpeMov As New SqlClient.SqlConnection
    Dim cnnBDOpeGpo As New SqlClient.SqlConnection
    Dim cnnBDOpeSel As New SqlClient.SqlConnection
    Dim cnnBDOpeFec As New SqlClient.SqlConnection
    Dim cnnBDOpePrv As New SqlClient.SqlConnection
    Dim cmdSum As New SqlClient.SqlCommand
    Dim strSum As String
    Dim dapTip As New SqlClient.SqlDataAdapter
    Dim dasTip As New DataSet
    Dim cmdTip As New SqlClient.SqlCommand
    Dim strTip As String
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim dapCli As New SqlClient.SqlDataAdapter
    Dim cmdCli As New SqlClient.SqlCommand
    Dim darCli As SqlClient.SqlDataReader
    Dim dasCli As New DataSet
    Dim strCli As String
    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim dasIns As New DataSet
    Dim cmdIns As New SqlClient.SqlCommand
    Dim strIns As String
    Dim davIns As New DataView
    Dim datIns As New DataTable
    Dim dapDoc As New sqlClient.SqlDataAdapter
    Dim cmdDoc As New sqlClient.SqlCommand
    Dim darDoc As sqlClient.SqlDataReader
    Dim dasDoc As New DataSet
    Dim strDoc As String
    Dim dapPrv As New SqlClient.SqlDataAdapter
    Dim dasPrv As New DataSet
    Dim cmdPrv As New SqlClient.SqlCommand
    Dim strPrv As String
    Dim davPrv As New DataView
    Dim datPrv As New DataTable
    Dim dapFec As New SqlClient.SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlClient.SqlCommand
    Dim strFec As String
    Dim davFec As New DataView
    Dim datFec As New DataTable
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim darCdx As SqlClient.SqlDataReader
    Dim davCdxA As DataView
    Dim dapPol As New sqlClient.SqlDataAdapter
    Dim cmdPol As New sqlClient.SqlCommand
    Dim darPol As sqlClient.SqlDataReader
    Dim dasPol As New DataSet
    Dim strPol As String
    Dim dapMov As New SqlClient.SqlDataAdapter
    Dim dasMov As New DataSet
    Dim cmdMov As New SqlClient.SqlCommand
    Dim strMov As String
    Dim davMov As New DataView
    Dim datMov As New DataTable
    Dim darMov As SqlClient.SqlDataReader
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim darGpo As SqlClient.SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String         'Cadena con la instrucción SQL
    Dim dapSel As New SqlClient.SqlDataAdapter
    Dim cmdSel As New SqlClient.SqlCommand
    Dim darSel As SqlClient.SqlDataReader
    Dim dasSel As New DataSet
    Dim strSel As String    'Cadena con la instrucción SQL
    Dim dapCdxIns As New SqlClient.SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim cmdCdxIns As New SqlClient.SqlCommand
    Dim strCdxIns As String
    Dim davCdxIns As New DataView
    Dim datCdxIns As New DataTable
    Dim claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' dr1 is the row that the row loops (Carga_Subtotal, Carga_Costos, Carga_UltCostos) write
    ''' into, and the row Asigna_decMes writes to. dr2 is the source row read from tblMov.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim bolExisteIns As Boolean
    Dim BolExisteBas As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteSel As Boolean
    Dim bolExisteCli As Boolean
    Dim bolExisteDoc As Boolean
    Dim bolExistePol As Boolean
    ''' <summary>
    ''' While True, the TextChanged, ValueChanged and SelectedIndexChanged handlers return at once.
    ''' This keeps the control setup done during Load from re-filtering davCdx before the grid has
    ''' data.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim intI As Integer
    Dim intJ As Integer
    Dim intReg As Integer
    Dim intMes As Integer
    Dim intKmes As Integer
    Dim intMax As Integer
    Dim decSub As Decimal
    Dim decIva As Decimal
    Dim decTot As Decimal
    Dim decIvaIns As Decimal
    Dim decMes As Decimal
    Dim decAnu As Decimal
    Dim strClave As String
    Dim strGpoDes As String
    Dim strSelDes As String
    Dim strNomImg As String
    Dim strTip1 As String
    Dim strTip2 As String
    Dim strClaveCxc As String
    Dim strFac As String
    ''' <summary>
    ''' Holds "1" when Contabilidad is reachable and enabled, and "0" otherwise. Load compares it
    ''' with the number 0, which works because Option Strict is Off.
    ''' </summary>
    Dim staCnx As String
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilTip As String
    Dim strFilGpo As String
    Dim strFilIns As String
    Dim strFilNum As String
    Dim strFilCam As String
    Dim strFilMes As String
    Dim strFilSel As String
    Dim strFilZro As String
    Dim strFilCli As String
    Dim strFilCc As String
    Dim strFilAudCxc As String
    Dim strCvePol As String
    Dim strFilFecha As String
    Dim strFilRad As String
    Dim strMsg As String
    Dim strFechaIni As String
    Dim strFechaFin As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFec1 As String
    Dim strFec2 As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strNomCli As String
    Dim staCnxCxc As String
    Dim strCc As String
    Dim strAudCxc As String
    Dim strCveCli As String
    Dim Respuesta
    Dim Dg As System.Windows.Forms.DataGridTableStyle
    Dim fs As System.IO.FileStream
    Dim br As System.IO.BinaryReader

    ''' <summary>
    ''' bLoad stays True only across Cargar_CmbTip and Inicializar_filtros, whose control changes
    ''' would otherwise call Procesa_grid. Exhibe_grid2 then binds the grid to a view shaped like
    ''' vwDoc. The toolbar buttons and the two combos stay disabled until CalcularToolStripButton
    ''' has run an audit.
    ''' </summary>
    Private Sub frmFac_ConsultarAudFacCnt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveIns = ""
        modClave = ""
        bLoad = True
        Cargar_CmbTip()
        Inicializar_filtros()
        bLoad = False
        Exhibe_grid2()
        Tool_tips()
        modStrSort = ""
        strGpoDes = ""
        strSelDes = ""
        modNomGpo = ""
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
        cmbAudCxc.Enabled = False
        cmbCc.Enabled = False
        Dg = grdCdx.TableStyles(0)
        Me.Text = "Sistema de Facturación - Auditoria Erp a Contabilidad"
        ' Sorting on the first table style lets a column header click reorder davCdx, as the
        ' tooltip set in Tool_tips tells the user.
        Dg.AllowSorting = True
        fraCc.Visible = True
        Conexion_a_Contabilidad()
        ' With no Contabilidad the form closes at once, since the audit checks each document
        ' against CntPol, which is read over modstrcnnBDCnt, the same connection string
        ' PruebaConexion_BDCnt tests.
        If staCnx = 0 Then
            Me.Close()
        End If
        Dim r As New claseResizeForm
        r.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        r.ResizeGrid()
        Me.CenterToScreen()


        Dim ll As New claseLogoSierra
        ll.clase_ExhibeLogo()
        ' Each assignment is wrapped separately, so a failure in one leaves the other untouched
        ' and leaves the PicLogo image from claExhibeLogo in place.
        Try : PicLogo.Image = ll.clase_picLogo1c : Catch ex As Exception : End Try
        Try : Me.Icon = ll.clase_icon : Catch ex As Exception : End Try
        txtNombre.Focus()
    End Sub
    Private Sub Exhibe_Facturas()
        strCdx = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("F") & " ORDER BY aFec, aNum, aFac"
        Exhibe_grid()
    End Sub
    ''' <summary>
    ''' Writes decMes into the month column of dr1 chosen by intMes, from 1 for "Ene" to 12 for
    ''' "Dic"; for example intMes 3 stores decMes in dr1("Mar"). A value outside 1..12 matches no
    ''' Case and leaves dr1 unchanged. dr1 must already point at a row that has these twelve
    ''' columns.
    ''' </summary>
    Private Sub Asigna_decMes()
        Select Case intMes
            Case 1 : dr1("Ene") = decMes
            Case 2 : dr1("Feb") = decMes
            Case 3 : dr1("Mar") = decMes
            Case 4 : dr1("Abr") = decMes
            Case 5 : dr1("May") = decMes
            Case 6 : dr1("Jun") = decMes
            Case 7 : dr1("Jul") = decMes
            Case 8 : dr1("Ago") = decMes
            Case 9 : dr1("Sep") = decMes
            Case 10 : dr1("Oct") = decMes
            Case 11 : dr1("Nov") = decMes
            Case 12 : dr1("Dic") = decMes
        End Select
    End Sub
    Private Sub Filtrar_Vista()
        strFiltro = ""
        strFilCam = "(aCam = " & PreparaStr(1) & ")"
        davCdxIns.RowFilter = strFiltro
    End Sub
    ''' <summary>
    ''' For each row of tblCdxIns, runs sp_CamEnCtoMin and sp_CamEnCtoMax with strFec1/strFec2,
    ''' strTip1/strTip2 and the row's aCve, and copies each procedure's first row into aPr1/aFe1 and
    ''' aPr2/aFe2. strFec1, strFec2, strTip1, strTip2 and davCdxIns must be set first. cnnBDOpeMov
    ''' is opened here and stays open for every Carga_Movs call in the loop.
    ''' </summary>
    Private Sub Carga_Costos()
        If davCdxIns.Count <= 0 Then Exit Sub
        cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
        cnnBDOpeMov.Open()

        ' The loop counts the view but reads the table by position, so both must hold the same
        ' rows in the same order. That means davCdxIns must have no RowFilter or Sort when this
        ' runs.
        For intI = 0 To davCdxIns.Count - 1
            Try
                dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                ' An error on one row, such as a null aCve or a failed conversion, is swallowed by
                ' the inner Catch, and the loop goes on with the next row. The outer message box
                ' shows only errors raised while fetching the row itself.
                Try
                    strClave = dr1("aCve")
                    strMov = "EXEC sp_CamEnCtoMin " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strClave)
                    Carga_Movs()
                    If datMov.Rows.Count > 0 Then
                        dr2 = dasMov.Tables("tblMov").Rows(0)
                        dr1("aPr1") = dr2("aTot")
                        dr1("aFe1") = dr2("aFec")
                    End If
                    strMov = "EXEC sp_CamEnCtoMax " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strClave)
                    Carga_Movs()
                    If datMov.Rows.Count > 0 Then
                        dr2 = dasMov.Tables("tblMov").Rows(0)
                        dr1("aPr2") = dr2("aTot")
                        dr1("aFe2") = dr2("aFec")
                    End If
                    ' aDif is the second value minus the first, and aPor is aDif as a percent of
                    ' the first. For example, aPr1 100 and aPr2 115 give aDif 15 and aPor 15. An
                    ' aPr1 of 0 gives aPor 0 instead of a division by zero. aCam is set to 1 only
                    ' when aDif is non-zero; otherwise it keeps its loaded value.
                    dr1("aDif") = dr1("aPr2") - dr1("aPr1")
                    If dr1("aDif") <> 0 Then dr1("aCam") = 1
                    If dr1("aPr1") = 0 Then
                        dr1("aPor") = 0
                    Else
                        dr1("aPor") = dr1("aDif") / dr1("aPr1") * 100
                    End If
                Catch ex2 As Exception
                End Try
            Catch ex1 As Exception
                MessageBox.Show(ex1.Message.ToString)
            End Try
        Next
        cnnBDOpeMov.Close()
        cnnBDOpeMov.Dispose()
    End Sub
    ''' <summary>
    ''' Same loop as Carga_Costos, but with a single sp_UltCamEnCto call. The first returned row
    ''' fills aPr2/aFe2, and the second, when present, fills aPr1/aFe1. If only one row comes back,
    ''' aPr1 and aFe1 keep whatever tblCdxIns already held, and aDif and aPor are computed against
    ''' that.
    ''' </summary>
    Private Sub Carga_UltCostos()
        If davCdxIns.Count <= 0 Then Exit Sub
        cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
        cnnBDOpeMov.Open()

        For intI = 0 To davCdxIns.Count - 1
            Try
                dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                Try
                    strClave = dr1("aCve")
                    strMov = "EXEC sp_UltCamEnCto " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strClave)
                    Carga_Movs()
                    If datMov.Rows.Count > 0 Then
                        dr2 = dasMov.Tables("tblMov").Rows(0)
                        dr1("aPr2") = dr2("aTot")
                        dr1("aFe2") = dr2("aFec")
                        If datMov.Rows.Count > 1 Then
                            dr2 = dasMov.Tables("tblMov").Rows(1)
                            dr1("aPr1") = dr2("aTot")
                            dr1("aFe1") = dr2("aFec")
                        End If
                    End If
                    dr1("aDif") = dr1("aPr2") - dr1("aPr1")
                    If dr1("aDif") <> 0 Then dr1("aCam") = 1
                    If dr1("aPr1") = 0 Then
                        dr1("aPor") = 0
                    Else
                        dr1("aPor") = dr1("aDif") / dr1("aPr1") * 100
                    End If
                Catch ex2 As Exception
                End Try
            Catch ex1 As Exception
                MessageBox.Show(ex1.Message.ToString)
            End Try
        Next
        cnnBDOpeMov.Close()
        cnnBDOpeMov.Dispose()
    End Sub
    ''' <summary>
    ''' Runs strMov on cnnBDOpeMov, which the caller must already have opened, and exposes the
    ''' result as datMov and davMov under the table name tblMov. A fresh DataSet is built on each
    ''' call.
    ''' </summary>
    Private Sub Carga_Movs()
        Try
            dapMov.SelectCommand = New SqlClient.SqlCommand(strMov, cnnBDOpeMov)
            dasMov = New DataSet()
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")
            If Not dasMov Is Nothing Then
                davMov = New DataView()
                davMov = dasMov.Tables("tblMov").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' All five change handlers follow one rule: once Load has cleared bLoad, any change to the
    ''' name, the dates or the combos re-applies the in-memory filter through Procesa_grid. No query
    ''' is sent to the database.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub
    Private Sub cmbAudCxc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAudCxc.SelectedIndexChanged
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub
    Private Sub cmbCc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCc.SelectedIndexChanged
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub
    ''' <summary>
    ''' Handles both Click and CurrentCellChanged, so moving with the keyboard also highlights the
    ''' whole current row. A CurrentRowIndex of -1 means the grid has no current row.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.CurrentCellChanged, grdCdx.Click
        If grdCdx.CurrentRowIndex = -1 Then Exit Sub
        grdCdx.Select(grdCdx.CurrentRowIndex)
    End Sub
    ''' <summary>
    ''' Copies the row's aCve into the module variable modClave through Asigna_campos, then closes
    ''' the form, leaving the key there for whatever code reads it next.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex = -1 Then Exit Sub
        Asigna_campos()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Ejecuta_Filtro sets RowFilter on davCdx and updates lblReg. Rebinding the grid afterwards
    ''' makes it show the filtered view.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Filtro()
        grdCdx.DataSource = davCdx
    End Sub


    ''' <summary>
    ''' Turns the combos into codes. For cmbCc, index 1 gives aCc "0" and index 2 gives "1". For
    ''' cmbAudCxc, index 1 gives aCnt "1", meaning Carga_Subtotal found the policy, and index 2
    ''' gives "0". Index 0 of either combo adds no condition. The aTip = 'F' test is always
    ''' included, so the N documents loaded by Exhibe_grid never pass this filter.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        Select Case cmbCc.SelectedIndex
            Case 0 : strCc = ""
            Case 1 : strCc = "0"
            Case 2 : strCc = "1"
        End Select
        Select Case cmbAudCxc.SelectedIndex
            Case 0 : strAudCxc = ""
            Case 1 : strAudCxc = "1"
            Case 2 : strAudCxc = "0"
        End Select

        strTip = "F"
        ' The asterisks on both sides make the name match anywhere in aNom. Quotes are doubled and
        ' wildcards and brackets enclosed for the RowFilter expression.
        strFilNombre = "(aNom LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        strFilTip = "(aTip = " & PreparaStr("F") & ")"
        strFilCc = "(aCc = " & PreparaStr(strCc) & ")"
        strFilAudCxc = "(aCnt = " & PreparaStr(strAudCxc) & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' Unlike the yyyyMMdd strings in Exhibe_grid's SQL, the DataView expression receives the
        ' dates as current-culture short date strings, which it compares with the loaded aFec
        ' column. Both ends are inclusive.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        ' The parts are joined with AND in a fixed order. With an empty name, cmbCc at 2 and
        ' cmbAudCxc at 2, the result is (aTip = 'F') AND (aCc = '1') AND (aCnt = '0') AND the date
        ' range. Because the type test is always added, strFiltro is never empty after it.
        strFiltro = ""
        If txtNombre.Text <> "" Then strFiltro = strFilNombre
        If strFiltro = "" Then
            strFiltro = strFilTip
        Else
            strFiltro = strFiltro & " AND " & strFilTip
        End If

        If strCc <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilCc
            Else
                strFiltro = strFiltro & " AND " & strFilCc
            End If
        End If

        If strAudCxc <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAudCxc
            Else
                strFiltro = strFiltro & " AND " & strFilAudCxc
            End If
        End If

        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If

        ' modStrFiltro keeps the last filter text in module state. lblReg shows how many rows pass
        ' the filter.
        davCdx.RowFilter = strFiltro
        lblReg.Text = davCdx.Count.ToString
        modStrFiltro = strFiltro
    End Sub
    ''' <summary>
    ''' Reads the key from davCdx at the grid's current index. That position counts rows after the
    ''' view's filter and sort, which matches what the grid shows.
    ''' </summary>
    Private Sub Asigna_campos()
        modClave = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(Me.grdCdx, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    ''' <summary>
    ''' Loads every F and N document in the picker range from OpeDoc. It left-joins OpeCli by client
    ''' key and OpeAge by agent, so documents with no client or agent row are kept. aSub and aTot
    ''' come back as 0.00, and aCxc and aCnt as '-', for Carga_Subtotal to overwrite. The dates go
    ''' into the SQL as yyyyMMdd strings, inclusive at both ends.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
            strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
            strFilFecha = "(OpeDoc.OpeDoc_Fec >= " & PreparaStr(strFecha1) & " AND OpeDoc.OpeDoc_Fec <= " & PreparaStr(strFecha2) & ")"
            strCdx = "SELECT OpeDoc.OpeDoc_Cve AS aCve, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Dsc AS aDsc, OpeDoc.OpeDoc_Tca AS aTca, OpeDoc.OpeDoc_Ies AS aIes, OpeDoc.OpeDoc_Iva AS aIva, OpeDoc.OpeDoc_Mon AS aMon, OpeDoc.OpeDoc_Ped AS aPed, OpeDoc.OpeDoc_Fei AS aFei, OpeDoc.OpeDoc_Adu AS aAdu, 0.00 AS aSub, 0.00 AS aTot, OpeDoc.OpeDoc_Tiv AS aTiv, OpeDoc.OpeDoc_Pol AS aPol, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, OpeDoc.OpeDoc_Cc AS aCc, OpeAge.OpeAge_Nom AS aNag, OpeCli.OpeCli_Gpo AS aGpo, OpeCli.OpeCli_Sel AS aSel, OpeCli.OpeCli_Cta AS aCta, OpeCli.OpeCli_CtaNom AS aCtaNom, '-' AS aCxc, '-' AS aCnt " & _
                     "FROM OpeDoc LEFT OUTER JOIN OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve LEFT OUTER JOIN OpeAge ON OpeDoc.OpeDoc_Age = OpeAge.OpeAge_Cve " & _
                     "WHERE " & "((OpeDoc.OpeDoc_Tip = 'F') OR (OpeDoc.OpeDoc_Tip = 'N')) AND " & strFilFecha

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                ' The grid gets the table's DefaultView with no RowFilter, so view positions match
                ' tabCdx row positions until Procesa_grid adds a filter. Carga_Subtotal depends on
                ' this.
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
    End Sub
    ''' <summary>
    ''' Binds the grid to a davCdx built from vwDoc for one fixed aCve. This gives the grid vwDoc's
    ''' columns before any audit runs. Load calls it once.
    ''' </summary>
    Private Sub Exhibe_grid2()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwDoc WHERE aCve = " & PreparaStr("00000000")
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
    End Sub
    ''' <summary>
    ''' Fills tblCdxIns from strCdxIns on a connection it opens and closes itself. Carga_Costos and
    ''' Carga_UltCostos read that table by this name.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet()
            dapCdxIns.Fill(dasCdxIns, "tblCdxIns")
            datCdxIns = dasCdxIns.Tables("tblCdxIns")
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView()
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as Carga_Movs: cnnBDOpeMov must already be open, and the result lands in datMov
    ''' and davMov as tblMov.
    ''' </summary>
    Private Sub Leer_Mov()
        Try

            dapMov.SelectCommand = New SqlClient.SqlCommand(strMov, cnnBDOpeMov)
            dasMov = New DataSet()
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")
            If Not dasMov Is Nothing Then
                davMov = New DataView()
                davMov = dasMov.Tables("tblMov").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs whatever query strCdx holds and refreshes davCdx. It neither rebinds the grid nor
    ''' updates lblReg.
    ''' </summary>
    Private Sub Leer_Facturas()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sets both pickers' limits to the earliest and latest date among F and K documents and shows
    ''' that whole range. When no row matches, the scalar is NULL and its conversion to Date throws,
    ''' so that end falls back to Today. Any other error is swallowed, and the pickers keep whatever
    ''' was set before it.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()
            strFec = "SELECT MIN(OpeDoc_Fec) FROM OpeDoc WHERE OpeDoc_Tip = " & PreparaStr("F") & " OR OpeDoc_Tip = " & PreparaStr("K")
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = cmdFec.ExecuteScalar()
            Catch EX As Exception
                datFecha1 = Today
            End Try
            strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc WHERE OpeDoc_Tip = " & PreparaStr("F") & " OR OpeDoc_Tip = " & PreparaStr("K")
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar()
            Catch ex As Exception
                datFecha2 = Today
            End Try

            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch ex As Exception
        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills aSub, aIva, aTot and aCnt for each loaded document. aSub is SUM(aExt) over the
    ''' document's vwMov lines, and aTot is aSub plus aIva; for example, lines summing 1000 with
    ''' aIva 160 give aTot 1160. A document with no lines gets a NULL sum, so decSub becomes 0 and
    ''' aTot equals its aIva. aCnt becomes "1" when CntPol holds the document's aPol, and "0"
    ''' otherwise.
    ''' </summary>
    Private Sub Carga_Subtotal()
        ' Must run right after Exhibe_grid and before Procesa_grid sets a RowFilter. The loop
        ' counts davCdx but writes tabCdx rows by position.
        If davCdx.Count <= 0 Then Exit Sub
        intMax = davCdx.Count
        Parametros_ProgressBar()
        ' Both connections stay open for the whole loop: cnnBDOpeCdxIns serves the sums and
        ' cnnBDCntPol serves Leer_PolCnt. Both are closed after the last row.
        cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdxIns.Open()
        cnnBDCntPol.ConnectionString = modstrcnnBDCnt
        cnnBDCntPol.Open()

        For intI = 0 To davCdx.Count - 1
            PBar1.PerformStep()
            Try
                dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                Try
                    strClave = dr1("aCve")
                    ' A null aNum or aFac throws here and the inner Catch skips the rest of the
                    ' row. That row keeps the query's placeholders aSub 0.00 and aTot 0.00, and is
                    ' marked aCnt "0".
                    strCveCli = dr1("aNum").Trim
                    strFac = dr1("aFac").Trim
                    ' A null aPol makes Trim fail and becomes "". PreparaStr then sends NULL, and
                    ' "CntPol_Clave = NULL" matches no row under SQL Server's default ANSI_NULLS
                    ' setting, so such a document gets aCnt "0".
                    Try
                        strCvePol = dr1("aPol").Trim
                    Catch ex As Exception
                        strCvePol = ""
                    End Try

                    ' A null aIva counts as 0, both in aTot and in the aIva value written back.
                    Try
                        decIvaIns = dr1("aIva")
                    Catch ex As Exception
                        decIvaIns = 0
                    End Try

                    strSum = "SELECT SUM(aExt) FROM vwMov WHERE aCve = " & PreparaStr(strClave)
                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpeCdxIns)
                    Try
                        decSub = cmdSum.ExecuteScalar()
                    Catch ex As Exception
                        decSub = 0
                    End Try

                    dr1("aSub") = decSub
                    dr1("aIva") = decIvaIns
                    dr1("aTot") = decSub + decIvaIns

                    Leer_PolCnt()
                    If bolExistePol = True Then
                        dr1("aCnt") = "1"
                    Else
                        dr1("aCnt") = "0"
                    End If
                Catch ex2 As Exception
                    dr1("aCnt") = "0"
                End Try
            Catch ex1 As Exception
                MessageBox.Show(ex1.Message.ToString)
            End Try
        Next
        cnnBDOpeCdxIns.Close()
        cnnBDOpeCdxIns.Dispose()
        cnnBDCntPol.Close()
        cnnBDCntPol.Dispose()
        PBar1.Visible = False
    End Sub
    ''' <summary>
    ''' Looks in CxcDoc for client strCveCli, document strFac and number "01", and sets bolExisteDoc
    ''' when a row comes back. strClaveCxc joins the same three parts; for example, client "123" and
    ''' document "A45" give "123A4501". Both strings must be set first, and the reader runs on
    ''' cnnBDOpeDoc, which must already be open.
    ''' </summary>
    Private Sub Leer_DocCxc()
        strClaveCxc = strCveCli & strFac & "01"
        Try
            bolExisteDoc = False
            strDoc = "SELECT * FROM CxcDoc WHERE CxcDoc_Cli = " & PreparaStr(strCveCli) & " AND CxcDoc_Doc = " & PreparaStr(strFac) & " AND CxcDoc_Num = " & PreparaStr("01")
            cmdDoc = New sqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows AndAlso darDoc.Read Then
                bolExisteDoc = True
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Fills davCdxIns with the vwMov lines of document strClave, using cnnBDOpeCdxIns, which the
    ''' caller must already have opened.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            strCdxIns = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)

            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet()
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView()
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' bolExistePol is reset to False first, so any exception leaves it False. The reader is closed
    ''' in Finally, because a SqlConnection without MARS allows only one open reader, and the next
    ''' row's call reuses cnnBDCntPol.
    ''' </summary>
    Private Sub Leer_PolCnt()
        Try
            bolExistePol = False
            strPol = "SELECT * FROM CntPol WHERE CntPol_Clave = " & PreparaStr(strCvePol)
            cmdPol = New sqlClient.SqlCommand(strPol, cnnBDCntPol)
            dapPol.SelectCommand = New SqlClient.SqlCommand(strPol, cnnBDCntPol)

            darPol = cmdPol.ExecuteReader()
            If darPol.HasRows AndAlso darPol.Read Then
                bolExistePol = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPol.Dispose()
            dapPol.Dispose()
            darPol.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads vwTipos into davTip on cnnBDOpe. The connection is opened and disposed within this
    ''' call.
    ''' </summary>
    Private Sub Cargar_CmbTip()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strTip = "SELECT * FROM vwTipos "
            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDOpe)
            dasTip = New DataSet()
            dapTip.Fill(dasTip, "tblTip")
            datTip = dasTip.Tables("tblTip")
            If Not dasTip Is Nothing Then
                davTip = New DataView()
                davTip = dasTip.Tables("tblTip").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Puts both combos at index 0 (no condition), clears the name and the group variables, then
    ''' lets Limite_Fechas reset the pickers to the full data range. This undoes the narrowing done
    ''' by CalcularToolStripButton.
    ''' </summary>
    Private Sub Inicializar_filtros()
        cmbCc.SelectedIndex = 0
        cmbAudCxc.SelectedIndex = 0
        txtNombre.Text = ""

        modGpo = "" : modNomGpo = ""
        modGpo = "" : modNomGpo = ""

        Call Limite_Fechas()
    End Sub
    ''' <summary>
    ''' A blank value becomes an unquoted NULL. Otherwise single quotes are doubled, and the trimmed
    ''' value is wrapped in quotes; for example " d'x " becomes 'd''x'. The result is used both in
    ''' SQL text and in DataView expressions.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
    ''' <summary>
    ''' Maximum equals the row count and Step is 1, so one PerformStep per row in Carga_Subtotal
    ''' fills the bar exactly.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        ' Set initial value to 0.
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Runs two independent checks. A failed test connection sets staCnx and modIntCnx to 0. A "0"
    ''' as the tenth character of modVecFac also sets staCnx to "0", even when the connection works,
    ''' and in that case modIntCnx stays 1. The final staCnx is copied to modStaCnx.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        If PruebaConexion_BDCnt() <> "" Then
            MessageBox.Show("Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.", "No hay conexión a Contabilidad", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.staCnx = "0"
            modIntCnx = 0
        Else : staCnx = "1" : modIntCnx = 1
        End If
        If Mid(modVecFac, 10, 1) = "0" Then
            MessageBox.Show("Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.", "No hay conexión a Contabilidad", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.staCnx = "0"
        End If
        modStaCnx = staCnx
    End Sub
    ''' <summary>
    ''' Returns "" when cnnBDCnt is already open or when a test open succeeds, and the exception
    ''' message otherwise. A connection opened here is closed and disposed before returning.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Inicializar_filtros fires the change handlers, which re-filter the old view because bLoad is
    ''' False. Exhibe_Facturas then reloads the documents over the restored full range through
    ''' Exhibe_grid. Carga_Subtotal recomputes the totals while the view is still unfiltered, and
    ''' Procesa_grid applies the filter.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        Inicializar_filtros()
        Exhibe_Facturas()
        Carga_Subtotal()
        Procesa_grid()

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            Call Asigna_campos()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Turns the combo indexes into the labels CONTADO/CREDITO and REGISTRADOS/NO REGISTRADOS.
    ''' modFiltros holds "Del &lt;start&gt; al &lt;end&gt;", plus the cmbCc label when one is
    ''' chosen. davCdx goes to frmFac_ImpReportes with its current filter and sort.
    ''' Registra_seguridad is called after the report dialog closes, with strTipo and strActividad
    ''' set first.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        strTip = "F"
        strTip1 = "F" : strTip2 = "K"
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
        Select Case cmbCc.SelectedIndex
            Case 0 : modCc = ""
            Case 1 : modCc = "CONTADO"
            Case 2 : modCc = "CREDITO"
        End Select
        Select Case cmbAudCxc.SelectedIndex
            Case 0 : modAudCxc = ""
            Case 1 : modAudCxc = "REGISTRADOS"
            Case 2 : modAudCxc = "NO REGISTRADOS"
        End Select

        modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString

        If modCc <> "" Then modFiltros = modFiltros & "  -  " & modCc

        strMsg = "Auditoria FAC-CNT"
        modDataView = davCdx
        modRep = 67
        Dim f As New frmFac_ImpReportes
        f.ShowDialog()
        f.Dispose()

        strTipo = "R"
        strActividad = "Reporte: , " & strMsg
        Registra_seguridad()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs the audit once the user confirms and the start date is not after the end date. The
    ''' steps are: load documents, fill totals and aCnt, filter, unlock the other controls, then set
    ''' the initial view.
    ''' </summary>
    Private Sub CalcularToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton.Click
        Respuesta = MessageBox.Show("Este proceso:" & Chr(13) & "Audita que todas las facturas y notas de crédito tengan póliza contable" & Chr(13) & Chr(13) & _
                                     "Confirmar...", "Auditar documentos...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If Respuesta = MsgBoxResult.Yes Then
            If dtpFechaIni.Value.Date > dtpFechaFin.Value.Date Then
                MessageBox.Show("La fecha inicial es mayor que la fecha final.", "Fechas", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Cursor.Current = Cursors.WaitCursor
            ' Narrows both pickers to the chosen range. Date changes after the audit only
            ' re-filter the loaded rows in memory, so this keeps the filter inside the data
            ' actually loaded.
            dtpFechaIni.MinDate = dtpFechaIni.Value.Date : dtpFechaIni.MaxDate = dtpFechaFin.Value.Date
            dtpFechaFin.MinDate = dtpFechaIni.Value.Date : dtpFechaFin.MaxDate = dtpFechaFin.Value.Date

            Exhibe_grid()
            Carga_Subtotal()
            Procesa_grid()

            NuevoToolStripButton.Enabled = True
            ImprimirToolStripButton.Enabled = True

            CalcularToolStripButton.Enabled = False
            cmbAudCxc.Enabled = True
            cmbCc.Enabled = True
            fraFec.Enabled = True
            txtNombre.Enabled = True

            ' Sorts by aFac. Setting each combo to index 2 fires its handler, so the grid opens
            ' showing only rows with aCc "1" and aCnt "0", meaning no matching policy in CntPol.
            davCdx.Sort = "aFac"
            cmbAudCxc.SelectedIndex = 2
            cmbCc.SelectedIndex = 2
            txtNombre.Focus()

            Cursor.Current = Cursors.Default
        End If

    End Sub
End Class
