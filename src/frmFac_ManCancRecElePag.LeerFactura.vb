Imports System.Security.Cryptography.X509Certificates

Imports System.Security.Cryptography

Imports System.Text


Partial Public Class frmFac_ManCancRecElePag
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each column is read by its ordinal position from SELECT *, so changing the column order of
    ''' OpeDocPag shifts every value. Each read has its own Try, so a NULL or mistyped column falls
    ''' back to a default and the rest of the row still loads.
    ''' </summary>
    Private Sub Leer_Factura()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' intFac is converted to text and quoted, so folio 125 becomes '125'.
            strDoc = "SELECT * " _
           & "FROM OpeDocPag " _
           & "WHERE OpeDocPag_Fol = " & PreparaStr(intFac)

            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            darDoc = cmdDoc.ExecuteReader

            If darDoc.HasRows Then

                ' Only the first matching row is used; any further rows with the same folio are
                ' ignored.
                If darDoc.Read Then

                    Try
                        txtPrv.Text = darDoc.GetString(3).Trim
                        ' Leer_Cli runs only when column 3 was read without error; otherwise the
                        ' provider box is blanked and Leer_Cli is skipped.
                        Leer_Cli()
                    Catch ex As Exception
                        txtPrv.Text = ""
                    End Try

                    Try
                        ' Left-pads the folio with zeros to eight characters, so 125 becomes
                        ' "00000125". A folio longer than eight digits gives StrDup a negative
                        ' count, which raises an error, and the box is left empty.
                        txtFac.Text = Format(StrDup(8 - Len(intFac.ToString), "0") & intFac.ToString, "")
                    Catch ex As Exception
                        txtFac.Text = ""
                    End Try

                    Try
                        dtpFec.Text = darDoc.GetDateTime(2).ToShortDateString
                    Catch ex As Exception
                        dtpFec.Text = Today.ToShortDateString
                    End Try
                    ' strFechaG is taken from the picker text, so a missing document date yields
                    ' today's date in yyyyMMdd form.
                    strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

                    Try
                        txtTca.Text = darDoc.GetDecimal(8)
                    Catch ex As Exception
                        txtTca.Text = "1"
                    End Try
                    ' An exchange rate that is missing or below 1 becomes 1; for example 0.5 is
                    ' shown as "1.00000".
                    decTca = txtTca.Text
                    If decTca < 1 Then
                        decTca = 1
                    End If
                    txtTca.Text = Format(decTca, "###0.00000")

                    Try
                        strMon = darDoc.GetString(7).Trim
                        ' Setting Checked raises the radio CheckedChanged handlers, which recolour
                        ' the currency labels. Any code other than "MXN" is shown as dollars.
                        If strMon = "MXN" Then
                            radP.Checked = True
                        Else
                            radD.Checked = True
                        End If
                    Catch ex As Exception
                        radP.Checked = True
                    End Try

                    Try
                        lblPol.Text = darDoc.GetString(30).Trim
                    Catch ex As Exception
                        lblPol.Text = ""
                    End Try
                    strPol = lblPol.Text.Trim
                    modClavePol = lblPol.Text

                    Try
                        ' Columns 23 and 24 are read again further down into mCadOriCerSat and
                        ' mSelloSat, so those two variables hold the same text as strCadOri and
                        ' strSelDig.
                        strCadOri = darDoc.GetString(23).Trim
                    Catch ex As Exception
                        strCadOri = ""
                    End Try

                    Try
                        strSelDig = darDoc.GetString(24).Trim
                    Catch ex As Exception
                        strSelDig = ""
                    End Try

                    Try
                        strFecDoc = darDoc.GetString(2).Trim
                    Catch ex As Exception
                        strFecDoc = ""
                    End Try

                    Try
                        strNumCer = darDoc.GetString(21).Trim
                    Catch ex As Exception
                        strNumCer = ""
                    End Try

                    Try
                        ' Column 4 also fills decSubTot below, so decImp and decSubTot start with
                        ' the same amount.
                        decImp = darDoc.GetDecimal(4)
                    Catch ex As Exception
                        decImp = 0
                    End Try

                    Try
                        mUuid = darDoc.GetString(28).Trim
                    Catch ex As Exception
                        mUuid = ""
                    End Try

                    Try
                        mFecCert = darDoc.GetString(20).Trim
                    Catch ex As Exception
                        mFecCert = ""
                    End Try

                    Try
                        mQrcode = darDoc.GetString(26).Trim
                    Catch ex As Exception
                        mQrcode = ""
                    End Try

                    Try
                        mCadOriCerSat = darDoc.GetString(23).Trim
                    Catch ex As Exception
                        mCadOriCerSat = ""
                    End Try

                    Try
                        mSelloSat = darDoc.GetString(24).Trim
                    Catch ex As Exception
                        mSelloSat = ""
                    End Try

                    Try
                        mCertSat = darDoc.GetString(22).Trim
                    Catch ex As Exception
                        mCertSat = ""
                    End Try

                    lblCertSat.Text = mCertSat
                    lblUuid.Text = mUuid

                    ' strFechaG4 always holds today's date, whatever the document date is.
                    strFechaG4 = Format(Today.Date, "yyyyMMdd").ToString

                    chkIva.Enabled = False

                    Try
                        strForPag = darDoc.GetString(6).Trim
                    Catch ex As Exception
                        strForPag = ""
                    End Try

                    Try
                        decSubTot = darDoc.GetDecimal(4)
                    Catch ex As Exception
                        decSubTot = 0
                    End Try

                    ' mTipoFac is forced to "0", so only the first branch runs. It hides the IVA
                    ' and ISR frames, and it makes Calcular_Retenciones produce zero withholdings.
                    mTipoFac = "0"
                    Select Case mTipoFac
                        Case "0"
                            lblFac.Text = ""
                            fraIva.Visible = False
                            fraIsr.Visible = False
                            lblRetIsr.Text = ""
                            lblRetIva.Text = ""
                        Case "1"
                            lblFac.Text = "RECIBO DE HONORARIOS"
                            fraIva.Visible = True
                            fraIsr.Visible = True
                            lblRetIsr.Text = ""
                            lblRetIva.Text = ""
                        Case "2"
                            lblFac.Text = "RECIBO DE ARRENDAMIENTO"
                            fraIva.Visible = True
                            fraIsr.Visible = True
                            lblRetIsr.Text = ""
                            lblRetIva.Text = ""
                        Case "3"
                            lblFac.Text = "FACTURA DE DESPERDICIO"
                            fraIva.Visible = True
                            fraIsr.Visible = False
                            lblRetIsr.Text = ""
                            lblRetIva.Text = ""
                    End Select

                    ' bolExisteCiu is set only when a row was actually read.
                    bolExisteCiu = True

                End If

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString)

        Finally

            ' The Finally block runs on both success and error. It releases the command and the
            ' reader before closing the connection that the reader depends on.
            If Not cmdDoc Is Nothing Then
                cmdDoc.Dispose()
            End If
            dapDoc.Dispose()
            If Not darDoc Is Nothing Then
                darDoc.Close()
            End If

            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Loads the vwCdxPag rows for folio intFac and binds them to grdCdx. Convierte_a_Dolares later
    ''' reads the table named here, so Carga_RegsFactura must not run in between, because it
    ''' replaces dasCdxIns.
    ''' </summary>
    Private Sub Leer_Cdx()

        Try

            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * FROM vwCdxPag WHERE aFol = " & PreparaStr(intFac)

            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet

            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")

            If Not dasCdxIns Is Nothing Then

                davCdxIns = New DataView
                ' The DataSet looks up table names without regard to case, so "tblCdxIns" finds
                ' the table that was filled as "tblcdxIns".
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView

                grdCdx.DataSource = davCdxIns

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString)

        Finally

            dapCdxIns.Dispose()
            dasCdxIns.Dispose()

            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()

        End Try

    End Sub

    Private Sub Exhibe_Docs()

        Try

            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()

            ' PreparaStr(0) yields the quoted literal '0', so only documents with a positive aImp
            ' are listed, in folio order.
            strDoc = "SELECT * FROM vwDocPag WHERE aImp > " & PreparaStr(0) & " ORDER BY aFol"

            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)

            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            ' datDoc and davDoc keep pointing at this table and view after the method ends; the
            ' filtering and subtotal routines use them.
            datDoc = dasDoc.Tables("tabDoc")

            If Not dasDoc Is Nothing Then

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

        ' This runs after the Try, so the label shows the number of rows in davDoc as it stands
        ' once loading has finished.
        lblNumFac.Text = davDoc.Count.ToString

    End Sub

    ''' <summary>
    ''' Recomputes aSub and aTot for every listed document from the sum of its vwMov extensions. It
    ''' counts rows through the view but indexes rows through the table, so it assumes davDoc is
    ''' unfiltered and in table order, as it is right after Exhibe_Docs.
    ''' </summary>
    Private Sub Carga_Subtotal()

        If davDoc.Count > 0 Then

            intMax = davDoc.Count
            ' The progress bar is given one step per document.
            Parametros_ProgressBar()

            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            ' The connection is opened outside any Try, so a connection failure here propagates to
            ' the caller.
            cnnBDOpeCdxIns.Open()

            For intI = 0 To davDoc.Count - 1

                PBar1.PerformStep()

                Try

                    dr1 = dasDoc.Tables("tabDoc").Rows(intI)

                    Try

                        strClave = dr1.Item("aCve")

                        strSum = "SELECT SUM(aExt) FROM vwMov WHERE aCve = " & PreparaStr(strClave)
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpeCdxIns)
                        Try
                            ' When a key has no movements, SUM returns NULL, the conversion to
                            ' decSub fails, and the subtotal falls back to 0.
                            decSub = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decSub = 0
                        End Try
                        dr1.Item("aSub") = decSub
                        ' The total is the new subtotal plus the row's existing IVA; for example
                        ' 100 + 16 gives 116. If aCve or aIva is missing, the empty handler skips
                        ' that row silently.
                        dr1.Item("aTot") = decSub + dr1.Item("aIva")

                    Catch ex As Exception

                    End Try

                Catch ex As Exception

                    MessageBox.Show(ex.Message.ToString)

                End Try

            Next

            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()

            PBar1.Visible = False

        End If

        lblNumFac.Text = davDoc.Count.ToString

    End Sub

    ''' <summary>
    ''' Loads the vwMov lines for whatever key strClave holds at call time into a new dasCdxIns.
    ''' Fill opens and closes cnnBDOpeCdxIns by itself when the connection is closed.
    ''' </summary>
    Private Sub Carga_RegsFactura()

        Try

            strCdxIns = "SELECT * " _
            & "FROM vwMov " _
            & "WHERE aCve = " & PreparaStr(strClave)

            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet

            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")

            If Not dasCdxIns Is Nothing Then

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

    ''' <summary>
    ''' Applies the current filter to davDoc and rebinds grdDoc to it.
    ''' </summary>
    Private Sub Procesa_grid()

        Ejecuta_Filtro()
        grdDoc.DataSource = davDoc

    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter expression. The date range is always applied; the name condition
    ''' is added only when the name box has text.
    ''' </summary>
    Private Sub Ejecuta_Filtro()

        Select Case cmbTipo.SelectedIndex
            Case 0
                strTip = "F"
            Case 1
                strTip = "N"
            Case 2
                strTip = "K"
            Case Else
                strTip = ""
        End Select

        ' The name test is a substring match; apostrophes are doubled, so O'Neil becomes
        ' '*O''Neil*'.
        strFilNombre = "(aCliNom LIKE " & "'*" & Replace(txtNombre.Text, "'", "''") & "*')"

        strFecha1 = Format(CDate(dtpFechaIni.Value.Date), "yyyyMMdd")
        strFecha2 = Format(CDate(dtpFechaFin.Value.Date), "yyyyMMdd")
        ' The range runs from midnight of the start date to 23:59:59 of the end date. The dates
        ' are written in the current culture's short format, and the filter parser must read them
        ' back.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString & " 00:00:00") & " AND " _
                    & "aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString & " 23:59:59") & ")"
        strFiltro = ""

        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If


        davDoc.RowFilter = strFiltro
        lblNumFac.Text = davDoc.Count.ToString
        modStrFiltro = strFiltro

    End Sub

    ''' <summary>
    ''' Limits both pickers to the span of document dates in OpeDocPag. When the table is empty, MIN
    ''' and MAX return NULL, the conversion fails, and today's date is used for that bound.
    ''' </summary>
    Private Sub Limite_Fechas()

        Try

            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()

            strFec = "SELECT MIN(OpeDocPag_Fec) FROM OpeDocPag"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = CDate(cmdFec.ExecuteScalar)
            Catch ex As Exception
                datFecha1 = Today
            End Try

            strFec = "SELECT MAX(OpeDocPag_Fec) FROM OpeDocPag"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try

            dtpFechaIni.MinDate = datFecha1.Date
            ' The maximum date keeps its time of day, while the minimum is cut back to midnight.
            dtpFechaIni.MaxDate = datFecha2

            dtpFechaFin.MinDate = datFecha1.Date
            dtpFechaFin.MaxDate = datFecha2

            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString)

        Finally

            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Toggling the currency raises this handler and radD's handler together, so the display
    ''' routine runs twice and ends in the same state.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged

        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If

    End Sub

    Private Sub radD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged

        If radD.Checked Then
            Exhibe_Dolares()
        Else
            Exhibe_Pesos()
        End If

    End Sub

    Private Sub Exhibe_Dolares()

        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = Color.Green
        grdCdx.CaptionText = "Factura " & " en " & " Dólares"
        grdCdx.CaptionBackColor = Color.Green

    End Sub

    Private Sub Exhibe_Pesos()

        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Factura " & " en " & " Pesos"
        grdCdx.CaptionBackColor = Color.Blue

    End Sub

    ''' <summary>
    ''' Divides each line's unit price by the line's exchange rate, treating any rate below 1 as 1,
    ''' and recomputes the extension. For example, aUni 200, aTca 20 and aCan 3 give aUni 10 and
    ''' aExt 30. The table is changed in place, so a second call divides again.
    ''' </summary>
    Private Sub Convierte_a_Dolares()

        If davCdxIns.Count > 0 Then

            For intI = 0 To davCdxIns.Count - 1

                Try

                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)

                    strClaveIns = dr1.Item("aIns")
                    DecTipCam = dr1.Item("aTca")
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

    ''' <summary>
    ''' Adds up aDocPag by moving the grid's current row from the first row to the last and reading
    ''' the view row at that position. For example, 100.25, 50.10 and 20 give 170.35. decTotIva is
    ''' not computed here; it is used as it stands.
    ''' </summary>
    Private Sub Calcula_total()

        intReg = davCdxIns.Count
        grdCdx.CurrentRowIndex = 0
        decTotSub = 0
        For intI = 1 To intReg

            decTem = davCdxIns.Item(grdCdx.CurrentRowIndex)("aDocPag")
            decTotSub = decTotSub + decTem
            grdCdx.CurrentRowIndex = intI

        Next

        decTotSub = Math.Round(decTotSub, 2)
        decTotIva = Math.Round(decTotIva, 2)

        lblReg.Text = davCdxIns.Count.ToString

        If davCdxIns.Count > 0 Then

            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            decTotTot = decTotSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            grdCdx.CurrentRowIndex = intReg - 1

        End If

        ' A rate of 16 is shown as "Iva 16.00%".
        LblIvaTit.Text = "Iva " & Format(decPorcIva, "#,##0.00").ToString & "%"

        Calcular_Retenciones()

        decTotRetIsr = Math.Round(decTotRetIsr, 2)
        decTotRetIva = Math.Round(decTotRetIva, 2)
        mTotIsrRet = decTotRetIsr
        mTotIvaRet = decTotRetIva

        ' Net total is subtotal plus IVA minus both withholdings; for example 1000 + 160 − 100 −
        ' 106.67 = 953.33.
        decTotTot = (decTotSub + decTotIva) - decTotRetIsr - decTotRetIva
        decTotTot = Math.Round(decTotTot, 2)

        lblRetIsr.Text = Format(decTotRetIsr, "#,##0.00").ToString
        lblRetIva.Text = Format(decTotRetIva, "#,##0.00").ToString
        lblSub.Text = Format(decTotSub, "#,##0.00").ToString
        txtIva.Text = Format(decTotIva, "#,##0.00").ToString
        lblTot.Text = Format(decTotTot, "#,##0.00").ToString

        mdecRetIsr = decTotRetIsr
        mdecRetIva = decTotRetIva

        'Total con letra
        claImpTxt.Clase_DblImporte = Convert.ToDouble(decTotTot)
        ' The text field is cleared first so that the conversion below starts from an empty
        ' result.
        claImpTxt.Clase_StrImporte = ""

        If radP.Checked Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If

        claImpTxt.Clase_ConvierteImporteAtexto()

        modImptxt = claImpTxt.Clase_StrImporte

        ' The suffix depends on the same radio button that chose the currency code "P" or "D"
        ' passed to the converter.
        If radP.Checked Then
            modImptxt = modImptxt & " M.N.)"
        Else
            modImptxt = modImptxt & " DLLS)"
        End If

        lblImporteTexto.Text = modImptxt

    End Sub

    ''' <summary>
    ''' For types "1" and "2", ISR is the subtotal times a percentage divided by 100. Withheld IVA
    ''' is the IVA amount times mdecPorRetIva, which is used as a plain factor. For example, 1000 ×
    ''' 16 / 100 = 160, times the factor. Type "3" withholds all of the IVA. Any other value leaves
    ''' the previous withholdings untouched.
    ''' </summary>
    Private Sub Calcular_Retenciones()

        Select Case mTipoFac '        Case "0" : Factura de mercancía
            Case "0" '                     "1" : Recibo de servicio
                '                     "2" : Recibo de arrendamiento
                '                     "3" : Factura de desperdicio

                decTotRetIsr = 0
                decTotRetIva = 0

            Case "1", "2"

                decTotRetIsr = (decTotSub * mdecPorRetIsr) / 100
                decTotRetIva = ((decTotSub * decPiv) / 100) * mdecPorRetIva

            Case "3"

                decTotRetIsr = 0
                decTotRetIva = decTotIva

        End Select

    End Sub

    ''' <summary>
    ''' Clears the document fields, restores the currency display, and queries the database to reset
    ''' the date limits of the filter pickers.
    ''' </summary>
    Private Sub Inicializar_Campos()

        fraIva.Visible = False
        LblIvaTit.Text = "Iva"
        lblTotalTit.Text = "Total "
        lblTotalTit.ForeColor = Color.Black
        lblRetIsr.Text = ""
        lblRetIva.Text = ""

        bolFacAnoAnt = False
        lblFacAnoAnt.Text = ""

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
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        dtpFec.Text = ""
        dtpFei.Text = ""

        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If

        Limite_Fechas()
        cmbTipo.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Fills message slots 0 to 7, so MsgErr must have room for at least eight entries.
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

    ''' <summary>
    ''' Turns a value into a quoted SQL literal. Blank or whitespace-only input gives the unquoted
    ''' word NULL; otherwise apostrophes are doubled and the value is trimmed, so "D'Leon " becomes
    ''' 'D''Leon'. A Nothing argument fails on Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If

    End Function

    ''' <summary>
    ''' With intMensaje 1, the answer is stored in Respuesta and No is the default button; with 2, a
    ''' notice is shown; any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()

        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea cancelar el Recibo electrónico de pago seleccionado?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select

    End Sub

End Class
