''' <summary>
''' Lets the user browse purchase and entry documents from vwDoc, filter them by name, invoice, type
''' and date range, and inspect the selected document's header and lines. Load fills the document
''' view once and adds computed subtotals and totals to its rows. After that, every filter change
''' rebuilds the RowFilter, moves to the first matching row and calls Exhibe_Factura, which reads
''' the header from OpeDoc, follows it to the supplier, city and warehouse lookups, loads the lines
''' from vwMov and totals them. Results reach callers and the report form through module-level
''' variables. Helpers share class fields such as strClave, intI and dr1 instead of parameters, so
''' the order of calls matters.
''' </summary>
Public Class frmFac_ConsultarFacComp
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Each lookup has its own connection because Leer_Factura keeps a reader open on cnnBDOpe
    ''' while it calls Leer_Prv and Leer_Almacen, and Leer_Prv in turn calls Leer_Ciudad. A
    ''' SqlConnection serves one open reader at a time unless multiple active result sets are
    ''' enabled, so these nested lookups need distinct connections.
    ''' </summary>
    Dim cnnBDOpe, cnnBDOpePrv, cnnBDOpeCom, cnnBDOpeDoc As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx, cnnBDOpeCdxIns, cnnBDOpePorIva, cnnBDOpeIva, cnnBDOpeAlm, cnnBDOpeCiu, cnnBDOpeFec As New SqlClient.SqlConnection
    Dim claImpTxt As New claseImporteAtexto

    Dim cmdSum As New SqlClient.SqlCommand
    Dim strSum As String

    Dim dapFec As New SqlClient.SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlClient.SqlCommand
    Dim strFec As String
    Dim davFec As New DataView
    Dim datFec As New DataTable

    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim cmdIns As New SqlClient.SqlCommand
    Dim darIns As SqlClient.SqlDataReader
    Dim dasIns As New DataSet
    Dim strIns As String

    Dim davCdx As New DataView

    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader

    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlClient.SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim strCdxIns As String
    Dim cmdCdxIns As New SqlClient.SqlCommand
    Dim darCdxIns As SqlClient.SqlDataReader

    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim darAlm As SqlClient.SqlDataReader
    Dim dasAlm As New DataSet
    Dim strAlm As String

    Dim davDoc As New DataView
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim datDoc As New DataTable
    Dim strDoc As String
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim darDoc As SqlClient.SqlDataReader

    Dim dapCompras As New SqlClient.SqlDataAdapter
    Dim cmdCompras As New SqlClient.SqlCommand
    Dim darCompras As SqlClient.SqlDataReader
    Dim dasCompras As New DataSet
    Dim strCompras As String

    Dim dapCiudades As New SqlClient.SqlDataAdapter
    Dim darCiudades As SqlClient.SqlDataReader
    Dim cmdCiudades As New SqlClient.SqlCommand
    Dim strCiudades As String

    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand

    Dim cmdIva As New SqlClient.SqlCommand
    Dim darIva As SqlClient.SqlDataReader
    Dim dasIva As New DataSet
    Dim dapIva As New SqlClient.SqlDataAdapter
    Dim strIva As String

    Dim cmdPorIva As New SqlClient.SqlCommand
    Dim darPorIva As SqlClient.SqlDataReader
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlClient.SqlDataAdapter
    Dim strPorIva As String

    Dim dapProveedores As New SqlClient.SqlDataAdapter
    Dim cmdProveedores As New SqlClient.SqlCommand
    Dim darProveedores As SqlClient.SqlDataReader
    Dim dasProveedores As New DataSet
    Dim strProveedores As String

    Dim dapSel As New SqlClient.SqlDataAdapter
    Dim cmdSel As New SqlClient.SqlCommand
    Dim darSel As SqlClient.SqlDataReader
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    Dim strSel As String

    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim darGpo As SqlClient.SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String

    Dim frmImp As New frmFac_ImpReportes

    Dim bolExisteDoc, bolNuevoCdx, bolError As Boolean, bolExisteAlm, bolExisteIva, bolExistePrv, bolExisteIns, bolExisteCiu As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object

    Dim intI, intReg, intDoc As Integer
    Dim strGrupo, strTemporal, strCiu, strTip, strMon, strClave, strClaveIns As String

    ''' <summary>
    ''' Msg_Error fills indices 0 to 7; the remaining slots stay Nothing.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    Dim strMax As String = "010"

    ''' <summary>
    ''' Running amounts for the displayed document. decTca is the header exchange rate, never below
    ''' 1. decTotIva is the header IVA already in the shown currency. decTotSub and decTotTot are
    ''' the line subtotal and grand total built by Calcula_total.
    ''' </summary>
    Dim decIva, decPiv, decTca, decCan, decUni, decExt, decTotSub, decTotIva, decTotTot, decCto As Decimal
    Dim strTabIva, strTiv As String
    Dim decPorIva As Decimal
    Dim decTem, decSub As Decimal
    Dim DecTipCam, decTotal As Decimal
    Dim dr1, dr2 As DataRow

    Dim strFilNombre, strFilTipo, strFilFecha, strFilFac As String
    Dim strFiltro As String
    Dim strFecha1, strFecha2, strFechaIni, strFechaFin As String
    Dim datFecha1, datFecha2 As DateTime
    Dim intAut, intJ As Integer

    Dim intMaxOpc As Integer = 3
    ''' <summary>
    ''' Carga_controles fills only slots 1 to 3, and Autoriza_opcion indexes this array with intJ.
    ''' </summary>
    Dim ctrlMenu(3) As MenuItem

    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' The order matters. Inicializar_Campos sets the date bounds, and Exhibe_Docs must fill davDoc
    ''' before Carga_Subtotal writes into its rows. Procesa_grid must filter and move to row 0
    ''' before Exhibe_Factura reads the current row.
    ''' </summary>
    Private Sub frmFac_ConsultarFacComp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rsz As claseResizeForm

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Resets the shared lookup keys before any document is read.
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""
        lblNomMes.Text = modNomMes
        cmbTipo.SelectedIndex = modTip
        Msg_Error()
        Inicializar_Campos()
        Exhibe_Docs()

        Carga_Subtotal()

        Procesa_grid()
        Exhibe_Factura()

        ' With no documents loaded there is nothing to print, so the print button is disabled.
        If davDoc.Count <= 0 Then
            ImprimirToolStripButton.Enabled = False
        End If

        Select Case modRep
            Case 15
                Me.Text = "Sistema de Compras - Consultar facturas"
        End Select

        ' The eleventh character of modVecCom works as a switch: "0" hides txtPed, dtpFei, txtAdu
        ' and their labels.
        If Mid(modVecCom, 11, 1) = "0" Then
            Label10.Visible = False
            Label3.Visible = False
            Label12.Visible = False
            txtPed.Visible = False
            dtpFei.Visible = False
            txtAdu.Visible = False
        End If

        ' modStaRep = 1 disables the Insert button, but double-clicking a row still returns it.
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If

        Carga_controles()
        Autoriza_Opciones()

        ' Locks the type filter on index 0, so Ejecuta_Filtro only passes rows whose aTip is "C".
        cmbTipo.SelectedIndex = 0
        cmbTipo.Enabled = False

        'Cuando agrande y encoja la ventana, los controles
        'quedarán anclados a la derecha y hacia abajo
        rsz = New claseResizeForm

        rsz.ResizeForm(Me, mWidht, mHeight)

        mGrd = grdDoc
        rsz.ResizeGrid()

        mGrd = grdCdx
        rsz.ResizeGrid()

        'Si la resolución de pantalla que se está utilizando
        'es mayor a 800x600 podremos centrar la ventana
        Me.CenterToScreen()

        'Agrega Logo a ventana
        Dim claLgc As New claseLogoSierra
        claLgc.clase_ExhibeLogo()
        ' The logo and icon are optional; if loading fails, the earlier logo and the default icon
        ' remain.
        Try
            PicLogo.Image = claLgc.clase_picLogo1c
        Catch exc As Exception

        End Try
        Try
            Me.Icon = claLgc.clase_icon
        Catch exc As Exception

        End Try

    End Sub


    Private Sub frmFac_ConsultarFacComp_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

    ''' <summary>
    ''' Each keystroke refilters the list and shows the first match's details, which runs several
    ''' database queries.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        Procesa_grid()
        Exhibe_Factura()

    End Sub

    Private Sub txtFactura_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged

        Procesa_grid()
        Exhibe_Factura()

    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged

        Procesa_grid()
        Exhibe_Factura()

    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged

        Procesa_grid()
        Exhibe_Factura()

    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged

        Procesa_grid()
        Exhibe_Factura()

    End Sub

    ''' <summary>
    ''' CurrentRowIndex is -1 when the grid has no rows; otherwise the details are reloaded and the
    ''' row is highlighted.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdDoc.Click

        If grdDoc.CurrentRowIndex <> -1 Then

            Exhibe_Factura()

            grdDoc.Select(grdDoc.CurrentRowIndex)


        End If

    End Sub

    ''' <summary>
    ''' Double-click copies the row's keys into module variables for the caller, then closes the
    ''' form.
    ''' </summary>
    Private Sub grdDoc_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick

        If grdDoc.CurrentRowIndex <> -1 Then

            Asigna_campos()
            Me.Close()

        End If

    End Sub

    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick

        If grdCdx.CurrentRowIndex <> -1 Then

            grdCdx.Select(grdCdx.CurrentRowIndex)


        End If

    End Sub

    ''' <summary>
    ''' Reads davDoc at the grid's current index; this works because grdDoc is bound to davDoc, so
    ''' grid positions match the filtered view. A null aPed makes CStr throw, and the value falls
    ''' back to an empty string.
    ''' </summary>
    Private Sub Asigna_campos()

        modClave = davDoc(grdDoc.CurrentRowIndex)("aCve").ToString.Trim
        modFecha = CDate(davDoc(grdDoc.CurrentRowIndex)("aFec"))
        modFactura = CInt(davDoc(grdDoc.CurrentRowIndex)("aFac"))

        Try
            modPed = CStr(davDoc(grdDoc.CurrentRowIndex)("aPed"))
        Catch exc As Exception
            modPed = ""
        End Try

        modFechaPed = CDate(davDoc(grdDoc.CurrentRowIndex)("aFei"))

    End Sub

    ''' <summary>
    ''' Leer_Factura must run first because it sets radD and the header IVA. Leer_Cdx then binds the
    ''' lines, which are converted to dollars before Calcula_total adds them. Any exception,
    ''' including having no current row (index -1), clears the detail fields instead.
    ''' </summary>
    Private Sub Exhibe_Factura()

        Try
            strClave = davDoc(grdDoc.CurrentRowIndex)("aCve").ToString.Trim

            Leer_Factura()

            Leer_Cdx()

            If radD.Checked Then
                Convierte_a_Dolares()
            End If

            Calcula_total()

        Catch exc As Exception
            txtAlm.Text = ""
            lblAlm.Text = ""
            txtTabIva.Text = ""
            lblIva.Text = ""
            txtTca.Text = ""
            txtPed.Text = ""
            txtAdu.Text = ""
            txtFac.Text = ""
            txtPrv.Text = ""
            lblPrv.Text = ""
            lblDom.Text = ""
            lblCiu.Text = ""
            lblPol.Text = ""
            lblSub.Text = ""
            txtIva.Text = ""
            lblTot.Text = ""
            lblReg.Text = ""
            lblImporteTexto.Text = ""

        End Try

    End Sub

    ''' <summary>
    ''' Writes the unit cost read from OpeIns into column aCto of each line in tblCdx. It passes the
    ''' key and result through the shared fields strClaveIns and decCto. Errors on a single line are
    ''' swallowed so the loop continues.
    ''' </summary>
    Private Sub Carga_Costo()

        If davCdx.Count > 0 Then

            For intI = 0 To davCdx.Count - 1

                Try

                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                    Try

                        strClaveIns = CStr(dr1("aIns"))

                        ' Leo el costo unitario que está en la tabla de insumos 

                        Leer_Costo_PorIva()

                        dr1("aCto") = decCto

                    Catch exc As Exception

                    End Try

                Catch exc As Exception

                    MessageBox.Show(exc.Message.ToString)

                End Try

            Next

        End If

    End Sub

    ''' <summary>
    ''' Multiplies each line's aUni in tblCdx by the header rate decTca; for example, 10.00 at rate
    ''' 20.0000 becomes 200.00. Only the in-memory row changes.
    ''' </summary>
    Private Sub Convierte_a_Pesos()

        If davCdx.Count > 0 Then

            For intI = 0 To davCdx.Count - 1

                Try

                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                    Try

                        strClaveIns = CStr(dr1("aIns"))

                        dr1("aUni") = dr1("aUni") * decTca

                    Catch exc As Exception

                    End Try

                Catch exc As Exception

                    MessageBox.Show(exc.Message.ToString)

                End Try

            Next

        End If

    End Sub

    ''' <summary>
    ''' Executes whatever statement is in strDatos against the main database, so the caller must set
    ''' strDatos first. The Finally block closes the connection even when the statement fails.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()

        Catch excErr As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Binds grdCdx, through dasCdx and davCdx, to the vwMov rows for a fixed key made of eighteen
    ''' zeros.
    ''' </summary>
    Private Sub Exhibe_Doc()


        strClave = StrDup(18, "0")

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strCdx = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)

            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")

            If Not dasCdx Is Nothing Then

                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView

                grdCdx.DataSource = davCdx

                If Me.grdCdx.CurrentRowIndex <> -1 Then
                    Me.grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)

        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()

            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Sets bolExisteDoc only when OpeDoc has a row for strClave; it stays False when there is no
    ''' match or an error occurs.
    ''' </summary>
    Private Sub Leer_Doc()

        Try

            bolExisteDoc = False

            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()


            strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)

            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()

            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)

        Finally

            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Reads the OpeIns row for strClaveIns. Column 4 becomes decCto, or 0 if unreadable. Column 14
    ''' names the IVA table, which Leer_PorIva resolves into decPorIva on its own connection while
    ''' this reader stays open.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()

        Try

            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()


            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)

            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpeCdx)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpeCdx)

            darIns = cmdIns.ExecuteReader()

            If darIns.HasRows Then
                If darIns.Read Then

                    Try
                        decCto = darIns.GetDecimal(4)
                    Catch exc As Exception
                        decCto = 0
                    End Try

                    Try
                        strTabIva = darIns.GetString(14)
                        Leer_PorIva()
                    Catch exc3 As Exception
                        decPorIva = 0
                    End Try

                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)

        Finally

            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()

            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Looks up the warehouse typed in txtAlm. On a match, the second column fills lblAlm and
    ''' bolExisteAlm becomes True.
    ''' </summary>
    Private Sub Leer_Almacen()

        Try

            bolExisteAlm = False

            cnnBDOpeAlm.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAlm.Open()


            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)

            cmdAlm = New SqlClient.SqlCommand(strAlm, cnnBDOpeAlm)
            dapAlm.SelectCommand = New SqlClient.SqlCommand(strAlm, cnnBDOpeAlm)

            darAlm = cmdAlm.ExecuteReader()

            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        lblAlm.Text = darAlm.GetString(1).Trim
                    Catch exc As Exception
                    End Try
                    bolExisteAlm = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)

        Finally

            cmdAlm.Dispose()
            dapAlm.Dispose()
            darAlm.Close()

            cnnBDOpeAlm.Close()
            cnnBDOpeAlm.Dispose()


        End Try

    End Sub

    ''' <summary>
    ''' Looks up the IVA table key in txtTabIva. On a match, the rate in column 1 is shown with four
    ''' decimals; for example, 0.16 shows as "0.1600".
    ''' </summary>
    Private Sub Leer_Iva()

        Try

            bolExisteIva = False

            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()


            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(txtTabIva.Text)

            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)

            darIva = cmdIva.ExecuteReader()

            If darIva.HasRows Then
                If darIva.Read Then

                    Try
                        decPiv = darIva.GetDecimal(1)
                        lblIva.Text = Format(decPiv, "###0.0000")
                    Catch exc As Exception
                    End Try

                    bolExisteIva = True

                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)

        Finally

            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()

            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()


        End Try

    End Sub

    ''' <summary>
    ''' Performs the same lookup as Leer_Iva but is keyed by strTabIva and writes decPorIva, so it
    ''' can run inside Leer_Costo_PorIva without touching any control.
    ''' </summary>
    Private Sub Leer_PorIva()

        Try

            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()


            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(strTabIva)

            cmdPorIva = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            dapPorIva.SelectCommand = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)

            darPorIva = cmdPorIva.ExecuteReader()

            If darPorIva.HasRows Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch exc As Exception
                        decPorIva = 0
                    End Try
                End If
            End If

        Catch exc As Exception

            MessageBox.Show(exc.Message.ToString)

        Finally

            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            darPorIva.Close()

            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()


        End Try

    End Sub

    ''' <summary>
    ''' Reads the supplier in txtPrv. Column 3 fills lblDom, and column 5 is the city key, passed
    ''' through strCiu to Leer_Ciudad, which runs on its own connection while this reader is open.
    ''' </summary>
    Private Sub Leer_Prv()

        Try
            bolExistePrv = False

            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()


            strProveedores = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(txtPrv.Text.ToString)


            cmdProveedores = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)

            darProveedores = cmdProveedores.ExecuteReader()

            If darProveedores.HasRows Then

                If darProveedores.Read Then

                    Try
                        lblDom.Text = darProveedores.GetString(3).Trim
                    Catch exc As Exception
                        lblDom.Text = ""
                    End Try
                    Try
                        strCiu = darProveedores.GetString(5).Trim
                    Catch exc As Exception
                        strCiu = ""
                    End Try

                    Leer_Ciudad()

                    bolExistePrv = True

                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)

        Finally

            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            darProveedores.Close()

            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()


        End Try

    End Sub

    ''' <summary>
    ''' Resolves strCiu into lblCiu. An empty strCiu becomes NULL in the query, and "= NULL" matches
    ''' no row, so lblCiu keeps its previous text.
    ''' </summary>
    Private Sub Leer_Ciudad()

        Try
            bolExisteCiu = False

            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()

            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = " & PreparaStr(strCiu)

            cmdCiudades = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)

            darCiudades = cmdCiudades.ExecuteReader()

            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    Try
                        lblCiu.Text = darCiudades.GetString(1).Trim
                    Catch exc As Exception
                        lblCiu.Text = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If

        Catch exc As Exception

            MessageBox.Show(exc.Message.ToString)

        Finally

            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            darCiudades.Close()

            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()


        End Try

    End Sub

    ''' <summary>
    ''' Fills the header fields from OpeDoc by column position, so the column order of OpeDoc must
    ''' match these ordinals. Each field has its own Try, so a null or wrong-typed column falls back
    ''' to a default without stopping the rest.
    ''' </summary>
    Private Sub Leer_Factura()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)


            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)

            darDoc = cmdDoc.ExecuteReader()

            If darDoc.HasRows Then
                If darDoc.Read Then
                    Try
                        strTip = darDoc.GetString(2).Trim
                        ' Type "C" shows as Compra; any other value shows as Entrada.
                        If strTip = "C" Then
                            cmbTip.Text = "Compra"
                        Else
                            cmbTip.Text = "Entrada"
                        End If
                    Catch exc As Exception
                        cmbTip.Text = "Compra"
                    End Try
                    lblPrv.Text = darDoc.GetString(5)
                    Try
                        txtPrv.Text = darDoc.GetString(3).Trim
                        Leer_Prv()
                    Catch exc As Exception
                        txtPrv.Text = ""
                    End Try

                    Try
                        txtFac.Text = darDoc.GetString(4).Trim
                    Catch exc As Exception
                        txtFac.Text = ""
                    End Try

                    Try
                        txtAlm.Text = darDoc.GetString(6).Trim
                        Leer_Almacen()
                    Catch exc As Exception
                        txtAlm.Text = ""
                    End Try

                    Try
                        dtpFec.Text = darDoc.GetDateTime(8).ToShortDateString
                    Catch exc As Exception
                        dtpFec.Text = Today.ToShortDateString
                    End Try

                    Try
                        txtTca.Text = darDoc.GetDecimal(10)
                    Catch exc As Exception
                        txtTca.Text = 1
                    End Try

                    ' Rates below 1, including zero, are raised to 1 so the IVA division below
                    ' never divides by zero; for example, 0 becomes 1.0000 and 19.5 shows as
                    ' 19.5000.
                    decTca = CDec(txtTca.Text)
                    If decTca < 1 Then
                        decTca = 1
                    End If
                    txtTca.Text = Format(decTca, "###0.0000")

                    Try
                        lblIva.Text = darDoc.GetDecimal(12)
                    Catch exc As Exception
                        lblIva.Text = "0"
                    End Try

                    lblIva.Text = Format(CDec(lblIva.Text), "###0.0000")

                    ' The currency frame is enabled only while the stored currency is applied,
                    ' then disabled again. Setting the radios fires their CheckedChanged handlers,
                    ' which recolor the captions.
                    fraMon.Enabled = True
                    Try
                        strMon = darDoc.GetString(14)
                        ' "0" means pesos and any other value means dollars; an unreadable value
                        ' defaults to pesos.
                        If strMon = "0" Then
                            radP.Checked = True
                        Else
                            radD.Checked = True
                        End If
                    Catch exc As Exception
                        radP.Checked = True
                    End Try
                    fraMon.Enabled = False

                    Try
                        txtIva.Text = darDoc.GetDecimal(13)
                    Catch exc As Exception
                        txtIva.Text = "0"
                    End Try

                    ' For a dollar document, the stored IVA is divided by the header rate; for
                    ' example, 320.00 at 20.0000 shows 16.00, matching the conversion
                    ' Convierte_a_Dolares applies to the lines.
                    decTotIva = CDec(txtIva.Text)
                    If radD.Checked Then
                        decTotIva = decTotIva / decTca
                    End If

                    txtIva.Text = Format(decTotIva, "#,##0.00")

                    Try
                        txtPed.Text = darDoc.GetString(15)
                    Catch exc As Exception
                        txtPed.Text = ""
                    End Try

                    Try
                        dtpFei.Text = darDoc.GetDateTime(16).ToShortDateString
                    Catch exc As Exception
                        dtpFei.Text = Today.ToShortDateString
                    End Try

                    Try
                        txtAdu.Text = darDoc.GetString(17)
                    Catch exc As Exception
                        txtAdu.Text = ""
                    End Try

                    Try
                        txtTabIva.Text = darDoc.GetString(18)
                    Catch exc As Exception
                        txtTabIva.Text = ""
                    End Try


                    Try
                        lblPol.Text = darDoc.GetString(19)
                    Catch exc As Exception
                        lblPol.Text = ""
                    End Try
                    ' Shares the value read into lblPol with other forms through modClavePol.
                    modClavePol = lblPol.Text

                    chkIva.Enabled = False

                    bolExisteCiu = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)

        Finally

            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()

            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Loads the document's lines from vwMov into dasCdxIns and binds grdCdx to davCdxIns.
    ''' Calcula_total, Convierte_a_Dolares and the print button all read this view, so it must be
    ''' loaded before they run.
    ''' </summary>
    Private Sub Leer_Cdx()

        Try

            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)

            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)

            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")

            If Not dasCdxIns Is Nothing Then

                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView

                grdCdx.DataSource = davCdxIns

                If Me.grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.Select(0)
                End If

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)

        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()

            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Loads every document with aTip "C" or "E", ordered by aFec, aNum and aFac, and binds grdDoc
    ''' to the default view. Later filtering happens in memory through davDoc.RowFilter, not in SQL.
    ''' </summary>
    Private Sub Exhibe_Docs()

        Try

            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()

            strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " ORDER BY aFec, aNum, aFac"


            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)

            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")

            datDoc = dasDoc.Tables("tabDoc")

            If Not dasDoc Is Nothing Then

                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView

                grdDoc.DataSource = davDoc

                If Me.grdDoc.CurrentRowIndex <> -1 Then
                    grdDoc.Select(0)
                End If

            End If

        Catch excErr As Exception
            MessageBox.Show(excErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapDoc.Dispose()
            dasDoc.Dispose()

            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()

        End Try

    End Sub


    ''' <summary>
    ''' For each document row, sums aExt over its vwMov lines on one shared connection and writes
    ''' aSub and aTot = aSub + aIva into the in-memory row. For example, lines of 100.00 and 50.00
    ''' with aIva 24.00 give aSub 150.00 and aTot 174.00. It runs before any filter is set, so
    ''' davDoc.Count equals the table row count used by Rows(intI).
    ''' </summary>
    Private Sub Carga_Subtotal()

        If davDoc.Count > 0 Then

            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            For intI = 0 To davDoc.Count - 1

                Try

                    dr1 = dasDoc.Tables("tabDoc").Rows(intI)

                    Try

                        ' This overwrites the shared strClave; Exhibe_Factura sets it again from
                        ' the selected row before reading.
                        strClave = CStr(dr1("aCve"))

                        strSum = "SELECT SUM(aExt) FROM vwMov WHERE aCve = " & PreparaStr(strClave)

                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpeCdxIns)
                        Try
                            ' A document with no lines gets a null SUM, so CDec fails and the
                            ' subtotal becomes 0.
                            decSub = CDec(cmdSum.ExecuteScalar())
                        Catch exc As Exception
                            decSub = 0
                        End Try

                        dr1("aSub") = decSub
                        dr1("aTot") = decSub + dr1("aIva")

                    Catch exc As Exception

                    End Try

                Catch exc As Exception

                    MessageBox.Show(exc.Message.ToString)

                End Try

            Next
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Runs the same vwMov query as Leer_Cdx without binding the grid. No Open is needed because
    ''' DataAdapter.Fill opens a closed connection and closes it again, but the connection string
    ''' must already be set.
    ''' </summary>
    Private Sub Carga_RegsFactura()

        Try

            strCdxIns = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)

            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)

            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")

            If Not dasCdxIns Is Nothing Then

                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapCdxIns.Dispose()
            dasCdxIns.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Applies the filter, then moves to the first visible row, so Exhibe_Factura shows the first
    ''' match after any filter change.
    ''' </summary>
    Private Sub Procesa_grid()

        Ejecuta_Filtro()

        grdDoc.DataSource = davDoc

        If Me.grdDoc.CurrentRowIndex <> -1 Then

            Me.grdDoc.CurrentRowIndex = 0
            grdDoc.Select(0)

        End If

    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter from the filter controls and also stores it in modStrFiltro for
    ''' other forms. For example, name "ab", invoice "12" and type index 0 give "(aNom LIKE '*ab*')
    ''' AND (aFac LIKE '12*') AND (aTip = 'C') AND (aFec &gt;= ... AND aFec &lt;= ...)".
    ''' </summary>
    Private Sub Ejecuta_Filtro()

        Select Case cmbTipo.SelectedIndex
            Case 0
                strTip = "C"
            Case 1
                strTip = "E"
            Case Else
                strTip = "C"
        End Select

        ' Quotes in the name are doubled here because this pattern is not passed through
        ' PreparaStr.
        strFilNombre = "(aNom LIKE '*" & EscapaLike(txtNombre.Text).Replace("'", "''") & "*')"
        ' The invoice condition is always included, and its pattern is the escaped text followed
        ' by "*", so it is a prefix match.
        strFilFac = "(aFac LIKE " & PreparaStr(EscapaLike(txtFactura.Text) & "*") & ")"
        strFilTipo = "(aTip = " & PreparaStr(strTip) & ")"

        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        ' The date range is always applied, comparing aFec with the pickers' short date strings.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        strFiltro = ""

        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        If strFiltro = "" Then
            strFiltro = strFilFac
        Else
            strFiltro = strFiltro & " AND " & strFilFac
        End If

        ' Index 2 means no type condition; with cmbTipo fixed at 0 by Load, the type condition is
        ' always added.
        If cmbTipo.SelectedIndex <> 2 Then
            If strFiltro = "" Then
                strFiltro = strFilTipo
            Else
                strFiltro = strFiltro & " AND " & strFilTipo
            End If
        End If

        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If

        davDoc.RowFilter = strFiltro
        modStrFiltro = strFiltro

    End Sub

    ''' <summary>
    ''' Restricts both pickers to the earliest and latest OpeDoc_Fec and preselects that whole span,
    ''' so the initial date filter excludes no document. If a bound can't be read, for example a
    ''' null MIN or MAX, it falls back to today; errors while setting the pickers are ignored.
    ''' </summary>
    Private Sub Limite_Fechas()

        Try

            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()

            strFec = "SELECT MIN(OpeDoc_Fec) FROM OpeDoc"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = CDate(cmdFec.ExecuteScalar())
            Catch exc As Exception
                datFecha1 = Today
            End Try
            strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = CDate(cmdFec.ExecuteScalar())
            Catch exc As Exception
                datFecha2 = Today
            End Try
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2

            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch exc As Exception

        Finally

            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Both handlers fire when the selection moves between the radios. Each applies the look of
    ''' whichever radio is checked, so the result is the same either way.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged

        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If

    End Sub

    Private Sub radD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged

        If radD.Checked Then
            Exhibe_Dolares()
        Else
            Exhibe_Pesos()
        End If

    End Sub

    ''' <summary>
    ''' Only captions and colors change here; amounts are converted in Leer_Factura and
    ''' Convierte_a_Dolares.
    ''' </summary>
    Private Sub Exhibe_Dolares()

        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = Color.Green

        grdCdx.CaptionText = "Factura  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green

    End Sub

    Private Sub Exhibe_Pesos()

        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue

        grdCdx.CaptionText = "Factura  en  Pesos"
        grdCdx.CaptionBackColor = Color.Blue

    End Sub

    ''' <summary>
    ''' Divides each line's aUni by that line's own rate aTca, raised to 1 if below, and recomputes
    ''' aExt; for example, aUni 200.00, aTca 20 and aCan 3 give aUni 10.00 and aExt 30.00. It
    ''' indexes table rows by the view count, relying on the view being neither sorted nor filtered.
    ''' A failing row shows its error and the loop continues.
    ''' </summary>
    Private Sub Convierte_a_Dolares()

        If davCdxIns.Count > 0 Then

            For intI = 0 To davCdxIns.Count - 1

                Try

                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)

                    strClaveIns = CStr(dr1("aIns"))
                    DecTipCam = CType(dr1("aTca"), Decimal)

                    If DecTipCam < 1 Then DecTipCam = 1

                    dr1("aUni") = dr1("aUni") / DecTipCam
                    dr1("aExt") = dr1("aUni") * dr1("aCan")

                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)

                End Try

            Next

        End If

    End Sub

    Private Sub Calcula_total()

        intReg = davCdxIns.Count

        Me.grdCdx.CurrentRowIndex = 0

        decTotSub = 0

        For intI = 1 To intReg

            strClaveIns = CStr((davCdxIns(grdCdx.CurrentRowIndex)("aIns")))
            decTem = (CType(davCdxIns(grdCdx.CurrentRowIndex)("aCan"), Decimal) * CType(davCdxIns(grdCdx.CurrentRowIndex)("aUni"), Decimal))

            decTotSub = decTotSub + decTem

            grdCdx.CurrentRowIndex = intI


        Next

        lblReg.Text = davCdxIns.Count.ToString

        If davCdxIns.Count > 0 Then

            lblSub.Text = Format(decTotSub, "#,##0.00").ToString

            decTotTot = decTotSub + decTotIva
            ' Rounds the total to two decimals before it is displayed and converted to words.
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString

            ' Leaves the last line selected.
            Me.grdCdx.CurrentRowIndex = intReg - 1

        End If

        ' Converts the total into words in pesos or dollars according to radP and shares the text
        ' through modImptxt for the report.
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""

        If radP.Checked Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If

        claImpTxt.Clase_ConvierteImporteAtexto()

        modImptxt = claImpTxt.Clase_StrImporte

        lblImporteTexto.Text = modImptxt

    End Sub

    ''' <summary>
    ''' Clears the display fields and sets the currency look, then Limite_Fechas sets the date
    ''' bounds. Changing the pickers and cmbTipo raises their change handlers.
    ''' </summary>
    Private Sub Inicializar_Campos()

        txtAlm.Text = ""
        lblAlm.Text = ""
        txtTabIva.Text = ""
        lblIva.Text = ""
        txtTca.Text = ""
        txtPed.Text = ""
        txtAdu.Text = ""
        txtFac.Text = ""
        txtPrv.Text = ""
        lblPrv.Text = ""
        lblDom.Text = ""
        lblCiu.Text = ""
        lblPorIva.Text = ""
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""

        dtpFec.Text = ""
        dtpFei.Text = ""

        If radP.Checked Then
            Exhibe_Pesos()

        Else
            Exhibe_Dolares()
        End If

        Limite_Fechas()
        cmbTipo.SelectedIndex = 0

    End Sub

    Private Sub Msg_Error()

        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"


    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or whitespace gives an unquoted NULL; otherwise
    ''' quotes are doubled and the trimmed text is wrapped in quotes, so " ab'c " becomes 'ab''c'.
    ''' RowFilter literals use the same quoting, so Ejecuta_Filtro also uses it.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")

        Return "'" + strValor.Trim + "'"

    End Function

    ''' <summary>
    ''' intMensaje selects the message, and only case 1 stores the user's answer in Respuesta.
    ''' </summary>
    Private Sub Exhibe_mensaje()

        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select

    End Sub

    Private Sub Carga_controles()

        ctrlMenu(1) = Me.mnuAltIva
        ctrlMenu(2) = Me.mnuAltAlm
        ctrlMenu(3) = Me.mnuAltPrv

    End Sub

    ''' <summary>
    ''' Maps each menu slot to a position in modOpciones: 1 (mnuAltIva) to 8, 2 (mnuAltAlm) to 6 and
    ''' 3 (mnuAltPrv) to 4. Autoriza_opcion reads intAut and intJ from fields, so both must be set
    ''' before each call.
    ''' </summary>
    Private Sub Autoriza_Opciones()

        For intJ = 1 To intMaxOpc

            Select Case intJ

                Case Is = 1
                    intAut = 8
                    Autoriza_opcion()

                Case Is = 2
                    intAut = 6
                    Autoriza_opcion()

                Case Is = 3
                    intAut = 4
                    Autoriza_opcion()

            End Select

        Next

    End Sub

    Private Sub Autoriza_opcion()

        ' A "1" at that position enables the menu. Any other character disables it, as does a
        ' string too short to reach the position, since Mid then returns an empty string.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Does the same as double-clicking a row: returns the selected keys and closes the form.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        If grdDoc.CurrentRowIndex <> -1 Then

            Asigna_campos()
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Passes the print data to frmImp through module variables, shows it modally, then records the
    ''' reprint.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        If radP.Checked Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"

        End If

        modDecIva = decTotIva

        modAloDes = lblAlm.Text

        modStaRei = "R"

        ' Uses report 44 when txtPed is empty and 43 otherwise.
        If txtPed.Text = "" Then
            modRep = 44
        Else
            modRep = 43
        End If
        ' The report receives the lines view itself, already converted to dollars when that
        ' currency is shown.
        modDataView = davCdxIns
        Me.frmImp.ShowDialog()
        Cursor.Current = Cursors.Default

        ' Registra_seguridad records strTipo and strActividad, so both must be set before the
        ' call; "R" marks a report.
        strTipo = "R"
        strActividad = "Reporte: Reimprime compra " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & ", " & lblPrv.Text.Trim

        Registra_seguridad()

    End Sub

End Class
