' Partial form class that lists quotes (OpePre) for clients or suppliers and shows the lines of
' the selected one, with subtotals, VAT, a conversion to dollars and the total written in words.
' The list and line queries switch on mTipPre: 0 joins OpeCli and lists status 0, 1 joins OpePrv
' and lists status 1 for supplier mNumPrv. Exhibe_Docs fills davDoc, whose aSub and aTot start at
' zero until Carga_Subtotal fills them. Ejecuta_Filtro narrows that view in memory. Leer_Cdx loads
' the lines of strClave into davCdxIns for the grid, Convierte_a_Dolares and Calcula_total.
Partial Public Class frmFac_ConsultarPresupuestos
    Inherits System.Windows.Forms.Form

#Region "INICIALIZAR CAMPOS"

    ''' <summary>
    ''' Loads the lines of the quote in strClave into grdCdx. The line amount aExt is worked out in
    ''' SQL as quantity times unit price. aAno takes the first four characters of the quote key and
    ''' aOco the next six.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            ' Any mTipPre other than 0 or 1 leaves strCdxIns holding the previous query.
            Select Case mTipPre
                Case 0
                    strCdxIns = "SELECT TOP (100) PERCENT OpeMpr.OpeMpr_Con AS aCon, OpeMpr.OpeMpr_Cve AS aCve, " _
                                & "OpeMpr.OpeMpr_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMpr.OpeMpr_Can AS aCan, " _
                                & "OpeMpr.OpeMpr_Sur AS aSur, OpeIns.OpeIns_Uco AS aUco, OpeMpr.OpeMpr_Uni AS aUni, " _
                                & "OpeMpr.OpeMpr_Can * OpeMpr.OpeMpr_Uni AS aExt, OpeIns.OpeIns_Iva AS aTiv, " _
                                & "OpeMpr.OpeMpr_Iva AS aIva, OpePre.OpePre_Num AS aNum, OpeCli.OpeCli_Rfc AS aRfc, " _
                                & "OpeCli.OpeCli_Nom AS aNom, OpeCli.OpeCli_Dom AS aDom, OpeCli.OpeCli_Col AS aCol, " _
                                & "OpeCiu.OpeCiu_Ciu AS aCiu, OpeCli.OpeCli_Cp AS aCp, OpeCli.OpeCli_Fol AS aFol, " _
                                & "OpeCli.OpeCli_Cur AS aCur, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, " _
                                & "OpeIns.OpeIns_Tip AS aTii, OpePre.OpePre_Fec AS aFec, OpePre.OpePre_Tca AS aTca, " _
                                & "OpePre.OpePre_Mon AS aMon, SUBSTRING(OpePre.OpePre_Cve, 1, 4) AS aAno, " _
                                & "SUBSTRING(OpePre.OpePre_Cve, 5, 6) AS aOco, OpePre.OpePre_Sta AS aSta, " _
                                & "OpePre.OpePre_Hoj AS aHoj, OpePre.OpePre_Ord AS aOrd, OpePre.OpePre_Age AS aAge, " _
                                & "OpeCc.OpeCc_Nom AS aCc, OpePre.OpePre_Sfa AS aSfa, OpeMpr.OpeMpr_Txt AS aTxt " _
                                & "FROM OpePre INNER JOIN OpeMpr INNER JOIN OpeIns ON OpeMpr.OpeMpr_Ins = OpeIns.OpeIns_Cve " _
                                & "ON OpePre.OpePre_Cve = OpeMpr.OpeMpr_Cve INNER JOIN OpeCli INNER JOIN OpeCiu " _
                                & "ON OpeCli.OpeCli_Ciu = OpeCiu.OpeCiu_Cve ON OpePre.OpePre_Num = OpeCli.OpeCli_Cve " _
                                & "LEFT OUTER JOIN OpeCc ON OpePre.OpePre_Cc = OpeCc.OpeCc_Cve " _
                                & "WHERE OpeMpr.OpeMpr_Cve = " & PreparaStr(strClave) & "ORDER BY aCon"
                Case 1
                    strCdxIns = "SELECT TOP (100) PERCENT OpeMpr.OpeMpr_Con AS aCon, OpeMpr.OpeMpr_Cve AS aCve, " _
                                & "OpeMpr.OpeMpr_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMpr.OpeMpr_Can AS aCan, " _
                                & "OpeMpr.OpeMpr_Sur AS aSur, OpeIns.OpeIns_Uco AS aUco, OpeMpr.OpeMpr_Uni AS aUni, " _
                                & "OpeMpr.OpeMpr_Can * OpeMpr.OpeMpr_Uni AS aExt, OpeIns.OpeIns_Iva AS aTiv, " _
                                & "OpeMpr.OpeMpr_Iva AS aIva, OpePre.OpePre_Num AS aNum, OpePrv.OpePrv_Rfc AS aRfc, " _
                                & "OpePrv.OpePrv_Nom AS aNom, OpePrv.OpePrv_Dom AS aDom, OpePrv.OpePrv_Col AS aCol, " _
                                & "OpeCiu.OpeCiu_Ciu AS aCiu, OpePrv.OpePrv_Cp AS aCp, OpePrv.OpePrv_Fol AS aFol, " _
                                & "OpePrv.OpePrv_Cur AS aCur, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, " _
                                & "OpeIns.OpeIns_Tip AS aTii, OpePre.OpePre_Fec AS aFec, OpePre.OpePre_Tca AS aTca, " _
                                & "OpePre.OpePre_Mon AS aMon, SUBSTRING(OpePre.OpePre_Cve, 1, 4) AS aAno, " _
                                & "SUBSTRING(OpePre.OpePre_Cve, 5, 6) AS aOco, OpePre.OpePre_Sta AS aSta, " _
                                & "OpePre.OpePre_Hoj AS aHoj, OpePre.OpePre_Ord AS aOrd, OpePre.OpePre_Age AS aAge, " _
                                & "OpeCc.OpeCc_Nom AS aCc, OpePre.OpePre_Sfa AS aSfa, OpeMpr.OpeMpr_Txt AS aTxt " _
                                & "FROM OpePre INNER JOIN OpeMpr INNER JOIN OpeIns ON OpeMpr.OpeMpr_Ins = OpeIns.OpeIns_Cve " _
                                & "ON OpePre.OpePre_Cve = OpeMpr.OpeMpr_Cve INNER JOIN OpePrv INNER JOIN OpeCiu " _
                                & "ON OpePrv.OpePrv_Ciu = OpeCiu.OpeCiu_Cve ON OpePre.OpePre_Num = OpePrv.OpePrv_Cve " _
                                & "LEFT OUTER JOIN OpeCc ON OpePre.OpePre_Cc = OpeCc.OpeCc_Cve " _
                                & "WHERE OpeMpr.OpeMpr_Cve = " & PreparaStr(strClave) & "ORDER BY aCon"
            End Select
            ' The table is named "tblcdxIns" here but read as "tblCdxIns". DataSet table lookup
            ' ignores case when only one name matches, so both refer to the same table.
            ' Convierte_a_Dolares also reads it by that name.
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.SelectCommand.CommandTimeout = mTimeOut
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")
            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
                grdCdx.DataSource = davCdxIns
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The grid keeps the DataView after the adapter and DataSet are disposed. The
            ' connection is closed whether or not the fill worked.
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the quote list into grdDoc. aSub and aTot come back as 0.00 placeholders that
    ''' Carga_Subtotal fills in later. The invoiced total aTotF is summed in SQL.
    ''' </summary>
    Private Sub Exhibe_Docs()
        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            Select Case mTipPre
                Case 0
                    strDoc = "SELECT  OpePre.OpePre_Cve AS aCve, OpePre.OpePre_Fec AS aFec, OpePre.OpePre_Num AS aNum, " _
                            & "OpeCli.OpeCli_Nom AS aNom, OpePre.OpePre_Tca AS aTca, OpePre.OpePre_Piv AS aPiv, " _
                            & "OpePre.OpePre_Iva AS aIva, OpePre.OpePre_Mon AS aMon, OpePre.OpePre_Tiv AS aTiv, 0.00 AS aSub, " _
                            & "0.00 AS aTot, OpeCli.OpeCli_Gpo AS aGpo, OpeCli.OpeCli_Sel AS aSel, " _
                            & "SUBSTRING(OpePre.OpePre_Cve, 1, 4) AS aAno, SUBSTRING(OpePre.OpePre_Cve, 5, 6) AS aFac, " _
                            & "OpePre.OpePre_Sta AS aSta, OpePre.OpePre_Hoj AS aHoj, OpePre.OpePre_Ord AS aOrd, " _
                            & "OpePre.OpePre_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, OpePre.OpePre_Sfa AS aSfa, " _
                            & "OpePre.OpePre_DocFac AS aDocF, OpePre.OpePre_FecFac AS aFecF, " _
                            & "OpePre.OpePre_SubFac AS aSubF, OpePre.OpePre_IvaFac AS aIvaF, " _
                            & "OpePre.OpePre_SubFac + OpePre.OpePre_IvaFac AS aTotF, " _
                            & "OpePre.OpePre_DesEsp AS aDesEsp, OpePre.OpePre_DesLey AS aDesLey, " _
                            & "OpePre.OpePre_FecEnt AS aFecEnt, OpePre.OpePre_HorEnt AS aHorEnt, " _
                            & "OpePre.OpePre_Ant AS aAnt, OpeCli.OpeCli_NomCom AS aNomCom " _
                            & "FROM    OpePre INNER JOIN OpeCli ON OpePre.OpePre_Num = OpeCli.OpeCli_Cve " _
                            & "LEFT OUTER JOIN OpeCc ON OpePre.OpePre_Cc = OpeCc.OpeCc_Cve " _
                            & "WHERE  OpePre.OpePre_Sta = " & PreparaStr(0)

                ' For suppliers, only status 1 quotes for mNumPrv are listed. The extra constant
                ' aMr column exists only in this branch.
                Case 1
                    strDoc = "SELECT  OpePre.OpePre_Cve AS aCve, OpePre.OpePre_Fec AS aFec, OpePre.OpePre_Num AS aNum, " _
                            & "OpePrv.OpePrv_Nom AS aNom, OpePre.OpePre_Tca AS aTca, OpePre.OpePre_Piv AS aPiv, " _
                            & "OpePre.OpePre_Iva AS aIva, OpePre.OpePre_Mon AS aMon, OpePre.OpePre_Tiv AS aTiv, " _
                            & "0.00 AS aSub, 0.00 AS aTot, OpePrv.OpePrv_Gpo AS aGpo, OpePrv.OpePrv_Sel AS aSel, " _
                            & "SUBSTRING(OpePre.OpePre_Cve, 1, 4) AS aAno, SUBSTRING(OpePre.OpePre_Cve, 5, 6) AS aFac, " _
                            & "OpePre.OpePre_Sta AS aSta, OpePre.OpePre_Hoj AS aHoj, OpePre.OpePre_Ord AS aOrd, " _
                            & "OpePre.OpePre_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, OpePre.OpePre_Sfa AS aSfa, " _
                            & "OpePre.OpePre_DocFac AS aDocF, OpePre.OpePre_FecFac AS aFecF, " _
                            & "OpePre.OpePre_SubFac AS aSubF, OpePre.OpePre_IvaFac AS aIvaF, " _
                            & "OpePre.OpePre_SubFac + OpePre.OpePre_IvaFac AS aTotF, " _
                            & "OpePre.OpePre_DesEsp AS aDesEsp, OpePre.OpePre_DesLey AS aDesLey, " _
                            & "OpePre.OpePre_FecEnt AS aFecEnt, OpePre.OpePre_HorEnt AS aHorEnt, " _
                            & "OpePre.OpePre_Ant AS aAnt, 0 As aMr, OpePrv.OpePrv_NomCom AS aNomCom " _
                            & "FROM    OpePre INNER JOIN OpePrv ON OpePre.OpePre_Num = OpePrv.OpePrv_Cve " _
                            & "LEFT OUTER JOIN OpeCc ON OpePre.OpePre_Cc = OpeCc.OpeCc_Cve " _
                            & "WHERE OpePre.OpePre_Sta = " & PreparaStr(1) & " AND OpePre_Num = " & PreparaStr(mNumPrv)
            End Select
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dasDoc = New DataSet
            dapDoc.SelectCommand.CommandTimeout = mTimeOut
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If dasDoc IsNot Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = davDoc
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
        ' This runs after the Finally block, so after a failed load the label shows the count of
        ' whatever davDoc already held.
        lblDoc.Text = davDoc.Count.ToString
    End Sub

    ''' <summary>
    ''' Fills aSub and aTot for each row visible in davDoc, using one scalar query per row on one
    ''' open connection. Example: a quote whose lines in vwMpr add up to 1000 with aIva 160 gets
    ''' aSub 1000 and aTot 1160. It must run after Exhibe_Docs, which creates those columns.
    ''' </summary>
    Private Sub Carga_Subtotal()
        Dim objSum As Object
        If davDoc.Count > 0 Then
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            ' intMax is set before Parametros_ProgressBar so the bar takes one step per row.
            intMax = davDoc.Count
            Call Parametros_ProgressBar()
            For intI = 0 To davDoc.Count - 1
                PBar1.PerformStep()
                Try
                    ' This overwrites the shared strClave, which is left holding the last row's
                    ' key.
                    strClave = davDoc(intI).Item("aCve")
                    strSum = "SELECT SUM(aExt) FROM vwMpr WHERE aCve = " & PreparaStr(strClave)
                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpeCdxIns)
                    Try
                        objSum = cmdSum.ExecuteScalar
                        ' A quote with no lines in vwMpr gives NULL. That case, and a failed
                        ' query, both count as a subtotal of 0.
                        If IsDBNull(objSum) Then
                            decSub = 0
                        Else
                            decSub = objSum
                        End If
                    Catch ex As Exception
                        decSub = 0
                    End Try
                    ' Writing through the view row changes the underlying tabDoc row, so the grid
                    ' shows the new values.
                    davDoc(intI).Item("aSub") = decSub
                    davDoc(intI).Item("aTot") = (decSub + davDoc(intI).Item("aIva"))
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
            PBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Sets aSta on the rows of tabCoc: "0" when aSur is at least aCan, otherwise "1". Example:
    ''' aCan 10 and aSur 4 gives "1"; aSur 10 gives "0". Ejecuta_FiltroCoc keeps only "1" rows when
    ''' chkR is checked. The loop count comes from the filtered davCoc, but rows are taken by
    ''' position from the table itself.
    ''' </summary>
    Private Sub Carga_Status()
        If davCoc.Count > 0 Then
            For intJ = 0 To davCoc.Count - 1
                ' A quantity that is not recorded counts as 0. A row whose values cannot be compared
                ' is skipped and keeps its previous aSta.
                Try
                    dr1 = dasCoc.Tables("tabCoc").Rows(intJ)
                    If If(IsDBNull(dr1("aSur")), 0, dr1("aSur")) >= If(IsDBNull(dr1("aCan")), 0, dr1("aCan")) Then
                        strSta = "0"
                    Else
                        strSta = "1"
                    End If
                    dr1("aSta") = strSta
                Catch ex As Exception

                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads vwMpr rows for strClave into datCdxIns and davCdxIns without binding a grid. The
    ''' connection is not opened here; DataAdapter.Fill opens a closed connection and closes it
    ''' again.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            strCdxIns = "SELECT * FROM vwMpr WHERE aCve = " & PreparaStr(strClave)
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.SelectCommand.CommandTimeout = mTimeOut
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
        End Try
    End Sub

#End Region

#Region "FUNCIONES"

    ''' <summary>
    ''' Reapplies the current filter controls to davDoc, rebinds grdDoc and shows the new row count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Filtro()
        grdDoc.DataSource = davDoc
        lblDoc.Text = davDoc.Count.ToString
    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter from the search controls and stores it in modStrFiltro as well.
    ''' The name pattern goes through EscapaLike and then has its single quotes doubled for the
    ''' filter syntax. The invoice-number pattern is always added, so the list is always filtered by
    ''' invoice and date. An empty txtFactura gives the pattern "*", which keeps rows whose aFac is
    ''' not null. Example: name "ana" and invoice "12" give (aNom LIKE '*ana*') AND (aFac LIKE
    ''' …12*…) AND the date range.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        strFilNombre = "(aNom LIKE '*" & EscapaLike(txtNombre.Text).Replace("'", "''") & "*')"
        strFilFac = "(aFac LIKE " & PreparaStr(txtFactura.Text & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' The date bounds use the pickers' short date text, so the comparison follows how the
        ' DataView parses that culture's date format.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " _
                                  & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        ' Added only when chkFac is checked, so that only rows with aSfa "1" are kept.
        strFilSfa = "(aSfa = " & PreparaStr("1") & ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If strFiltro = "" Then
            strFiltro = strFilFac
        Else
            strFiltro = strFiltro & " AND " & strFilFac
        End If
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If
        If chkFac.Checked Then
            If strFiltro = "" Then
                strFiltro = strFilSfa
            Else
                strFiltro = strFiltro & " AND " & strFilSfa
            End If
        End If
        davDoc.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    ''' <summary>
    ''' Same idea as Ejecuta_Filtro, but for davCoc. It has no invoice pattern and adds the aSta = 1
    ''' test when chkR is checked, so rows that Carga_Status marked as short stay in the view.
    ''' </summary>
    Private Sub Ejecuta_FiltroCoc()
        ' The name text is put into the filter as typed, without the escaping that Ejecuta_Filtro
        ' applies.
        strFilNombre = "(aNom LIKE '*" & txtNombre.Text & "*')"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " _
                                  & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        strFilSta = "(aSta = " & PreparaStr(1) & ")"
        strFilSfa = "(aSfa = " & PreparaStr("1") & ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If chkR.Checked Then
            If strFiltro = "" Then
                strFiltro = strFilSta
            Else
                strFiltro = strFiltro & " AND " & strFilSta
            End If
        End If
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If
        If chkFac.Checked Then
            If strFiltro = "" Then
                strFiltro = strFilSfa
            Else
                strFiltro = strFiltro & " AND " & strFilSfa
            End If
        End If
        davCoc.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    ''' <summary>
    ''' Limits both date pickers to the earliest and latest quote dates and selects the full range.
    ''' If either query fails, including an empty table whose NULL cannot become a Date, that bound
    ''' falls back to today.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()
            strFec = "SELECT MIN(OpePre_Fec) FROM OpePre"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strFec = "SELECT MAX(OpePre_Fec) FROM OpePre"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try
            ' MinDate is set before MaxDate on each picker. Any exception while setting the bounds
            ' is caught with no message, and the connection is still closed in Finally.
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
    ''' Changing the currency fires both radio handlers, one for the button losing its check and one
    ''' for the button gaining it. Both pick the display from the checked state, so the result is
    ''' the same.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged
        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
    End Sub

    Private Sub radD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged
        If radD.Checked Then
            Exhibe_Dolares()
        Else
            Exhibe_Pesos()
        End If
    End Sub

    ''' <summary>
    ''' Changes only the labels and the grid caption to green dollar styling. The amounts are
    ''' converted separately by Convierte_a_Dolares.
    ''' </summary>
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = Color.Green
        grdCdx.CaptionText = "Factura  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub

    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Factura  en  Pesos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Divides each line's unit price by that quote's exchange rate aTca and recomputes aExt.
    ''' Example: aUni 200, aTca 20 and aCan 3 give aUni 10 and aExt 30. Each call divides again, so
    ''' a second call without reloading through Leer_Cdx divides the prices twice.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        If davCdxIns.Count > 0 Then
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    strClaveIns = dr1("aIns")
                    DecTipCam = dr1("aTca")
                    ' A rate below 1 is treated as 1, which also keeps a rate of zero from causing
                    ' a division by zero.
                    If DecTipCam < 1 Then DecTipCam = 1
                    dr1("aUni") = dr1("aUni") / DecTipCam
                    dr1("aExt") = dr1("aUni") * dr1("aCan")
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds quantity times unit price over every line, moving grdCdx.CurrentRowIndex as the cursor,
    ''' so grdCdx must be bound to davCdxIns. Example: lines of 2×50 and 1×30.50 give a subtotal of
    ''' 130.50, and with decTotIva 20.88 the total is 151.38. decTotIva is not set here.
    ''' </summary>
    Private Sub Calcula_total()
        intReg = davCdxIns.Count
        grdCdx.CurrentRowIndex = 0
        decTotSub = 0
        For intI = 1 To intReg
            strClaveIns = davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aIns")
            decTem = davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aCan") * davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aUni")
            decTotSub = decTotSub + decTem
            grdCdx.CurrentRowIndex = intI
        Next
        lblReg.Text = davCdxIns.Count.ToString
        If davCdxIns.Count > 0 Then
            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            decTotTot = decTotSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            ' Leaves the grid selection on the last line after the walk.
            grdCdx.CurrentRowIndex = intReg - 1
        End If
        ' With no lines, decTotTot is not recomputed here, so the previous total is what gets
        ' written in words.
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        If radP.Checked = True Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        ' Clase_StrImporte is cleared first, then filled by the conversion. "P" or "D" follows
        ' radP.
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        lblImporteTexto.Text = modImptxt
    End Sub

    ''' <summary>
    ''' Looks up the VAT table named in txtTabIva. Column 1 of the first matching row goes into
    ''' decPiv and is shown with four decimals. modDecIva is reset to 0 and is not set again in this
    ''' method.
    ''' </summary>
    Private Sub Leer_Iva()
        modDecIva = 0
        Try
            bolExisteIva = False
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(txtTabIva.Text)
            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader
            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                        lblIva.Text = Format(decPiv, "###0.0000")
                    Catch ex As Exception
                    End Try
                    ' A matching row sets bolExisteIva even if column 1 could not be read as a
                    ' decimal. In that case decPiv and lblIva keep their earlier values.
                    bolExisteIva = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdIva IsNot Nothing Then cmdIva.Dispose()
            dapIva.Dispose()
            If darIva IsNot Nothing Then darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Clears the detail fields, matches the currency styling to the radio state, resets the date
    ''' pickers to the range of dates stored in OpePre, and selects the first type in cmbTipo.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtTabIva.Text = ""
        txtHoj.Text = ""
        lblIva.Text = ""
        txtTca.Text = ""
        txtFac.Text = ""
        txtPrv.Text = ""
        lblPrv.Text = ""
        lblDom.Text = ""
        lblCiu.Text = ""
        lblPorIva.Text = ""
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        dtpFec.Text = ""
        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
        Limite_Fechas()
        cmbTipo.SelectedIndex = 0
    End Sub

#End Region

End Class
