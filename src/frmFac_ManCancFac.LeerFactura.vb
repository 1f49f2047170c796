' Loads a sales document and its movement lines from the operations database into this form, and
' lists and totals the documents. Leer_Factura reads one OpeDoc row, chosen by the shared key
' strClave, into form controls and module fields, and falls back to a default for each column that
' cannot be read. Leer_Cdx and Carga_RegsFactura load the vwMov lines for that same key.
' Exhibe_Docs fills the shared dasDoc/davDoc pair with every document of types F, N, K and V.
' Carga_Subtotal then writes per-document subtotals into that table, overwriting strClave as it
' goes. Procesa_grid rebinds the document grid.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports dllActualizaBDCxc
Imports dllActualizaBDOpe
Imports dllInstServSierra
Imports dllActualizaBDCnt

Partial Public Class frmFac_ManCancFac
    Inherits System.Windows.Forms.Form


#Region " Procedimientos y Funciones "

#Region " Procedimentos para Leer "
    ''' <summary>
    ''' Reads the header of the document whose key is in strClave, then copies its columns by
    ''' ordinal position into controls and fields. Each column has its own Try, so a null or wrongly
    ''' typed value only swaps that column for its default and the rest still load.
    ''' </summary>
    Private Sub Leer_Factura()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' The key is passed as a parameter instead of being concatenated into the SQL text, so
            ' quotes in strClave cannot change the query.
            strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = @Cve"
            cmdDoc = New SqlCommand(strDoc, cnnBDOpe)
            cmdDoc.Parameters.AddWithValue("@Cve", strClave)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpe)
            dapDoc.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            darDoc = cmdDoc.ExecuteReader

            ' Only the first matching row is read. With no row, the controls keep their previous
            ' values and bolExisteCiu is not set here.
            If darDoc.HasRows Then
                If darDoc.Read Then

                    Try
                        ' Column 2 holds the type code. F, N and K map to their display names, any
                        ' other code leaves cmbTip unchanged, and an unreadable column shows
                        ' "Factura".
                        strTip = darDoc.GetString(2).Trim()
                        Select Case strTip
                            Case "F"
                                cmbTip.Text = "Factura"
                            Case "N"
                                cmbTip.Text = "Nota crédito"
                            Case "K"
                                cmbTip.Text = "Nota venta"
                        End Select
                    Catch ex As Exception
                        cmbTip.Text = "Factura"
                    End Try
                    ' Column 5 has no Try of its own, so a failure here ends the load through the
                    ' outer Catch and skips every later column.
                    lblPrv.Text = darDoc.GetString(5)

                    Try
                        txtPrv.Text = darDoc.GetString(3).Trim()
                        ' Leer_Cli runs only after the client code was read. If it throws, the
                        ' client box is cleared as well.
                        Leer_Cli()
                    Catch ex As Exception
                        txtPrv.Text = ""
                    End Try

                    Try
                        txtFac.Text = darDoc.GetString(4).Trim()
                    Catch ex As Exception
                        txtFac.Text = ""
                    End Try

                    Try
                        txtAlm.Text = darDoc.GetString(6).Trim()
                        Leer_Almacen()
                    Catch ex As Exception
                        txtAlm.Text = ""
                    End Try

                    Try
                        dtpFec.Text = darDoc.GetDateTime(8).ToShortDateString
                    Catch ex As Exception
                        dtpFec.Text = Today.ToShortDateString
                    End Try
                    ' The shown date is turned into a yyyyMMdd string, so the fallback to today
                    ' also flows into strFechaG.
                    strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

                    Try
                        txtTca.Text = darDoc.GetDecimal(10)
                    Catch ex As Exception
                        txtTca.Text = "1"
                    End Try
                    ' The exchange rate is kept at 1 or more, so the division on the IVA below
                    ' never divides by zero. For example, a stored 0 becomes 1.00000, and 17.25 is
                    ' shown as 17.25000.
                    decTca = CDec(txtTca.Text)
                    If decTca < 1 Then
                        decTca = 1
                    End If
                    txtTca.Text = Format(decTca, "###0.00000")

                    Try
                        lblIva.Text = darDoc.GetDecimal(12)
                    Catch ex As Exception
                        lblIva.Text = "0"
                    End Try
                    ' The IVA rate from column 12 goes to two labels with four decimals, and
                    ' decPiv is parsed back from the label. A stored 16 gives "16.0000" and 16.
                    lblIva.Text = Format(CDec(lblIva.Text), "###0.0000").ToString
                    lblPorIva.Text = Format(CDec(lblIva.Text), "###0.0000").ToString
                    decPiv = CDec(lblPorIva.Text)

                    ' The currency frame is enabled only while the radio button is set and is
                    ' disabled again afterwards, so the currency cannot be changed on this form.
                    fraMon.Enabled = True
                    Try
                        strMon = darDoc.GetString(14).Trim()
                        ' A code of "0" selects radP, and any other non-null code selects radD.
                        If strMon = "0" Then
                            radP.Checked = True
                        Else
                            radD.Checked = True
                        End If
                    Catch ex As Exception
                        radP.Checked = True
                    End Try
                    fraMon.Enabled = False

                    Try
                        txtIva.Text = darDoc.GetDecimal(13)
                    Catch ex As Exception
                        txtIva.Text = "0"
                    End Try

                    ' This must follow the currency choice. For radD the stored IVA amount is
                    ' divided by the rate, so 1725.00 at 17.25 is shown as 100.00.
                    decTotIva = CDec(txtIva.Text)
                    If radD.Checked = True Then
                        decTotIva = decTotIva / decTca
                    End If

                    txtIva.Text = Format(decTotIva, "#,##0.00")

                    Try
                        txtPed.Text = darDoc.GetString(15).Trim()
                    Catch ex As Exception
                        txtPed.Text = ""
                    End Try
                    Try
                        dtpFei.Text = darDoc.GetDateTime(16).ToShortDateString
                    Catch ex As Exception
                        dtpFei.Text = Today.ToShortDateString
                    End Try
                    strFechaG2 = Format(CDate(dtpFei.Text), "yyyyMMdd").ToString

                    Try
                        txtAdu.Text = darDoc.GetString(17).Trim()
                    Catch ex As Exception
                        txtAdu.Text = ""
                    End Try
                    Try
                        txtTabIva.Text = darDoc.GetString(18).Trim()
                    Catch ex As Exception
                        txtTabIva.Text = ""
                    End Try
                    Try
                        lblPol.Text = darDoc.GetString(19).Trim()
                    Catch ex As Exception
                        lblPol.Text = ""
                    End Try
                    ' The policy key is held both locally in strPol (trimmed) and in modClavePol,
                    ' untrimmed, for other code.
                    strPol = lblPol.Text.Trim
                    modClavePol = lblPol.Text
                    Try
                        strHoj = darDoc.GetString(20).Trim()
                    Catch ex As Exception
                        strHoj = ""
                    End Try
                    Try
                        strOrd = darDoc.GetString(21).Trim()
                    Catch ex As Exception
                        strOrd = ""
                    End Try
                    Try
                        strAge = darDoc.GetString(22).Trim()
                    Catch ex As Exception
                        strAge = ""
                    End Try
                    Try
                        strCC = darDoc.GetString(23).Trim()
                    Catch ex As Exception
                        strCC = ""
                    End Try
                    Try
                        strPedImp = darDoc.GetString(24).Trim()
                    Catch ex As Exception
                        strPedImp = ""
                    End Try
                    Try
                        ' Unlike its neighbours this value is not trimmed, and its fallback is
                        ' today's date as a short date string, not an empty string.
                        strFecImp = darDoc.GetString(25)
                    Catch ex As Exception
                        strFecImp = Today.ToShortDateString
                    End Try
                    Try
                        strAduImp = darDoc.GetString(26).Trim()
                    Catch ex As Exception
                        strAduImp = ""
                    End Try

                    Try
                        strCadOri = darDoc.GetString(27).Trim()
                    Catch ex As Exception
                        strCadOri = ""
                    End Try
                    Try
                        strSelDig = darDoc.GetString(28).Trim()
                    Catch ex As Exception
                        strSelDig = ""
                    End Try
                    Try
                        strFecDoc = darDoc.GetString(29).Trim()
                    Catch ex As Exception
                        strFecDoc = ""
                    End Try
                    Try
                        strNumCer = darDoc.GetString(30).Trim()
                    Catch ex As Exception
                        strNumCer = ""
                    End Try
                    Try
                        strNumApr = darDoc.GetString(31).Trim()
                    Catch ex As Exception
                        strNumApr = ""
                    End Try
                    Try
                        strAnoApr = darDoc.GetString(32).Trim()
                    Catch ex As Exception
                        strAnoApr = ""
                    End Try
                    Try
                        strSerie = darDoc.GetString(33).Trim()
                    Catch ex As Exception
                        strSerie = ""
                    End Try
                    Try
                        decImp = darDoc.GetDecimal(34)
                    Catch ex As Exception
                        decImp = CDec(0)
                    End Try

                    Try
                        mUuid = darDoc.GetString(37).Trim()
                    Catch ex As Exception
                        mUuid = ""
                    End Try

                    Try
                        mFecCert = darDoc.GetString(38).Trim()
                    Catch ex As Exception
                        mFecCert = ""
                    End Try

                    Try
                        mQrcode = darDoc.GetString(39).Trim()
                    Catch ex As Exception
                        mQrcode = ""
                    End Try

                    Try
                        mCadOriCerSat = darDoc.GetString(40).Trim()
                    Catch ex As Exception
                        mCadOriCerSat = ""
                    End Try

                    Try
                        mSelloSat = darDoc.GetString(41).Trim()
                    Catch ex As Exception
                        mSelloSat = ""
                    End Try

                    Try
                        mCertSat = darDoc.GetString(42).Trim()
                    Catch ex As Exception
                        mCertSat = ""
                    End Try
                    ' Only the certificate number and the UUID are shown. The other certification
                    ' fields read above stay in fields.
                    lblCertSat.Text = mCertSat

                    lblUuid.Text = mUuid

                    ' strFechaG4 is always today's date, not a value from the document.
                    strFechaG4 = Format(Today.Date, "yyyyMMdd").ToString

                    chkIva.Enabled = False

                    Try
                        strRegFis = darDoc.GetString(43).Trim()
                    Catch ex As Exception
                        strRegFis = ""
                    End Try

                    Try
                        strForPag = darDoc.GetString(44).Trim()
                    Catch ex As Exception
                        strForPag = ""
                    End Try

                    Try
                        strMetPag = darDoc.GetString(45).Trim()
                    Catch ex As Exception
                        strMetPag = ""
                    End Try

                    Try
                        strCtaPag = darDoc.GetString(46).Trim()
                    Catch ex As Exception
                        strCtaPag = ""
                    End Try

                    Try
                        strNumSuc = darDoc.GetString(47).Trim()
                    Catch ex As Exception
                        strNumSuc = ""
                    End Try

                    Try
                        strStaRem = darDoc.GetString(48).Trim()
                    Catch ex As Exception
                        strStaRem = ""
                    End Try

                    Try
                        strStaPagRem = darDoc.GetString(49).Trim()
                    Catch ex As Exception
                        strStaPagRem = ""
                    End Try

                    Try
                        strFacPagRem = darDoc.GetString(50).Trim()
                    Catch ex As Exception
                        strFacPagRem = ""
                    End Try

                    Try
                        ' A missing payment date becomes today's date with no time part.
                        datFecPagRem = darDoc.GetDateTime(51)
                    Catch ex As Exception
                        datFecPagRem = Today.Date
                    End Try

                    Try
                        decSubTot = darDoc.GetDecimal(52)
                    Catch ex As Exception
                        decSubTot = CDec(0)
                    End Try

                    ' Column 55 selects the receipt kind and which withholding frames are shown.
                    ' Fees and rent show both IVA and ISR, waste invoices show only IVA, and an
                    ' unreadable value counts as "0". Codes other than 0–3 leave the labels and
                    ' frames as they were.
                    Try
                        mTipoFac = darDoc.GetString(55).Trim()
                    Catch ex As Exception
                        mTipoFac = "0"
                    End Try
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

                    ' The flag is set only when every step above finished without an exception
                    ' reaching the outer Catch.
                    bolExisteCiu = True
                End If
            End If
        Catch er As Exception
            MessageBox.Show(er.Message.ToString)
        Finally
            ' The reader is closed before the connection is closed and disposed. The command and
            ' the adapter are disposed whether or not the read worked.
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Binds grdCdx to every vwMov line of the document in strClave.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * FROM vwMov WHERE aCve = @Cve"

            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            dasCdxIns = New DataSet
            ' The table is filled as "tblcdxIns" but read back as "tblCdxIns". DataSet table
            ' lookup ignores case when only one table matches, so the lookup still finds it.
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")

            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
                grdCdx.DataSource = davCdxIns
            End If
        Catch er As Exception
            MessageBox.Show(er.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Lists every document whose type is F, N, K or V in order of aFac, and keeps the table in
    ''' datDoc and the view in davDoc for Carga_Subtotal and Procesa_grid.
    ''' </summary>
    Private Sub Exhibe_Docs()
        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()

            ' The type codes are built into the SQL text through PreparaStr instead of parameters,
            ' since they are fixed literals.
            strDoc = "SELECT * FROM vwDoc WHERE aTip = " + PreparaStr("F") + " OR aTip = " + PreparaStr("N") + " OR aTip = " + PreparaStr("K") + " OR aTip = " + PreparaStr("V") + " ORDER BY aFac"
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")

            If dasDoc IsNot Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = davDoc
            End If
        Catch er As Exception
            MessageBox.Show(er.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
        ' This runs after the Finally block, so the count reflects whatever davDoc holds once the
        ' load has ended.
        lblNumFac.Text = davDoc.Count.ToString
    End Sub
    ''' <summary>
    ''' Recomputes aSub and aTot for each listed document over one connection that stays open for
    ''' the whole loop, and advances the progress bar once per document.
    ''' </summary>
    Private Sub Carga_Subtotal()
        If davDoc.Count > 0 Then
            intMax = davDoc.Count
            Parametros_ProgressBar()
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            ' Rows are taken by position from the underlying tabDoc table, while the loop count
            ' comes from davDoc.
            For intI = 0 To davDoc.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                    Try
                        ' The shared strClave is overwritten here, so after the loop it holds the
                        ' key of the last row processed.
                        strClave = CStr(dr1("aCve"))
                        strSum = "SELECT SUM(aExt) FROM vwMov WHERE aCve = @Cve"
                        cmdSum = New SqlCommand(strSum, cnnBDOpeCdxIns)
                        cmdSum.Parameters.AddWithValue("@Cve", strClave)
                        Try
                            ' With no lines, SUM returns a database null and the cast throws, so
                            ' the subtotal becomes 0.
                            decSub = CType(cmdSum.ExecuteScalar, Decimal)
                        Catch ex As Exception
                            decSub = CDec(0)
                        End Try
                        dr1("aSub") = decSub
                        ' The total is the line sum plus the row's stored IVA. For example, lines
                        ' summing 100 with aIva 16 give aSub 100 and aTot 116.
                        dr1("aTot") = decSub + dr1("aIva")
                    Catch ex As Exception
                    End Try
                Catch er As Exception
                    ' This inner Catch is empty, so a row whose key or amounts cannot be read or
                    ' written is passed over and the loop goes on to the next row.
                    MessageBox.Show(er.Message.ToString)
                End Try
            Next
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
            PBar1.Visible = False
        End If
        lblNumFac.Text = davDoc.Count.ToString
    End Sub
    ''' <summary>
    ''' Loads the lines of strClave into datCdxIns and davCdxIns without binding them to a grid. The
    ''' connection is not opened here, and Fill opens a closed connection itself and closes it again
    ''' afterwards.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            strCdxIns = "SELECT * FROM vwMov WHERE aCve = @Cve"

            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")

            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch er As Exception
            MessageBox.Show(er.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs Ejecuta_Filtro first, then rebinds grdDoc to davDoc, so the grid shows the view as it
    ''' stands after that call.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Filtro()
        grdDoc.DataSource = davDoc
    End Sub
#End Region

End Class
