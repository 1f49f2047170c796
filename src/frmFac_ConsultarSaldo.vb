' Lists invoices whose payment method begins with PPD, lets the user narrow them by a date range
' and a customer key, and prints a report with each invoice's total, payments and balance. On
' load, Limite_Fechas bounds the date pickers by the oldest and newest document dates while bLoad
' holds off the change handlers. Iniciar then builds the query, loads it through Exhibe_grid and
' filters it through Procesa_grid. The grid, Calcular_Saldos and the report all share one
' DataView, davCdx. Choosing a row puts its key in modClaveConcepto and closes the form.
Imports System.Data.SqlClient

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Public Class frmFac_ConsultarSaldo
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' One connection object is shared by Exhibe_grid, Calcular_Saldos, Actualiza_BDOpe and
    ''' Leer_cli, and each of them closes and disposes it when done. For that reason every user sets
    ''' ConnectionString again before calling Open.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeFec As New SqlConnection
    Dim cnnBDOpeSum As New SqlConnection
    'variables para actualizar bdOpe, tabla OpeDoc
    Dim dapVersion As New SqlDataAdapter
    Dim dasVersion As New DataSet
    Dim cmdVersion As New SqlCommand
    Dim darVersion As SqlDataReader
    Dim strVersion As String

    Dim strVector As String
    Dim strVectorZero As String

    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    ''' <summary>
    ''' The view the grid is bound to after filtering. Asigna_campos reads rows by grid index from
    ''' it, and Calcular_Saldos writes its computed columns back into it.
    ''' </summary>
    Dim davCdx As New DataView
    Dim datCdx As New DataTable

    Dim dapCli As New SqlDataAdapter
    Dim dasCli As New DataSet
    Dim cmdCli As New SqlCommand
    Dim strCli As String
    Dim darCli As SqlDataReader
    Dim davCli As New DataView
    Dim datCli As New DataTable

    Dim cmdSum As New SqlCommand
    Dim dapSum As New SqlDataAdapter
    Dim dasSum As New DataSet
    Dim darSum As SqlDataReader
    Dim davSum As New DataView
    Dim datSum As New DataTable
    Dim strSum As String

    'para determinar fecha inicial y final del dtp
    Dim dapFec As New SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlCommand
    Dim strFec As String
    Dim davFec As New DataView
    Dim datFec As New DataTable

    Dim frmImp As New frmFac_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad

    Dim intMensaje As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    ''' <summary>
    ''' Stays True until Limite_Fechas has set the pickers. While it is True, the date and customer
    ''' change handlers do nothing, so no filter runs before davCdx holds data.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim strFilFecha As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strFecha3 As String
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFac As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim intI As Integer
    Dim intFac As Integer
    Dim intNumPag As Integer
    Dim intMax As Integer
    Dim decSumPag As Decimal
    Dim decSalPag As Decimal
    Dim decImp As Decimal
    Dim decIva As Decimal

    Dim bolError As Boolean
    Dim bolExisteCli As Boolean

    ''' <summary>
    ''' The order matters here. The picker limits are set while bLoad is True, so assigning MinDate,
    ''' MaxDate and Value does not refilter an empty view. Only after that does Iniciar load and
    ''' filter the data once.
    ''' </summary>
    Private Sub frmFac_ConsultarSaldo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mClave = "" 'regresa cadena
        bLoad = True 'previene ejecución simultanea
        Limite_Fechas()
        bLoad = False 'permite ejecución simultanea
        Iniciar()
        modStrSort = ""
        Dim oLogoSierra As claseLogoSierra
        Dim oResizeForm As New claseResizeForm
        oResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        oResizeForm.ResizeGrid()
        CenterToScreen()

        'exhibe logo y icono
        oLogoSierra = New claseLogoSierra
        oLogoSierra.clase_ExhibeLogo()
        ' If the logo or icon cannot be obtained, the error is ignored and the form still opens.
        Try
            Me.PicLogo.Image = oLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = oLogoSierra.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Iniciar()
        strCdx = "SELECT * FROM vwDoc where SUBSTRING(aMetPag,1,3) = " & PreparaStr("PPD")
        ' The LEFT OUTER JOIN keeps documents that have no matching OpeCli row, and their customer
        ' columns come back null. aSub, aTot, aNumPag, aSumPag and aSalPag are zero placeholders
        ' that Calcular_Saldos fills in later.
        strCdx = "SELECT   OpeDoc.OpeDoc_Cve AS aCve, " & _
            "OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Fac AS aFac, " & _
            "OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, " & _
            "OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Dsc AS aDsc, OpeDoc.OpeDoc_Tca AS aTca, " & _
            "OpeDoc.OpeDoc_Ies AS aIes, OpeDoc.OpeDoc_Iva AS aIva, OpeDoc.OpeDoc_Mon AS aMon, " & _
            "OpeDoc.OpeDoc_Ped AS aPed, OpeDoc.OpeDoc_Fei AS aFei, OpeDoc.OpeDoc_Adu AS aAdu, " & _
            "0.00 AS aSub, 0.00 AS aTot, OpeDoc.OpeDoc_Tiv AS aTiv, OpeCli.OpeCli_Gpo AS aGpo, " & _
            "OpeCli.OpeCli_Sel AS aSel, OpeDoc.OpeDoc_Pol AS aPol, OpeCli.OpeCli_Cta AS aCta, " & _
            "OpeCli.OpeCli_CtaNom AS aNoc, OpeDoc.OpeDoc_RetIsr AS aRetIsr, " & _
            "OpeDoc.OpeDoc_RetIva AS aRetIva, OpeDoc.OpeDoc_TipFac AS aTipFac, OpeCli.OpeCli_Rfc AS aRfc, OpeDoc.OpeDoc_MetPag AS aMetPag, 0 AS aNumPag, 0.00 AS aSumPag, 0.00 AS aSalPag " & _
            "FROM     OpeDoc LEFT OUTER JOIN OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve " & _
            "WHERE SUBSTRING(OpeDoc.OpeDoc_MetPag,1,3) = " & PreparaStr("PPD")
        ' Exhibe_grid must run first because it replaces davCdx with the freshly loaded view.
        ' Procesa_grid then applies the current date and customer filter to that view.
        Exhibe_grid()
        Procesa_grid()
        Tool_tips()
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        ' CurrentRowIndex is -1 when the grid has no current row. In that case nothing is
        ' selected.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex <> -1 Then
            ' A double-click chooses the row, just like the Insert button, and closes the form. It
            ' does nothing when there is no current row.
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub Inactivar_campos()
        grdCdx.Enabled = False
        InsertarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' The grid is bound to davCdx, so the grid row index matches the view's filtered and
        ' sorted order. That lets the same index pick the correct aCve.
        modClaveConcepto = davCdx(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCdx, _
            "Doble click en registro para insertar" & vbCr & _
            "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_mensaje()
        ' Codes other than 1 and 2 show no message.
        Select Case intMensaje
            Case 1
                MessageBox.Show("Campo sin información", "Error!", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("No se permite doble click", "Error!", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' Loads the query in strCdx into table "tabCdx", binds the grid to it and keeps its
    ''' DefaultView in davCdx. On an error it shows the message and leaves davCdx as it was.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            dapCdx = New SqlDataAdapter(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            If Not dasCdx Is Nothing Then
                grdCdx.DataSource = dasCdx.Tables("tabCdx")
                grdCdx.TableStyles.Add(DataGridTableStyle1)
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid:" & _
            Err.Number & " " & Err.Description, _
            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        ' This runs after the Finally block, so the record count is shown whether or not the load
        ' succeeded.
        lblReg.Text = davCdx.Count.ToString
    End Sub

    Private Sub dtpFecIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecIni.ValueChanged
        ' Ignored during load, when Limite_Fechas sets the pickers.
        If bLoad <> True Then
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFecFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecFin.ValueChanged
        If bLoad <> True Then
            Procesa_grid()
        End If
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Filtro() 'principal
        ' The grid is rebound to the filtered view, so only the matching rows appear.
        grdCdx.DataSource = davCdx
    End Sub

    Private Sub Ejecuta_Filtro()
        strFecha1 = Format(dtpFecIni.Value.Date, "yyyyMMdd").ToString
        strFecha2 = Format(dtpFecFin.Value.Date, "yyyyMMdd").ToString
        ' The filter's upper bound is the day after the chosen end date, so documents dated on the
        ' end date with a time of day are still included. For example, an end date of 15/03 gives
        ' a bound of aFec < 16/03 00:00.
        dtpFecFin2.Value = dtpFecFin.Value.AddDays(1)
        strFilFecha = "(aFec >= " & PreparaStr(dtpFecIni.Value.ToShortDateString) & " AND aFec < " & PreparaStr(dtpFecFin2.Value.ToShortDateString) & ")"
        ' A customer key in txtCli keeps only that customer's invoices.
        davCdx.RowFilter = strFilFecha & If(txtCli.Text <> "", " AND (aNum = " & PreparaStr(txtCli.Text) & ")", "")
        lblReg.Text = davCdx.Count.ToString
        modStrFiltro = strFiltro
    End Sub

    ''' <summary>
    ''' Reads the oldest and newest OpeDoc_Fec. On an empty table MIN and MAX return NULL, and
    ''' converting that to Date throws. Each inner Catch then falls back to Today, so both pickers
    ''' collapse to today's date.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()

            strFec = "SELECT MIN(OpeDoc_Fec) FROM OpeDoc "
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = cmdFec.ExecuteScalar()
            Catch ex As Exception
                datFecha1 = Today
            End Try

            strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc "
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar()
            Catch ex As Exception
                datFecha2 = Today
            End Try

            ' The outer Catch swallows any other failure, such as a connection that will not open.
            ' In that case the pickers keep their designer range and values.
            dtpFecIni.MinDate = datFecha1
            dtpFecIni.MaxDate = datFecha2
            dtpFecFin.MinDate = datFecha1
            dtpFecFin.MaxDate = datFecha2

            ' Setting Value raises ValueChanged, and the load handler keeps that from filtering by
            ' leaving bLoad True.
            dtpFecIni.Value = datFecha1
            dtpFecFin.Value = datFecha2
        Catch ex As Exception
        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' For each row currently visible in davCdx, it runs four scalar queries on one open connection
    ''' and writes the invoice total, payment sum, payment count and clamped balance into that row.
    ''' Rows hidden by the filter are not computed.
    ''' </summary>
    Private Sub Calcular_Saldos()
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        intMax = davCdx.Count
        Parametros_ProgressBar()
        For intI = 0 To davCdx.Count - 1
            PBar1.PerformStep()
            Try
                ' A null or non-numeric aFac becomes 0. It is then padded to "00000000".
                intFac = davCdx(intI).Item("aFac")
            Catch ex As Exception
                intFac = 0
            End Try
            ' Left-pads the invoice number to eight digits to match aFac in the views. For
            ' example, 123 becomes "00000123".
            strFac = StrDup(8 - Len(intFac.ToString), "0") & intFac.ToString
            'obtiene importe
            strSum = "SELECT SUM(aExt) FROM vwMov WHERE aFac = " & PreparaStr(strFac)
            cmdSum = New SqlCommand(strSum, cnnBDOpe)
            Try
                ' SUM over no rows returns NULL. Converting it to Decimal throws, and the Catch
                ' turns that into 0. So an invoice without movements gets an amount of 0.
                decImp = cmdSum.ExecuteScalar
            Catch ex As Exception
                decImp = 0
            End Try
            'obtiene iva
            strSum = "SELECT SUM(aIva) FROM vwMov WHERE aFac = " & PreparaStr(strFac)
            cmdSum = New SqlCommand(strSum, cnnBDOpe)
            Try
                decIva = cmdSum.ExecuteScalar
            Catch ex As Exception
                decIva = 0
            End Try

            ' The total is the movement amount plus IVA. It is also the base for the balance
            ' below.
            davCdx(intI).Item("aTot") = decImp + decIva

            'obtiene suma de los pagos
            strSum = "SELECT SUM(aCdxPag) FROM vwCdxPag WHERE aFac = " & PreparaStr(strFac)
            cmdSum = New SqlCommand(strSum, cnnBDOpe)
            Try
                decSumPag = cmdSum.ExecuteScalar
            Catch ex As Exception
                decSumPag = 0
            End Try
            davCdx(intI).Item("aSumPag") = decSumPag

            'obtiene num pagos
            strSum = "SELECT COUNT(aFac) FROM vwCdxPag WHERE aFac = " & PreparaStr(strFac)
            cmdSum = New SqlCommand(strSum, cnnBDOpe)
            Try
                ' COUNT returns 0 rather than NULL when there are no payments.
                intNumPag = cmdSum.ExecuteScalar
            Catch ex As Exception
                intNumPag = 0
            End Try
            davCdx(intI).Item("aNumPag") = intNumPag

            decSalPag = decImp + decIva - decSumPag
            ' Overpayment is shown as zero balance. For example, amount 1000 plus IVA 160 minus
            ' payments 1200 gives -40, which is stored as 0.
            If decSalPag < 0 Then decSalPag = 0
            davCdx(intI).Item("aSalPag") = decSalPag
        Next
        PBar1.Visible = False
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
    End Sub

    ''' <summary>
    ''' The maximum is set to the row count with a step of 1, so one PerformStep per row fills the
    ''' bar exactly.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input becomes the unquoted word NULL. Any other input has its
    ''' single quotes doubled, is trimmed and is wrapped in quotes. For example, "O'Neil " becomes
    ''' 'O''Neil'. The result is used both in SQL text and in RowFilter expressions.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Drops vwDoc and then recreates it with the full column list. A failed DROP, for example when
    ''' the view does not exist, does not stop the CREATE. Each step's outcome is left in bolError.
    ''' </summary>
    Private Sub Verifica_Version()
        strVersion = "DROP VIEW vwDoc"
        Actualiza_BDOpe()
        strVersion = "CREATE VIEW vwDoc " & _
            "AS SELECT OpeDoc.OpeDoc_Cve AS aCve, " & _
            "OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Fac AS aFac, " & _
            "OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, " & _
            "OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Dsc AS aDsc, OpeDoc.OpeDoc_Tca AS aTca, " & _
            "OpeDoc.OpeDoc_Ies AS aIes, OpeDoc.OpeDoc_Iva AS aIva, OpeDoc.OpeDoc_Mon AS aMon, " & _
            "OpeDoc.OpeDoc_Ped AS aPed, OpeDoc.OpeDoc_Fei AS aFei, OpeDoc.OpeDoc_Adu AS aAdu, " & _
            "0.00 AS aSub, 0.00 AS aTot, OpeDoc.OpeDoc_Tiv AS aTiv, OpePrv.OpePrv_Gpo AS aGpo, " & _
            "OpePrv.OpePrv_Sel AS aSel, OpeDoc.OpeDoc_Pol AS aPol, OpePrv.OpePrv_Cta AS aCta, " & _
            "OpePrv.OpePrv_CtaNom AS aNoc, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, " & _
            "OpeDoc.OpeDoc_Age AS aAge, OpeDoc.OpeDoc_Cc AS aCc, OpeAge.OpeAge_Nom AS aNag, " & _
            "OpeAlm.OpeAlm_Desc AS aNalm, OpeDoc.OpeDoc_FePed AS aFePed, OpeDoc.OpeDoc_FeFei AS aFeFei, " & _
            "OpeDoc.OpeDoc_FeAdu AS aFeAdu, OpeDoc.OpeDoc_FeCadOri AS aCadOri, " & _
            "OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, " & _
            "OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, " & _
            "OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, OpeDoc.OpeDoc_FeSer AS aFeSer, " & _
            "OpeDoc.OpeDoc_FeImp AS aFeImp, OpeDoc.OpeDoc_FeSta AS aFeSta, " & _
            "OpeDoc.OpeDoc_FeCanc AS aFeCanc, OpeDoc.OpeDoc_Uuid AS aUuid, " & _
            "OpeDoc.OpeDoc_FecCert AS aFecCert, OpeDoc.OpeDoc_Qrc AS aQrc, " & _
            "OpeDoc.OpeDoc_CadOriCerSat AS aCadOriCerSat, OpeDoc.OpeDoc_SelloSat AS aSelloSat, " & _
            "OpeDoc.OpeDoc_CertSat AS aCertSat, 0.00 AS aSubFac, 0.00 AS aSubNc, " & _
            "0.00 AS aIvaDif, 0.00 AS aTotFacNc, OpeDoc.OpeDoc_RegFis AS aRegFis, " & _
            "OpeDoc.OpeDoc_ForPag AS aForPag, OpeDoc.OpeDoc_MetPag AS aMetPag, OpeDoc.OpeDoc_CtaPag AS aCtaPag, " & _
            "OpeDoc.OpeDoc_NumSuc AS aNumSuc, OpeDoc.OpeDoc_StaRem AS aStaRem, OpeDoc.OpeDoc_StaPagRem AS aStaPagRem, " & _
            "OpeDoc.OpeDoc_FacPagRem AS aFacPagRem, OpeDoc.OpeDoc_FecPagRem AS aFecPagRem, " & _
            "OpeDoc.OpeDoc_SubTot AS aSubTot, OpeDoc.OpeDoc_RetIsr AS aRetIsr, " & _
            "OpeDoc.OpeDoc_RetIva AS aRetIva, OpeDoc.OpeDoc_TipFac AS aTipFac, " & _
            "OpeDoc.OpeDoc_Cms AS aCms, 0 AS aNumPag, 0.00 AS aSumPag, 0.00 AS aSalPag, " & _
            "OpeCli.OpeCli_Rfc AS aRfc " & _
            "FROM     OpeDoc INNER JOIN " & _
            "OpeAlm ON OpeDoc.OpeDoc_Alo = OpeAlm.OpeAlm_Clave INNER JOIN " & _
            "OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve LEFT OUTER JOIN " & _
            "OpeAge ON OpeDoc.OpeDoc_Age = OpeAge.OpeAge_Cve LEFT OUTER JOIN " & _
            "OpePrv ON OpeDoc.OpeDoc_Num = OpePrv.OpePrv_Cve"
        Actualiza_BDOpe()
    End Sub

    ''' <summary>
    ''' Runs whatever statement is in strVersion as a non-query. bolError is False on success, or
    ''' True with a beep on any failure.
    ''' </summary>
    Private Sub Actualiza_BDOpe()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdVersion = New SqlCommand(strVersion, cnnBDOpe)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDOpe)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            Beep()
            bolError = True
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub ConsultarClientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarClientesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCon As New frmFac_ConsultaClientes
        frmCon.ShowDialog()
        frmCon.Dispose()
        ' An empty modClaveCli means the dialog returned no customer, so focus goes back to the
        ' key box.
        If modClaveCli = "" Then
            txtCli.Focus()
        Else
            ' Setting the text raises TextChanged. That handler checks the key and refilters once
            ' its length reaches MaxLength.
            txtCli.Text = modClaveCli
            mCliCve = txtCli.Text.Trim
            dtpFecIni.Focus()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtCli_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter or Down left-pads the key with zeros to five characters. For example, "42"
            ' becomes "00042". The changed text then goes through TextChanged.
            txtCli.Text = StrDup(5 - Len(txtCli.Text), "0") & txtCli.Text
        End If
    End Sub

    Private Sub txtCli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCli.KeyPress
        ' Enter, Tab and Escape are swallowed. Any other key that is neither a digit nor a control
        ' character is rejected, so only digits and editing keys such as Backspace get through.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCli.TextChanged
        If bLoad = True Then Exit Sub
        ' The customer is looked up only once the key fills the box, so partial keys never query
        ' the database.
        If Len(txtCli.Text) = txtCli.MaxLength Then
            Leer_cli() 'para verificar si existe
            If bolExisteCli = False Then
                Beep()
                ErrorProv.SetError(txtCli, "No existe el cliente.")
                txtCli.Enabled = True
                txtCli.Focus()
            Else
                ErrorProv.SetError(txtCli, "") 'limpia
                ' mCli is set only for a key that exists.
                mCli = txtCli.Text
                Procesa_grid()
                dtpFecIni.Focus()
            End If
        End If
    End Sub

    Private Sub Leer_cli()
        Try
            ' Reset first, so that a failed query leaves the customer marked as not found.
            bolExisteCli = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCli = "SELECT * FROM OpeCli WHERE OpeCli_Cli = @Cli"
            cmdCli = New SqlCommand(strCli, cnnBDOpe)
            ' The key is passed as a parameter instead of being joined into the SQL text.
            cmdCli.Parameters.AddWithValue("@Cli", txtCli.Text.Trim)
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDOpe)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows = True Then
                If darCli.Read = True Then
                    bolExisteCli = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            ' The reader may be Nothing if Open or ExecuteReader failed. When it exists, it is
            ' closed before the connection.
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            ' Errors are swallowed here. With no current row, the lookup in davCdx throws and the
            ' form simply stays open.
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        ' The balances must be computed before the view is handed to the report. Otherwise aTot,
        ' aNumPag, aSumPag and aSalPag would still hold the query's zero placeholders.
        Calcular_Saldos()
        modDataView = davCdx
        mRep = 1
        'cargar reporte
        modRep = 23
        'determinar filtros adicionales del reporte
        mFiltro = "Del " & dtpFecIni.Value.ToShortDateString & " al " & dtpFecFin.Value.ToShortDateString
        'exhibe reporte
        frmImp.ShowDialog()
        frmImp.Dispose()
        ' After the report closes, the action is recorded as a report activity through
        ' Registra_seguridad.
        strTipo = "R" 'reporte
        strActividad = "Reporte: Facturas PPD y saldos"
        Registra_seguridad()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' Reloads the data from the database and reapplies the current date and customer filter.
        ' This also resets the computed balance columns to zero.
        Iniciar()
    End Sub
End Class
