Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the client's stock-out movements for the selected date range and sums quantities per
    ''' item into the DataView davSal, using a scratch table vwX. The rest of the code serves the
    ''' invoicing form: it picks the report layout, the folio stored procedure and the
    ''' payment-method code from flags in modVecFac and related settings. It computes commissions
    ''' per line from the item catalog and turns the print and save actions on or off. It also
    ''' reloads the lines of an earlier invoice and saves the accounting-entry description. Many
    ''' methods exchange values through form fields such as strDatos, strClaveIns and decExt rather
    ''' than through parameters.
    ''' </summary>
    Private Sub Leer_Insumos()
        Try

            ' The scratch table vwX is dropped first because the query below recreates it with
            ' SELECT INTO, which requires that the table not already exist.
            strDatos = "DROP TABLE vwX"
            Actualiza_datosVw()

            cnnBDOpeSal.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSal.Open()
            dasSal.Clear()
            ' Both range limits become eight-digit year-month-day text, so comparing them as
            ' strings against OpeDoc_Fec also orders them chronologically.
            strFecha1 = Format(mdatFec1.Date, "yyyyMMdd")
            strFecha2 = Format(mdatFec2.Date, "yyyyMMdd")

            strFecha = ("(OpeDoc.OpeDoc_Fec >= " & PreparaStr(strFecha1) & " AND OpeDoc.OpeDoc_Fec <= " & PreparaStr(strFecha2) & ")")

            ' One batch both fills vwX with the matching movement rows and returns the grouped
            ' totals. The SELECT INTO part returns no result set, so tabSal receives only the rows
            ' grouped by aNum, aIns and aTip with aCan summed. For example, two rows of the same
            ' item with quantities 3 and 2 come back as one row with aCan 5.
            strSal = ("SELECT OpeDoc.OpeDoc_Num AS aNum, OpeMov.OpeMov_Ins AS aIns, OpeMov.OpeMov_Can AS aCan, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Fec AS aFec1, OpeDoc.OpeDoc_StaRem AS aStaRem, OpeDoc.OpeDoc_Fec AS aFec2" & _
                                   " INTO vwX" & _
                                   " FROM OpeDoc INNER JOIN" & _
                                   " OpeMov ON OpeDoc.OpeDoc_Cve = OpeMov.OpeMov_Cve" & _
                                   " WHERE OpeDoc.OpeDoc_Tip = " & PreparaStr("S") & " AND " & strFecha & " AND OpeDoc.OpeDoc_StaRem = " & PreparaStr("1") & " AND OpeDoc.OpeDoc_Num = " & PreparaStr(txtCli.Text) & "  AND OpeDoc_StaPagRem = " & PreparaStr("0") & _
                                   "SELECT     aNum, aIns, SUM(aCan) AS aCan, aTip" & _
                                   " FROM vwX" & _
                                   " GROUP BY aNum, aIns, aTip")

            dapSal.SelectCommand = New SqlClient.SqlCommand(strSal, cnnBDOpeSal)
            dasSal = New DataSet
            dapSal.Fill(dasSal, "tabSal")

            ' The table's DefaultView is kept in davSal, so callers read the grouped rows through
            ' that view.
            If dasSal IsNot Nothing Then
                davSal = New DataView
                With davSal
                    davSal = dasSal.Tables("tabSal").DefaultView
                End With
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSal.Dispose()
            dasSal.Dispose()
            cnnBDOpeSal.Close()
            cnnBDOpeSal.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Picks the report number modRep from the client and flags in modVecFac. For the public client
    ''' (modCliPub), flag 56 set gives 75, otherwise 37. For any other client, flag 86 set gives 72
    ''' plus a validity legend and a folio number; else flag 56 set gives 72, otherwise 27.
    ''' </summary>
    Private Sub Verifica_ModRep()

        If txtCli.Text = modCliPub Then
            If Mid(modVecFac, 56, 1) = "1" Then
                modRep = 75
            Else
                modRep = 37
            End If
        Else
            If Mid(modVecFac, 86, 1) = "1" Then
                mLeyenda = "Este comprobante tendrá una vigencia de dos años contados a partir de la fecha de aprobación de la asignación de folios, la cual es: " & mDatFecApr.ToShortDateString()
                ' CInt drops leading zeros before the folio is turned back into text, so "00123"
                ' becomes "123". A strFolio that is not numeric makes CInt throw out of this
                ' method.
                mFeFol = CInt(strFolio).ToString.Trim
                mRe = 0
                modRep = 72
            Else
                If Mid(modVecFac, 56, 1) = "1" Then
                    mRe = 0
                    modRep = 72
                Else
                    modRep = 27
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves the selected price-list index as the client's OpeCli_TabPre each time the combo
    ''' changes. It does nothing while no client code is entered. The SQL text is passed to
    ''' Actualiza_datos through strDatos.
    ''' </summary>
    Private Sub cmbPre_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPre.SelectedIndexChanged


        If txtCli.Text <> "" Then
            strDoc = ("UPDATE OpeCli SET OpeCli_TabPre = " & PreparaStr(cmbPre.SelectedIndex) & " WHERE OpeCli_Cve = " & PreparaStr(txtCli.Text))
            dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            strDatos = strDoc
            Actualiza_datos()
            dapDoc.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Works with Generar_FolioDespuesDeTimbrar on the same flag 93. When both are called around
    ''' stamping, Genera_FolioInterno runs from exactly one of them: here when the flag is not "1",
    ''' and after stamping when it is.
    ''' </summary>
    Private Sub Generar_FolioAntesDeTimbrar()

        If Mid(modVecFac, 93, 1) = "1" Then
        Else
            Genera_FolioInterno()
        End If

    End Sub

    Private Sub Generar_FolioDespuesDeTimbrar()
        If Mid(modVecFac, 93, 1) = "1" Then
            Genera_FolioInterno()
        Else
        End If

    End Sub

    ''' <summary>
    ''' Sets strIncFolio to the stored-procedure call that advances the folio. It ends with a space
    ''' so the caller can append the arguments. Client "AA" uses sp_FolioTkt. With flag 56 set,
    ''' sp_FolioFac is used even for credit notes. Otherwise credit notes use sp_FolioNot and
    ''' everything else uses sp_FolioFac.
    ''' </summary>
    Private Sub Asignar_strIncFolio()

        Try

            If txtCli.Text = "AA" Then
                strIncFolio = "EXEC dbo.sp_FolioTkt "
            Else
                If Mid(modVecFac, 56, 1) = "1" Then
                    strIncFolio = "EXEC dbo.sp_FolioFac "
                Else
                    If mBolNotaDeCredito Then
                        strIncFolio = "EXEC dbo.sp_FolioNot "
                    Else
                        strIncFolio = "EXEC dbo.sp_FolioFac "
                    End If
                End If
            End If

        Catch ex As Exception
            strMsgLog = "Asignar_strIncFolio - " & strIncFolio & " - " & ex.ToString()
            Grabar_ErrLogFac()
        End Try

    End Sub


    ''' <summary>
    ''' Records a document of type "Z" whose name field marks it as not stamped. The key is the
    ''' current strClave, with the form's client, warehouse and date.
    ''' </summary>
    Private Sub Registrar_FolioNoTimbrado()

        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        strFechaG2 = strFechaG
        strNumFac = txtFac.Text.Trim

        ' VALUES is positional, so the order and count of these literals must match the OpeDoc
        ' column order, just like the insert in Grabar_Doc. Any change to OpeDoc columns has to be
        ' repeated in both.
        strCompras = ("INSERT INTO OpeDoc VALUES (" & PreparaStr(strClave) & "," & PreparaStr("Z") & "," & PreparaStr(txtCli.Text) & "," & PreparaStr(strNumFac) & "," & PreparaStr("N O   T I M B R A D A") & "," & PreparaStr(txtAlm.Text) & "," & PreparaStr("000") & "," & PreparaStr(strFechaG) & "," & PreparaStr(0) & "," & PreparaStr(1) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(strFechaG2) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("0") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(1) & "," & PreparaStr(strFechaG) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("0") & "," & PreparaStr("0") & "," & PreparaStr("0") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("0") & "," & PreparaStr("0") & "," & PreparaStr("") & "," & PreparaStr(Format(Today.Date, "yyyyMMdd").ToString) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("0") & "," & PreparaStr(0) & ")" _
                   )
        dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
        strDatos = strCompras
        strMsgLog = "Facturar Registrar_FolioNoTimbrado "
        Actualiza_datos()

        strActividad = ("Alta: Factura " & strNumFac & " " & dtpFec.Value.ToShortDateString & " " & mCliRfc & " A:" & txtAlm.Text & ", S:" & lblSub.Text & " I:" & txtIva.Text & " T:" & lblTot.Text & ", " & txtCli.Text & "  " & lblCli.Text & ", " & strClavePol)
        strActividad = ("Alta: Factura " & strNumFac & " " & dtpFec.Value.ToShortDateString & " " & " N O   T I M B R A D A")
        ' The activity text is cut to its first 200 characters before Registra_seguridad stores
        ' it.
        strActividad = Mid(strActividad, 1, 200)
        Registra_seguridad()


    End Sub

    ''' <summary>
    ''' The label shows MONOUSUARIO when flag 93 is "1", the same flag that makes folios be
    ''' generated after stamping.
    ''' </summary>
    Private Sub Exhibe_Multiusuario()
        If Mid(modVecFac, 93, 1) = "1" Then
            lblMono.Text = "MONOUSUARIO"
        Else
            lblMono.Text = "MULTIUSUARIO"
        End If
    End Sub

    ''' <summary>
    ''' Writes the invoice summary built by Asignar_StrCon into the description of the accounting
    ''' entry whose key is strClavePol. The entry lives on the accounting connection cnnBDCnt and is
    ''' written through Actualiza_DatosCnt.
    ''' </summary>
    Private Sub Actualizar_Poliza()
        Asignar_StrCon()
        Try
            strCnt5 = ("UPDATE CntCdx SET CntCdx_Des = " & PreparaStr(strCon) & " WHERE CntCdx_Clave = " & PreparaStr(strClavePol))
            dapCnt5.UpdateCommand = New SqlClient.SqlCommand(strCnt5, cnnBDCnt)
            strDatos = strCnt5
            Actualiza_DatosCnt()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds "F/" plus invoice number, short date and client name, capped at 150 characters. For
    ''' example, a 163-character result keeps only its first 150.
    ''' </summary>
    Private Sub Asignar_StrCon()
        strCon = ("F/" & txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString & ", " & lblCli.Text.Trim)
        If Len(strCon) > 150 Then
            strCon = Mid(strCon, 1, 150)
        End If
    End Sub

    ''' <summary>
    ''' Opens the reprint dialog, which leaves the chosen document key in modClaveFol. An empty key
    ''' means nothing was chosen and focus simply returns to the item box. Otherwise each line of
    ''' that document is loaded and registered again on this form as if it had been typed.
    ''' </summary>
    Private Sub mnuConFac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConFac.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmFac_ReimprimeFactura()
        ' modRep, modTip, mSta and mRem are cleared before the dialog opens, since the dialog
        ' shares these module values.
        modRep = 0
        modTip = 0
        mSta = "0"
        mRem = 0
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
        If modClaveFol = "" Then
            txtIns.Focus()
        Else
            mCliFac = txtCli.Text
            Leer_Cdx3()
            cnnBDInsExp.ConnectionString = modstrcnnBDOpe
            ' cnnBDInsExp stays open for the whole loop, and the Finally closes it even if a line
            ' throws.
            cnnBDInsExp.Open()
            Try
            For intJ = 0 To davCdx3.Count - 1
                dr3 = dasCdx3.Tables("tabCdx3").Rows(intJ)
                ' Each column is read in its own Try, so a missing or null value falls back to
                ' empty text or zero instead of aborting the remaining lines.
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
                ' Quantities show two decimals and unit prices four, for example 1234.5 as
                ' "1,234.50" and 12.5 as "12.5000".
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
                txtUni.Text = Format(decUni, "#,##0.0000").ToString
                Try
                    decExt = dr3("aExt")
                Catch ex As Exception
                    decExt = 0
                End Try
                Try
                    strTiv = dr3("aTiv")
                Catch ex As Exception
                    strTiv = ""
                End Try
                ' The order matters: the line's VAT rate is set from strTiv first, then the item
                ' is read, and only then is the line registered with the values loaded above.
                Definir_DecIvaIns()
                Leer_InsumoExp()
                Proceso_Registrar()
            Next
            Finally
            cnnBDInsExp.Close()
            cnnBDInsExp.Dispose()
            End Try
            txtTipIns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fills tabCdx3 from vwMov with the rows whose aFac equals modClaveFol. On error it leaves an
    ''' empty DataView, so the loop in mnuConFac_Click runs zero times.
    ''' </summary>
    Private Sub Leer_Cdx3()
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()
            strCdx3 = "SELECT * FROM vwMov WHERE aFac = " & PreparaStr(modClaveFol)
            dapCdx3.SelectCommand = New SqlClient.SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tabCdx3")
            If dasCdx3 IsNot Nothing Then
                davCdx3 = New DataView
                With davCdx3
                    davCdx3 = dasCdx3.Tables("tabCdx3").DefaultView
                End With
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            davCdx3 = New DataView
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Passes the current payment-method text to the dialog through mMetPagDes and reads it back
    ''' when the dialog closes. bolMpAsi is set to True however the dialog was closed.
    ''' </summary>
    Private Sub btnCmbMetPag_Click(sender As System.Object, e As System.EventArgs) Handles btnCmbMetPag.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmFac_AltaMetPag
        mMetPagDes = lblMetPag.Text
        frm.ShowDialog()
        bolMpAsi = True
        lblMetPag.Text = mMetPagDes
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Maps the payment-method description in mMetPag to its two-digit code. Each entry accepts the
    ''' accented mixed-case form and the plain uppercase form. Any other spelling, such as lowercase
    ''' "efectivo", falls to Case Else and gets "01".
    ''' </summary>
    Private Sub Asignar_mMetPagDes()
        Select Case mMetPag
            Case "Efectivo", "EFECTIVO"
                mMetPagDes = "01"
            Case "Tarjeta de Crédito", "TARJETA DE CREDITO"
                mMetPagDes = "04"
            Case "Tarjeta de Débito", "TARJETA DE DEBITO"
                mMetPagDes = "28"
            Case "Cheque nominativo", "CHEQUE NOMINATIVO"
                mMetPagDes = "02"
            Case "Transferencia electrónica de fondos", "TRANSFERENCIA ELECTRONICA DE FONDOS"
                mMetPagDes = "03"
            Case "Tarjeta de Servicio", "TARJETA DE SERVICIO"
                mMetPagDes = "29"
            Case "Otros", "OTROS", "NO IDENTIFICADO"
                mMetPagDes = "99"
            Case "Monedero Electrónico", "MONEDERO ELECTRONICO"
                mMetPagDes = "05"
            Case "Dinero electrónico", "DINERO ELECTRONICO"
                mMetPagDes = "06"
            Case "Vales de despensa", "VALES DE DESPENSA"
                mMetPagDes = "08"
            Case Else
                mMetPagDes = "01"
        End Select
    End Sub

    ''' <summary>
    ''' cnnBDOpe is opened here and stays open for every Leer_InsCms call in the loop, which runs
    ''' its reader on this same connection.
    ''' </summary>
    Private Sub Calcular_Cms()
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        Try
        'Toma cmbPre, identifica el precio para el insumo en el catálogo de insumos
        'Obtiene los valores de comisiones para ese precio
        'Si no hay información en el campo de Comisión, o en el insumo, deja el valor de comisión incial en 0
        'Calcula y acumula las comisiones para el documento

        decCmsTot = 0.0

        ' For each line, the item's commission percentages are looked up and the one matching the
        ' selected price list is applied to the line amount. For example, with decCms2 = 5 and
        ' aExt = 200 under price list 1, 0.05 × 200 = 10 is added to decCmsTot.
        For intI = 0 To davCdx.Count - 1
            Try
                strClaveIns = davCdx.Item(intI)("aIns").ToString.Trim
            Catch ex As Exception
                strCveIns = ""
            End Try

            Try
                decExt = davCdx.Item(intI)("aExt")
            Catch ex As Exception
                decExt = 0.0
            End Try

            Leer_InsCms()

            ' Only indexes 0 to 2 assign decCms. Any other index leaves decCms at whatever value
            ' it already held.
            Select Case cmbPre.SelectedIndex
                Case 0
                    decCms = decCms1 / 100
                Case 1
                    decCms = decCms2 / 100
                Case 2
                    decCms = decCms3 / 100
            End Select

            decCmsTot = decCmsTot + (decCms * decExt)

        Next

        Finally
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the three commission percentages of item strClaveIns into decCms1 to decCms3 and sets
    ''' bolExisteIns when the item is found. The values are reset to zero first, so an unknown item
    ''' contributes no commission.
    ''' </summary>
    Private Sub Leer_InsCms()
        Try

            bolExisteIns = False
            decCms1 = 0.0
            decCms2 = 0.0
            decCms3 = 0.0

            strIns = ("SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns))

            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()

            If darIns.HasRows() Then
                If darIns.Read() Then
                    Try
                        ' Fields are read by ordinal 45, 46 and 47, so this depends on the column
                        ' order of OpeIns. Each read has its own Try, so a null or non-decimal
                        ' value yields 0.
                        decCms1 = darIns.GetDecimal(45)
                    Catch ex As Exception
                        decCms1 = 0.0
                    End Try
                    Try
                        decCms2 = darIns.GetDecimal(46)
                    Catch ex As Exception
                        decCms2 = 0.0
                    End Try
                    Try
                        decCms3 = darIns.GetDecimal(47)
                    Catch ex As Exception
                        decCms3 = 0.0
                    End Try

                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            ' The reader is closed so the next call can open another reader on the same still-open
            ' connection.
            If darIns IsNot Nothing Then darIns.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Save, print and fiscal validation are enabled only when there is at least one line and the
    ''' total is above zero. Otherwise the entry is reset through NoPermitir_Impresion.
    ''' </summary>
    Private Sub Verificar_Impresion()

        If davCdx.Count > 0 Then
            If CDec(lblTot.Text) > 0 Then
                GuardarToolStripButton1.Enabled = True
                ImprimirToolStripButton.Enabled = True
                ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem.Enabled = True
            Else
                NoPermitir_Impresion()
            End If
        Else
            NoPermitir_Impresion()
        End If

    End Sub

    ''' <summary>
    ''' Clears the item being entered and the totals, and disables save, print and validation. When
    ''' staCnx is "1" it also reloads the second grid and blanks its record, debit and credit
    ''' labels.
    ''' </summary>
    Private Sub NoPermitir_Impresion()
        Nuevo_Insumo()
        Inicializar_Totales()
        GuardarToolStripButton1.Enabled = False
        ImprimirToolStripButton.Enabled = False
        ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem.Enabled = False
        If staCnx = "1" Then
            Carga_FormatoGrid2()
            lblReg2.Text = ""
            lblDebe.Text = ""
            lblHaber.Text = ""
        End If
    End Sub

End Class
