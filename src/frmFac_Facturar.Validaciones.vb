' Validation and lookup routines for the invoicing form. Each Validar_/Valida_ function starts by
' assuming success and runs its checks in order. At the first failure it sets an ErrorProvider
' message or shows a message box, often sets bolStaErr, and returns False. The Leer_ routines run
' a SELECT and raise flags such as bolExisteSerie and bolExisteCnt, which callers then read.
' modStaCnx = "1" turns on the accounting-account checks, and single characters of modVecFac
' switch other rules on by position (15, 34, 56, 68).
Imports System.Data.SqlClient

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' Looks up the series row for modClaveSerie on its own connection and takes column 5 as the
    ''' pedimento number. It stores that number in modClavePedimento and calls Leer_Pedimento, then
    ''' marks the series as found. bolExisteSerie stays False when there is no row or when an
    ''' exception occurs before the flag is set.
    ''' </summary>
    Private Sub Leer_Serie()

        ' The three pedimento fields are cleared first, so that when no series row is found they
        ' do not keep values from an earlier call.
        strNumPed = ""
        strFecPed = ""
        strAduPed = ""
        Try
            bolExisteSerie = False
            cnnBDPolSerie.ConnectionString = modstrcnnBDPol
            cnnBDPolSerie.Open()
            strSerie = "SELECT * FROM PolSerie WHERE PolSerie_Cve = " & PreparaStr(modClaveSerie)
            cmdSerie = New SqlCommand(strSerie, cnnBDPolSerie)
            dapSerie.SelectCommand = New SqlCommand(strSerie, cnnBDPolSerie)
            darSerie = cmdSerie.ExecuteReader()
            If darSerie.HasRows Then
                If darSerie.Read Then
                    Try
                        ' A null or non-string column 5 makes GetString throw. The inner catch
                        ' turns that into an empty pedimento number, and the series still counts
                        ' as found.
                        strNumPed = darSerie.GetString(5).Trim
                    Catch s As Exception
                        strNumPed = ""
                    End Try
                    modClavePedimento = strNumPed
                    ' Leer_Pedimento runs while darSerie and cnnBDPolSerie are still open, and it
                    ' follows the modClavePedimento value set just above.
                    Leer_Pedimento()
                    bolExisteSerie = True
                End If
            End If

        Catch s As Exception
            ' Any error here only shows its message, so callers see the failure only as
            ' bolExisteSerie being False.
            MessageBox.Show(s.Message.ToString)
        Finally
            ' This cleanup runs on every path. The command and reader are checked for Nothing
            ' because a failure can happen before they are assigned.
            If cmdSerie IsNot Nothing Then cmdSerie.Dispose()
            dapSerie.Dispose()
            If darSerie IsNot Nothing Then darSerie.Close()
            cnnBDPolSerie.Close()
            cnnBDPolSerie.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Checks that strCtaContab exists in CntCat, using cnnBDCnt, which this method neither opens
    ''' nor closes; the caller must open it first. bolExisteCnt becomes True only when a row is
    ''' actually read.
    ''' </summary>
    Private Sub Leer_CtaContab2()

        Try
            bolExisteCnt = False
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    bolExisteCnt = True
                End If
            End If

        Catch s As Exception
            MessageBox.Show(s.Message.ToString)
        Finally
            ' The command is disposed and the reader closed on every call, so the next call can
            ' open a new reader on the same shared connection.
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            darCuenta.Close()
        End Try
    End Sub
#End Region

#Region "Controles Fac Elec"
    ''' <summary>
    ''' Toggles the electronic-invoice panel. When the panel is shown, its boxes are refilled from
    ''' the mFe* values. Asignar_Pedimentos runs on both show and hide, storing the current box text
    ''' at position intPos.
    ''' </summary>
    Private Sub btnExhFacEle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExhFacEle.Click
        If fraFacEle.Visible = False Then
            fraFacEle.Visible = True
            txtPed.Text = mFePedImp
            txtFec.Text = mFeFecImp
            txtAdu.Text = mFeAduImp
        Else
            fraFacEle.Visible = False
        End If
        Asignar_Pedimentos()
    End Sub
    Private Sub Asignar_Pedimentos()
        ' Each field is copied in its own Try, so a failure on one assignment does not skip the
        ' other two.
        Try : Ped(intPos) = txtPed.Text : Catch s As Exception : Ped(intPos) = "" : End Try
        Try : Fec(intPos) = txtFec.Text : Catch s As Exception : Fec(intPos) = "" : End Try
        Try : Adu(intPos) = txtAdu.Text : Catch s As Exception : Adu(intPos) = "" : End Try
    End Sub
    Private Sub txtPed_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPed.TextChanged
        ' While bLoad is True the form is filling the boxes itself, so the text is not copied back
        ' into mFePedImp. Otherwise the trimmed text is kept. The date and customs boxes below
        ' follow the same rule.
        If bLoad = True Then
            Exit Sub
        Else
            mFePedImp = txtPed.Text.Trim
        End If
    End Sub
    Private Sub txtFec_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFec.TextChanged
        If bLoad = True Then
            Exit Sub
        Else
            mFeFecImp = txtFec.Text.Trim
        End If
    End Sub
    Private Sub txtAdu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdu.TextChanged
        If bLoad = True Then
            Exit Sub
        Else
            mFeAduImp = txtAdu.Text.Trim
        End If
    End Sub
    ''' <summary>
    ''' When the electronic-invoice flag is on, hides the toggle button and the panel and shows the
    ''' series in lblFeSer. Otherwise nothing changes.
    ''' </summary>
    Private Sub Exhibe_FacEle()

        ' Mid is 1-based, so this reads the 56th character. If modVecFac is shorter than that, Mid
        ' returns "" and the test is False.
        If Mid(modVecFac, 56, 1) = "1" Then
            btnExhFacEle.Visible = False
            fraFacEle.Visible = False
            lblFeSer.Text = mFeSer.Trim
        End If
    End Sub
#End Region

#Region "Funciones"
    ''' <summary>
    ''' Only when modStaCnx is "1" does it compare the debit and credit totals. For example, 1500.00
    ''' against 1499.50 blocks registration. Label text that CDec cannot convert throws, the
    ''' exception is swallowed, and the function returns True.
    ''' </summary>
    Private Function Validar_PolizaDescuadrada() As Boolean

        Validar_PolizaDescuadrada = True
        If modStaCnx = "1" Then
            Try
                If CDec(lblDebe.Text) <> CDec(lblHaber.Text) Then
                    ErrorProv.SetError(lblDebe, "La póliza está descuadrada.")
                    MessageBox.Show("La póliza está descuadrada." & Chr(13) & _
                                "No se permite registrar.", "Proceso no autorizado...", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                    bolStaErr = True
                    Validar_PolizaDescuadrada = False
                    Exit Function
                Else
                    ErrorProv.SetError(lblDebe, "")
                End If
            Catch s As Exception
            End Try
        End If
    End Function
    ''' <summary>
    ''' Walks every row of davCdx2, reading its aCta column and checking it with Leer_CtaContab2.
    ''' cnnBDCnt is opened once before the loop, and each exit path closes and disposes it.
    ''' </summary>
    Private Function Validar_CuentasContablesCdx() As Boolean

        Validar_CuentasContablesCdx = True
        If davCdx2.Count > 0 Then
            ' The row is tracked through the grid position rather than intI. It starts at 0 and is
            ' set to intI + 1 after each row, so iteration intI reads row intI. With 3 rows, rows
            ' 0, 1 and 2 are read and the index ends at 3.
            grdCdx2.CurrentRowIndex = 0
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            For intI = 0 To davCdx2.Count - 1
                Try
                    strCtaContab = davCdx2(grdCdx2.CurrentRowIndex)("aCta")
                    Leer_CtaContab2()
                    If bolExisteCnt = False Then
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab.Trim, _
                                        "Error en datos...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cnnBDCnt.Close()
                        cnnBDCnt.Dispose()
                        bolStaErr = True
                        Validar_CuentasContablesCdx = False
                        Exit Function
                    End If
                Catch err As Exception
                    ' Leer_CtaContab2 catches its own query errors. An exception that does escape,
                    ' for example while reading aCta from the row, is reported the same way as a
                    ' missing account.
                    MessageBox.Show("No existe la cuenta contable " & strCtaContab.Trim, _
                                    "Error en datos...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cnnBDCnt.Close()
                    cnnBDCnt.Dispose()
                    bolStaErr = True
                    Validar_CuentasContablesCdx = False
                    Exit Function
                End Try
                grdCdx2.CurrentRowIndex = intI + 1
            Next
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End If
    End Function
    Private Function Validar_LineasPorFactura() As Boolean

        Validar_LineasPorFactura = True
        ' Val returns 0 for empty or non-numeric text, so a missing limit skips the check.
        ' Example: with modLinFac "20" and Calcular_decLinFac giving 23 lines, the check fails and
        ' focus moves to the insumo entry.
        If Val(modLinFac) > 0 Then
            Calcular_decLinFac()

            If decLinFac > Val(modLinFac) Then
                MessageBox.Show("Excede el numero de líneas por factura." & Chr(13) & _
                                "Hay " & decLinFac & ",líneas de " & Val(modLinFac) & " autorizadas.", _
                                "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Focus_Insumo()
                Validar_LineasPorFactura = False
                Exit Function
            End If
        End If
    End Function
    Private Function Validar_FacturasEnCero() As Boolean

        Validar_FacturasEnCero = True
        ' When character 15 is "0", zero-total invoices are rejected. Only the error icon is set
        ' here; no message box appears and bolStaErr is left as it is.
        If Mid(modVecFac, 15, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar facturas en cero.")
                Validar_FacturasEnCero = False
            Else
                ErrorProv.SetError(lblTot, "")
            End If
        End If
    End Function
    ''' <summary>
    ''' Runs these checks in order and stops at the first failure: warehouse, invoice number,
    ''' client, IVA account, then provider-zone account. Leer_Almacen and Leer_Cli2 supply
    ''' bolExisteAlm, strCtaAlm, bolExisteCli, strCtaCli and strCtaCli2.
    ''' </summary>
    Private Function Validar_CtaContab_AlmCliPrv() As Boolean

        Validar_CtaContab_AlmCliPrv = True

        'Verificación de Cuenta del Almacén
        Leer_Almacen()
        ' The warehouse must always exist, but its account is required only when modStaCnx is "1".
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAlm, "")
            If modStaCnx = "1" Then
                If Len(strCtaAlm) <> 0 Then
                    ErrorProv.SetError(txtAlm, "")
                Else
                    Beep()
                    ErrorProv.SetError(txtAlm, "El almacén no tiene asignada cuenta contable")
                    txtAlm.Focus()
                    Validar_CtaContab_AlmCliPrv = False
                    Exit Function
                End If
            End If
        Else
            Beep()
            ErrorProv.SetError(txtAlm, "No existe el almacen")
            Validar_CtaContab_AlmCliPrv = False
            Exit Function
        End If

        'VALIDA
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Debe indicar un número de factura.")
            Validar_CtaContab_AlmCliPrv = False
            Exit Function
        Else
            ErrorProv.SetError(txtFac, "")
        End If

        'Verificación de Cuenta del Cliente
        Leer_Cli2()
        If bolExisteCli = True Then
            If modStaCnx = "1" Then
                ErrorProv.SetError(txtCli, "")

                If Len(strCtaCli) <> 0 Then
                    ErrorProv.SetError(txtCli, "")
                    ' Currency rule: with radP checked, the client must have no complementary
                    ' account (strCtaCli2 empty). With radD checked, it must have one. A client
                    ' holding both accounts passes under radD and fails under radP.
                    If radP.Checked = True Then
                        If Len(strCtaCli2) <> 0 Then
                            Beep()
                            ErrorProv.SetError(txtCli, "El cliente tiene asignada cuenta contable complementaria.")
                            MessageBox.Show("El cliente tiene asignada cuenta contable complementaria," & Chr(13) & _
                                            "o no es cliente en moneda nacional.", "No se permite registrar...", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            txtCli.Focus()
                            bolStaErr = True
                            Validar_CtaContab_AlmCliPrv = False
                            Exit Function
                        Else
                            ErrorProv.SetError(txtCli, "")
                        End If
                    End If
                Else
                    Beep()
                    ErrorProv.SetError(txtCli, "El cliente no tiene asignada cuenta contable")
                    MessageBox.Show("El cliente no tiene asignada cuenta contable", _
                                    "No se permite registrar...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtCli.Focus()
                    bolStaErr = True
                    Validar_CtaContab_AlmCliPrv = False
                    Exit Function
                End If

                ' Reached only when strCtaCli is non-empty, because the missing-account branch
                ' above exits.
                If radD.Checked = True Then
                    If Len(strCtaCli2) <> 0 Then
                        ErrorProv.SetError(txtCli, "")
                    Else
                        ErrorProv.SetError(txtCli, "El cliente no tiene asignada cuenta contable complementaria")
                        MessageBox.Show("El cliente no tiene asignada cuenta contable complementaria," & Chr(13) & _
                                        "o no es cliente en dólares.", "No se permite registrar...", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        txtCli.Focus()
                        bolStaErr = True
                        Validar_CtaContab_AlmCliPrv = False
                        Exit Function
                    End If
                End If
            End If
        Else
            Beep()
            ErrorProv.SetError(txtCli, "No existe el cliente")
            Validar_CtaContab_AlmCliPrv = False
            Exit Function
        End If

        'Verificación de Cuenta del iva
        If modStaCnx = "1" Then
            If Len(modCtaIvaF) = 0 Then
                MessageBox.Show("No hay asignada cuenta de iva", _
                                "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                bolStaErr = True
                Validar_CtaContab_AlmCliPrv = False
                Exit Function
            End If
        End If

        'Verificación de Cuenta del Proveedor
        If modStaCnx = "1" Then
            ' The provider-zone account strCta2 is required only when character 34 of modVecFac is
            ' "1" and modStaCnx is "1".
            If Mid(modVecFac, 34, 1) = "1" Then
                If strCta2 = "" Or Len(strCta2) = 0 Then
                    MessageBox.Show("El proveedor no tiene asignada zona, o" & Chr(13) & _
                                    "la zona asignada no tienen cuenta contable.", _
                                    "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bolStaErr = True
                    Validar_CtaContab_AlmCliPrv = False
                    Exit Function
                End If
            End If
        End If
    End Function
    Private Function Validar_CtasContabIsrIvaRet() As Boolean

        Validar_CtasContabIsrIvaRet = True
        If modStaCnx = "1" Then
            ' Invoice types at combo indexes 1 and 2 need both withholding accounts, with ISR
            ' checked before IVA. Any other index passes.
            Select Case cmbTipoFac.SelectedIndex
                Case 1, 2
                    If mCtaIsrRet = "" Then
                        Beep()
                        MessageBox.Show("Debe definir la cuenta contable de ISR retenido")
                        bolStaErr = True
                        Validar_CtasContabIsrIvaRet = False
                        Exit Function
                    End If
                    If mCtaIvaRet = "" Then
                        Beep()
                        MessageBox.Show("Debe definir la cuenta contable de IVA retenido")
                        bolStaErr = True
                        Validar_CtasContabIsrIvaRet = False
                        Exit Function
                    End If
            End Select
        End If
    End Function
    ''' <summary>
    ''' Checks, in order, the agent, the invoice number, the client, the IVA table, that the
    ''' document is not a duplicate, and the receivables description. It stops at the first failure.
    ''' </summary>
    Private Function Validar_CamposFac() As Boolean

        Validar_CamposFac = True
        ' Left-pads the agent code with zeros to four characters, so "7" becomes "0007" before
        ' Leer_Agente looks it up.
        txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text

        'VALIDA EXISTENCIA DEL AGENTE
        Leer_Agente()
        ' Leer_Agente always runs, but invoice type index 6 does not require the agent to exist.
        If cmbTipoFac.SelectedIndex <> 6 Then
            If bolExisteAge = False Then
                Beep()
                ErrorProv.SetError(txtAge, "No existe el agente")
                txtAge.Focus()
                Validar_CamposFac = False
                Exit Function
            Else
                ErrorProv.SetError(txtAge, "")
            End If
        End If

        'VALIDA
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Este campo requiere información")
            txtFac.Focus()
            Validar_CamposFac = False
            Exit Function
        Else
            ErrorProv.SetError(txtFac, "")
        End If

        'VALIDA EXISTENCIA DEL CLIENTE
        Leer_Cli()
        If bolExisteCli = False Then
            Beep()
            ErrorProv.SetError(txtCli, "No existe el cliente")
            txtCli.Focus()
            Validar_CamposFac = False
            Exit Function
        Else
            ErrorProv.SetError(txtCli, "")
        End If

        'VALIDA EXISTENCIA DE LA TABLA DE IVA
        If chkIva.Checked = False Then
            Leer_Iva()
            If bolExisteIva = False Then
                Beep()
                ErrorProv.SetError(txtIva, "No existe la tabla de iva")
                txtIva.Focus()
                Validar_CamposFac = False
                Exit Function
            Else
                ErrorProv.SetError(txtIva, "")
            End If
        Else
            decPiv = 0
            decPivPg = 0
        End If

        'VALIDA EXISTENCIA DE LA FACTURA
        Asigna_TipMov()
        ' The document key is the movement type from Asigna_TipMov, then the trimmed client, then
        ' the trimmed invoice. For example, type "F", client "0012" and invoice "345" give
        ' "F0012345". The query is put into strDoc just before Leer_Doc, and the result is read
        ' from bolExisteDoc.
        strClave = strTipoMov & txtCli.Text.Trim & txtFac.Text.Trim
        strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)
        Leer_Doc()
        If bolExisteDoc = True Then
            MessageBox.Show("La factura " & txtFac.Text.Trim & ", del cliente" & Chr(13) & txtCli.Text.Trim & " " & lblCli.Text.Trim & Chr(13) & "ya existe en la Base de Datos.", "Alta no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            bolStaErr = True
            txtFac.Focus()
            Validar_CamposFac = False
            Exit Function
        End If

        'Descripciones para complementar las Cta x Cobrar
        If Mid(modVecFac, 68, 1) = "1" Then
            If cmbTipoFac.SelectedIndex <> 6 Then
                If Len(txtDesCxc.Text) = 0 Then
                    Beep()
                    ErrorProv.SetError(txtDesCxc, "Debe indicar una descripción de la factura, para cuentas por cobrar.")
                    txtDesCxc.Focus()
                    Validar_CamposFac = False
                    Exit Function
                Else
                    ErrorProv.SetError(txtDesCxc, "")
                End If
            End If
        Else
            ErrorProv.SetError(txtDesCxc, "")
        End If
    End Function

    ''' <summary>
    ''' For each row of davCdx it reads aIns and aTxt, then uses Leer_InsSel to fetch strVecSel,
    ''' which must contain a "1" in its first 100 positions. cnnBDOpe is opened around the loop for
    ''' those lookups and closed on both exits.
    ''' </summary>
    Private Function Valida_Asignacion_Seleccion() As Boolean

        Valida_Asignacion_Seleccion = True

        'ASIGNAR INSUMOS A GRUPOS
        grdCdx.CurrentRowIndex = 0
        If davCdx.Count > 0 Then
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            For intSel = 0 To davCdx.Count - 1
                strClaveIns = davCdx(grdCdx.CurrentRowIndex)("aIns").ToString.Trim
                strNomIns = davCdx(grdCdx.CurrentRowIndex)("aTxt").ToString.Trim
                ' The grid index moves forward right after the row values are captured. After the
                ' last row it equals Count, and only the success path resets it to 0.
                grdCdx.CurrentRowIndex = grdCdx.CurrentRowIndex + 1
                Leer_InsSel()
                bolBan = False
                ' Past the end of strVecSel, Mid returns "", so only characters that exist can
                ' match. For example, "0010" passes at position 3, while a string of all zeros
                ' fails.
                For intKont = 1 To 100
                    If Mid(strVecSel, intKont, 1) = "1" Then
                        bolBan = True
                        Exit For
                    End If
                Next
                If bolBan = False Then
                    MessageBox.Show("El insumo " & strClaveIns.Trim & " " & strNomIns.Trim & Chr(13) & _
                                    "No está asignado a ningún grupo para póliza de ingresos." & Chr(13) & _
                                    "No se puede crear la aplicación contable.", "Insumo no asignado...", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    cnnBDOpe.Close()
                    cnnBDOpe.Dispose()
                    bolStaErr = True
                    Valida_Asignacion_Seleccion = False
                    Exit Function
                End If
            Next
            grdCdx.CurrentRowIndex = 0
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End If
    End Function
    ''' <summary>
    ''' Same group-assignment check, but for the single insumo whose key is txtTipIns followed by
    ''' txtIns.
    ''' </summary>
    Private Function Valida_Asignacion_Seleccion2() As Boolean

        Valida_Asignacion_Seleccion2 = True
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        strClaveIns = txtTipIns.Text & txtIns.Text
        strNomIns = lblIns.Text.Trim
        Leer_InsSel()
        bolBan = False
        For intKont = 1 To 100
            If Mid(strVecSel, intKont, 1) = "1" Then
                bolBan = True
                Exit For
            End If
        Next
        If bolBan = False Then
            MessageBox.Show("El insumo " & strClaveIns.Trim & " " & strNomIns.Trim & Chr(13) & _
                            "No está asignado a ningún grupo para póliza de ingresos." & Chr(13) & _
                            "No se puede crear la aplicación contable.", "Insumo no asignado...", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
            bolStaErr = True
            Valida_Asignacion_Seleccion2 = False
            Exit Function
        End If
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
    End Function

    'NOTAS
    Private Function Valida_Nota() As Boolean

        'PARA VALIDAR CONTRA CXC DE FACTURAS UUID
        Try
            ' Looks for invoices in vwDoc (aTip "F") whose aHoj equals txtNotVta. If a row exists
            ' the function returns False, and when the row is read it also copies the invoice
            ' number, date, name, IVA and subtotal. No rows, or any exception, returns True.
            cnnBDOpeNot.ConnectionString = modstrcnnBDOpe
            cnnBDOpeNot.Open()
            strCdx = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("F") & _
                     " AND aHoj = " & PreparaStr(txtNotVta.Text) & _
                     " ORDER BY aFac"
            cmdCdx = New SqlCommand(strCdx, cnnBDOpeNot)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeNot)
            darCdx = cmdCdx.ExecuteReader()
            If darCdx.HasRows = True Then
                If darCdx.Read = True Then
                    ' Each column is read in its own Try. A null value becomes a default: today
                    ' for the date, empty for the name, zero for the amounts.
                    Try : strFactX = darCdx.GetString(3) : Catch inner As Exception : strFactX = 0 : End Try
                    Try : datFechX = darCdx.GetDateTime(7) : Catch inner As Exception : datFechX = Today.Date : End Try
                    Try : strNombX = darCdx.GetString(4).Trim : Catch inner As Exception : strNombX = "" : End Try
                    Try : decTotIva = darCdx.GetDecimal(11) : Catch inner As Exception : decTotIva = 0 : End Try
                    Try : decSub = darCdx.GetDecimal(40) : Catch inner As Exception : decSub = 0 : End Try
                    ' The total is IVA plus subtotal, so 160 and 1000 give decTotaX = 1160.
                    decTotaX = decTotIva + decSub
                    Finalizar_OpeNot()
                    Valida_Nota = False
                    Exit Function
                Else
                    Finalizar_OpeNot()
                    Valida_Nota = False
                    Exit Function
                End If
            Else
                Finalizar_OpeNot()
                Valida_Nota = True
            End If
        Catch err As Exception
            ' A failing connection or query gives True, the same result as finding no matching
            ' invoice.
            Finalizar_OpeNot()
            Valida_Nota = True
        End Try
    End Function
    ''' <summary>
    ''' Shared cleanup for Valida_Nota. It skips cmdCdx and darCdx when they have not been
    ''' assigned yet.
    ''' </summary>
    Private Sub Finalizar_OpeNot()

        If cmdCdx IsNot Nothing Then cmdCdx.Dispose()
        ' dapCdx is disposed without a Nothing check, so it must already exist whenever
        ' Valida_Nota runs.
        dapCdx.Dispose()
        If darCdx IsNot Nothing Then darCdx.Close()
        cnnBDOpeNot.Close()
        cnnBDOpeNot.Dispose()
    End Sub

    'Valida que este completa la factura
    Private Function ValidaFactura() As Boolean

        ' A lighter check than Validar_CtaContab_AlmCliPrv: it checks the agent (only if one is
        ' typed), the warehouse, the invoice number and the IVA account, and does not check the
        ' client.
        ValidaFactura = True
        ' An empty agent box passes and clears any earlier agent error.
        If txtAge.Text <> "" Then
            Leer_Agente()
            If cmbTipoFac.SelectedIndex <> 6 Then
                If bolExisteAge = False Then
                    Beep()
                    ErrorProv.SetError(txtAge, "No existe el agente")
                    ValidaFactura = False
                    Exit Function
                Else
                    ErrorProv.SetError(txtAge, "")
                End If
            End If
        Else
            ErrorProv.SetError(txtAge, "")
        End If

        'VALIDA
        Leer_Almacen()
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAlm, "")
            If modStaCnx = "1" Then
                If Len(strCtaAlm) <> 0 Then
                    ErrorProv.SetError(txtAlm, "")
                Else
                    Beep()
                    ErrorProv.SetError(txtAlm, "El almacén no tiene asignada cuenta contable")
                    txtAlm.Focus()
                    ValidaFactura = False
                    Exit Function
                End If
            End If
        Else
            Beep()
            ErrorProv.SetError(txtAlm, "No existe el almacen")
            ValidaFactura = False
            Exit Function
        End If

        'VALIDA
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Debe indicar un número de factura.")
            ValidaFactura = False
            Exit Function
        Else
            ErrorProv.SetError(txtFac, "")
        End If

        'Verificación de Cuenta del iva
        If modStaCnx = "1" Then
            If Len(modCtaIvaF) = 0 Then
                MessageBox.Show("No hay asignada cuenta de iva", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                bolStaErr = True
                ValidaFactura = False
                Exit Function
            End If
        End If

    End Function
    ''' <summary>
    ''' Checks the client only when one is typed. A nonexistent client returns False.
    ''' </summary>
    Private Function ValidaCliente() As Boolean


        ValidaCliente = True
        'VALIDA EXISTENCIA DEL CLIENTE
        If txtCli.Text <> "" Then
            Leer_Cli()
            If bolExisteCli = False Then
                Beep()
                ErrorProv.SetError(txtCli, "No existe el cliente")
                ValidaCliente = False
                Exit Function
            Else
                ErrorProv.SetError(txtCli, "")
            End If
        Else
            ' On this path the function still returns True; only the error icon is shown.
            ErrorProv.SetError(txtCli, "Debe asignar el número de cliente a facturar")
        End If

    End Function
#End Region

End Class
