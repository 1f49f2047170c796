' Loads annual invoicing data through SqlClient into form-level DataSets and DataViews, and runs
' the toolbar actions of this query window over them. All readers except Leer_Mov follow the same
' pattern: set the connection string, open the connection, fill or read, show any error in a
' message box, and close and dispose everything in Finally. Calcular loads and processes the grid
' for the report chosen by modRep. Imprimir and Gráfica then pass the results on through shared
' values such as modRep, modTipCom, modDataView and modFiltros before opening a modal
' frmFac_ImpReportes. The button enabling ties these together: Imprimir is enabled only after a
' Calcular, and it is disabled again when chkCto changes.
Partial Public Class frmFac_ConsultarAnualIns
    Inherits System.Windows.Forms.Form

#Region " Declaración de conexiones "



#End Region

#Region " Exhibe informacion en los grid "

    ''' <summary>
    ''' Fills "tabCdx" from the SQL in strCdx and binds its DefaultView to grdCdx through davCdx.
    ''' When the grid then has a current row, it selects the first row and copies it through
    ''' Asigna_campos.
    ''' </summary>
    Private Sub Exhibe_grid()

        ' An error while opening or filling is only shown to the user. The Finally block still
        ' closes the connection and disposes the adapter and DataSet.
        Try
            'Vacia el dataset si contiene algo
            dasCdx.Clear()

            'Conecta con la base de datos
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            'Crea el comando para leer de la base de datos
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)

            'Crea y llena el dataset a partir del comando
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")


            'Crea el datatable a partir de la tabla en el dataset 
            datCdx = dasCdx.Tables("tabCdx")


            'Crea una vista de la tabla a partir del datatable
            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView

                'Asignar la tabla al grid 
                grdCdx.DataSource = davCdx

                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                    Asigna_campos()
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        ' This is outside the Try, so the count is written even after a failed fill. It counts
        ' whichever view davCdx holds at that moment.
        lblReg.Text = davCdx.Count.ToString
    End Sub


    ''' <summary>
    ''' Never sets or opens cnnBDOpeMov and uses it as it stands. SqlDataAdapter.Fill opens a closed
    ''' connection itself and closes it again afterwards.
    ''' </summary>
    Private Sub Leer_Mov()
        'Para leer los movimientos del cliente seleccionado

        Try
            dapMov.SelectCommand = New SqlClient.SqlCommand(strMov, cnnBDOpeMov)

            'Crea y llena el dataset a partir del comando
            dasMov = New DataSet
            dapMov.Fill(dasMov, "tblMov")

            datMov = dasMov.Tables("tblMov")

            If dasMov IsNot Nothing Then
                davMov = New DataView
                davMov = dasMov.Tables("tblMov").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same load as Leer_Mov, but into the Mov2 fields and on its own connection, which this method
    ''' opens and disposes.
    ''' </summary>
    Private Sub Leer_Mov2()
        'Para leer los movimientos del cliente seleccionado


        Try
            dasMov2.Clear()
            datMov2.Clear()

            cnnBDOpeMov2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov2.Open()

            dapMov2.SelectCommand = New SqlClient.SqlCommand(strMov2, cnnBDOpeMov2)

            'Crea y llena el dataset a partir del comando
            dasMov2 = New DataSet
            dapMov2.Fill(dasMov2, "tblMov2")

            datMov2 = dasMov2.Tables("tblMov2")

            If dasMov2 IsNot Nothing Then
                davMov2 = New DataView
                davMov2 = dasMov2.Tables("tblMov2").DefaultView

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov2.Dispose()
            dasMov2.Dispose()
            cnnBDOpeMov2.Close()
            cnnBDOpeMov2.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Sets strGpoDes and reports through bolExisteGpo whether the key in strGpoX exists in OpeGpo.
    ''' The flag is reset first, so any failure leaves it False.
    ''' </summary>
    Private Sub Leer_Gpo()
        'Para validar si existe el grupo

        bolExisteGpo = False

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            ' A blank key becomes DBNull through ValorParametro. "OpeGpo_Clave = NULL" matches no
            ' row under SQL's default null comparison, so a blank group counts as not existing.
            cmdGpo.Parameters.AddWithValue("@Clave", ValorParametro(strGpoX))

            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader      'para SELECT


            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        ' Column 1 is the second column of OpeGpo. A NULL or non-string value
                        ' throws here and is stored as an empty description, but the group still
                        ' counts as found.
                        strGpoDes = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        strGpoDes = ""
                    End Try
                    bolExisteGpo = True
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()

            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Same lookup as Leer_Gpo, against OpeSel and keyed by txtSel.Text. Here bolExisteSel is set
    ''' as soon as the reader has rows, not only after a successful Read.
    ''' </summary>
    Private Sub Leer_Sel()
        'Para validar si existe la selección

        bolExisteSel = False


        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM OpeSel WHERE OpeSel_Clave = @Clave"
            cmdSel = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            cmdSel.Parameters.AddWithValue("@Clave", ValorParametro(txtSel.Text))

            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader      'para SELECT

            If darSel.HasRows = True Then

                If darSel.Read Then
                    Try
                        strSelDes = darSel.GetString(1).Trim
                    Catch ex As Exception
                        strSelDes = ""
                    End Try
                End If
                bolExisteSel = True
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            cmdSel.Dispose()
            dapSel.Dispose()
            darSel.Close()

            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Limits both date pickers to the range of OpeDoc_Fec and selects that full range.
    ''' </summary>
    Private Sub Limite_Fechas()
        'Obtiene las fechas extremas de la tabla 

        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()

            'Obtiene la fecha minima
            strFec = "SELECT MIN(OpeDoc_Fec) FROM OpeDoc"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                ' MIN over an empty table returns NULL, so CDate throws and today's date is used.
                ' With an empty OpeDoc both limits end up as today.
                datFecha1 = CDate(cmdFec.ExecuteScalar)
            Catch ex As Exception
                datFecha1 = Today
            End Try

            'Obtiene la fecha maxima
            strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = CDate(cmdFec.ExecuteScalar)
            Catch ex As Exception
                datFecha2 = Today
            End Try

            ' MinDate is set before MaxDate. If the new minimum is later than the picker's current
            ' MaxDate, the assignment throws, and the empty Catch leaves the pickers unchanged
            ' without any message.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2

            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

            dtpFechaIni.Value = datFecha1
            dtpFechaFin.Value = datFecha2

        Catch ex As Exception

        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try


    End Sub


    ''' <summary>
    ''' Reads vwTipos into davTip and then fills cmbTip. Carga_CmbTip runs after Finally, so the
    ''' combo is rebuilt even after a failed load, using whatever davTip held before.
    ''' </summary>
    Private Sub Cargar_CmbTip()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            'Crea el comando para leer de la base de datos
            strTip = "SELECT * FROM vwTipos "

            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDOpe)

            'Crea y llena el dataset a partir del comando
            dasTip = New DataSet
            dapTip.Fill(dasTip, "tblTip")

            datTip = dasTip.Tables("tblTip")

            If dasTip IsNot Nothing Then

                davTip = New DataView
                davTip = dasTip.Tables("tblTip").DefaultView

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        Carga_CmbTip()

    End Sub

    Private Sub Carga_CmbTip()

        cmbTip.Items.Clear()
        For intI = 0 To davTip.Count - 1
            Try
                dr1 = dasTip.Tables("tblTip").Rows(intI)
                cmbTip.Items.Add(dr1.Item("ades"))
            Catch ex As Exception

            End Try
        Next intI

        cmbTip.Items.Add("Todos")

    End Sub

#End Region

#Region " Inicializar filtros "

    ''' <summary>
    ''' Restores the default filters. cmbTip must already hold items, because a modTip outside its
    ''' range makes the SelectedIndex assignment throw. It ends by calling Limite_Fechas, which
    ''' resets the dates to the full span of OpeDoc.
    ''' </summary>
    Private Sub Inicializar_filtros()


        cmbTipo.SelectedIndex = 2
        txtNombre.Text = ""
        txtGpo.Text = ""
        txtSel.Text = ""
        modGpo = ""
        modNomGpo = ""

        cmbSigno.SelectedIndex = 2
        txtImp.Text = "0"
        chkImp.Checked = False

        cmbTip.SelectedIndex = modTip

        Limite_Fechas()

    End Sub


#End Region

#Region " Preparar una cadena - PreparaStr "

    ''' <summary>
    ''' Builds a quoted literal for filter text. Single quotes are doubled before trimming, so "
    ''' O'Neil " becomes 'O''Neil'. A blank value returns the bare word NULL without quotes.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String


        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If


    End Function

    ''' <summary>
    ''' Turns a blank or Nothing value into DBNull.Value, so the query parameter is sent as SQL NULL
    ''' rather than as an empty string. Any other value is trimmed first.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object

        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If

    End Function

#End Region

#Region " Define parámetros ProgressBar "

    ''' <summary>
    ''' Shows the bar and sets its range to 0..intMax with a step of 1, so each PerformStep advances
    ''' one unit until intMax is reached.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        'Parametros para el progress bar
        PBar1.Visible = True
        PBar1.Minimum = 0 'Valor minimo de la barra
        PBar1.Maximum = intMax 'Número de archivos generados por entero
        PBar1.Value = 0 'Inicialmente comienza en cero
        PBar1.Step = 1 'Velocidad de avance 

    End Sub


#End Region

    ''' <summary>
    ''' Changing the cost option makes the last result stale. Printing stays disabled until Calcular
    ''' runs again, which re-enables it and disables itself.
    ''' </summary>
    Private Sub chkCto_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkCto.CheckedChanged
        ImprimirToolStripButton.Enabled = False
        CalcularToolStripButton.Enabled = True
    End Sub

#Region " Carga grid "

    ''' <summary>
    ''' Same fill pattern as Exhibe_grid, using strCdxSie and its own connection. The view is kept
    ''' in davCdxSie and is not bound to any control here.
    ''' </summary>
    Private Sub Carga_grid()

        '*********** Cargar el grid **************

        Try
            'Vacia el dataset si contiene algo
            dasCdxSie.Clear()

            'Conecta con la base de datos
            cnnBDCdxSie.ConnectionString = modstrcnnBDOpe
            cnnBDCdxSie.Open()

            'Crea el comando para leer de la base de datos
            dapCdxSie.SelectCommand = New SqlClient.SqlCommand(strCdxSie, cnnBDCdxSie)


            'Crea y llena el dataset a partir del comando
            dasCdxSie = New DataSet
            dapCdxSie.Fill(dasCdxSie, "tabCdxSie")


            'Crea el datatable a partir de la tabla en el dataset 
            datCdxSie = dasCdxSie.Tables("tabCdxSie")

            'Crea una vista de la tabla a partir del datatable
            If dasCdxSie IsNot Nothing Then
                davCdxSie = New DataView
                davCdxSie = dasCdxSie.Tables("tabCdxSie").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxSie.Dispose()
            dasCdxSie.Dispose()
            cnnBDCdxSie.Close()
            cnnBDCdxSie.Dispose()

        End Try

    End Sub


#End Region

#Region " Nuevo "

    ''' <summary>
    ''' Resets every filter and recalculates the sales grid with the defaults. The Imprimir and
    ''' Calcular buttons keep their current enabled state.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NuevoToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        Inicializar_filtros()
        Carga_VentasMes()


        Procesa_grid()

        Cursor.Current = Cursors.Default


    End Sub

#End Region

#Region " Seleccionar "

    Private Sub InsertarToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InsertarToolStripButton.Click
        Try
            ' The current row is copied through Asigna_campos before closing. If that throws, the
            ' error is shown and the form stays open.
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Imprimir "

    ''' <summary>
    ''' Builds the header text in modFiltros, picks the report title, and opens the report dialog
    ''' that matches modRep. Afterwards it logs the action through Registra_seguridad.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImprimirToolStripButton.Click

        Dim frmReportes As frmFac_ImpReportes
        Dim frmReportes1 As frmFac_ImpReportes
        Dim frmReportes2 As frmFac_ImpReportes
        Dim frmReportes3 As frmFac_ImpReportes
        Dim frmReportes4 As frmFac_ImpReportes

        Cursor.Current = Cursors.WaitCursor

        strTip1 = "F"
        strTip2 = "K"
        strTip = "F"

        ' Starts with the date range and the cmbTipo text. Each non-empty filter then appends a "
        ' -  " segment: G plus the group and its description, G plus the client group, S plus the
        ' selection.
        modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
        modFiltros = modFiltros & "  -  " & cmbTipo.Text.Trim

        If Len(txtGpo.Text) <> 0 Then
            modFiltros = modFiltros & "  -  G" & txtGpo.Text & " " & strGpoDes.Trim
        End If

        If Len(txtGpoCli.Text) <> 0 Then
            modFiltros = modFiltros & "  -  G" & txtGpoCli.Text & " " & strNomGpoCli.Trim
        End If

        If Len(txtSel.Text) <> 0 Then
            modFiltros = modFiltros & "  -  S" & txtSel.Text & " " & strSelDes.Trim
        End If

        If cmbTip.SelectedIndex <> 5 Then
            modFiltros = modFiltros & "  -  " & cmbTip.Text
        End If


        ' Adds the measure to the header: Cantidad for report 28, importe or cantidad for 29
        ' depending on chkImp, and Importe for 30, 31 and 26. Report 44 gets no suffix.
        Select Case modRep
            Case 28
                modFiltros = modFiltros & "  -  Cantidad"

            Case 29
                If chkImp.Checked Then  'si marcó el filtro por importe
                    modFiltros = modFiltros & "  -  Importe"
                Else                   'si marcó el filtro por cantidad
                    modFiltros = modFiltros & "  -  Cantidad"
                End If

            Case 30, 31, 26
                modFiltros = modFiltros & "  -  Importe"
        End Select

        Select Case modRep

            Case 29
                'Facturación anual por insumo

                strMsg = "Facturación Anual por Insumo"

                ' With importe checked, the dialog runs as report 34 with modTipCom 0. Then modRep
                ' goes back to 29, so later actions still see report 29.
                If chkImp.Checked Then

                    modTipCom = 0
                    modRep = 34
                    modDataView = davCdx

                    frmReportes = New frmFac_ImpReportes
                    frmReportes.ShowDialog()
                    frmReportes.Dispose()
                    modRep = 29
                Else

                    modTipCom = 1
                    modRep = 29
                    modDataView = davCdx

                    frmReportes1 = New frmFac_ImpReportes
                    frmReportes1.ShowDialog()
                    frmReportes1.Dispose()

                End If


                'Facturación anual por cliente
            Case 30

                strMsg = "Facturación Anual por Cliente"

                modTipCom = 1
                modRep = 30
                modDataView = davCdx

                frmReportes2 = New frmFac_ImpReportes
                frmReportes2.ShowDialog()
                frmReportes2.Dispose()

                'Facturación anual por grupo
            Case 31

                strMsg = "Facturación Anual por Grupo"

                modTipCom = 1
                modRep = 31

                ' The COSTO suffix depends only on chkCto. When a group is entered,
                ' Carga_VentasMesGpo reloads the data right before the dialog opens.
                If chkCto.Checked Then
                    modFiltros = modFiltros & "  -  COSTO"
                End If

                If txtGpo.Text <> "" Then
                    Carga_VentasMesGpo()
                End If

                modDataView = davCdx

                frmReportes3 = New frmFac_ImpReportes
                frmReportes3.ShowDialog()
                frmReportes3.Dispose()

                'Facturación anual por clasificación
            Case 26

                strMsg = "Facturación Anual por Clasificación"

                modTipCom = 1
                modRep = 26

                modDataView = davCdx

                frmReportes4 = New frmFac_ImpReportes
                frmReportes4.ShowDialog()
                frmReportes4.Dispose()

            Case 44

                strMsg = "Facturación Anual por Agente"

                modTipCom = 1
                modRep = 44

                modDataView = davCdx

                Dim frmReportes5 As frmFac_ImpReportes
                frmReportes5 = New frmFac_ImpReportes
                frmReportes5.ShowDialog()
                frmReportes5.Dispose()

        End Select


        ' Runs for every modRep. When modRep matches no case above, such as 28, no dialog opens,
        ' but an entry is still logged with whatever strMsg already held.
        strTipo = "R"
        strActividad = "Reporte: Insumos " & strMsg
        Registra_seguridad()

        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region " Gráfica "

    ''' <summary>
    ''' Shows a chart for the current grid row only. It narrows the shared view to that row's aCve,
    ''' opens the dialog as report 35, and then restores the filter and the selection.
    ''' </summary>
    Private Sub GraficaToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GraficaToolStripButton.Click


        modFecImp = Today.ToShortDateString
        modTit = modClaveIns & "  " & modClaveNom.Trim & "      " & modClaveUco

        ' Only report 29 can chart quantities. Every other report is charted by importe.
        If modRep = 29 Then
            If chkImp.Checked Then 'si marcó el filtro por importe
                modCanImp = "Importe"
            Else 'si marcó el filtro por cantidad
                modCanImp = "Cantidad"
            End If
        Else
            modCanImp = "Importe"
        End If

        'Preservar lo que dice el filter del grid----------------------------
        If grdCdx.CurrentRowIndex = -1 Then
            Exit Sub
        End If
        intS = grdCdx.CurrentRowIndex
        'Trasladar todos los datos del DataView con la  tabla
        davCdx2 = New DataView
        ' DataView is a reference type, so davCdx2 becomes the same object as davCdx and the new
        ' DataView is discarded. Filtering davCdx2 also filters the grid, which is why the filter
        ' is restored after the dialog.
        davCdx2 = davCdx
        grdCdx.CurrentRowIndex = intS

        strFiltroA = strFiltro
        ' For a row whose aCve is A10, the filter becomes "(aCve = 'A10')". PreparaStr doubles any
        ' quote in the key. The previous filter is kept in strFiltroA.
        strFiltro = "(aCve = " & PreparaStr(davCdx.Item(grdCdx.CurrentRowIndex)("aCve").ToString.Trim) & ")"
        davCdx2.RowFilter = strFiltro

        '-------------------------------------------------------------------------
        Try

            ' Report 35 is set only while the chart dialog is open. Afterwards modRep is set back
            ' to the report that was active before.
            Dim intRepAnt As Integer = modRep
            modRep = 35

            modDataView = davCdx2
            Dim frmReportes2 As frmFac_ImpReportes
            frmReportes2 = New frmFac_ImpReportes
            frmReportes2.ShowDialog()
            frmReportes2.Dispose()

            modRep = intRepAnt

            strTipo = "R"
            strActividad = "Reporte: Gráfica de Barras de Compras Anual. " & modTit
            Registra_seguridad()


            'Regresar en la selección de la forma que estaba
            strFiltro = strFiltroA
            davCdx.RowFilter = strFiltro
            grdCdx.Select(intS)

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region " Calcular "

    ''' <summary>
    ''' Sets the measure and then loads the data for modRep. chkImp selects importe (0); otherwise
    ''' cantidad (1) is stored in both intTipCom and modTipCom.
    ''' </summary>
    Private Sub CalcularToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CalcularToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        If chkImp.Checked Then 'si marcó el filtro por importe
            intTipCom = 0
            modTipCom = 0
        Else 'si marcó el filtro por cantidad
            intTipCom = 1
            modTipCom = 1
        End If

        'verificar los campos a exhibir
        Select Case modRep
            Case 29

                ' For report 29, a client group selects the per-insumo load. Both branches then
                ' rebuild the grid through Procesa_grid.
                If txtGpoCli.Text <> "" Then
                    Carga_VentasMesIns()
                    Procesa_grid()
                Else
                    Carga_VentasMes()
                    Procesa_grid()

                End If


            Case 31

                ' For report 31 with a group entered, only Carga_VentasMesGpo runs and
                ' Procesa_grid is not called. Without a group, chkCto chooses between cost and
                ' sales before the grid is processed.
                If txtGpo.Text <> "" Then
                    Carga_VentasMesGpo()
                Else
                    If chkCto.Checked Then
                        Carga_CostoMes()
                    Else

                        Carga_VentasMes()
                    End If

                    Procesa_grid()
                End If

            Case Else

                Carga_VentasMes()
                Procesa_grid()
        End Select

        ' Calculating enables printing and disables Calcular until a filter change such as chkCto
        ' enables it again.
        ImprimirToolStripButton.Enabled = True
        CalcularToolStripButton.Enabled = False

        Cursor.Current = Cursors.Default


    End Sub

#End Region

#Region " Ventas anuales comparativo "

    ''' <summary>
    ''' Opens the annual comparison window modally and disposes it when it closes. The wait cursor
    ''' is set before the window is created and restored afterwards.
    ''' </summary>
    Private Sub ComparativoToolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ComparativoToolStripButton1.Click

        Cursor.Current = Cursors.WaitCursor
        Dim frmCA As frmFac_CompAnual


        frmCA = New frmFac_CompAnual
        frmCA.ShowDialog()
        frmCA.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

#End Region


End Class
