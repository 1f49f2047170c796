Imports System.Data.SqlClient
Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the client whose key is in txtCli.Text in table OpeCli. It fills the labels and the
    ''' mCli* fields used for the electronic invoice. Columns are read by ordinal position from
    ''' SELECT *, so the physical column order of OpeCli decides which value lands where. Each field
    ''' has its own Try, so a NULL or wrong-typed column gives an empty value or zero instead of
    ''' stopping the remaining reads.
    ''' </summary>
    Private Sub Leer_Cli()
        Try
            ' Reset before the lookup so that a missing client or a failure leaves the caller with
            ' bolExisteCli False and an empty strNomCli.
            bolExisteCli = False
            strNomCli = ""
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe

            'Abrimos la conexión
            cnnBDOpeCli.Open()

            ' The key goes in as a parameter instead of being concatenated into the SQL text.
            strProveedores = "SELECT * FROM OpeCli WHERE OpeCli_Cve = @OpeCli_Cve"

            'Crear nuevo objeto SqlCommand.
            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpeCli)
            ' Only cmdProveedores is executed here; the adapter is given an identical command and
            ' parameter but is not run in this method.
            cmdProveedores.Parameters.AddWithValue("@OpeCli_Cve", txtCli.Text)

            'Crear nuevo DataAdapter
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpeCli)
            dapProveedores.SelectCommand.Parameters.AddWithValue("@OpeCli_Cve", txtCli.Text)

            'Crear nuevo DataReader y volcar los datos sobre el.
            darProveedores = cmdProveedores.ExecuteReader()

            'Si hay algun registro, rellenar los campos.
            If darProveedores.HasRows Then
                ' Only the first matching row is consumed; any further rows with the same key are
                ' ignored.
                If darProveedores.Read Then
                    ''''''''''''''''''''''''''''''''''''''
                    ' Campos para la factura electronica 
                    ''''''''''''''''''''''''''''''''''''''

                    Try
                        ' GetString throws on DBNull or a non-string column, and the catch turns
                        ' that into an empty label so the previous client's value does not remain.
                        lblRfc.Text = darProveedores.GetString(1).Trim
                    Catch ex As Exception
                        lblRfc.Text = ""
                    End Try
                    mCliRfc = lblRfc.Text.Trim

                    Try
                        lblCli.Text = darProveedores.GetString(2).Trim
                    Catch ex As Exception
                        lblCli.Text = ""
                    End Try
                    mCliNom = lblCli.Text.Trim
                    ' This value from column 2 is replaced further down by column 17 whenever that
                    ' read succeeds.
                    strNomCli = mCliNom

                    Try
                        lblDom.Text = darProveedores.GetString(3).Trim
                    Catch ex As Exception
                        lblDom.Text = ""
                    End Try
                    mCliDom = lblDom.Text.Trim


                    Try
                        ' Column 9 is the primary mail address; strEmail1 keeps a copy of it.
                        strEmail = darProveedores.GetString(9).Trim
                    Catch ex As Exception
                        strEmail = ""
                    End Try
                    strEmail1 = strEmail

                    Try
                        ' Column 28 is the second address, shown as the copy recipient when the
                        ' PDF option is on.
                        strEmail2 = darProveedores.GetString(28).Trim
                    Catch ex As Exception
                        strEmail2 = ""
                    End Try

                    'Modificación 10Jul16 Facturacion Electrónica
                    Try
                        ' Column 10 goes to modFol and mCliFol; column 10 is read into mCliFol
                        ' again further down with the same result.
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


                    ' With chkPdf checked the main address is shown, and the copy label is hidden
                    ' only when the second address is empty after trimming. Unchecked hides and
                    ' clears both. Nothing here sets Visible back to True, so a label hidden for
                    ' an earlier client stays hidden.
                    If chkPdf.Checked = True Then
                        lblMail.Text = strEmail.Trim
                        If Len(strEmail2.Trim) > 0 Then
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
                        ' Column 26 is appended to the street in the label. For example, street
                        ' "Av. Juarez" with number "12" shows "Av. Juarez 12"; an empty number
                        ' leaves a trailing space.
                        mCliNum = darProveedores.GetString(26).Trim
                    Catch ex As Exception
                        mCliNum = ""
                    End Try

                    ' mCliDom keeps the street without the number; only the label gets the
                    ' combined text.
                    lblDom.Text = mCliDom + " " + mCliNum

                    Try
                        mCliCol = darProveedores.GetString(4).Trim
                    Catch ex As Exception
                        mCliCol = ""
                    End Try

                    Try
                        ' strCiu is the key that Leer_Ciudad reads, so it must be set before that
                        ' call.
                        strCiu = darProveedores.GetString(5).Trim
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    ' Leer_Ciudad uses its own connection, so the client reader stays open on
                    ' cnnBDOpeCli while the city is read.
                    Leer_Ciudad()
                    ' When the city is not found, Leer_Ciudad leaves mCliCiu and strEdo empty, and
                    ' the label then shows just ", ".
                    lblCiu.Text = mCliCiu.Trim + ", " + strEdo.Trim

                    Try
                        mCliCp = darProveedores.GetString(6).Trim
                    Catch ex As Exception
                        mCliCp = ""
                    End Try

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

                    Try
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
                        ' The column is read as a string and implicitly converted to an integer; a
                        ' null or a non-numeric value gives 0. An index outside cmbPre's item
                        ' range makes SelectedIndex throw, which reaches the outer Catch and
                        ' leaves bolExisteCli False.
                        intTabPre = darProveedores.GetString(20)
                    Catch ex As Exception
                        intTabPre = 0
                    End Try
                    cmbPre.SelectedIndex = intTabPre

                    'Agregado 13Feb2008
                    If Mid(modVecFac, 14, 1) = "1" Then
                        'Asigna su tablas de precios
                    Else
                        ' The price list stays editable only when character 14 of modVecFac is
                        ' "1".
                        cmbPre.Enabled = False
                    End If

                    Try
                        decDsc = darProveedores.GetDecimal(21)
                    Catch ex As Exception
                        decDsc = 0.0
                    End Try
                    ' Two decimals are shown, so a discount of 7.5 appears as "7.50".
                    txtDsc.Text = Format(decDsc, "##0.00")

                    'Agregado 25Abr2007
                    If Mid(modVecFac, 54, 1) = "1" Then
                        'Asigna su comision
                    Else
                        ' The discount box stays editable only when character 54 of modVecFac is
                        ' "1".
                        txtDsc.Enabled = False
                    End If

                    Try
                        ' GetInt32 and GetDecimal need the column's SQL type to match exactly; any
                        ' other type falls into the catch and yields 0.
                        intDias = darProveedores.GetInt32(22)
                    Catch ex As Exception
                        intDias = 0
                    End Try
                    Try
                        decLimCre = darProveedores.GetDecimal(23)
                    Catch ex As Exception
                        decLimCre = 0.0
                    End Try


                    Try
                        lblZon.Text = darProveedores.GetString(24).Trim
                    Catch ex As Exception
                        lblZon.Text = ""
                    End Try
                    ' Zone-derived values are cleared before the optional Leer_Zona, so nothing
                    ' from a previous client survives. strIvaZon defaults to "0".
                    lblDescZon.Text = ""

                    strCta2 = ""
                    strDesCta2 = ""
                    strIvaZon = "0"
                    strEmaZon = ""

                    ' The zone lookup only runs when character 34 of modVecFac is "1".
                    If Mid(modVecFac, 34, 1) = "1" Then
                        Leer_Zona()
                    End If

                    Try
                        mCliMun = darProveedores.GetString(27).Trim
                    Catch ex As Exception
                        mCliMun = ""
                    End Try

                    ' Set last, so any exception earlier that reaches the outer Catch leaves the
                    ' client flagged as missing even though some labels were already filled.
                    bolExisteCli = True
                End If
            End If
        Catch ex As Exception
            ' Errors are shown to the user rather than rethrown, so callers must test
            ' bolExisteCli.
            MessageBox.Show(ex.Message.ToString)
        Finally
            'cerramos el elemento DataReader y la conexión
            If cmdProveedores IsNot Nothing Then cmdProveedores.Dispose()
            ' The reader is closed before the connection, and the connection string is assigned
            ' again at the start of every call.
            dapProveedores.Dispose()
            If darProveedores IsNot Nothing Then darProveedores.Close()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up strCiu in OpeCiu and fills the city, state (strEdo/mCliEdo) and country
    ''' (strPai/mCliPai). All of them are cleared first, so a missing city yields empty values and
    ''' bolExisteCiu stays False.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            'Inicio
            bolExisteCiu = False
            mCliCiu = ""
            strEdo = ""
            mCliEdo = ""
            strPai = ""
            mCliPai = ""
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            'Abrimos la conexión
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @OpeCiu_Cve"
            'Crear nuevo objeto SqlCommand.
            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)
            cmdCiudades.Parameters.AddWithValue("@OpeCiu_Cve", strCiu)
            'Crear nuevo DataAdapter
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand.Parameters.AddWithValue("@OpeCiu_Cve", strCiu)
            'Crear nuevo DataReader y volcar los datos sobre el.
            darCiudades = cmdCiudades.ExecuteReader()
            'Si hay algun registro, rellenar los campos.
            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    Try
                        ' lblCiu is written here with the bare city name; Leer_Cli then overwrites
                        ' it with "city, state".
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
                    mCliEdo = strEdo

                    Try
                        strPai = darCiudades.GetString(3).Trim
                    Catch ex As Exception
                        strPai = ""
                    End Try
                    mCliPai = strPai

                    bolExisteCiu = True
                End If
            End If
        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString)
        Finally
            'cerramos el elemento DataReader y la conexión
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Walks the grid rows by moving CurrentRowIndex and sums quantity times unit price. If datCdx
    ''' has rows, that sum is then replaced by SUM(aExt). For example, two rows with aExt 10.50 and
    ''' 4.25 give a subtotal of 14.75. IVA stays 0 here, so the total equals the subtotal.
    ''' </summary>
    Private Sub Calcula_total()
        ' The row count comes from the view, and the loop reads the row at the current index
        ' before advancing the index to intI.
        intReg = davCdx.Count
        grdCdx.CurrentRowIndex = 0
        decTotSub = 0.0
        decTotIva = 0.0
        decTotTot = 0.0
        cnnBDOpeIns.ConnectionString = modstrcnnBDOpe

        'Se abre la conexion
        cnnBDOpeIns.Open()
        For intI = 1 To intReg
            'Se lee el artículo
            strClaveIns = davCdx(CInt(grdCdx.CurrentRowIndex)).Item("aIns")
            'Se calcula el sub-total
            decTem = CDec(davCdx(CInt(grdCdx.CurrentRowIndex)).Item("aCan")) * CDec(davCdx(CInt(grdCdx.CurrentRowIndex)).Item("aUni"))
            decTotSub = decTotSub + decTem
            decTotIva = 0.0
            grdCdx.CurrentRowIndex = intI
        Next

        'Se cierra cxn
        cnnBDOpeIns.Close()
        cnnBDOpeIns.Dispose()
        ' Rows.Count is used as a condition, so any nonzero count counts as true.
        If datCdx.Rows.Count Then
            ' Compute sums every row of the table datCdx, independent of any filter applied
            ' through the view davCdx.
            decTotSub = CDec(datCdx.Compute("SUM(aExt)", ""))
        End If
        ' With an empty view, the labels keep their previous text, but mdecFpSal below still
        ' receives decTotTot, which was reset to 0 at the start.
        If davCdx.Count > 0 Then
            decTotSub = Math.Round(decTotSub, 2)
            decTotIva = Math.Round(decTotIva, 2)
            decTotTot = decTotSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)
            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            txtIva.Text = Format(decTotIva, "#,##0.00").ToString
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            lblTotal.Visible = True
            lblTotal.Text = Format(decTotTot, "#,##0.00").ToString
            ErrorProv.SetError(lblTot, "")
            ' Leaves the grid positioned on the last row after the loop moved past it.
            grdCdx.CurrentRowIndex = intReg - 1
            Tipo_de_Cambio()
            If chkDls.Checked Then
                ' The dollar figure is the subtotal divided by decTca from Tipo_de_Cambio:
                ' 1,950.00 at 19.5 shows 100.00. decTca must be nonzero when chkDls is checked.
                lblDls.Text = Format(decTotSub / decTca, "#,##0.00")
            Else
                lblDls.Text = ""
                fraDls.Visible = False
            End If
        End If
        mdecFpSal = decTotTot
        lblTitTotal.Visible = True
        lblTotal.Visible = True
        lblTitTotal.BackColor = System.Drawing.Color.LightSeaGreen
        lblTotal.BackColor = System.Drawing.Color.LightSeaGreen
        lblTitTotal.Text = "TOTAL"
        ToolTip1.SetToolTip(lblTitTotal, "Total a Pagar")
        lblTotal.Text = Format(mdecFpSal, "#,##0.00")
        Focus_Insumo()
    End Sub

    ''' <summary>
    ''' Turns decTotTot into words through claImpTxt, so it relies on Calcula_total having run
    ''' first. The text is closed with " M.N.)" when radP is checked and " DLLS)" otherwise.
    ''' </summary>
    Private Sub Calcula_TotalExt()
        'Modificada 30Jul08
        'Se de hace el importe a texto
        claImpTxt.Clase_DblImporte = CDbl(decTotTot)
        ' Cleared before conversion so the text from a previous amount is not reused.
        claImpTxt.Clase_StrImporte = ""
        If radP.Checked = True Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        If radP.Checked = True Then
            modImptxt = modImptxt + " M.N.)"
        Else
            modImptxt = modImptxt + " DLLS)"
        End If

        lblImporteTexto.Text = modImptxt
        ' Only when staCnx is "1" and the account validation passes is an accounting entry
        ' created. Its concept reads "F/" plus the invoice number, the short date and the client
        ' name, separated by commas.
        If staCnx = "1" Then
            ' "1=Base SQL Externa"
            If Validar_CtaContab_AlmCliPrv() = True Then
                strCon = "F/" & txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString & ", " & lblCli.Text.Trim()
                Call Crear_PolizaContab()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Clears the item entry fields. In UPC mode the type and code boxes are disabled and the
    ''' quantity box is editable; otherwise the UPC box is hidden and the quantity box is disabled.
    ''' txtUni ends disabled after this method, whatever Autoriza_Unitario set.
    ''' </summary>
    Private Sub Limpiar_Insumo()
        txtTipIns.Enabled = True
        txtIns.Enabled = True
        If chkUpc.Checked = True Then
            txtTipIns.Enabled = False
            txtIns.Enabled = False
            txtUpc.Visible = True
            txtCan.Enabled = True
        Else
            txtUpc.Visible = False
            txtCan.Enabled = False
        End If
        txtIns.Visible = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        lblExi.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        txtUni.Enabled = True
        txtUni.Text = ""
        Autoriza_Unitario()
        lblIns.Enabled = False
        Exhibe_FacEle()
        txtUni.Enabled = False
        btnLimpiar.Visible = False
        Focus_Insumo()
    End Sub
    ''' <summary>
    ''' Same reset as Limpiar_Insumo, plus it clears txtUpc. It then sends focus to the UPC box in
    ''' UPC mode, or through Focus_Insumo otherwise. Unlike Limpiar_Insumo, it leaves lblExi and
    ''' txtIns.Visible as they are.
    ''' </summary>
    Private Sub Inicializar_Insumo()

        txtTipIns.Enabled = True
        txtIns.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        txtUni.Enabled = True
        txtUni.Text = ""
        Autoriza_Unitario()
        lblIns.Enabled = False
        Exhibe_FacEle()
        txtUni.Enabled = False
        btnLimpiar.Visible = False
        txtUpc.Text = ""
        If chkUpc.Checked Then
            txtTipIns.Enabled = False
            txtIns.Enabled = False
            txtCan.Enabled = True
            txtUpc.Visible = True
            txtUpc.Focus()
        Else
            txtTipIns.Enabled = True
            txtIns.Enabled = True
            txtCan.Enabled = False
            txtUpc.Visible = False
            Focus_Insumo()
        End If


    End Sub
    ''' <summary>
    ''' Save, new and print are enabled together with the ticket button's visibility. txtIva ends
    ''' disabled whichever value character 53 of modVecFac has.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        GuardarToolStripButton1.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        ImprimirToolStripButton.Enabled = bolValor
        btnImpTkt.Visible = bolValor
        If Mid(modVecFac, 53, 1) = "1" Then
            'Si se incluye el IVA
            txtIva.Enabled = False
        Else
            txtIva.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Mid returns an empty string when modVecFac is shorter than 8 characters, so only an explicit
    ''' "0" in position 8 locks the unit price.
    ''' </summary>
    Private Sub Autoriza_Unitario()
        If Mid(modVecFac, 8, 1) = "0" Then
            txtUni.Enabled = False
        Else
            txtUni.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' First limits dtpFec to the whole operating year and then narrows it to the operating month.
    ''' Setting the full-year range first keeps each later MinDate and MaxDate inside the current
    ''' bounds. In the current year and month the range ends today and defaults to today; otherwise
    ''' it runs from day 1 to modDia and defaults to day 1. modDia must be a valid day for that
    ''' month, or the DateTime constructor throws.
    ''' </summary>
    Private Sub Rango_Fecha()
        dtpFec.MinDate = New DateTime(modAno, 1, 1)
        dtpFec.MaxDate = New DateTime(modAno, 12, 31)
        If Val(modAno) = Val(Today.Year.ToString) Then
            If Val(Today.Month.ToString) = Val(modMesOpe) Then
                dtpFec.MinDate = New DateTime(modAno, modMesOpe, 1)
                dtpFec.MaxDate = Today.Date
                dtpFec.Text = Today.ToShortDateString
            Else
                dtpFec.MinDate = New DateTime(modAno, modMesOpe, 1)
                dtpFec.MaxDate = New DateTime(modAno, modMesOpe, modDia)
                dtpFec.Text = New DateTime(modAno, modMesOpe, 1).ToShortDateString
            End If
        Else
            dtpFec.MinDate = New DateTime(modAno, modMesOpe, 1)
            dtpFec.MaxDate = New DateTime(modAno, modMesOpe, modDia)
            dtpFec.Text = New DateTime(modAno, modMesOpe, 1).ToShortDateString
        End If
    End Sub
    ''' <summary>
    ''' Resets the header fields and disables the control groups. The save buttons are enabled only
    ''' if the view already holds item rows. The exchange rate is restored with five decimals, so
    ''' 19.5 shows as "19.50000", and the method ends by applying Rango_Fecha.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        ActivarInactivar_Insumo(False)
        ActivarInactivar_BotonesInsumo(False)
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        strAnoPre = modAno
        strTxt = ""
        txtAlm.Text = ""
        txtAge.Text = ""
        lblAlm.Text = ""
        txtTabIva.Text = ""
        lblIva.Text = ""
        txtHoj.Text = ""
        txtOrd.Text = ""
        lblExi.Text = ""
        txtTca.Text = Format(modTca, "##0.00000")
        Rango_Fecha()
    End Sub
    ''' <summary>
    ''' When character 56 of modVecFac is "1", the PDF and XML boxes are preset from characters 59
    ''' and 60. Otherwise both are hidden and their Checked state is left unchanged.
    ''' </summary>
    Private Sub chkPdfXml()

        If Mid(modVecFac, 56, 1) = "1" Then
            'Cuando ChkPdfXml=1 entonces
            If Mid(modVecFac, 59, 1) = "1" Then
                chkPdf.Checked = True
            Else
                chkPdf.Checked = False
            End If
            If Mid(modVecFac, 60, 1) = "1" Then
                chkXml.Checked = True
            Else
                chkXml.Checked = False
            End If
        Else
            chkPdf.Visible = False
            chkXml.Visible = False
        End If
    End Sub
End Class
