' Builds a five-year comparison per customer: each OpeCli row receives the sum of aExt from vwMov
' rows with aTip 'F' in each yearly database BDOpe_<license>_<year>, covering the selected year
' and the four before it. The sum can be narrowed to the items of one item group and can be turned
' into a monthly average. Exhibe_Grid loads the customers into davCdx with zeroed a01–a05 and aSta
' columns. The Calculate button then checks which yearly databases answer, loads the group's items
' and starts Bw1, which opens each reachable year's connections and runs Calcular_Saldos on the
' window's thread. Calcular_Saldos, Calcular_Promedio and Asignar_Valor share form fields rather
' than parameters (intK, decSum and the grid's current row), so the year loop must set intK and
' the row walk must position the grid before each write.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient

Public Class frmFac_CompAnual

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Helper object created with the form; nothing shown here calls it.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' cnnBDOpe serves short lookups against modstrcnnBDOpe and the connection tests; cnnBDOpeTot,
    ''' cnnBDOpeCdx5 and cnnBDOpeSum2 are reopened with each year's connection string during a run;
    ''' cnnBDOpeAgr and cnnBDOpeGpo serve the group lookups.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection, cnnBDOpeGpo As New SqlConnection, cnnBDOpeAgr As New SqlConnection, cnnBDOpeSum2 As New SqlConnection, cnnBDOpeCdx5 As New SqlConnection, cnnBDOpeTot As New SqlConnection
    Dim dapRepPer As New SqlDataAdapter, cmdRepPer As New SqlCommand, darRepPer As SqlDataReader, dasRepPer As New DataSet, strRepPer As String
    ''' <summary>
    ''' davCdx is the central view: the grid is bound to it, Calcular_Saldos writes the yearly
    ''' totals into its rows, and printing and charting read from it.
    ''' </summary>
    Dim dapCdx As New SqlDataAdapter, dasCdx As New DataSet, datCdx As New DataTable, davCdx As New DataView, davCdx2 As New DataView, datCdx2 As New DataTable, strCdx As String
    ''' <summary>
    ''' datAgr, dasAgr and davAgr hold the vwStk rows of the item group in txtAgr, which
    ''' Calcular_Saldos iterates when a group is given.
    ''' </summary>
    Dim dapAgr As New SqlDataAdapter, dasAgr As New DataSet, datAgr As New DataTable, davAgr As New DataView, strAgr As String
    Dim dapGpo As New SqlDataAdapter, dasGpo As New DataSet, datGpo As New DataTable, davGpo As New DataView, cmdGpo As New SqlCommand, darGpo As SqlDataReader, strGpo As String, strSum2 As String, cmdSum2 As New SqlCommand
    Dim strPrm As String, strClave As String = "0001", strClaveParametros As String, intMensaje As Integer, intI As Integer, bolNuevoCdx As Boolean, strCtaContab As String
    Dim bolExisteMay As Boolean, bolExisteRepPer As Boolean
    Dim decTot As Decimal, decAct As Decimal, decPas As Decimal, decCap As Decimal, decRes As Decimal
    Dim intJ As Integer, intP As Integer, intM As Integer, intL As Integer, intMaxL As Integer, intReg As Integer, intLen As Integer, intPos As Integer, decSubTot(100) As Decimal
    Dim dr1 As DataRow, dr2 As DataRow, strCta1 As String, strNom1 As String, strTot1 As String, strCta2 As String, strNom2 As String, strTot2 As String
    Dim strCta As String, strNom As String, strCtaX As String, strNumX As String, strReg1 As String, strReg2 As String, strNum1 As String, strNum2 As String, strFor1 As String, strFor2 As String, strCtaMay As String, strNomMay As String, strRep As String
    ''' <summary>
    ''' decSum carries the figure for the current customer and year from Calcular_Saldos through
    ''' Calcular_Promedio into Asignar_Valor.
    ''' </summary>
    Dim decTot1 As Decimal, decTot2 As Decimal, decSum As Decimal, strSig As String, strSigA As String, strSigS As String, strMesOpeAnt As String, strFiltro As String, strReg As String
    Dim StrTc As String, strMon As String, strNomRep As String, decRub(3) As Decimal, decRubro As Decimal, decDebe As Decimal, decHaber As Decimal, decDeb As Decimal, decHab As Decimal, decFac As Decimal, decSum2 As Decimal
    Dim intPer As Integer, intMes As Integer, intS As Integer, intCon As Integer, intMax As Integer, intMaxMes As Integer, strAno As String, strIns As String, decMes(13) As Decimal, decTc(12) As Decimal, decIng As Decimal, decEgr As Decimal, decUti As Decimal
    ''' <summary>
    ''' intK is the position of the year inside the five-year span, from 1 for the oldest to 5 for
    ''' the selected year, and picks both the bolSta slot and the a01–a05 column.
    ''' </summary>
    Dim decImp As Decimal, decCto As Decimal, decGto As Decimal, strOrd As String, Respuesta, intAnoI As Integer, intAnoF As Integer, intAno As Integer, intK As Integer, intMesSel As Integer, intMesCom As Integer, intG As Integer
    ''' <summary>
    ''' bolSta(1) to bolSta(5) record whether each year's database answered, and bolStaCnx is False
    ''' as soon as any one of them did not.
    ''' </summary>
    Dim strcnnBDOpe As String, strBDOpe As String, strAnoX As String, strMsgAno As String, strMesOpe As String, strCve As String, strNomFis As String, strFilGpo As String, strFilOpc As String, bolSta(5) As Boolean, bolStaCnx As Boolean, bolRespuesta As Boolean, BolAnoActual As Boolean
    ''' <summary>
    ''' bLoad starts True so the txtAgr and cmbOpc change handlers stay inactive while the form is
    ''' being filled.
    ''' </summary>
    Dim bolExisteGpo As Boolean, bLoad As Boolean = True, strNomGpoCli As String, strGpoDes As String, strGpoX As String, claRegSeg As New claseRegistraSeguridad

    Private Sub frmFac_CompAnual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modCtaContab = ""
        Carga_ComboAno()
        strClaveParametros = "0001"
        Cursor.Current = Cursors.WaitCursor
        ' The grid is filled before the year combo is set, because the year handler rewrites the
        ' grid's column headers and refreshes it.
        Exhibe_Grid()
        Cursor.Current = Cursors.Default
        intCon = 0
        lblNomMes.Text = modNomMes
        ' Pads the operating month to two digits, e.g. "3" becomes "03", which CInt then reads as
        ' 3.
        strMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
        dtpFecImp.Value = Today.Date
        ImprimirToolStripButton.Enabled = False
        GráficaToolStripButton.Enabled = False
        CalcularToolStripButton1.Enabled = False
        Select Case CInt(strMesOpe)
            Case 1, 2
                cmbMes.SelectedIndex = 0
            Case Else
                cmbMes.SelectedIndex = CInt(strMesOpe) - 2
        End Select
        GráficaToolStripButton.Enabled = False
        ' Selecting the year fires cmbAno_SelectedIndexChanged, which sets the month combo and
        ' re-enables the Calculate button through Iniciar_botones.
        cmbAno.SelectedItem = Today.Year.ToString
        cmbMes.SelectedIndex = Today.Month - 1
        bLoad = False
        strMesOpe = modMesOpe
        cmbOpc.SelectedIndex = 2
        bLoad = False
        txtAgr.Focus()
        Dim claRedimensionaForma As New claseResizeForm

        claRedimensionaForma.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        claRedimensionaForma.ResizeGrid()
        Me.CenterToScreen()
        Dim objLogoSierra As New claseLogoSierra()
        Call objLogoSierra.clase_ExhibeLogo()
        ' If the logo or the icon cannot be loaded, the error is swallowed and the form keeps its
        ' existing image and icon.
        Try
            Me.PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = objLogoSierra.clase_icon
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles both Click and DoubleClick, so any click highlights the whole current row.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        If grdCdx.CurrentRowIndex <> -1 Then grdCdx.Select(grdCdx.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Runs the same year loop as Bw1_DoWork, but synchronously on the calling thread and without
    ''' cancellation. It also steps the progress bar before the bolSta check, so a skipped year
    ''' still advances the bar.
    ''' </summary>
    Private Sub Iniciar_Proceso()
        strMesOpeAnt = StrDup(2 - Len(modMesOpe), "0") + modMesOpe
        intK = 0
        For intAno = intAnoI To intAnoF
            PBar1.PerformStep()
            intK += 1
            If Not bolSta(intK) Then Continue For
            strBDOpe = "BDOpe_" + modClaveLicencia + "_" + intAno.ToString
            ' The catalog name joins the license key and the year, e.g. year 2022 opens
            ' BDOpe_<license>_2022. POOLING=FALSE makes each Close end the session with the server
            ' instead of returning it to a pool.
            strcnnBDOpe = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + strBDOpe + ";POOLING=FALSE"
            cnnBDOpeTot.ConnectionString = strcnnBDOpe
            cnnBDOpeTot.Open()
            cnnBDOpeCdx5.ConnectionString = strcnnBDOpe
            cnnBDOpeCdx5.Open()
            cnnBDOpeSum2.ConnectionString = strcnnBDOpe
            cnnBDOpeSum2.Open()
            Calcular_Saldos()
            cnnBDOpeTot.Close()
            cnnBDOpeTot.Dispose()
            cnnBDOpeCdx5.Close()
            cnnBDOpeCdx5.Dispose()
            cnnBDOpeSum2.Close()
            cnnBDOpeSum2.Dispose()
        Next intAno
        PBar1.Visible = False
        ImprimirToolStripButton.Enabled = True
        GráficaToolStripButton.Enabled = True
        CalcularToolStripButton1.Enabled = False
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
        Beep()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It loops over the five years and skips those whose databases
    ''' failed the earlier test, so their columns keep the 0.00 loaded by Exhibe_Grid.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork
        strMesOpeAnt = StrDup(2 - Len(modMesOpe), "0") + modMesOpe
        intK = 0
        For intAno = intAnoI To intAnoF
            intK += 1
            If Not bolSta(intK) Then Continue For
            strBDOpe = "BDOpe_" + modClaveLicencia + "_" + intAno.ToString
            strcnnBDOpe = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + strBDOpe + ";POOLING=FALSE"
            cnnBDOpeTot.ConnectionString = strcnnBDOpe
            cnnBDOpeTot.Open()
            cnnBDOpeCdx5.ConnectionString = strcnnBDOpe
            cnnBDOpeCdx5.Open()
            cnnBDOpeSum2.ConnectionString = strcnnBDOpe
            cnnBDOpeSum2.Open()
            ' Cancellation is checked only after the three connections are open. Leaving here
            ' keeps them open, and the cancelled branch of Bw1_RunWorkerCompleted closes them.
            If Bw1.CancellationPending Then
                e.Cancel = True
                Exit For
            Else
                ' Reports intK (1 to 5) as the bar value, which fits the maximum of 5 set before
                ' the run. Skipped years report nothing, so the bar can jump.
                Bw1.ReportProgress(intK)
                ' Calcular_Saldos moves the grid, so it runs on the window's thread.
                Me.Invoke(New MethodInvoker(AddressOf Calcular_Saldos))
                cnnBDOpeTot.Close()
                cnnBDOpeTot.Dispose()
                cnnBDOpeCdx5.Close()
                cnnBDOpeCdx5.Dispose()
                cnnBDOpeSum2.Close()
                cnnBDOpeSum2.Dispose()
            End If
        Next intAno
        ' Moving the grid back to its first row also touches the control, so it is marshalled to
        ' the window's thread in the same way.
        Me.Invoke(Sub()
                      If grdCdx.CurrentRowIndex <> -1 Then
                          grdCdx.CurrentRowIndex = 0
                          grdCdx.Select(grdCdx.CurrentRowIndex)
                      End If
                  End Sub)
    End Sub

    ''' <summary>
    ''' Runs on the window's thread, so the bar can be set directly.
    ''' </summary>
    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        PBar1.Value() = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Runs on the window's thread after DoWork ends by finishing, cancellation or an unhandled
    ''' exception.
    ''' </summary>
    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        If e.Cancelled Then
            btnCancelar.Visible = False
            PBar1.Visible = False
            cnnBDOpeTot.Close()
            cnnBDOpeTot.Dispose()
            cnnBDOpeCdx5.Close()
            cnnBDOpeCdx5.Dispose()
            cnnBDOpeSum2.Close()
            cnnBDOpeSum2.Dispose()
            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
            GoTo Fin
        ElseIf e.Error IsNot Nothing Then
            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")
            GoTo Fin
        Else

            cnnBDOpeTot.Close()
            cnnBDOpeTot.Dispose()
            cnnBDOpeCdx5.Close()
            cnnBDOpeCdx5.Dispose()
            cnnBDOpeSum2.Close()
            cnnBDOpeSum2.Dispose()
            ' Restores strMesOpe from the month saved at the start of DoWork, padded to two
            ' digits, e.g. "7" becomes "07".
            strMesOpe = StrDup(2 - Len(strMesOpeAnt.Trim), "0") + strMesOpeAnt.Trim
            btnCancelar.Visible = False
            PBar1.Visible = False
            ImprimirToolStripButton.Enabled = True
            GráficaToolStripButton.Enabled = True
            CalcularToolStripButton1.Enabled = False
            Beep()

        End If
Fin:
        ' The bar is reset on every outcome: cancelled, failed or finished, and the chosen filter
        ' applies again.
        PBar1.Value = 0
        Procesa_grid()
        Exit Sub
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Only requests a stop; DoWork sees it at its next year, after opening that year's
        ' connections.
        Bw1.CancelAsync()
    End Sub


    ''' <summary>
    ''' Fills one year column for every customer in the current view. It runs once per reachable
    ''' year, with intK already set and cnnBDOpeSum2 open on that year's database.
    ''' </summary>
    Private Sub Calcular_Saldos()
        ' The walk covers only the rows the view shows, so during a run filtered by a client-group
        ' prefix, only that group's customers are summed.
        For intI = 0 To davCdx.Count - 1
            ' Moving the grid to row intI is what makes Asignar_Valor write to this customer,
            ' because it addresses davCdx through grdCdx.CurrentRowIndex and the grid is bound to
            ' davCdx.
            grdCdx.CurrentRowIndex() = intI
            Try
                Try
                    strCve = davCdx(grdCdx.CurrentRowIndex)("aCve")
                Catch ex As Exception
                    ' A key that cannot be read becomes "", which PreparaStr turns into NULL in
                    ' the query.
                    strCve = ""
                End Try
                If txtAgr.Text = "" Then
                    ' Without an item group, one query per customer sums all of that customer's
                    ' aTip 'F' movements in this year.
                    strSum2 = "SELECT SUM(aExt) FROM vwMov WHERE aNum = " + PreparaStr(strCve) + " AND aTip = " + PreparaStr("F")
                    cmdSum2 = New SqlCommand(strSum2, cnnBDOpeSum2)
                    Try
                        decSum = cmdSum2.ExecuteScalar
                    Catch ex As Exception
                        ' A SUM over no rows returns DBNull, which cannot convert to Decimal, so a
                        ' customer with no movements gets 0 here.
                        decSum = 0
                    End Try
                    If chkProm.Checked Then Calcular_Promedio()
                    Asignar_Valor()
                Else
                    decSum2 = 0
                    ' With an item group, one query runs per item (aIns) of the group and the
                    ' results are added. E.g. items A and B returning 150 and no rows give 150 + 0
                    ' = 150.
                    For intG = 0 To davAgr.Count - 1
                        Try
                            dr1 = dasAgr.Tables("tblAgr").Rows(intG)
                            Try
                                strIns = dr1.Item("aIns")
                            Catch ex As Exception
                                strIns = ""
                            End Try
                            strSum2 = "SELECT SUM(aExt) FROM vwMov WHERE aNum = " + PreparaStr(strCve) + " AND aTip = " + PreparaStr("F") + " AND aIns = " + PreparaStr(strIns)
                            cmdSum2 = New SqlCommand(strSum2, cnnBDOpeSum2)
                            Try
                                decSum = cmdSum2.ExecuteScalar
                            Catch ex As Exception
                                decSum = 0
                            End Try
                            decSum2 = decSum2 + decSum
                        Catch ex As Exception

                        End Try
                    Next intG
                    decSum = decSum2

                    If chkProm.Checked Then Calcular_Promedio()
                    Asignar_Valor()
                End If
            Catch exCom As Exception
                ' An error on one customer is shown, and the walk continues with the next row.
                MessageBox.Show(exCom.Message.ToString)
            End Try
        Next intI
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Turns the yearly total into a monthly average. Only the selected year (intK 5) in the
    ''' current calendar year is divided by the chosen month number; every other case uses 12. E.g.
    ''' 900 through March gives 900 / 3 = 300, while a past year's 1200 gives 100.
    ''' </summary>
    Private Sub Calcular_Promedio()
        If intK = 5 Then
            If BolAnoActual Then
                decSum = decSum / intMesSel
            Else
                decSum = decSum / 12
            End If
        Else
            decSum = decSum / 12
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes decSum into the column for this year: intK 1 goes to a01 (selected year minus 4) and
    ''' intK 5 goes to a05 (selected year).
    ''' </summary>
    Private Sub Asignar_Valor()
        ' aSta is only ever raised to 1 here, never reset, so a customer with a positive total in
        ' any year keeps status 1 through the other years.
        If decSum > 0 Then
            davCdx(grdCdx.CurrentRowIndex)("aSta") = 1
        End If
        Select Case intK
            Case 1
                davCdx(grdCdx.CurrentRowIndex)("a01") = decSum
            Case 2
                davCdx(grdCdx.CurrentRowIndex)("a02") = decSum
            Case 3
                davCdx(grdCdx.CurrentRowIndex)("a03") = decSum
            Case 4
                davCdx(grdCdx.CurrentRowIndex)("a04") = decSum
            Case 5
                davCdx(grdCdx.CurrentRowIndex)("a05") = decSum
        End Select
        Exit Sub
    End Sub

    ''' <summary>
    ''' Loads the vwStk rows whose aGpo equals txtAgr. If the box is blank, PreparaStr sends NULL;
    ''' that list is not read in that case, because Calcular_Saldos then takes the no-group path.
    ''' </summary>
    Private Sub Cargar_Agr()
        Try
            cnnBDOpeAgr.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAgr.Open()
            ' The group key goes through PreparaStr, which doubles quotes and wraps the value in
            ' quotes.
            strAgr = "SELECT * FROM vwStk WHERE aGpo = " + PreparaStr(txtAgr.Text)
            dapAgr.SelectCommand = New SqlCommand(strAgr, cnnBDOpeAgr)
            dasAgr = New DataSet()
            dapAgr.Fill(dasAgr, "tblAgr")
            datAgr = dasAgr.Tables("tblAgr")
            If dasAgr IsNot Nothing Then
                davAgr = New DataView()
                davAgr = dasAgr.Tables("tblAgr").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapAgr.Dispose()
            dasAgr.Dispose()
            cnnBDOpeAgr.Close()
            cnnBDOpeAgr.Dispose()
        End Try
        Exit Sub
    End Sub

    Private Sub Asignar_Status()
        For intI = 0 To davCdx.Count - 1
            decSum = 0
            decSum += davCdx(grdCdx.CurrentRowIndex)("a01")
            decSum += davCdx(grdCdx.CurrentRowIndex)("a02")
            decSum += davCdx(grdCdx.CurrentRowIndex)("a03")
            decSum += davCdx(grdCdx.CurrentRowIndex)("a04")
            decSum += davCdx(grdCdx.CurrentRowIndex)("a05")
            If decSum = 0 Then
                davCdx(grdCdx.CurrentRowIndex)("aSta") = 0
            Else
                davCdx(grdCdx.CurrentRowIndex)("aSta") = 1
            End If
        Next intI
    End Sub

    ''' <summary>
    ''' Builds a SQL or filter literal. Blank or whitespace-only input gives the bare word NULL;
    ''' otherwise single quotes are doubled and the trimmed value is quoted. E.g. "O'Hara " gives
    ''' 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" + strValor.Trim + "'"
    End Function

    ''' <summary>
    ''' The bar counts from 0 to intMax in single steps, one per reported year.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Any month change invalidates shown results: print and chart are disabled until the next
    ''' calculation.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        ImprimirToolStripButton.Enabled = False
        GráficaToolStripButton.Enabled = False
        CalcularToolStripButton1.Enabled = True
        Exit Sub
    End Sub

    ''' <summary>
    ''' Read failures are swallowed, and strCve and strNomFis keep their previous values.
    ''' </summary>
    Private Sub Asigna_Campos()
        Try
            strCve = davCdx(grdCdx.CurrentRowIndex)("aCve")
            strNomFis = davCdx(grdCdx.CurrentRowIndex)("aNomFis")
        Catch ex As Exception

        End Try
        Exit Sub
    End Sub

    Private Sub Exhibe_Grid()
        Try
            ' Clearing the DataSet before refilling drops earlier rows and their computed a01–a05
            ' values, so NuevoToolStripButton starts again from zeros.
            dasCdx.Clear()
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' The five year columns and aSta are produced as constants by the query, so the
            ' DataTable already has the columns Asignar_Valor writes into, all starting at 0.00
            ' and 0.
            strCdx = "SELECT OpeCli_Cve AS aCve, OpeCli_Nom AS aNomFis, OpeCli_NomCom AS aNomCom, OpeCli_Gpo AS aGpo, 0.00 AS a01, 0.00 AS a02, 0.00 AS a03, 0.00 AS a04, 0.00 AS a05, 0 AS aSta FROM   OpeCli"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dapCdx.Fill(dasCdx, "tblGrid")
            datCdx = dasCdx.Tables("tblGrid")
            davCdx = New DataView()
            davCdx = dasCdx.Tables("tblGrid").DefaultView
            grdCdx.DataSource = davCdx
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Shows the number of rows the view currently exposes.
        lblReg.Text = davCdx.Count.ToString
        Exit Sub
    End Sub

    Private Sub Carga_ComboAno()
        For intI = 2000 To 2100
            strAno = intI.ToString
            Try
                cmbAno.Items.Add(strAno)
            Catch exc As Exception

            End Try
        Next intI
        Exit Sub
    End Sub

    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        ' SelectedItem is a string that late binding converts for the subtraction. E.g. 2024
        ' labels column styles 3 to 7 as 2020 to 2024, oldest first, the same span
        ' Validar_Cnx_a_BD tests.
        grdCdx.TableStyles(0).GridColumnStyles(3).HeaderText = (cmbAno.SelectedItem - 4).ToString + "  ."
        grdCdx.TableStyles(0).GridColumnStyles(4).HeaderText = (cmbAno.SelectedItem - 3).ToString + "  ."
        grdCdx.TableStyles(0).GridColumnStyles(5).HeaderText = (cmbAno.SelectedItem - 2).ToString + "  ."
        grdCdx.TableStyles(0).GridColumnStyles(6).HeaderText = (cmbAno.SelectedItem - 1).ToString + "  ."
        grdCdx.TableStyles(0).GridColumnStyles(7).HeaderText = (cmbAno.SelectedItem - 0).ToString + "  ."
        grdCdx.Refresh()
        ' For a past year the month is fixed at December, index 11, and locked. For the current
        ' year Status_Promedio decides.
        If Today.Year.ToString = cmbAno.SelectedItem.ToString Then
            Status_Promedio()
        Else
            cmbMes.SelectedIndex = 11
            cmbMes.Enabled = False
        End If
        Iniciar_botones()
        Exit Sub
    End Sub

    Private Sub chkProm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProm.CheckedChanged
        Status_Promedio()
        Iniciar_botones()
        Exit Sub
    End Sub

    ''' <summary>
    ''' The month can be chosen only when averaging is on for the current year, because that is the
    ''' only case where Calcular_Promedio divides by the chosen month. In every other case it is
    ''' fixed at the current month or December and locked.
    ''' </summary>
    Private Sub Status_Promedio()
        If chkProm.Checked Then
            If Today.Year.ToString = cmbAno.SelectedItem.ToString Then
                cmbMes.SelectedIndex = Today.Month - 1
                cmbMes.Enabled = True
            Else
                cmbMes.SelectedIndex = 11
                cmbMes.Enabled = False
            End If
        Else
            If Today.Year.ToString = cmbAno.SelectedItem.ToString Then
                cmbMes.SelectedIndex = Today.Month - 1
            Else
                cmbMes.SelectedIndex = 11
            End If
            cmbMes.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Tests the five yearly databases from selected year minus 4 to the selected year, filling
    ''' bolSta(1..5) and listing failing years in strMsgAno, e.g. "2021, 2023".
    ''' </summary>
    Private Sub Validar_Cnx_a_BD()
        intAnoI = cmbAno.SelectedItem - 4
        intAnoF = CInt(cmbAno.SelectedItem)
        intK = 0
        bolStaCnx = True
        strMsgAno = ""
        For intAno = intAnoI To intAnoF
            intK += 1
            strBDOpe = "BDOpe_" + modClaveLicencia + "_" + intAno.ToString
            strcnnBDOpe = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + strBDOpe + ";POOLING=FALSE"
            bolSta(intK) = True
            ' Each test connects with strcnnBDOpe, which was built on the line above for this
            ' year.
            If PruebaConexion_BDOpe() <> "" Then
                bolSta(intK) = False
                bolStaCnx = False
                If strMsgAno = "" Then
                    strMsgAno = intAno.ToString
                Else
                    strMsgAno = strMsgAno + ", " + intAno.ToString
                End If
            End If
        Next intAno
        Exit Sub
    End Sub

    ''' <summary>
    ''' Returns "" when the connection opens and the exception text when it does not, using
    ''' strcnnBDOpe and the current intK set by the caller. If cnnBDOpe is already open, it returns
    ''' "" without trying.
    ''' </summary>
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = strcnnBDOpe
                cnnBDOpe.Open()
                bolSta(intK) = True
                Return ""
            Catch exc As Exception
                bolSta(intK) = False
                Return exc.Message
            Finally
                ' The test connection is closed in every case, so nothing stays open after the
                ' check.
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        End If
        Return ""
    End Function

    Private Sub Iniciar_botones()
        ImprimirToolStripButton.Enabled = False
        GráficaToolStripButton.Enabled = False
        CalcularToolStripButton1.Enabled = True
    End Sub

    ''' <summary>
    ''' Maps intMesCom (0 for ANUAL, 1 to 12 for ENERO to DICIEMBRE) to a report label in mMes; any
    ''' other value leaves mMes unchanged.
    ''' </summary>
    Private Sub Calcular_Mes()
        Select Case intMesCom
            Case 0
                mMes = "ANUAL"
            Case 1
                mMes = "ENERO"
            Case 2
                mMes = "FEBRERO"
            Case 3
                mMes = "MARZO"
            Case 4
                mMes = "ABRIL"
            Case 5
                mMes = "MAYO"
            Case 6
                mMes = "JUNIO"
            Case 7
                mMes = "JULIO"
            Case 8
                mMes = "AGOSTO"
            Case 9
                mMes = "SEPTIEMBRE"
            Case 10
                mMes = "OCTUBRE"
            Case 11
                mMes = "NOVIEMBRE"
            Case 12
                mMes = "DICIEMBRE"
        End Select
    End Sub

    ''' <summary>
    ''' Looks up the item group in txtAgr in OpeGpo and stores its second column, trimmed, in
    ''' modNomCta for the report header. A missing group leaves modNomCta as "".
    ''' </summary>
    Private Sub Leer_Grupo()
        Try
            modNomCta = ""
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " + PreparaStr(txtAgr.Text)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        modNomCta = darGpo.GetString(1).Trim
                    Catch exG As Exception

                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
        Exit Sub
    End Sub

    ''' <summary>
    ''' Reapplies the row filter, rebinds the grid, returns it to the first row and updates the row
    ''' count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdCdx.DataSource = davCdx
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
        lblReg.Text = davCdx.Count.ToString
        Exit Sub
    End Sub

    Private Sub Ejecuta_Proceso()
        ' In a DataView filter, LIKE with a trailing * matches a prefix, e.g. txtGpoCli "005"
        ' gives (aGpo LIKE '005*').
        strFilGpo = "(aGpo LIKE " + PreparaStr(txtGpoCli.Text + "*") + ")"
        ' The combo index is the status value: 0 keeps rows with aSta 0, 1 keeps rows with aSta 1,
        ' and 2 adds no status clause. E.g. index 1 with group "005" gives (aSta = '1') AND (aGpo
        ' LIKE '005*').
        strFilOpc = "(aSta = " + PreparaStr(cmbOpc.SelectedIndex) + ")"
        strFiltro = ""
        If cmbOpc.SelectedIndex <> 2 Then strFiltro = strFilOpc
        If strFiltro = "" Then
            If txtGpoCli.Text <> "" Then
                strFiltro = strFilGpo
            End If
        Else
            If txtGpoCli.Text <> "" Then
                strFiltro = strFiltro + " AND " + strFilGpo
            End If
        End If
        davCdx.RowFilter = strFiltro
        ' The same filter text is published in modStrFiltro.
        modStrFiltro = strFiltro
        Exit Sub
    End Sub

    Private Sub txtAgr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAgr.TextChanged
        If Not bLoad Then
            ' The group name is fetched only once the key reaches the box's full length, and not
            ' during loading.
            If Len(txtAgr.Text) = txtAgr.MaxLength Then
                Leer_Grupo()
            End If
        End If
    End Sub

    Private Sub txtAgr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAgr.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Left-pads with zeros to three characters, e.g. "7" becomes "007"; an empty box
            ' becomes "000".
            If Len(txtAgr.Text) <> txtAgr.MaxLength Then txtAgr.Text = StrDup(3 - Len(txtAgr.Text.Trim), "0") + txtAgr.Text.Trim
        End If
    End Sub

    Private Sub txtAgr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAgr.KeyPress
        ' Enter, Tab and Escape are swallowed; after that only digits and control keys pass.
        ' Char.IsNumber also accepts Unicode numerals that are not 0–9.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub ConsultarAgrupacionesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarAgrupacionesToolStripMenuItem.Click
        modStaRep = 0
        Dim obVenCP As New frmFac_ConsultarAgrupaciones
        obVenCP.ShowDialog()
        ' The lookup dialog leaves its choice in modClaveGpo, and an empty value means nothing was
        ' picked.
        If modClaveGpo = "" Then
            txtAgr.Focus()
        Else
            txtAgr.Text = modClaveGpo
            Leer_Grupo()
            ErrorProv.SetError(txtAgr, "")
            txtAgr.Focus()
        End If
    End Sub

    Private Sub cmbOpc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOpc.SelectedIndexChanged
        If Not bLoad Then Procesa_grid()
    End Sub

    Private Sub mnuConGpoCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpoCli.Click
        modStaRep = 0
        Dim obVenCP As New frmFac_ConsultaGrupos
        obVenCP.ShowDialog()
        If modClaveGpo = "" Then
            txtGpoCli.Focus()
        Else
            ' Setting the text fires txtGpoCli_TextChanged synchronously, which refreshes
            ' strGpoDes for a full-length key before it is copied on the next line.
            txtGpoCli.Text = modClaveGpo
            strNomGpoCli = strGpoDes
            cmbOpc.Focus()
        End If
    End Sub

    Private Sub txtGpoCli_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpoCli.KeyDown
        ' Unlike txtAgr, an empty client-group box is not padded, so clearing it leaves no group
        ' clause in the filter.
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso Len(txtGpoCli.Text) <> 0 Then
            txtGpoCli.Text = StrDup(3 - Len(txtGpoCli.Text), "0") + txtGpoCli.Text
        End If

    End Sub

    Private Sub txtGpoCli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpoCli.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtGpoCli_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGpoCli.TextChanged
        ' Not guarded by bLoad. Once the key is full length, the group is checked, and if it
        ' exists the filter is reapplied at once.
        If Len(txtGpoCli.Text) = txtGpoCli.MaxLength Then
            strGpoX = txtGpoCli.Text.Trim
            Leer_Gpo()
            If Not bolExisteGpo Then
                Beep()
                ErrorProv.SetError(txtGpoCli, "No existe el grupo")
                txtGpoCli.Focus()
            Else
                Procesa_grid()
                ErrorProv.SetError(txtGpoCli, "")
                cmbOpc.Focus()
            End If
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Looks up strGpoX in OpeGpo. bolExisteGpo becomes True only when a row is read, even if its
    ''' description cannot be read and strGpoDes falls back to "".
    ''' </summary>
    Private Sub Leer_Gpo()
        bolExisteGpo = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " + PreparaStr(strGpoX)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strGpoDes = darGpo.GetString(1).Trim
                    Catch exG As Exception
                        strGpoDes = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        Exit Sub
    End Sub

    ''' <summary>
    ''' Resets the group, averaging and status filter, then reloads all customers with zeroed year
    ''' columns.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        txtAgr.Text = ""
        chkProm.Checked = False
        cmbOpc.SelectedIndex = 2
        Exhibe_Grid()
        txtAgr.Focus()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Passes the report through module-level fields read by frmFac_ImpReportes: titles, the five
    ''' year labels and the filtered davCdx.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            modTitRep = strNomRep
            mRep = 0
            modRep = 85
            mA01 = (cmbAno.SelectedItem - 4).ToString
            mA02 = (cmbAno.SelectedItem - 3).ToString
            mA03 = (cmbAno.SelectedItem - 2).ToString
            mA04 = (cmbAno.SelectedItem - 1).ToString
            mA05 = cmbAno.SelectedItem.ToString
            modFecImp = dtpFecImp.Value.ToShortDateString
            modFecSta = " "
            If txtAgr.Text = "" Then
                mMsg = "GPO: Todos los insumos"
                If txtGpoCli.Text <> "" Then mMsg = mMsg + " - " + txtGpoCli.Text + " " + strGpoDes
            Else
                mMsg = "GPO: " + txtAgr.Text.Trim + "  " + modNomCta
                If txtGpoCli.Text <> "" Then mMsg = mMsg + " - " + txtGpoCli.Text + " " + strGpoDes
            End If
            ' modFecSta becomes "f" only when the chosen print date differs from today.
            If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                modFecSta = " "
            Else
                modFecSta = "f"
            End If
            Calcular_Mes()
            mn1 = 0 : mn2 = 0 : mn3 = 0 : mn4 = 0 : mn5 = 0
            ' Counts, for each year column, the visible rows with a non-zero value. A value that
            ' cannot be compared is skipped instead of counted.
            For intI = 0 To davCdx.Count - 1
                Try
                    If (Not davCdx(intI)("a01") = 0) Then mn1 = mn1 + 1
                Catch ex As Exception
                End Try
                Try
                    If (Not davCdx(intI)("a02") = 0) Then mn2 = mn2 + 1
                Catch ex As Exception
                End Try
                Try
                    If (Not davCdx(intI)("a03") = 0) Then mn3 = mn3 + 1
                Catch ex As Exception
                End Try
                Try
                    If (Not davCdx(intI)("a04") = 0) Then mn4 = mn4 + 1
                Catch ex As Exception
                End Try
                Try
                    If (Not davCdx(intI)("a05") = 0) Then mn5 = mn5 + 1
                Catch ex As Exception
                End Try
            Next intI
            modDataView = davCdx
            Dim obVenRep As New frmFac_ImpReportes
            obVenRep.ShowDialog()
            strTipo = "R"
            strActividad = "Reporte: Estado de Resultados Anual. " + strMon
            Call Registra_seguridad()
            bolNuevoCdx = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub GráficaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GráficaToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        mMsgAnos = ""
        mA01 = (cmbAno.SelectedItem - 4).ToString
        mA02 = (cmbAno.SelectedItem - 3).ToString
        mA03 = (cmbAno.SelectedItem - 2).ToString
        mA04 = (cmbAno.SelectedItem - 1).ToString
        mA05 = cmbAno.SelectedItem.ToString
        ' The fixed runs of spaces (31, then 24, 23, 23, 23) place the five year labels in one
        ' header line for the chart.
        mMsgAnos = StrDup(31, " ") + mA01
        mMsgAnos = mMsgAnos + StrDup(24, " ") + mA02
        mMsgAnos = mMsgAnos + StrDup(23, " ") + mA03
        mMsgAnos = mMsgAnos + StrDup(23, " ") + mA04
        mMsgAnos = mMsgAnos + StrDup(23, " ") + mA05
        If txtAgr.Text = "" Then
            mMsg = "GPO: Todos los insumos"
        Else
            mMsg = "GPO: " + txtAgr.Text.Trim + "  " + modNomCta
        End If
        mRep = 1
        modRep = 85
        intS = grdCdx.CurrentRowIndex
        ' Copies the visible rows into a detached clone of the table, so the chart's filter does
        ' not disturb davCdx or the grid. datCdx now refers to this copy.
        datCdx = davCdx.Table.Clone()
        For intI = 0 To davCdx.Count - 1
            datCdx.ImportRow(davCdx(intI).Row)
        Next intI
        davCdx2 = New DataView()
        davCdx2 = datCdx.DefaultView
        ' Narrows the copy to the customer on the grid's current row, e.g. "(aCve = 'C01')", so
        ' the chart receives that customer's single row.
        strFiltro = "(aCve = " + PreparaStr(davCdx(grdCdx.CurrentRowIndex)("aCve").ToString.Trim) + ")"
        davCdx2.RowFilter = strFiltro
        Try
            modNomCta = davCdx(grdCdx.CurrentRowIndex)("aNomFis").Trim
        Catch ex As Exception
            modNomCta = ""
        End Try
        Calcular_Mes()
        Try
            modFecImp = dtpFecImp.Value.ToShortDateString
            modFecSta = " "
            If dtpFecImp.Value.ToShortDateString = Today.Date.ToShortDateString Then
                modFecSta = " "
            Else
                modFecSta = "f"
            End If
            modDataView = davCdx2
            Dim obVenRep As New frmFac_ImpReportes
            obVenRep.ShowDialog()
            strTipo = "R"
            strActividad = "Reporte: Gráfica de Barras de Estado de Resultados Anual. " + strMon
            Call Registra_seguridad()
            ' Reselects the row saved in intS before the report opened.
            grdCdx.Select(intS)
        Catch ex As Exception

        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CalcularToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        ErrorProv.SetError(txtAgr, "")
        ' Sets bolSta for each year; Bw1_DoWork later skips the years marked False.
        Validar_Cnx_a_BD()
        bolRespuesta = True
        If Not bolStaCnx Then

            Beep()
            ' Four characters mean exactly one failing year, so the singular wording is used; a
            ' list such as "2021, 2023" gets the plural.
            If Len(strMsgAno) = 4 Then
                Respuesta = MessageBox.Show("No hay conexión con la Base de Datos " + Chr(13) + "de Operación del año " + strMsgAno + Chr(13) + Chr(13) + "Desea continuar ?", "No hay conexión...", MessageBoxButtons.YesNo)
            Else
                Respuesta = MessageBox.Show("No hay conexión con las Bases de Datos " + Chr(13) + "de Operación de los años " + strMsgAno + Chr(13) + Chr(13) + "Desea continuar ? ", "No hay conexión...", MessageBoxButtons.YesNo)
            End If
            If Respuesta = MsgBoxResult.Yes Then bolRespuesta = True Else bolRespuesta = False

        End If
        If bolRespuesta Then
            ' intMesSel is the divisor Calcular_Promedio uses for the current year, e.g. index 2
            ' (March) gives 3.
            intMesSel = cmbMes.SelectedIndex + 1
            intMax = (cmbMes.SelectedIndex + 2) * davCdx.Count
            intMaxMes = (cmbMes.SelectedIndex + 1)
            ' BolAnoActual tells Calcular_Promedio whether the fifth year is still in progress.
            If Today.Year.ToString = cmbAno.SelectedItem.ToString Then
                BolAnoActual = True
            Else
                BolAnoActual = False
            End If
            If chkProm.Checked Then mMsgPrm = "PROMEDIO MENSUAL" Else mMsgPrm = ""
            ' The bar tracks years, not rows, so its maximum is the five years of the span.
            intMax = 5
            Parametros_ProgressBar()
            btnCancelar.Visible = True
            ' The group's item list is loaded on the UI thread before the worker starts.
            ' Calcular_Saldos reads davAgr and dasAgr when the worker calls it.
            Cargar_Agr()
            Bw1.WorkerReportsProgress = True
            Bw1.WorkerSupportsCancellation = True
            ' The status clause waits for the end of the run: every row starts at aSta 0, and a row
            ' that a year raises to 1 must stay in the walk for the other years.
            davCdx.RowFilter = IIf(txtGpoCli.Text <> "", strFilGpo, "")
            ' The worker starts only when every database answered or the user chose to continue.
            Bw1.RunWorkerAsync()
        End If
        Exit Sub
    End Sub

End Class
