Imports System.Windows.Forms.MessageBoxButtons
Imports System.Windows.Forms.MessageBoxIcon
Imports System.Windows.Forms.MessageBoxDefaultButton
Imports System.Windows.Forms.DialogResult
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.IO ' Para acceder a clases de entrada y salida de archivos
Imports SF_ConectorWS_TypeLib
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml
Imports System.Diagnostics.Process
Partial Public Class frmFac_ReimprimeFactura
    Inherits System.Windows.Forms.Form

    'Movimientos: 19-ene-08


    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Dim f As frmFac_ImpReportes


        ' Cambio de fecha 21-dic-07
        Try

            ' With no row selected or an empty view the lookup throws, and the document is then
            ' treated as an invoice ("F").
            strTipo = Me.davDoc.Item(Me.grdDoc.CurrentRowIndex).Item("aTip").ToString.Trim

        Catch ex As Exception
            strTipo = "F"

        End Try
        '          The source for this item is Me.davDoc
        '          The DisplayMember for this item is aTip

        ' Mensaje de confirmación????
        If mTipoFac = "6" Then
            ' Type "6" stops here, before the prompt and before any module variable is changed.
            MessageBox.Show("Factura de Traslado y/o Carta Porte, Opcion en desarrollo")
            Exit Sub
        End If

        ' Valida opción basado en tipo
        If strTipo = "N" Then ' Es nota de crédito ?
            mBolNotaDeCredito = True
            Respuesta = MessageBox.Show("Desea reimprimir la nota de crédito " & Trim(txtFac.Text) & " del " & Trim(dtpFec.Text) & Chr(13) & Trim(txtPrv.Text) & " " & Trim(lblPrv.Text), "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        Else
            mBolNotaDeCredito = False
            Respuesta = MessageBox.Show("Desea reimprimir la factura " & Trim(txtFac.Text) & " del " & Trim(dtpFec.Text) & Chr(13) & Trim(txtPrv.Text) & " " & Trim(lblPrv.Text), "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        End If

        ' No is the default button, so pressing Enter cancels.
        If Respuesta = MsgBoxResult.Yes Then
            'Nuevas variables que son afectadas por estas dos rutinas, aunque no se está mostrando pantalla
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor ' Convierte el puntero en un reloj de arena
            If radP.Checked Then modMoneda = "PESOS" Else modMoneda = "DOLARES"
            modDecIva = decTotIva
            If chkIva.Checked Then
                modDecPorIva = 0
            Else
                Try
                    modDecPorIva = CDec(lblIva.Text)
                Catch ex As Exception
                    modDecPorIva = 0
                End Try
            End If

            modAloDes = lblAlm.Text
            modStaRei = "R"  ' Indica si se está reimprimendo una factura

            modClavePol = ""
            modClavePol = lblPol.Text

            ' CAMBIOS POR LABOR SOCIAL   20/08/2007
            mCtaPag = "0000"
            mLeyenda = ""

            mTipFacRep = mTipoFac

            ' 31-ago-07 ---- Nuevas variables que son afectadas por estas dos rutinas, aunque no se está mostrando pantalla
            modDecPorIva = decPorcIva
            modDecIva = decTotIva
            'Fin código 31-ago-07 ----

            If txtPrv.Text = modCliPub Then
                modRep = 37
            ElseIf Mid(modVecFac, 56, 1) = "1" Then
                mFeFol = txtFac.Text.Trim
                modRep = 72
            Else
                modRep = 27
            End If


            mMail = ""
            mNomPac = ""

            ' Fecha: 12-abr-08
            ' Identifica nombre del PAC
            If Mid(modVecFac, 64, 1) = "1" Then  ' Facturas electrónicas
                ' An mNumPac other than 0, 1 or 2 leaves mNomPac empty.
                Select Case mNumPac
                    Case 0
                        mNomPac = "Solución Factible"
                    Case 1
                        mNomPac = "Buzón Fiscal"
                    Case 2
                        mNomPac = "Edicom"
                End Select
            End If

            ' CBool accepts any numeric character, so a nonzero value enters this block, but the
            ' TXT line and QRCode.exe run only for exactly "1". A non-numeric character, or a
            ' modVecFac shorter than 64 characters (Mid then returns ""), raises an exception here
            ' that nothing catches.
            If CBool(Mid(modVecFac, 64, 1)) Then ' Para generar archivo txt con linea QRCode
                strLinea = mQrcode
                If Mid(modVecFac, 64, 1) = "1" Then
                    ' File number 1 is opened for Output, so the QR text file is overwritten on
                    ' every reprint.
                    FileOpen(1, modPathBmp & "\" & modQrCodeTxt, OpenMode.Output, , )
                    Print(1, strLinea)
                    FileClose(1)

                    Try ' Código para generar archivo bmp tipo QRCode
                        proLoc = New Process
                        proLoc.StartInfo.FileName = strPf & strDirSie & "\Facturación\QRCode.exe"
                        proLoc.StartInfo.Arguments = mQrcode
                        proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                        proLoc.Start()
                        ' Waiting for QRCode.exe to exit keeps the next steps from running before
                        ' it has finished. The UI thread is blocked until then.
                        proLoc.WaitForExit()
                        proLoc.Close()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
                Carga_RegsFactura()

                ' The three connections are opened once for the whole loop and are closed and
                ' disposed when the loop ends, also if it stops with an error.
                Try
                cnnBDCveSat.ConnectionString = modstrcnnBDOpe
                cnnBDCveSat.Open()

                cnnBDUniSat.ConnectionString = modstrcnnBDOpe
                cnnBDUniSat.Open()

                cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
                cnnBDOpeIva.Open()

                mTipoDeComprobante = ""
                mMail = ""
                If strEmail <> "" Then
                    mMail = "Documento PDF y XML enviado a: " & strEmail
                End If

                ' Header fields come from the first row only. When a column is missing or null,
                ' Trim fails and the fixed default in each Catch is used instead.
                If davCdxIns.Count > 0 Then

                    mTipoDeComprobante = "I  Ingreso"

                    Try
                        strMon = davCdxIns.Item(0).Item("aMon").Trim()
                    Catch ex As Exception
                        strMon = "0"
                    End Try

                    If strMon = False Then
                        modMoneda = "MXN  Peso Mexicano"
                    Else
                        modMoneda = "USD  Dólar americano"
                    End If

                    Try
                        mRegFis = davCdxIns.Item(0).Item("aRegFis").Trim()
                    Catch ex As Exception
                        mRegFis = "601 General de Ley Personas Morales"
                    End Try

                    Try
                        mMetPag = davCdxIns.Item(0).Item("aMetPag").Trim()
                    Catch ex As Exception
                        mMetPag = "PPD Pago en parcialidades o diferido"
                    End Try
                    mMetPagDes = mMetPag

                    Try
                        mForPag = davCdxIns.Item(0).Item("aForPag").Trim()
                    Catch ex As Exception
                        mForPag = "03 Transferencia electrónica de fondos"
                    End Try

                    Try
                        mCtaPag = davCdxIns.Item(0).Item("aCtaPag").Trim()
                    Catch ex As Exception
                        mCtaPag = "G03 Gastos en general"
                    End Try

                    'Se dejó mLugExp con el número de la sucursa solamente y se preserva el LugExp en la sigdte variable
                    mLugExp2 = mLugExp
                    ' From here on mLugExp holds modCodPos. The earlier value is kept in mLugExp2.
                    mLugExp = modCodPos

                End If

                For Me.intJ = 0 To davCdxIns.Count - 1

                    'Captura, valida y envía a grid clave unidad SAT para obtenre su descripcion
                    strCveSat = davCdxIns.Item(intJ).Item("aCveSat") ' Código SAT
                    Call Leer_CveSat()
                    ' strDesc is shared by both lookups, so it has to be read right after each
                    ' call, before the next lookup overwrites it.
                    davCdxIns.Item(intJ).Item("aDesCveSat") = "Clave producto: " & strCveSat & "  " & strDesc
                    strUniSat = davCdxIns.Item(intJ).Item("aUniSat") '  Unidad Sat
                    Call Leer_UniSat()
                    davCdxIns.Item(intJ).Item("aDesUniSat") = "Clave unidad: " & strUniSat & "  " & strDesc


                    'Define constantes de arreglo fac
                    davCdxIns.Item(intJ).Item("aTraslados") = "Impuestos Trasladados:"
                    ' "##0.00" has no thousands separator. 1234.5 prints as "1234.50" and 0.5 as
                    ' "0.50".
                    davCdxIns.Item(intJ).Item("aBase") = "Base: " & Strings.Format(davCdxIns.Item(intJ).Item("aExt"), "##0.00").ToString()
                    davCdxIns.Item(intJ).Item("aImpuesto") = "Impuesto:  002  IVA"
                    davCdxIns.Item(intJ).Item("aTipoFactor") = "Tipo de factor:  Tasa"

                    'Captura y calcula el % de IVA a partir de la tabla y su
                    strTabIva = davCdxIns.Item(intJ).Item("aTiv")
                    Call Leer_PorcIva()

                    '% de IVA de la tabla del renglón (strTabIva), no el del documento
                    davCdxIns.Item(intJ).Item("aTasaOCuota") = "Tasa/Cuota:  " & Strings.Format(decPorcIva / 100, "0.000000").ToString()
                    davCdxIns.Item(intJ).Item("aImporte") = "Importe:  " & Strings.Format(davCdxIns.Item(intJ).Item("aIva"), "##0.00").ToString()


                Next
                Finally
                cnnBDCveSat.Close()
                cnnBDCveSat.Dispose()
                cnnBDUniSat.Close()
                cnnBDUniSat.Dispose()
                cnnBDOpeIva.Close()
                cnnBDOpeIva.Dispose()
                End Try

                'Movimiento 21-jul2010, Antes se limpiaba mQrcode y aquí se decarga el archivo web y se carga al sistema con get_WebQrCode()
                mQrcode = mQrcode ' 21-jul2010, ya no regresa la url
                Call Crear_QrImage(mQrcode)
                Call Cargar_Imagen()

            End If 'Termina código factura electrónica
            ' Fin código factura electrónica


            mFac = txtFac.Text.Trim
            mCli = lblPrv.Text.Trim
            mRei = "1"
            ' CDate parses the label text with the current culture. The output always has
            ' two-digit day and month.
            mFec = Strings.Format(CDate(dtpFec.Text), "dd-MM-yyyy").ToString ' Local


            ' 27-nov-2017 ??
            If chkXml.Checked AndAlso Mid(modVecFac, 64, 1) <> "1" Then
                ' Pinta el documento 
                If Mid(modVecFac, 56, 1) = "1" Then ' Para determinar si genera XML
                    Call Leer_Factura() ' Pinta documento
                    Call AsignarCampos_FacElec()
                    ' The key comes from the grid's current row. The lookup is not inside a Try
                    ' here, so it must have a valid row.
                    strClave = Me.davDoc.Item(Me.grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
                    Call Actualizar_SelloDig()
                    MessageBox.Show("Documento XML creado " & Chr(13) & mFeSer & mFac & " " & mFec & " " & mCli & ".xml", "XML creado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If


            'Con calculo de iva para dolares
            If radD.Checked Then
                ' This conversion runs after the XML block, so any XML built above uses the
                ' amounts as they were before the conversion to dollars.
                Convierte_a_Dolares()
                'modMoneda es un string y no un boolean
            End If


            ' Codigo para incluir factuarcion electronica
            mTipRel = ""
            mUuidRel = ""
            mPoliza = ""

            '****  Agregado 18-dic-07  ****
            '****  De pasar parametros a variables públicas  ****
            modDataView = davCdxIns 'copiado ok - se pasa fuente (ok) el dataview a reportes
            ' With chkNoImp checked the preview is skipped, but mRei is still reset and the
            ' activity is still logged.
            If chkNoImp.Checked = False Then
                mBolSoloGrabar = False
                f = New frmFac_ImpReportes
                f.ShowDialog()
            End If
            '****   ****
            mRei = "0"
            Cursor.Current = System.Windows.Forms.Cursors.Default ' Convierte el puntero en estándar

            ' strTipo is set to "R" before logging, so the document type read at the start is no
            ' longer kept after this point.
            strTipo = "R"

            ' Protección Agregado 4-abr-07
            If chkXml.Checked Then
                strActividad = "Reporte: Reimprime factura " & txtFac.Text & " " & dtpFec.Text & " XML  " & Me.txtPrv.Text & " " & Me.lblPrv.Text.Trim
            Else
                strActividad = "Reporte: Reimprime factura " & txtFac.Text & " " & dtpFec.Text & "  " & Me.txtPrv.Text & " " & Me.lblPrv.Text.Trim
            End If
            Registra_seguridad()
        End If


    End Sub

    Private Sub CalcularToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor ' Convierte el putero
        Call Carga_Subtotal()
        Call Procesa_grid()
        Call Exhibe_Factura()
        Cursor.Current = System.Windows.Forms.Cursors.Default ' Convierte el puntero en estándar
    End Sub

    Private Sub ConsultarPdfToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPdfToolStripButton.Click

        ' Consulta el archivo pdf
        Me.opfExplorador.Reset()   'Restablece la ruta
        Me.opfExplorador.InitialDirectory = mPathPdf    ' Asigna directorio inicial
        Me.opfExplorador.Filter = "key files (*.pdf)|*.pdf"   ' Filtra archivos
        Me.opfExplorador.FilterIndex = 2    ' Especifica filtro como segundo elemento
        Me.opfExplorador.RestoreDirectory = True   ' Restaura directorio si el usuario ha cambiado
        If Me.opfExplorador.ShowDialog() = System.Windows.Forms.DialogResult.OK Then  ' Despliega cuadro de diálogo
            ' The file is opened only to confirm it can be read, then closed before it is
            ' launched.
            Me.stmRuta = Me.opfExplorador.OpenFile()   ' Lee el archivo seleccionado
            If Not (Me.stmRuta Is Nothing) Then     ' Prueba que tenga acceso al archivo
                ' Inserta el código que le permita usar el archivo
                Me.strPdf = Me.opfExplorador.FileName.Trim     ' Almacena directorio en una variable pública
                Me.stmRuta.Close()      ' Cierra archivo
                Try ' Genera la impresión del documento
                    Me.proProc = New System.Diagnostics.Process
                    ' Starting the PDF by its file name uses the program associated with .pdf.
                    ' Close releases the handle without waiting.
                    Me.proProc.StartInfo.FileName = strPdf
                    Me.proProc.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
                    Me.proProc.Start()
                    Me.proProc.Close()

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            End If
        End If

    End Sub

    Private Sub InformeToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InformeToolStripButton1.Click
        ' The month name and modAno are joined with no separator.
        Respuesta = MessageBox.Show("Desea imprimir el" & Chr(13) & "Informe Mensual de Comprobantes Emitidos de " & Me.cmbMes.SelectedItem & modAno & " ?" & "", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor ' Convierte el puntero en un reloj de arena

            If Me.radP.Checked Then modMoneda = "PESOS" Else modMoneda = "DOLARES"
            modDecIva = decTotIva
            If Me.chkIva.Checked Then
                modDecPorIva = 0
            Else
                Try
                    modDecPorIva = CDec(Me.lblIva.Text)
                Catch ex As Exception
                    modDecPorIva = 0
                End Try
            End If
            modAloDes = lblAlm.Text   ' Almacen
            modStaRei = "R" ' indica si se reimprimen facturas


            modClavePol = ""
            modClavePol = lblPol.Text

            ' The monthly report uses 74, or 37 for the public customer.
            If txtPrv.Text = modCliPub Then
                modRep = 37
            Else
                mFeFol = txtFac.Text.Trim
                modRep = 74
            End If

            ' Order matters: the temporary table is filled, turned into views and filtered before
            ' davInf is counted.
            Call Carga_InfMes() ' Llena la tabla agregando los comprobantes a la tabla temporal para poder mostrarlos

            ' Pasa tablas a vistas
            Call Carga_Vista()

            ' Filtra las facturas electrónicas
            Call Ejecuta_FiltroFe()

            If davInf.Count > 0 Then
                Call Crear_ArchivoTxt() ' Determina si genera archivos Txt para la impresora electrónica
                ' mMesFe is assigned after Crear_ArchivoTxt has already run.
                mMesFe = cmbMes.SelectedItem & modAno ' Variables para construir el nombre del archivo TXT
                If davInf.Count > 0 Then  ' Verifica que al menos haya un registro para desplegar
                    modDataView = davInf  ' Define el dataview que se va a pasar a impresion
                    Dim f As New frmFac_ImpReportes
                    f.ShowDialog()
                End If
                ' The cursor is reset only when there are documents to show. On the empty-month
                ' path it keeps the wait cursor.
                Cursor.Current = System.Windows.Forms.Cursors.Default ' Convierte el puntero en estándar

                strTipo = "R"
                strActividad = "Reporte: Informe Mensual Fact Elec del " & Me.cmbMes.SelectedItem & modAno
                Registra_seguridad()
            Else
                MessageBox.Show("No hay facturas en este período...", "No hay facturas...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If

    End Sub

    Private Sub ExhibirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExhibirToolStripButton.Click
        ' Consulta el archivo TXT
        Me.opfExplorador.Reset()   'Restablece la ruta
        Me.opfExplorador.InitialDirectory = mPathImce    ' Asigna directorio inicial
        Me.opfExplorador.Filter = "key files (*.txt)|*.txt"   ' Filtra archivos
        Me.opfExplorador.FilterIndex = 2    ' Especifica filtro como segundo elemento
        Me.opfExplorador.RestoreDirectory = True   ' Restaura directorio si el usuario ha cambiado

        If Me.opfExplorador.ShowDialog() = System.Windows.Forms.DialogResult.OK Then  ' Despliega cuadro de diálogo
            Me.stmRuta = Me.opfExplorador.OpenFile()   ' Lee el archivo seleccionado
            If Not (Me.stmRuta Is Nothing) Then     ' Prueba que tenga acceso al archivo
                ' Inserta el código que le permita usar el archivo
                Me.strTxt = Me.opfExplorador.FileName.Trim     ' Almacena directorio en una variable pública
                Me.stmRuta.Close()      ' Cierra archivo
                Try ' Genera la impresión del documento
                    Me.proProc = New System.Diagnostics.Process
                    Me.proProc.StartInfo.FileName = strPf & strDirUti & "\notepad.exe"
                    Me.proProc.StartInfo.Arguments = strTxt
                    Me.proProc.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
                    Me.proProc.Start()
                    ' Execution waits here until Notepad is closed.
                    Me.proProc.WaitForExit()
                    Me.proProc.Close()

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            End If
        End If

    End Sub
End Class
