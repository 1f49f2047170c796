' Prints reports from the invoice query form. The current filter controls are turned into a
' caption held in modFiltros. Then, based on the report number in modRep, the matching data is
' loaded and frmFac_ImpReportes is opened modally to print it. Detail reports build a SELECT in
' strCdx, call Leer_Facturas and Ejecuta_Filtro, and print from davCdx. Summary reports build an
' EXEC of a stored procedure in strCdxIns, call Leer_Cdx, and print from davCdxIns. The report
' form takes no parameters, so modDataView, modRep and strMsg are set before ShowDialog; several
' branches switch modRep to a summary number for the dialog and restore it afterwards, and the run
' ends by recording the activity through Registra_seguridad.
Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Management

Partial Public Class frmFac_ConsultarFacturas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The report is chosen here from modRep. Within a report, the date-type radios, the summary
    ''' checkbox chkRes and the group text boxes pick which query or stored procedure feeds it.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Default type codes F, F, N and K are set first. Branches that call Asignar_Tipo do so
        ' before reading strTip1 to strTip3 into the call, so any values it assigns replace these
        ' defaults.
        strTip = "F"
        strTip1 = "F"
        strTip2 = "N"
        strTip3 = "K"
        ' Dates are formatted as yyyyMMdd text with the time part dropped; this is the form the
        ' stored procedure calls below receive through PreparaStr.
        strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
        ' modFiltros is the caption describing the active filters. Each selected filter appends a
        ' segment separated by two spaces, a dash and two spaces.
        modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
        ' cmbTipo index 2 adds a segment only when mRecEle is 0 or 1; any other value of mRecEle
        ' adds nothing.
        Select Case cmbTipo.SelectedIndex
            Case 0
                modFiltros = modFiltros & "  -  Facturas"
            Case 1
                modFiltros = modFiltros & "  -  Notas de Venta"
            Case 2
                Select Case mRecEle
                    Case 0 'Todas
                        modFiltros = modFiltros & "  -  Todas"
                    Case 1 'Clientes
                        modFiltros = modFiltros & "  -  " & mCli
                End Select
        End Select
        ' Group segments use the code plus its trimmed description, so txtGpo holding 12 with
        ' strGpoDes holding ' Norte ' appends '  -  G12 Norte'. The client group below uses the
        ' same G prefix, so the two read alike in the caption.
        If Len(txtGpo.Text) <> 0 Then
            modFiltros = modFiltros & "  -  G" & txtGpo.Text & " " & strGpoDes.Trim
        End If
        If Len(txtSel.Text) <> 0 Then
            modFiltros = modFiltros & "  -  S" & txtSel.Text & " " & strSelDes.Trim
        End If
        If Len(txtGpoCli.Text) <> 0 Then
            modFiltros = modFiltros & "  -  G" & txtGpoCli.Text & " " & strGpoCliDes.Trim
        End If
        ' Reports 6, 8, 12, 13, 14, 20, 21, 22 and 23 never show the cmbTip text; for other
        ' reports it is appended unless index 5 is selected.
        Select Case modRep
            Case 6, 8, 12, 13, 14, 20, 21, 22, 23
            Case Else
                If cmbTip.SelectedIndex <> 5 Then
                    modFiltros = modFiltros & "  -  " & cmbTip.Text
                End If
        End Select
        ' Index 0 of cmbForPag adds nothing; any other selection appends its item text.
        If cmbForPag.SelectedIndex <> 0 Then
            modFiltros = modFiltros & "  -  " & cmbForPag.SelectedItem
        End If
        Select Case modRep
            Case 6 'Facturas por insumo
                ' Carga_Reporte runs only while the calculate button is enabled and mRecEle is 0;
                ' otherwise the report prints whatever davCdx already holds.
                If CalcularToolStripButton1.Enabled = True AndAlso mRecEle = 0 Then
                    Carga_Reporte()
                End If
                modDataView = davCdx
                Dim frm As New frmFac_ImpReportes
                frm.ShowDialog()
                frm.Dispose()
            Case 8 'Resumen por insumo
                If CalcularToolStripButton1.Enabled = True Then
                    Carga_Reporte()
                End If
                ' With chkRes checked, modRep becomes 16 only for the dialog and is set back to 8
                ' after it closes. So report 8 with the summary box ticked prints report 16 from
                ' davCdxIns, while the form itself stays on report 8.
                If chkRes.Checked = False Then
                    modDataView = davCdx
                    Dim frm As New frmFac_ImpReportes
                    frm.ShowDialog()
                    frm.Dispose()
                Else
                    modDataView = davCdxIns
                    modRep = 16
                    Dim frm As New frmFac_ImpReportes
                    frm.ShowDialog()
                    frm.Dispose()
                    modRep = 8
                End If
            ' Same pattern as report 8, with 19 as the summary report number and 12 restored
            ' afterwards.
            Case 12 'Por grupo
                If CalcularToolStripButton1.Enabled = True Then
                    Carga_Reporte()
                End If
                If chkRes.Checked = False Then
                    modDataView = davCdx
                    Dim frm As New frmFac_ImpReportes
                    frm.ShowDialog()
                    frm.Dispose()
                Else
                    modDataView = davCdxIns
                    modRep = 19
                    Dim frm As New frmFac_ImpReportes
                    frm.ShowDialog()
                    frm.Dispose()
                    modRep = 12
                End If
            Case 13 'Insumo por documento
                ' The grid's current view is kept in davCdxA and rebound to grdCdx at the end of
                ' this case. Whatever the reload leaves in davCdx, the grid returns to what it
                ' showed before printing.
                davCdxA = davCdx
                If chkRes.Checked = False Then 'Insumo por documento
                    strMsg = "Facturas por insumo"
                    ' rad1 selects the document-date variant, ordered by the key aIns; the
                    ' capture-date variant below orders by the description aDes instead.
                    If rad1.Checked = True Then 'Fecha documento
                        If Len(txtGpo.Text) = 0 Then
                            If Len(txtGpoCli.Text) <> 0 Then 'Grupo Cliente
                                ' With a client group but no product group, the query joins the
                                ' tables directly instead of using vwMov. It exposes the client
                                ' group as aGpoCli and keeps only types F and K; the client group
                                ' value itself is not part of this SQL.
                                strCdx = "SELECT OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Uco AS aUco, " _
                                & "OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Tip AS aTip, " _
                                & "OpeDoc.OpeDoc_Num AS aNum, OpeCli.OpeCli_Nom AS aNom, OpeMov.OpeMov_Can AS aCan, " _
                                & "OpeMov.OpeMov_Uni AS aUni, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS aExt, " _
                                & "OpeCli.OpeCli_Gpo AS aGpoCli, OpeDoc.OpeDoc_Hoj AS aHoj " _
                                & "FROM OpeDoc INNER JOIN OpeIns INNER JOIN OpeMov ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins " _
                                & "ON OpeDoc.OpeDoc_Cve = OpeMov.OpeMov_Cve INNER JOIN OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve " _
                                & "WHERE (OpeDoc.OpeDoc_Tip = 'F') OR (OpeDoc.OpeDoc_Tip = 'K') ORDER BY aIns, aFec, aFac"
                            Else
                                ' Without any group, all rows of type F, N or K are read from
                                ' vwMov.
                                strCdx = "SELECT * FROM vwMov WHERE aTip = " & PreparaStr("F") _
                                & " OR aTip = " & PreparaStr("N") _
                                & " OR aTip = " & PreparaStr("K") _
                                & " ORDER BY aIns, aFec, aFac"
                            End If
                        Else
                            ' The type tests are wrapped in parentheses so the aGpo condition
                            ' applies to all three; without them AND would bind only to the F
                            ' test.
                            strCdx = "SELECT * FROM vwMov WHERE aGpo = " & PreparaStr(txtGpo.Text) & " AND (aTip = " & PreparaStr("F") _
                            & " OR aTip = " & PreparaStr("N") _
                            & " OR aTip = " & PreparaStr("K") & ")" _
                            & " ORDER BY aIns, aFec, aFac"
                        End If
                    Else 'Fecha de captura
                        If Len(txtGpo.Text) = 0 Then
                            If Len(txtGpoCli.Text) <> 0 Then 'Grupo Cliente
                                ' Same join as the document-date branch, but without the aHoj
                                ' column and sorted by aDes.
                                strCdx = "SELECT OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Uco AS aUco, " _
                                & "OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Tip AS aTip, " _
                                & "OpeDoc.OpeDoc_Num AS aNum, OpeCli.OpeCli_Nom AS aNom, OpeMov.OpeMov_Can AS aCan, " _
                                & "OpeMov.OpeMov_Uni AS aUni, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS aExt, " _
                                & "OpeCli.OpeCli_Gpo AS aGpoCli " _
                                & "FROM OpeDoc INNER JOIN OpeIns INNER JOIN OpeMov ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins " _
                                & "ON OpeDoc.OpeDoc_Cve = OpeMov.OpeMov_Cve INNER JOIN OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve " _
                                & "WHERE (OpeDoc.OpeDoc_Tip = 'F') OR (OpeDoc.OpeDoc_Tip = 'K') " _
                                & " ORDER BY aDes, aFec, aFac"
                            Else
                                strCdx = "SELECT * FROM vwMov WHERE aTip = " & PreparaStr("F") _
                                & " OR aTip = " & PreparaStr("N") _
                                & " OR aTip = " & PreparaStr("K") _
                                & " ORDER BY aDes, aFec, aFac"
                            End If
                        Else
                            strCdx = "SELECT * FROM vwMov WHERE aGpo = " & PreparaStr(txtGpo.Text) & " AND (aTip = " & PreparaStr("F") _
                            & " OR aTip = " & PreparaStr("N") _
                            & " OR aTip = " & PreparaStr("K") & ")" _
                            & " ORDER BY aDes, aFec, aFac"
                        End If
                    End If
                    ' strCdx is built before Leer_Facturas is called, and Ejecuta_Filtro follows
                    ' it, so the report receives davCdx after both have run.
                    Leer_Facturas() 'Carga facturas en el cursor
                    Ejecuta_Filtro()
                    ' A client group switches the dialog to report 69; modRep is put back to 13
                    ' once the dialog closes.
                    If Len(txtGpoCli.Text) <> 0 Then
                        modRep = 69
                    End If
                    modDataView = davCdx
                    Dim frm As New frmFac_ImpReportes
                    frm.ShowDialog()
                    frm.Dispose()
                    modRep = 13
                Else 'Insumo por documento resumen 
                    strMsg = "Facturas por insumo resumen"
                    ' The summary path calls a stored procedure: sp_ComInsRes for document date,
                    ' sp_ComInsRes2 for capture date, and the 3 and 4 variants add the trimmed
                    ' product group as a sixth argument.
                    Asignar_Tipo()
                    If rad1.Checked = True Then 'Fecha documento
                        If Len(txtGpo.Text) = 0 Then
                            ' Arguments are the two yyyyMMdd dates followed by strTip1, strTip2
                            ' and strTip3, each passed through PreparaStr.
                            strCdxIns = "EXEC sp_ComInsRes " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " _
                            & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strTip3)
                        Else
                            strCdxIns = "EXEC sp_ComInsRes3 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " _
                            & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strTip3) & ", " _
                            & PreparaStr(txtGpo.Text.Trim)
                        End If
                    Else
                        If Len(txtGpo.Text) = 0 Then
                            strCdxIns = "EXEC sp_ComInsRes2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " _
                            & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strTip3)
                        Else
                            strCdxIns = "EXEC sp_ComInsRes4 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " _
                            & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strTip3) & ", " _
                            & PreparaStr(txtGpo.Text.Trim)
                        End If
                    End If
                    ' Leer_Cdx is called only after strCdxIns is set. The summary prints from
                    ' davCdxIns as report 17, and modRep is restored to 13 afterwards.
                    Leer_Cdx() 'Carga Cursor
                    modDataView = davCdxIns
                    modRep = 17
                    Dim frm As New frmFac_ImpReportes
                    frm.ShowDialog()
                    frm.Dispose()
                    modRep = 13
                End If
                davCdx = davCdxA
                grdCdx.DataSource = davCdx
            ' Report 14 saves and restores davCdx the same way as report 13; its detail query has
            ' no group filter and orders by aFac and then aCon.
            Case 14 'Facturas por documento
                davCdxA = davCdx
                If chkRes.Checked = False Then
                    strMsg = "Facturas por documento"
                    strCdx = "SELECT * FROM vwMov WHERE aTip = " & PreparaStr("F") _
                    & " OR aTip = " & PreparaStr("N") _
                    & " OR aTip = " & PreparaStr("K") _
                    & " ORDER BY aFac, aCon"
                    Leer_Facturas() 'Carga facturas en el cursor
                    Ejecuta_Filtro()
                    modDataView = davCdx
                    Dim frm As New frmFac_ImpReportes
                    frm.ShowDialog()
                    frm.Dispose()
                Else
                    ' The summary calls sp_ComFacRes with the dates and only strTip1 and strTip2,
                    ' and prints as report 18 before 14 is restored.
                    strMsg = "Facturas por documento resumen"
                    Asignar_Tipo()
                    strCdxIns = "EXEC sp_ComFacRes " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " _
                    & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                    Leer_Cdx() 'Carga Cursor
                    modDataView = davCdxIns
                    modRep = 18
                    Dim frm As New frmFac_ImpReportes
                    frm.ShowDialog()
                    frm.Dispose()
                    modRep = 14
                End If
                davCdx = davCdxA
                grdCdx.DataSource = davCdx
            Case 20 'Clientes por insumo
                ' Besides the stored procedure call, this branch sets strFecha1, strFecha2 and
                ' strFilFecha, an inclusive text range condition on aFec between the two yyyyMMdd
                ' values.
                strMsg = "Clientes por insumo"
                Asignar_Tipo()
                strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
                strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
                strFilFecha = "(aFec >= " & PreparaStr(strFecha1) & " AND aFec <= " & PreparaStr(strFecha2) & ")"
                ' Suffix 2 selects capture date, and suffixes 3 and 4 add the trimmed product
                ' group, giving four procedures. These take only strTip1 and strTip2, not strTip3.
                If rad1.Checked = True Then  'Fecha documento
                    If Len(txtGpo.Text) = 0 Then
                        strCdxIns = "EXEC sp_CliPorIns " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                    Else
                        strCdxIns = "EXEC sp_CliPorIns3 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(txtGpo.Text.Trim)
                    End If
                Else 'Fecha captura
                    If Len(txtGpo.Text) = 0 Then
                        strCdxIns = "EXEC sp_CliPorIns2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                    Else
                        strCdxIns = "EXEC sp_CliPorIns4 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(txtGpo.Text.Trim)
                    End If
                End If
                Leer_Cdx()
                modDataView = davCdxIns
                Dim frm As New frmFac_ImpReportes
                frm.ShowDialog()
                frm.Dispose()
            Case 21 'Insumo por cliente
                strMsg = "Insumos por cliente"
                Asignar_Tipo()
                If rad1.Checked = True Then 'Fecha documento
                    If Len(txtGpo.Text) = 0 Then
                        strCdxIns = "EXEC sp_InsPorCli " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                    Else
                        strCdxIns = "EXEC sp_InsPorCli3 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(txtGpo.Text.Trim)
                    End If
                Else 'Fecha captura
                    If Len(txtGpo.Text) = 0 Then
                        strCdxIns = "EXEC sp_InsPorCli2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                    Else
                        ' The capture-date-with-group variant here is named sp_InsPorCli4x, not
                        ' with the plain 4 suffix used by the other procedure families.
                        strCdxIns = "EXEC sp_InsPorCli4x " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(txtGpo.Text.Trim)
                    End If
                End If
                Leer_Cdx()
                modDataView = davCdxIns
                Dim frm As New frmFac_ImpReportes
                frm.ShowDialog()
                frm.Dispose()
            Case 22 'Facturas por grupo
                strMsg = "Facturación por grupo"
                Asignar_Tipo()
                ' Three radios choose the date used: rad11 for emission, rad12 for capture, and
                ' any other state for the due date. They map to the procedures with no suffix, 2
                ' and 3; no product group is passed.
                If rad11.Checked = True Then  'Fecha emision
                    strCdxIns = "EXEC sp_ComPorGpo " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                ElseIf rad12.Checked = True Then 'Fecha captura
                    strCdxIns = "EXEC sp_ComPorGpo2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                Else  'Fecha vencimiento 
                    strCdxIns = "EXEC sp_ComPorGpo3 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                End If
                Leer_Cdx()
                ' Compute with an empty filter sums aTot over all rows of datCdxIns as loaded by
                ' Leer_Cdx, and stores the grand total in modDecTot for the report form.
                modDecTot = datCdxIns.Compute("SUM(aTot)", "")
                modDataView = davCdxIns
                Dim frm As New frmFac_ImpReportes
                frm.ShowDialog()
                frm.Dispose()
            Case 23 'Por tipo
                strMsg = "Facturas por tipo"
                Asignar_Tipo()
                ' Same three-way date choice as report 22, using the sp_ComPorTip procedures.
                If rad11.Checked = True Then  'Fecha emision
                    strCdxIns = "EXEC sp_ComPorTip " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                ElseIf rad12.Checked = True Then 'Fecha captura
                    strCdxIns = "EXEC sp_ComPorTip2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                Else  'Fecha vencimiento
                    strCdxIns = "EXEC sp_ComPorTip3 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                End If
                Leer_Cdx()
                modDecTot = datCdxIns.Compute("SUM(aTot)", "")
                modDataView = davCdxIns
                Dim frm As New frmFac_ImpReportes
                frm.ShowDialog()
                frm.Dispose()
            Case 38 'Por iva
                strMsg = "Facturación por tipo de iva"
                Asignar_Tipo()
                ' Report 38 uses a single procedure, with no date-type or group choice, and also
                ' totals aTot into modDecTot.
                strCdxIns = "EXEC sp_ComPorIva " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                Leer_Cdx()
                modDecTot = datCdxIns.Compute("SUM(aTot)", "")
                modDataView = davCdxIns
                Dim frm As New frmFac_ImpReportes
                frm.ShowDialog()
                frm.Dispose()
            Case 39 'Facturas por agente
                ' mintCms records the commission checkbox as 1 or 0 before the report form opens,
                ' in both the detail and summary paths.
                If chkCms.Checked = True Then
                    mintCms = 1
                Else
                    mintCms = 0
                End If
                davCdxA = davCdx
                If chkRes.Checked = False Then
                    strMsg = "Facturas por agente"
                    If rad1.Checked = True Then 'Fecha documento
                        If Len(txtGpo.Text) = 0 Then
                            ' Without a product group, rows come from vwDoc; with one, they come
                            ' from vwDocCli filtered on aGpo with the type tests in parentheses.
                            ' Document date sorts by aAge, capture date by aNag.
                            strCdx = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("F") _
                            & " OR aTip = " & PreparaStr("N") _
                            & " OR aTip = " & PreparaStr("K") _
                            & " ORDER BY aAge, aFec, aFac"
                        Else
                            strCdx = "SELECT * FROM vwDocCli WHERE aGpo = " & PreparaStr(txtGpo.Text) & " AND (aTip = " & PreparaStr("F") _
                            & " OR aTip = " & PreparaStr("N") _
                            & " OR aTip = " & PreparaStr("K") & ")" _
                            & " ORDER BY aAge, aFec, aFac"
                        End If

                    Else 'Fecha de captura
                        If Len(txtGpo.Text) = 0 Then
                            strCdx = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("F") _
                            & " OR aTip = " & PreparaStr("N") _
                            & " OR aTip = " & PreparaStr("K") _
                            & " ORDER BY aNag, aFec, aFac"
                        Else
                            strCdx = "SELECT * FROM vwDocCli WHERE aGpo = " & PreparaStr(txtGpo.Text) & " AND (aTip = " & PreparaStr("F") _
                            & " OR aTip = " & PreparaStr("N") _
                            & " OR aTip = " & PreparaStr("K") & ")" _
                            & " ORDER BY aNag, aFec, aFac"
                        End If
                    End If
                    Leer_Facturas() 'Carga facturas en el cursor
                    ' Carga_Subtotal runs between loading and filtering, and only in this report.
                    Carga_Subtotal()
                    Ejecuta_Filtro()
                    modDataView = davCdx
                    Dim frm As New frmFac_ImpReportes
                    frm.ShowDialog()
                    frm.Dispose()
                Else
                    ' The summary uses sp_ComAgeRes and its 2, 3 and 4 variants, prints as report
                    ' 42, and restores modRep to 39.
                    strMsg = "Facturas por agente resumen"
                    Asignar_Tipo()
                    If rad1.Checked = True Then 'Fecha documento
                        If Len(txtGpo.Text) = 0 Then
                            strCdxIns = "EXEC sp_ComAgeRes " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " _
                            & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                        Else
                            strCdxIns = "EXEC sp_ComAgeRes3 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " _
                            & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(txtGpo.Text.Trim)
                        End If
                    Else
                        If Len(txtGpo.Text) = 0 Then
                            strCdxIns = "EXEC sp_ComAgeRes2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " _
                            & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                        Else
                            strCdxIns = "EXEC sp_ComAgeRes4 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " _
                            & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(txtGpo.Text.Trim)
                        End If
                    End If
                    Leer_Cdx() 'Carga Cursor
                    modDataView = davCdxIns
                    modRep = 42
                    Dim frm As New frmFac_ImpReportes
                    frm.ShowDialog()
                    frm.Dispose()
                    modRep = 39
                End If
                davCdx = davCdxA
                grdCdx.DataSource = davCdx
            ' Same procedure layout as reports 20 and 21, using the sp_CliPorAge family with
            ' strTip1 and strTip2.
            Case 45 'Cliente por Agente
                strMsg = "Clientes por agente"
                Asignar_Tipo()
                If rad1.Checked = True Then 'Fecha documento
                    If Len(txtGpo.Text) = 0 Then
                        strCdxIns = "EXEC sp_CliPorAge " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                    Else
                        strCdxIns = "EXEC sp_CliPorAge3 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(txtGpo.Text.Trim)
                    End If
                Else 'Fecha captura
                    If Len(txtGpo.Text) = 0 Then
                        strCdxIns = "EXEC sp_CliPorAge2 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2)
                    Else
                        strCdxIns = "EXEC sp_CliPorAge4 " & PreparaStr(strFec1) & ", " & PreparaStr(strFec2) & ", " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(txtGpo.Text.Trim)
                    End If
                End If
                Leer_Cdx()
                modDataView = davCdxIns
                Dim frm As New frmFac_ImpReportes
                frm.ShowDialog()
                frm.Dispose()
        End Select
        ' Each run that reaches this point logs an activity of type R whose text ends with strMsg,
        ' even when modRep matched no case. Reports 6, 8 and 12 do not set strMsg here, so it
        ' keeps whatever value it held before.
        strTipo = "R"
        strActividad = "Reporte: Facturas , " & strMsg
        Registra_seguridad()
        ' The default cursor is restored only here, after the report dialog has closed.
        Cursor.Current = Cursors.Default
    End Sub


End Class
