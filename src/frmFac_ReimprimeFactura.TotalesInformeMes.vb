' Part of a form that reprints invoices and builds a month's invoice report. It totals the loaded
' line items, turns the net amount into words, and loads the month's documents and cancelled
' invoices from SQL Server into DataViews that are bound to or filtered for grids. The methods
' share form-level fields such as intI, dr1, the decTot* totals and the views davInf and davCanc
' rather than passing parameters. Calcula_total sets decTotSub before it calls
' Calcular_Retenciones, which reads it. Carga_InfMes must fill dasInf and davInf before
' Ejecuta_FiltroFe or Carga_Vista run.
Partial Public Class frmFac_ReimprimeFactura
    Inherits System.Windows.Forms.Form
#Region " Combierte a Dolares "
    ''' <summary>
    ''' Converts each line to the other currency by dividing the unit price aUni by the row's own
    ''' rate aTca, then recomputes aExt. For example, aUni 200 at aTca 20 becomes 10, and with aCan
    ''' 3, aExt becomes 30. Rows are read by table position up to the view's count. A failing row
    ''' shows its message and the loop continues.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        If davCdxIns.Count > 0 Then
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables("tabCdxIns").Rows(intI)
                    strClaveIns = dr1.Item("aIns")
                    'Dividir unitario entre el t/c
                    DecTipCam = dr1.Item("aTca")
                    ' A rate below 1, including zero or a missing rate, is treated as 1. This
                    ' avoids a division by zero and leaves the unit price unchanged in that case.
                    If DecTipCam < 1 Then
                        DecTipCam = 1
                    End If
                    dr1.Item("aUni") = dr1.Item("aUni") / DecTipCam
                    dr1.Item("aExt") = dr1.Item("aUni") * dr1.Item("aCan")
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub
#End Region
#Region " Calcula Total "
    ''' <summary>
    ''' Uses the grid's CurrentRowIndex as the cursor into davCdxIns and sums aCan × aUni for every
    ''' row. For example, rows of 2×10 and 1×5.50 give a subtotal of 25.50. It then derives the IVA
    ''' percentage, the retentions, the net total and the amount in words, and writes them all to
    ''' labels.
    ''' </summary>
    Private Sub Calcula_total()
        intReg = davCdxIns.Count
        grdCdx.CurrentRowIndex = 0
        'Definir subtotal
        decTotSub = 0
        For intI = 1 To intReg
            strClaveIns = davCdxIns(grdCdx.CurrentRowIndex).Item("aIns")
            decTem = davCdxIns(grdCdx.CurrentRowIndex).Item("aCan") * davCdxIns(grdCdx.CurrentRowIndex).Item("aUni")
            decTotSub = decTotSub + decTem
            grdCdx.CurrentRowIndex = intI
        Next
        decTotSub = Math.Round(decTotSub, 2)
        ' decTotIva is not computed in this method; it only gets rounded here.
        decTotIva = Math.Round(decTotIva, 2)
        lblReg.Text = davCdxIns.Count.ToString
        If davCdxIns.Count > 0 Then
            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            'Definir total
            decTotTot = decTotSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            grdCdx.CurrentRowIndex = intReg - 1
        End If
        'Definir IVA
        Try
            ' Derives the rate from the amounts rather than from a stored percentage. For example,
            ' IVA 16 on a subtotal of 100 shows "Iva 16.00%". If the division fails, the
            ' percentage falls back to 0.
            decPorcIva = (decTotIva / decTotSub) * 100
        Catch ex As Exception
            decPorcIva = 0
        End Try
        LblIvaTit.Text = "Iva " & Format(decPorcIva, "#,##0.00").ToString & "%"
        'Cálculo del Isr y Iva retenidos
        Calcular_Retenciones()
        decTotRetIsr = Math.Round(decTotRetIsr, 2)
        decTotRetIva = Math.Round(decTotRetIva, 2)
        'Declarar variables globales
        mTotIsrRet = decTotRetIsr
        mTotIvaRet = decTotRetIva
        'Obtener total liquido
        decTotTot = (decTotSub + decTotIva) - decTotRetIsr - decTotRetIva
        decTotTot = Math.Round(decTotTot, 2)
        lblRetIsr.Text = Format(decTotRetIsr, "#,##0.00").ToString
        lblRetIva.Text = Format(decTotRetIva, "#,##0.00").ToString
        'Exhibir importes con formato
        lblSub.Text = Format(decTotSub, "#,##0.00").ToString
        txtIva.Text = Format(decTotIva, "#,##0.00").ToString
        lblTot.Text = Format(decTotTot, "#,##0.00").ToString
        'Declarar variables globales
        mdecRetIsr = decTotRetIsr
        mdecRetIva = decTotRetIva
        'Convierte importe a texto
        claImpTxt.Clase_DblImporte = decTotTot
        ' Clears the previous text so that Clase_StrImporte holds only the result of this
        ' conversion.
        claImpTxt.Clase_StrImporte = ""
        'Definir tipo de moneda
        If radP.Checked = True Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        'Definir tipo de moneda
        If radP.Checked = True Then
            modImptxt = modImptxt + " M.N.)"
        Else
            modImptxt = modImptxt + " DLLS)"
        End If
        lblImporteTexto.Text = modImptxt
    End Sub
#End Region
#Region " Calcular Retenciones "
    ''' <summary>
    ''' Sets the retained ISR and IVA according to the mTipoFac code. "0" retains nothing. "1" and
    ''' "2" compute ISR as subtotal × mdecPorRetIsr / 100; for example, 1000 at 10 gives 100. They
    ''' compute IVA as (subtotal × decPiv / 100) × mdecPorRetIva, where the last factor is used
    ''' without dividing by 100. "3" retains the whole IVA. Any other code leaves both totals at
    ''' their previous values.
    ''' </summary>
    Private Sub Calcular_Retenciones()
        Select Case mTipoFac
            Case "0"
                'Tasa de cero
                decTotRetIsr = 0
                decTotRetIva = 0
            Case "1", "2"
                'Factura con importe excento o sin iva
                decTotRetIsr = CDec((decTotSub * mdecPorRetIsr) / 100)
                decTotRetIva = CDec(((decTotSub * decPiv) / 100) * mdecPorRetIva)
            Case "3"
                'Iva no retenido
                decTotRetIsr = 0
                decTotRetIva = decTotIva
        End Select
    End Sub
#End Region
#Region " Inicializar Campos "
    ''' <summary>
    ''' Blanks the header, footer and date controls, then reapplies the currency display chosen by
    ''' radP and the date limits. Setting cmbTipo.SelectedIndex can raise that combo's change event.
    ''' </summary>
    Private Sub Inicializar_Campos()
        modClaveFol = ""
        fraIva.Visible = False
        LblIvaTit.Text = "Iva"
        lblTotalTit.Text = "Total "
        lblTotalTit.ForeColor = Color.Black
        lblRetIsr.Text = ""
        lblRetIva.Text = ""
        'Encabezado
        txtAlm.Text = ""
        lblAlm.Text = ""
        txtTabIva.Text = ""
        lblIva.Text = ""
        txtTca.Text = ""
        txtPed.Text = ""
        txtAdu.Text = ""
        txtFac.Text = ""
        txtPrv.Text = ""
        lblPrv.Text = ""
        lblDom.Text = ""
        lblCiu.Text = ""
        lblPorIva.Text = ""
        'Pie
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        'Fechas
        dtpFec.Text = ""
        dtpFei.Text = ""
        'Definir moneda
        If radP.Checked = True Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
        'Fechas
        Limite_Fechas()
        'Definir tipo de factura
        cmbTipo.SelectedIndex = 0
    End Sub
#End Region
#Region " Mensajes de Error "
    ''' <summary>
    ''' Fills indexes 0–7 of MsgErr, so the array must hold at least eight entries.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
#End Region
#Region " Prepara String "
    ''' <summary>
    ''' Returns the unquoted word NULL for blank or whitespace input. Otherwise it doubles single
    ''' quotes and wraps the trimmed value in quotes, so "O'Hara " becomes 'O''Hara'. The result is
    ''' concatenated into both SQL text and DataView filters.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function
#End Region
#Region " Exhibe Mensaje "
    ''' <summary>
    ''' Code 1 stores the Yes/No answer in Respuesta for the caller to check. Code 2 only informs
    ''' the user. Other codes do nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                'Desea borrar el registro
                Respuesta = MessageBox.Show( _
                "Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Warning)
            Case 2
                'Registro enlazado
                MessageBox.Show("El registro está relacionado", _
                                "Opción no permitida!", MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
        End Select
    End Sub
#End Region
#Region " Carga controles "
    ''' <summary>
    ''' Fills ctrlMenu from index 1. Autoriza_opcion relies on these indexes matching intJ.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltIva
        ctrlMenu(2) = mnuAltAlm
        ctrlMenu(3) = mnuAltPrv
    End Sub
#End Region
#Region " Autoriza Opciones "
    ''' <summary>
    ''' Maps each menu index to a character position in modOpciones: 1→8, 2→6, 3→4. Indexes above 3
    ''' change nothing. The shared field intJ tells Autoriza_opcion which menu item to set.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 8
                    Autoriza_opcion()
                Case 2
                    intAut = 6
                    Autoriza_opcion()
                Case 3
                    intAut = 4
                    Autoriza_opcion()
            End Select
        Next
    End Sub
    Private Sub Autoriza_opcion()
        ' If modOpciones is too short, Mid returns "" and the option is disabled. For example,
        ' with "00000001" only ctrlMenu(1) is enabled.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
#End Region
#Region " Parametros ProgressBar "
    ''' <summary>
    ''' intMax must be set before this call, because it becomes the bar's upper bound. The bar
    ''' advances by 1 per PerformStep.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
#End Region
#Region " Evento cmbMes SelectedIndexChange "
    'Cambio de Fecha Ini y Fin automaticos al seleccionar el Mes
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        ' Runs only when modLoad is 1. It sets the date range to the chosen month of modAno,
        ' reloads the grid and shows the invoice. On any failure it restores the previous month
        ' index.
        If modLoad = 1 Then
            'Calcular el último día del mes
            Calcular_UltDia()
            'Definir las fechas de inicio y fin
            dtpFechaIni.MinDate = DateSerial(CInt(modAno), 1, 1)
            dtpFechaFin.MaxDate = DateSerial(CInt(modAno), 12, 31)
            Try
                ' SelectedIndex + 1 is taken as the month number, while Calcular_UltDia uses the
                ' item's value. Both assume the combo lists months 1–12 in order.
                dtpFechaIni.Value = DateSerial(CInt(modAno), (cmbMes.SelectedIndex + 1), 1)
                dtpFechaFin.Value = DateSerial(CInt(modAno), (cmbMes.SelectedIndex + 1), intDia)
                Procesa_grid()
                Cursor.Current = Cursors.WaitCursor
                Exhibe_Factura()
                Cursor.Current = Cursors.Default
                intMes = cmbMes.SelectedIndex
            Catch ex As Exception
                MessageBox.Show("Mes inválido...", "Mes, no autorizado...", MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                ' Restoring the index raises this handler again with the previously accepted
                ' month.
                cmbMes.SelectedIndex = intMes
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Sets intDia to the month's last day. Because 1900 is divisible by 4, the February test
    ''' amounts to year Mod 4 = 0; for example, 2024 gives 124 Mod 4 = 0, so 29. An item outside
    ''' 1–12 leaves intDia unchanged.
    ''' </summary>
    Private Sub Calcular_UltDia()
        'Calcular el último día del mes
        Select Case CInt(cmbMes.SelectedItem)
            Case 1, 3, 5, 7, 8, 10, 12
                intDia = 31
            Case 4, 6, 9, 11
                intDia = 30
            Case 2
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    intDia = 29
                Else
                    intDia = 28
                End If
        End Select
    End Sub
#End Region
#Region " Carga Información de Facturación "
    ''' <summary>
    ''' Loads documents of types F, N, K and X whose cancellation month equals the selected month
    ''' number. It joins each document to its customer row and computes aTot as the amount plus IVA.
    ''' It binds the table's DefaultView to grdInf. The connection is closed in Finally whether or
    ''' not the load succeeds.
    ''' </summary>
    Private Sub Carga_InfMes()
        'Cargar la tabla de facturas
        Try
            cnnBDOpeInf.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInf.Open()
            strInf = " SELECT OpeDoc.OpeDoc_Cve AS aCve, OpeDoc.OpeDoc_Num AS aCli, " & _
            "OpeCli.OpeCli_Rfc AS aRfc, OpeCli.OpeCli_Nom AS aNom, " & _
            "OpeDoc.OpeDoc_FeSer AS aSer, OpeDoc.OpeDoc_Fac AS aFol, " & _
            "OpeDoc.OpeDoc_Fec AS aFecDoc, OpeDoc.OpeDoc_FeNumCer AS aNumCer, " & _
            "OpeDoc.OpeDoc_FeNumApr AS aNumApr, OpeDoc.OpeDoc_FeAnoApr AS aAnoApr, " & _
            "OpeDoc.OpeDoc_FeFec AS aFecExp, OpeDoc.OpeDoc_FeImp AS aImp, " & _
            "OpeDoc.OpeDoc_Iva AS aIva, OpeDoc.OpeDoc_FeImp + OpeDoc.OpeDoc_Iva AS aTot, " & _
            "OpeDoc.OpeDoc_FeSta AS aSta, 'I' AS aIet, OpeDoc.OpeDoc_FePed AS aPedImp, " & _
            "OpeDoc.OpeDoc_FeFei AS aFecImp, OpeDoc.OpeDoc_FeAdu AS aAduImp, OpeDoc.OpeDoc_Tip AS aTip, " & _
            "OpeDoc.OpeDoc_FeCanc AS aFecCanc, MONTH(OpeDoc.OpeDoc_FeCanc) AS aMesCanc " & _
            "FROM  OpeDoc INNER JOIN OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve " & _
            "WHERE (OpeDoc.OpeDoc_Tip = " & PreparaStr("F") & " OR OpeDoc.OpeDoc_Tip = " & _
            PreparaStr("N") & " OR OpeDoc.OpeDoc_Tip = " & PreparaStr("K") & " OR OpeDoc.OpeDoc_Tip = " & _
            PreparaStr("X") & ") AND MONTH(OpeDoc.OpeDoc_FeCanc) = " & _
            PreparaStr(CInt(cmbMes.SelectedItem).ToString) & _
            " ORDER BY OpeDoc.OpeDoc_Fac"
            ' Builds the month clause in the same form Ejecuta_FiltroFe uses, for the DataView's
            ' RowFilter.
            strFilMes = "(aMesCanc = " + PreparaStr(CInt(cmbMes.SelectedItem).ToString) + ")"
            dapInf.SelectCommand = New SqlClient.SqlCommand(strInf, cnnBDOpeInf)
            dasInf = New DataSet
            dapInf.Fill(dasInf, "tabInf")
            datInf = dasInf.Tables("tabInf")
            'Asigna un vista de la tabla
            If Not dasInf Is Nothing Then
                davInf = New DataView
                davInf = dasInf.Tables("tabInf").DefaultView
                grdInf.DataSource = davInf
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        Finally
            dapInf.Dispose()
            dasInf.Dispose()
            cnnBDOpeInf.Close()
            cnnBDOpeInf.Dispose()
        End Try
    End Sub
#End Region
#Region " Ejecuta Filtro Feb "
    ''' <summary>
    ''' Builds the grid's RowFilter by joining clauses with AND. The name clause is added only when
    ''' txtNombre has text. The folio-prefix and month clauses are always added, and the type clause
    ''' is added unless index 3 is selected. For example, name ACME, folio 12 and month 3 give
    ''' "(aNom LIKE '*ACME*') AND (aFol LIKE '12*') AND (aTip = ...) AND (aMesCanc = '3')".
    ''' </summary>
    Private Sub Ejecuta_FiltroFe()
        'Definir parametro de búsqueda
        Select Case cmbTipo.SelectedIndex
            Case 0
                strTip = "F" 'Facturas
                lblTit.Text = "Factura"
            Case 1
                strTip = "N" 'Notas de Crédito
                lblTit.Text = "Nota Crédito"
            Case 2
                strTip = "K" 'Notas de Venta
                lblTit.Text = "Nota Venta"
            Case Else
                strTip = ""
                lblTit.Text = ""
        End Select
        ' Single quotes are doubled after EscapaLike so that the name stays inside the quoted
        ' pattern.
        strFilNombre = "(aNom LIKE '*" + Replace(EscapaLike(txtNombre.Text), "'", "''") + "*')"
        ' Appending "*" means PreparaStr never sees a blank value, so an empty folio box yields
        ' '*', which matches any folio.
        strFilFac = "(aFol LIKE " + PreparaStr(txtFactura.Text + "*") + ")"
        strFilTipo = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("N") & _
        " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("X") & ")"
        strFilMes = "(aMesCanc = " + PreparaStr(CInt(cmbMes.SelectedItem).ToString) + ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFecDoc >= " + PreparaStr(dtpFechaIni.Value.ToShortDateString) + _
        " AND aFecDoc <= " + PreparaStr(dtpFechaFin.Value.ToShortDateString) + ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If strFiltro = "" Then
            strFiltro = strFilFac
        Else
            strFiltro = strFiltro & " AND " & strFilFac
        End If
        If cmbTipo.SelectedIndex <> 3 Then
            If strFiltro = "" Then
                strFiltro = strFilTipo
            Else
                strFiltro = strFiltro & " AND " & strFilTipo
            End If
        End If
        If strFiltro = "" Then
            strFiltro = strFilMes
        Else
            strFiltro = strFiltro & " AND " & strFilMes
        End If
        'Aplicar Filtro
        davInf.RowFilter = strFiltro
        ' Keeps the applied filter in modStrFiltro for use outside this method.
        modStrFiltro = strFiltro
    End Sub
#End Region
#Region " Carga Vista "
    'Carga datos faltantes en la vista del grid
    Private Sub Carga_Vista()
        ' Normalizes each row in place. RFCs lose spaces, hyphens, dots, commas and quotes. Folios
        ' lose leading zeros through CInt, so "000123" becomes "123", and non-numeric folios
        ' become "". Expedition timestamps are reordered. Any row-level error is shown, while
        ' errors outside the inner block are ignored.
        If davInf.Count > 0 Then
            For intI = 0 To davInf.Count - 1
                Try
                    dr1 = dasInf.Tables("tabInf").Rows(intI)
                    Try
                        Try
                            strRfc = dr1.Item("aRfc").Trim
                            strRfc = Replace(strRfc, "  ", "")
                            strRfc = Replace(strRfc, " ", "")
                            strRfc = Replace(strRfc, "-", "")
                            strRfc = Replace(strRfc, ".", "")
                            strRfc = Replace(strRfc, ",", "")
                            strRfc = Replace(strRfc, "'", "")
                        Catch ex As Exception
                            strRfc = ""
                        End Try
                        dr1.Item("aRfc") = strRfc
                        Try
                            strNumFol = dr1.Item("aFol").Trim
                            strNumFol = CInt(strNumFol).ToString
                        Catch ex As Exception
                            strNumFol = ""
                        End Try
                        dr1.Item("aFol") = strNumFol
                        Try
                            strNumApr = dr1.Item("aNumApr").Trim
                        Catch ex As Exception
                            strNumApr = ""
                        End Try
                        Try
                            strAnoApr = dr1.Item("aAnoApr").Trim
                        Catch ex As Exception
                            strAnoApr = ""
                        End Try
                        ' When position 82 of modVecFac is "1", the approval number becomes the
                        ' approval year followed by the number.
                        If Mid(modVecFac, 82, 1) = "1" Then
                            dr1.Item("aNumApr") = strAnoApr + strNumApr
                        End If
                        Try
                            strFecExp = dr1.Item("aFecExp").Trim
                            strFecExp = Replace(strFecExp, "T", " ")
                            ' Takes characters 9–10 as the day, 6–7 as the month, 1–4 as the year
                            ' and 12–19 as the time, producing day/month/year time.
                            strFecExp = Mid(strFecExp, 9, 2) & "/" & Mid(strFecExp, 6, 2) & "/" & _
                            Mid(strFecExp, 1, 4) & " " & Mid(strFecExp, 12, 8)
                        Catch ex As Exception
                            strFecExp = ""
                        End Try
                        dr1.Item("aFecExp") = strFecExp
                        Try
                            strTipo = dr1.Item("aTip")
                        Catch ex As Exception
                            strTipo = ""
                        End Try
                        If strTipo = "N" Then dr1.Item("aIet") = "E"
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub
#End Region
#Region " Carga Facturas Canceladas "
    ''' <summary>
    ''' Loads the rows of vwFeFacCanc for the selected month into davCanc. The month is compared as
    ''' a quoted string, in the same form as the other month filters.
    ''' </summary>
    Private Sub Carga_FacCanc()
        'Cargar la tabla de facturas
        strMes = CInt(cmbMes.SelectedItem).ToString
        Try
            cnnBDOpeCanc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCanc.Open()
            strCanc = "SELECT * FROM vwFeFacCanc WHERE aMesCanc = " & PreparaStr(strMes)
            dapCanc.SelectCommand = New SqlClient.SqlCommand(strCanc, cnnBDOpeCanc)
            dasCanc = New DataSet
            dapCanc.Fill(dasCanc, "tabCanc")
            datCanc = dasCanc.Tables("tabCanc")
            'Asigna un vista de la tabla
            If Not dasCanc Is Nothing Then
                davCanc = New DataView
                davCanc = dasCanc.Tables("tabCanc").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        Finally
            dapCanc.Dispose()
            dasCanc.Dispose()
            cnnBDOpeCanc.Close()
            cnnBDOpeCanc.Dispose()
        End Try
    End Sub
#End Region
End Class
