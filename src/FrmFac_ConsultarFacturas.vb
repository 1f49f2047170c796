' Lets the user filter invoice documents and prepare one of several printed reports, chosen by the
' shared report code modRep. Load sets bLoad while combos and filters are filled, so the change
' handlers skip Procesa_grid until setup ends; it then shows an initial grid and picks which
' frames, titles and tooltips apply to the current modRep. Every filter control's change handler
' calls Procesa_grid (only once loading is over) and then Habilita_ImpCalc. Carga_Reporte builds
' either a SELECT on vwDoc (strCdx) or a stored-procedure call (strCdxIns) for report codes 6, 8
' and 12. Cargar_RepCliPorIns walks a client-by-supply dataset and fills each row's description,
' name and totals with per-key aggregate queries.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Math
Partial Public Class frmFac_ConsultarFacturas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setup order matters: bLoad is True only while Carga_ComboForPag, Cargar_CmbTip and
    ''' Inicializar_filtros run, so the events they raise don't query the grid. After bLoad drops,
    ''' the grid, tooltips and modRep layout are applied, and then the optional mRecEle branch runs.
    ''' </summary>
    Private Sub frmFac_ConsultarFacturas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Colocar logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' The shared keys start empty on each opening, so values left by an earlier form are not
        ' reused here.
        modClaveIns = ""
        modClave = ""

        'Iniciar
        bLoad = True

        'Cargar cmbFor

        Carga_ComboForPag()

        'Carga tipos de facturas en combo y filtros
        Cargar_CmbTip()

        'Activar filtros
        Inicializar_filtros()

        'Terminar
        bLoad = False

        ''Exhibe grid
        strCdx = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("W")
        ' The first grid is loaded with type W documents only; any later filter change replaces
        ' strCdx through Procesa_grid.
        Exhibe_grid()

        'Tool tips
        Tool_tips()

        'Deshabilita comandos
        modStrSort = ""
        ' The group and selection descriptions are cleared together with the sort text, so each
        ' opening starts with no group or selection chosen.
        strGpoDes = ""
        strSelDes = ""
        modNomGpo = ""

        ' A modStaRep of 1 keeps the insert button disabled for this whole session of the form.
        If modStaRep = 1 Then

            InsertarToolStripButton.Enabled = False

        End If

        'Apuntar a tabstyle 1
        Dg = grdCdx.TableStyles(0)

        ' GroupBox2 starts hidden, and only report codes 6, 8 and 12 show it again below.
        GroupBox2.Visible = False
        ' Each case sets the title, grid sorting and the visible frames. A frame that a case
        ' doesn't mention keeps whatever state it had before. Code 6 is the only one that allows
        ' sorting by column header. A modRep with no case here keeps the default layout.
        Select Case modRep

            ' Code 6 is the only layout that shows fraNotCre, where the credit-note check boxes
            ' that Carga_Reporte reads live.
            Case 6 'Reimp Facturas por Importe
                Me.Text = "Sistema de Facturación - Imprimir Facturas por Importe"
                Dg.AllowSorting = True
                fraOrd.Visible = False
                fraOrd2.Visible = False
                fraRes.Visible = False
                FraGpoSel.Visible = False
                fraSel.Visible = False
                fraTip.Visible = False
                fraUpc.Visible = True
                fraNotCre.Visible = True
                GroupBox2.Visible = True

            ' For clients, the group and selection boxes get tooltips explaining that a
            ' right-click opens their lookups; the grid tooltip is blanked.
            Case 8 'Reimp Facturas por Cliente
                Me.Text = "Sistema de Facturación - Imprimir Facturas por Cliente"
                Dg.AllowSorting = False
                fraOrd.Visible = True
                fraOrd2.Visible = False
                fraSel.Visible = False
                FraGpoSel.Visible = True
                fraTip.Visible = False
                fraUpc.Visible = True
                fraCli.Visible = True
                ToolTip1.SetToolTip(grdCdx, "")
                ToolTip1.SetToolTip(txtGpo, "Clic derecho para consultar grupos." & Chr(13) & "Grupo de clientes.")
                ToolTip1.SetToolTip(txtSel, "Clic derecho para consultar selecciones." & Chr(13) & "Selección de clientes.")
                GroupBox2.Visible = True

            Case 12 'Reimp Facturas por Fecha
                Me.Text = "Sistema de Facturación - Imprimir Facturas por Fecha"
                Dg.AllowSorting = False
                fraOrd.Visible = False
                fraOrd2.Visible = False
                FraGpoSel.Visible = False
                fraSel.Visible = False
                fraTip.Visible = False
                fraUpc.Visible = True
                ToolTip1.SetToolTip(grdCdx, "")
                GroupBox2.Visible = True

            ' Code 13 shows the supply (fraIns) and cost (fraCosto) frames, and its group tooltip
            ' refers to supply groups instead of client groups.
            Case 13 'Reimp Facturas por Insumo
                Me.Text = "Sistema de Facturación - Imprimir Facturas por Insumo"
                Dg.AllowSorting = False
                fraOrd.Visible = True
                fraOrd2.Visible = False
                fraSel.Visible = True
                fraTip.Visible = False
                fraUpc.Visible = True
                fraIns.Visible = True
                fraCosto.Visible = True
                ToolTip1.SetToolTip(grdCdx, "")
                ToolTip1.SetToolTip(txtGpo, "Clic derecho para consultar grupos." & Chr(13) & "Grupos de insumos.")

            Case 14 'Reimprimir documento
                Me.Text = "Sistema de Facturación - Imprimir Facturas por Documento"
                Dg.AllowSorting = False
                fraOrd.Visible = False
                fraOrd2.Visible = False
                fraSel.Visible = False
                FraGpoSel.Visible = False
                fraTip.Visible = False
                fraUpc.Visible = True
                ToolTip1.SetToolTip(grdCdx, "")

            ' Codes 20, 21 and 45 hide the calculate button entirely, rather than only disabling
            ' it.
            Case 20 'Reimp Clientes por Insumo 
                Me.Text = "Sistema de Facturación - Imprimir Clientes por Insumo"
                Dg.AllowSorting = False
                fraOrd.Visible = False
                fraSel.Visible = False
                FraGpoSel.Visible = True
                fraOrd2.Visible = False
                fraRes.Visible = False
                fraTip.Visible = False
                fraTipo.Visible = False
                fraUpc.Visible = True
                fraNombre.Visible = False
                CalcularToolStripButton1.Visible = False

            Case 21 'Reimp Insumos por Cliente
                Me.Text = "Sistema de Facturación - Imprimir Insumos por Cliente"
                Dg.AllowSorting = False
                fraOrd.Visible = False
                fraOrd2.Visible = False
                fraRes.Visible = False
                fraSel.Visible = False
                FraGpoSel.Visible = True
                fraTip.Visible = False
                fraTipo.Visible = False
                ' Code 21 is the only layout that hides fraUpc; it shows the name filter instead.
                fraUpc.Visible = False
                fraNombre.Visible = True
                CalcularToolStripButton1.Visible = False

            Case 22 'Imp facturación por grupo
                Me.Text = "Sistema de Facturación - Imprimir Facturación por Grupo"
                Dg.AllowSorting = False
                fraRes.Visible = False
                FraGpoSel.Visible = False
                fraNombre.Visible = False
                fraOrd.Visible = False
                fraOrd2.Visible = True
                fraSel.Visible = False
                fraTip.Visible = False
                fraUpc.Visible = True
                ToolTip1.SetToolTip(grdCdx, "")

            Case 23 'Imp facturación por tipo
                Me.Text = "Sistema de Facturación - Imprimir Facturación por Tipo"
                Dg.AllowSorting = False
                fraRes.Visible = False
                FraGpoSel.Visible = False
                fraNombre.Visible = False
                fraOrd.Visible = False
                fraOrd2.Visible = True
                fraSel.Visible = False
                fraTip.Visible = False
                fraUpc.Visible = True
                ToolTip1.SetToolTip(grdCdx, "")

            Case 38 'Imp facturación por tipo de iva
                Me.Text = "Sistema de Facturación - Imprimir Facturación por Tipo de Iva"
                Dg.AllowSorting = False
                fraRes.Visible = False
                FraGpoSel.Visible = False
                fraNombre.Visible = False
                fraOrd.Visible = False
                fraOrd2.Visible = False
                fraSel.Visible = False
                fraTip.Visible = False
                fraUpc.Visible = True
                ToolTip1.SetToolTip(grdCdx, "")

            ' Code 39 shows the commission frame and always starts with chkCms unchecked.
            Case 39 'Reimp Facturas por Agente
                Me.Text = "Sistema de Facturación - Imprimir Facturas por Agente"
                Dg.AllowSorting = False
                fraOrd.Visible = True
                fraOrd2.Visible = False
                fraSel.Visible = False
                FraGpoSel.Visible = True
                fraTip.Visible = False
                fraUpc.Visible = True
                fraCms.Visible = True
                chkCms.Checked = False
                ToolTip1.SetToolTip(grdCdx, "")
                ToolTip1.SetToolTip(txtGpo, "Clic derecho para consultar grupos." & Chr(13) & "Grupo de clientes.")
                ToolTip1.SetToolTip(txtSel, "Clic derecho para consultar selecciones." & Chr(13) & "Selección de clientes.")

            ' Code 45 makes cmbTipo visible, and with it the F/K type choice that Asignar_Tipo and
            ' Exhibe_Facturas read.
            Case 45 'Reimp Clientes por Agente 
                Me.Text = "Sistema de Facturación - Imprimir Clientes por Agente"
                Dg.AllowSorting = False
                fraOrd.Visible = False
                fraSel.Visible = False
                FraGpoSel.Visible = True
                fraOrd2.Visible = False
                fraRes.Visible = False
                fraTip.Visible = False
                fraTipo.Visible = False
                fraUpc.Visible = True
                fraNombre.Visible = False
                cmbTipo.Visible = True
                CalcularToolStripButton1.Visible = False

        End Select

        ' At this point bLoad is already False. Checking chkUpc can therefore raise its
        ' CheckedChanged handler, which calls Procesa_grid before Exhibe_Facturas reloads the
        ' grid. With cmbTipo at index 2, mRecEle 1 makes Exhibe_Facturas use the RFC-filtered
        ' query.
        If mRecEle = 1 Then

            chkUpc.Checked = True
            Exhibe_Facturas()
            Carga_Subtotal()
            ' After this direct load the calculate button stays off, so the loaded totals aren't
            ' recalculated.
            CalcularToolStripButton1.Enabled = False

        End If

        'Resize form ...
        Dim clr = New claseResizeForm

        ' The form is scaled from the shared mWidht and mHeight. The grid is handed over through
        ' the shared mGrd right before ResizeGrid is called.
        clr.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        clr.ResizeGrid()

        'Centrar la forma en la pantalla
        Me.CenterToScreen()

        'Logos ....
        Dim lgs = New claseLogoSierra

        'Logos - Local para el despliegue
        lgs.clase_ExhibeLogo()
        ' This logo replaces the one set at the start of Load. If the property read throws, the
        ' earlier image stays.
        Try
            Me.PicLogo.Image = lgs.clase_picLogo1c
        Catch ex As Exception
            'Usar default
        End Try

        'Logo ...
        Try

            Me.Icon = lgs.clase_icon

        Catch ex As Exception
            'Exibe default 
        End Try

        ' The name filter gets the initial focus.
        txtNombre.Focus()

    End Sub

    ''' <summary>
    ''' Runs only when davCdxIns has rows. Each row's aCve is split by position: characters 1 to 6
    ''' become aIns and characters 7 to 11 become aNum. For example, "ABC123XY789" gives "ABC123"
    ''' and "XY789". The method then fills the description, client name, count, quantity, subtotal,
    ''' unit price, IVA and total. The loop bound comes from the view, but rows are read from
    ''' tblCdxIns by position.
    ''' </summary>
    Private Sub Cargar_RepCliPorIns()

        'Cargar Rep
        'Leer docs para guardar los subtotales y iva

        'Verificar qur haya algo
        If davCdxIns.Count > 0 Then

            'Parámetros de progressbar
            intMax = davCdxIns.Count
            ' intMax must be set before Parametros_ProgressBar, and PBar1 advances one step per
            ' row.
            Parametros_ProgressBar()

            'CnnOpeIns
            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
            ' All three connections stay open for the whole loop. Leer_Ins runs its query on
            ' cnnBDOpeCli, so that connection must be open before the first lookup.
            cnnBDOpeIns.Open()
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCli.Open()
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            ' Clearing the previous code forces a supply lookup on the first row.
            strInsAntX = ""

            For intI = 0 To davCdxIns.Count - 1

                'Progress bar
                PBar1.PerformStep()

                ' The outer Try shows a message for errors in reaching the row. The inner Try
                ' silently drops the rest of a row that fails part-way, so the row keeps whatever
                ' fields were filled before the error.
                Try
                    'Obtener
                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)

                    Try
                        'Desglosar clave
                        strClave = dr1("aCve")
                        ' Mid is 1-based, so this takes the first six characters of the key; a
                        ' shorter key yields a shorter code.
                        strInsX = Mid(strClave, 1, 6)

                        dr1("aIns") = strInsX

                        'Leer insumo
                        If strInsX <> strInsAntX Then

                            ' The supply is read only when its code differs from the previous
                            ' row's code. A run of rows with the same code reuses strDesX, while a
                            ' code that comes back after another one is read again.
                            Leer_Ins()
                            strInsAntX = strInsX

                        End If

                        'Asignar el insumo
                        dr1("aDes") = strDesX

                        'Cliente
                        strCliX = Mid(strClave, 7, 5)
                        dr1("aNum") = strCliX

                        'Leer cliente nombre
                        Leer_Cli2()
                        ' strNomX comes from Leer_Cli2, which runs for every row because client
                        ' codes are not cached the way supply codes are.
                        dr1("aNom") = strNomX

                        'Leer total de facturas
                        strSum = "SELECT COUNT(aFac) FROM vwCliPorInsCdx WHERE aCve = " & PreparaStr(strClave)
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpeCdxIns)
                        Try
                            ' If ExecuteScalar fails, for example because a value can't be
                            ' converted, the field gets 0 instead of the error stopping the loop.
                            decSub = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decSub = 0
                        End Try
                        dr1("aFac") = decSub

                        'Sum cantidad (se manda a dar formato)
                        strSum = "SELECT SUM(aCan) FROM vwCliPorInsCdx WHERE aCve = " & PreparaStr(strClave)
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpeCdxIns)
                        Try
                            decSub = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decSub = 0
                        End Try
                        dr1("aCan") = decSub

                        'Sum subtotal
                        strSum = "SELECT SUM(aSub) FROM vwCliPorInsCdx WHERE aCve = " & PreparaStr(strClave)
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpeCdxIns)
                        Try
                            decSub = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decSub = 0
                        End Try
                        dr1("aSub") = decSub

                        'Subtotal
                        Try
                            ' The unit price is the subtotal divided by the quantity. For example,
                            ' aSub 150 and aCan 3 give aUni 50. If the division throws, aUni is 0.
                            dr1("aUni") = dr1("aSub") / dr1("aCan")
                        Catch ex As Exception
                            dr1("aUni") = 0
                        End Try

                        'Sum iva
                        strSum = "SELECT SUM(aIva) FROM vwCliPorInsCdx WHERE aCve = " & PreparaStr(strClave)
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpeCdxIns)
                        Try
                            decSub = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decSub = 0
                        End Try
                        dr1("aIva") = decSub

                        'Sum total
                        dr1("aTot") = dr1("aSub") + dr1("aIva")

                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Next intI

            ' The connections are closed only after every row has been processed. They are opened
            ' and closed only inside the non-empty branch.
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
            ' The progress bar is hidden once the dataset has been filled.
            PBar1.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Looks up the supply code strInsX in OpeIns and leaves its description, trimmed, in strDesX.
    ''' When no row is found, or the column can't be read as a string, strDesX stays empty.
    ''' </summary>
    Private Sub Leer_Ins()

        Dim drIns As DataRowView
        Dim datDx As DataTable
        Dim davDx As DataView

        Try

            ' Both results are reset before the query, so an earlier supply's description is never
            ' carried over to a missing code.
            bolExisteIns = False
            strDesX = ""

            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strInsX)
            ' The command uses cnnBDOpeCli, which the caller must already have opened.
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpeCli)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpeCli)
            darIns = cmdIns.ExecuteReader

            'Recuperar
            If darIns.HasRows Then

                'Leer
                If darIns.Read Then

                    'Asignar 
                    Try
                        ' Column index 1 is the second column of OpeIns; a NULL or non-string
                        ' value there throws and gives an empty description.
                        strDesX = darIns.GetString(1).Trim
                    Catch ex As Exception
                        strDesX = ""
                    End Try

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The reader is closed in Finally because a SqlConnection allows only one open reader
            ' by default, and the next lookup reuses the same connection.
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the report data for modRep 6, 8 and 12 only; other codes leave everything as it is.
    ''' Each branch sets strMsg, loads either strCdx through Exhibe_grid or strCdxIns through
    ''' Leer_Cdx, and then disables the calculate button.
    ''' </summary>
    Private Sub Carga_Reporte()

        'Cargar doc para tabla temporal - submódulo
        'Allí se conecta al rpt específico y ejecuta
        Select Case modRep

            ' mTipRep follows the legend below. chkNotCre is tested first, so if both check boxes
            ' are on, only credit notes are reported.
            Case 6 'Facturas por importe

                'mTipRep = 0 - Facturas - 1 - Notas de Crédito - 2 Facturas/Notas de Crédito
                If chkNotCre.Checked = True Then 'Notas de crédito

                    mTipRep = 1 'Notas de crédito

                    'Mensaje
                    strMsg = "Notas de crédito"

                    'Asignar filtro
                    Asignar_strFiltro3()

                    'CDXFac
                    strCdx = "SELECT * FROM vwDoc WHERE  " & strFiltro

                    'Exhibe grid
                    Exhibe_grid()

                    'Subtotales
                    Carga_Subtotal2()

                    'Deshabilita comandos
                    CalcularToolStripButton1.Enabled = False

                ElseIf chkFacNotCre.Checked = True Then 'Facturas con su nota de crédito

                    mTipRep = 2 'Facturas con su nota de crédito

                    'Mensaje
                    strMsg = "Facturas con notas de crédito"

                    'Asignar filtro
                    Asignar_strFiltro4()

                    'CDXFac
                    strCdx = "SELECT * FROM vwDoc WHERE  " & strFiltro

                    'Exhibe grid
                    Exhibe_grid()

                    'Subtotales
                    Carga_Subtotal3()

                    'Deshabilita comandos
                    CalcularToolStripButton1.Enabled = False

                Else 'Facturas

                    mTipRep = 0 'Facturas

                    'Mensaje
                    strMsg = "Facturas por importe"

                    'Asignar filtro
                    Asignar_strFiltro()

                    'CDXFac
                    strCdx = "SELECT * FROM vwDoc WHERE  " & strFiltro

                    'Exhibe grid
                    Exhibe_grid()

                    ' Plain invoices use the fourth subtotal routine, while the credit-note and
                    ' combined variants use Carga_Subtotal2 and Carga_Subtotal3.
                    Carga_Subtotal4()

                    'Deshabilita comandos
                    CalcularToolStripButton1.Enabled = False

                End If


            ' chkRes chooses between the full per-client list and the summary built by stored
            ' procedures.
            Case 8 'Rep_8
                If Not chkRes.Checked Then
                    'Mensaje
                    strMsg = "Facturas por cliente"

                    'Genera cdxfac
                    'Asignar filtro
                    Asignar_strFiltro()

                    'CDXFac
                    strCdx = "SELECT * FROM vwDoc WHERE  " & strFiltro

                    'Exhibe grid
                    Exhibe_grid()

                    ' The sort is applied to davCdx after Exhibe_grid. With rad1 rows are ordered
                    ' by client number, otherwise by client name, and by invoice within each
                    ' client.
                    If rad1.Checked Then
                        davCdx.Sort = "aNum, aFac"
                    Else
                        davCdx.Sort = "aNom, aFac"
                    End If

                    Carga_Subtotal2()

                    'Deshabilita comandos
                    CalcularToolStripButton1.Enabled = False

                Else ' Rep 8 - Resumen

                    'Mensaje
                    strMsg = "Facturas por cliente resumen"

                    'Asignar cmbtip
                    Asignar_Tipo()

                    ' Four procedures are chosen by the order (rad1 for key, otherwise name) and
                    ' by whether a group is given. For example, rad1 with an empty txtGpo gives
                    ' sp_ComPrvRes with the two dates and two types. Len checks the untrimmed
                    ' text, so a group made only of spaces picks the group procedure and passes an
                    ' empty trimmed group.
                    If rad1.Checked = True Then ' Por clave

                        'Filtrado por grupo
                        If Len(txtGpo.Text) = 0 Then

                            strCdxIns = "EXEC sp_ComPrvRes " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)

                        Else

                            strCdxIns = "EXEC sp_FacCliRes3 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(txtGpo.Text.Trim)

                        End If

                    Else ' Por nombre

                        'Filtrado por grupo
                        If Len(txtGpo.Text) = 0 Then

                            strCdxIns = "EXEC sp_ComPrvRes2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)

                        Else

                            strCdxIns = "EXEC sp_FacCliRes4 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(txtGpo.Text.Trim)

                        End If

                    End If

                    ' Leer_Cdx runs the strCdxIns just built, so strCdxIns must be assigned before
                    ' it is called.
                    Leer_Cdx()

                    'Deshabilita comandos
                    CalcularToolStripButton1.Enabled = False

                End If


            Case 12 'rep_12

                ' The full date report sorts by date and then by invoice. The summary calls
                ' sp_ComFecRes.
                If Not chkRes.Checked Then 'Completo

                    'Mensaje
                    strMsg = "Facturas por fecha"

                    'Function Asignar_StrFiltro
                    Asignar_strFiltro()

                    'CDXFac
                    strCdx = "SELECT * FROM vwDoc WHERE  " & strFiltro

                    'Exhibe grid
                    Exhibe_grid()

                    davCdx.Sort = "aFec,aFac"

                    'Subtotales
                    Carga_Subtotal2()

                    'Deshabilita comandos
                    CalcularToolStripButton1.Enabled = False

                Else 'Resumen

                    'Mensaje
                    strMsg = "Facturas por fecha resumen"

                    ' This branch doesn't call Asignar_Tipo, so it passes strTip1 and strTip2 as
                    ' they were last set.
                    strCdxIns = "EXEC sp_ComFecRes " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)

                    Leer_Cdx()

                    'Deshabilita comandos
                    CalcularToolStripButton1.Enabled = False

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Opens the client lookup as a modal dialog with modStaRep set to 0; that value stays after
    ''' the dialog closes. The chosen key returns through modClaveCli and goes into txtCli; an empty
    ''' key only moves the focus to txtCli.
    ''' </summary>
    Private Sub mnuConCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCli.Click

        Dim frmCCli As frmFac_ConsultaClientes

        modStaRep = 0
        frmCCli = New frmFac_ConsultaClientes
        frmCCli.ShowDialog()
        frmCCli.Dispose()

        If modClaveCli = "" Then

            txtCli.Focus()

        Else

            txtCli.Text = modClaveCli

        End If

    End Sub

    ''' <summary>
    ''' Maps the cmbTipo index to document types: 0 gives F, 1 gives K, and 2 gives F and K. strTip3
    ''' is always cleared. Any other index, such as -1 with no selection, leaves the previous
    ''' values.
    ''' </summary>
    Private Sub Asignar_Tipo()

        Select Case cmbTipo.SelectedIndex

            Case 0
                strTip1 = "F"
                strTip2 = ""
                strTip3 = ""

            Case 1
                strTip1 = "K"
                strTip2 = ""
                strTip3 = ""

            Case 2
                strTip1 = "F"
                strTip2 = "K"
                strTip3 = ""

        End Select

    End Sub

    ''' <summary>
    ''' One handler serves all of these check boxes and radio buttons. The grid is refreshed only
    ''' after loading, while Habilita_ImpCalc runs on every change. Switching between two radio
    ''' buttons in one group raises CheckedChanged for both, so the grid is processed twice.
    ''' </summary>
    Private Sub chkUpc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUpc.CheckedChanged, chkCto.CheckedChanged, chkFacNotCre.CheckedChanged, chkNotCre.CheckedChanged, chkRes.CheckedChanged, chkResCto.CheckedChanged, rad1.CheckedChanged, rad2.CheckedChanged

        'Resultado
        If Not bLoad Then
            Procesa_grid()
        End If

        Habilita_ImpCalc()

    End Sub

    ''' <summary>
    ''' Builds strCdx from chkUpc and the cmbTipo index, then reloads the grid. chkUpc adds type Z
    ''' to the chosen types. For example, index 1 with chkUpc gives K or Z, ordered by date, client
    ''' and invoice. An index with no case leaves strCdx as it was, and the grid reloads with the
    ''' previous query.
    ''' </summary>
    Private Sub Exhibe_Facturas()

        'Resultado
        If chkUpc.Checked Then

            'Leer docs para guardar los subtotales y iva
            Select Case cmbTipo.SelectedIndex

                Case 0

                    strCdx = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("Z") & " ORDER BY aFec, aNum, aFac"

                Case 1

                    strCdx = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("Z") & " ORDER BY aFec, aNum, aFac"

                Case 2
                    ' With index 2, only mRecEle 0 or 1 set a query; any other value leaves strCdx
                    ' unchanged.
                    Select Case mRecEle
                        Case 0
                            strCdx = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("Z") & " ORDER BY aFec, aNum, aFac"

                        Case 1
                            ' This query reads OpeDoc directly instead of vwDoc and aliases its
                            ' columns to the a-prefixed names used elsewhere, with constant zeros
                            ' for aSub, aTot and the other computed columns. It returns every F, K
                            ' or Z document whose client has the RFC in mCliRfc. The INNER JOINs
                            ' drop documents with no matching warehouse or client, while a missing
                            ' agent only leaves aNag null.
                            strCdx = "SELECT OpeDoc.OpeDoc_Cve AS aCve, OpeDoc.OpeDoc_Tip AS aTip, " & _
                            "OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Alo AS aAlo, " & _
                            "OpeDoc.OpeDoc_Ald AS aAld, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Dsc AS aDsc, " & _
                            "OpeDoc.OpeDoc_Tca AS aTca, OpeDoc.OpeDoc_Ies AS aIes, " & _
                            "OpeDoc.OpeDoc_Iva AS aIva, OpeDoc.OpeDoc_Mon AS aMon, OpeDoc.OpeDoc_Ped AS aPed, " & _
                            "OpeDoc.OpeDoc_Fei AS aFei, OpeDoc.OpeDoc_Adu AS aAdu, 0.00 AS aSub, 0.00 AS aTot, " & _
                            "OpeDoc.OpeDoc_Tiv AS aTiv, OpeDoc.OpeDoc_Pol AS aPol, OpeDoc.OpeDoc_Hoj AS aHoj, " & _
                            "OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, OpeDoc.OpeDoc_Cc AS aCc, " & _
                            "OpeAge.OpeAge_Nom AS aNag, OpeAlm.OpeAlm_Desc AS aNalm, " & _
                            "OpeDoc.OpeDoc_FePed AS aFePed, OpeDoc.OpeDoc_FeFei AS aFeFei, " & _
                            "OpeDoc.OpeDoc_FeAdu AS aFeAdu, OpeDoc.OpeDoc_FeCadOri AS aCadOri, " & _
                            "OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, " & _
                            "OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, " & _
                            "OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, OpeDoc.OpeDoc_FeSer AS aFeSer, " & _
                            "OpeDoc.OpeDoc_FeImp AS aFeImp, OpeDoc.OpeDoc_FeSta AS aFeSta, " & _
                            "OpeDoc.OpeDoc_FeCanc AS aFeCanc, OpeDoc.OpeDoc_Uuid AS aUuid, " & _
                            "OpeDoc.OpeDoc_FecCert AS aFecCert, OpeDoc.OpeDoc_Qrc AS aQrc, " & _
                            "OpeDoc.OpeDoc_CadOriCerSat AS aCadOriCerSat, OpeDoc.OpeDoc_SelloSat AS aSelloSat, " & _
                            "OpeDoc.OpeDoc_CertSat AS aCertSat, 0.00 AS aSubFac, 0.00 AS aSubNc, 0.00 AS aIvaDif, " & _
                            "0.00 AS aTotFacNc, OpeDoc.OpeDoc_RegFis AS aRegFis, OpeDoc.OpeDoc_ForPag AS aForPag, " & _
                            "OpeDoc.OpeDoc_MetPag AS aMetPag, OpeDoc.OpeDoc_CtaPag AS aCtaPag, " & _
                            "OpeDoc.OpeDoc_NumSuc AS aNumSuc, OpeDoc.OpeDoc_StaRem AS aStaRem, " & _
                            "OpeDoc.OpeDoc_StaPagRem AS aStaPagRem, OpeDoc.OpeDoc_FacPagRem AS aFacPagRem, " & _
                            "OpeDoc.OpeDoc_FecPagRem AS aFecPagRem, " & _
                            "OpeDoc.OpeDoc_SubTot AS aSubTot, " & _
                            "OpeDoc.OpeDoc_RetIsr AS aRetIsr, " & _
                            "OpeDoc.OpeDoc_RetIva AS aRetIva, " & _
                            "OpeDoc.OpeDoc_TipFac AS aTipFac, " & _
                            "OpeDoc.OpeDoc_Cms AS aCms, " & _
                            "0 AS aNumPag, " & _
                            "0.00 AS aSumPag, " & _
                            "0.00 AS aSalPag, " & _
                            "OpeCli.OpeCli_Rfc AS aRfc " & _
                            "FROM      OpeDoc INNER JOIN OpeAlm ON OpeDoc.OpeDoc_Alo = OpeAlm.OpeAlm_Clave " & _
                            "INNER JOIN OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve " & _
                            "LEFT OUTER JOIN OpeAge ON OpeDoc.OpeDoc_Age = OpeAge.OpeAge_Cve " & _
                            "WHERE OpeCli.OpeCli_Rfc = " & PreparaStr(mCliRfc) & " AND (OpeDoc.OpeDoc_Tip = " & PreparaStr("F") & " OR OpeDoc.OpeDoc_Tip = " & PreparaStr("K") & " OR OpeDoc.OpeDoc_Tip = " & PreparaStr("Z") & ") " & _
                            "ORDER BY aFec, aNum, aFac"
                    End Select

            End Select

        Else

            'Leer docs para guardar los subtotales y iva
            Select Case cmbTipo.SelectedIndex

                ' Without chkUpc, type Z documents are left out, and only F, K or both are listed,
                ' in the same order.
                Case 0

                    strCdx = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("F") & " ORDER BY aFec, aNum, aFac"

                Case 1

                    strCdx = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("K") & " ORDER BY aFec, aNum, aFac"

                Case 2

                    strCdx = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("K") & " ORDER BY aFec, aNum, aFac"

            End Select

        End If

        'Exhibe grid
        Exhibe_grid()

    End Sub

    ''' <summary>
    ''' Fills tblMov from strMov on cnnBDOpeMov and points datMov and davMov at the result. A
    ''' failure shows an error box and leaves the previous davMov in place.
    ''' </summary>
    Private Sub Carga_Movs()

        Try

            'Obtener movimientos del asiento
            dapMov.SelectCommand = New SqlClient.SqlCommand(strMov, cnnBDOpeMov)

            'Dataset
            dasMov = New DataSet

            'Llenar tabla pedidos
            dapMov.Fill(dasMov, "tblMov")

            'Apuntadores
            datMov = dasMov.Tables("tblMov")

            'Ordenar datatable para visualización
            If dasMov IsNot Nothing Then
                davMov = New DataView()

                'Apuntar
                davMov = dasMov.Tables("tblMov").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter and dataset are disposed right after filling, but datMov and davMov
            ' still point to the filled table.
            dapMov.Dispose()
            dasMov.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Typing in the name filter refreshes the grid on each keystroke once loading is over.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        If Not bLoad Then
            Procesa_grid()
        End If

        Habilita_ImpCalc()

    End Sub

    ''' <summary>
    ''' The start and end dates follow the same pattern, so each date change can rerun the grid
    ''' query.
    ''' </summary>
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged

        'Resultado
        If Not bLoad Then
            Procesa_grid()
        End If

        Habilita_ImpCalc()

    End Sub

    ''' <summary>
    ''' The end date is handled the same way as the start date; nothing here checks that it comes
    ''' after the start date.
    ''' </summary>
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged

        'Resultado
        If Not bLoad Then
            Procesa_grid()
        End If

        Habilita_ImpCalc()

    End Sub

    ''' <summary>
    ''' The three combos share this handler, so changing the document type, the type list or the
    ''' payment form all refresh the grid in the same way.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged, cmbTip.SelectedIndexChanged, cmbForPag.SelectedIndexChanged

        'Resultado
        If Not bLoad Then
            Procesa_grid()
        End If

        'Habilita imprimir y calcular según tipo
        Habilita_ImpCalc()

    End Sub

End Class
