' Builds the list of debit and credit lines for an invoice in grdCdx2 and totals it. Each
' Crear_PolizaContab_* routine clears the grid with Carga_FormatoGrid2. It then sets the shared
' fields strCta, strNom, decDeb and decHab and calls Registra_EnGrid2 once per line. It finishes
' with Calcula_total2. The three routines differ only in how sales credits are made: one line from
' modCtaVta, one per dasTri row, or one per invoice item in dasCdx. The dasTri amounts come from
' Calcular_TotPorSel filling decSel, which Cargar_TotalPorCta then copies into the rows that
' Cargar_VwTri3 loads.
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Web.Mail
Imports System.Web.Services.Protocols
Imports System.Text
Imports System.Web
Imports System.ServiceModel


Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Debits the customer for the invoice total and debits any withholdings. Credits one sales
    ''' line taken from the lblSub subtotal, then credits VAT. When radD is checked, it adds a line
    ''' to strCtaCli2 for the difference between the two sides.
    ''' </summary>
    Private Sub Crear_PolizaContab_Cuentas()

        ' Clears the previous lines so the new entry is built from scratch in davCdx2.
        Carga_FormatoGrid2()

        ' Registra_EnGrid2 reloads decTca from txtTca on every call, so the withholding lines
        ' below use that value (or 1 if it is not numeric).
        Tipo_de_Cambio()

        ' True makes Registra_EnGrid2 append a new row instead of overwriting the grid's current
        ' row.
        bolNuevoCdx = True

        modConcContab = ""

        Asignar_StrCon()

        ' Every line built here carries an empty reference.
        strRef = ""
        '--> CLIENTES
        strCta = strCtaCli
        strNom = strNomCli
        decHab = 0
        Try
            decDeb = lblTot.Text
        Catch exError As Exception
            decDeb = 0
        End Try
        ' decCliPol is kept for the VAT check and the difference line further down.
        decCliPol = decDeb
        ' Registra_EnGrid2 reads only the shared fields, so strCta, strNom, decDeb and decHab must
        ' all be set before each call.
        Registra_EnGrid2()
        decTot = decDeb

        '--> RETENCIONES
        Select Case cmbTipoFac.SelectedIndex
            Case 0 'cta servicios sin iva
                mdecRetIsr = 0
                mdecRetIva = 0
            Case 1, 2 'cta servicios con iva o renta
                If mdecRetIsr > 0 Then
                    strCta = mCtaIsrRet
                    strNom = mNomCtaIsrRet

                    ' With radP checked, amounts post as they are; otherwise they are converted.
                    ' Example: a withholding of 100 at decTca 17.5 debits 1750.
                    If radP.Checked = True Then
                        decDeb = mdecRetIsr
                    Else
                        decDeb = mdecRetIsr * decTca
                    End If

                    decHab = 0
                    Registra_EnGrid2()
                End If
                If mdecRetIva > 0 Then
                    strCta = mCtaIvaRet
                    strNom = mNomCtaIvaRet

                    If radP.Checked = True Then
                        decDeb = mdecRetIva
                    Else
                        decDeb = mdecRetIva * decTca
                    End If

                    decHab = 0
                    Registra_EnGrid2()
                End If
            Case 3, 4, 5 'cta renta prof.arren.,bienes,donat.
                'consignar retenciones en iva
                If mdecRetIva > 0 Then
                    strCta = mCtaIvaRet
                    strNom = mNomCtaIvaRet
                    If radP.Checked = True Then
                        decDeb = mdecRetIva
                    Else
                        decDeb = mdecRetIva * decTca
                    End If
                    ' These invoice types post only VAT withholding, and zeroing ISR keeps it out
                    ' of the later sums. In this branch the amount is multiplied by decTca as well.
                    mdecRetIsr = 0
                    decHab = 0
                    Registra_EnGrid2()
                End If
        End Select

        '--> VENTAS
        strCta = modCtaVta
        strNom = modCtaVtaNom
        decDeb = 0
        Try
            If radP.Checked = True Then
                decHab = lblSub.Text
            Else
                decHab = lblSub.Text * decTca
            End If
        Catch exError As Exception
            decHab = 0
        End Try
        decHab = Math.Round(decHab, 2)
        decVtaPol = decHab
        Registra_EnGrid2()
        decSub = decHab

        '--> IVA
        strCta = modCtaIvaF
        strNom = modNomCtaIvaF
        decDeb = 0
        Try
            If radP.Checked = True Then
                decHab = txtIva.Text
            Else
                decHab = txtIva.Text * decTca
            End If
        Catch exError As Exception
            decHab = 0
        End Try
        decHab = Math.Round(decHab, 2)
        decIvaPol = decHab

        If radD.Checked = False Then
            ' When radD is not checked and the sides differ, VAT becomes customer plus
            ' withholdings minus sales. Example: total 1160.01, no withholdings and sales 1000 give
            ' VAT 160.01.
            If decCliPol + mdecRetIsr + mdecRetIva <> decVtaPol + decIvaPol Then
                decHab = decCliPol + mdecRetIsr + mdecRetIva - decVtaPol
                decIvaPol = decHab
            End If
        End If

        Registra_EnGrid2()
        decSub = 0

        'CUENTAS
        If radD.Checked = True Then
            strCta = strCtaCli2
            strNom = strNomCli2
            decHab = 0
            ' Example with decTca 1: sales 1000, VAT 160, customer 1100 and ISR withholding 40
            ' give (1160 − 1100) − 40 = 20. Debits then total 1100 + 40 + 20 = 1160, the same as
            ' the credits.
            decComPol = (decVtaPol + decIvaPol - decCliPol) - ((mdecRetIsr + mdecRetIva) * decTca)
            decDif = decComPol
            Try
                decDeb = decDif
            Catch exError As Exception
                decDeb = 0
            End Try
            decComPol = decDeb
            Registra_EnGrid2()
        End If

        ' Refreshes the row count and the debit and credit total labels.
        Calcula_total2()

    End Sub
    ''' <summary>
    ''' Same steps as Crear_PolizaContab_Cuentas, except that each dasTri row with a nonzero aImp
    ''' becomes its own sales credit on that row's account. Those amounts are expected to have been
    ''' set by Cargar_TotalPorCta.
    ''' </summary>
    Private Sub Crear_PolizaContab_Tabla()


        Carga_FormatoGrid2()

        Tipo_de_Cambio()

        bolNuevoCdx = True

        modConcContab = ""

        Asignar_StrCon()

        strRef = ""
        '--> CLIENTES
        strCta = strCtaCli
        strNom = strNomCli
        decHab = 0
        Try
            decDeb = lblTot.Text
        Catch exErrror As Exception
            decDeb = 0
        End Try
        decCliPol = decDeb
        Registra_EnGrid2()
        decTot = decDeb

        '--> RETENCIONES
        Select Case cmbTipoFac.SelectedIndex
            Case 0 'cta servicios sin iva
                mdecRetIsr = 0
                mdecRetIva = 0
            Case 1, 2 'cta servicios con iva o renta
                If mdecRetIsr > 0 Then
                    strCta = mCtaIsrRet
                    strNom = mNomCtaIsrRet

                    If radP.Checked = True Then
                        decDeb = mdecRetIsr
                    Else
                        decDeb = mdecRetIsr * decTca
                    End If

                    decHab = 0
                    Registra_EnGrid2()
                End If
                If mdecRetIva > 0 Then
                    strCta = mCtaIvaRet
                    strNom = mNomCtaIvaRet

                    If radP.Checked = True Then
                        decDeb = mdecRetIva
                    Else
                        decDeb = mdecRetIva * decTca
                    End If

                    decHab = 0
                    Registra_EnGrid2()
                End If
            Case 3, 4, 5 'cta renta prof.arren.,bienes,donat.
                'consignar retenciones en iva
                If mdecRetIva > 0 Then
                    strCta = mCtaIvaRet
                    strNom = mNomCtaIvaRet
                    If radP.Checked = True Then
                        decDeb = mdecRetIva
                    Else
                        decDeb = mdecRetIva * decTca
                    End If
                    ' These invoice types post only VAT withholding, and zeroing ISR keeps it out
                    ' of the later sums. In this branch the amount is multiplied by decTca as well.
                    mdecRetIsr = 0
                    decHab = 0
                    Registra_EnGrid2()
                End If
        End Select

        '--> VENTAS
        decVtaPol = 0
        For intSel = 0 To davTri.Count - 1
            ' A row that fails, for example because aImp is null, is skipped without a line or a
            ' message.
            Try
                dr6 = dasTri.Tables("tabTri").Rows(intSel)
                If CDec(dr6("aImp")) <> 0 Then

                    Try
                        ' Trim fails on a null account, and the Catch then leaves the line with an
                        ' empty account.
                        strCta = dr6("aCta").Trim
                    Catch exError As Exception
                        strCta = ""
                    End Try
                    Try
                        strNom = dr6("aNom").Trim
                    Catch exerror As Exception
                        strNom = ""
                    End Try

                    decDeb = 0
                    Try
                        If radP.Checked = True Then
                            decHab = dr6("aImp")
                        Else
                            decHab = dr6("aImp") * decTca
                        End If
                    Catch exError As Exception
                        decHab = 0
                    End Try
                    decHab = Math.Round(decHab, 2)
                    decVtaPol = decVtaPol + decHab
                    Registra_EnGrid2()

                End If
            Catch exError As Exception
            End Try
        Next

        ' In this routine the VAT line goes to strCta2 and strDesCta2 instead of modCtaIvaF.
        strCta = strCta2
        strNom = strDesCta2
        decDeb = 0
        Try
            If radP.Checked = True Then
                decHab = txtIva.Text
            Else
                decHab = txtIva.Text * decTca
            End If
        Catch exError As Exception
            decHab = 0
        End Try
        decHab = Math.Round(decHab, 2)
        decIvaPol = decHab

        ' As in the first routine, without radD, VAT is reset to customer plus withholdings minus
        ' the summed sales lines whenever the two sides differ.
        If radD.Checked = False Then
            If decCliPol + mdecRetIsr + mdecRetIva <> decVtaPol + decIvaPol Then
                decHab = decCliPol + mdecRetIsr + mdecRetIva - decVtaPol
                decIvaPol = decHab
            End If
        End If

        Registra_EnGrid2()
        decSub = 0

        'CUENTAS
        If radD.Checked = True Then
            strCta = strCtaCli2
            strNom = strNomCli2
            decHab = 0
            decComPol = (decVtaPol + decIvaPol - decCliPol) - ((mdecRetIsr + mdecRetIva) * decTca)
            decDif = decComPol
            Try
                decDeb = decDif
            Catch exError As Exception
                decDeb = 0
            End Try
            decComPol = decDeb
            Registra_EnGrid2()
        End If

        Calcula_total2()

    End Sub

    ''' <summary>
    ''' Same steps again, but sales credits come from the invoice items in dasCdx. Each item with a
    ''' nonzero aExt gets the sales account that Leer_InsCnt finds for its aIns key.
    ''' </summary>
    Private Sub Crear_PolizaContab_TablaIns()

        Carga_FormatoGrid2()

        Tipo_de_Cambio()

        bolNuevoCdx = True

        modConcContab = ""

        Asignar_StrCon()

        strRef = ""
        '--> CLIENTES
        strCta = strCtaCli
        strNom = strNomCli
        decHab = 0
        Try
            decDeb = lblTot.Text
        Catch exError As Exception
            decDeb = 0
        End Try
        decCliPol = decDeb
        Registra_EnGrid2()
        decTot = decDeb

        '--> RETENCIONES
        Select Case cmbTipoFac.SelectedIndex
            Case 0 'cta servicios sin iva
                mdecRetIsr = 0
                mdecRetIva = 0
            Case 1, 2 'cta servicios con iva o renta
                If mdecRetIsr > 0 Then
                    strCta = mCtaIsrRet
                    strNom = mNomCtaIsrRet

                    If radP.Checked = True Then
                        decDeb = mdecRetIsr
                    Else
                        decDeb = mdecRetIsr * decTca
                    End If

                    decHab = 0
                    Registra_EnGrid2()
                End If
                If mdecRetIva > 0 Then
                    strCta = mCtaIvaRet
                    strNom = mNomCtaIvaRet

                    If radP.Checked = True Then
                        decDeb = mdecRetIva
                    Else
                        decDeb = mdecRetIva * decTca
                    End If

                    decHab = 0
                    Registra_EnGrid2()
                End If
            Case 3, 4, 5 'cta renta prof.arren.,bienes,donat.
                'consignar retenciones en iva
                If mdecRetIva > 0 Then
                    strCta = mCtaIvaRet
                    strNom = mNomCtaIvaRet
                    If radP.Checked = True Then
                        decDeb = mdecRetIva
                    Else
                        decDeb = mdecRetIva * decTca
                    End If
                    ' These invoice types post only VAT withholding, and zeroing ISR keeps it out
                    ' of the later sums. In this branch the amount is multiplied by decTca as well.
                    mdecRetIsr = 0
                    decHab = 0
                    Registra_EnGrid2()
                End If
        End Select

        '--> VENTAS
        decVtaPol = 0
        For intSel = 0 To davCdx.Count - 1
            Try
                dr6 = dasCdx.Tables("tblCdx").Rows(intSel)
                If CDec(dr6("aExt")) <> 0 Then

                    ' Leer_InsCnt is called once per item and is expected to set strCtaCntVta and
                    ' strNomCtaCntVta. Two items with the same account still give two separate
                    ' lines.
                    strInsCnt = dr6("aIns")
                    Leer_InsCnt()

                    strCta = strCtaCntVta
                    strNom = strNomCtaCntVta
                    decDeb = 0
                    Try
                        If radP.Checked = True Then
                            decHab = dr6("aExt")
                        Else
                            ' aExt is multiplied by decTca when radP is not checked. A failure
                            ' gives 0, which still posts a zero credit line.
                            decHab = dr6("aExt") * decTca
                        End If
                    Catch exError As Exception
                        decHab = 0
                    End Try
                    decHab = Math.Round(decHab, 2)
                    decVtaPol = decVtaPol + decHab
                    Registra_EnGrid2()

                End If
            Catch exError As Exception
            End Try
        Next

        strCta = strCta2
        strNom = strDesCta2
        decDeb = 0
        Try
            If radP.Checked = True Then
                decHab = txtIva.Text
            Else
                decHab = txtIva.Text * decTca
            End If
        Catch exError As Exception
            decHab = 0
        End Try
        decHab = Math.Round(decHab, 2)
        decIvaPol = decHab

        If radD.Checked = False Then
            If decCliPol + mdecRetIsr + mdecRetIva <> decVtaPol + decIvaPol Then
                decHab = decCliPol + mdecRetIsr + mdecRetIva - decVtaPol
                decIvaPol = decHab
            End If
        End If

        Registra_EnGrid2()
        decSub = 0

        'CUENTAS
        If radD.Checked = True Then
            strCta = strCtaCli2
            strNom = strNomCli2
            decHab = 0
            decComPol = (decVtaPol + decIvaPol - decCliPol) - ((mdecRetIsr + mdecRetIva) * decTca)
            decDif = decComPol
            Try
                decDeb = decDif
            Catch exError As Exception
                decDeb = 0
            End Try
            decComPol = decDeb
            Registra_EnGrid2()
        End If

        Calcula_total2()

    End Sub
    ''' <summary>
    ''' Adds quantity times unit price for each invoice item into one of the decSel slots 1 to 100.
    ''' The slot is the position of the first "1" in strVecSel, which Leer_InsSel loads for the
    ''' item's aIns key. Example: "0010…" adds to decSel(3). An item with no "1" adds to no slot.
    ''' </summary>
    Private Sub Calcular_TotPorSel()
        'borra
        For intSel = 1 To 100
            decSel(intSel) = 0
        Next
        ' Rows are read through the grid cursor, not through intSel, so the cursor is stepped
        ' along with the loop.
        grdCdx.CurrentRowIndex = 0
        If davCdx.Count > 0 Then
            ' The connection is opened once around the loop for the Leer_InsSel calls.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            For intSel = 0 To davCdx.Count - 1
                strClaveIns = davCdx(grdCdx.CurrentRowIndex)("aIns").ToString.Trim
                Leer_InsSel()
                intKont = 1
                Do While intKont <= 100
                    If Mid$(strVecSel, intKont, 1) = "1" Then
                        decCan = davCdx(grdCdx.CurrentRowIndex)("aCan")
                        decUni = davCdx(grdCdx.CurrentRowIndex)("aUni")
                        decSel(intKont) = decSel(intKont) + (decCan * decUni)
                        ' Only the first flagged position counts, so each item adds to at most one
                        ' slot.
                        Exit Do
                    End If
                    intKont = intKont + 1
                Loop
                ' The cursor moves to the next row after every pass, whether or not a flag is
                ' found in strVecSel.
                grdCdx.CurrentRowIndex = intSel + 1
            Next
            ' Puts the cursor back on the first row when done.
            grdCdx.CurrentRowIndex = 0
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Reloads the dasTri rows and sets each aImp in memory. A row of the zone in lblZon gets the
    ''' decSel slot named by its aSel; every other row gets 0. Example: a matching row with aSel 3
    ''' takes decSel(3).
    ''' </summary>
    Private Sub Cargar_TotalPorCta()
        Cargar_VwTri3()
        For intSel = 0 To davTri.Count - 1
            Try
                dr6 = dasTri.Tables("tabTri").Rows(intSel)
                If dr6("aZon") = lblZon.Text.Trim Then
                    dr6("aImp") = decSel(dr6("aSel"))
                Else
                    dr6("aImp") = 0
                End If
            Catch exError As Exception
                ' A lookup failure, such as an aSel outside the decSel range, sets that row's
                ' amount to 0.
                dr6("aImp") = 0
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Loads the rows joining OpeTri to OpeZon and OpeAci into a new DataSet named tabTri, and
    ''' exposes them through davTri's default view. Errors are shown in a message box.
    ''' </summary>
    Private Sub Cargar_VwTri3()
        Try
            cnnBDOpeTri.ConnectionString = modstrcnnBDOpe
            cnnBDOpeTri.Open()

            dasTri.Clear()
            strTri = "SELECT OpeTri.OpeTri_Cve AS aCve, OpeTri.OpeTri_Zon AS aZon, " & _
                  "OpeZon.OpeZon_Des AS aDzo, OpeTri.OpeTri_Sel AS aSel, " & _
                  "OpeAci.OpeAci_Desc AS aDse, OpeTri.OpeTri_Cta AS aCta, " & _
                  "OpeTri.OpeTri_Nom AS aNom, OpeTri.OpeTri_Imp AS aImp, " & _
                  "OpeTri.OpeTri_Ct2 AS aCt2, OpeTri.OpeTri_Nc2 AS aNc2 " & _
                  "FROM OpeTri INNER JOIN OpeZon " & _
                  "ON OpeTri.OpeTri_Zon = OpeZon.OpeZon_Cve " & _
                  "INNER JOIN OpeAci " & _
                  "ON OpeTri.OpeTri_Sel = OpeAci.OpeAci_Clave "

            ' The adapter fills a fresh DataSet, and the Clear call above empties the previous
            ' one.
            dapTri.SelectCommand = New SqlCommand(strTri, cnnBDOpeTri)
            dasTri = New DataSet
            dapTri.Fill(dasTri, "tabTri")
            If dasTri IsNot Nothing Then
                davTri = New DataView
                davTri = dasTri.Tables("tabTri").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTri.Dispose()
            dasTri.Dispose()
            cnnBDOpeTri.Close()
            cnnBDOpeTri.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up one vwTri row by aCve = strClaveTabRef. It copies the fourth and fifth columns into
    ''' strCta1 and strDesCta1, and sets bolExisteReg only when a row is read.
    ''' </summary>
    Private Sub Leer_Reg()
        Try
            bolExisteReg = False
            strReg = "SELECT * FROM vwTri WHERE aCve = " & PreparaStr(strClaveTabRef)
            ' Nothing here opens cnnBDOpeReg, so ExecuteReader needs it already open.
            cmdReg = New SqlClient.SqlCommand(strReg, cnnBDOpeReg)
            dapReg.SelectCommand = New SqlCommand(strReg, cnnBDOpeReg)
            darReg = cmdReg.ExecuteReader
            If darReg.HasRows Then
                If darReg.Read = True Then
                    Try
                        ' GetString throws on a null or non-text value, and the Catch then stores
                        ' an empty string. The ordinals depend on vwTri's column order.
                        strCta1 = darReg.GetString(3).Trim
                    Catch exError As Exception
                        strCta1 = ""
                    End Try
                    Try
                        strDesCta1 = darReg.GetString(4).Trim
                    Catch exError As Exception
                        strDesCta1 = ""
                    End Try
                    bolExisteReg = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdReg.Dispose()
            dapReg.Dispose()
            If darReg IsNot Nothing Then darReg.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the shared line fields into davCdx2, either as a new row or over the grid's current
    ''' row, depending on bolNuevoCdx.
    ''' </summary>
    Private Sub Registra_EnGrid2()
        Try
            ' decTca is refreshed on every line, so a change to txtTca between lines changes later
            ' conversions.
            decTca = txtTca.Text
        Catch exError As Exception
            decTca = 1
        End Try

        strCtaContab = strCta.Trim
        ' Leer_CtaContab is expected to set strStaUuid for the account. "S" attaches mUuid and
        ' mCliRfc to the line; any other value leaves both empty.
        Leer_CtaContab()
        If strStaUuid = "S" Then
            strUuidX = mUuid
            strRfcX = mCliRfc
        Else
            strUuidX = ""
            strRfcX = ""
        End If

        If bolNuevoCdx = True Then
            'nuevo
            decDeb = Math.Round(decDeb, 2)
            decHab = Math.Round(decHab, 2)

            Try
                ' AddNew followed by EndEdit commits the new row to the table behind davCdx2.
                Dim drv2 As DataRowView = davCdx2.AddNew()
                drv2.BeginEdit()

                drv2("aCta") = strCta.Trim
                drv2("aNom") = strNom.Trim
                drv2("aDes") = strCon.Trim
                drv2("aDeb") = decDeb
                drv2("aHab") = decHab
                drv2("aRef") = strRef.Trim
                drv2("aUuidCdx") = strUuidX
                drv2("aRfcCdx") = strRfcX
                drv2("aTcCdx") = decTca

                drv2.EndEdit()

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            'actualiza
            Try

                ' Overwrites the row under the grid cursor, so the cursor must point at the line
                ' being changed.
                davCdx2(grdCdx2.CurrentRowIndex)("aCta") = strCta.Trim
                davCdx2(grdCdx2.CurrentRowIndex)("aNom") = strNom.Trim
                davCdx2(grdCdx2.CurrentRowIndex)("aDes") = strCon.Trim
                davCdx2(grdCdx2.CurrentRowIndex)("aDeb") = decDeb
                davCdx2(grdCdx2.CurrentRowIndex)("aHab") = decHab
                davCdx2(grdCdx2.CurrentRowIndex)("aRef") = strRef.Trim

                davCdx2(grdCdx2.CurrentRowIndex)("aUuidCdx") = strUuidX
                davCdx2(grdCdx2.CurrentRowIndex)("aRfcCdx") = strRfcX
                davCdx2(grdCdx2.CurrentRowIndex)("aTcCdx") = decTca

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If

        ' Reset so the next call appends unless a caller clears the flag first.
        bolNuevoCdx = True

    End Sub

    ''' <summary>
    ''' Empties dasCdx2 and fills it from vwPolCdx filtered on aCve 'AAAAAAAAAA'. It then rebinds
    ''' grdCdx2 to the table's default view so the grid shows the lines added later.
    ''' </summary>
    Private Sub Carga_FormatoGrid2()
        Try
            dasCdx2.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve='AAAAAAAAAA'"
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.Fill(dasCdx2, "tblCdx2")

            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            grdCdx2.DataSource = davCdx2

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The connection is only needed for the fill; the DataSet stays usable afterwards.
            dapCdx2.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sums the debit and credit columns over every line by walking the grid cursor. It shows the
    ''' count and both totals formatted as #,##0.00, then leaves the cursor on the last line.
    ''' Example: debits 1100, 40, 20 and credits 1000, 160 show 1,160.00 on both sides.
    ''' </summary>
    Private Sub Calcula_total2()
        decDebe = 0
        decHaber = 0
        intReg = davCdx2.Count
        grdCdx2.CurrentRowIndex = 0
        For intI = 1 To intReg
            decDebe = decDebe + davCdx2(grdCdx2.CurrentRowIndex)("aDeb")
            decHaber = decHaber + davCdx2(grdCdx2.CurrentRowIndex)("aHab")
            grdCdx2.CurrentRowIndex = intI
        Next
        lblReg2.Text = davCdx2.Count.ToString
        lblDebe.Text = Format(decDebe, "#,##0.00").ToString
        lblHaber.Text = Format(decHaber, "#,##0.00").ToString
        grdCdx2.CurrentRowIndex = intReg - 1
    End Sub

    ''' <summary>
    ''' Returns an empty string when cnnBDCnt opens with modstrcnnBDCnt, or the exception message
    ''' when it does not. The connection is closed and disposed either way. If the connection is
    ''' already open, it returns an empty string without testing.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function
End Class
