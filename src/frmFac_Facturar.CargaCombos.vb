' Fills the invoicing form's payment, fiscal-regime, usage and relation combo boxes in one of two
' layouts, chosen by a flag character, and holds several of the form's menu and button handlers. A
' password-gated routine rewrites each client's payment form from its old payment-method code. It
' builds SQL text that Actualizar_ForPag passes through the shared strDatos field to
' Actualiza_datos3, which runs it on the already-open cnnBDOpe. A file import first counts the
' lines of a delimited file, then reads it again to look up each key and place quantity and price
' in a grid; both passes use file number 1. Asignar_NomEmpXml derives the company name for the XML
' by removing punctuation and one company-type suffix listed in a text file. Most methods exchange
' data through form fields rather than parameters, so calls must follow the order each caller
' sets.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.IO
Imports ZXing
Imports ZXing.Common
Imports System.Drawing.Imaging


Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "

#End Region



    ''' <summary>
    ''' Chooses between two catalog layouts from the 96th character of modVecFac (Mid is 1-based).
    ''' With "1", each item carries its catalog code before the description (e.g. "03
    ''' Transferencia..."), payment form and method are separate coded lists, and the usage combo is
    ''' shown. Otherwise cmbForPag holds the two single/partial payment choices and cmbMetPag holds
    ''' the payment instruments, while the usage combo is filled but hidden. Each list is cleared
    ''' first, so repeated calls do not duplicate items.
    ''' </summary>
    Private Sub Carga_Combos()
        If Mid(modVecFac, 96, 1) = "1" Then
            cmbForPag.Items.Clear()
            cmbForPag.Items.Add("01 Efectivo")
            cmbForPag.Items.Add("02 Cheque nominativo")
            cmbForPag.Items.Add("03 Transferencia electrónica de fondos")
            cmbForPag.Items.Add("04 Tarjeta de crédito")
            cmbForPag.Items.Add("05 Monedero electrónico")
            cmbForPag.Items.Add("06 Dinero electrónico")
            cmbForPag.Items.Add("08 Vales de despensa")
            cmbForPag.Items.Add("12 Dación en pago")

            cmbForPag.Items.Add("13 Pago por subrogación")
            cmbForPag.Items.Add("14 Pago por consignación")
            cmbForPag.Items.Add("15 Condonación")
            cmbForPag.Items.Add("17 Compensación")
            cmbForPag.Items.Add("23 Novación")
            cmbForPag.Items.Add("24 Confusión")
            cmbForPag.Items.Add("25 Remisión de deuda")
            cmbForPag.Items.Add("26 Prescripción o caducidad")
            cmbForPag.Items.Add("27 A satisfacción del acreedor")
            cmbForPag.Items.Add("28 Tarjeta de débito")
            cmbForPag.Items.Add("29 Tarjeta de servicios")
            cmbForPag.Items.Add("30 Aplicacion de anticipos")
            cmbForPag.Items.Add("99 Por Definir")

            cmbMetPag.Items.Clear()
            cmbMetPag.Items.Add("PUE Pago en una sola exhibición")
            cmbMetPag.Items.Add("PPD Pago en parcialidades o diferido")
            ' In this layout the method list is fixed at two codes, so the button beside it is
            ' hidden; the other layout shows it.
            btnCmbMetPag.Visible = False

            cmbRegFis.Items.Clear()
            cmbRegFis.Items.Add("601 General de Ley Personas Morales")
            cmbRegFis.Items.Add("603 Personas Morales con Fines no Lucrativos")
            cmbRegFis.Items.Add("605 Sueldos y Salarios e Ingresos Asimilables a Salarios")
            cmbRegFis.Items.Add("606 Arrendamiento")
            cmbRegFis.Items.Add("607 Régimen de Enajenacion o Adquisición de Bienes")
            cmbRegFis.Items.Add("608 Demás ingresos")
            cmbRegFis.Items.Add("609 Consolidación")
            cmbRegFis.Items.Add("610 Residentes en el Extranjero sin Establecimiento Permanente en México")
            cmbRegFis.Items.Add("611 Ingresos por Dividendos (socios y accionistas)")
            cmbRegFis.Items.Add("612 Personas Físicas con Actividades Empresariales y Profesionales")
            cmbRegFis.Items.Add("614 Ingresos por intereses")
            cmbRegFis.Items.Add("615 Régimen de los ingresos por obtencion de premios")
            cmbRegFis.Items.Add("616 Sin obligaciones fiscales")
            cmbRegFis.Items.Add("620 Sociedades Cooperativas de Producción que optan por diferir sus ingresos")
            cmbRegFis.Items.Add("621 Incorporación Fiscal")
            cmbRegFis.Items.Add("622 Actividades Agrícolas, Ganaderas, Silvícolas y Pequeras")
            cmbRegFis.Items.Add("623 Opcional para Grupos de Sociedades")
            cmbRegFis.Items.Add("624 Coordinados")
            cmbRegFis.Items.Add("625 Régimen de las Actividades Empresariales con ingresos a través de Plataformas Tecnológicas")
            cmbRegFis.Items.Add("626 Régimen Simplificado de Confianza")


            ' Item order matters here: chkCarPor_CheckedChanged selects index 22, which is "S01
            ' Sin efectos fiscales" (G01–G03 are 0–2, I01–I08 are 3–10, D01–D10 are 11–20, P01 is
            ' 21). Both branches add this list in the same order, so that index holds in either
            ' layout.
            cmbUsoCfdi.Items.Clear()
            cmbUsoCfdi.Items.Add("G01 Adquisición de mercancías")
            cmbUsoCfdi.Items.Add("G02 Devoluciones,descuentos o bonificaciones")
            cmbUsoCfdi.Items.Add("G03 Gastos en general")

            cmbUsoCfdi.Items.Add("I01 Construcciones")
            cmbUsoCfdi.Items.Add("I02 Mobiliario y equipo de oficina por inversiones")
            cmbUsoCfdi.Items.Add("I03 Equipo de transporte")
            cmbUsoCfdi.Items.Add("I04 Equipo de computo y accesorios")
            cmbUsoCfdi.Items.Add("I05 Dados, troquels, moldes, matrices y herramental")
            cmbUsoCfdi.Items.Add("I06 Comunicaciones telefónicas")
            cmbUsoCfdi.Items.Add("I07 Comunicaciones satelitales")
            cmbUsoCfdi.Items.Add("I08 Otra maquinaria y equipo")

            cmbUsoCfdi.Items.Add("D01 Honorarios médicos, dentales y gastos hospitalarios")
            cmbUsoCfdi.Items.Add("D02 Gastos médicos por incapacidad o discapacidad")
            cmbUsoCfdi.Items.Add("D03 Gastos funerales")
            cmbUsoCfdi.Items.Add("D04 Donativos")
            cmbUsoCfdi.Items.Add("D05 Intereses reales efectivamente pagados por créditos hipotecrios (casa habitación")
            cmbUsoCfdi.Items.Add("D06 Aportaciones voluntarias al SAR")
            cmbUsoCfdi.Items.Add("D07 Primas por seguros de gastos médicos")
            cmbUsoCfdi.Items.Add("D08 Gastos de transportación escolar obligatoria")
            cmbUsoCfdi.Items.Add("D09 Depósitos en cuentas para el ahorro, primas que tengan con base planes de pensiones")
            cmbUsoCfdi.Items.Add("D10 Pagos por servicios educativos (colegiaturas)")

            cmbUsoCfdi.Items.Add("P01 Por definir")
            cmbUsoCfdi.Items.Add("S01 Sin efectos fiscales")
            cmbUsoCfdi.Items.Add("CP01 Pagos")
            cmbUsoCfdi.Items.Add("CN01 Nómina")

            cmbUsoCfdi.Visible = True
            lblUsoCfdi.Visible = True
            lblCta.Visible = False
            txtCtaPag.Visible = False
            lblMetPag.Visible = False
            cmbMetPag.Visible = True

            cmbTipRel.Items.Clear()
            cmbTipRel.Items.Add("01 Nota de crédito de los documentos relacionados")
            cmbTipRel.Items.Add("02 Nota de débito de los documentos relacionados")
            cmbTipRel.Items.Add("03 Devolución de mercancía sobre facturas o trslados previos")
            cmbTipRel.Items.Add("04 Sustitucion de los CFDI previos")
            cmbTipRel.Items.Add("05 Traslados de mercancías facturados previamente")
            cmbTipRel.Items.Add("06 Factura generada por los traslados previos")
            cmbTipRel.Items.Add("07 CFDI por aplicación de anticipo")
            cmbTipRel.Items.Add("08 Factura generada por pagos en parcialidades")
            cmbTipRel.Items.Add("09 Factura generada por pagos diferidos")
        Else

            cmbRegFis.Items.Clear()
            cmbRegFis.Items.Add("GENERAL DE LEY PERSONAS MORALES")
            cmbRegFis.Items.Add("REGIMEN OPCIONAL PARA GRUPOS DE SOCIEDADES")
            cmbRegFis.Items.Add("DE LOS COORDINADOS DE AUTOTRANSPORTE")
            cmbRegFis.Items.Add("ACTIVIDADES AFRICOLAS, GANADERAS")
            cmbRegFis.Items.Add("PERSONAS MORALES CON FINES NO LUCRATIVOS")
            cmbRegFis.Items.Add("SUELDOS Y SALARIOS")
            cmbRegFis.Items.Add("ACTIVIDADES EMPRESARIALES Y PROFESIONALES")
            cmbRegFis.Items.Add("INCORPORACION FISCAL")

            cmbForPag.Items.Clear()
            cmbForPag.Items.Add("PAGO EN UNA SOLA EXHIBICION")
            cmbForPag.Items.Add("PAGO EN PARCIALIDADES")

            cmbMetPag.Items.Clear()
            cmbMetPag.Items.Add("Efectivo")
            cmbMetPag.Items.Add("Tarjeta de Crédito")
            cmbMetPag.Items.Add("Tarjeta de Débito")
            cmbMetPag.Items.Add("Cheque nominativo")
            cmbMetPag.Items.Add("Transferencia electrónica de fondos")
            cmbMetPag.Items.Add("Tarjeta de Servicio")
            cmbMetPag.Items.Add("Otros")
            cmbMetPag.Items.Add("Monedero Electrónico")
            cmbMetPag.Items.Add("Dinero electrónico")
            cmbMetPag.Items.Add("Vales de despensa")
            btnCmbMetPag.Visible = True

            ' The usage list is still loaded while hidden, so index-based selections such as the
            ' one in chkCarPor_CheckedChanged do not fail in this layout.
            cmbUsoCfdi.Visible = False
            lblUsoCfdi.Visible = False
            cmbUsoCfdi.Items.Clear()
            cmbUsoCfdi.Items.Add("G01 Adquisición de mercancías")
            cmbUsoCfdi.Items.Add("G02 Devoluciones,descuentos o bonificaciones")
            cmbUsoCfdi.Items.Add("G03 Gastos en general")

            cmbUsoCfdi.Items.Add("I01 Construcciones")
            cmbUsoCfdi.Items.Add("I02 Mobiliario y equipo de oficina por inversiones")
            cmbUsoCfdi.Items.Add("I03 Equipo de transporte")
            cmbUsoCfdi.Items.Add("I04 Equipo de computo y accesorios")
            cmbUsoCfdi.Items.Add("I05 Dados, troquels, moldes, matrices y herramental")
            cmbUsoCfdi.Items.Add("I06 Comunicaciones telefónicas")
            cmbUsoCfdi.Items.Add("I07 Comunicaciones satelitales")
            cmbUsoCfdi.Items.Add("I08 Otra maquinaria y equipo")

            cmbUsoCfdi.Items.Add("D01 Honorarios médicos, dentales y gastos hospitalarios")
            cmbUsoCfdi.Items.Add("D02 Gastos médicos por incapacidad o discapacidad")
            cmbUsoCfdi.Items.Add("D03 Gastos funerales")
            cmbUsoCfdi.Items.Add("D04 Donativos")
            cmbUsoCfdi.Items.Add("D05 Intereses reales efectivamente pagados por créditos hipotecrios (casa habitación")
            cmbUsoCfdi.Items.Add("D06 Aportaciones voluntarias al SAR")
            cmbUsoCfdi.Items.Add("D07 Primas por seguros de gastos médicos")
            cmbUsoCfdi.Items.Add("D08 Gastos de transportación escolar obligatoria")
            cmbUsoCfdi.Items.Add("D09 Depósitos en cuentas para el ahorro, primas que tengan con base planes de pensiones")
            cmbUsoCfdi.Items.Add("D10 Pagos por servicios educativos (colegiaturas)")

            cmbUsoCfdi.Items.Add("P01 Por definir")
            cmbUsoCfdi.Items.Add("S01 Sin efectos fiscales")
            cmbUsoCfdi.Items.Add("CP01 Pagos")
            cmbUsoCfdi.Items.Add("CN01 Nómina")

            cmbTipRel.Items.Clear()
            cmbTipRel.Items.Add("01 Nota de crédito de los documentos relacionados")
            cmbTipRel.Items.Add("02 Nota de débito de los documentos relacionados")
            cmbTipRel.Items.Add("03 Devolución de mercancía sobre facturas o trslados previos")
            cmbTipRel.Items.Add("04 Sustitucion de los CFDI previos")
            cmbTipRel.Items.Add("05 Traslados de mercancías facturados previamente")
            cmbTipRel.Items.Add("06 Factura generada por los traslados previos")
            cmbTipRel.Items.Add("07 CFDI por aplicación de anticipo")
            cmbTipRel.Items.Add("08 Factura generada por pagos en parcialidades")
            cmbTipRel.Items.Add("09 Factura generada por pagos diferidos")
        End If
    End Sub

    ''' <summary>
    ''' After a password matching the ClaveAccesoFormasPago setting and a confirmation that defaults
    ''' to No, converts every client's stored payment-method code into a payment-form code and
    ''' writes it back. A wrong password sets bolPsw to False and stops before any database work.
    ''' </summary>
    Private Sub PicLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        strPsw = InputBox("Para uso exclusivo de Sistemas Delta...", "Clave de acceso...")
        If strPsw <> My.Settings.ClaveAccesoFormasPago Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolPsw = False
            Exit Sub
        End If

        ' The warning against rerunning matters because each update also writes 0 into
        ' OpeCli_MetPag for the client.
        Respuesta = MessageBox.Show("¿ Desea actualizar formas de pago de clientes a versión 3.3    ?" & Chr(13) & "Nota: Si ya ejecutó este proceso, no lo vuelva a hacer!!!." & Chr(13) & Chr(13) & "Confirmar...", "Actualizar formas de pago asignadas a clientes...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If Respuesta = MsgBoxResult.Yes Then
            ' Leer_Clientes is called before the loop reads davCli row by row. The connection
            ' opened here stays open for every UPDATE that Actualiza_datos3 issues.
            Leer_Clientes()
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            For intI = 0 To davCli.Count - 1
                Try
                    ' A row whose key cannot be read uses an empty key instead of stopping the
                    ' loop.
                    strClave = CType(davCli(intI)("aCve"), String)
                Catch ex As Exception
                    strClave = ""
                End Try


                Try
                    ' An unreadable method counts as code 0, which the mapping below turns into
                    ' payment form 0.
                    intMetPagX = CType(davCli(intI)("aMetPag"), String)
                Catch ex As Exception
                    intMetPagX = CType(0, String)
                End Try
                ' Maps old method codes to payment-form codes; e.g. a client with method 2 gets
                ' form 17, and one with method 7 gets form 4. Codes 0–9 each have their own
                ' mapping, and any other value falls to 20. The result is left in intForPagX for
                ' Actualizar_ForPag.
                Select Case intMetPagX
                    Case CType(0, String) : intForPagX = CType(0, String)
                    Case CType(1, String) : intForPagX = CType(3, String)
                    Case CType(2, String) : intForPagX = CType(17, String)
                    Case CType(3, String) : intForPagX = CType(1, String)
                    Case CType(4, String) : intForPagX = CType(2, String)
                    Case CType(5, String) : intForPagX = CType(18, String)
                    Case CType(6, String) : intForPagX = CType(20, String)
                    Case CType(7, String) : intForPagX = CType(4, String)
                    Case CType(8, String) : intForPagX = CType(5, String)
                    Case CType(9, String) : intForPagX = CType(6, String)
                    Case Else : intForPagX = CType(20, String)
                End Select

                ' Reads strClave and intForPagX from the fields set just above, so those
                ' assignments must come before this call.
                Actualizar_ForPag()
            Next

            ' Closed only after the whole loop; a failed UPDATE for one client is reported by
            ' Actualiza_datos3, and the loop moves on to the next client.
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
            Beep()
            MessageBox.Show("Formas de pago actualizadas versión 3.3...", "Fin e proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub
    ''' <summary>
    ''' Builds the UPDATE text for one client from the shared strClave and intForPagX, wrapping each
    ''' value with PreparaStr, and hands the text to Actualiza_datos3 through strDatos.
    ''' </summary>
    Private Sub Actualizar_ForPag()
        strDoc = "UPDATE OpeCli SET OpeCli_ForPag = " & _
               PreparaStr(intForPagX) & " ,OpeCli_MetPag = " & PreparaStr(CStr(0)) & " WHERE OpeCli_Cve = " & PreparaStr(strClave)
        dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
        strDatos = strDoc
        Actualiza_datos3()

        dapDoc.Dispose()
    End Sub
    ''' <summary>
    ''' Runs whatever SQL is in strDatos against cnnBDOpe, which the caller must have opened. Errors
    ''' are shown in a message box and swallowed, so callers continue. The Finally disposes the
    ''' command whether or not it ran.
    ''' </summary>
    Private Sub Actualiza_datos3()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the invoice lookup dialog modally and, after it closes, copies modStrFactura into
    ''' txtFacCxc. An empty value leaves the box as it was and only focuses it. mRecEle is reset to
    ''' 0 before the dialog opens.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor  'PONE EL CURSOR EN OCUPADO
        mRecEle = 0
        Dim frmNew As New frmFac_ConsultarFacturas
        frmNew.ShowDialog()
        If modStrFactura = "" Then
            txtFacCxc.Focus()
        Else
            Me.txtFacCxc.Text = modStrFactura
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default  'PONE EL CURSOR EN NORMAL
    End Sub

    ''' <summary>
    ''' Imports rows from a delimited .dat file into the grid. Each line's first field is a key
    ''' looked up by Leer_InsumoExp, and only lines whose key exists add a row, with quantity from
    ''' field 3 and unit price from field 4 (zero-based).
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click

        strArch = ""

        opfExplorador.Reset()                        'ASIGNA PROPIEDADES DEL EXPLORADOR
        opfExplorador.InitialDirectory = mPathExp

        opfExplorador.Filter = "key files (*.dat)|*.dat"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        If opfExplorador.ShowDialog() = DialogResult.OK Then   'MUESTRA EXPLORADOR PARA SELECCIONAR ARCHIVO
            strArch = opfExplorador.FileName.Trim
        End If

        If strArch = "" Then Exit Sub

        ' Counts lines first so the progress bar gets its maximum. It opens and closes file number
        ' 1 itself, which must be free again before the FileOpen below.
        Calcular_Registros()   'CALCULA CANTIDAD DE INSUMOS A IMPORTAR

        'Abre el archivo
        Try
            ' File number 1 is shared with Calcular_Registros, so the two must not overlap.
            FileOpen(1, strArch, OpenMode.Input)
        Catch SysExc As Exception
            Beep()
            MessageBox.Show(SysExc.Message.ToString)
            Exit Sub
        End Try
        Try
        cnnBDInsExp.ConnectionString = modstrcnnBDOpe    'DATOS DE CONEXION
        cnnBDInsExp.Open()

        'Lee el archivo
        intMax = intK
        Parametros_ProgressBar()

        ' Each line advances the bar one step, matching the count left in intK.
        Do Until EOF(1)
            PBar1.PerformStep()

            'carga el contenido del archivo dentro de la variable
            strLinea = LineInput(1)

            ' Quotes are removed after trimming. A blank line becomes the text "NULL", so it is
            ' looked up under that key and, having one field, gets quantity and price 0 if found.
            strLinea = EliminaComillas(CType(strLinea.Trim, String)).Trim

            Dim strArrayX() As String = Split(strLinea, strDelim)

            Try
                strClaveIns = strArrayX(0)   'CLAVE DE LA CUENTA
            Catch ex As Exception
                strClaveIns = ""
            End Try

            Leer_InsumoExp()

            If bolExisteIns = True Then
                Try
                    ' A missing or non-numeric field gives 0 instead of ending the import; e.g.
                    ' with strDelim a comma, the line "A1,x,y,3,12" yields quantity 3 and unit
                    ' price 12.
                    decCan = CDec(strArrayX(3))
                Catch ex As Exception
                    decCan = CDec("0")
                End Try
                Try
                    decUni = CDec(strArrayX(4))
                Catch ex As Exception
                    decUni = CDec("0")
                End Try
                Registra_EnGridExp()
            End If
        Loop
        Finally
        'Dejar de usar el archivo
        cnnBDInsExp.Close()
        ' These run from the Finally, so the connection, progress bar and file are released even
        ' when a lookup or grid insert throws.
        cnnBDInsExp.Dispose()
        PBar1.Visible = False
        FileClose(1)
        End Try

    End Sub

    ''' <summary>
    ''' Counts the lines of strArch into intK by reading to the end of the file. If the file cannot
    ''' be opened, it shows the error and leaves intK as it was.
    ''' </summary>
    Private Sub Calcular_Registros()
        Try
            FileOpen(1, strArch, OpenMode.Input)
        Catch SysExc As Exception
            Beep()
            MessageBox.Show(SysExc.Message.ToString)
            Exit Sub
        End Try

        'Lee el archivo
        intK = 0
        Do Until EOF(1)
            strLinea = LineInput(1)
            intK = intK + 1
        Loop
        'Dejar de usar el archivo
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Returns the text "NULL" for blank input; otherwise returns the input with every apostrophe
    ''' removed and trimmed, e.g. "L'AVE " gives "LAVE".
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If
        EliminaComillas = Replace(strValor, "'", "").Trim
        Return EliminaComillas

    End Function

    ''' <summary>
    ''' Checking the box selects usage index 22 ("S01 Sin efectos fiscales" in the list Carga_Combos
    ''' loads) and shows the Carta Porte button and error-list menu. Unchecking hides them but
    ''' leaves the usage selection unchanged. The list must already hold at least 23 items, or
    ''' setting the index throws.
    ''' </summary>
    Private Sub chkCarPor_CheckedChanged(sender As Object, e As EventArgs) Handles chkCarPor.CheckedChanged
        Select Case chkCarPor.Checked
            Case True
                cmbUsoCfdi.SelectedIndex = 22
                CartaPorteToolStripButton1.Visible = True
                ListaDeErroresCartaPorteToolStripMenuItem.Visible = True
            Case False
                CartaPorteToolStripButton1.Visible = False
                ListaDeErroresCartaPorteToolStripMenuItem.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Builds strNomEmpXml from strNombreEmpresa: uppercased, with periods and commas removed
    ''' unless chkNo is checked, then with one company-type suffix from SocMerc.txt removed.
    ''' strNombreEmpresa itself is uppercased in place.
    ''' </summary>
    Private Sub Asignar_NomEmpXml()
        strNombreEmpresa = strNombreEmpresa.ToUpper

        If chkNo.Checked = False Then
            strNomEmpXml = Replace(strNombreEmpresa, ".", "")
            strNomEmpXml = Replace(strNomEmpXml, ",", "")
        Else
            strNomEmpXml = strNombreEmpresa
        End If

        ' The trailing space lets a suffix at the very end of the name match the space-padded
        ' pattern built below.
        If strNomEmpXml.EndsWith(" ") = False Then
            strNomEmpXml = strNomEmpXml & " "
        End If

        Try
            ' strNomEmpA keeps the name before suffix removal, so the loop can tell when an entry
            ' has matched.
            strNomEmpA = strNomEmpXml
        Catch ex As Exception
            strNomEmpA = ""
        End Try

        Dim intF As Integer
        Dim razonesSociales() As String
        Dim razonSocial As String

        Dim listaRazonesSociales As New List(Of String)

        ' The file is looked for on the drive of the current directory (the first two characters
        ' of CurDir, e.g. "C:"). Without it, the name is only trimmed.
        If File.Exists(Mid(CurDir, 1, 2) + "\SierraDocs\SocMerc.txt") = False Then
            strNomEmpXml = strNomEmpXml.Trim
            Exit Sub
        End If

        razonesSociales = File.ReadAllLines(Mid(CurDir, 1, 2) + "\SierraDocs\SocMerc.txt")

        listaRazonesSociales.AddRange(razonesSociales)
        ' Entries are ordered by CompararPorLongitud before matching, and the first one that
        ' matches wins, so this order decides which suffix is removed when several fit.
        listaRazonesSociales.Sort(AddressOf CompararPorLongitud)

        For Each razonSocial In listaRazonesSociales
            ' Each entry is padded to " ENTRY " so it matches only as whole words. E.g. "ACME SA
            ' DE CV " with entry "SA DE CV" finds " SA DE CV " at index 4, replaces those 10
            ' characters with one space and trims, leaving "ACME".
            strLinea = razonSocial.ToUpper.TrimEnd

            If strLinea.EndsWith(" ") = False Then
                strLinea = strLinea + " "
            End If

            If strLinea.StartsWith(" ") = False Then
                strLinea = " " + strLinea
            End If

            ' LastIndexOf targets the last occurrence, so the same text appearing earlier in the
            ' name is kept.
            intF = strNomEmpXml.LastIndexOf(strLinea)
            If intF <> -1 Then
                strNomEmpXml = strNomEmpXml.Remove(intF, strLinea.Length).Insert(intF, " ").TrimEnd
            End If

            ' Stops after the first removal. If no entry matches, the loop ends with the trailing
            ' space added above still on strNomEmpXml.
            If strNomEmpXml <> strNomEmpA Then
                Exit Sub
            End If
        Next
    End Sub

End Class
