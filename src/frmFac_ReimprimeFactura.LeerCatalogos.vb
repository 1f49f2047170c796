' Backs a form that lists invoices (or remissions) for reprinting, shows the chosen document's
' detail and totals, and looks up the related catalog records. On load, single-character flags in
' modVecFac and modVecCom decide which controls appear. mSta and mRem decide the mode and the
' window title. The flag modLoad is 0 while the fields are set up, so the filter-change handlers
' do nothing; once it is 1, every filter change reruns Procesa_grid and then Exhibe_Factura. The
' catalog readers share module fields (strClave, strCiu, mCli*, bolExiste*) and open a fresh
' connection on every call.
Imports System.Data.SqlClient
Partial Public Class frmFac_ReimprimeFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load order matters: error messages are read first, then the fields are set up, then the
    ''' document list is loaded and filtered, and only then is the detail of the current row shown.
    ''' </summary>
    Private Sub frmFac_ReimprimeFactura_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' When PROCESSOR_ARCHITECTURE is "AMD64", strPf holds the Program Files (x86) folder; on
        ' any other value it holds the plain Program Files folder.
        strPf = Environment.GetEnvironmentVariable("processor_architecture") 'Sistema Operativo
        If strPf = "AMD64" Then 'es de 64 Bits
            strPf = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else 'es de 32 Bits
            strPf = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' The four keys are cleared before any control is filled, so values left from an earlier
        ' use of the form are not reused.
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""

        lblNomMes.Text = modNomMes
        cmbTipo.SelectedIndex = modTip 'tipo de documento

        Msg_Error() 'lee mensajes de error

        ' With modLoad at 0, the TextChanged and ValueChanged handlers below skip their refresh
        ' while Inicializar_Campos assigns control values.
        modLoad = 0
        Inicializar_Campos()

        ' From here on, any filter change reruns Procesa_grid and Exhibe_Factura.
        modLoad = 1
        Exhibe_Docs() 'pasar los documentos
        ' Mid is 1-based, so this tests the 24th character of modVecFac; only the exact character
        ' "1" enables the subtotal load.
        If Mid(modVecFac, 24, 1) = "1" Then 'la empresa se autoriza para subtotal
            Cursor.Current = Cursors.WaitCursor
            Carga_Subtotal()
            Cursor.Current = Cursors.Default
        End If
        Procesa_grid()
        Cursor.Current = Cursors.WaitCursor
        Exhibe_Factura()
        Cursor.Current = Cursors.Default
        ' Printing is turned off when the filtered document view holds no rows.
        If davDoc.Count <= 0 Then
            ImprimirToolStripButton.Enabled = False
        End If

        Select Case modRep 'consultar facturas
            Case 15 'reimprime factura
                Me.Text = "Sistema de Compras - Consultar facturas"
        End Select
        ' A "0" in the 11th character of modVecCom hides the three labels and three fields for the
        ' pedimento number, its date and its customs office.
        If Mid(modVecCom, 11, 1) = "0" Then 'la empresa no se autoriza para pedimento
            Label10.Visible = False
            Label3.Visible = False
            Label12.Visible = False
            txtPed.Visible = False
            dtpFei.Visible = False
            txtAdu.Visible = False
        End If

        If modStaRep = 1 Then
            InsertarToolStripButton1.Enabled = False
        End If
        Carga_controles()
        Autoriza_Opciones()
        ' The electronic-invoice options appear when either the 56th or the 86th character is "1".
        ' Otherwise, a "1" in the 69th character alone only produces the warning below.
        If Mid(modVecFac, 56, 1) = "1" Or Mid(modVecFac, 86, 1) = "1" Then 'se permite Factura Electrónica
            PicFacEle.Visible = True
            ' When mSta is "1" (monthly report mode), the date pickers are disabled and the month
            ' combo drives the period.
            If mSta = "1" Then
                cmbMes.Visible = True
                lblMes.Visible = True
                InformeToolStripButton1.Visible = True
                ExhibirToolStripButton.Visible = True
                dtpFechaIni.Enabled = False
                dtpFechaFin.Enabled = False
                ' If the current year equals modAno, the current month is selected: March gives
                ' index 2, and January gives 0 through its own branch (Month - 1 would also give
                ' 0). Any other year selects December, index 11. intMes always ends equal to the
                ' selected index.
                If Today.Year.ToString = modAno Then
                    If Today.Month = 1 Then
                        cmbMes.SelectedIndex = 0
                        intMes = 0
                    Else
                        cmbMes.SelectedIndex = Today.Month - 1
                        intMes = cmbMes.SelectedIndex
                    End If
                Else
                    cmbMes.SelectedIndex = 11
                    intMes = 11
                End If
            Else
                InformeToolStripButton1.Visible = False
                ExhibirToolStripButton.Visible = False
            End If
        Else
            InformeToolStripButton1.Visible = False
            ExhibirToolStripButton.Visible = False
            If Mid(modVecFac, 69, 1) = "1" Then 'la empresa utiliza factura electrónica
                Beep()
                MessageBox.Show("No tiene habilitado Facturación Electrónica.", "Verifique si es correcto...", MessageBoxButtons.OK, MessageBoxIcon.Question)
            End If
        End If

        If Mid(modVecFac, 58, 1) = "1" Then 'tiene habilitada generación de pdf
            picPdf.Visible = True
        End If
        ' The title set by mSta is replaced again below when mRem is 1.
        Select Case mSta
            Case "0" 'consultar facturas (REIMPRIMIR FACTURAS)
                Me.Text = "Sistema de Facturación - Consultar Facturas"
            Case "1"
                Me.Text = "Sistema de Facturación - Informe Mensual de Comprobantes Emitidos"
        End Select
        ' In remission mode the type combo is locked. The remissions are loaded, then
        ' Exhibe_Factura runs again so the detail matches the new list.
        If mRem = 1 Then 'consultar remisiones
            Me.Text = "Sistema de Facturación - Consultar Remisiones"
            cmbTipo.Enabled = False
            Exhibe_Remisiones()
            Exhibe_Factura()
        End If

        chkXml.Checked = False
        chkNoImp.Checked = False
        ' ResizeGrid takes no argument and resizes whatever grid mGrd holds, so mGrd must be
        ' assigned before each call.
        Dim ResizeForm As New claseResizeForm
        ResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdDoc
        ResizeForm.ResizeGrid()

        mGrd = grdCdx
        ResizeForm.ResizeGrid()
        Me.CenterToScreen()
        Dim ExhibeLogo As New claseLogoSierra
        ExhibeLogo.clase_ExhibeLogo()
        ' If either assignment fails, the error is swallowed and the form keeps its previous image
        ' or icon; the image set near the start of Load stays in place.
        Try
            Me.PicLogo.Image = ExhibeLogo.clase_picLogo1c 'selecciona imagen de logotipo 1 en 1
        Catch ex As Exception
        End Try
        '=========================================== ICONO DE LA APLICACION ============================================================================
        Try
            Me.Icon = ExhibeLogo.clase_icon 'selecciona icono de aplicacion
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmFac_ReimprimeFactura_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
    End Sub
    ''' <summary>
    ''' Each of the five filter handlers runs the same refresh, and only after Load has set modLoad
    ''' to 1.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If modLoad = 1 Then
            Procesa_grid()
            Cursor.Current = Cursors.WaitCursor
            Exhibe_Factura()
            Cursor.Current = Cursors.Default
        End If
    End Sub
    Private Sub txtFactura_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged
        If modLoad = 1 Then
            Procesa_grid()
            Cursor.Current = Cursors.WaitCursor
            Exhibe_Factura()
            Cursor.Current = Cursors.Default
        End If
    End Sub
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        If modLoad = 1 Then
            Procesa_grid()
            Cursor.Current = Cursors.WaitCursor
            Exhibe_Factura()
            Cursor.Current = Cursors.Default
        End If
    End Sub
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If modLoad = 1 Then
            Procesa_grid()
            Cursor.Current = Cursors.WaitCursor
            Exhibe_Factura()
            Cursor.Current = Cursors.Default
        End If
    End Sub
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If modLoad = 1 Then
            Procesa_grid()
            Cursor.Current = Cursors.WaitCursor
            Exhibe_Factura()
            Cursor.Current = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' A click refreshes the detail for the current row, then selects that row again so it stays
    ''' highlighted.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click
        If grdDoc.CurrentRowIndex <> -1 Then
            Cursor.Current = Cursors.WaitCursor
            Exhibe_Factura()
            Cursor.Current = Cursors.Default
            grdDoc.Select(grdDoc.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' A double-click stores the row's keys in module fields through Asigna_campos and closes the
    ''' form.
    ''' </summary>
    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        If grdDoc.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' The grid row index is used directly as the index into davDoc, so the grid must be bound to
    ''' that same view. aFec is read only in remission mode, and CDate throws if the text is not a
    ''' date.
    ''' </summary>
    Private Sub Asigna_campos()
        modClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim()
        modClaveFol = davDoc.Item(grdDoc.CurrentRowIndex).Item("aFac").ToString.Trim()
        If mRem = 1 Then
            mdatFec1 = CDate(davDoc.Item(grdDoc.CurrentRowIndex).Item("aFec").ToString.Trim())
        End If
    End Sub
    ''' <summary>
    ''' If there is no current row, the inner Catch sets strClave to "" and the reads still run with
    ''' the empty key. The outer Catch hides every error, so a failure in any step silently skips
    ''' the steps after it. Conversion to dollars happens before Calcula_total, so totals are
    ''' computed on converted values.
    ''' </summary>
    Private Sub Exhibe_Factura()
        Try
            Try
                strClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim()
            Catch ex As Exception
                strClave = ""
            End Try
            Leer_Factura()
            Leer_Cdx()
            If radD.Checked = True Then
                Convierte_a_Dolares()
            End If
            Calcula_total()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs whatever SQL text is already in strDatos, so the caller must set it first. The
    ''' connection is disposed in Finally, which is why ConnectionString is assigned again on every
    ''' call.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Binds grdCdx to the vwMov rows whose aCve equals a key made of eighteen "0" characters. Note
    ''' that this overwrites strClave.
    ''' </summary>
    Private Sub Exhibe_Doc()
        strClave = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strCdx = "SELECT * FROM vwMov WHERE aCve = " + PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            ' dasCdx was just created with New, so this test always passes once Fill has
            ' succeeded.
            If Not (dasCdx Is Nothing) Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' bolExisteDoc ends True only when the query returns a row that Read can reach. A query error
    ''' leaves it False and shows the message.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = " + PreparaStr(strClave)
            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)
            ' The adapter's SelectCommand is built but never filled; only the reader from cmdDoc
            ' is used.
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read() Then
                    bolExisteDoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the warehouse in txtAlm. A row marks it as existing even if column 1 cannot be read
    ''' as a string, in which case lblAlm keeps its old text.
    ''' </summary>
    Private Sub Leer_Almacen()
        Try
            bolExisteAlm = False
            cnnBDOpeAlm.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAlm.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " + PreparaStr(txtAlm.Text)
            cmdAlm = New SqlCommand(strAlm, cnnBDOpeAlm)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpeAlm)
            darAlm = cmdAlm.ExecuteReader()
            If darAlm.HasRows Then
                If darAlm.Read() Then
                    Try
                        lblAlm.Text = darAlm.GetString(1).Trim()
                    Catch exc As Exception
                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            darAlm.Close()
            cnnBDOpeAlm.Close()
            cnnBDOpeAlm.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Column 1 of the VAT row is read as a decimal into decPiv. For example, 16 is shown as
    ''' "16.0000" and 0.16 as "0.1600". If the row is missing, decPiv and lblIva keep their earlier
    ''' values.
    ''' </summary>
    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " + PreparaStr(txtTabIva.Text)
            cmdIva = New SqlCommand(strIva, cnnBDOpeIva)
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader()
            If darIva.HasRows Then
                If darIva.Read() Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                        lblIva.Text = Format(decPiv, "###0.0000")
                    Catch exc As Exception
                    End Try
                    bolExisteIva = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try
    End Sub 'Iva
    ''' <summary>
    ''' Reads the party record in txtPrv from OpeCli by column position: 1 RFC, 2 name, 3 address, 4
    ''' colonia, 5 city key, 6 postal code, 9 e-mail, 10, 11 CURP, 22 credit days, 26, 27
    ''' municipality. Each field has its own Try, so a null or mistyped column yields "" (or 0 for
    ''' days) and the rest are still read.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strProveedores = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " + PreparaStr(txtPrv.Text.ToString())
            cmdProveedores = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader()
            ' strEmail is cleared before the read, so a missing record leaves it empty.
            strEmail = ""
            If darProveedores.HasRows Then
                If darProveedores.Read() Then
                    Try 'RFC del proveedor
                        mCliRfc = darProveedores.GetString(1).Trim()
                    Catch ex As Exception
                        mCliRfc = ""
                    End Try
                    Try 'Nombre del proveedor
                        lblPrv.Text = darProveedores.GetString(2).Trim()
                    Catch exc As Exception
                        lblPrv.Text = ""
                    End Try
                    ' The module name and address fields copy the label text, so they pick up the
                    ' "" fallback when the read fails.
                    mCliNom = lblPrv.Text
                    Try 'Domicilio del proveedor
                        lblDom.Text = darProveedores.GetString(3).Trim()
                    Catch exc As Exception
                        lblDom.Text = ""
                    End Try
                    mCliDom = lblDom.Text
                    Try
                        mCliNum = darProveedores.GetString(26).Trim()
                    Catch exc As Exception
                        mCliNum = ""
                    End Try
                    Try 'Colonia
                        mCliCol = darProveedores.GetString(4).Trim()
                    Catch exc As Exception
                        mCliCol = ""
                    End Try
                    Try 'Clave de Ciudad
                        strCiu = darProveedores.GetString(5).Trim()
                    Catch exc As Exception
                        strCiu = ""
                    End Try
                    ' strCiu must be set before this call. Leer_Ciudad uses its own connection,
                    ' cnnBDOpeCiu, so it can run while this reader is still open on cnnBDOpePrv.
                    Leer_Ciudad()
                    ' This overwrites the city name Leer_Ciudad put in lblCiu with "city, state":
                    ' city "X" and state "Y" give "X, Y". When no city row exists, both are empty
                    ' and the label shows ", ".
                    lblCiu.Text = mCliCiu.Trim() + ", " + mCliEdo.Trim() 'Nombre de la ciudad + Estado
                    Try 'Codigo Postal del proveedor
                        mCliCp = darProveedores.GetString(6).Trim()
                    Catch exc As Exception
                        mCliCp = ""
                    End Try
                    Try
                        mCliFol = darProveedores.GetString(10).Trim()
                    Catch exc As Exception
                        mCliFol = ""
                    End Try
                    Try
                        mCliCurp = darProveedores.GetString(11).Trim()
                    Catch exc As Exception
                        mCliCurp = ""
                    End Try
                    Try ' Municipio
                        mCliMun = darProveedores.GetString(27).Trim()
                    Catch exc As Exception
                        mCliMun = ""
                    End Try
                    Try 'Dias Credito
                        intDias = darProveedores.GetInt32(22)
                    Catch exc As Exception
                        intDias = 0
                    End Try
                    Try
                        strEmail = darProveedores.GetString(9).Trim()
                    Catch exc As Exception
                        strEmail = ""
                    End Try
                    ' mDiasCred holds the credit days as text: 30 becomes "30", and an unreadable
                    ' column becomes "0".
                    mDiasCred = intDias.ToString
                    bolExistePrv = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            ' The reader is checked for Nothing here because it is never assigned if the
            ' connection or query fails.
            If darProveedores IsNot Nothing Then darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' mCliCiu, mCliEdo and mCliPai are cleared first, so an unknown city key leaves all three
    ''' empty. Columns 1, 2 and 3 give the city, state and country, each falling back to "" on its
    ''' own.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            mCliCiu = ""
            mCliEdo = ""
            mCliPai = ""
            bolExisteCiu = False
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = " + PreparaStr(strCiu)
            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpeCiu)
            darCiudades = cmdCiudades.ExecuteReader()
            If darCiudades.HasRows Then
                If darCiudades.Read() Then
                    Try 'Nombre de la ciudad
                        lblCiu.Text = darCiudades.GetString(1).Trim()
                    Catch exc As Exception
                        lblCiu.Text = ""
                    End Try
                    mCliCiu = lblCiu.Text
                    Try 'Estado de la ciudad
                        strEdo = darCiudades.GetString(2).Trim()
                    Catch exc As Exception
                        strEdo = ""
                    End Try
                    mCliEdo = strEdo
                    Try 'Pais
                        strPai = darCiudades.GetString(3).Trim()
                    Catch exc As Exception
                        strPai = ""
                    End Try
                    mCliPai = strPai
                    bolExisteCiu = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try
    End Sub
End Class
