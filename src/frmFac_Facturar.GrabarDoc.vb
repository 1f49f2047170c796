Imports System.Math
Imports System.Security.Cryptography
Imports SF_ConectorWS_TypeLib
Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Saves the invoice header to OpeDoc, updating the row when bolExisteDoc is set and inserting
    ''' one otherwise, then fills line costs and writes every line to OpeMov and OpeMovDsc under the
    ''' same key strClave. Values flow from form controls and shared fields (decTca, the
    ''' electronic-invoice fields prefixed mFe and m, decCmsTot) into SQL text passed through
    ''' strDatos to Actualiza_datos. An activity record is logged through Registra_seguridad. If the
    ''' header write throws, the method exits before any line is written. The helpers Carga_Costo,
    ''' Grabar_Cdx and Grabar_Insumo rely on connection and row state set up by their callers.
    ''' </summary>
    Private Sub Grabar_Doc()
        ' Each document-type combo index maps to a one-letter type code. Indexes past 13 or no
        ' selection give an empty code; credit notes later override it with "N".
        Select Case Me.cmbTip.SelectedIndex
            Case 0
                strTip = "C"
            Case 1
                strTip = "E"
            Case 2
                strTip = "N"
            Case 3
                strTip = "F"
            Case 4
                strTip = "S"
            Case 5
                strTip = "D"
            Case 6
                strTip = "T"
            Case 7
                strTip = "R"
            Case 8
                strTip = "V"
            Case 9
                strTip = "M"
            Case 10
                strTip = "I"
            Case 11
                strTip = "K"
            Case 12
                strTip = "P"
            Case 13
                strTip = "G"
            Case Else
                strTip = ""
        End Select

        Tipo_de_Cambio()
        If Me.radP.Checked = True Then
            strMon = "0"
        Else
            strMon = "1"
        End If


        Try
            ' The label text is converted implicitly to a decimal. Empty or non-numeric text gives
            ' 0.
            decPiv = Me.lblIva.Text
        Catch ex As Exception
            decPiv = 0
        End Try
        decPivPg = decPiv

        Try
            decIva = Me.txtIva.Text
        Catch ex As Exception
            decIva = 0
        End Try
        ' For dollar documents, VAT is stored in pesos, for example 16 × a rate of 17.5 = 280.
        If Me.radD.Checked = True Then
            decIva = decIva * decTca
        End If

        ' When no VAT table is entered, position 2 of modVecFac is used as the default.
        If Len(Me.txtTabIva.Text.Trim) = 0 Then
            Me.txtTabIva.Text = Mid(modVecFac, 2, 1)
        End If

        ' This runs before the document key is composed from txtFac.Text below.
        Generar_FolioDespuesDeTimbrar()

        Asigna_TipMov()
        ' The key is the movement type followed by client and invoice number. For example, type
        ' "X", client "100" and invoice "55" give "X10055". The same key identifies the header and
        ' all of its lines.
        strClave = strTipoMov & Me.txtCli.Text.Trim & Me.txtFac.Text.Trim
        If Me.radCon.Checked = True Then
            strCc = "0"
            strNomCc = "CONTADO"
        Else
            strCc = "1"
            strNomCc = "CREDITO"
        End If
        strFechaG = Format(CDate(Me.dtpFec.Text), "yyyyMMdd").ToString
        strFechaG2 = strFechaG
        strNumFac = Me.txtFac.Text.Trim

        ' Import-related texts are capped at 300, 350 and 600 characters before being stored.
        If Len(mFePedImp) > 300 Then
            mFePedImp = Mid(mFePedImp, 1, 300)
        End If
        If Len(mFeFecImp) > 350 Then
            mFeFecImp = Mid(mFeFecImp, 1, 350)
        End If
        If Len(mFeAduImp) > 600 Then
            mFeAduImp = Mid(mFeAduImp, 1, 600)
        End If

        ' Apostrophes are removed from the order text before it is stored.
        Me.txtOrd.Text = Replace(Me.txtOrd.Text.Trim, "'", "")

        ' The purchase-order field takes txtHoj when it has text. When it is empty, invoices store
        ' "OC" and credit notes store the related receivable document from txtFacCxc.
        Try
            If Len(txtHoj.Text.Trim) = 0 Then
                If mBolNotaDeCredito = False Then
                    strOrdCom = "OC"
                Else
                    strOrdCom = CStr(Me.txtFacCxc.Text.Trim)
                End If
            Else
                strOrdCom = txtHoj.Text.Trim
            End If
        Catch ex As Exception
            strOrdCom = "OC"
        End Try
        Try
            If Len(txtOrd.Text.Trim) = 0 Then
                strOrdPor = "OP"
            Else
                strOrdPor = txtOrd.Text.Trim
            End If
        Catch ex As Exception
            strOrdPor = "OP"
        End Try

        bolExiste = False

        If mBolNotaDeCredito Then
            strTip = "N"
        End If

        ' The payment combos are set back to the saved indexes. An invalid method index falls back
        ' to 0, while the form-of-payment index is assigned without a fallback.
        Try
            cmbMetPag.SelectedIndex = intMetPag
        Catch ex As Exception
            cmbMetPag.SelectedIndex = 0
        End Try

        cmbForPag.SelectedIndex = intForPag

        Try
            Me.txtCtaPag.Text = strCtaPag
        Catch ex As Exception

        End Try

        mMetPagDes = Me.lblMetPag.Text

        ' An empty agent field is stored as ".".
        If Me.txtAge.Text = "" Then
            Me.txtAge.Text = "."
        End If

        Try
            If bolExisteDoc = True Then
                ' Updates every header column for the existing key strClave, including the
                ' commission total decCmsTot.
                strCompras = "UPDATE OpeDoc SET " & _
                "OpeDoc_Tip = " & PreparaStr(strTip) & _
                " ,OpeDoc_Num = " & PreparaStr(Me.txtCli.Text.Trim) & _
                " ,OpeDoc_Fac = " & PreparaStr(strNumFac) & _
                " ,OpeDoc_Nom = " & PreparaStr(Me.lblCli.Text.Trim) & _
                " ,OpeDoc_Alo = " & PreparaStr(Me.txtAlm.Text.Trim) & _
                " ,OpeDoc_Fec = " & PreparaStr(strFechaG) & _
                " ,OpeDoc_Dsc = " & PreparaStr(mdecDsc) & _
                " ,OpeDoc_Tca = " & PreparaStr(decTca) & _
                " ,OpeDoc_Ies = " & PreparaStr(0) & _
                " ,OpeDoc_Piv = " & PreparaStr(decPiv) & _
                " ,OpeDoc_Iva = " & PreparaStr(decIva) & _
                " ,OpeDoc_Mon = " & PreparaStr(strMon) & _
                " ,OpeDoc_Ped = " & PreparaStr("") & _
                " ,OpeDoc_Fei = " & PreparaStr(strFechaG2) & _
                " ,OpeDoc_Adu = " & PreparaStr("") & _
                " ,OpeDoc_Tiv = " & PreparaStr(Me.txtTabIva.Text.Trim) & _
                " ,OpeDoc_Pol = " & PreparaStr(strClavePol.Trim) & _
                " ,OpeDoc_Hoj = " & PreparaStr(strOrdCom) & _
                " ,OpeDoc_Ord = " & PreparaStr(strOrdPor) & _
                " ,OpeDoc_Age = " & PreparaStr(Me.txtAge.Text) & _
                " ,OpeDoc_Cc = " & PreparaStr(strCc) & _
                " ,OpeDoc_FePed = " & PreparaStr(mFePedImp) & _
                " ,OpeDoc_FeFei = " & PreparaStr(mFeFecImp) & _
                " ,OpeDoc_FeAdu = " & PreparaStr(mFeAduImp) & _
                " ,OpeDoc_FeCadOri = " & PreparaStr(mFeCadOri) & _
                " ,OpeDoc_FeSelDig = " & PreparaStr(mFeSelDig) & _
                " ,OpeDoc_FeNumCer = " & PreparaStr(mFeNumCer) & _
                " ,OpeDoc_FeNumApr = " & PreparaStr(mFeNumApr) & _
                " ,OpeDoc_FeAnoApr = " & PreparaStr(mFeAnoApr) & _
                " ,OpeDoc_FeFec = " & PreparaStr(mFeFecDoc) & _
                " ,OpeDoc_Cms = " & PreparaStr(decCmsTot) & " WHERE OpeDoc_Cve = " & PreparaStr(strClave)
                dapCompras.UpdateCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
                '*+ ----------------------------------------------
                strDatos = strCompras
                strMsgLog = "Facturar Update Grabar_Doc " & strCompras
                Call Actualiza_datos()
                '----------------------------------------------+*
                strTipo = "M"
                If Me.chkRfc.Checked = True Then
                    strActividad = "Modificación: Factura NoValRfc " & Me.txtFac.Text.Trim & " " & _
                    Me.dtpFec.Value.ToShortDateString & " " & _
                    strRfc.Trim & " A:" & Me.txtAlm.Text.Trim & ", S:" & _
                    Me.lblSub.Text.Trim & " I:" & Me.txtIva.Text.Trim & _
                    " T:" & Me.lblTot.Text.Trim & ", " & _
                    Me.txtCli.Text.Trim & "  " & Me.lblCli.Text.Trim & _
                    ", " & strClavePol
                Else
                    strActividad = "Modificación: Factura " & Me.txtFac.Text.Trim & " " & _
                    Me.dtpFec.Value.ToShortDateString & " " & _
                    strRfc.Trim & " A:" & Me.txtAlm.Text.Trim & ", S:" & _
                    Me.lblSub.Text.Trim & " I:" & Me.txtIva.Text.Trim & _
                    " T:" & Me.lblTot.Text.Trim & ", " & _
                    Me.txtCli.Text.Trim & "  " & Me.lblCli.Text.Trim & _
                    ", " & strClavePol
                End If
                ' The log text is cut to 200 characters, the same limit used on the insert path.
                strActividad = Mid(strActividad, 1, 200)
                Call Registra_seguridad()
            Else
                ' The tax-regime text is capped at 80 characters.
                If Len(Me.cmbRegFis.SelectedItem.ToString) > 80 Then
                    strRf = Mid(Me.cmbRegFis.SelectedItem.ToString, 1, 80)
                Else
                    strRf = Me.cmbRegFis.SelectedItem.ToString()
                End If


                ' VALUES is positional, so the literals must follow the OpeDoc column order
                ' exactly. This includes the stamping results (mUuid, seals, certificates, QR
                ' text), the payment and CFDI-use combo texts, withholdings and decCmsTot.
                strCompras = "INSERT INTO OpeDoc VALUES (" & _
                    PreparaStr(strClave) & "," & _
                    PreparaStr(strTip) & "," & _
                    PreparaStr(Me.txtCli.Text) & "," & _
                    PreparaStr(strNumFac) & "," & _
                    PreparaStr(lblCli.Text.Trim) & "," & _
                    PreparaStr(Me.txtAlm.Text) & "," & _
                    PreparaStr("000") & "," & _
                    PreparaStr(strFechaG) & "," & _
                    PreparaStr(mdecDsc) & "," & _
                    PreparaStr(decTca) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(decPiv) & "," & _
                    PreparaStr(decIva) & "," & _
                    PreparaStr(strMon) & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr(strFechaG2) & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr(Me.txtTabIva.Text) & "," & _
                    PreparaStr(strClavePol) & "," & _
                    PreparaStr(strOrdCom) & "," & _
                    PreparaStr(strOrdPor) & "," & _
                    PreparaStr(Me.txtAge.Text) & "," & _
                    PreparaStr(strCc) & "," & _
                    PreparaStr(mFePedImp) & "," & _
                    PreparaStr(mFeFecImp) & "," & _
                    PreparaStr(mFeAduImp) & "," & _
                    PreparaStr(mFeCadOri) & "," & _
                    PreparaStr(mFeSelDig) & "," & _
                    PreparaStr(mFeFecDoc) & "," & _
                    PreparaStr(mFeNumCer) & "," & _
                    PreparaStr(mFeNumApr) & "," & _
                    PreparaStr(mFeAnoApr) & "," & _
                    PreparaStr(mFeSer) & "," & _
                    PreparaStr(CStr(decTotSub)) & "," & _
                    PreparaStr(CStr(1)) & "," & _
                    PreparaStr(strFechaG) & "," & _
                    PreparaStr(mUuid) & "," & _
                    PreparaStr(mFecCert) & "," & _
                    PreparaStr(mQrcode) & "," & _
                    PreparaStr(mCadOriCerSat) & "," & _
                    PreparaStr(mSelloSat) & "," & _
                    PreparaStr(mCertSat) & "," & _
                    PreparaStr(strRf) & "," & _
                    PreparaStr(cmbForPag.SelectedItem.ToString()) & "," & _
                    PreparaStr(cmbMetPag.SelectedItem.ToString()) & "," & _
                    PreparaStr(cmbUsoCfdi.SelectedItem.ToString()) & "," & _
                    PreparaStr(mNumSuc) & "," & _
                    PreparaStr("0") & "," & _
                    PreparaStr("0") & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr(Format(Today.Date, "yyyyMMdd").ToString()) & "," & _
                    PreparaStr(CStr(decTotSub)) & "," & _
                    PreparaStr(CStr(mdecRetIsr)) & "," & _
                    PreparaStr(CStr(mdecRetIva)) & "," & _
                    PreparaStr(cmbTipoFac.SelectedIndex.ToString()) & "," & _
                    PreparaStr(CStr(Me.decCmsTot)) & ")"
                dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
                '*+ ----------------------------------------------
                strDatos = strCompras
                strMsgLog = "Facturar Insert Grabar_Doc " & strCompras
                Call Actualiza_datos()
                '----------------------------------------------+*
                strTipo = "A"

                ' Each text is trimmed before it goes into the activity record, falling back to
                ' empty text.
                Try
                    lblSub.Text = lblSub.Text.Trim
                Catch ex As Exception
                    lblSub.Text = ""
                End Try
                Try
                    txtIva.Text = txtIva.Text.Trim
                Catch ex As Exception
                    txtIva.Text = ""
                End Try
                Try
                    lblTot.Text = lblTot.Text.Trim
                Catch ex As Exception
                    lblTot.Text = ""
                End Try
                Try
                    lblCli.Text = lblCli.Text.Trim
                Catch ex As Exception
                    lblCli.Text = ""
                End Try

                If Me.chkRfc.Checked = True Then
                    strActividad = "Alta: Factura NoValRfc " & _
                    strNumFac & " " & _
                    Me.dtpFec.Value.ToShortDateString & " " & _
                    mCliRfc & " A:" & Me.txtAlm.Text & ", S:" & _
                    lblSub.Text & " I:" & txtIva.Text & " T:" & lblTot.Text & ", " & _
                    Me.txtCli.Text & "  " & lblCli.Text & _
                    ", " & strClavePol
                Else
                    strActividad = "Alta: Factura " & _
                    strNumFac & " " & _
                    Me.dtpFec.Value.ToShortDateString & " " & _
                    mCliRfc & " A:" & Me.txtAlm.Text & ", S:" & _
                    lblSub.Text & " I:" & txtIva.Text & " T:" & lblTot.Text & ", " & _
                    Me.txtCli.Text & "  " & lblCli.Text & _
                    ", " & strClavePol
                End If
                strActividad = Mid(strActividad, 1, 200)
                Call Registra_seguridad()
            End If
        Catch ex As Exception
            strMsgLog = "Grabar doc - " & strCompras & " - " & ex.ToString
            Call Grabar_ErrLogFac()
            bolErr = True
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            ' The Finally still runs on the early exit above.
            dapCompras.Dispose()
        End Try

        ' Costs must be loaded into each row's aCto before Grabar_Cdx reads that column.
        Call Carga_Costo()

        Call Grabar_Cdx()

    End Sub


    ''' <summary>
    ''' For each line, the cost of the item in aIns is read through Leer_Costo_PorIva and written
    ''' into the row's aCto. Both connections stay open for the whole loop. Rows are addressed by
    ''' table position while the count comes from davCdx, so the view is expected to list the table
    ''' rows in the same order. A failure on one row leaves its aCto unchanged and moves on.
    ''' </summary>
    Private Sub Carga_Costo()
        If davCdx.Count > 0 Then
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns.Open()

            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                    Try
                        strClaveIns = dr1.Item("aIns")
                        Call Leer_Costo_PorIva()
                        dr1.Item("aCto") = decCto
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next

            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Runs the SQL in strDatos against the policy database given by modstrcnnBDPol, opening and
    ''' closing its own connection. Errors are shown to the user and are not raised to the caller.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cnnBDPol.ConnectionString = modstrcnnBDPol
            cnnBDPol.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPol)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPol.Close()
            cnnBDPol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Multiplies each line's unit price and VAT by decTca in place. For example, aUni 10 at a rate
    ''' of 18 becomes 180. A second call converts again, so it must run once per document. A failure
    ''' on a row sets bolErr.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        Tipo_de_Cambio()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                    Try
                        strClaveIns = dr1.Item("aIns")
                        dr1.Item("aUni") = dr1.Item("aUni") * decTca
                        dr1.Item("aIva") = dr1.Item("aIva") * decTca
                    Catch ex As Exception
                        bolErr = True
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If

    End Sub


    ''' <summary>
    ''' Copies each line's fields into the shared fields that Grabar_Insumo reads, then writes the
    ''' line. aPorDsc and aPes may be missing or null and default to 0. A failure on any other
    ''' column ends the loop, and the Finally still closes cnnBDOpe.
    ''' </summary>
    Private Sub Grabar_Cdx()
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()

        Try
        For intI = 0 To davCdx.Count - 1
            strCveIns = davCdx.Item(intI).Item("aIns")
            decCan = davCdx.Item(intI).Item("aCan")
            decUni = davCdx.Item(intI).Item("aUni")
            decCto = davCdx.Item(intI).Item("aCto")
            decIva = davCdx.Item(intI).Item("aIva")
            Try
                decDsc = davCdx.Item(intI).Item("aPorDsc")
            Catch ex As Exception
                decDsc = 0
            End Try
            Try
                decPes = davCdx.Item(intI).Item("aPes")
            Catch ex As Exception
                decPes = 0
            End Try
            strTxt = davCdx.Item(intI).Item("aTxt")
            Call Grabar_Insumo()
        Next
        Finally
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes two rows per line, both keyed by the header key strClave and the item code. OpeMov
    ''' receives quantity, unit price, cost, VAT, the value from aPes and the text; OpeMovDsc
    ''' receives the discount percentage. Numbers are turned into text with CStr before quoting.
    ''' </summary>
    Private Sub Grabar_Insumo()

        strCompras = "INSERT INTO OpeMov VALUES (" & _
        PreparaStr(strClave) & "," & _
        PreparaStr(strCveIns) & "," & _
        PreparaStr(CStr(decCan)) & "," & _
        PreparaStr(CStr(decUni)) & "," & _
        PreparaStr(CStr(decCto)) & "," & _
        PreparaStr(CStr(decIva)) & "," & _
        PreparaStr(CStr(decPes)) & "," & _
        PreparaStr(strTxt) & ")"
        dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
        '*+ ----------------------------------------------
        strDatos = strCompras
        Call Actualiza_datos3()
        '----------------------------------------------+*
        strCompras = "INSERT INTO OpeMovDsc VALUES (" & _
        PreparaStr(strClave) & "," & _
        PreparaStr(strCveIns) & "," & _
        PreparaStr(CStr(decDsc)) & ")"
        dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
        '*+ ----------------------------------------------
        strDatos = strCompras
        Call Actualiza_datos3()
        '----------------------------------------------+*
    End Sub


#End Region

End Class
