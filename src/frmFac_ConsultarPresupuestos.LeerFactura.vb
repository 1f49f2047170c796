' Lets the user browse stored budgets (OpePre rows) in a filtered grid and pass the chosen one
' back through module-level variables. Load sets up the state and fills the document grid. After
' that, every filter handler reruns Procesa_grid and Exhibe_Factura whenever bLoad is False.
' Exhibe_Factura takes the key of the current grid row and calls Leer_Factura, which loads the
' header and then calls Leer_Cli and Leer_Ciudad, each on its own connection because the caller's
' data reader is still open. When mTipPre is 1, several rows can be marked through the aMr column
' and their aSub values are summed into lblImporte; in single mode a double-click hands the row
' back and closes the form.
Imports System
Imports System.ComponentModel

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing

Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared

Imports System.Data
Imports System.Data.SqlClient

Partial Public Class frmFac_ConsultarPresupuestos
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Private Sub frmFac_ConsultarPresupuestos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The four module keys are blanked on every load, so no value left in them from earlier is
        ' seen by this form.
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""

        lblImporte.Text = ""

        lblNomMes.Text = modNomMes
        cmbTipo.SelectedIndex = modTip

        Msg_Error()
        Inicializar_Campos()

        ' bLoad goes False before the grid is first filled, so from here on the filter handlers
        ' react to control changes, including the cmbTipo and chkFac assignments further down.
        bLoad = False

        Exhibe_Docs()
        davDoc.Sort = "aFac"
        ' A "1" at character 107 of modVecCom turns on Asignar_NomCom; Mid counts from 1.
        If Mid(modVecCom, 107, 1) = "1" Then
            Asignar_NomCom()
        End If
        Procesa_grid()

        ' Exhibe_Factura reads the grid's current row, so it must run after Procesa_grid has
        ' filled the grid.
        Exhibe_Factura()

        ' With no rows in the view there is nothing to print, so printing is switched off.
        If davDoc.Count <= 0 Then
            ImprimirToolStripButton.Enabled = False
        End If

        Select Case modRep
            Case 15
                Me.Text = "Sistema de Presupuestos - Consultar presupuestos"
        End Select

        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If

        Carga_controles()
        Autoriza_Opciones()

        ' bLoad is already False here, so if this assignment changes the index it triggers a grid
        ' refresh through cmbTipo_SelectedIndexChanged.
        cmbTipo.SelectedIndex = 0

        If modFac = 1 Then
            chkFac.Checked = True
        End If

        Autoriza_botones()

        fraTipo.Visible = False
        cmbTipo.Enabled = False

        chkMulRem.Visible = False

        ' Only mTipPre 1 shows the order label, runs the subtotal calculation and offers
        ' multi-selection with its running amount.
        Select Case mTipPre
            Case 1
                Label10.Visible = True
                lblOc.Visible = True
                Calcular_Totales()
                chkMulRem.Visible = True
                Exhibe_LblImporte()
        End Select

        ' The form is scaled to mWidht by mHeight, and mGrd is pointed at each grid in turn just
        ' before ResizeGrid is called.
        Dim frmResize As New claseResizeForm
        frmResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdDoc
        frmResize.ResizeGrid()
        mGrd = grdCdx
        frmResize.ResizeGrid()

        Me.CenterToScreen()

        Dim frmLogo As New claseLogoSierra
        frmLogo.clase_ExhibeLogo()
        ' If the logo or icon cannot be loaded, the error is ignored and the form keeps its
        ' default picture or icon.
        Try
            PicLogo.Image = frmLogo.clase_picLogo1c
        Catch exc As Exception
            Exit Try
        End Try

        Try
            Me.Icon = frmLogo.clase_icon
        Catch exc As Exception
            Exit Try
        End Try

        txtNombre.Focus()

    End Sub

    Private Sub frmFac_ConsultarPresupuestos_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub

#End Region

#Region "Manejo de presupuestos"

    ''' <summary>
    ''' Shows the wait cursor while Carga_Subtotal runs, then disables the Calcular button once the
    ''' totals are in place.
    ''' </summary>
    Private Sub Calcular_Totales()
        Cursor.Current = Cursors.WaitCursor
        Carga_Subtotal()
        CalcularToolStripButton.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs strCoc with the mTimeOut timeout, fills table "tabCoc" and exposes its default view as
    ''' davCoc; errors are shown in a message box, and the connection is closed in every case.
    ''' </summary>
    Private Sub Leer_Presupuestos()
        Try
            cnnBDOpeCoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCoc.Open()
            dapCoc.SelectCommand = New SqlClient.SqlCommand(strCoc, cnnBDOpeCoc)
            dasCoc = New DataSet
            dapCoc.SelectCommand.CommandTimeout = mTimeOut
            dapCoc.Fill(dasCoc, "tabCoc")
            datCoc = dasCoc.Tables("tabCoc")
            If Not dasCoc Is Nothing Then
                davCoc = New DataView
                davCoc = dasCoc.Tables("tabCoc").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCoc.Dispose()
            dasCoc.Dispose()
            cnnBDOpeCoc.Close()
            cnnBDOpeCoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Like the other filter handlers below, it refilters the grid and reloads the header for the
    ''' new current row, but only once bLoad is False.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = False Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    Private Sub txtFactura_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged
        If bLoad = False Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        If bLoad = False Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bLoad = False Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    Private Sub chkFac_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFac.CheckedChanged
        If bLoad = False Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad = False Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    ''' <summary>
    ''' A click first reloads the header for the clicked row. In single mode it then just highlights
    ''' that row; in multi-remission mode it toggles the row's mark and refreshes the running total.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click
        Dim b1 As Boolean = True

        If grdDoc.CurrentRowIndex = -1 Then
            Exit Sub
        End If

        Exhibe_Factura()

        Select Case mTipPre

            Case 0
                grdDoc.Select(grdDoc.CurrentRowIndex)

            Case 1

                Select Case chkMulRem.Checked

                    Case False
                        grdDoc.Select(grdDoc.CurrentRowIndex)

                    ' b1 is always True, so this branch is the checked case.
                    Case b1

                        Try
                            ' A missing or null aMr counts as 0 (unmarked); each click flips it
                            ' between 0 and 1 and mirrors the change in the grid selection.
                            intSta = davDoc.Item(grdDoc.CurrentRowIndex).Item("aMr")
                        Catch ex As Exception
                            intSta = 0
                        End Try

                        Select Case intSta
                            Case 0
                                davDoc.Item(grdDoc.CurrentRowIndex).Item("aMr") = 1
                                grdDoc.Select(grdDoc.CurrentRowIndex)
                            Case 1
                                davDoc.Item(grdDoc.CurrentRowIndex).Item("aMr") = 0
                                grdDoc.UnSelect(grdDoc.CurrentRowIndex)
                        End Select

                        ' The total is recomputed over all rows, not adjusted by the single row
                        ' that changed.
                        Exhibe_LblImporte()

                End Select

        End Select

        ' mMailRem was just set by Leer_Factura from the clicked row, so the label follows the
        ' budget now shown.
        If mMailRem = "Email" Then Label2.Text = "Orden" Else Label2.Text = "Entrada"

    End Sub

    ''' <summary>
    ''' Adds aSub over every row whose aMr is 1, treating unreadable values as 0. For example,
    ''' marked rows of 100.50 and 1000 with an unmarked row of 50 give 1,100.50.
    ''' </summary>
    Private Sub Exhibe_LblImporte()
        decSub = 0
        For intI = 0 To davDoc.Count - 1
            Try
                intSta = davDoc.Item(intI).Item("aMr")
            Catch ex As Exception
                intSta = 0
            End Try
            If intSta = 1 Then
                Try
                    decTem = davDoc.Item(intI).Item("aSub")
                Catch ex As Exception
                    decTem = 0
                End Try
                decSub = decSub + decTem
                ' The grid selection is rebuilt from aMr for every row, so the highlighted rows
                ' match the rows that were summed.
                grdDoc.Select(intI)
            Else
                grdDoc.UnSelect(intI)
            End If
        Next

        ' The sum is always computed, but it is only displayed while multi-remission is checked.
        If chkMulRem.Checked Then
            lblImporte.Text = Format(decSub, "#,##0.00").ToString
        Else
            lblImporte.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' In single mode a double-click passes the current row out and closes the form; in
    ''' multi-remission mode it does nothing, so that marks are only toggled by single clicks.
    ''' </summary>
    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        If grdDoc.CurrentRowIndex = -1 Then
            Exit Sub
        End If

        Select Case chkMulRem.Checked
            Case False
                Asigna_campos()
                Me.Close()

            Case True
        End Select
    End Sub

    ''' <summary>
    ''' The detail grid only highlights the clicked row; this handler serves both click and
    ''' double-click.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex = -1 Then
            Exit Sub
        End If
        grdCdx.Select(grdCdx.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Copies trimmed key, order, party number, invoice, document and sheet values from the current
    ''' row into module-level variables.
    ''' </summary>
    Private Sub Asigna_campos()
        Dim b1 As Boolean = True

        modClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
        mMailRem = davDoc.Item(grdDoc.CurrentRowIndex).Item("aOrd").ToString.Trim
        mPrv = davDoc.Item(grdDoc.CurrentRowIndex).Item("aNum").ToString.Trim
        mFac = davDoc.Item(grdDoc.CurrentRowIndex).Item("aFac").ToString.Trim
        mDocF = davDoc.Item(grdDoc.CurrentRowIndex).Item("aDocF").ToString.Trim
        mHoj = davDoc.Item(grdDoc.CurrentRowIndex).Item("aHoj").ToString.Trim


        Select Case chkMulRem.Checked
            Case False
                mMulRem = 0

            ' In multi-remission mode the whole view is handed over through mdavDoc, so the rows
            ' marked with aMr = 1 stay reachable together with the current row.
            Case b1
                mMulRem = 1
                mdavDoc = davDoc
        End Select

    End Sub

    ''' <summary>
    ''' Loads the header, then the detail lines, then converts to dollars if the dollar option is
    ''' selected, and finally computes the total. Any exception is swallowed silently, which can
    ''' leave the fields partly filled.
    ''' </summary>
    Private Sub Exhibe_Factura()

        If davDoc.Count > 0 Then
            Try
                strClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
                Leer_Factura()
                Leer_Cdx()
                If radD.Checked Then Convierte_a_Dolares()
                Calcula_total()
            Catch ex As Exception
            End Try
        Else
            ' With no rows, Leer_Cdx still runs, using "99999" as the key in place of a row key.
            strClave = "99999"
            Leer_Cdx()
        End If

    End Sub

    ''' <summary>
    ''' Multiplies each detail row's aUni by decTca in place; for example, 12.50 with a rate of 18.5
    ''' becomes 231.25. A row whose aIns or aUni cannot be read is left unchanged and the loop goes
    ''' on.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns")
                        dr1("aUni") = (dr1("aUni") * decTca)
                    Catch ex As Exception
                        Exit Try
                    End Try

                Catch ep As Exception
                    MessageBox.Show(ep.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs whatever statement the caller put in strDatos as a non-query; failures are reported
    ''' with Err.Number and Err.Description, and the connection is closed either way.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Binds grdCdx to the vwMpr rows whose aCve equals a key of ten "0" characters, and leaves
    ''' strClave set to that key for later calls.
    ''' </summary>
    Private Sub Exhibe_Doc()

        strClave = StrDup(10, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMpr WHERE aCve = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.SelectCommand.CommandTimeout = mTimeOut
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Only tells whether an OpePre row with key strClave exists: bolExisteDoc becomes True when
    ''' the reader returns a row, and no columns are read.
    ''' </summary>
    Private Sub Leer_Doc()

        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpePre WHERE OpePre_Cve = " & PreparaStr(strClave)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                bolExisteDoc = darDoc.Read
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub

#End Region

#Region "Manejo de proveedores"

    ''' <summary>
    ''' Looks up the party whose key is in txtPrv and copies its fixed-position columns into labels
    ''' and module fields; bolExistePrv reports whether it was found.
    ''' </summary>
    Private Sub Leer_Cli()
        Try
            bolExistePrv = False

            ' This uses its own connection because Leer_Factura calls this method while its reader
            ' on cnnBDOpe is still open, and a SqlClient connection with an open reader cannot run
            ' another command unless multiple active result sets are enabled.
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()

            '--------------------------------
            Select Case mTipPre
                ' mTipPre 0 reads the client table, and 1 reads the provider table; the same
                ' column positions are read from either table.
                Case 0
                    strProveedores = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " & PreparaStr(txtPrv.Text.ToString)

                Case 1
                    strProveedores = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(txtPrv.Text.ToString)
            End Select


            cmdProveedores = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader()
            If darProveedores.HasRows Then
                bolExistePrv = darProveedores.Read
            End If

            ' Columns are read by ordinal, and each read is wrapped so that a null or non-string
            ' value leaves "" in place of an error.
            If bolExistePrv = True Then
                Try
                    modRfc = darProveedores.GetString(1).Trim
                Catch ex As Exception
                    modRfc = ""
                End Try
                Try
                    lblPrv.Text = darProveedores.GetString(2).Trim
                Catch ex As Exception
                    lblPrv.Text = ""
                End Try
                Try
                    lblDom.Text = darProveedores.GetString(3).Trim
                Catch ex As Exception
                    lblDom.Text = ""
                End Try
                modDom = lblDom.Text.Trim

                Try
                    modCol = darProveedores.GetString(4).Trim
                Catch ex As Exception
                    modCol = ""
                End Try
                Try
                    strCiu = darProveedores.GetString(5).Trim
                Catch ex As Exception
                    strCiu = ""
                End Try
                lblCiu.Text = ""
                strEdo = ""
                Leer_Ciudad()
                ' Leer_Ciudad must run first because it fills lblCiu and strEdo. If the city key
                ' is not found, both stay blank.
                lblCiu.Text = lblCiu.Text.Trim & ", " & strEdo.Trim
                ' For a city "CityA" in state "StA", this gives "CityA, StA"; when no city is
                ' found, it is just ", ".
                modCiu = lblCiu.Text.Trim
                Try
                    modCp = darProveedores.GetString(6).Trim
                Catch ex As Exception
                    modCp = ""
                End Try
                Try
                    mTelCli = darProveedores.GetString(7).Trim
                Catch ex As Exception
                    mTelCli = ""
                End Try
                Try
                    modFol = darProveedores.GetString(10).Trim
                Catch ex As Exception
                    modFol = ""
                End Try
                Try
                    modCurp = darProveedores.GetString(11).Trim
                Catch ex As Exception
                    modCurp = ""
                End Try
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up strCiu in OpeCiu and writes the city name into lblCiu and the state into strEdo. On
    ''' its own connection because Leer_Cli's reader is still open; if no row is found, both are
    ''' left as the caller set them.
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
                bolExisteCiu = darCiudades.Read
            End If

            If bolExisteCiu = True Then
                Try
                    lblCiu.Text = darCiudades.GetString(1).Trim
                Catch ex As Exception
                    lblCiu.Text = ""
                End Try
                Try
                    strEdo = darCiudades.GetString(2).Trim
                Catch ex As Exception
                    strEdo = ""
                End Try

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try

    End Sub

#End Region

#Region "Manejo de documentos"

    ''' <summary>
    ''' Reads the OpePre row for strClave and spreads its columns over the header controls and
    ''' module fields, with a default for each column that cannot be read. Runs Leer_Cli and
    ''' Leer_Iva in between, while this reader stays open.
    ''' </summary>
    Private Sub Leer_Factura()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strDoc = "SELECT * FROM OpePre WHERE OpePre_Cve = " & PreparaStr(strClave)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read Then

                    Try
                        ' Column 2 is the party key; Leer_Cli runs right away, so the party labels
                        ' are filled before the other header fields.
                        txtPrv.Text = darDoc.GetString(2).Trim
                        Leer_Cli()
                    Catch ex As Exception
                        txtPrv.Text = ""
                    End Try

                    Try
                        ' Takes six characters starting at position 5 of the trimmed column 1; for
                        ' example, "ABCD123456XY" gives "123456".
                        txtFac.Text = Mid(darDoc.GetString(1).Trim, 5, 6)
                    Catch ex As Exception
                        txtFac.Text = ""
                    End Try

                    Try
                        dtpFec.Text = darDoc.GetDateTime(3).ToShortDateString
                    Catch ex As Exception
                        dtpFec.Text = Today.ToShortDateString
                    End Try

                    Try
                        txtTca.Text = darDoc.GetDecimal(4)
                    Catch ex As Exception
                        txtTca.Text = "1"
                    End Try
                    ' The rate is never below 1, because 0 or 0.5 become 1.0000, while 18.5 shows
                    ' as 18.5000. Text that does not convert to a number throws to the outer
                    ' catch.
                    decTca = txtTca.Text
                    If decTca < 1 Then decTca = 1
                    txtTca.Text = Format(decTca, "###0.0000")

                    Try
                        lblIva.Text = darDoc.GetDecimal(5)
                    Catch ex As Exception
                        lblIva.Text = "0"
                    End Try
                    lblIva.Text = Format(CDec(lblIva.Text), "###0.0000")
                    ' The frame is enabled only while the currency radios are set from column 7
                    ' ("0" gives pesos, any other value gives dollars, and an unreadable value
                    ' gives pesos), then it is disabled again so the user cannot change them.
                    fraMon.Enabled = True

                    Try
                        strMon = darDoc.GetString(7)
                        If strMon = "0" Then
                            radP.Checked = True
                        Else
                            radD.Checked = True
                        End If
                    Catch ex As Exception
                        radP.Checked = True
                    End Try
                    fraMon.Enabled = False

                    Try
                        txtIva.Text = darDoc.GetDecimal(6)
                    Catch ex As Exception
                        txtIva.Text = "0"
                    End Try

                    decTotIva = CDec(txtIva.Text)
                    ' In dollars, the stored IVA amount is divided by the rate; for example, 1850
                    ' with a rate of 18.5 shows as 100.00.
                    If radD.Checked Then decTotIva = decTotIva / decTca
                    txtIva.Text = Format(decTotIva, "#,##0.00")

                    Try
                        txtTabIva.Text = darDoc.GetString(8)
                        Leer_Iva()
                    Catch ex As Exception
                        txtTabIva.Text = ""
                    End Try

                    Try
                        txtHoj.Text = darDoc.GetString(10).Trim
                    Catch ex As Exception
                        txtHoj.Text = ""
                    End Try

                    Try
                        ' grdDoc_Click uses this value to choose the Label2 caption.
                        mMailRem = darDoc.GetString(11).Trim
                    Catch ex As Exception
                        mMailRem = ""
                    End Try
                    '-----------------
                    Try
                        strSfa = darDoc.GetString(14)
                    Catch ex As Exception
                        strSfa = ""
                    End Try
                    '------------------------
                    Try
                        strDocFac = darDoc.GetString(15).Trim
                    Catch ex As Exception
                        strDocFac = ""
                    End Try
                    ' lblOc is only made visible in mTipPre 1, but it is filled in every mode.
                    lblOc.Text = strDocFac
                    '-------
                    ' Datos especiales

                    Try
                        ' Columns 19 to 23 fall back to "", today, "08:00 a.m." and 0 when they
                        ' cannot be read.
                        mDesEsp = darDoc.GetString(19).Trim
                    Catch ex As Exception
                        mDesEsp = ""
                    End Try

                    Try
                        mDesLey = darDoc.GetString(20).Trim
                    Catch ex As Exception
                        mDesLey = ""
                    End Try

                    Try
                        mFecEnt = darDoc.GetDateTime(21)
                    Catch ex As Exception
                        mFecEnt = Today.Date
                    End Try

                    Try
                        mHorEnt = darDoc.GetString(22).Trim
                    Catch ex As Exception
                        mHorEnt = "08:00 a.m."
                    End Try

                    Try
                        mdecAnt = darDoc.GetDecimal(23)
                    Catch ex As Exception
                        mdecAnt = 0
                    End Try

                    ' The IVA checkbox is locked once a stored budget has been loaded.
                    chkIva.Enabled = False
                    bolExisteCiu = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

#End Region

End Class
