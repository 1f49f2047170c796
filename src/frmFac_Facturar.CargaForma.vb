Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Drawing.Printing

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form


    Private Sub frmFac_Facturar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        modClaveAlm = ""
        modClaveIva = ""
        modClaveCli = ""
        modClaveIns = ""

        bolPre = False

        Msg_Error()
        Conexion_a_Contabilidad()
        Conexion_a_Cxc()
        Conexion_a_Pol()

        'Carga combos
        Carga_Combos()
        'Inicializar variables
        Inicializar_Campos()
        'variable usada durante la carga del catalogo de Norma
        bLoad = False

        ' Mid used as a statement below replaces one 1-based character of modVecFac in place
        ' without changing its length. Right after this read, positions 56 and 64 are forced to
        ' "1" and 86 to "0", so the certificate checks below see those values whatever the
        ' parameters held.
        Leer_ParametrosGrl()

        ' modifica permiso de nota de venta
        Mid(modVecFac, 56, 1) = "1"
        ' modifica v2
        Mid(modVecFac, 64, 1) = "1"
        ' modifica que se active Factura Electrónica 
        Mid(modVecFac, 86, 1) = "0"

        ' Called after the flags are forced, so it works with the modified modVecFac.
        Grabar_PrmFacEle()

        lblCiu.Text = ""
        Exhibe_Parametros()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False

        lblNomMes.Text = modNomMes
        grdCdx2.CaptionBackColor = Color.Orange
        ' Lee ultimo mes operativo para formatear a la izquierda con cero a 2 digitos
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
        cmbTip.SelectedIndex = intTipMov
        'Carga grid para exhibir insumos ligados a la factura
        Carga_controles()
        'Autoriza las opciones del menu del pos
        Autoriza_Opciones()
        ' cmbTip stays disabled; only code sets its index, to 3 after Proceso_LeerFolio.
        cmbTip.Enabled = False

        'Lee Folio
        If modintDigFac < 6 Or modintDigFac > 12 Then modintDigFac = 8
        Proceso_LeerFolio()
        If bolExisteDoc Then Exit Sub

        '***************************************************************************************************
        '***************************************************** CFD *****************************************
        '***************************************************************************************************
        If Mid(modVecFac, 64, 1) = "1" Then
            'Validar password al loguearse al POS
            If Not Validar_PasswordDeSelloDig() Then
                Beep()
                MessageBox.Show("El password del sello seleccionado, es erróneo. " & vbCr & vbCr & "Se cerrará este proceso...", "No se permite facturar...", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
                ' validar caducidad
            Else
                ' Expiry is checked only after the seal password is accepted. Either failure
                ' closes the form, and Exit Sub stops the rest of Load.
                If Not Validar_Caducidad() Then
                    Beep()
                    MessageBox.Show("El certificado está vencido al día de hoy." & vbCr _
                                    & "Debe solicitar uno nuevo al SAT." & vbCr _
                                    & vbCr, "No se permite facturar...", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                    Exit Sub
                End If
            End If

        ElseIf Mid(modVecFac, 56, 1) = "1" Then
            'Validar password al loguearse al POS
            If Not Validar_PasswordDeSelloDig() Then
                Beep()
                MessageBox.Show("El password del sello seleccionado, es erróneo. " & vbCr & vbCr & "Se cerrará este proceso...", "No se permite facturar...", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
                ' validar caducidad
            Else
                If Not Validar_Caducidad() Then
                    Beep()
                    MessageBox.Show("El certificado está vencido al día de hoy." & vbCr _
                                    & "Debe solicitar uno nuevo al SAT." & vbCr _
                                    & vbCr, "No se permite facturar...", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                    Exit Sub
                End If
            End If

        End If
        'Inactiva menues de captura
        Autoriza_botones()

        'Para que tenga un indicador si es cero no hay notas de crédito.
        ' Entonces si es cero sí se pueden modificar e imprimir
        ' Si es uno ya no se pueden modificar ni reimprimir
        banOC = 0
        modPol = 0

        Tool_Tip3()

        'Verificar que no esté vacía opeTmp
        'y verifica que no esté vacía opeMovTmp
        'y con esto se verifica que no hayan documentos con cantidades cero.

        Verificar_Pendientes()

        'Valida que exista el tipo de póliza para el tipo de movimiento que se está haciendo
        If staCnx = "1" Then
            ' The flag is set False just before it is tested, so at load the policy-type check
            ' always runs for "PF".
            mBolNotaDeCredito = False
            If mBolNotaDeCredito = False Then
                modTipoF = "PF"
            Else
                modTipoF = "NC"
            End If
            ' Without a policy type for the movement the form closes; this check runs only when
            ' staCnx is "1".
            Validar_TipoDePoliza()
            If bolExisteTipPol = False Then
                Me.Close()
                Exit Sub
            End If
        End If

        'Valida si existe Modulo de Cuentas por Cobrar
        If staCnxCxc <> "1" Then
            ' Without the Cxc connection radCre cannot be selected.
            radCre.Enabled = False
        End If

        Leer_ParametrosGrl()
        ' Valida si están los parámetros y catálogos correctos antes de iniciar este proceso
        If (Mid(modVecFac, 56, 1) = "1") = True Then
            If Validar_Emisor() = False Then
                Beep()
                Me.Close()
                Exit Sub
            Else
                grdCdx.AllowSorting = False
                fraFe.Visible = False
                ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem.Visible = True
            End If
        Else
            'NOTAS DE VENTAS

            PicFacEle.Visible = False
            fraFe.Visible = False
            ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem.Visible = False
            ' Si tiene control de facturación electrónica manda mensaje...
            If Mid$(modVecFac, 69, 1) = "1" Then
                Beep()
                MessageBox.Show("No tiene habilitado Facturación Electrónica.", "Verifique si es correcto...",
                                MessageBoxButtons.OK, MessageBoxIcon.Question)
            End If
        End If


        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")

        ' PROCESSOR_ARCHITECTURE reads AMD64 in a 64-bit process on x64 Windows, where the 32-bit
        ' Program Files folder is ProgramFiles(x86). Any other value uses ProgramFiles.
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        strDirTxt = strPF & strDirSie & "\Facturación"

        cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
        cnnBDOpeFec.Open()
        strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc " & _
                 "WHERE OpeDoc_Tip = " & PreparaStr("F") & " OR OpeDoc_Tip = " & PreparaStr("N") & " OR OpeDoc_Tip = " & PreparaStr("K")
        ' cargar la ultima fecha
        cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
        Try
            ' Any failure of the query or of assigning its result falls back to January 1 of
            ' modAno.
            datFecha = cmdFec.ExecuteScalar
        Catch exc As Exception
            datFecha = DateSerial(modAno, 1, 1)
        End Try

        cnnBDOpeFec.Close()
        cnnBDOpeFec.Dispose()

        ' Folio widths outside 6 to 12 digits are reset to 8; later folio padding uses this width.
        If modintDigFac < 6 Or modintDigFac > 12 Then modintDigFac = 8
        chkPdfXml()

        ' folios de ventas o notas de ventas
        If Mid$(modVecFac, 66, 1) = "1" Then
            'Ventas al contado
            'Se usará el campo del mes para whOpeDoc_Doc para enlazar con notas de ventas
            lblVta.Visible = True
            lblVta.Text = "Folio Vta"
            ToolTip1.SetToolTip(lblFolVta, "Folio Vta")
            lblFolVta.Visible = True
            lblFolVta.Text = ""
            txtNotVta.Visible = False
        Else
            If Mid$(modVecFac, 77, 1) = "1" Then
                'Ventas al contado
                'Se usará el campo del mes para whOpeDoc_Doc para enlazar con notas de ventas
                lblVta.Visible = True
                lblVta.Text = "Nota Vta"
                ToolTip1.SetToolTip(lblFolVta, "Nota Vta")
                txtNotVta.Visible = True
                txtNotVta.Text = ""
                lblFolVta.Visible = False
            Else
                lblVta.Visible = False
                lblFolVta.Visible = False
                txtNotVta.Visible = False
            End If
        End If

        If Mid$(modVecFac, 79, 1) = "1" Then
            NotaDeVentaToolStripButton1.Enabled = True
        Else
            NotaDeVentaToolStripButton1.Enabled = False
        End If

        If Mid$(modVecFac, 68, 1) = "1" Then
            txtDesCxc.Visible = True
        Else
            txtDesCxc.Visible = False
        End If

        If Mid$(modVecFac, 64, 1) = "1" Then
            If mStaFac = 0 Then
                lblDemo.Visible = True
                fraFe.Visible = False
            Else
                lblDemo.Visible = False
                fraFe.Visible = False
            End If
        Else
            lblDemo.Visible = False
        End If

        'Esta bandera muestra el botón para el Comprobante Fiscal Digital por Internet
        If Mid$(modVecFac, 56, 1) = "1" Then
            picCfd.Visible = True
        Else
            PicFacEle.Visible = False
            If Mid$(modVecFac, 86, 1) = "1" Then
                picCfd.Visible = True
            Else
                picCfd.Visible = False
            End If
        End If

        '***************************************************************************************************
        ' si solo tiene CBB lo indica
        If Mid$(modVecFac, 86, 1) = "1" Then
            ' Flag 86 takes precedence over flag 64 for the logo. A missing image file is ignored,
            ' and picCfd keeps its previous image.
            Try
                picCfd.Image = System.Drawing.Image.FromFile(strPF & "\Contoso Software\Facturación\Logos\CBB.png")
                ToolTip1.SetToolTip(picCfd, "Comprobante Fiscal Digital (CBB)")
            Catch excErr As Exception
            End Try

        ElseIf Mid$(modVecFac, 64, 1) = "1" Then
            Try
                picCfd.Image = System.Drawing.Image.FromFile(strPF & "\Contoso Software\Facturación\Logos\Cfdi.jpg")
                ToolTip1.SetToolTip(picCfd, "Comprobante Fiscal Digital (CFD)")
            Catch excErr As Exception
            End Try
        Else
            Try
                picCfd.Image = System.Drawing.Image.FromFile(strPF & "\Contoso Software\Facturación\Logos\Cfd.jpg")
                ToolTip1.SetToolTip(picCfd, "Comprobante Fiscal Digital por Internet(CFDI)")
            Catch excErr As Exception
            End Try
        End If
        ' valida que se tenga permiso de notas de crédito
        mBolNotaDeCredito = False
        picNotaCredito.Visible = False
        txtFacCxc.Text = ""
        If Mid$(modVecFac, 81, 1) = "1" Then
            NotaToolStripButton.Visible = True
            mnuNotaCredito.Enabled = True
            ' mBolNotaDeCredito was set False just above, so at load only the Else branch runs.
            If mBolNotaDeCredito Then
                txtFacCxc.Visible = True
                lblSer.Visible = True
                lblSer.Text = mFeSer
            Else
                txtFacCxc.Visible = True
                lblSer.Visible = False
                lblSer.Text = ""
            End If
        Else
            NotaToolStripButton.Visible = False
            mnuNotaCredito.Enabled = False
            txtFacCxc.Visible = True
            lblSer.Visible = False
            lblSer.Text = ""
        End If

        'Por estatutos del negocio no exhiben el codigo del insumo sino solo el del servicio. 
        Inactivar_Insumo()

        ' valida si puede cambiar la forma de pago
        If Mid$(modVecFac, 83, 1) = "1" Then
            cmbForPag.Enabled = True
        Else
            cmbForPag.Enabled = False
        End If

        ' valida si puede cambiar el metodo de pago
        If Mid$(modVecFac, 84, 1) = "1" Then
            btnCmbMetPag.Enabled = True
        Else
            btnCmbMetPag.Enabled = False
        End If

        cmbRegFis.Enabled = False
        'labels
        mMetPag = cmbMetPag.SelectedItem
        Asignar_mMetPagDes()
        lblMetPag.Text = mMetPagDes

        ' cheque ultimo 4 dígitos que se registraron
        txtCtaPag.Text = ""

        Try
            ' Invoice type index 6 forces uso CFDI index 22. An index the combo does not hold
            ' throws, and the selection falls back to the first entry.
            If cmbTipoFac.SelectedIndex = 6 Then
                cmbUsoCfdi.SelectedIndex = 22
            Else
                cmbUsoCfdi.SelectedIndex = mintUsoCfdi
            End If

        Catch ex As Exception
            cmbUsoCfdi.SelectedIndex = 0
        End Try


        ' valida si mes está auditado
        If mIntCnt = 1 Then
            ' modMesOpe was padded to two digits ("3" becomes "03"), and Val turns it back into 3.
            ' So the third character of modVecAud is that month's audit flag, and "1" closes the
            ' form.
            If Mid$(modVecAud, Val(modMesOpe), 1) = "1" Then
                Beep()
                MessageBox.Show("El mes " & modMesOpe.ToString() & " está auditado." & vbCr _
                                & "Si hay conexión a la Base de Datos, " & vbCr _
                                & "pero no se permite registrar documentos porque" & vbCr _
                                & "el mes contable está auditado.", _
                                "Movimiento no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Me.Close()
                Exit Sub
            End If
        End If

        ' Valida si está activada la facturación en DEMO
        If mStaFac = 0 Then
            Beep()
            Respuesta = MessageBox.Show("Está activada la oción de Facturar en DEMO." & vbCr & vbCr _
                    & "Confirmar si desea facturar en DEMO. " & vbCr, "Confirmar...", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            ' Answering No closes the form and leaves Load early, skipping the exchange rate, the
            ' invoice-type flag, resizing and the logo.
            If Respuesta = vbNo Then
                Me.Close()
                Exit Sub
            End If
        End If

        '********************* tipo de cambio ************************************
        If Mid$(modVecFac, 87, 1) = "1" Then
            Cursor.Current = Cursors.WaitCursor
            Dim frmAltaTca As New frmFac_AltaTca
            frmAltaTca.ShowDialog()
            ' Five decimals, e.g. 17.5 becomes "17.50000".
            txtTca.Text = Format(modTca, "###0.00000")
            Cursor.Current = Cursors.Default
        End If

        '***************************************************************************************************************
        '********************** Tipo de Facturas ***********************************************************************
        '***************************************************************************************************************
        If Mid$(modVecFac, 90, 1) = "1" Then
            cmbTipoFac.Enabled = True
        Else
            cmbTipoFac.Enabled = False
        End If


        '*************************************************************************************************************
        '******************************** Invocar procedimiento multiusuarios ********************************
        '*************************************************************************************************************
        Exhibe_Multiusuario()


        Dim zrf As New claseResizeForm
        zrf.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        zrf.ResizeGrid()
        mGrd = grdCdx2
        zrf.ResizeGrid()
        Me.CenterToScreen()
        ' invoca constructor de la clase
        Dim claLogo As New claseLogoSierra
        'metodo para exhibir el logotipo
        claLogo.clase_ExhibeLogo()
        ' Logo or icon failures are ignored so the form still opens.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try


        ' Posicionar cursor en campo que piden los criterios
        txtCli.Focus()

    End Sub

    Private Sub frmFac_Facturar_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub

    Private Sub Exhibe_CdxUb()
        Try

            cnnBDCdxUb.ConnectionString = modstrcnnBDOpe
            cnnBDCdxUb.Open()
            ' Builds a single placeholder row of "-" whose columns match the grid chosen by intCdx
            ' (0 to 3); any other value reuses the previous strCdxUb.
            Select Case intCdx
                Case 0
                    strCdxUb = "SELECT '-' AS aOri, '-' AS aDes"
                Case 1
                    strCdxUb = "SELECT '-' AS aCan, '-' AS aCve, '-' AS aUni, '-' AS aPes, '-' AS aVal, '-' AS aDes"
                Case 2
                    strCdxUb = "SELECT '-' AS aPerSct, '-' AS aNumSct, '-' AS aCnfVeh, '-' AS aPlaVeh, " _
                        & "'-' AS aAnoVeh, '-' AS aCnfRem, '-' AS aPlaRem, '-' AS aNomAse, '-' AS aPolSeg"
                Case 3
                    strCdxUb = "SELECT '-' AS aRfc, '-' AS aNom, '-' AS aLic, " _
                        & "'-' AS aPar, '-' AS aCal, '-' AS aLoc, '-' AS aCol, '-' AS aCp, '-' AS aMun, '-' AS aEdo, '-' AS aPai"
            End Select

            dapCdxUb = New SqlDataAdapter(strCdxUb, cnnBDCdxUb)
            dasCdxUb = New DataSet
            dapCdxUb.Fill(dasCdxUb, "tabCdxUb")
            If dasCdxUb Is Nothing = False Then
                Select Case intCdx
                    ' Origenes
                    Case 0
                        ' Only the view for the current intCdx is replaced; the other views keep
                        ' their earlier tables.
                        mdavCdxUb = dasCdxUb.Tables("tabCdxUb").DefaultView
                    Case 1
                        mdavCdxMe = dasCdxUb.Tables("tabCdxUb").DefaultView
                    Case 2
                        mdavCdxTr = dasCdxUb.Tables("tabCdxUb").DefaultView
                    Case 3
                        mdavCdxFt = dasCdxUb.Tables("tabCdxUb").DefaultView
                End Select
            End If

        Catch exc As Exception

            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Runs even after an error, so the connection is always closed.
            dapCdxUb.Dispose()
            dasCdxUb.Dispose()

            cnnBDCdxUb.Close()
            cnnBDCdxUb.Dispose()

        End Try


    End Sub

    Private Sub Eliminar_InsumosCero()
        Cursor.Current = Cursors.WaitCursor
        intI = 0
        ' Deleting a row shifts the following rows up, so after each deletion the For loop starts
        ' over from row 0. The Do loop ends only when a full pass deletes nothing, which leaves
        ' intI equal to davCdx.Count. Example: with three rows and row 1 at zero, the first pass
        ' deletes it and exits with intI = 1 and Count = 2; the second pass runs to intI = 2 and
        ' stops. An empty view skips the loop.
        Do Until intI = davCdx.Count
            For intI = 0 To davCdx.Count - 1
                Try
                    ' A missing or non-numeric quantity counts as zero, so such a row is deleted
                    ' too.
                    decCan = davCdx(intI)("aCan")
                Catch ex As Exception
                    decCan = 0
                End Try
                If decCan = 0 Then
                    Try
                        strIns = davCdx(intI)("aIns")
                    Catch ex As Exception
                        strIns = ""
                    End Try
                    ' si el caracter es un delimitador de línea rotada se permite mantener la línea
                    If strIns = modComent Then
                        Continue For
                    End If
                    davCdx.Delete(intI)
                    Exit For
                End If
            Next
        Loop
        ' Totals and print state are recalculated because the deleted lines changed them.
        Beep()
        Calcula_total()
        Calcula_TotalExt()
        Verificar_Impresion()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Nota_Credito()

        ' si ya estaba seleccionada la nota de crédito se vuelve a la factura
        If mBolNotaDeCredito Then
            mBolNotaDeCredito = False
        Else
            ' de lo contrario se cambia a nota de crédito
            mBolNotaDeCredito = True
        End If

        ' With flag 96 on, both document types set cmbTipRel to index 6; without it the relation
        ' type keeps its current selection.
        If Mid$(modVecFac, 96, 1) = "1" Then
            If mBolNotaDeCredito = False Then
                ' ---------------------------
                ' ---------factura-----------
                ' ---------------------------
                modTipoF = "PF"
                ToolTip1.SetToolTip(txtFacCxc, "Factura relacionada")
                cmbTipRel.Visible = True
                cmbTipRel.SelectedIndex = 6
            Else
                ' ---------------------------
                ' -----nota de crédito-------
                ' ---------------------------
                modTipoF = "NC"
                ToolTip1.SetToolTip(txtFacCxc, "Factura a la que se aplica la nota de crédito")
                cmbTipRel.Visible = True
                cmbTipRel.SelectedIndex = 6
            End If
        Else
            If mBolNotaDeCredito = False Then
                modTipoF = "PF"
            Else
                modTipoF = "NC"
            End If
            cmbTipRel.Visible = True
        End If

        ' verifica que exista el tipo de póliza
        If staCnx = "1" Then
            Validar_TipoDePoliza()
        Else
            ' Without the accounting connection the policy type is taken as present.
            bolExisteTipPol = True
        End If

        ' si no existe el tipo de póliza no se avanza
        If bolExisteTipPol Then
            ' label de la factura
            Asigna_TituloFactura_NotaCredito()
            ' si no existen errores avanza...
            Proceso_LeerFolio()
        Else
            ' When the policy type is missing the form returns to invoice mode. The title and
            ' folio are not reloaded, so they stay as they were.
            mBolNotaDeCredito = False
            modTipoF = "PF"
        End If

    End Sub

    ''' <summary>
    ''' Convierte importe a texto
    ''' </summary>
    Private Sub Convertir_ImporteAtexto()

        'Convertir el importe a texto
        claImpTxt.Clase_DblImporte = Convert.ToDouble(decTotTot)
        claImpTxt.Clase_StrImporte = ""
        ' radP selects pesos ("P", suffix " M.N.)"); anything else is treated as dollars ("D",
        ' suffix " DLLS)").
        If radP.Checked = True Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        If radP.Checked = True Then
            modImptxt = modImptxt & " M.N.)"
        Else
            modImptxt = modImptxt & " DLLS)"
        End If

        lblImporteTexto.Text = modImptxt


    End Sub

    Private Sub Calcular_decLinFac()
        ' A zero or non-numeric width would make the division below divide by zero, so it falls
        ' back to "001", one character per line.
        If Val(modCarLin) = 0 Then modCarLin = "001"
        decLinFac = 0
        ' The text is read through the grid's current row index, so the grid rows must be in the
        ' same order as davCdx; the cursor moves to the next row after each read.
        grdCdx.CurrentRowIndex = 0
        For intI = 1 To davCdx.Count
            strLinea = (davCdx(grdCdx.CurrentRowIndex)("aTxt"))
            ' Printed lines per row are the text length divided by modCarLin, rounded up by adding
            ' 0.9999 before Fix. Example: with modCarLin "40", 85 characters give 2.125 + 0.9999,
            ' so 3 lines; 80 characters give exactly 2; empty text gives 0.
            decLinea = Fix(0.9999 + (Len(strLinea) / Val(modCarLin)))
            decLinFac = decLinFac + decLinea
            grdCdx.CurrentRowIndex = intI
        Next intI
    End Sub

    Private Sub Asigna_TipMov()
        ' The public client (modCliPub) takes precedence: its movement type is "11" even for a
        ' credit note.
        If txtCli.Text = modCliPub Then
            strTipoMov = "11"
        Else
            ' cargar el tipo de movimiento 3
            If mBolNotaDeCredito = False Then
                ' cargar el tipo de movimiento 3
                strTipoMov = "3"
            Else
                ' de lo contrario se cambia a nota de crédito
                ' asignar tipo de movimiento 2
                strTipoMov = "2"
            End If
        End If
    End Sub

    Private Sub Limpia_Insumo()

        txtTipIns.Text = ""
        txtIns.Text = ""
        txtUpc.Text = ""
        lblIns.Text = ""
        lblExi.Text = ""
        txtCan.Text = ""
        txtUni.Text = ""
        lblUni.Text = ""

    End Sub

    'Proceso para leer folio de remisión 
    Private Sub Proceso_LeerFolio()

        ' alta de facturas tipo F o tipo N
        Leer_Folio()
        ' The candidate folio is the last number read plus one, left-padded with zeros to
        ' modintDigFac digits; mFeFol keeps it without the zeros. Example: intFolio 41 and 8
        ' digits give "00000042" and "42". A number longer than modintDigFac gives StrDup a
        ' negative count, which it rejects with an exception.
        strFolio = (intFolio + 1).ToString.Trim
        strFolio = StrDup(modintDigFac - Len(strFolio), "0") & strFolio
        mFeFol = CInt(strFolio).ToString.Trim


        ' obtiene el nuevo folio de facturas
        If mBolNotaDeCredito Then
            ' alta de nota de crédito tipo N
            strDoc = "SELECT * FROM OpeDoc " & _
                     "WHERE OpeDoc_Fac = " & PreparaStr(strFolio) & " AND OpeDoc_Tip = " & PreparaStr("N")
        Else
            'alta de factura tipo F
            strDoc = "SELECT * FROM OpeDoc " & _
                     "WHERE OpeDoc_Fac = " & PreparaStr(strFolio) & " AND OpeDoc_Tip = " & PreparaStr("F")
        End If

        ' The candidate is taken only when no OpeDoc row already has that number for the same type
        ' (N for credit notes, F otherwise). intFolio is advanced only in that case; an existing
        ' number closes the form instead of issuing a duplicate.
        Leer_Doc()

        If bolExisteDoc = False Then
            intFolio = intFolio + 1
            ' Same zero-padded value as strFolio above, rebuilt from the now advanced intFolio.
            strFolio = StrDup(modintDigFac - Len(intFolio.ToString), "0") & intFolio.ToString
            mFeFol = CInt(strFolio).ToString.Trim
            txtFac.Enabled = True
            txtFac.Text = strFolio
            txtFac.Enabled = False
            txtCli.Focus()
        Else
            ' reporte
            Beep()
            MessageBox.Show("Ya existe el folio " & strFolio & vbCr _
                       & "Debe modificar el folio en mantenimiento.", _
                            "No se permite facturar", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If

        cmbTip.SelectedIndex = 3

    End Sub

    Private Sub Proceso_LeerFolioTkt()

        Leer_FolioTkt()
        strFolio = (intFolio + 1).ToString.Trim
        strFolio = StrDup(modintDigFac - Len(strFolio), "0") & strFolio
        mFeFol = CInt(strFolio).ToString.Trim
        ' alta de facturas tipo K
        strDoc = "SELECT * FROM OpeDoc " & _
                 "WHERE OpeDoc_Fac = " & PreparaStr(strFolio) & " AND OpeDoc_Tip = " & PreparaStr("K")

        ' Same rule as Proceso_LeerFolio, but the folio comes from Leer_FolioTkt and duplicates
        ' are checked against type K.
        Leer_Doc()

        If bolExisteDoc = False Then
            intFolio = intFolio + 1
            strFolio = StrDup(modintDigFac - Len(intFolio.ToString), "0") & intFolio.ToString
            mFeFol = CInt(strFolio).ToString.Trim
            txtFac.Enabled = True
            txtFac.Text = strFolio
            txtFac.Enabled = False
            txtCli.Focus()
        Else
            ' reporte
            Beep()
            MessageBox.Show("Ya existe el folio " & strFolio & vbCr _
                       & "Debe modificar el folio en mantenimiento.", _
                            "No se permite facturar", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If
        ' Tickets leave cmbTip at index 11; invoices and credit notes leave it at 3.
        cmbTip.SelectedIndex = 11

    End Sub

End Class
