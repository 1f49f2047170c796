' Loads a client from the OpeCli table by the code typed in txtCli and spreads its columns over
' the invoice form's labels, module fields, combos and tax switches. It also totals the item grid
' into subtotal, tax, discount, withholdings and total. Leer_Cli reads the full row, calls
' Leer_Ciudad for city and state, and calls Leer_Zona when the zone flag is on; Leer_Cli2 runs the
' same lookup but keeps only the RFC column and the found flag. Several behaviors switch on single
' characters of modVecFac read with Mid, so positions are 1-based. Calcula_total depends on
' chkIva, which Leer_Cli sets, and shares decDsc with it.
Imports System.Data.SqlClient

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the client results, then, if a row matches, loads it column by column into the form;
    ''' bolExisteCli ends True only when a row was found and no exception reached the outer Catch.
    ''' </summary>
    Private Sub Leer_Cli()

        Try
            ' strNomCli and mDiasCred are cleared first so a code with no match leaves them empty
            ' instead of holding the previous client's values.
            strNomCli = ""
            mDiasCred = ""

            bolExisteCli = False

            '*** Conecta a BD operativa ***
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe

            'Apertura de la conexión
            cnnBDOpeCli.Open()

            strProveedores = "SELECT * FROM OpeCli WHERE OpeCli_Cve = @OpeCli_Cve"
            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpeCli)
            cmdProveedores.Parameters.AddWithValue("@OpeCli_Cve", txtCli.Text)
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpeCli)
            dapProveedores.SelectCommand.Parameters.AddWithValue("@OpeCli_Cve", txtCli.Text)
            ' Columns are read by ordinal position from this reader, so the column order of OpeCli
            ' decides which value lands in each field.
            darProveedores = cmdProveedores.ExecuteReader

            'Si se encontró la cuenta
            If darProveedores.HasRows AndAlso darProveedores.Read() Then

                ' Each column is read in its own Try because GetString throws on NULL or non-text
                ' values; such a value blanks only that field instead of stopping the whole load.
                Try
                    lblRfc.Text = darProveedores.GetString(1).Trim
                Catch ex As Exception
                    lblRfc.Text = ""
                End Try
                ' mCliRfc, mCliNom and mCliDom keep trimmed copies of the label texts for use
                ' outside the labels.
                mCliRfc = lblRfc.Text.Trim
                Try
                    lblCli.Text = darProveedores.GetString(2).Trim
                Catch ex As Exception
                    lblCli.Text = ""
                End Try
                mCliNom = lblCli.Text.Trim
                strNomCli = mCliNom
                Try
                    lblDom.Text = darProveedores.GetString(3).Trim
                Catch ex As Exception
                    lblDom.Text = ""
                End Try
                mCliDom = lblDom.Text.Trim
                Try
                    strEmail = darProveedores.GetString(9).Trim
                Catch ex As Exception
                    strEmail = ""
                End Try
                ' strEmail1 mirrors the first address, while strEmail2 from column 28 is the copy
                ' address shown in lblCopia.
                strEmail1 = strEmail
                Try
                    strEmail2 = darProveedores.GetString(28).Trim
                Catch ex As Exception
                    strEmail2 = ""
                End Try
                Try
                    modFol = darProveedores.GetString(10).Trim
                Catch ex As Exception
                    modFol = ""
                End Try
                mCliFol = modFol
                Try
                    modCurp = darProveedores.GetString(11).Trim
                Catch ex As Exception
                    modCurp = ""
                End Try
                mCliCurp = modCurp

                ' With chkPdf checked, lblMail shows the first address and lblCopia appears only
                ' when the second address is non-blank; unchecked, both labels are hidden and
                ' emptied.
                If chkPdf.Checked = True Then   'Impresión optativa
                    lblMail.Visible = True
                    lblMail.Text = strEmail.Trim
                    If Len(strEmail2.Trim) > 0 Then
                        lblCopia.Visible = True
                        lblCopia.Text = strEmail2.Trim
                    Else
                        lblCopia.Visible = False
                        lblCopia.Text = ""
                    End If
                Else
                    lblMail.Visible = False
                    lblMail.Text = ""
                    lblCopia.Visible = False
                    lblCopia.Text = ""
                End If

                Try
                    mCliNum = darProveedores.GetString(26).Trim
                Catch ex As Exception
                    mCliNum = ""
                End Try
                ' lblDom shows street plus number, so "Calle A" and "12" give "Calle A 12", while
                ' mCliDom keeps the street alone.
                lblDom.Text = mCliDom + " " + mCliNum
                Try
                    mCliCol = darProveedores.GetString(4).Trim
                Catch ex As Exception
                    mCliCol = ""
                End Try
                Try
                    strCiu = darProveedores.GetString(5).Trim
                Catch ex As Exception
                    strCiu = ""
                End Try
                ' Leer_Ciudad looks up strCiu, so it must follow the read of column 5. It fills
                ' mCliCiu and strEdo for the next line. If no city is found, both are empty.
                Leer_Ciudad()

                ' This replaces the bare city name Leer_Ciudad put in lblCiu with "city, state";
                ' with no city row both parts are empty and the label reads ", ".
                lblCiu.Text = mCliCiu.Trim & ", " & strEdo.Trim
                Try
                    mCliCp = darProveedores.GetString(6).Trim
                Catch ex As Exception
                    mCliCp = ""
                End Try

                ' Columns 10 and 11 are read again here and overwrite mCliFol and mCliCurp with
                ' the same columns taken above.
                Try
                    mCliFol = darProveedores.GetString(10).Trim
                Catch ex As Exception
                    mCliFol = ""
                End Try
                Try
                    mCliCurp = darProveedores.GetString(11).Trim
                Catch ex As Exception
                    mCliCurp = ""
                End Try

                '**************************************************************************
                'Optativo por comprobante para facturar con impuesto o sin él.
                '**************************************************************************
                Try
                    '-- -----------------------------
                    '-- Aquí se lee el campo del contrato referente
                    '-- a si la zona es fronteriza o no lo es.
                    '-- -----------------------------
                    strZonFro = Mid(darProveedores.GetString(14).Trim, 1, 1)
                Catch ex As Exception
                    strZonFro = ""
                End Try

                '- -----------------------------------------------------------
                '- Está permitido el cálculo de impuestos de acuerdo al 
                '- contrato (1). Sino
                '- el contrato determina el cálculo de impuestos.
                '- -----------------------------------------------------------
                If Mid(modVecFac, 107, 1) = "1" Then
                    '- -------------------------------------------
                    '- 2.1.99.20706 Se requiere calcular impuestos
                    '- de acuerdo a la zona fronteriza donde 
                    '- está el cliente
                    '- Si es fronteriza, no se cobra impuesto, y
                    '- si no lo es y está sujeto a IVA se cobra.
                    '- -------------------------------------------
                    If strZonFro = "1" Then
                        ' When position 107 of modVecFac is "1", chkIva follows the first
                        ' character of column 14: "1" checks it, anything else, including empty,
                        ' clears it.
                        chkIva.Checked = True
                    Else
                        chkIva.Checked = False
                    End If
                Else

                'Aquí revisamos la configuración del check de Calculo IVA segun
                'el tipo de comprobante.
                'Verificamos si esta autorizado el IVA para el comprobante
                If Mid(modVecFac, 3, 1) = "0" Then
                    ' Otherwise position 3 alone decides: "0" clears chkIva and any other
                    ' character checks it. A modVecFac shorter than 107 characters makes Mid
                    ' return an empty string, so it always lands in this branch.
                    chkIva.Checked = False
                Else
                    chkIva.Checked = True
                End If
                End If
                '**************************************************************************

                '**************************************************************************
                ' 2.0.21.50308 Agente Cte. Fac.
                '**************************************************************************
                Try
                    ' Columns 16 to 19 fill two account and name pairs; column 17 overwrites
                    ' strNomCli, which was set to the client name above.
                    strCtaCli = darProveedores.GetString(16).Trim
                Catch ex As Exception
                    strCtaCli = ""
                End Try

                Try
                    strNomCli = darProveedores.GetString(17).Trim
                Catch ex As Exception
                    strCiu = ""
                End Try
                Try
                    strCtaCli2 = darProveedores.GetString(18).Trim
                Catch ex As Exception
                    strCtaCli2 = ""
                End Try
                Try
                    strNomCli2 = darProveedores.GetString(19).Trim
                Catch ex As Exception
                    strNomCli2 = ""
                End Try
                Try
                    ' Column 20 holds the price table as text; CInt turns "2" into 2, and a NULL
                    ' or non-numeric value gives 0, selecting the first list.
                    intTabPre = CInt(darProveedores.GetString(20))
                Catch ex As Exception
                    intTabPre = 0
                End Try
                ' The combo gets the client's list first and is then locked or unlocked by
                ' position 14 of modVecFac, so the list applies even when the user may not change
                ' it.
                cmbPre.Enabled = True
                cmbPre.SelectedIndex = intTabPre
                If Mid(modVecFac, 14, 1) = "1" Then
                    cmbPre.Enabled = True
                Else
                    cmbPre.Enabled = False
                End If

                ' A discount already in decDsc is kept; only zero is replaced by column 21.
                ' Calcula_total also writes decDsc with each row's percent, so after a total the
                ' client discount reloads only if the last row had none.
                If decDsc = 0 Then
                    Try
                        decDsc = darProveedores.GetDecimal(21)
                    Catch ex As Exception
                        decDsc = 0
                    End Try
                End If
                txtDsc.Enabled = True
                ' Format "##0.00" shows 7.5 as "7.50"; position 54 of modVecFac decides whether
                ' the user may edit it.
                txtDsc.Text = Format(decDsc, "##0.00")
                If Mid(modVecFac, 54, 1) = "1" Then
                    txtDsc.Enabled = True
                Else
                    txtDsc.Enabled = False
                End If

                Try
                    intDias = darProveedores.GetInt32(22)
                Catch ex As Exception
                    intDias = 0
                End Try

                ' mDiasCred holds the credit days as text, "0" when column 22 is NULL or not an
                ' integer.
                mDiasCred = intDias.ToString
                Try
                    decLimCre = darProveedores.GetDecimal(23)
                Catch ex As Exception
                    decLimCre = 0
                End Try
                Try
                    lblZon.Text = darProveedores.GetString(24).Trim
                Catch ex As Exception
                    lblZon.Text = ""
                End Try
                ' Zone description, second account, zone tax flag and zone email are reset here;
                ' Leer_Zona may refill them only when position 34 of modVecFac is "1", otherwise
                ' they keep these defaults.
                lblDescZon.Text = ""
                strCta2 = ""
                strDesCta2 = ""
                strIvaZon = "0"
                strEmaZon = ""

                If Mid(modVecFac, 34, 1) = "1" Then
                    lblZn.Visible = True
                    lblZon.Visible = True
                    lblDescZon.Visible = True
                    Leer_Zona()
                End If

                Try
                    mNomCom = darProveedores.GetString(25).Trim
                Catch ex As Exception
                    mNomCom = ""
                End Try

                Try
                    mCliMun = darProveedores.GetString(27).Trim
                Catch ex As Exception
                    mCliMun = ""
                End Try


                'La siguiente validación hay que dejarla porque en la primera carga no se debe
                '    cargar estos valores pues trae problemas para asignarlos a una variable 
                '    dentro de uno de los combos.
                If bolActCmb = False Then
                    '-- Régimen Fiscal
                    Try
                        ' Regime, payment form, payment method and CFDI use come from columns 30,
                        ' 31, 32 and 38 as combo indexes; a NULL becomes 0, and an index the combo
                        ' can't take makes the inner Catch select the first item.
                        intRegFis = darProveedores.GetInt32(30)
                    Catch ex As Exception
                        intRegFis = 0
                    End Try

                    Try
                        cmbRegFis.SelectedIndex = intRegFis
                    Catch ex As Exception
                        cmbRegFis.SelectedIndex = 0
                    End Try

                    '-- Forma de Pago
                    Try
                        intForPag = darProveedores.GetInt32(31)
                    Catch ex As Exception
                        intForPag = 0
                    End Try

                    Try
                        cmbForPag.SelectedIndex = intForPag
                    Catch ex As Exception
                        cmbForPag.SelectedIndex = 0
                    End Try

                    '-- Método de Pago
                    Try
                        intMetPag = darProveedores.GetInt32(32)
                    Catch ex As Exception
                        intMetPag = 0
                    End Try

                    Try
                        cmbMetPag.SelectedIndex = intMetPag
                    Catch ex As Exception
                        cmbMetPag.SelectedIndex = 0
                    End Try

                    '-- Métodos de pago
                    mMetPag = CStr(cmbMetPag.SelectedItem)
                    ' Runs after mMetPag is taken from the payment method combo text, and its
                    ' result mMetPagDes is what lblMetPag shows.
                    Asignar_mMetPagDes()
                    lblMetPag.Text = mMetPagDes


                    '-- Uso de CFDI
                    Try
                        intUsoCfdi = darProveedores.GetInt32(38)
                    Catch ex As Exception
                        intUsoCfdi = 0
                    End Try

                    ' 2.1.29.20001
                    Try
                        ' With cmbTipoFac at index 6, CFDI use is forced to index 22 whatever
                        ' column 38 holds.
                        If cmbTipoFac.SelectedIndex = 6 Then
                            cmbUsoCfdi.SelectedIndex = 22
                        Else
                            cmbUsoCfdi.SelectedIndex = intUsoCfdi
                        End If
                    Catch ex As Exception
                        cmbUsoCfdi.SelectedIndex = 0
                    End Try
                End If

                Try
                    strCtaPag = darProveedores.GetString(33).Trim
                Catch ex As Exception

                    strCtaPag = ""
                End Try
                '** 2.1.68.30481
                If strAgente = "" Then
                    Try
                        ' Column 37 fills txtAge only while strAgente is empty, so an agent
                        ' already set is kept.
                        txtAge.Text = darProveedores.GetString(37).Trim
                    Catch ex As Exception
                        txtAge.Text = ""
                    End Try
                End If

                Try
                    intCli = darProveedores.GetInt32(30)
                Catch ex As Exception
                    intCli = 0
                End Try
                ' mCliCol takes the first three characters of the selected regime item; the loop
                ' walks indexes 0 to 19 and stops on the first item starting with them, leaving
                ' the combo and mCliCol on that full item text. With no match the combo ends on
                ' index 19. The loop needs at least 20 items, since a larger index throws and
                ' sends control to the outer Catch.
                mCliCol = Mid(CStr(cmbRegFis.SelectedItem), 1, 3)

                For intXX = 0 To 19
                    cmbRegFis.SelectedIndex = intXX
                    If Mid(CStr(cmbRegFis.SelectedItem), 1, 3) = mCliCol Then
                        mCliCol = CStr(cmbRegFis.SelectedItem)
                        Exit For
                    End If
                Next
                ' Set only after every step above succeeded; an exception earlier shows its
                ' message and leaves this False.
                bolExisteCli = True

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The reader is closed before its connection; failures are only shown in a message box
            ' and never reach the caller.
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            darProveedores.Close()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Same lookup by txtCli on its own connection cnnBDOpeCli2, but it fills only lblRfc and
    ''' bolExisteCli; strNomCli and mDiasCred are cleared and not refilled.
    ''' </summary>
    Private Sub Leer_Cli2()
        Try

            strNomCli = ""
            mDiasCred = ""

            bolExisteCli = False

            '*** Conecta a BD operativa ***
            cnnBDOpeCli2.ConnectionString = modstrcnnBDOpe

            'Apertura de la conexión
            cnnBDOpeCli2.Open()

            strProveedores = "SELECT * FROM OpeCli WHERE OpeCli_Cve = @OpeCli_Cve"

            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpeCli2)
            cmdProveedores.Parameters.AddWithValue("@OpeCli_Cve", txtCli.Text)
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpeCli2)
            dapProveedores.SelectCommand.Parameters.AddWithValue("@OpeCli_Cve", txtCli.Text)
            darProveedores = cmdProveedores.ExecuteReader

            'Si se encontró la cuenta
            If darProveedores.HasRows AndAlso darProveedores.Read() Then

                Try
                    lblRfc.Text = darProveedores.GetString(1).Trim
                Catch ex As Exception
                    lblRfc.Text = ""
                End Try

                bolExisteCli = True
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            darProveedores.Close()
            cnnBDOpeCli2.Close()
            cnnBDOpeCli2.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up strCiu and sets the city, state and country fields. When no row matches, those
    ''' fields are empty and bolExisteCiu stays False.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try

            bolExisteCiu = False
            mCliCiu = ""
            strEdo = ""
            mCliEdo = ""
            strPai = ""
            mCliPai = ""

            '*** Conecta a BD operativa ***
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe

            'Apertura de la conexión
            cnnBDOpeCiu.Open()

            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @OpeCiu_Cve"

            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)
            cmdCiudades.Parameters.AddWithValue("@OpeCiu_Cve", strCiu)
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand.Parameters.AddWithValue("@OpeCiu_Cve", strCiu)
            darCiudades = cmdCiudades.ExecuteReader

            'Si se encontró la ciudad
            If darCiudades.HasRows AndAlso darCiudades.Read() Then

                ' lblCiu gets the bare city name here; Leer_Cli replaces it right after with city
                ' and state.
                Try
                    lblCiu.Text = darCiudades.GetString(1).Trim
                Catch ex As Exception
                    lblCiu.Text = ""
                End Try
                mCliCiu = lblCiu.Text
                Try
                    strEdo = darCiudades.GetString(2).Trim
                Catch ex As Exception
                    strEdo = ""
                End Try
                ' mCliEdo and mCliPai mirror strEdo and strPai, taken from columns 2 and 3.
                mCliEdo = strEdo
                Try
                    strPai = darCiudades.GetString(3).Trim
                Catch ex As Exception
                    strPai = ""
                End Try
                mCliPai = strPai

                bolExisteCiu = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Walks every row of davCdx by moving grdCdx.CurrentRowIndex from 0 upward, summing quantity
    ''' times unit price, tax per row and list-price discount, then rounds, adds withholdings, fills
    ''' the total labels and checks the line limit.
    ''' </summary>
    Private Sub Calcula_total()

        Dim exCan As Exception
        Dim exDsc As Exception
        Dim exPreLis As Exception

        intReg = davCdx.Count

        grdCdx.CurrentRowIndex = 0

        decTotSub = 0
        decTotIva = 0
        decTotRetIsr = 0
        decTotRetIva = 0
        decTotDsc = 0
        decTotTot = 0


        ' Opened before the Try and closed in Finally, so it is released even when a row
        ' conversion throws; with no Catch, that exception still reaches the caller.
        cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
        cnnBDOpeIns.Open()
        Try


        For intI = 1 To intReg

            ' Each pass reads the current row and then moves CurrentRowIndex to intI, so rows 0 to
            ' intReg-1 are visited in order.
            strClaveIns = CStr(davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns"))

            ' Example: aCan 3 and aUni 10.50 give decTem 31.50, added to decTotSub; CDec on a NULL
            ' cell throws here, unlike the guarded reads below.
            decTem = CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan")) * CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni"))
            decTotSub = decTotSub + decTem

            ' With chkIva unchecked the rate is decPiv, refreshed from the row's aTiv table
            ' through Leer_PorIva only when position 3 of modVecFac is "1"; otherwise the last
            ' decPiv is used. Example: 31.50 at 16 adds 5.04.
            If chkIva.Checked = False Then
                '- -----------------------------------------------------------
                '- 2.1.99.20706 Valida si es aniversario. Si lo es, se cargarán
                '-    servicios de seguro, los cuales no generan impuesto.
                '- -----------------------------------------------------------
                If Mid(modVecFac, 3, 1) = "1" Then
                    strTabIva = CStr(davCdx.Item(grdCdx.CurrentRowIndex).Item("aTiv"))
                    Leer_PorIva()
                    decPiv = decPorIva
                End If

                decTotIva = decTotIva + (decTem * decPiv) / 100
            Else
                ' With chkIva checked, Leer_Costo_PorIva sets decPorIva for the row, and
                ' decPorDeIva keeps the highest rate seen.
                Leer_Costo_PorIva()
                decTotIva = decTotIva + (decTem * decPorIva) / 100
                If decPorIva > decPorDeIva Then decPorDeIva = decPorIva
            End If

            Try
                ' Quantity, discount percent and list price fall back to 0 when a cell can't be
                ' converted, which drops that row's discount to 0.
                decCan = CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan"))
            Catch exCan
                decCan = 0
            End Try

            Try
                decDsc = CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aPorDsc"))
            Catch exDsc
                decDsc = 0
            End Try

            Try
                decPreLis = CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aPreLis"))
            Catch exPreLis
                decPreLis = 0
            End Try

            ' Example: 3 units, list price 12 and 10 percent give 3 × (12 × 10 / 100) = 3.60 of
            ' discount.
            decTotDsc = decTotDsc + decCan * ((decPreLis * decDsc) / 100)

            grdCdx.CurrentRowIndex = intI
        Next

        ' Discount rounds half away from zero, so 3.605 becomes 3.61; the later Math.Round calls
        ' with no mode round half to even, so 2.345 at two places becomes 2.34.
        decTotDsc = Math.Round(decTotDsc, 2, MidpointRounding.AwayFromZero)
        lblDsc.Text = Format(decTotDsc, "#,##0.00").ToString

        mdecDsc = decTotDsc

        ' Withholdings are zeroed here and recomputed by Calcular_Retenciones only when rows
        ' exist, so an empty grid shows zero.
        decTotRetIsr = 0
        decTotRetIva = 0

        Finally
        cnnBDOpeIns.Close()
        cnnBDOpeIns.Dispose()
        End Try

        Calcular_decLinFac()

        ' Both counts are zero-padded to three digits: 7 rows and decLinFac 12 show "007/012";
        ' decLinFac comes from Calcular_decLinFac just above.
        lblReg.Text = StrDup(3 - Len(davCdx.Count.ToString), "0") & davCdx.Count.ToString & "/" & StrDup(3 - Len(decLinFac.ToString), "0") & decLinFac.ToString


        If davCdx.Count > 0 Then

            ' Subtotal and tax are cut to 4 places before the total is built; only total and
            ' subtotal go to 2 afterwards, so decTotIva keeps 4 places while txtIva shows 2.
            decTotSub = Math.Round(decTotSub, 4)
            decTotIva = Math.Round(decTotIva, 4)

            Calcular_Retenciones()

            decTotRetIsr = Math.Round(decTotRetIsr, 4)
            decTotRetIva = Math.Round(decTotRetIva, 4)

            ' Example: 100.00 + 16.00 − 10.00 − 10.6667 = 95.3333, rounded below to 95.33.
            decTotTot = decTotSub + decTotIva - decTotRetIsr - decTotRetIva


            decTotTot = Math.Round(decTotTot, 2)
            decTotSub = Math.Round(decTotSub, 2)

            lblRetIsr.Text = Format(decTotRetIsr, "#,##0.00").ToString
            lblRetIva.Text = Format(decTotRetIva, "#,##0.00").ToString
            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            txtIva.Text = Format(decTotIva, "#,##0.00").ToString
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString

            mdecRetIsr = decTotRetIsr
            mdecRetIva = decTotRetIva

            ErrorProv.SetError(lblTot, "")

            ' Leaves the grid on the last row after the walk.
            grdCdx.CurrentRowIndex = intReg - 1

            'Dolares
            Tipo_de_Cambio()

            ' Tipo_de_Cambio runs first so decTca is current; a subtotal of 1000 at decTca 20
            ' shows "50.00".
            If chkDls.Checked = True Then
                fraDls.Visible = True
                lblDls.Text = Format(decTotSub / decTca, "#,##0.00")
            Else
                lblDls.Text = ""
                fraDls.Visible = False
            End If

        Else
            lblRetIsr.Text = "0.00"
            lblRetIva.Text = "0.00"
            lblSub.Text = "0.00"
            txtIva.Text = "0.00"
            lblTot.Text = "0.00"
        End If

        ' Val of an empty or non-numeric modLinFac is 0, which turns the check off; exceeding the
        ' limit only shows a message and does not undo the totals.
        If Val(modLinFac) > 0 Then
            If decLinFac > Val(modLinFac) Then
                MessageBox.Show("Excede el numero de líneas por factura." & Chr(13) & "Hay " & decLinFac & " líneas,  de " & Val(modLinFac) & " autorizadas." _
                , "Error...", _
                System.Windows.Forms.MessageBoxButtons.OK, _
                System.Windows.Forms.MessageBoxIcon.Error, _
                System.Windows.Forms.MessageBoxDefaultButton.Button1)

            End If

        End If

        ' Runs last, after every total label has been updated.
        Focus_Insumo()

    End Sub

End Class
