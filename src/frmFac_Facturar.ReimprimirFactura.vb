' Holds several tasks of the invoicing form: re-entering the lines of an earlier invoice, loading
' one item's data and price, auditing stored IVA, writing a QR image and appending to a log file.
' Re-entry opens a picker dialog, then walks the chosen invoice's rows. For each row it calls
' Leer_InsPre and then the registration routines, passing values through form controls and shared
' variables. The IVA audit chains Exhibe_Movs, Exhibe_Ivas and Exhibe_Docs into two update passes.
' The routines open and close shared connection fields and hand data to each other through
' class-level DataViews and variables, so their call order matters.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Imaging
Imports ZXing
Imports System.Drawing
Imports ZXing.Common
Imports ZXing.QrCode
Imports System.IO
Imports System.ServiceModel

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    Private Sub MenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        '---------------------------------------------------------------------------------------------------------------
        'Reimprime la misma factura con movimientos
        '---------------------------------------------------------------------------------------------------------------
        Cursor.Current = Cursors.WaitCursor
        ' The dialog is created before the shared flags below are set, but it only runs at
        ' ShowDialog, so it sees these values.
        Dim frmTem As New frmFac_ReimprimeFactura
        'Indica que no es consulta
        modRep = 0
        modTip = 0
        mSta = "0"
        mRem = 1
        'Pasa parametro
        Try
            ' A failure reading the customer box leaves mCliFac empty rather than stopping the
            ' re-entry.
            mCliFac = txtCli.Text.Trim
        Catch ex As Exception
            mCliFac = ""
        End Try
        'Exhibe reportes existentes
        frmTem.ShowDialog()
        Cursor.Current = Cursors.Default
        'Valida si ya fue reimpresa
        If modClaveFol = "" Then
            txtIns.Focus()
            Exit Sub
        End If
        ' Unlike the value set before the dialog, this copy is not trimmed.
        mCliFac = txtCli.Text
        'Activa proceso
        mBolSal = True
        '----------------------------------------------------------------------------
        'Toma datos de afectacion
        '----------------------------------------------------------------------------
        Leer_Cdx3()
        ' One connection serves the whole loop; Leer_InsPre builds its command on cnnBDInsExp, so
        ' it must be open before the first row. The Finally below closes and disposes it even if a
        ' row fails.
        cnnBDInsExp.ConnectionString = modstrcnnBDOpe
        cnnBDInsExp.Open()
        Try
        'Toma dato de fecha para segregar busqueda
        mdatFec2 = mdatFec1
        'Hace el recorrido
        For intJ = 0 To davCdx3.Count - 1
            ' The rows come from the tabCdx3 table of dasCdx3, and the loop is bounded by
            ' davCdx3.Count. The two must hold the same number of rows, or the indexer runs past
            ' the end.
            dr3 = dasCdx3.Tables("tabCdx3").Rows(intJ)
            ' Each column is read in its own Try, so a null or missing value becomes an empty
            ' string or zero and the row is still processed.
            Try
                strClaveIns = dr3("aIns")
            Catch ex As Exception
                strClaveIns = ""
            End Try
            Try
                lblIns.Text = dr3("aTxt")
            Catch ex As Exception
                lblIns.Text = ""
            End Try
            Try
                decCan = dr3("aCan")
            Catch ex As Exception
                decCan = 0
            End Try
            ' The quantity is shown with two decimals and grouping, e.g. 1234.5 becomes
            ' "1,234.50".
            txtCan.Text = Format(decCan, "#,##0.00").ToString
            Try
                lblUni.Text = dr3("aUco")
            Catch ex As Exception
                lblUni.Text = ""
            End Try
            Try
                decUni = dr3("aUni")
            Catch ex As Exception
                decUni = 0
            End Try
            '--------------------------------------------------------------------------
            'Autoriza unitario
            '--------------------------------------------------------------------------
            Leer_InsPre()
            ' The row's aUni is read again after Leer_InsPre, so the earlier invoice's unit price
            ' is shown at the four decimals used there.
            Try
                decUni = dr3("aUni")
            Catch ex As Exception
                decUni = 0
            End Try
            ' Four decimals are shown, e.g. 12.5 becomes "12.5000".
            txtUni.Text = Format(decUni, "#,##0.0000").ToString
            '-------------------------------------------------------------------
            Try
                decExt = dr3("aExt")
            Catch ex As Exception
                decExt = 0
            End Try
            ' strTiv is taken from the row after Leer_InsPre, so the earlier invoice's IVA type
            ' replaces the item's current one, including the "1" default set there on failure.
            Try
                strTiv = dr3("aTiv")
            Catch ex As Exception
                strTiv = ""
            End Try
            ' By this point the row's item key, quantity, unit price, amount and IVA type sit in
            ' shared fields and controls, which is how these three calls receive the row. They run
            ' once per row in this order.
            Definir_DecIvaIns()
            Leer_InsumoExp()
            Proceso_Registrar()
        Next
        Finally
            cnnBDInsExp.Close()
            cnnBDInsExp.Dispose()
        End Try
        txtTipIns.Focus()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Looks up strClaveIns in OpeIns on the already open cnnBDInsExp and fills the description,
    ''' unit, price, IVA type, commission and SAT fields. When the key has no row, Limpiar_Insumo is
    ''' called and bolExisteIns stays False.
    ''' </summary>
    Private Sub Leer_InsPre()
        '---------------------------------------------------------------------------------------------------------------
        'Lee los datos de un insumo solamente
        '---------------------------------------------------------------------------------------------------------------
        bolExisteIns = False
        ' The SAT fields are cleared first, so a failed or empty lookup never leaves the previous
        ' item's codes behind.
        strNomIns = ""
        strCveSat = ""
        strUniSat = ""
        strCveSatDes = ""
        strUniSatDes = ""
        'Verifica tipo de cambio
        Tipo_de_Cambio()
        'Toma facturas
        Try
            bolExisteIns = False
            ' The query is SELECT *, so every GetString and GetDecimal ordinal below depends on
            ' the column order of OpeIns.
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDInsExp)
            dapIns.SelectCommand() = New SqlCommand(strIns, cnnBDInsExp)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows = True Then
                If darIns.Read() Then
                    ' With bolPre True the description already on screen is kept, e.g. the row
                    ' text set by the re-entry loop. strNomIns then copies whichever text is
                    ' shown.
                    Select Case bolPre
                        Case False
                            Try
                                lblIns.Text = darIns.GetString(1).Trim
                            Catch ex As Exception
                                lblIns.Text = ""
                            End Try
                        Case True
                            'No modifica, exhibe optimo
                    End Select
                    strNomIns = lblIns.Text
                    Try
                        lblUni.Text = darIns.GetString(2).Trim
                    Catch ex As Exception
                        lblUni.Text = ""
                    End Try
                    txtUni.Enabled = True
                    Try
                        decPco = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decPco = 0
                    End Try
                    '------------------------------------------------------------------------
                    'Toma precio de acuerdo a moneda
                    '------------------------------------------------------------------------
                    Try
                        ' The 55th character of modVecFac selects the pricing scheme. "1" derives
                        ' the price from the cost and a per-list percentage; any other value reads
                        ' one of three stored prices.
                        Select Case Mid(modVecFac, 55, 1)
                            Case "1"
                                ' The price list index picks the column. An index outside 0 to 2
                                ' leaves decUni holding whatever it had before this lookup.
                                Select Case cmbPre.SelectedIndex
                                    Case 0
                                        decUni = darIns.GetDecimal(24)
                                    Case 1
                                        decUni = darIns.GetDecimal(25)
                                    Case 2
                                        decUni = darIns.GetDecimal(26)
                                End Select
                                ' The percentage is treated as the share of price that cost
                                ' represents, e.g. cost 80 with 80 gives 80 / 0.8 = 100. A zero or
                                ' negative percentage gives a price of 0 instead of a division by
                                ' zero.
                                If decUni > 0 Then
                                    decUni = (decPco / (decUni / 100))
                                Else
                                    decUni = 0
                                End If
                                GoTo Salir
                            Case Else
                                Select Case cmbPre.SelectedIndex
                                    Case 0
                                        decUni = darIns.GetDecimal(19)
                                    Case 1
                                        decUni = darIns.GetDecimal(20)
                                    Case 2
                                        decUni = darIns.GetDecimal(21)
                                End Select
                        End Select
                    Catch ex As Exception
                        ' Any read failure, such as a NULL price column, sets the price to 0.
                        ' Execution then falls through to the currency step.
                        decUni = 0
                    End Try
Salir:
                    ' When the dollar option is checked, the peso price is divided by the exchange
                    ' rate read by Tipo_de_Cambio, e.g. 100 / 20 = 5.
                    If radD.Checked = True Then
                        decUni = (decUni / decTca)
                    End If
                    txtUni.Text = Format(decUni, "#,##0.0000").ToString
                    '-------------------------------------------------------------------
                    'Valida autorizacion de precio
                    '-------------------------------------------------------------------
                    Autoriza_Unitario()
                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        ' An unreadable IVA type falls back to "1".
                        strTiv = "1"
                    End Try
                    Try
                        decCms1 = darIns.GetDecimal(45)
                    Catch ex As Exception
                        decCms1 = 0
                    End Try
                    Try
                        decCms2 = darIns.GetDecimal(46)
                    Catch ex As Exception
                        decCms2 = 0
                    End Try
                    Try
                        decCms3 = darIns.GetDecimal(47)
                    Catch ex As Exception
                        decCms3 = 0
                    End Try
                    Try
                        strCveSat = darIns.GetString(48).Trim
                    Catch ex As Exception
                        strCveSat = ""
                    End Try
                    Try
                        strUniSat = darIns.GetString(49).Trim
                    Catch ex As Exception
                        strUniSat = ""
                    End Try
                    Try
                        strCveSatDes = darIns.GetString(50).Trim
                    Catch ex As Exception
                        strCveSatDes = ""
                    End Try
                    Try
                        strUniSatDes = darIns.GetString(51).Trim
                    Catch ex As Exception
                        strUniSatDes = ""
                    End Try
                    Try
                        strCtaPred = darIns.GetString(52).Trim
                    Catch ex As Exception
                        strCtaPred = ""
                    End Try
                    bolExisteIns = True
                Else
                    Limpiar_Insumo()
                End If
            Else
                Limpiar_Insumo()
            End If
        Catch ex As Exception
            ' Errors are only shown. bolExisteIns may stay False, and the reader is closed in
            ' Finally in every case.
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes each invoice line's IVA from its amount and rate table, then resets each invoice
    ''' header's IVA to the sum of its lines. Access is gated by the support key kept in the
    ''' application settings.
    ''' </summary>
    Private Sub picCfd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picCfd.Click
        '------------------------------------------------------------------------
        'Rutina para auditar iva en facturas
        '------------------------------------------------------------------------
        strPsw = InputBox("Para uso exclusivo de Nortec...", "Clave de acceso...")
        ' A wrong key clears bolPsw and ends the routine before any data is loaded.
        If strPsw <> My.Settings.ClaveAccesoSoporte Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            bolPsw = False
            Exit Sub
        End If
        Respuesta = MessageBox.Show("Este proceso audita y corrige el iva en facturas." & vbCr & vbCr & "Confirmar...", "Actualizar iva en facturas...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        ' MessageBox returns DialogResult.Yes, which has the same value (6) as MsgBoxResult.Yes,
        ' so this comparison holds.
        If Respuesta = MsgBoxResult.Yes Then
            ' Both views must be loaded before the loop: davCdx gives every line of type F
            ' documents, and davIva gives the rate table. Each method opens and closes its own
            ' connection.
            Exhibe_Movs()
            Exhibe_Ivas()
            intMax = davCdx.Count
            Parametros_ProgressBar()
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            Try
            'Hace el recorrido de los movimientos
            For intI = 0 To davCdx.Count - 1
                PBar1.PerformStep()
                Try
                    ' The Catch is empty, so a failed read keeps the previous row's key or line
                    ' number.
                    strClave = davCdx.Item(intI).Item("aCve").Trim
                Catch ex As Exception
                End Try
                Try
                    intCon = davCdx.Item(intI).Item("aCon")
                Catch ex As Exception
                End Try
                Try
                    decExt = davCdx.Item(intI).Item("aExt")
                Catch ex As Exception
                    decExt = 0
                End Try
                Try
                    strTabIva = davCdx.Item(intI).Item("aTiv")
                Catch ex As Exception
                    ' A missing IVA type becomes "0". That type is then looked up like any other.
                    strTabIva = "0"
                End Try
                decPorIva = 0
                ' This is a linear search that takes the first matching type. If none matches, the
                ' rate stays 0 and the line's IVA is written as 0.
                For intJ = 0 To davIva.Count - 1
                    If davIva.Item(intJ).Item("aCve") = strTabIva Then
                        decPorIva = davIva.Item(intJ).Item("aPor")
                        Exit For
                    End If
                Next
                ' Example: an amount of 1000 at a 16 percent rate gives 160.
                decIva = (decExt * decPorIva) / 100
                ' Each line is matched by its OpeMov_Con number, so every pass of the loop targets
                ' exactly one movement line.
                strDoc = "UPDATE OpeMov SET OpeMov_Iva = " & PreparaStr(CStr(decIva)) & " WHERE OpeMov_Con = " & PreparaStr(CStr(intCon))
                ' The statement is placed in dapDoc.DeleteCommand and in strDatos before
                ' Actualiza_datos4 is called. The adapter is disposed after each line.
                dapDoc.DeleteCommand() = New SqlCommand(strDoc, cnnBDOpe)
                strDatos = strDoc
                Actualiza_datos4()
                dapDoc.Dispose()
            Next
            PBar1.Visible = False
            ' Document totals are loaded only after every line has been rewritten, so the sums
            ' below see the new line values.
            Exhibe_Docs()
            'Verifica documentos
            cnnBDSum.ConnectionString = modstrcnnBDOpe
            cnnBDSum.Open()
            intMax = davDoc.Count
            Parametros_ProgressBar()
            intK = 0
            For intI = 0 To davDoc.Count - 1
                PBar1.PerformStep()
                Try
                    strClave = davDoc.Item(intI).Item("aCve").Trim
                Catch ex As Exception
                End Try
                If strClave <> "" Then
                    ' The sum is read through vwMov on a second connection while cnnBDOpe stays
                    ' open for the updates.
                    strSum = "SELECT SUM(aIva) FROM vwMov WHERE aCve = " & PreparaStr(strClave)
                    cmdSum = New SqlCommand(strSum, cnnBDSum)
                    Try
                        ' If a document has no lines, SUM returns NULL, the conversion to Decimal
                        ' fails, and the total becomes 0.
                        decIva = cmdSum.ExecuteScalar
                    Catch ex As Exception
                        decIva = 0
                    End Try
                    ' Only documents whose stored IVA differs from the line sum are updated and
                    ' counted. Documents that already match are left untouched.
                    If Not (davDoc.Item(intI).Item("aIva") = decIva) Then
                        strDoc = "UPDATE OpeDoc SET OpeDoc_Iva = " & PreparaStr(CStr(decIva)) & " WHERE OpeDoc_Cve = " & PreparaStr(CStr(strClave))
                        dapDoc.DeleteCommand() = New SqlCommand(strDoc, cnnBDOpe)
                        strDatos = strDoc
                        Actualiza_datos4()
                        dapDoc.Dispose()
                        intK = intK + 1
                    End If
                End If
            Next
            PBar1.Visible = False
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
                cnnBDSum.Close()
                cnnBDSum.Dispose()
            End Try
            Beep()
            ' The message reports how many documents changed against how many type F documents
            ' were checked.
            MessageBox.Show("Fueron corregidos " & intK.ToString & " de " & davDoc.Count.ToString, "Fin de proceso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Loads all type F rows of vwDoc into davDoc for the document pass of the IVA audit. On error
    ''' it shows the message and leaves davDoc as it was.
    ''' </summary>
    Private Sub Exhibe_Docs()
        '------------------------------------------------------------------------
        'Exhibe documentos
        '------------------------------------------------------------------------
        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            'Selecciona datos
            strDoc = "SELECT * FROM vwDoc WHERE aTip = " + PreparaStr("F")
            dapDoc.SelectCommand() = New SqlCommand(strDoc, cnnBDOpeDoc)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tblDoc")
            datDoc = dasDoc.Tables("tblDoc")
            'Asigna vista
            If Not (dasDoc Is Nothing) Then
                davDoc = New DataView
                ' davDoc keeps the table's DefaultView, and the audit reads it after this method
                ' disposes dasDoc and the adapter.
                davDoc = dasDoc.Tables("tblDoc").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every line of type F documents into davCdx. The query computes aExt as quantity times
    ''' unit price and aExc as quantity times cost.
    ''' </summary>
    Private Sub Exhibe_Movs()
        '------------------------------------------------------------------------
        'Exhibe movimientos
        '------------------------------------------------------------------------
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            ' The constant columns ('-', 0.00 and similar) only give the table fixed columns with
            ' set types. The right outer joins keep each document even when its customer or cost
            ' center row is missing.
            strCdx = "SELECT OpeMov.OpeMov_Con AS aCon, OpeMov.OpeMov_Cve AS aCve, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMov.OpeMov_Can AS aCan, OpeIns.OpeIns_Uco AS aUco, OpeMov.OpeMov_Uni AS aUni, OpeMov.OpeMov_Cto AS aCto, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS aExt, OpeMov.OpeMov_Can * OpeMov.OpeMov_Cto AS aExc, OpeIns.OpeIns_Iva AS aTiv, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Tca AS aTca, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, OpeMov.OpeMov_Iva AS aIva, OpePrv.OpePrv_Rfc AS aRfc, OpePrv.OpePrv_Dom AS aDom, OpePrv.OpePrv_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpePrv.OpePrv_Cp AS aCp, OpePrv.OpePrv_Fol AS aFol, OpePrv.OpePrv_Cur AS aCur, OpeDoc.OpeDoc_Mon AS aMon, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, MONTH(OpeDoc.OpeDoc_Fec) AS aMes, OpeIns.OpeIns_Tip AS aTii, OpeIns.OpeIns_Pco AS aPco, OpeMov.OpeMov_Pes AS aPes, 0.0000 AS aPun, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, OpeDoc.OpeDoc_Ped AS aDPed, OpeDoc.OpeDoc_Fei AS aDFei, OpeDoc.OpeDoc_Adu AS aDAdu, OpeIns.OpeIns_Ped AS aIPed, OpePed.OpePed_Fec AS aIFec, OpePed.OpePed_Adu AS aIAdu, OpeMov.OpeMov_Txt AS aTxt, OpeDoc.OpeDoc_FeCadOri AS aCadOri, OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, CAST('' AS Image) AS aJpg, OpeDoc.OpeDoc_Uuid AS aUuid, OpeDoc.OpeDoc_FecCert AS aFecCert, OpeDoc.OpeDoc_Qrc AS aQrc, OpeDoc.OpeDoc_CadOriCerSat AS aCadOriCerSat, OpeDoc.OpeDoc_SelloSat AS aSelloSat, OpeDoc.OpeDoc_CertSat AS aCertSat, OpeDoc.OpeDoc_Iva AS aIvaDoc, OpeIns.OpeIns_CatSat AS aCveSat, OpeIns.OpeIns_UniSat AS aUniSat, '-' AS aDesCveSat, '-' AS aDesUniSat, '-' AS aTraslados, '-' AS aBase, '-' AS aImpuesto, '-' AS aTipoFactor, '-' AS aTasaOcuota, '-' AS aImporte, 0.000000 AS aIsrTasaCuota, 0.000000 AS aIvaTasaCuota, 0.00 AS aIsrRet, 0.00 AS aIvaRet, OpeIns.OpeIns_CtaPredial AS aCtaPred, OpeDoc.OpeDoc_RetIsr AS aRetIsr, OpeDoc.OpeDoc_RetIva AS aRetIva, 0.0000 AS aIeps, OpeDoc.OpeDoc_Ies AS aIepsDoc, OpeIns.OpeIns_Uem AS aUem, OpeIns.OpeIns_Emp AS aFem, 0.00 AS aPorDsc, 0.00 AS aPreLis, '-' AS aDesDsc FROM OpePrv RIGHT OUTER JOIN OpeMov LEFT OUTER JOIN OpeIns ON OpeMov.OpeMov_Ins = OpeIns.OpeIns_Cve LEFT OUTER JOIN OpePed ON OpeIns.OpeIns_Ped = OpePed.OpePed_Ped LEFT OUTER JOIN OpeCc RIGHT OUTER JOIN OpeDoc ON OpeCc.OpeCc_Cve = OpeDoc.OpeDoc_Cc ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve ON OpePrv.OpePrv_Cve = OpeDoc.OpeDoc_Num LEFT OUTER JOIN OpeCiu ON OpePrv.OpePrv_Ciu = OpeCiu.OpeCiu_Cve WHERE OpeDoc.OpeDoc_Tip = " + PreparaStr("F")
            dapCdx.SelectCommand() = New SqlCommand(strCdx, cnnBDOpeCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            'Asigna vista
            If Not (dasCdx Is Nothing) Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the IVA rate table from vwIva into davIva. The audit matches its aCve column against
    ''' each line's type and reads the percentage from aPor.
    ''' </summary>
    Private Sub Exhibe_Ivas()
        '------------------------------------------------------------------------
        'Exhibe tablas de iva
        '------------------------------------------------------------------------
        Try
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM vwIva "
            dapIva.SelectCommand() = New SqlCommand(strIva, cnnBDOpeIva)
            dasIva = New DataSet
            dapIva.Fill(dasIva, "tblIva")
            datIva = dasIva.Tables("tblIva")
            'Asigna vista
            If Not (dasIva Is Nothing) Then
                davIva = New DataView
                davIva = dasIva.Tables("tblIva").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapIva.Dispose()
            dasIva.Dispose()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try
    End Sub

    Public Sub Crear_QrImage(ByVal str As String, ByVal filename As String)
        '---------------------------------------------------------------------------------------------------------------
        'Genera imagen de codigo QR para Factura Electronica
        '---------------------------------------------------------------------------------------------------------------
        Try
            ' Any existing file is deleted first, and a missing file is ignored. If generation
            ' then fails, the error is shown and no image is left at filename.
            Kill(filename)
        Catch ex As Exception
        End Try
        Try
            ' The QR image is rendered at 150 by 150 pixels and saved as PNG at the given path.
            Dim Writer As New ZXing.BarcodeWriter
            Writer.Format = BarcodeFormat.QR_CODE
            Writer.Options.Height = 150
            Writer.Options.Width = 150
            Dim QRCodeImage = Writer.Write(str)
            QRCodeImage.Save(filename, System.Drawing.Imaging.ImageFormat.Png)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one timestamped line holding strMsgLog, so the caller must set strMsgLog first.
    ''' </summary>
    Private Sub Grabar_ErrLogFac()
        '-------------------------------------------------------------------------------------------------------
        'Escribe bitacora del proceso
        '-------------------------------------------------------------------------------------------------------
        Dim strArcLog As System.IO.StreamWriter
        Dim dattmp As DateTime
        dattmp = Now
        ' The first two characters of the current directory give the drive, e.g. "C:\Work" gives
        ' "C:", so the log sits in a fixed folder at that drive's root. The True argument appends
        ' rather than overwrites.
        strArcLog = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\NortecDocs\Bitacora_Fac.log", True)
        ' The timestamp is upper-cased, so the month abbreviation shows in capitals ahead of the
        ' message.
        strArcLog.WriteLine(Format(dattmp, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
        strArcLog.Close()
    End Sub

End Class
