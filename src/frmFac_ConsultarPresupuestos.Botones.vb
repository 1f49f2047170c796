' Handles the toolbar actions of the budget query form: deleting a budget, printing one or all
' budgets, inserting the selected row and recalculating totals. It also holds helpers for error
' texts, SQL string literals, menu permissions and the progress bar. Deletion goes through
' Proceso_borrar, which removes the OpePre header row and then, through Borrar_Cdx, the OpeMpr
' detail rows for the same strClave, logs the action and refreshes the grid. Permissions are
' single characters of modOpciones, where "1" enables a control. Printing fills shared module
' values such as modRep, modDataView and modMoneda before opening frmFac_ImpReportes modally, and
' members pass data through form-level fields, so call order matters.
Partial Public Class frmFac_ConsultarPresupuestos

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills MsgErr indices 0 through 7, so MsgErr needs at least eight slots.
    ''' </summary>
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
    ''' Blank or whitespace-only input returns the bare SQL keyword NULL; any other input has its
    ''' single quotes doubled and is trimmed and quoted, so O'Neil becomes 'O''Neil'. Passing
    ''' Nothing throws on Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Ajusta a formato válido para cadenas de caracteres
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub Exhibe_mensaje()
        ' Only case 1 stores the user's answer in Respuesta; case 2 just warns, and any other
        ' value shows nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
    ''' <summary>
    ''' Slots 1 and 2 are the ones Autoriza_Opciones enables; index 0 is left unset.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltIva
        ctrlMenu(2) = mnuAltAlm
    End Sub
    Private Sub Autoriza_Opciones()
        ' intJ is also the ctrlMenu index read by Autoriza_opcion, and intAut selects the
        ' permission character: position 8 for slot 1 and position 6 for slot 2. Iterations past 2
        ' do nothing.
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 8
                    Autoriza_opcion()
                Case 2
                    intAut = 6
                    Autoriza_opcion()
            End Select
        Next
    End Sub
    Private Sub Autoriza_opcion()
        ' Mid is 1-based; if modOpciones is shorter than intAut it returns an empty string, so the
        ' control ends up disabled.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    Private Sub Parametros_ProgressBar()
        'ProgressBar
        PBar1.Visible = True
        ' intMax must be set before this call; with Step 1 each step moves the bar by one unit.
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    Private Sub Proceso_borrar()
        intMensaje = 1
        Beep()
        ' Button2 (No) is the default, so pressing Enter does not delete.
        Respuesta = MessageBox.Show("Desea borrar presupuesto " & txtFac.Text & " del " & dtpFec.Text & " ? " & vbCr & vbCr & "Confirmar...", "Borrar presupuesto..", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Try
                'TABLA DOCUMENTOS
                strClave = davDoc.Item(grdDoc.CurrentRowIndex)("aCve").ToString.Trim
                strDoc = "DELETE OpePre WHERE OpePre_Cve = " & PreparaStr(strClave)
                dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
                ' strDatos is set to the statement text before Actualiza_datos runs.
                strDatos = strDoc
                Actualiza_datos()
                dapDoc.Dispose()
                strTipo = "B"
                strActividad = "Baja: Presupuesto , " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & "  " & lblPrv.Text.Trim
                Registra_seguridad()
                Beep()
                ' Runs only after the header delete steps finish without an exception.
                Borrar_Cdx()
                Inicializar_Campos()
                Exhibe_Docs()
                davDoc.Sort = "aFac"
                ' When character 107 of modVecCom is "1", the name column is replaced with aNomCom
                ' before the grid is reprocessed.
                If Mid(modVecCom, 107, 1) = "1" Then
                    Asignar_NomCom()
                End If
                Procesa_grid()
                Exhibe_Factura()
                ' With no budgets left, printing is disabled; modStaRep equal to 1 also disables
                ' insertion.
                If davDoc.Count <= 0 Then
                    ImprimirToolStripButton.Enabled = False
                End If
                If modStaRep = 1 Then
                    InsertarToolStripButton.Enabled = False
                End If
                Beep()
            Catch x As Exception
                MessageBox.Show(x.Message.ToString)
            Finally
                dapDoc.Dispose()
            End Try
        End If
    End Sub
    Private Sub Borrar_Cdx()
        Try
            strCdx = "DELETE OpeMpr WHERE OpeMpr_Cve = " & PreparaStr(strClave)
            dapCdx.DeleteCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            strDatos = strCdx
            Actualiza_datos()
            dapCdx.Dispose()
        Catch x As Exception
            MessageBox.Show(x.Message.ToString)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub
    Private Sub Autoriza_botones()
        If Mid(modOpciones, 79, 1) = "1" Then
            BorrarToolStripButton.Enabled = True
        Else
            BorrarToolStripButton.Enabled = False
        End If
    End Sub
    Private Sub Asignar_NomCom()
        ' Moves the grid cursor through every row, leaving it on the last one; a row whose aNomCom
        ' can't be read gets an empty name instead of stopping the loop.
        For intI = 0 To davDoc.Count - 1
            grdDoc.CurrentRowIndex = intI
            Try
                davDoc(grdDoc.CurrentRowIndex)("aNom") = davDoc(grdDoc.CurrentRowIndex)("aNomCom")
            Catch x As Exception
                davDoc(grdDoc.CurrentRowIndex)("aNom") = ""
            End Try
        Next
    End Sub
    Private Sub chkMulRem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMulRem.CheckedChanged
        ' Toggling multiple selection clears every aMr flag and every grid selection, and empties
        ' the total label.
        For intI = 0 To davDoc.Count - 1
            davDoc(intI)("aMr") = 0
            grdDoc.UnSelect(intI)
        Next
        lblImporte.Text = ""
    End Sub
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        ' An index of -1 means there is no current row, so nothing is assigned and the form stays
        ' open.
        If grdDoc.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Close()
        End If
    End Sub
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        If radP.Checked Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        modDecIva = decTotIva
        modStaRei = "R"
        modRep = 24
        ' The single-budget report reads davCdxIns under report code 24.
        modDataView = davCdxIns
        If strSfa = "1" Then
            modFacturar = "FACTURAR"
        Else
            modFacturar = ""
        End If
        modMsgTra = ""
        ' mdecSal is decTotTot minus mdecAnt; for example, 1000 minus 300 gives 700.
        mdecSal = decTotTot - mdecAnt
        modDecPorIva = decPiv
        Dim frmFrm As New frmFac_ImpReportes
        frmFrm.ShowDialog()
        frmFrm.Dispose()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        ' Mid takes characters 5 through 10 of modClave for the log entry.
        strActividad = "Reporte: Presupuesto   " & Mid(modClave, 5, 6) & ", " & dtpFec.Text & txtPrv.Text & "  " & lblPrv.Text.Trim
        Registra_seguridad()
    End Sub
    Private Sub ImprimirTodToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirTodToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        If radP.Checked Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        strMsg = "Presupuestos"
        ' Reloads every row of vwMpr, then sorts, optionally loads status and applies the filter
        ' before the view goes to the report as code 15.
        strCoc = "SELECT * FROM vwMpr "
        Leer_Presupuestos()
        If davCoc.Count > 0 Then
            davCoc.Sort = "aCon"
        End If
        If chkR.Checked Then
            Carga_Status()
        End If
        Ejecuta_FiltroCoc()
        modFiltros = dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
        modRep = 15
        modDataView = davCoc
        modDecPorIva = decPiv
        Dim frmFrmI As New frmFac_ImpReportes
        frmFrmI.ShowDialog()
        frmFrmI.Dispose()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        strActividad = "Reporte: Presupuestos. Del " & dtpFechaIni.Text & " al " & dtpFechaFin.Text
        Registra_seguridad()
    End Sub
    Private Sub CalcularToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton.Click
        Calcular_Totales()
    End Sub
    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        ' Delegates to Proceso_borrar, which asks for confirmation before deleting.
        Proceso_borrar()
    End Sub
End Class
