' Fills the annual sales grid of this report form: each grid row gets a total of its monthly
' amounts from January up to the month picked in cmbMes, plus a monthly average. The load handler
' picks a source view by modRep and shows it in the grid. When character 24 of modVecFac is "1",
' it computes the totals at once; for types 29 and 31, Imprimir stays disabled and Calcular
' enabled until that has run. Carga_VentasMes calls a stored procedure for each row and month over
' connections it opens and closes itself. Carga_CostoMes, Carga_VentasMesIns and
' Carga_VentasMesGpo instead read all movements once into datMov2 and sum them in memory with
' DataTable.Compute. All of them share module fields (dr1, strClave, decMes, decAnu, intKmes,
' intMaxMes) and write aTot and aPrm back into the rows of tabCdx.
Imports System.Data.SqlClient


Partial Public Class frmFac_ConsultarAnualIns
   Inherits System.Windows.Forms.Form


   Private Sub frmFac_ConsultarAnualIns_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      claExhibeLogo.clase_ExhibeLogo()
      PicLogo.Image = claExhibeLogo.clase_imgLogo

      modClaveIns = ""
      modClave = ""
      modLoad = 0
      ' Combos and filters are filled while bLoad is True and modLoad is 0, and both flags are
      ' flipped only afterwards, so any code reading them can tell the start-up fill apart from
      ' later changes.
      bLoad = True

      Cargar_CmbTip()
      Inicializar_filtros()

      bLoad = False
      modLoad = 1

      Tool_tips()
      modStrSort = ""

      strGpoDes = ""
      strSelDes = ""
      modNomGpo = ""

      If modStaRep = 1 Then InsertarToolStripButton.Enabled = False

      ' Dg keeps the first table style of grdCdx; the type-29 branch later turns on its sorting.
      Dg = grdCdx.TableStyles(0)

      strTip = "F"
      txtAlo.Text = "001"

      ' The month index is the month minus one, because the loaders read it back as SelectedIndex
      ' + 1. In March the index becomes 1, so totals cover January and February; in January there
      ' is no earlier month of the year, so January itself is chosen.
      If Today.Month = 1 Then
         cmbMes.SelectedIndex = Today.Month - 1
      Else
         cmbMes.SelectedIndex = Today.Month - 2
      End If

      ' Each report type names its source view in strCdx and shows it, optionally computes, then
      ' calls Procesa_grid and sets the title and the visible frames; Procesa_grid always runs
      ' after the computation.
      Select Case modRep
         Case 26    'Imprimir facturación anual por clasificación
            strCdx = "SELECT * FROM vwComTip  ORDER BY aCve"
            Exhibe_grid()

            ' The load-time computation issues one stored-procedure call per grid row and month,
            ' so the wait cursor is shown around it.
            If Mid(modVecFac, 24, 1) = "1" Then
               Cursor.Current = Cursors.WaitCursor
               Carga_VentasMes()
               Cursor.Current = Cursors.Default
            End If

            Procesa_grid()
            Me.Text = "Sistema de Facturación - Imprimir facturación anual por clasificación"

            fraRep.Visible = False
            fraCom.Visible = True
            fraTip.Visible = False
            fraGpo.Visible = False
            fraSel.Visible = False
            fraNombre.Visible = True
            GroupBox2.Visible = False


         Case 29     'Imprimir facturación anual por insumo
            ImprimirToolStripButton.Enabled = False
            CalcularToolStripButton.Enabled = True
            strCdx = "SELECT * FROM vwComSug  ORDER BY aCve"
            Exhibe_grid()


            ' intTipCom = 1 makes the type-29 branch of Carga_VentasMes take the quantity column
            ' aCan rather than the extended amount aExt.
            intTipCom = 1

            If Mid(modVecFac, 24, 1) = "1" Then
               Cursor.Current = Cursors.WaitCursor
               Carga_VentasMes()
               Cursor.Current = Cursors.Default

               ' Once the totals exist, printing is allowed and recalculating is not.
               ImprimirToolStripButton.Enabled = True
               CalcularToolStripButton.Enabled = False
            End If

            Procesa_grid()
            Me.Text = "Sistema de Facturación - Imprimir facturación anual por insumo"

            Dg.AllowSorting = True

            fraRep.Visible = True
            fraCom.Visible = True
            fraTip.Visible = True
            fraGpo.Visible = True
            fraSel.Visible = True
            fraGpoCli.Visible = True
            fraNombre.Visible = True
            GroupBox2.Visible = False


            fraTip.Visible = True
            fraTipo.Visible = True


         Case 30     'Imprimir facturación anual por cliente
            strCdx = "SELECT * FROM vwFacCli  ORDER BY aCve"
            Exhibe_grid()

            If Mid(modVecFac, 24, 1) = "1" Then
               Cursor.Current = Cursors.WaitCursor
               Carga_VentasMes()
               Cursor.Current = Cursors.Default
            End If

            Procesa_grid()
            Me.Text = "Sistema de Facturación - Imprimir facturación anual por cliente"

            fraRep.Visible = False
            fraCom.Visible = True
            fraTip.Visible = False
            fraGpo.Visible = True
            fraSel.Visible = True
            fraNombre.Visible = True
            GroupBox2.Visible = False
            fraTipo.Visible = False

         Case 31     'Imprimir facturación anual por grupo
            ImprimirToolStripButton.Enabled = False
            CalcularToolStripButton.Enabled = True

            strCdx = "SELECT * FROM vwComGpo  ORDER BY aCve"
            Exhibe_grid()

            If Mid(modVecFac, 24, 1) = "1" Then
               Cursor.Current = Cursors.WaitCursor
               Carga_VentasMes()
               Cursor.Current = Cursors.Default

               ImprimirToolStripButton.Enabled = True
               CalcularToolStripButton.Enabled = False
            End If

            Procesa_grid()
            Me.Text = "Sistema de Compras - Imprimir facturación anual por grupo"

            fraRep.Visible = False
            fraCom.Visible = True
            fraTip.Visible = False
            fraGpo.Visible = True
            fraSel.Visible = False
            fraNombre.Visible = True
            GroupBox2.Visible = False
            fraCto.Visible = True

         Case 44     'Imprimir facturación anual por agente
            strCdx = "SELECT * FROM vwAnuAge  ORDER BY aCve"
            Exhibe_grid()

            If Mid(modVecFac, 24, 1) = "1" Then
               Cursor.Current = Cursors.WaitCursor
               Carga_VentasMes()
               Cursor.Current = Cursors.Default
            End If

            Procesa_grid()
            Me.Text = "Sistema de Facturación - Imprimir facturación anual por agente"

            fraRep.Visible = False
            fraCom.Visible = True
            fraTip.Visible = False
            fraGpo.Visible = True
            fraSel.Visible = True
            fraNombre.Visible = True
            GroupBox2.Visible = False

            fraTipo.Visible = True

      End Select

      ' Character 63 of modVecCom shows or hides SierraToolStripButton and the month frame
      ' together.
      If Mid(modVecCom, 63, 1) = "1" Then
         SierraToolStripButton.Visible = True
         fraMes.Visible = True
      Else
         SierraToolStripButton.Visible = False
         fraMes.Visible = False
      End If

      ' The comparison button is offered only for the per-client report, type 30.
      If modRep = 30 Then
         ComparativoToolStripButton1.Visible = True
      Else
         ComparativoToolStripButton1.Visible = False
      End If

      ' mGrd must point at grdCdx before ResizeGrid is called, since the grid is scaled through
      ' that field after the form.
      Dim dimensiones As New claseResizeForm
      dimensiones.ResizeForm(Me, mWidht, mHeight)
      mGrd = grdCdx
      dimensiones.ResizeGrid()

      CenterToScreen()

      Dim x As New claseLogoSierra
      x.clase_ExhibeLogo()

      ' A failing logo or icon load is ignored, which keeps the logo set at the start of the
      ' handler and the form's existing icon.
      Try
         PicLogo.Image = x.clase_picLogo1c
      Catch ex As Exception

      End Try

      Try
         Me.Icon = x.clase_icon
      Catch ex As Exception

      End Try

      txtNombre.Focus()
   End Sub

   ''' <summary>
   ''' Computes one amount per row for each month from 1 to intMaxMes, using a stored procedure
   ''' chosen by modRep. It then writes aTot and aPrm, and for type 28 also aExi and aSug.
   ''' Reasigna_ModRep reloads the grid first, so the rows taken by position in the loop match the
   ''' view.
   ''' </summary>
   Private Sub Carga_VentasMes()

      Reasigna_ModRep()

      strMov2 = "SELECT * FROM vwMov " & _
                " ORDER BY aFec, aNum, aFac"
      Leer_Mov2()

      If davCdx.Count > 0 Then
         intMax = davCdx.Count
         Parametros_ProgressBar()

         ' Both connections stay open through the whole loop, and Calcular_InvFisicoInicial
         ' queries cnnBDOpeIni for type 28. They are closed and disposed only after the last row.
         cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
         cnnBDOpeIni.Open()

         cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
         cnnBDOpeMov.Open()

         Selecciona_CmbTipo()
         ' cmbMes index 0 means January, so index 4 sums months 1 through 5.
         intMaxMes = cmbMes.SelectedIndex + 1

         For intI = 0 To davCdx.Count - 1

            PBar1.PerformStep()
            ' An error in one row is shown in a message box and the loop moves on to the next row,
            ' so the progress bar still steps once per row.
            Try
               dr1 = dasCdx.Tables("tabCdx").Rows(intI)
               Try
                  strClave = dr1("aCve")

                  decAnu = 0
                  intKmes = 0
                  For intMes = 1 To intMaxMes

                     Select Case modRep
                        Case 26
                           Selecciona_CmbTipo()
                           strMov = "EXEC sp_VtaTipMes " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strClave) & ", " & PreparaStr(intMes)
                        Case 28, 29
                           Selecciona_CmbTipo()
                           strMov = "EXEC sp_VtaInsMes " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strClave) & ", " & PreparaStr(intMes)
                        Case 30
                           ' For clients, the document type does not come from cmbTipo: the client
                           ' equal to modCliPub is queried with type K and every other client with
                           ' F.
                           If strClave = modCliPub Then
                              strTip = "K"
                           Else
                              strTip = "F"
                           End If
                           strMov = "EXEC sp_CompraMesPrv " & PreparaStr(strTip) & ", " & _
                                    PreparaStr(strClave) & ", " & PreparaStr(intMes)
                        Case 31
                           Selecciona_CmbTipo()
                           strMov = "EXEC sp_VtaGpoMes " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strClave) & ", " & PreparaStr(intMes)
                        Case 44
                           Selecciona_CmbTipo()
                           strMov = "EXEC sp_VtaAgeMes " & PreparaStr(strTip1) & ", " & PreparaStr(strTip2) & ", " & PreparaStr(strClave) & ", " & PreparaStr(intMes)
                     End Select

                     Leer_Mov()


                     ' Type 28 sums quantities, type 29 reads the first row's quantity or extended
                     ' amount as intTipCom says, and the rest sum aExt. An empty result makes
                     ' Compute return DBNull or Rows(0) fail, and the Catch then sets the month to
                     ' 0.
                     Select Case modRep
                        Case 28
                           Try
                              decMes = datMov.Compute("SUM(aCan)", "")
                           Catch ex As Exception
                              decMes = 0
                           End Try


                        Case 29
                           Try
                              dr2 = dasMov.Tables("tblMov").Rows(0)

                              If intTipCom = 1 Then
                                 decMes = dr2("aCan")
                              Else
                                 decMes = dr2("aExt")
                              End If

                           Catch ex As Exception
                              decMes = 0
                           End Try


                        Case 26, 30, 31, 44
                           Try
                              decMes = datMov.Compute("SUM(aExt)", "")
                           Catch ex As Exception
                              decMes = 0
                           End Try

                     End Select

                     Asigna_decMes()
                     ' decAnu adds every month, while intKmes counts only the months whose amount
                     ' is not zero.
                     decAnu = decAnu + decMes
                     If decMes <> 0 Then intKmes = intKmes + 1
                  Next

                  dr1("aTot") = decAnu
                  ' The average leaves out empty months. With 100, 0 and 200, aTot is 300 and aPrm
                  ' is 300 / 2 = 150. With no sales at all, aPrm is 0 and no division by zero
                  ' occurs.
                  If intKmes <> 0 Then
                     decPrm = decAnu / intKmes
                  Else
                     decPrm = 0
                  End If
                  dr1("aPrm") = decPrm

                  ' The suggestion is the average minus the stock, never below zero: an average of
                  ' 150 with stock 40 gives aSug 110, and stock 200 gives 0. decExi is read only
                  ' after both inventory steps have run.
                  If modRep = 28 Then
                     Calcular_InvFisicoInicial()
                     Calcular_EntradasSalidas()

                     dr1("aExi") = decExi

                     If decPrm > decExi Then
                        dr1("aSug") = decPrm - decExi
                     Else
                        dr1("aSug") = 0
                     End If
                  End If
               Catch ex As Exception
                  MessageBox.Show(ex.Message.ToString)
               End Try
            Catch ex As Exception
               MessageBox.Show(ex.Message.ToString)
            End Try
         Next

         cnnBDOpeIni.Close()
         cnnBDOpeIni.Dispose()

         cnnBDOpeMov.Close()
         cnnBDOpeMov.Dispose()

         PBar1.Visible = False
      End If
   End Sub

   ''' <summary>
   ''' Sums the aExc column of vwMov per group, month by month, counting only type F documents. The
   ''' grid is reloaded from vwComGpo and vwMov is read once into datMov2, so each month is one
   ''' in-memory Compute. It does not consult cmbTipo.
   ''' </summary>
   Private Sub Carga_CostoMes()

      strCdx = "SELECT * FROM vwComGpo " & _
               " ORDER BY aCve"
      Exhibe_grid()

      If davCdx.Count > 0 Then
         intMax = davCdx.Count
         Parametros_ProgressBar()

         strMov2 = "SELECT * FROM vwMov "
         Leer_Mov2()
         intMaxMes = cmbMes.SelectedIndex + 1

         For intI = 0 To davCdx.Count - 1
            PBar1.PerformStep()
            Try
               dr1 = dasCdx.Tables("tabCdx").Rows(intI)
               Try
                  ' A row without a readable aCve gets an empty key and is still processed. Errors
                  ' inside a row are dropped without a message, unlike the outer Catch.
                  Try
                     strClave = dr1("aCve")
                  Catch ex As Exception
                     strClave = ""
                  End Try

                  decAnu = 0
                  intKmes = 0
                  For intMes = 1 To intMaxMes
                     strFilGpo = "(aGpo = " & PreparaStr(strClave) & ")"
                     strFilTip = "(aTip = " & PreparaStr("F") & ")"
                     strFilMes = "(aMes = " & PreparaStr(intMes.ToString) & ")"
                     ' The three conditions are joined with AND, so a movement counts only if it
                     ' belongs to this group, is of type F and falls in month intMes.
                     strFiltro = strFilGpo & " AND " & strFilTip & " AND " & strFilMes
                     Try
                        decMes = datMov2.Compute("SUM(aExc)", strFiltro)
                     Catch ex As Exception
                        decMes = 0
                     End Try
                     Asigna_decMes()
                     decAnu = decAnu + decMes
                     If decMes <> 0 Then intKmes = intKmes + 1
                  Next

                  dr1("aTot") = decAnu
                  If intKmes <> 0 Then
                     decPrm = decAnu / intKmes
                  Else
                     decPrm = 0
                  End If
                  dr1("aPrm") = decPrm

               Catch ex As Exception
               End Try
            Catch ex As Exception
               MessageBox.Show(ex.Message.ToString)
            End Try
         Next

         PBar1.Visible = False
      End If
   End Sub

   ''' <summary>
   ''' Computes sales per item for one client group. A single query joins movements with items,
   ''' documents and clients, giving aExt as quantity times unit price and aMes as the document
   ''' month. The loop then sums aExt in memory for each item and month, counting documents of type
   ''' F or K whose aGpoCli equals the trimmed txtGpoCli text.
   ''' </summary>
   Private Sub Carga_VentasMesIns()
      Reasigna_ModRep()

      strMov2 = "SELECT OpeMov_Cve AS aCve, OpeMov_Ins AS aIns, OpeMov_Can AS aCan, OpeMov_Uni AS aUni, " & _
                "OpeMov_Can * OpeMov_Uni AS aExt, OpeCli_Gpo AS aGpoCli, MONTH(OpeDoc_Fec) AS aMes, " & _
                "OpeDoc_Tip AS aTip, OpeIns_Gpo AS aGpo " & _
                "FROM OpeMov " & _
                "INNER JOIN OpeIns ON OpeMov_Ins = OpeIns_Cve " & _
                "INNER JOIN OpeDoc ON OpeMov_Cve = OpeDoc_Cve " & _
                "INNER JOIN OpeCli ON OpeDoc_Num = OpeCli_Cve"
      Leer_Mov2()

      If davCdx.Count > 0 Then
         intMax = davCdx.Count
         Parametros_ProgressBar()

         intMaxMes = cmbMes.SelectedIndex + 1

         ' As in Carga_VentasMes, the view's count drives the loop, but each row is taken from
         ' tabCdx by position.
         For intI = 0 To davCdx.Count - 1
            PBar1.PerformStep()
            Try
               dr1 = dasCdx.Tables("tabCdx").Rows(intI)
               Try
                  strClave = dr1("aCve")

                  decAnu = 0
                  intKmes = 0

                  Selecciona_CmbTipo()
                  strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("K") & ")"

                  For intMes = 1 To intMaxMes
                     strFil = "(aIns = " & PreparaStr(strClave) & ")"
                     strFil = strFil & " AND (aMes = " & PreparaStr(intMes) & ")"
                     strFil = strFil & " AND " & strFilTip
                     strFil = strFil & " AND (aGpoCli = " & PreparaStr(txtGpoCli.Text.Trim) & ")"

                     Try
                        decMes = datMov2.Compute("SUM(aExt)", strFil)
                     Catch ex As Exception
                        decMes = 0
                     End Try
                     Asigna_decMes()
                     decAnu = decAnu + decMes
                     If decMes <> 0 Then intKmes = intKmes + 1

                  Next

                  dr1("aTot") = decAnu
                  If intKmes <> 0 Then
                     decPrm = decAnu / intKmes
                  Else
                     decPrm = 0
                  End If
                  dr1("aPrm") = decPrm


               Catch ex As Exception
                  MessageBox.Show(ex.Message.ToString)
               End Try
            Catch ex As Exception
               MessageBox.Show(ex.Message.ToString)
            End Try
         Next

         PBar1.Visible = False
      End If
   End Sub

   ''' <summary>
   ''' Follows the same in-memory scheme as Carga_VentasMesIns, but matches rows on the item group
   ''' aGpo, and the client-group filter takes its value from txtGpo. The type filter and month
   ''' limit are set once before the loop, since they do not change from row to row.
   ''' </summary>
   Private Sub Carga_VentasMesGpo()
      Reasigna_ModRep()

      strMov2 = "SELECT OpeMov_Cve AS aCve, OpeMov_Can AS aCan, OpeMov_Uni AS aUni, " & _
                "OpeMov_Can * OpeMov_Uni AS aExt, OpeCli_Gpo AS aGpoCli, MONTH(OpeDoc_Fec) AS aMes, " & _
                "OpeDoc_Tip AS aTip, OpeIns_Gpo AS aGpo " & _
                "FROM OpeMov " & _
                "INNER JOIN OpeIns ON OpeMov_Ins = OpeIns_Cve " & _
                "INNER JOIN OpeDoc ON OpeMov_Cve = OpeDoc_Cve " & _
                "INNER JOIN OpeCli ON OpeDoc_Num = OpeCli_Cve"
      Leer_Mov2()

      If davCdx.Count > 0 Then
         intMax = davCdx.Count
         Parametros_ProgressBar()


         Selecciona_CmbTipo()
         strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("K") & ")"

         intMaxMes = cmbMes.SelectedIndex + 1


         For intI = 0 To davCdx.Count - 1
            PBar1.PerformStep()
            Try
               dr1 = dasCdx.Tables("tabCdx").Rows(intI)
               Try
                  strClave = dr1("aCve")

                  decAnu = 0
                  intKmes = 0


                  For intMes = 1 To intMaxMes
                     strFil = "(aGpo = " & PreparaStr(strClave) & ")"
                     strFil = strFil & " AND (aMes = " & PreparaStr(intMes) & ")"
                     strFil = strFil & " AND " & strFilTip
                     strFil = strFil & " AND (aGpoCli = " & PreparaStr(txtGpo.Text.Trim) & ")"

                     Try
                        decMes = datMov2.Compute("SUM(aExt)", strFil)
                     Catch ex As Exception
                        decMes = 0
                     End Try
                     Asigna_decMes()
                     decAnu = decAnu + decMes
                     If decMes <> 0 Then intKmes = intKmes + 1

                  Next

                  dr1("aTot") = decAnu
                  If intKmes <> 0 Then
                     decPrm = decAnu / intKmes
                  Else
                     decPrm = 0
                  End If
                  dr1("aPrm") = decPrm


               Catch ex As Exception
                  MessageBox.Show(ex.Message.ToString)
               End Try
            Catch ex As Exception
               MessageBox.Show(ex.Message.ToString)
            End Try
         Next

         PBar1.Visible = False
      End If
   End Sub

   ''' <summary>
   ''' The grid is reloaded unfiltered, so that the loop of Carga_VentasMes pairs each view row with its table row.
   ''' Type 28 uses the rows already shown.
   ''' </summary>
   Private Sub Reasigna_ModRep()
      Select Case modRep
         Case 26    'Imprimir facturación anual por clasificación
            strCdx = "SELECT * FROM vwComTip  ORDER BY aCve"
            Exhibe_grid()
         Case 30    'Imprimir facturación anual por cliente
            strCdx = "SELECT * FROM vwFacCli  ORDER BY aCve"
            Exhibe_grid()
         Case 29     'Imprimir facturación anual por insumo
            strCdx = "SELECT * FROM vwComSug  ORDER BY aCve"
            Exhibe_grid()
         Case 44    'Imprimir facturación anual/mensual por agente
            strCdx = "SELECT * FROM vwAnuAge  ORDER BY aCve"
            Exhibe_grid()
         Case 31     'Imprimir facturación anual por grupo
            strCdx = "SELECT * FROM vwComGpo  ORDER BY aCve"
            Exhibe_grid()
      End Select
   End Sub

   ''' <summary>
   ''' Maps cmbTipo to document types: index 0 gives F alone, 1 gives K alone, and 2 puts F and K in
   ''' strTip1 and strTip2 with strTip empty. Any other index, such as -1 when nothing is selected,
   ''' leaves all three fields as they were.
   ''' </summary>
   Private Sub Selecciona_CmbTipo()
      Select Case cmbTipo.SelectedIndex
         Case 0
            strTip = "F"
            strTip1 = "F"
            strTip2 = ""
         Case 1
            strTip = "K"
            strTip1 = "K"
            strTip2 = ""
         Case 2
            strTip = ""
            strTip1 = "F"
            strTip2 = "K"
      End Select
   End Sub

   ''' <summary>
   ''' Initial balance is the physical count plus entries minus exits; for example, a count of 50,
   ''' entries of 30 and exits of 20 give aSic 60. decCanInvFisicoInicial must already be set and
   ''' dr4 must point at the target row. Compute reads strFiltro, so each filter helper is called
   ''' right before its sum.
   ''' </summary>
   Private Sub Calcular_CanSaldoInicial()
      ' Cantidad con el saldo inicial
      Filtro_EntradaInicial()
      Try
         decCanEntIni = datMov2.Compute("SUM(aCan)", strFiltro)
      Catch ex As Exception
         decCanEntIni = 0
      End Try

      Filtro_SalidaInicial()
      Try
         decCanSalIni = datMov2.Compute("SUM(aCan)", strFiltro)
      Catch ex As Exception
         decCanSalIni = 0
      End Try

      dr4("aSic") = decCanInvFisicoInicial + decCanEntIni - decCanSalIni
   End Sub

#Region " Partial Void "


   ''' <summary>
   ''' Reads the starting physical count for strClave from vwIfi2 over cnnBDOpeIni, which the caller
   ''' must already have opened. The key is the code in txtAlo (set to 001 on load) followed by the
   ''' item key, so 001 and A10 look up 001A10. Column Ini of the first row becomes
   ''' decCanInvFisicoInicial. No row or a null Ini gives 0, and a failed query shows an error and
   ''' also gives 0.
   ''' </summary>
   Private Sub Calcular_InvFisicoInicial()
      Try
         strIni = "SELECT * " & _
                  "FROM vwIfi2 " & _
                  "WHERE aCve = " & PreparaStr(txtAlo.Text & strClave)

         dapIni.SelectCommand = New SqlCommand(strIni, cnnBDOpeIni)

         dasIni = New DataSet
         dapIni.Fill(dasIni, "tblIni")
         datIni = dasIni.Tables("tblIni")
         If Not dasIni Is Nothing Then
            davIni = New DataView
            davIni = dasIni.Tables("tblIni").DefaultView
         End If

      Catch ex As Exception
         MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Finally
         dapIni.Dispose()
         dasIni.Dispose()
      End Try

      Try
         dr3 = dasIni.Tables("tblIni").Rows(0)

         decCanInvFisicoInicial = dr3("Ini")
      Catch ex As Exception
         decCanInvFisicoInicial = 0
      End Try

   End Sub


#End Region
End Class
