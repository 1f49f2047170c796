' Validation routines for the retail invoicing form: each returns True only when the typed data
' and the records looked up for it pass, and otherwise marks the offending control through
' ErrorProv, beeps or shows a message, and returns False. The checks read shared form state that
' lookup routines such as Leer_Almacen, Leer_Cli, Leer_Agente, Leer_Iva and Leer_InsSel fill in
' (existence flags like bolExisteCli and account fields like strCtaCli), so each lookup is called
' just before the test on its result. Accounting-account checks apply only when modStaCnx is "1",
' and the issuer, receiver and folio frame rules depend on character 56 of modVecFac. The folio,
' seal and expiry routines load and test the electronic-invoice data (approval number and year,
' certificate, signature) held in the mFe fields.
Imports System.Data.SqlClient
Imports LorvaTo.CFD.CryptoCFD

Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Validaciones"

    ''' <summary>
    ''' Checks that the warehouse, invoice number and client exist and that the accounting accounts
    ''' the posting needs are set; the result is set to False first, so every Exit Function below
    ''' returns False and only reaching the last line returns True.
    ''' </summary>
    Private Function Validar_CtaContab_AlmCliPrv() As Boolean
        '--------------------------------
        '--- Valida las ctas contables del Alm, Cli-Prv
        '--------------------------------

        Validar_CtaContab_AlmCliPrv = False

        ' Leer_Almacen sets bolExisteAlm and strCtaAlm, which the next lines test, so it must run
        ' before them.
        Leer_Almacen()   'Leer los datos del almacén
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAlm, "")
            'Verificar que el almacen tenga asignada cuenta contable
            If modStaCnx = "1" Then
                ' The warehouse account is required only when modStaCnx is "1"; with any other
                ' value an existing warehouse passes without an account.
                If Len(strCtaAlm) <> 0 Then
                    ErrorProv.SetError(txtAlm, "")
                Else
                    Beep()
                    ErrorProv.SetError(txtAlm, "El almacén no tiene asignada cuenta contable")
                    txtAlm.Focus()
                    Exit Function
                End If
            End If
        Else
            Beep()
            ErrorProv.SetError(txtAlm, "No existe el almacen")
            Exit Function
        End If

        ' An empty invoice number stops the check before the client lookup runs.
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Debe indicar un número de factura.")
            Exit Function
        End If
        ErrorProv.SetError(txtFac, "")

        ' Leer_Cli fills bolExisteCli, strCtaCli and strCtaCli2; the currency rules below depend
        ' on them.
        Leer_Cli()  'Leer los datos del cliente
        If bolExisteCli = True Then
            If modStaCnx = "1" Then
                ErrorProv.SetError(txtCli, "")
                'Verificar que el cliente tenga asignada cuenta contable
                If Len(strCtaCli) <> 0 Then
                    ErrorProv.SetError(txtCli, "")
                    ' With radP selected a client must have no complementary account (strCtaCli2
                    ' empty); with radD selected further down it must have one, so the same client
                    ' cannot pass under both options.
                    If radP.Checked = True Then
                        'Si el cliente es en moneda nacional no puede tener cuenta complementaria
                        If Len(strCtaCli2) <> 0 Then
                            Beep()
                            ErrorProv.SetError(txtCli, "El cliente tiene asignada cuenta contable complementaria.")
                            MessageBox.Show("El cliente tiene asignada cuenta contable complementaria," & Chr(13) & _
                                            "o no es cliente en moneda nacional.", _
                                            "No se permite registrar...", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            txtCli.Focus()
                            Exit Function
                        Else
                            ErrorProv.SetError(txtCli, "")
                        End If
                    End If
                Else
                    Beep()
                    ErrorProv.SetError(txtCli, "El cliente no tiene asignada cuenta contable")
                    MessageBox.Show("El cliente no tiene asignada cuenta contable", _
                                    "No se permite registrar...", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtCli.Focus()
                    Exit Function
                End If

                'Verificar si es en dólares, que tenga cuenta contable complementaria.
                If radD.Checked = True Then
                    ' This dollar-side test runs only after the main account test passed, so a
                    ' radD client needs both strCtaCli and strCtaCli2 filled.
                    If Len(strCtaCli2) <> 0 Then
                        ErrorProv.SetError(txtCli, "")
                    Else
                        ErrorProv.SetError(txtCli, "El cliente no tiene asignada cuenta contable complementaria")
                        MessageBox.Show("El cliente no tiene asignada cuenta contable complementaria," & Chr(13) & _
                                        "o no es cliente en dólares.", _
                                        "No se permite registrar...", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        txtCli.Focus()
                        Exit Function
                    End If
                End If
            End If
        Else
            Beep()
            ErrorProv.SetError(txtCli, "No existe el cliente")
            Exit Function
        End If

        ' And in Visual Basic does not short-circuit, so Len(modCtaIvaF) is evaluated even when
        ' modStaCnx is not "1"; the combined condition fails the check only when both parts hold.
        If modStaCnx = "1" And Len(modCtaIvaF) = 0 Then
            MessageBox.Show("No hay asignada cuenta de iva", _
                            "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        End If
        ' Character 34 of modVecFac switches on the zone-account requirement; when it is "1" and
        ' strCta2 is empty the check fails with a warning.
        If modStaCnx = "1" And Mid(modVecFac, 34, 1) = "1" And (strCta2 = "" Or Len(strCta2) = 0) Then
            MessageBox.Show("El proveedor no tiene asignada zona, o" & Chr(13) & _
                            "la zona asignada no tienen cuenta contable.", _
                            "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        End If

        Validar_CtaContab_AlmCliPrv = True
    End Function

    ''' <summary>
    ''' Validates the data typed for a new invoice (agent, invoice number, client, VAT table) and
    ''' rejects an invoice whose key already exists in OpeDoc; each failure focuses the related
    ''' control and returns False at once, so later checks do not run.
    ''' </summary>
    Private Function Validar_CamposFac() As Boolean
        'Rutina que valida los datos ingresados para la factura
        '   retorna  true: los datos son validos
        '            false: error en los datos

        txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
        ' The agent code was just left-padded with zeros to four characters, e.g. "7" becomes
        ' "0007", so the lookup sees the stored format; a code already four characters long gets
        ' no padding.
        Leer_Agente()   'Leer los datos del agente
        If bolExisteAge = False Then
            Beep()
            ErrorProv.SetError(txtAge, "No existe el agente")
            txtAge.Focus()
            Return False
        Else
            ErrorProv.SetError(txtAge, "")
        End If

        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Este campo requiere información")
            txtFac.Focus()
            Return False
        Else
            ErrorProv.SetError(txtFac, "")
        End If

        Leer_Cli()  'Leer datos de cliente
        If bolExisteCli = False Then
            Beep()
            ErrorProv.SetError(txtCli, "No existe el cliente")
            txtCli.Focus()
            Return False
        Else
            ErrorProv.SetError(txtCli, "")
        End If

        ' When chkIva is checked the VAT table is not looked up and decPiv is forced to 0, so a
        ' missing VAT table only matters for invoices that carry VAT.
        If chkIva.Checked = False Then
            Leer_Iva()
            If bolExisteIva = False Then
                Beep()
                ErrorProv.SetError(txtIva, "No existe la tabla de iva")
                txtIva.Focus()
                Return False
            Else
                ErrorProv.SetError(txtIva, "")
            End If
        Else
            decPiv = 0
        End If

        ' Asigna_TipMov sets strTipoMov, which is the first part of the document key built next,
        ' so it must run before strClave is formed.
        Asigna_TipMov()

        ' The key is movement type, client and invoice number joined with no separator, e.g. type
        ' "F", client "123" and invoice "45" give "F12345"; the query then looks for an OpeDoc row
        ' with exactly that key.
        strClave = strTipoMov & txtCli.Text.Trim & (txtFac.Text.Trim)
        strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)
        Leer_Doc()
        ' An existing document with the same key blocks the new invoice, which keeps one OpeDoc
        ' row per type, client and invoice number.
        If bolExisteDoc = True Then
            MessageBox.Show("La factura " & txtFac.Text.Trim & _
                            ", del cliente" & Chr(13) & txtCli.Text.Trim & " " & lblCli.Text.Trim & Chr(13) & _
                            "ya existe en la Base de Datos.", "Alta no autorizada", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtFac.Focus()
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Checks that every row in davCdx has an item assigned to at least one selection group for the
    ''' income policy; it returns True when the view is empty or all rows pass, and False at the
    ''' first row that fails.
    ''' </summary>
    Private Function Valida_Asignacion_Seleccion() As Boolean

        'Verificar en este punto que tenga clasificación de seleccion para póliza de ingreso
        Valida_Asignacion_Seleccion = True
        ' The row cursor of grdCdx, not intSel, picks the row read in each pass; it starts at 0
        ' and moves forward one row per pass, and is reset to 0 after a full pass.
        grdCdx.CurrentRowIndex = 0
        If davCdx.Count > 0 Then
            ' cnnBDOpe is opened around the Leer_InsSel calls and is closed and disposed on both
            ' the failure exit and the normal end, but only when there are rows to check.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            For intSel = 0 To davCdx.Count - 1
                strClaveIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
                strNomIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTxt").ToString.Trim
                grdCdx.CurrentRowIndex = grdCdx.CurrentRowIndex + 1

                Leer_InsSel()   'Leer seleccion de insumo
                bolBan = False
                ' strVecSel is read as a flag string; any "1" among its first 100 characters
                ' counts as assigned to a group, e.g. "0010..." passes at position 3, while a
                ' string with no "1" fails.
                For intKont = 1 To 100
                    If Mid(strVecSel, intKont, 1) = "1" Then
                        bolBan = True
                        Exit For
                    End If
                Next intKont
                If bolBan = False Then
                    MessageBox.Show("El insumo " & strClaveIns.Trim & " " & strNomIns.Trim & _
                                    Chr(13) & "No está asignado a ningún grupo para póliza de ingresos." & _
                                    Chr(13) & "No se puede crear la aplicación contable.", _
                                    "Insumo no asignado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    cnnBDOpe.Close()
                    cnnBDOpe.Dispose()
                    Return False
                End If
            Next intSel
            grdCdx.CurrentRowIndex = 0
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Single-item form of the group-assignment check: the key is txtTipIns joined directly with
    ''' txtIns, and the result stays True unless the flag string from Leer_InsSel has no "1" in its
    ''' first 100 characters.
    ''' </summary>
    Private Function Valida_Asignacion_Seleccion2() As Boolean

        'Verificar en este punto que tenga clasificación de seleccion para póliza de ingreso
        Valida_Asignacion_Seleccion2 = True
        ' Here the connection is opened unconditionally and closed and disposed on both return
        ' paths.
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        strClaveIns = txtTipIns.Text & txtIns.Text
        strNomIns = lblIns.Text.Trim
        Leer_InsSel()
        'verificar que el insumo esté clasificado en algún grupo de la seleccion
        bolBan = False
        For intKont = 1 To 100
            If Mid(strVecSel, intKont, 1) = "1" Then
                bolBan = True
                Exit For
            End If
        Next intKont
        If bolBan = False Then
            MessageBox.Show("El insumo " & strClaveIns.Trim & " " & strNomIns.Trim & _
                            Chr(13) & "No está asignado a ningún grupo para póliza de ingresos." & _
                            Chr(13) & "No se puede crear la aplicación contable.", _
                            "Insumo no asignado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
            Return False
        End If
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
    End Function

    ''' <summary>
    ''' Lighter check than Validar_CtaContab_AlmCliPrv: agent (only when typed), warehouse and its
    ''' account, invoice number and VAT account, with no client or currency rules; the Exit Function
    ''' exits return the Boolean default False, and only the final line returns True.
    ''' </summary>
    Private Function ValidaFactura() As Boolean
        'Rutina que valida que se hayan ingresado los datos del agente, almacen y factura
        '   retorna true: no hay error en los datos ingresados
        '           false: error en los datos ingresados

        'El agente no es obligatorio
        If txtAge.Text <> "" Then
            ' The agent is optional: an empty field clears its error mark and skips the lookup,
            ' while a typed code must exist.
            Leer_Agente()   'Leer los datos del agente
            If bolExisteAge = False Then
                Beep()
                ErrorProv.SetError(txtAge, "No existe el agente")
                Return False
            Else
                ErrorProv.SetError(txtAge, "")
            End If
        Else
            ErrorProv.SetError(txtAge, "")
        End If

        Leer_Almacen()   'Leer los datos del almacén
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAlm, "")
            'Verificar que el almacen tenga asignada cuenta contable
            If modStaCnx = "1" Then
                If Len(strCtaAlm) <> 0 Then
                    ErrorProv.SetError(txtAlm, "")
                Else
                    Beep()
                    ErrorProv.SetError(txtAlm, "El almacén no tiene asignada cuenta contable")
                    txtAlm.Focus()
                    Exit Function
                End If
            End If
        Else
            Beep()
            ErrorProv.SetError(txtAlm, "No existe el almacen")
            Exit Function
        End If

        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Debe indicar un número de factura.")
            Exit Function
        End If
        ErrorProv.SetError(txtFac, "")

        ' The VAT account is required only when modStaCnx is "1", the same rule
        ' Validar_CtaContab_AlmCliPrv applies.
        If modStaCnx = "1" And Len(modCtaIvaF) = 0 Then
            MessageBox.Show("No hay asignada cuenta de iva", _
                            "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        End If

        Return True
    End Function

    ''' <summary>
    ''' Finds the authorized folio range that contains mFeFol and shows its start, end, approval
    ''' number and approval year together with the certificate number and expiry; it returns True
    ''' when a range row was read, even if some of its fields could not be read, and False when none
    ''' matches or any error occurs.
    ''' </summary>
    Private Function Validar_FolioAutorizado() As Boolean
        'Rutina que obtiene y valida el folio autorizado y el número de certificado
        '   retorna true: si obtuvo un folio autorizado
        '           false: no obtuvo un folio autorizado

        Try
            ' The approval fields are cleared first, so a failed lookup leaves them empty rather
            ' than holding a previous invoice's values.
            mFeNumApr = ""
            mFeAnoApr = ""
            cnnBDOpeFeFol.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFeFol.Open()
            ' The condition puts the folio on the left of both comparisons, so a row matches when
            ' OpeFeFol_Ini is at most mFeFol and OpeFeFol_Fin is at least mFeFol, e.g. folio 150
            ' matches a range 100 to 200.
            strFolFe = "SELECT * FROM OpeFeFol WHERE " & PreparaStr(mFeFol) & _
                        " >= OpeFeFol_Ini AND " & _
                        PreparaStr(mFeFol) & " <= OpeFeFol_Fin"
            cmdFolFe = New SqlCommand(strFolFe, cnnBDOpeFeFol)
            dapFolFe.SelectCommand = New SqlCommand(strFolFe, cnnBDOpeFeFol)
            darFolFe = cmdFolFe.ExecuteReader
            If darFolFe.HasRows = True Then
                ' Only the first matching row is read; if several ranges contain the folio the
                ' rest are ignored.
                If darFolFe.Read = True Then
                    Try
                        ' Columns 0 and 1 are read as Int32 and columns 4 and 5 as strings; each
                        ' read has its own Try so a null or wrong-typed value becomes an empty
                        ' label instead of aborting the whole lookup.
                        strFolIni = darFolFe.GetInt32(0).ToString
                    Catch ex As Exception
                        strFolIni = ""
                    End Try
                    lblFolIni.Text = strFolIni
                    Try
                        strFolFin = darFolFe.GetInt32(1).ToString
                    Catch ex As Exception
                        strFolFin = ""
                    End Try
                    lblFolFin.Text = strFolFin
                    Try
                        mFeNumApr = darFolFe.GetString(4).Trim
                    Catch ex As Exception
                        mFeNumApr = ""
                    End Try
                    lblNumApr.Text = mFeNumApr
                    Try
                        mFeAnoApr = darFolFe.GetString(5).Trim
                    Catch ex As Exception
                        mFeAnoApr = ""
                    End Try
                    lblAnoApr.Text = mFeAnoApr
                    lblCer.Text = mFeNumCer
                    lblCad.Text = mFeCadCer
                    ' The folio frame stays visible only when character 56 of modVecFac is "1",
                    ' the same switch that turns on the issuer and receiver checks.
                    If Mid(modVecFac, 56, 1) = "1" Then
                    Else
                        fraFe.Visible = False
                    End If
                    cmdFolFe.Dispose()
                    dapFolFe.Dispose()
                    darFolFe.Close()
                    cnnBDOpeFeFol.Close()
                    cnnBDOpeFeFol.Dispose()
                    Return True
                Else
                    fraFe.Visible = False
                    cmdFolFe.Dispose()
                    dapFolFe.Dispose()
                    darFolFe.Close()
                    cnnBDOpeFeFol.Close()
                    cnnBDOpeFeFol.Dispose()
                    Return False
                End If
            Else
                fraFe.Visible = False
                cmdFolFe.Dispose()
                dapFolFe.Dispose()
                darFolFe.Close()
                cnnBDOpeFeFol.Close()
                cnnBDOpeFeFol.Dispose()
                Return False
            End If
        Catch ex As Exception
            ' The command and reader are checked for Nothing because the exception may occur
            ' before they are created; the connection is closed and disposed on this path as well.
            If cmdFolFe IsNot Nothing Then cmdFolFe.Dispose()
            dapFolFe.Dispose()
            If darFolFe IsNot Nothing Then darFolFe.Close()
            cnnBDOpeFeFol.Close()
            cnnBDOpeFeFol.Dispose()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Signs a fixed pipe-delimited literal with the key at mFeRutSel and the password mFeSelPsw
    ''' through Cifrar; the result goes to mFeSelDig, and an empty result means no seal was
    ''' produced, so the check fails.
    ''' </summary>
    Private Function Validar_PasswordDeSelloDig() As Boolean
        'Rutina que obtiene y valida el Sello Digital del RFC
        '   retorna true: si se obtuvo el sello digital
        '           false: si no se obtuvo el sello digital

        'Formar la cadena original
        strCadOri = "||2.0|A|1|2009-08-16T16:30:00|1|2009|ingreso|Una sola exhibición|350.00|5.25|397.25|ISP900909Q88|Industrias del Sur Poniente, S.A. de C.V.|Alvaro Obregón|37|3|Col. Roma Norte|México|Cuauhtémoc|Distrito Federal|México|06700|Pino Suarez|23|Centro|Monterrey|Monterrey|Nuevo Léon|México|95460|CAUR390312S87|Rosa María Calderón Uriegas|Topochico|52|Jardines del Valle|Monterrey|Monterrey|Nuevo León|México|95465|10|Caja|Vasos decorados|20.00|200|1|pieza|Charola metálica|150.00|150|IVA|15.00|52.50||"
        'Obtener el sello digital
        mFeSelDig = Cifrar(mFeRutSel, New System.Text.StringBuilder(mFeSelPsw), strCadOri)
        ' Since the signed text is a literal and not this invoice's data, success here shows only
        ' that the key file and password can produce a signature.
        If Len(mFeSelDig) = 0 Then
            Beep()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Checks that the certificate expiry in mFeCadCer is not earlier than the invoice date in
    ''' dtpFec; a value that cannot be parsed raises an exception, which is swallowed, so the
    ''' function falls through and returns the Boolean default False.
    ''' </summary>
    Private Function Validar_Caducidad() As Boolean
        'Rutina que verifica que el certificado no esté caducado
        Try
            ' mFeCadCer is cut by position: year from characters 1 to 4, month from 6 to 7 and day
            ' from 9 onward, which fits a yyyy-mm-dd layout; only the date part of dtpFec is
            ' compared, so a certificate expiring on the invoice day still passes.
            datFecCad = DateSerial(CInt(Mid(mFeCadCer, 1, 4)), CInt(Mid(mFeCadCer, 6, 2)), CInt(Mid(mFeCadCer, 9, 3)))
            If datFecCad < dtpFec.Value.Date Then
                Beep()
                Return False
            End If
            Return True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Required issuer fields are tested only when character 56 of modVecFac is "1"; otherwise the
    ''' check always passes.
    ''' </summary>
    Private Function Validar_Emisor() As Boolean
        'Validación de datos del emisor
        If Mid(modVecFac, 56, 1) = "1" Then
            ' Fields are tested in a fixed order and the first one that is empty or all spaces
            ' stops the check with its own message, so the user learns of one missing field at a
            ' time.
            If Len(modNombreEmpresa.Trim) = 0 Then
                MessageBox.Show("No tiene Nombre de empresa asignada el Emisor." & Chr(13) & _
                                "No se permite Facturar." & Chr(13) & _
                                "Actualize en Mantenimiento datos generales.", "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(modRfc.Trim) = 0 Then
                MessageBox.Show("No tiene Rfc asignado el Emisor." & Chr(13) & _
                                "No se permite Facturar." & Chr(13) & _
                                "Actualize en Mantenimiento datos generales.", "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(modDom.Trim) = 0 Then
                MessageBox.Show("No tiene Domicilio asignado el Emisor." & Chr(13) & _
                                "No se permite Facturar." & Chr(13) & _
                                "Actualize en Mantenimiento datos generales.", "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(modNum.Trim) = 0 Then
                MessageBox.Show("No tiene Número Exterior asignado el Emisor." & Chr(13) & _
                                "No se permite Facturar." & Chr(13) & _
                                "Actualize en Mantenimiento datos generales.", "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(modCol.Trim) = 0 Then
                MessageBox.Show("No tiene Colonia asignada el Emisor." & Chr(13) & _
                                "No se permite Facturar." & Chr(13) & _
                                "Actualize en Mantenimiento datos generales.", "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(modCiu.Trim) = 0 Then
                MessageBox.Show("No tiene Ciudad asignada el Emisor." & Chr(13) & _
                                "No se permite Facturar." & Chr(13) & _
                                "Actualize en Mantenimiento datos generales.", "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(modCodPos.Trim) = 0 Then
                MessageBox.Show("No tiene código postal asignado el Emisor." & Chr(13) & _
                                "No se permite Facturar." & Chr(13) & _
                                "Actualize en Mantenimiento datos generales.", "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(modMun.Trim) = 0 Then
                MessageBox.Show("No tiene Municipio o Delegación asignado el Emisor." & Chr(13) & _
                                "No se permite Facturar." & Chr(13) & _
                                "Actualize en Mantenimiento datos generales.", "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(modEdo.Trim) = 0 Then
                MessageBox.Show("No tiene Estado asignado el Emisor." & Chr(13) & _
                                "No se permite Facturar." & Chr(13) & _
                                "Actualize en Mantenimiento datos generales.", "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(modPai.Trim) = 0 Then
                MessageBox.Show("No tiene País asignado el Emisor." & Chr(13) & _
                                "No se permite Facturar." & Chr(13) & _
                                "Actualize en Mantenimiento datos generales.", "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Receiver fields come from the mCli values filled for the current client; like the issuer
    ''' check, it runs only when character 56 of modVecFac is "1" and stops at the first empty
    ''' field.
    ''' </summary>
    Private Function Validar_Receptor() As Boolean
        'Validación de datos del receptor
        If Mid(modVecFac, 56, 1) = "1" Then
            ' Only RFC, name, street, city, state and country are required for the receiver;
            ' unlike the issuer, exterior number, neighborhood, postal code and municipality are
            ' not tested.
            If Len(mCliRfc.Trim) = 0 Then
                MessageBox.Show("No tiene Rfc asignado el Receptor." & Chr(13) & _
                                "No se permite Facturar a este cliente." & Chr(13), "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(mCliNom.Trim) = 0 Then
                MessageBox.Show("No tiene Nombre asignado el Receptor." & Chr(13) & _
                                "No se permite Facturar a este cliente." & Chr(13), "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(mCliDom.Trim) = 0 Then
                MessageBox.Show("No tiene Domicilio asignado el Receptor." & Chr(13) & _
                                "No se permite Facturar a este cliente." & Chr(13), "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(mCliCiu.Trim) = 0 Then
                MessageBox.Show("No tiene Ciudad asignada el Receptor." & Chr(13) & _
                                "No se permite Facturar a este cliente." & Chr(13), "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(mCliEdo.Trim) = 0 Then
                MessageBox.Show("No tiene Estado asignado el Receptor." & Chr(13) & _
                                "No se permite Facturar a este cliente." & Chr(13), "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Len(mCliPai.Trim) = 0 Then
                MessageBox.Show("No tiene País asignado el Receptor." & Chr(13) & _
                                "No se permite Facturar a este cliente." & Chr(13), "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If
        Return True
    End Function
#End Region

End Class
