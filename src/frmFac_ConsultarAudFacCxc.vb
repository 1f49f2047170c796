' Audits invoices of type F from the operations database against the accounts-receivable database,
' and lets the user filter the results, print them or pick one invoice. On load the form sets up
' the date pickers from the stored invoice dates and binds an initial grid, while bLoad holds off
' any refiltering. Calcular then loads the invoices for the chosen dates through Exhibe_grid.
' Carga_Subtotal fills each row's subtotal, total and aCxc flag, calling Leer_DocCxc once per row,
' and Procesa_grid applies the in-memory filter through Ejecuta_Filtro. After that, every change
' to the name, dates or combos only rewrites davCdx.RowFilter over the rows already loaded. The
' SQL text, rows and views live in form fields shared between methods, so each helper expects its
' query string and sometimes an open connection set up by its caller.
Imports System.Data.SqlClient

Public Class frmFac_ConsultarAudFacCxc
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Each connection object is reused across calls. A method sets its ConnectionString, opens it,
    ''' then closes and disposes it when done, which is why the string is assigned again before
    ''' every Open.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeDoc As New SqlConnection
    Dim cnnBDCxc As New SqlConnection
    Dim cnnBDOpeCdxIns As New SqlConnection
    Dim cnnBDOpeCdx As New SqlConnection
    Dim cnnBDOpeMov As New SqlConnection
    Dim cnnBDOpeGpo As New SqlConnection
    Dim cnnBDOpeSel As New SqlConnection
    Dim cnnBDOpeFec As New SqlConnection
    Dim cnnBDOpePrv As New SqlConnection

    Dim cmdSum As New SqlCommand()
    Dim strSum As String

    Dim dapTip As New SqlDataAdapter
    Dim dasTip As New DataSet
    Dim cmdTip As New SqlCommand
    Dim strTip As String
    Dim davTip As New DataView
    Dim datTip As New DataTable

    Dim dapCli As New SqlDataAdapter
    Dim cmdCli As New SqlCommand
    Dim darCli As SqlDataReader
    Dim dasCli As New DataSet
    Dim strCli As String

    Dim dapIns As New SqlDataAdapter
    Dim dasIns As New DataSet
    Dim cmdIns As New SqlCommand
    Dim strIns As String
    Dim davIns As New DataView
    Dim datIns As New DataTable


    Dim dapDoc As New SqlDataAdapter()
    Dim cmdDoc As New SqlCommand()
    Dim darDoc As SqlDataReader
    Dim dasDoc As New DataSet()
    Dim strDoc As String

    Dim dapPrv As New SqlDataAdapter
    Dim dasPrv As New DataSet
    Dim cmdPrv As New SqlCommand
    Dim strPrv As String
    Dim davPrv As New DataView
    Dim datPrv As New DataTable

    Dim dapFec As New SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlCommand
    Dim strFec As String
    Dim davFec As New DataView
    Dim datFec As New DataTable

    ''' <summary>
    ''' dasCdx and davCdx hold the invoice rows shown in grdCdx. davCdx is the DefaultView of table
    ''' tabCdx, so the RowFilter and Sort set on it decide what both the grid and the printed report
    ''' show.
    ''' </summary>
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim darCdx As SqlDataReader
    Dim davCdxA As DataView

    Dim dapMov As New SqlDataAdapter
    Dim dasMov As New DataSet
    Dim cmdMov As New SqlCommand
    Dim strMov As String
    Dim davMov As New DataView
    Dim datMov As New DataTable
    Dim darMov As SqlDataReader


    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String

    Dim dapSel As New SqlDataAdapter
    Dim cmdSel As New SqlCommand
    Dim darSel As SqlDataReader
    Dim dasSel As New DataSet
    Dim strSel As String

    ''' <summary>
    ''' The CdxIns objects hold per-document rows for the cost routines: table tblCdxIns is filled
    ''' by Leer_Cdx and table tabCdxIns by Carga_RegsFactura.
    ''' </summary>
    Dim dapCdxIns As New SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim cmdCdxIns As New SqlCommand
    Dim strCdxIns As String
    Dim davCdxIns As New DataView
    Dim datCdxIns As New DataTable

    Dim claRegSeg As New claseRegistraSeguridad
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim bolExisteIns As Boolean
    Dim BolExisteBas As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteSel As Boolean
    Dim bolExisteCli As Boolean
    Dim bolExisteDoc As Boolean
    ''' <summary>
    ''' True while the form loads, so the TextChanged, ValueChanged and SelectedIndexChanged
    ''' handlers skip Procesa_grid while Inicializar_filtros and Limite_Fechas set the controls.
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
    ''' <summary>
    ''' Holds the text "1" or "0". Load compares it with the number 0, which Visual Basic converts,
    ''' so "0" leads to Me.Close.
    ''' </summary>
    Dim staCnxCxc As String
    Dim strCc As String
    Dim strAudCxc As String
    Dim strCveCli As String

    Dim Dg As DataGridTableStyle

    Private fs As System.IO.FileStream
    Private br As System.IO.BinaryReader

    Private Sub frmFac_ConsultarAudFacCxc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo


        ' Clears the shared selection keys, so a caller reading modClave after the form closes
        ' gets an empty value unless a row was picked.
        modClaveIns = ""
        modClave = ""
        bLoad = True
        Cargar_CmbTip()
        Inicializar_filtros()
        bLoad = False
        ' Binds grdCdx to vwDoc rows for one fixed key, so the grid has a data source and columns
        ' before any invoices are calculated.
        Exhibe_grid2()
        Tool_tips()
        modStrSort = ""
        strGpoDes = ""
        strSelDes = ""
        modNomGpo = ""

        ' These controls start disabled and Calcular enables them, so no filtering or printing
        ' happens before the subtotals and aCxc flags exist.
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
        cmbAudCxc.Enabled = False
        cmbCc.Enabled = False

        ' Dg is the grid's first table style; allowing sorting there lets a click on a column
        ' header reorder davCdx.
        Dg = grdCdx.TableStyles(0)
        Me.Text = "Sistema de Facturación - Auditoria Erp a Cuentas por Cobrar"
        Dg.AllowSorting = True
        fraCc.Visible = True

        Conexion_a_Cxc()
        If staCnxCxc = 0 Then
            Me.Close()
        End If

        ' Scales the form first and then grdCdx, which is handed to claseResizeForm through mGrd
        ' before ResizeGrid runs.
        Dim formload As New claseResizeForm()
        formload.ResizeForm(Me, mWidht, mHeight)
        mGrd = Me.grdCdx
        formload.ResizeGrid()
        Me.CenterToScreen()

        Dim logoSierra As New claseLogoSierra
        logoSierra.clase_ExhibeLogo()
        ' Logo and icon failures are caught and ignored, so an image problem does not stop the
        ' form from opening.
        Try
            Me.PicLogo.Image = logoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = logoSierra.clase_icon
        Catch ex As Exception

        End Try

        Me.txtNombre.Focus()

    End Sub

    ''' <summary>
    ''' Loads the invoices in the pickers' date range into the grid by way of Exhibe_grid.
    ''' </summary>
    Private Sub Exhibe_Facturas()

        strCdx = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("F") & " ORDER BY aFec, aNum, aFac"
        Exhibe_grid()

    End Sub

    ''' <summary>
    ''' Writes decMes into dr1's month column, with intMes 1 going to Ene and 12 to Dic. Any other
    ''' month number leaves the row unchanged, and callers must set dr1, intMes and decMes first.
    ''' </summary>
    Private Sub Asigna_decMes()

        Select Case intMes
            Case 1
                dr1.Item("Ene") = decMes
            Case 2
                dr1.Item("Feb") = decMes
            Case 3
                dr1.Item("Mar") = decMes
            Case 4
                dr1.Item("Abr") = decMes
            Case 5
                dr1.Item("May") = decMes
            Case 6
                dr1.Item("Jun") = decMes
            Case 7
                dr1.Item("Jul") = decMes
            Case 8
                dr1.Item("Ago") = decMes
            Case 9
                dr1.Item("Sep") = decMes
            Case 10
                dr1.Item("Oct") = decMes
            Case 11
                dr1.Item("Nov") = decMes
            Case 12
                dr1.Item("Dic") = decMes
        End Select

    End Sub

    ''' <summary>
    ''' Clears the row filter on davCdxIns, so every cost row is visible again.
    ''' </summary>
    Private Sub Filtrar_Vista()

        strFiltro = ""
        strFilCam = "(aCam = " & PreparaStr(1) & ")"
        davCdxIns.RowFilter = strFiltro

    End Sub

    ''' <summary>
    ''' For each row of tblCdxIns, runs sp_CamEnCtoMin and sp_CamEnCtoMax for the row's aCve over
    ''' strFec1 to strFec2 and types strTip1 and strTip2. The first result row of each sets
    ''' aPr1/aFe1 and aPr2/aFe2. It then sets aDif = aPr2 - aPr1, flags aCam = 1 when the prices
    ''' differ, and sets aPor as the percent change: aPr1 100 and aPr2 110 give aDif 10, aCam 1 and
    ''' aPor 10.
    ''' </summary>
    Private Sub Carga_Costos()

        If davCdxIns.Count > 0 Then
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            ' Opened once and kept open for the whole loop, because Carga_Movs runs each procedure
            ' on this connection without opening it.
            cnnBDOpeMov.Open()

            ' Walks davCdxIns positions but reads table rows by the same index, so the two must
            ' line up; that holds only while the view has no filter or sort.
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    Try
                        strClave = dr1.Item("aCve")
                        strMov = "EXEC sp_CamEnCtoMin " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strClave)
                        Carga_Movs()
                        ' An empty result leaves the row's earlier aPr1 and aFe1 values in place.
                        If datMov.Rows.Count > 0 Then
                            dr2 = dasMov.Tables("tblMov").Rows(0)
                            dr1.Item("aPr1") = dr2.Item("aTot")
                            dr1.Item("aFe1") = dr2.Item("aFec")
                        End If

                        strMov = "EXEC sp_CamEnCtoMax " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strClave)
                        Carga_Movs()
                        If datMov.Rows.Count > 0 Then
                            dr2 = dasMov.Tables("tblMov").Rows(0)
                            dr1.Item("aPr2") = dr2.Item("aTot")
                            dr1.Item("aFe2") = dr2.Item("aFec")
                        End If

                        dr1.Item("aDif") = dr1.Item("aPr2") - dr1.Item("aPr1")
                        If dr1.Item("aDif") <> 0 Then
                            dr1.Item("aCam") = 1
                        End If

                        ' A zero starting price would make the division fail, so aPor is set to 0
                        ' and the row is finished early.
                        If dr1.Item("aPr1") = 0 Then
                            dr1.Item("aPor") = 0
                            Continue For
                        End If

                        dr1.Item("aPor") = (dr1.Item("aDif") / dr1.Item("aPr1")) * 100

                    Catch ex As Exception

                    End Try

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Next

            ' The next caller of this connection reassigns its connection string before opening it
            ' again.
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Uses the same calculation as Carga_Costos, but sp_UltCamEnCto supplies both prices. Its
    ''' first row becomes aPr2/aFe2 and its second row, when present, becomes aPr1/aFe1. With a
    ''' single row, aPr1 keeps the value the row already held, and aDif and aPor are computed
    ''' against it.
    ''' </summary>
    Private Sub Carga_UltCostos()

        If davCdxIns.Count > 0 Then
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()

            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    Try
                        strClave = dr1.Item("aCve")
                        strMov = "EXEC sp_UltCamEnCto " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strClave)
                        Carga_Movs()
                        If datMov.Rows.Count > 0 Then
                            dr2 = dasMov.Tables("tblMov").Rows(0)
                            dr1.Item("aPr2") = dr2.Item("aTot")
                            dr1.Item("aFe2") = dr2.Item("aFec")
                            If datMov.Rows.Count > 1 Then
                                dr2 = dasMov.Tables("tblMov").Rows(1)
                                dr1.Item("aPr1") = dr2.Item("aTot")
                                dr1.Item("aFe1") = dr2.Item("aFec")
                            End If
                        End If

                        dr1.Item("aDif") = dr1.Item("aPr2") - dr1.Item("aPr1")
                        If dr1.Item("aDif") <> 0 Then
                            dr1.Item("aCam") = 1
                        End If

                        If dr1.Item("aPr1") = 0 Then
                            dr1.Item("aPor") = 0
                            Continue For
                        End If

                        dr1.Item("aPor") = (dr1.Item("aDif") / dr1.Item("aPr1")) * 100

                    Catch ex As Exception

                    End Try

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Next

            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
        End If


    End Sub

    ''' <summary>
    ''' Runs strMov on cnnBDOpeMov, which the caller must have opened, and replaces dasMov, datMov
    ''' and davMov with the result in table tblMov. On a query error it shows the message, and
    ''' datMov keeps the table from the previous call.
    ''' </summary>
    Private Sub Carga_Movs()

        Try
            dapMov.SelectCommand = New SqlCommand(strMov, cnnBDOpeMov)
            dasMov = New DataSet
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
    ''' A change to any filter control only rebuilds the in-memory row filter; no database query
    ''' runs.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbAudCxc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAudCxc.SelectedIndexChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbCc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCc.SelectedIndexChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' A click or a move of the current cell highlights the whole row. CurrentRowIndex is -1 when
    ''' the grid has no current row.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.CurrentCellChanged, grdCdx.Click
        If grdCdx.CurrentRowIndex <> -1 Then grdCdx.Select(grdCdx.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' A double-click stores the row's aCve in modClave through Asigna_campos and closes the form,
    ''' so the caller can read the choice.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the filter and rebinds grdCdx to davCdx so the grid follows the updated view.
    ''' </summary>
    Private Sub Procesa_grid()

        Ejecuta_Filtro()
        grdCdx.DataSource = davCdx

    End Sub

    ''' <summary>
    ''' Builds davCdx.RowFilter from the controls. cmbCc positions 0, 1 and 2 map to no test, aCc
    ''' '0' and aCc '1'. cmbAudCxc positions 0, 1 and 2 map to no test, aCxc '1' and aCxc '0', the
    ''' codes Carga_Subtotal writes.
    ''' </summary>
    Private Sub Ejecuta_Filtro()

        Select Case cmbCc.SelectedIndex
            Case 0
                strCc = ""
            Case 1
                strCc = "0"
            Case 2
                strCc = "1"
        End Select

        Select Case cmbAudCxc.SelectedIndex
            Case 0
                strAudCxc = ""
            Case 1
                strAudCxc = "1"
            Case 2
                strAudCxc = "0"
        End Select

        strTip = "F"

        ' LIKE with * on both sides matches the text anywhere in aNom. Quotes are doubled so text
        ' such as AB'C stays inside the literal.
        strFilNombre = "(aNom LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        strFilTip = "(aTip = " & PreparaStr("F") & ")"
        strFilCc = "(aCc = " & PreparaStr(strCc) & ")"
        strFilAudCxc = "(aCxc = " & PreparaStr(strAudCxc) & ")"

        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' The date test uses the pickers' short date text, which RowFilter converts when comparing
        ' it with aFec.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        strFiltro = ""

        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        ' The type test is always added, so from here on strFiltro is non-empty and later parts
        ' are joined with AND. With text ABC, cmbCc 2 and cmbAudCxc 2, the result is (aNom LIKE
        ' '*ABC*') AND (aTip = 'F') AND (aCc = '1') AND (aCxc = '0') AND (aFec >= ... AND aFec <=
        ' ...).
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

        davCdx.RowFilter = strFiltro
        lblReg.Text = davCdx.Count.ToString
        ' Keeps a copy of the filter text in the module-level modStrFiltro.
        modStrFiltro = strFiltro

    End Sub

    ''' <summary>
    ''' Reads aCve from davCdx at the grid's current row index, which works because the grid is
    ''' bound to davCdx. With no current row the index is -1 and the read throws;
    ''' InsertarToolStripButton_Click catches that.
    ''' </summary>
    Private Sub Asigna_campos()

        modClave = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ' Chr(13) splits the tooltip over two lines.
        ToolTip1.SetToolTip(Me.grdCdx, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")

    End Sub

    ''' <summary>
    ''' Loads invoices (OpeDoc_Tip 'F') dated between the two pickers, comparing dates as yyyyMMdd
    ''' text, with OpeCli and OpeAge fields joined in. The LEFT joins keep invoices that have no
    ''' matching client or agent. aSub and aTot start as 0.00 and aCxc and aCnt as '-', so the
    ''' DataTable has those columns for Carga_Subtotal to fill in memory.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
            strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
            strFilFecha = "(OpeDoc.OpeDoc_Fec >= " & PreparaStr(strFecha1) & " AND OpeDoc.OpeDoc_Fec <= " & PreparaStr(strFecha2) & ")"

            strCdx = "SELECT OpeDoc.OpeDoc_Cve AS aCve, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Nom AS aNom, " _
                   & "OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Dsc AS aDsc, OpeDoc.OpeDoc_Tca AS aTca, " _
                   & "OpeDoc.OpeDoc_Ies AS aIes, OpeDoc.OpeDoc_Iva AS aIva, OpeDoc.OpeDoc_Mon AS aMon, OpeDoc.OpeDoc_Ped AS aPed, OpeDoc.OpeDoc_Fei AS aFei, " _
                   & "OpeDoc.OpeDoc_Adu AS aAdu, 0.00 AS aSub, 0.00 AS aTot, OpeDoc.OpeDoc_Tiv AS aTiv, OpeDoc.OpeDoc_Pol AS aPol, OpeDoc.OpeDoc_Hoj AS aHoj, " _
                   & "OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, OpeDoc.OpeDoc_Cc AS aCc, OpeAge.OpeAge_Nom AS aNag, OpeCli.OpeCli_Gpo AS aGpo, " _
                   & "OpeCli.OpeCli_Sel AS aSel, OpeCli.OpeCli_Cta AS aCta, OpeCli.OpeCli_CtaNom AS aCtaNom, '-' AS aCxc, '-' AS aCnt " _
                   & "FROM OpeDoc LEFT OUTER JOIN OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve LEFT OUTER JOIN OpeAge ON OpeDoc.OpeDoc_Age = OpeAge.OpeAge_Cve " _
                   & "WHERE (OpeDoc.OpeDoc_Tip = 'F') AND " & strFilFecha

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                ' Rebinding uses a fresh DefaultView, so any earlier RowFilter and Sort are gone
                ' until Procesa_grid and Calcular set them again.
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

        ' Runs after Finally, so if the query failed it counts whatever view davCdx held before.
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Uses the same load pattern as Exhibe_grid, but reads vwDoc for a single fixed aCve; Load
    ''' uses it to bind the grid before any calculation.
    ''' </summary>
    Private Sub Exhibe_grid2()

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strCdx = "SELECT * FROM vwDoc WHERE aCve = " & PreparaStr("00000000")
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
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
    ''' Fills table tblCdxIns from strCdxIns, which the caller sets, on a connection this method
    ''' opens and closes itself. davCdxIns becomes that table's DefaultView, the view the cost
    ''' routines loop over.
    ''' </summary>
    Private Sub Leer_Cdx()

        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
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
    ''' Works exactly like Carga_Movs: runs strMov on cnnBDOpeMov, which the caller must already
    ''' have opened.
    ''' </summary>
    Private Sub Leer_Mov()

        Try
            dapMov.SelectCommand = New SqlCommand(strMov, cnnBDOpeMov)
            dasMov = New DataSet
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
    ''' Runs the caller's strCdx into tabCdx and davCdx without binding the grid. Unlike
    ''' Exhibe_grid, it does not build the query itself.
    ''' </summary>
    Private Sub Leer_Facturas()

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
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
    ''' Sets both pickers' allowed range and values to the earliest and latest OpeDoc_Fec of types F
    ''' or K. With no such documents, MIN and MAX return NULL, the conversion to Date throws, and
    ''' Today is used instead. Any other failure, such as the connection not opening, is ignored and
    ''' the pickers keep their range.
    ''' </summary>
    Private Sub Limite_Fechas()

        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()

            strFec = "SELECT MIN(OpeDoc_Fec) FROM OpeDoc WHERE OpeDoc_Tip = " & PreparaStr("F") & " OR OpeDoc_Tip = " & PreparaStr("K")
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try

            strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc WHERE OpeDoc_Tip = " & PreparaStr("F") & " OR OpeDoc_Tip = " & PreparaStr("K")
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try

            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2

            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2

            ' Setting Text raises ValueChanged, which refilters the grid unless bLoad is True.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch ex As Exception

        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' For each loaded invoice row, sets aSub to the sum of vwMov.aExt for its aCve, and takes
    ''' aIva, or 0 if it can't be read. It then sets aTot = aSub + aIva, and sets aCxc to '1' or '0'
    ''' depending on whether Leer_DocCxc finds the invoice. Lines of 100 and 50 with aIva 24 give
    ''' aSub 150 and aTot 174. Changes stay in the DataTable and are not written back.
    ''' </summary>
    Private Sub Carga_Subtotal()

        If davCdx.Count > 0 Then

            intMax = davCdx.Count
            Parametros_ProgressBar()

            ' Two connections stay open for the whole loop: operations for the sums, and accounts
            ' receivable (modstrcnnBDCxc) on cnnBDOpeDoc, which Leer_DocCxc uses without opening
            ' it.
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()


            cnnBDOpeDoc.ConnectionString = modstrcnnBDCxc
            cnnBDOpeDoc.Open()

            ' Reads table rows by the view index. The counts match because Exhibe_grid has just
            ' built the view with no filter.
            For intI = 0 To davCdx.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                    Try
                        strClave = dr1.Item("aCve")
                        ' A null aNum or aFac throws on Trim and the row is skipped by the
                        ' catch. It then keeps the query's placeholders aSub and aTot 0.00, and is
                        ' marked aCxc "0".
                        strCveCli = dr1.Item("aNum").Trim
                        strFac = dr1.Item("aFac").Trim
                        Try
                            decIvaIns = dr1.Item("aIva")
                        Catch ex As Exception
                            decIvaIns = 0
                        End Try

                        strSum = "SELECT SUM(aExt) FROM vwMov WHERE aCve = " & PreparaStr(strClave)
                        cmdSum = New SqlCommand(strSum, cnnBDOpeCdxIns)
                        ' SUM over no lines returns NULL, which fails to convert to Decimal and
                        ' leaves decSub at 0.
                        Try
                            decSub = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decSub = 0
                        End Try

                        dr1.Item("aSub") = decSub
                        dr1.Item("aIva") = decIvaIns
                        dr1.Item("aTot") = decSub + decIvaIns

                        Leer_DocCxc()
                        If bolExisteDoc Then
                            dr1.Item("aCxc") = "1"
                        Else
                            dr1.Item("aCxc") = "0"
                        End If

                    Catch ex As Exception
                        dr1.Item("aCxc") = "0"
                    End Try

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Next

            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()

            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
            PBar1.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Looks up CxcDoc for client strCveCli, document strFac and number '01' on cnnBDOpeDoc, which
    ''' the caller keeps open, and sets bolExisteDoc when a row is read. strClaveCxc joins the same
    ''' three parts, so 123, A45 and 01 give 123A4501.
    ''' </summary>
    Private Sub Leer_DocCxc()

        strClaveCxc = strCveCli & strFac & "01"
        Try
            ' Reset before the query, so a failed lookup reports the invoice as absent.
            bolExisteDoc = False
            strDoc = "SELECT * FROM CxcDoc WHERE CxcDoc_Cli = " & PreparaStr(strCveCli) & " AND CxcDoc_Doc = " & PreparaStr(strFac) & " AND CxcDoc_Num = " & PreparaStr("01")


            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()

            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            ' The reader must be closed before the next row's lookup, because the connection holds
            ' only one open reader at a time unless multiple active result sets are enabled.
            darDoc.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the vwMov lines of document strClave into table tabCdxIns on cnnBDOpeCdxIns, which
    ''' must already be open; the connection is left open for the caller.
    ''' </summary>
    Private Sub Carga_RegsFactura()

        Try

            strCdxIns = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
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
    ''' Loads vwTipos into dasTip and davTip when the form starts.
    ''' </summary>
    Private Sub Cargar_CmbTip()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strTip = "SELECT * FROM vwTipos "
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDOpe)
            dasTip = New DataSet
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
    ''' Returns the filters to all rows and an empty name, then resets the date range. During load
    ''' bLoad suppresses refiltering; from Nuevo, each of these changes refilters the current view.
    ''' </summary>
    Private Sub Inicializar_filtros()

        cmbCc.SelectedIndex = 0
        cmbAudCxc.SelectedIndex = 0
        txtNombre.Text = ""
        modGpo = ""
        modNomGpo = ""
        modGpo = ""
        modNomGpo = ""
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL or RowFilter literal. A blank or spaces-only value gives NULL
    ''' without quotes. Anything else is trimmed and wrapped in quotes with inner quotes doubled, so
    ''' " AB'C " becomes 'AB''C'. A Nothing argument throws on Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return ("NULL")
        End If

        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim() & "'")

    End Function

    ''' <summary>
    ''' Sizes PBar1 to intMax steps starting from 0, so Carga_Subtotal's single PerformStep per row
    ''' fills the bar.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1

    End Sub
    ''' <summary>
    ''' Sets staCnxCxc to "1" only when the test connection opens and character 32 of modVecFac is
    ''' not "0". Each failing condition shows its own message, so both messages can appear.
    ''' </summary>
    Private Sub Conexion_a_Cxc()

        If PruebaConexion_BDCxc() <> "" Then
            MessageBox.Show("Interfase a Cuentas por Cobrar Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.", "No hay conexión a Cuentas por Cobrar", MessageBoxButtons.OK, MessageBoxIcon.Error)
            staCnxCxc = "0"
        Else
            staCnxCxc = "1"
        End If

        If Mid(modVecFac, 32, 1) = "0" Then
            MessageBox.Show("Interfase a Cuentas por Cobrar Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.", "No hay conexión a Cuentas por Cobrar", MessageBoxButtons.OK, MessageBoxIcon.Error)
            staCnxCxc = "0"
        End If

    End Sub

    ''' <summary>
    ''' Returns an empty string when cnnBDCxc is already open or opens successfully, and the error
    ''' message otherwise. A connection opened for the test is closed and disposed straight away.
    ''' </summary>
    Public Function PruebaConexion_BDCxc(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDCxc.State <> ConnectionState.Open Then
            Try
                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                cnnBDCxc.Open()
                PruebaConexion_BDCxc = ""
            Catch ex As Exception
                PruebaConexion_BDCxc = ex.Message
            Finally
                cnnBDCxc.Close()
                cnnBDCxc.Dispose()
            End Try
        Else
            PruebaConexion_BDCxc = ""
        End If

    End Function

#Region "Botones"

    ''' <summary>
    ''' Starts over: resets the filters and the full date range, reloads every invoice in that
    ''' range, recalculates subtotals and aCxc, and applies the now-empty filters.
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
            Asigna_campos()
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Maps the combos to report labels: cmbCc 1 is CONTADO and 2 is CREDITO, cmbAudCxc 1 is
    ''' REGISTRADOS and 2 is NO REGISTRADOS, matching the codes Ejecuta_Filtro filters on. It then
    ''' hands the filtered and sorted davCdx to frmFac_ImpReportes as report 66.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        strTip = "F"
        ' strTip1, strTip2, strFec1 and strFec2 are the parameters the stored procedures in
        ' Carga_Costos and Carga_UltCostos receive.
        strTip1 = "F"
        strTip2 = "K"
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString

        Select Case cmbCc.SelectedIndex
            Case 0
                modCc = ""
            Case 1
                modCc = "CONTADO"
            Case 2
                modCc = "CREDITO"
        End Select

        Select Case cmbAudCxc.SelectedIndex
            Case 0
                modAudCxc = ""
            Case 1
                modAudCxc = "REGISTRADOS"
            Case 2
                modAudCxc = "NO REGISTRADOS"
        End Select

        ' Only the dates and the cmbCc label go into modFiltros; cmbCc 2 gives "Del <start> al
        ' <end>  -  CREDITO".
        modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
        If modCc <> "" Then
            modFiltros = modFiltros & "  -  " & modCc
        End If

        strMsg = "Auditoria FAC-CXC"

        modDataView = davCdx
        modRep = 66
        Dim f As New frmFac_ImpReportes
        f.ShowDialog()
        f.Dispose()

        ' The report is logged through Registra_seguridad after the dialog closes, with strTipo R
        ' and activity text "Reporte: , Auditoria FAC-CXC".
        strTipo = "R"
        strActividad = "Reporte: , " & strMsg
        Registra_seguridad()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub CalcularToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton.Click

        ' A reversed date range stops here before any query runs.
        If dtpFechaFin.Value.Date < dtpFechaIni.Value.Date Then
            MessageBox.Show("La fecha final es anterior a la fecha inicial.", "Fechas", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Narrows both pickers to the calculated range, so later date changes only filter within
        ' rows already loaded.
        dtpFechaIni.MinDate = dtpFechaIni.Value.Date
        dtpFechaIni.MaxDate = dtpFechaFin.Value.Date

        dtpFechaFin.MinDate = dtpFechaIni.Value.Date
        dtpFechaFin.MaxDate = dtpFechaFin.Value.Date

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

        ' Sorts by aFac; the sort holds until the view is rebuilt or a column header is clicked.
        davCdx.Sort = "aFac"

        ' Opens the result on cmbAudCxc 2 (aCxc '0') and cmbCc 2 (aCc '1'). The index changes
        ' raise SelectedIndexChanged, which refilters the grid.
        cmbAudCxc.SelectedIndex = 2
        cmbCc.SelectedIndex = 2

        txtNombre.Focus()

        Cursor.Current = Cursors.Default

    End Sub

#End Region


End Class
