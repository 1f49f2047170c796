' Lists electronic payment receipts, shows the selected one with its deferred collections, and
' cancels it. Load and the event handlers share module-level state: year, connections, PDF path
' and the flags in modVecFac and modVecAud. Text changes and grid clicks re-run Procesa_grid and
' Exhibe_Factura, and bLoad stops them from doing so while the form is still loading. When the
' user opens a prior-year receipt, modAno and the connection move to that year and bolFacAnoAnt
' records it, so that cancelling, clicking the grid or closing the form restores the current year.
' Proceso_borrar confirms the cancellation, optionally cancels with the provider, marks the
' document, adjusts accounting and receivables, watermarks the PDF, optionally emails it, logs the
' action and resets the form.
Imports System.Management

Partial Public Class frmFac_ManCancRecElePag
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' bLoad is set True before the fields and grids are filled, so the TextChanged handlers skip
    ''' their reload while controls are set; it goes back to False only after the first
    ''' Exhibe_Factura. Each feature flag is one 1-based character of modVecFac, read with Mid$.
    ''' </summary>
    Private Sub frmFac_ManCancRecElePag_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Mostramos logo en el grid
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        '
        'Obtenemos Arquitectura
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        '
        'Inicializa claves de productos y servicios
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""
        lblNomMes.Text = modNomMes
        ' These setup calls run before Inicializar_Campos and the grid loading, so the combos and
        ' controls exist when the fields are filled.
        Call Msg_Error()
        Call Cargar_Combos()
        Call Carga_controles()
        Call Autoriza_Opciones()
        '
        'Inicializa forma
        bLoad = True
        Call Inicializar_Campos()
        Call Exhibe_Docs()
        '
        If Mid$(modVecFac, 24, 1) = "1" Then
            Cursor.Current = Cursors.WaitCursor
            Call Carga_Subtotal()
            ConsultarPdfStripButton3.Enabled = False
            Cursor.Current = Cursors.Default
        End If
        '
        'Exhibe todos los movimientos
        Call Procesa_grid()
        Call Exhibe_Factura()
        ' The delete button is enabled only when davDoc has rows. Proceso_borrar indexes davDoc by
        ' grdDoc.CurrentRowIndex, which needs a row to exist.
        If davDoc.Count > 0 Then
            BorrarToolStripButton.Enabled = True
        Else
            BorrarToolStripButton.Enabled = False
        End If
        bLoad = False
        '
        'Facturacion electronica se timbra
        If Mid$(modVecFac, 56, 1) = "1" Or Mid$(modVecFac, 86, 1) = "1" Then
            PicFacEle.Visible = True
            grdCdx.AllowSorting = False
        Else
            PicFacEle.Visible = False
            '
            'Deshabilitado
            If Mid$(modVecFac, 69, 1) = "1" Then
                Beep()
                MessageBox.Show("No tiene habilitado Facturación Electrónica.", "Verifique si es correcto...", MessageBoxButtons.OK, MessageBoxIcon.Question)
            End If
        End If
        '
        'Modo demo
        If Mid$(modVecFac, 64, 1) = "1" Then
            If mStaFac = 0 Then
                lblDemo.Visible = True
            Else
                lblDemo.Visible = False
            End If
        Else
            lblDemo.Visible = False
        End If
        '
        'Consulta notas de venta
        If mNotVta = 1 Then
            BorrarToolStripButton.Visible = False
            ImprimirToolStripButton.Visible = False
            ConsultarPdfStripButton3.Visible = False
            cmbTipo.SelectedIndex = 1
            cmbTipo.Enabled = False
            Me.Text = "Sistema de Facturación - Consultar Notas de Venta"
        End If
        '
        'Obtiene status de contabilidada
        Call Conexion_a_Contabilidad()
        '
        'Verifica que mes contable no este auditado y haya conexion
        modStaCnx = staCnx
        ' modStaCnx is copied after Conexion_a_Contabilidad and is later checked for "1" before
        ' any accounting table is touched. modVecAud holds one character per month, so for month 3
        ' the third character decides whether the month is audited.
        If modIntCnx = 1 Then
            If Mid$(modVecAud, Val(modMesOpe), 1) = "1" Then
                Beep()
                MessageBox.Show("El mes " & modMesOpe.ToString & " está auditado." & Chr(13) & _
                "Si hay conexión a la Base de Datos, " & Chr(13) & _
                "pero no se permite registrar documentos porque" & Chr(13) & _
                "el mes contable está auditado.", "Movimiento no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End If
        End If
        '
        'Inhabilita facturas año anterior
        modAnoAct = modAno
        ' modAnoAct keeps the working year so that every prior-year switch can return to it.
        bolFacAnoAnt = False
        '
        'Timbrado de facturas
        If Mid$(modVecFac, 74, 1) = "1" Then
            ' mStaFac is 0 when position 74 is "1" and 1 otherwise.
            mStaFac = 0
        Else
            mStaFac = 1
        End If
        '
        'Limpiamos combo tipos de relación
        cmbTipRel.SelectedIndex = 1
        txtFacCxc.Text = ""
        '
        'Claves de conexiones al año anterior
        intAno = CDbl(modAno) - 1
        strBDOpeAnt = "BDOpe_" & modClaveLicencia & "_" & intAno.ToString
        strcnnBDOpeAnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDOpeAnt & ";POOLING=FALSE"
        intAno = CDbl(modAno) - 2
        strBDOpeAnt2 = "BDOpe_" & modClaveLicencia & "_" & intAno.ToString
        strcnnBDOpeAnt2 = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDOpeAnt2 & ";POOLING=FALSE"
        '
        'Prueba la conexion a una base de datos por rfc
        If PruebaConexion_BDRfcAnt("", "", "") <> "" Then
            bolCnxBDOpeAnt = False
        Else
            bolCnxBDOpeAnt = True
        End If
        If PruebaConexion_BDRfcAnt2("", "", "") <> "" Then
            bolCnxBDOpeAnt2 = False
        Else
            bolCnxBDOpeAnt2 = True
        End If
        '
        'Pathpdf
        Call Reasignar_PathPdf()
        '
        'Redimensionamos objetos en funcion de la resolucion de pantalla
        Dim fResizeForm As New claseResizeForm
        ' ResizeGrid reads the shared mGrd, so mGrd must be pointed at each grid before its call.
        Call fResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdDoc
        Call fResizeForm.ResizeGrid()
        mGrd = grdCdx
        Call fResizeForm.ResizeGrid()
        Me.CenterToScreen()
        '
        'Logo de autorizacion
        Dim fLogoSierra As New claseLogoSierra
        Call fLogoSierra.clase_ExhibeLogo()
        ' Failures loading the logo or icon are ignored so the form still opens. This image
        ' replaces the one set at the start of Load.
        Try
            PicLogo.Image = fLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = fLogoSierra.clase_icon
        Catch ex As Exception
        End Try
        txtNombre.Focus()
    End Sub

    Private Sub frmFac_ManCancRecElePag_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' If the form closes while a prior-year receipt is shown, the year, connection and
        ' parameters are put back to the current year for the rest of the program.
        If bolFacAnoAnt = True Then
            modAno = modAnoAct
            Call Asignar_ConexionAno()
            Call Leer_Parametros()
            bolFacAnoAnt = False
        End If
    End Sub


    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Typing in the filter reloads the grid and the detail, but only after loading has
        ' finished.
        If bLoad = False Then
            Call Procesa_grid()
            Call Exhibe_Factura()
        End If
    End Sub

    Private Sub txtFactura_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged
        If bLoad = False Then
            Call Procesa_grid()
            Call Exhibe_Factura()
        End If
    End Sub


    Private Sub ConsultarFacturasAñoAnteriorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarFacturasAñoAnteriorToolStripMenuItem.Click
        ' modAno moves back one year before the reprint dialog opens, so the dialog works against
        ' that year's connection. modAno is reset right after the dialog, but the connection is
        ' only reset when nothing was picked.
        modAnoAct = modAno
        modAnoAnt = (CInt(modAno) - 1).ToString
        modAno = modAnoAnt
        Call Asignar_ConexionAno()
        Dim frmReimprime As New frmFac_ReimprimeFactura
        frmReimprime.ShowDialog()
        modAno = modAnoAct
        '
        'Retorna año actual
        If modClave = "" Then
            bolFacAnoAnt = False
            modAno = modAnoAct
            Call Asignar_ConexionAno()
            Call Leer_Parametros()
            lblFacAnoAnt.Focus()
        Else
            ' An empty modClave means no receipt was chosen, which triggers a full restore.
            ' Otherwise characters 7 to 14 of modClave become the shown folio, and Exhibe_Factura
            ' reads it while the connection still points at the prior year.
            lblFacAnoAnt.Text = Mid$(modClave, 7, 8)
            bolFacAnoAnt = True
            Cursor.Current = Cursors.WaitCursor
            Call Exhibe_Factura()
            Cursor.Current = Cursors.Default
        End If
    End Sub


    Private Sub grdDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick, grdDoc.Click
        ' Picking a grid row leaves prior-year mode first, reconnecting to modAnoAct, so the
        ' detail is read from the current year.
        If grdDoc.CurrentRowIndex <> -1 Then
            If bolFacAnoAnt = True Then
                bolFacAnoAnt = False
                lblFacAnoAnt.Text = ""
                modAno = modAnoAct
                Call Asignar_ConexionAno()
            End If
            Cursor.Current = Cursors.WaitCursor
            Call Exhibe_Factura()
            Cursor.Current = Cursors.Default
            grdDoc.Select(grdDoc.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        If Me.grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(Me.grdCdx.CurrentRowIndex)
        End If
    End Sub

    Private Sub Proceso_Inicial()
        ' Reloads everything after a cancellation. It only disables the delete button when no
        ' documents remain and never re-enables it.
        Call Inicializar_Campos()
        Call Exhibe_Docs()
        Call Procesa_grid()
        Call Exhibe_Factura()
        If davDoc.Count <= 0 Then
            BorrarToolStripButton.Enabled = False
        End If
    End Sub

    Private Sub Proceso_borrar()
        '
        'Valida que haya factura relacionada cuando tipo de relacion lo requiere
        If cmbTipRel.SelectedIndex = 0 Then
            If mUuidRel = "" Then
                Beep()
                MessageBox.Show("La factura relacionada no existe", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
        '
        'Verifica que mes contable no este auditado y haya conexion
        If mIntCnt = "1" Then
            ' In prior-year mode the month comes from dtpFec, because the grid rows belong to the
            ' current year. Otherwise it comes from aFec of the selected davDoc row.
            If bolFacAnoAnt = True Then
                intMes = Month(dtpFec.Text)
            Else
                intMes = Month(davDoc(grdDoc.CurrentRowIndex)("aFec"))
            End If
            If Mid$(modVecAud, intMes, 1) = "1" Then
                Beep()
                MessageBox.Show("El mes " & intMes.ToString & " está auditado." & Chr(13) & _
                "No se permite cancelar documentos porque" & Chr(13) & _
                "el mes contable está auditado.", "Movimiento no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        ' Client, date and folio are captured before any change, because they later form the PDF
        ' file names. The date is formatted dd-MM-yyyy.
        mCli = lblPrv.Text.Trim
        mFec = Format(CDate(dtpFec.Text), "dd-MM-yyyy").ToString.Trim
        mFac = txtFac.Text.Trim
        Try
            ' Left-pads the related folio to 8 characters, so "123" becomes "00000123". A text
            ' longer than 8 gives StrDup a negative count, which throws, and strFac is then left
            ' empty.
            strFac = StrDup(8 - Len(txtFacCxc.Text.Trim), "0") & txtFacCxc.Text.Trim
        Catch ex As Exception
            strFac = ""
        End Try
        If cmbTipRel.SelectedIndex = 0 Then
            strTipRel = "Motivo: " & cmbTipRel.SelectedItem & "  Factura: " & strFac
        Else
            strTipRel = "Motivo: " & cmbTipRel.SelectedItem
        End If
        Respuesta = MessageBox.Show("Desea cancelar el recibo electrónico de pago " & txtFac.Text.Trim & Chr(13) & _
        " del " & dtpFec.Text.Trim & " cliente " & txtPrv.Text.Trim & " ?." & Chr(13) & Chr(13) & _
        "Este proceso:" & Chr(13) & _
        "1. Cancela el recibo electrónico de pago." & Chr(13) & _
        "2. Borra el documento en cuentas por cobrar," & Chr(13) & _
        "3. Cancela la póliza contable." & Chr(13) & Chr(13) & _
        "Recuerde que de acuerdo al SAT, solo se permite" & Chr(13) & _
        "cancelar Recibo electrónicos de pago con 72 horas de emitidos." & Chr(13) & Chr(13) & _
        "Aviso: Una vez cancelado, ya no podrá recuperarlo.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        ' No is the default button, so pressing Enter does not cancel the receipt.
        If Respuesta = MsgBoxResult.Yes Then
            '
            'Timbra la factura
            mNomPac = ""
            ' With position 64 set, the provider routine must set bolTimbrar to True. Only mNumPac
            ' 0 calls a routine; for other values bolTimbrar stays False, the error is shown and
            ' nothing in the database is changed.
            If Mid$(modVecFac, 64, 1) = "1" Then
                Cursor.Current = Cursors.WaitCursor
                bolTimbrar = False
                strMsgTim = ""
                Select Case mNumPac
                    Case Is = 0
                        mNomPac = "Solución Factible"
                        Call SolucionFactible()
                    Case Is = 1
                        mNomPac = "Buzón Fiscal"
                    Case Is = 2
                        mNomPac = "Edicom"
                End Select
                Cursor.Current = Cursors.Default
                If bolTimbrar = False Then
                    MessageBox.Show("Error al cancelar el Recibo electrónico de pago " & strFactura & Chr(13) & Chr(13) & _
                    "*** El Recibo electrónico de pago no fué cancelado ***" & Chr(13) & strMsgTim & Chr(13) & _
                    "Verique que haya internet." & Chr(13) & Chr(13) & _
                    "De acuerdo al SAT, solo se permite" & Chr(13) & _
                    "cancelar Recibos electrónicos de pago con 72 horas de emitidos." & Chr(13) & strMsgTim & Chr(13) & Chr(13) & _
                    "Comuniquese con el PAC " & mNomPac & ", que es con el que contrató el servicio de timbrado.", "Timbre NO autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    MessageBox.Show("Recibo electrónico de pago cancelado con exito.", "Cancelación autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ' Without provider cancellation, the stamp fields are cleared instead.
                mUuid = ""
                mFecCert = ""
                mQrcode = ""
                mCadOriCerSat = ""
                mSelloSat = ""
                mCertSat = ""
            End If
            '
            'Actualiza documento
            Try
                '
                'Borrar cobros diferidos
                Call Borrar_Cdx()
                ' The payment document row is kept but marked cancelled, with amount 0 and UUID
                ' cleared. It is matched on intFac, which must still hold this receipt's folio,
                ' because the receivables loop below overwrites intFac.
                strDoc = "UPDATE OpeDocPag SET " & _
                "OpeDocPag_Des = " & PreparaStr("C A N C E L A D A") & " ," & _
                "OpeDocPag_Imp = " & PreparaStr(0) & " ," & _
                "OpeDocPag_Uuid = " & PreparaStr("") & " " & _
                "WHERE OpeDocPag_Fol = " & PreparaStr(intFac)
                dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
                strDatos = strDoc
                ' The statement reaches Actualiza_datos through strDatos. dapDoc.DeleteCommand
                ' only carries it as a SqlCommand on cnnBDOpe.
                Call Actualiza_datos()
                dapDoc.Dispose()
                '
                'Asigna año actuat
                If bolFacAnoAnt = True Then
                    ' In prior-year mode these two blocks reset to the current year and then
                    ' switch to modAnoAnt, so the accounting and PDF steps run against the
                    ' receipt's own year.
                    modAno = modAnoAct
                    Call Asignar_ConexionAno()
                End If
                '
                'Afecta años anteriores
                If bolFacAnoAnt = True Then
                    modAno = modAnoAnt
                    Call Asignar_ConexionAno()
                End If
                '
                'Cancela Póliza Contable
                If Mid$(modVecFac, 33, 1) = "1" AndAlso Len(strPol) <> 0 Then
                    '
                    'Póliza y cargos y abonos
                    If modStaCnx = "1" Then
                        strDoc = "UPDATE CntPol SET CntPol_Uuid = " & PreparaStr("") & " WHERE CntPol_Clave = " & PreparaStr(strPol)
                        dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCnt)
                        strDatos = strDoc
                        Call Actualiza_datosCnt()
                        dapDoc.Dispose()
                        strDoc = "UPDATE CntCdx SET " & _
                            "CntCdx_Nom = " & PreparaStr("C A N C E L A D O") & " ," & _
                            "CntCdx_Des = " & PreparaStr("C A N C E L A D O") & " ," & _
                            "CntCdx_Deb = " & PreparaStr(0) & " ," & _
                            "CntCdx_Hab = " & PreparaStr(0) & " ," & _
                            "CntCdx_Uuid = " & PreparaStr("") & " " & _
                            "WHERE CntCdx_Clave = " & PreparaStr(strPol)
                        dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCnt)
                        strDatos = strDoc
                        Call Actualiza_datosCnt()
                        dapDoc.Dispose()
                    End If
                End If
                '
                'Elimina poliza contable
                If Mid$(modVecFac, 19, 1) = "1" AndAlso Len(strPol) <> 0 Then
                    'Póliza y cargos y abonos
                    If modStaCnx = "1" Then
                        strDoc = "DELETE CntPol WHERE CntPol_Clave = " & PreparaStr(strPol)
                        dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCnt)
                        strDatos = strDoc
                        Call Actualiza_datosCnt()
                        dapDoc.Dispose()
                        strDoc = "DELETE CntCdx WHERE CntCdx_Clave = " & PreparaStr(strPol)
                        dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCnt)
                        strDatos = strDoc
                        Call Actualiza_datosCnt()
                        dapDoc.Dispose()
                    End If
                End If
                '
                'Borra Cxc
                If modStaCnxCxc = "1" Then
                    ' Each davCdxIns row supplies intFac and strFactura, with 0 or "" when a value
                    ' is missing, and Borrar_Cxc reads both globals.
                    For intI = 0 To davCdxIns.Count - 1
                        Try
                            intFac = davCdxIns(intI).Item("aFol")
                        Catch ex As Exception
                            intFac = 0
                        End Try
                        '
                        'Facturas
                        Try
                            strFactura = davCdxIns(intI).Item("aFac").Trim
                        Catch ex As Exception
                            strFactura = ""
                        End Try
                        Call Borrar_Cxc()
                    Next
                End If
                '
                'Afecta al mes de la factura si no hay conexion
                Call Asignar_mCli()
                If bolFacAnoAnt = True Then
                    modAno = modAnoAnt
                    Call Reasignar_PathPdf()
                End If
                '
                'Copiando archivos pdf y marcando cancelado
                If Mid$(modVecFac, 56, 1) = "1" Then
                    ' The name is path, series, folio, a space, the date as dd-MM-yyyy, a space,
                    ' then the client. The cancelled copy adds "C" after the folio. The original
                    ' is deleted only after the watermarked copy is written, so only that copy
                    ' remains, and failures in either step are ignored.
                    strPdf1 = strPathPdf & mFeSer & mFac & " " & mFec & " " & mCli & ".pdf"
                    strPdf2 = strPathPdf & mFeSer & mFac & "C " & mFec & " " & mCli & ".pdf"
                    strMarcaAgua = strPF & strDirSie & "\Facturación\Logos\Cancelado.png"
                    Try
                        AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
                        Kill(strPdf1)
                    Catch ex As Exception
                    End Try
                    '
                    'Envia email con PDF
                    bolInter = False
                    If Mid$(modVecFac, 59, 1) = "1" Or Mid$(modVecFac, 60, 1) = "1" Then
                        Dim frmEnviando As New frmFac_ManEnviando
                        frmEnviando.Show("Enviando Email...")
                        ' The subject is folio, a space, the date, then mAsuEmi. The watermarked
                        ' copy strPdf2 is attached.
                        bolInter = frmFac_ManEmail2.Enviar_Correo(strEmail1, strEmail2, mFac & " " & mFec & mAsuEmi, mMsgEmi, strPdf2)
                        If bolInter = False Then
                            Beep()
                            MessageBox.Show("Hay problemas con el internet." & Chr(13) & "No se envió el correo electrónico.", "Correo electrónico no enviado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        frmEnviando.Hide()
                    End If
                End If
                '
                'Regresa Conexiones
                If bolFacAnoAnt = True Then
                    ' Puts the PDF path and connection back to the current year before logging and
                    ' reloading.
                    modAno = modAnoAct
                    Call Reasignar_PathPdf()
                    Call Asignar_ConexionAno()
                End If
                '
                'Registra seguridad
                strTipo = "B"
                If bolInter = False Then
                    strActividad = "Baja: Cancelación Recibo electrónico de pago " & txtFac.Text & " " & dtpFec.Text & ", " & txtPrv.Text & " " & lblPrv.Text.Trim & ", " & " - " & _
                    " Problemas con internet."
                Else
                    strActividad = "Baja: Cancelación Recibo electrónico de pago " & txtFac.Text & " " & dtpFec.Text & ", " & txtPrv.Text & " " & lblPrv.Text.Trim & ", " & " - " & _
                    " Notificado por E-mail a " & strEmail1.Trim
                End If
                ' The activity text is cut to its first 200 characters before it is logged.
                If Len(strActividad) > 200 Then
                    strActividad = Mid$(strActividad, 1, 200)
                End If
                Call Registra_seguridad()
                Beep()
                '
                'Retorna estado inicial
                Call Proceso_Inicial()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                ' dapDoc is disposed on every exit path, including after an exception.
                dapDoc.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Swaps characters that Windows forbids in file names, plus . - , and ', for spaces, then
    ''' collapses doubled spaces in one pass. For example, "A.B, C" becomes "A B  C" and then "A B
    ''' C". Three spaces in a row still leave two.
    ''' </summary>
    Private Sub Asignar_mCli()
        Try
            mCli = Replace$(mCli, ".", " ")
            mCli = Replace$(mCli, "-", " ")
            mCli = Replace$(mCli, ",", " ")
            mCli = Replace$(mCli, "'", " ")
            mCli = Replace$(mCli, "\", " ")
            mCli = Replace$(mCli, "/", " ")
            mCli = Replace$(mCli, ":", " ")
            mCli = Replace$(mCli, "*", " ")
            mCli = Replace$(mCli, "?", " ")
            mCli = Replace$(mCli, "<", " ")
            mCli = Replace$(mCli, ">", " ")
            mCli = Replace$(mCli, "|", " ")
            mCli = Replace$(mCli, Chr(34), " ")
            mCli = Replace$(mCli, "  ", " ")
        Catch ex As Exception
        End Try
    End Sub

End Class
