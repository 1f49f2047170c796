' Handles the lookups and picklists behind the general data form: city, bank, SAT bank and type
' searches, the payment, tax-regime and CFDI-use combo boxes, and the checks that turn the
' accounting and receivables interfaces on or off. The search handlers open a modal dialog and
' read the chosen key back from a shared field such as modClaveCiudad, mCveBan or mCveBcoSat. Read
' routines and combo loaders pass their inputs and results through form-level fields, so those
' fields must be set before the call and read right after it. Several choices depend on single
' characters of the flag strings modVecFac and modVecAud.
Imports System.Data.SqlClient

Partial Public Class frmFac_ManDatGrl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the city whose key is in modCveCiu and puts its three description columns into
    ''' modCiu, modEdo and modPai. bolExisteRegistro is True only when a row was read. If no row
    ''' matches, the three fields keep whatever they held before, so callers show earlier values.
    ''' </summary>
    Private Sub Leer_Ciudad()
        'Lee datos de la ciudad.
        Try
            bolExisteRegistro = False
            ' The shared connection is closed and disposed in the Finally block, so the connection
            ' string is set again on every call before Open.
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = " + PreparaStr(modCveCiu)
            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpeCiu)
            darCiudades = cmdCiudades.ExecuteReader
            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    ' Each column is read in its own Try, so a column that cannot be read as a
                    ' string, such as a null, becomes an empty string without losing the other
                    ' two.
                    Try
                        modCiu = darCiudades.GetString(1).Trim
                    Catch ex As Exception
                        modCiu = ""
                    End Try
                    Try
                        modEdo = darCiudades.GetString(2).Trim
                    Catch ex As Exception
                        modEdo = ""
                    End Try
                    Try
                        modPai = darCiudades.GetString(3).Trim
                    Catch ex As Exception
                        modPai = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Cleanup runs on every path. The reader is checked for Nothing because ExecuteReader
            ' may have failed before it was assigned.
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Opens the city search for the receiver address and then returns focus to the city box,
    ''' whether or not a city was chosen.
    ''' </summary>
    Private Sub mncCiu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mncCiu.Click
        Proceso_consultarCiudades()
        txtCiu.Focus()
    End Sub

    ''' <summary>
    ''' Opens the city registration form modally. Nothing is read back from it, so the user still
    ''' has to search or type the new key.
    ''' </summary>
    Private Sub mncAltaCiudades_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mncAltaCiudades.Click
        Dim mForAltCiu As New frmFac_AltaCiudades
        mForAltCiu.ShowDialog()
        txtCiu.Focus()
    End Sub

    ''' <summary>
    ''' Runs the city search for the receiver. An empty modClaveCiudad after the dialog closes means
    ''' nothing was picked. Otherwise the key is copied into modCveCiu before Leer_Ciudad runs,
    ''' because that routine reads its key only from that field.
    ''' </summary>
    Private Sub Proceso_consultarCiudades()
        Dim mForConCiu As New frmFac_ConsultaCiudades
        mForConCiu.ShowDialog()
        If modClaveCiudad = "" Then
            txtCiu.Focus()
        Else
            txtCiu.Text = modClaveCiudad
            modCveCiu = modClaveCiudad
            Call Leer_Ciudad()
            lblCiu.Text = modCiu.Trim
            lblEdo.Text = modEdo.Trim
            lblPai.Text = modPai.Trim
            ' After a valid choice, focus moves on to the postal code and skips the city box.
            txtCp.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Copies the six receiver address boxes into their issuer counterparts. The bank box and the
    ''' city, state and country labels are not copied.
    ''' </summary>
    Private Sub btnMismos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMismos.Click
        ' Actualiza los valores de emisior para que sean los mismos del receptor
        Me.txtDomE.Text = Me.txtDom.Text
        Me.txtNumE.Text = Me.txtNum.Text
        Me.txtColE.Text = Me.txtCol.Text
        Me.txtCiuE.Text = Me.txtCiu.Text
        Me.txtCpE.Text = Me.txtCp.Text
        Me.txtMunE.Text = Me.txtMun.Text
    End Sub
    ''' <summary>
    ''' Does the same as Proceso_consultarCiudades, but for the issuer address boxes and labels with
    ''' the E suffix. It shares modClaveCiudad and modCveCiu with the receiver search, so the last
    ''' search run wins.
    ''' </summary>
    Private Sub ConsultarCiudadesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarCiudadesToolStripMenuItem.Click
        Dim ForConCiu As New frmFac_ConsultaCiudades
        ForConCiu.ShowDialog()
        If modClaveCiudad = "" Then
            txtCiuE.Focus()
        Else
            txtCiuE.Text = modClaveCiudad
            modCveCiu = modClaveCiudad
            Call Leer_Ciudad()
            lblCiuE.Text = modCiu.Trim
            lblEdoE.Text = modEdo.Trim
            lblPaiE.Text = modPai.Trim
            txtCpE.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens the city registration form for the issuer side and returns focus to the issuer city
    ''' box.
    ''' </summary>
    Private Sub AltaDeCiudadesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AltaDeCiudadesToolStripMenuItem.Click
        Dim ForAltCiu As New frmFac_AltaCiudades
        ForAltCiu.ShowDialog()
        txtCiuE.Focus()
    End Sub
    ''' <summary>
    ''' Sets intTipCmb and strTipCmb before each load, because Cargar_Combo and Exhibir_Combo read
    ''' them as form fields and take no parameters. Types 1 and 2 come from the database. Type 3 is
    ''' filled by hand through Carga_Combo, so its database list is not used here.
    ''' </summary>
    Private Sub Cargar_Combos()
        ' Para carga de todos los de la misma tabla
        intTipCmb = 1
        strTipCmb = "01"
        Call Cargar_Combo()

        intTipCmb = 2
        strTipCmb = "02"
        Call Cargar_Combo()
        ' Para carga de uno en uno, Metodo de pago
        intTipCmb = 3
        strTipCmb = "03"
        Call Carga_Combo()
    End Sub
    ''' <summary>
    ''' Fills one combo from the rows Exhibir_Combo leaves in dasCdx and davCdx. Rows come in the
    ''' query order (aOrd), and the trimmed aDes column is appended. Items are added without
    ''' clearing, so calling it twice for the same type duplicates the list.
    ''' </summary>
    Private Sub Cargar_Combo()
        Call Exhibir_Combo()
        ' The count comes from the view but rows are taken by index from the table. Both refer to
        ' the same unfiltered, unsorted DefaultView, so index i matches in each.
        For intC = 0 To davCdx.Count - 1
            dr1 = dasCdx.Tables("tabCdx").Rows(intC)
            strDes = dr1.Item("aDes").Trim
            Select Case intTipCmb
                Case 1
                    cmbRegFis.Items.Add(strDes)
                Case 2
                    cmbForPag.Items.Add(strDes)
                Case 3
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Adds a fixed list of ten payment method names in the order given, with no clearing first. An
    ''' eleventh entry, "No Aplica", is added only when character 95 of modVecFac is "1". Mid is
    ''' 1-based, so that is the 95th character.
    ''' </summary>
    Private Sub Carga_Combo()
        'Carga manual del combo, se hace forma ordenada por uso de CFI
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
        If Mid(modVecFac, 95, 1) = "1" Then
            cmbMetPag.Items.Add("No Aplica")
        End If
    End Sub
    ''' <summary>
    ''' Loads every row of vwCmb whose aCve equals strTipCmb, sorted by aOrd, into table "tabCdx" of
    ''' a new DataSet. It publishes the table to datCdx and its default view to davCdx for
    ''' Cargar_Combo. On an error it shows the VB Err number and description, and davCdx keeps its
    ''' previous value.
    ''' </summary>
    Private Sub Exhibir_Combo()
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            ' strTipCmb is the two-character code, such as "01", that Cargar_Combos sets.
            ' intTipCmb only steers which combo receives the rows.
            strCdx = "SELECT * FROM vwCmb WHERE aCve = " + PreparaStr(strTipCmb) + " ORDER BY aOrd"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the regime, payment form, payment method and CFDI-use combos from fixed lists. Each
    ''' combo is cleared first, so repeated calls do not stack entries. Character 96 of modVecFac
    ''' picks the catalog set: "1" gives the coded lists, and anything else, including a string
    ''' shorter than 96 characters, gives the older plain-text lists.
    ''' </summary>
    Private Sub Carga_Combos()
        If Mid(modVecFac, 96, 1) = "1" Then   'para CFDI 3.3
            'Aqui las carga en el mismo orden que seleccionan mas, para que queden ordenados
            'Combo de formas de pago SAT
            cmbForPag.Items.Clear()
            ' Each entry starts with its catalog code followed by a space, for example "03
            ' Transferencia electrónica de fondos". Any code that reads the selected text can take
            ' the code from the leading characters.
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

            ' In this branch cmbMetPag holds the two payment-schedule choices and cmbForPag holds
            ' the payment instruments. The other branch swaps these roles, so reading a selection
            ' depends on which branch filled the combos.
            cmbMetPag.Items.Clear()
            cmbMetPag.Items.Add("PUE Pago en una sola exhibición")
            cmbMetPag.Items.Add("PPD Pago en parcialidades o diferido")
            ' Regime entries begin with a three-digit code, for example "601 General de Ley
            ' Personas Morales".
            cmbRegFis.Items.Clear()
            'Combo de regimenes SAT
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
            'Combo de uso de CFDI SAT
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
        Else  'se considera 3.2 (marzo a junio 2017)
            ' In this set the regime names carry no leading code, unlike the other branch.
            cmbRegFis.Items.Clear()
            cmbRegFis.Items.Add("GENERAL DE LEY PERSONAS MORALES")
            cmbRegFis.Items.Add("REGIMEN OPCIONAL PARA GRUPOS DE SOCIEDADES")
            cmbRegFis.Items.Add("DE LOS COORDINADOS DE AUTOTRANSPORTE")
            cmbRegFis.Items.Add("ACTIVIDADES AFRICOLAS, GANADERAS")
            cmbRegFis.Items.Add("PERSONAS MORALES CON FINES NO LUCRATIVOS")
            cmbRegFis.Items.Add("SUELDOS Y SALARIOS")
            cmbRegFis.Items.Add("ACTIVIDADES EMPRESARIALES Y PROFESIONALES")
            cmbRegFis.Items.Add("INCORPORACION FISCAL")

            ' Here cmbForPag gets the two schedule texts and cmbMetPag gets the instrument names.
            ' This is the reverse of the coded branch.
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

            'Combo de uso de CFDI SAT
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


        End If
    End Sub
    ''' <summary>
    ''' Opens the bank search. An empty mCveBan after the dialog means nothing was chosen and focus
    ''' stays on the bank box. Otherwise the key is written and focus jumps to the issuer address.
    ''' </summary>
    Private Sub mnuConBancos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConBancos.Click
        Dim ForConBan As New frmFac_ConsultarBancos
        ForConBan.ShowDialog()
        If mCveBan = "" Then
            txtBan.Focus()
        Else
            txtBan.Text = mCveBan
            txtDomE.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Returns an empty string when the accounting database can be opened, or when the connection
    ''' is already open and no test is made. Otherwise it returns the error text of the failed Open.
    ''' When it does test, the connection is closed and disposed in Finally even after the early
    ''' Return, so the test leaves nothing open.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        'Intenta abrir la base de Contabilidad
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt    'se pone aqui porque en este forma ahora se necesita primero el ambiente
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

    ''' <summary>
    ''' Sets modNatX to "1" before opening the type search, so the dialog finds it already in place.
    ''' An empty modClaveTip afterwards leaves the type box untouched.
    ''' </summary>
    Private Sub ConsultarTiposToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarTiposToolStripMenuItem.Click
        modNatX = "1"
        Dim ForConTip As New frmFac_ConsultarTipos
        ForConTip.ShowDialog()
        If modClaveTip = "" Then
            txtTip.Focus()
        Else
            txtTip.Text = modClaveTip
        End If
    End Sub
    ''' <summary>
    ''' Decides in three stages whether the accounting interface is active and publishes the result
    ''' in modStaCnx. First comes the connection test. If it connects, the parameters are read and
    ''' the current month's audit flag is checked. Last, a manual switch in modVecFac overrides
    ''' everything. staCnx and mIntCnt can differ.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        'Valida conexion a la BD de contabilidad
        Dim strErrorBD As String

        strErrorBD = PruebaConexion_BDCnt()         'Prueba la conexion

        If strErrorBD <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " + modstrBDCnt + " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + vbCr + "Sin conexión a la Base de Datos.")
            staCnx = "0"
            mIntCnt = 0
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " + modstrBDCnt + " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." + vbCr + "Con conexión a la Base de Datos.")
            staCnx = "1"
            mIntCnt = 1
            ' This must run before the audit check, because it is what loads modVecAud. If no
            ' parameter row is found, modVecAud keeps its earlier value.
            Call Leer_ParametrosCnt()            'Lee parametros de contabilidad
            ' Takes the character at position modMesOpe. For example, with modMesOpe = 4 and a "1"
            ' as the 4th character of modVecAud, staCnx becomes "0" while mIntCnt stays 1, so the
            ' connection counts as reachable but movements are blocked.
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " + modstrBDCnt + " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + vbCr + "Si hay conexión a la Base de Datos, " + vbCr + "pero no se permiten movimientos porque" + vbCr + "el mes contable está auditado.")
                staCnx = "0"
            End If
        End If

        ' The manual switch is checked last, so a "0" at position 10 of modVecFac turns the
        ' interface off even when the connection and audit checks passed.
        If Mid(modVecFac, 10, 1) = "0" Then
            'Aunque haya conexión a la BD, no habilita.
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " + modstrBDCnt + " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + vbCr + "La conexión a la Base de Datos está " + vbCr + "inactivada en forma manual." + vbCr + "Opción en parámetros.")
            staCnx = "0"
            mIntCnt = 0
        End If
        ' Copied only at the end so that other code sees the final state after all overrides.
        modStaCnx = staCnx
    End Sub
    ''' <summary>
    ''' Reads the accounting parameter row keyed by strClaveCnt and keeps its third column (index 2)
    ''' as the audit flag string in modVecAud. bolExisteRegistro becomes True only when that string
    ''' was read. Errors at either level are shown in a message box and do not propagate.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        'Lee datos del registro de parámetros x omisión.
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " + PreparaStr(strClaveCnt)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cleanup mirrors Leer_Ciudad: the reader is closed only if it was created, and the
            ' shared connection is closed and disposed for the next caller.
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Works like Conexion_a_Contabilidad for receivables, but there is no parameter read or
    ''' audit-month check. Only the connection test and the manual switch at position 32 of
    ''' modVecFac set staCnxCxc.
    ''' </summary>
    Private Sub Conexion_a_Cxc()
        'Valida conexion a la BD de cuentas por cobrar
        Dim strErrorBD As String

        strErrorBD = PruebaConexion_BDCxc()         'Prueba la conexion

        If strErrorBD <> "" Then
            lblMsgBDCxc.ForeColor = Color.Red
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Inactivada.  " + modstrBDCxc + " sin conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Inactivada." + vbCr + "Sin conexión a la Base de Datos.")
            staCnxCxc = "0"
        Else
            lblMsgBDCxc.ForeColor = Color.Blue
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Activada.  " + modstrBDCxc + " con conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Activada." + vbCr + "Con conexión a la Base de Datos.")
            staCnxCxc = "1"
        End If

        ' A "0" here overrides a good connection, in the same way as position 10 does for
        ' accounting.
        If Mid(modVecFac, 32, 1) = "0" Then
            'Aunque haya conexión a la BD, no habilita.
            lblMsgBDCxc.ForeColor = Color.Red
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Inactivada. m " + modstrBDCxc + " sin conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Inactivada." + vbCr + "La conexión a la Base de Datos está " + vbCr + "inactivada en forma manual." + vbCr + "Opción en parámetros.")
            staCnxCxc = "0"
        End If
    End Sub
    ''' <summary>
    ''' Follows the same contract as PruebaConexion_BDCnt: an empty string means it could open or
    ''' was already open, and any other value is the error text. The connection is always closed and
    ''' disposed after a test.
    ''' </summary>
    Public Function PruebaConexion_BDCxc(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        'Intenta abrir la base de Cuentas por Cobrar
        If cnnBDCxc.State <> ConnectionState.Open Then
            Try
                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                cnnBDCxc.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCxc.Close()
                cnnBDCxc.Dispose()
            End Try
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Sets mBco to 1 before opening the SAT bank search, then copies mCveBcoSat into the box and
    ''' into mCveBcoSatRec, even when the dialog returned nothing. Writing the box raises
    ''' TextChanged, which can start the lookup there.
    ''' </summary>
    Private Sub ConsultaBancoSatToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultaBancoSatToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mBco = 1
        Dim ForConBcoSat As New frmFac_ConsultaBcoSat
        ForConBcoSat.ShowDialog()
        txtCveBcoSat.Text = mCveBcoSat
        mCveBcoSatRec = mCveBcoSat
        txtCtaBcoSat.Focus()
    End Sub

    ''' <summary>
    ''' Opens the SAT bank registration form and then sends focus back to the key box. No key is
    ''' read back.
    ''' </summary>
    Private Sub AltaRfcBancoSatToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AltaRfcBancoSatToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ForAltBcoSat As New frmFac_AltaBcoSat
        ForAltBcoSat.ShowDialog()
        txtCveBcoSat.Focus()
    End Sub

    ''' <summary>
    ''' Enter or Down validates the key. If the key box is empty, or the bank box has no numeric
    ''' value (Val gives 0), the key is cleared. Otherwise it is left-padded with zeros to three
    ''' characters, so "7" becomes "007", and looked up.
    ''' </summary>
    Private Sub txtCveBcoSat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCveBcoSat.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCveBcoSat.Text) = 0 Or Val(txtBan.Text) = 0 Then
                txtCveBcoSat.Text = ""
                txtCveBcoSat.Focus()
            Else
                ' Assigning the padded text raises TextChanged. If the new length equals
                ' MaxLength, that handler runs the lookup and moves focus before the lookup below
                ' runs.
                txtCveBcoSat.Text = StrDup(3 - Len(txtCveBcoSat.Text), "0") + txtCveBcoSat.Text
                Call Leer_BancoSat()
                ' Leer_BancoSat reports through bolExisteBan. The error provider marks the box on
                ' a miss and clears the mark on a hit.
                If Not bolExisteBan Then
                    Beep()
                    ErrorProv.SetError(txtCveBcoSat, "No existe Banco Sat...")
                Else
                    ErrorProv.SetError(txtCveBcoSat, "")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only digits and control characters reach the box. Enter, Tab and Escape are also swallowed.
    ''' They are control characters, so the second test leaves Handled at the True set by the first
    ''' line.
    ''' </summary>
    Private Sub txtCveBcoSat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCveBcoSat.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Looks up the key automatically once the box is full, when its length equals MaxLength, then
    ''' moves focus to the account box whether or not the key exists. Unlike KeyDown, it does not
    ''' check the bank box.
    ''' </summary>
    Private Sub txtCveBcoSat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCveBcoSat.TextChanged
        If Len(txtCveBcoSat.Text) = txtCveBcoSat.MaxLength Then

            Call Leer_BancoSat()
            If Not bolExisteBan Then
                Beep()
                ErrorProv.SetError(txtCveBcoSat, "No existe Banco Sat...")
            Else
                ErrorProv.SetError(txtCveBcoSat, "")
            End If
            txtCtaBcoSat.Focus()
        End If
    End Sub


End Class
