' Filters, event handlers and lookups for a form that shows yearly figures in a grid bound to the
' davCdx view. The group, client group, selection and warehouse boxes take a full-length numeric
' code. They check it against the database or a lookup dialog and then call Procesa_grid, which
' builds a RowFilter in Ejecuta_Filtro and rebinds the grid. A second set of Filtro_* routines
' leaves filter text in strFiltro for sums over datMov2, and Calcular_EntradasSalidas turns those
' sums into entries, exits and stock. Routines pass state through shared form and module fields,
' not parameters.
Imports System.Data.SqlClient
Imports System.Text
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class frmFac_ConsultarAnualIns
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums aCan over the rows of datMov2 that match the entry filter, then over those that match
    ''' the exit filter. Each filter must be built just before its Compute call because both share
    ''' strFiltro.
    ''' </summary>
    Private Sub Calcular_EntradasSalidas()
        Filtro_Entrada()
        Try
            ' Any exception from Compute or from the assignment sets the total to zero. This
            ' includes a sum with no matching rows, which Compute reports as DBNull.
            decEnt = datMov2.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decEnt = 0
        End Try
        Filtro_Salida()
        Try
            decSal = datMov2.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decSal = 0
        End Try
        ' Opening stock is the initial physical count plus earlier entries minus earlier exits.
        ' For example, 100 + 20 - 5 gives 115, and with 30 in and 10 out the final stock is 115 +
        ' 30 - 10 = 135.
        decIni = decCanInvFisicoInicial + decCanEntIni - decCanSalIni
        decExi = decIni + decEnt - decSal
    End Sub
    ''' <summary>
    ''' Sets the date bounds for the opening-balance period and then builds the same clauses as
    ''' Filtro_Entrada.
    ''' </summary>
    Private Sub Filtro_EntradaInicial()
        ' The lower bound is always the first day of modAno. The upper bound takes its month and
        ' day from the end picker but its year from modAno.
        datFecha1 = DateSerial(modAno, CInt("01"), CInt("01"))
        strFec1 = modAno & "0101"
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString.Trim
        datFecha2 = DateSerial(modAno, CInt(Mid(strFec2, 5, 2)), CInt(Mid(strFec2, 7, 2)))
        ' If the end picker is on the first day of the year, the range stays that single day.
        ' Otherwise the upper bound moves to the day before the start picker, so the opening
        ' period ends just before the range being viewed.
        If datFecha1 <> datFecha2 Then
            strFec2 = Format(dtpFechaIni.Value.Date.AddDays(-1), "yyyyMMdd").ToString()
            datFecha2 = DateSerial(modAno, CInt(Mid(strFec2, 5, 2)), CInt(Mid(strFec2, 7, 2)))
        End If
        strFilNombre = "(aNom LIKE " & PreparaStr(txtNombre.Text & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("K") & ")"
        ' SUBSTRING is 1-based, so the selection number picks a character of aSel that must be
        ' "1". For example, "005" gives Val 5, which tests the fifth character.
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(CStr(1)) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub
    ''' <summary>
    ''' Entry movements match only types F and K.
    ''' </summary>
    Private Sub Filtro_Entrada()
        strFilNombre = "(aNom LIKE " & PreparaStr(txtNombre.Text & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("K") & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(CStr(1)) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub
    ''' <summary>
    ''' Same date handling as Filtro_EntradaInicial, but with the wider list of exit types.
    ''' </summary>
    Private Sub Filtro_SalidaInicial()
        datFecha1 = DateSerial(modAno, CInt("01"), CInt("01"))
        strFec1 = modAno & "0101"
        strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString.Trim
        datFecha2 = DateSerial(modAno, CInt(Mid(strFec2, 5, 2)), CInt(Mid(strFec2, 7, 2)))
        If datFecha1 <> datFecha2 Then
            strFec2 = Format(dtpFechaIni.Value.Date.AddDays(-1), "yyyyMMdd").ToString()
            datFecha2 = DateSerial(modAno, CInt(Mid(strFec2, 5, 2)), CInt(Mid(strFec2, 7, 2)))
        End If
        strFilNombre = "(aNom LIKE " & PreparaStr(txtNombre.Text & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("F") _
        & " OR aTip = " & PreparaStr("S") _
        & " OR aTip = " & PreparaStr("D") _
        & " OR aTip = " & PreparaStr("T") _
        & " OR aTip = " & PreparaStr("V") _
        & " OR aTip = " & PreparaStr("M") _
        & " OR aTip = " & PreparaStr("K") _
        & " OR aTip = " & PreparaStr("P") _
        & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(CStr(1)) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub
    ''' <summary>
    ''' Exit movements match eight types, F, S, D, T, V, M, K and P, so F and K count toward both
    ''' entries and exits.
    ''' </summary>
    Private Sub Filtro_Salida()
        strFilNombre = "(aNom LIKE " & PreparaStr(txtNombre.Text & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("F") _
        & " OR aTip = " & PreparaStr("S") _
        & " OR aTip = " & PreparaStr("D") _
        & " OR aTip = " & PreparaStr("T") _
        & " OR aTip = " & PreparaStr("V") _
        & " OR aTip = " & PreparaStr("M") _
        & " OR aTip = " & PreparaStr("K") _
        & " OR aTip = " & PreparaStr("P") _
        & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(CStr(1)) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub
    ''' <summary>
    ''' Sales match types F, K and V.
    ''' </summary>
    Private Sub Filtro_Venta()
        strFilNombre = "(aNom LIKE " & PreparaStr(txtNombre.Text & "*") & ")"
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("V") & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(CStr(1)) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub
    ''' <summary>
    ''' Joins the clauses with AND in this order: name, installation, type, selection. The
    ''' installation and type strings are always non-empty after any Filtro_* call, so both are
    ''' always included. Name and selection are added only when their boxes have text.
    ''' </summary>
    Private Sub Prepara_Filtro()
        strFiltro = ""
        'Filtra por nombre
        If txtNombre.Text <> "" Then strFiltro = strFilNombre
        'Filtra por instalacion
        If strFilIns <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro & " AND " & strFilIns
            End If
        End If
        'Filtra por tipo(s) de entradas, salidas o ventas
        If strFilTip <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If
        'Filtra por seleccion
        If Len(txtSel.Text) > 0 Then
            If strFiltro = "" Then
                strFiltro = strFilSel
            Else
                strFiltro = strFiltro & " AND " & strFilSel
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes decMes into the month column of dr1 chosen by intMes. A value outside 1 to 12 writes
    ''' nothing.
    ''' </summary>
    Private Sub Asigna_decMes()
        Select Case intMes
            Case 1
                dr1.Item("Ene") = decMes
            Case 2
                dr1.Item("Feb") = decMes
            Case 3
                dr1.Item("Mar") = decMes
            Case 4
                dr1.Item("Abr") = decMes
            Case 5
                dr1.Item("May") = decMes
            Case 6
                dr1.Item("Jun") = decMes
            Case 7
                dr1.Item("Jul") = decMes
            Case 8
                dr1.Item("Ago") = decMes
            Case 9
                dr1.Item("Sep") = decMes
            Case 10
                dr1.Item("Oct") = decMes
            Case 11
                dr1.Item("Nov") = decMes
            Case 12
                dr1.Item("Dic") = decMes
        End Select
    End Sub
    ''' <summary>
    ''' The modLoad check keeps this handler and the others like it from filtering while the form is
    ''' still loading.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        'Procesa el grid
        If modLoad = 1 Then Procesa_grid()
    End Sub

    Private Sub chkImp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkImp.CheckedChanged
        'Verifica que se tenga acceso a movimientos
        If modLoad = 1 Then If Mid(modVecFac, 24, 1) = "1" Then Calcular_grid()
    End Sub
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        'Procesa el grid
        If modLoad = 1 Then Procesa_grid()
    End Sub
    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged
        'Procesa el grid
        If modLoad = 1 Then Procesa_grid()
    End Sub
    Private Sub txtImp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImp.TextChanged
        'Procesa el grid
        If modLoad = 1 Then Procesa_grid()
    End Sub
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        'Verifica que se tenga acceso a movimientos
        If modLoad = 1 Then If Mid(modVecFac, 24, 1) = "1" Then Calcular_grid()
    End Sub
    ''' <summary>
    ''' The suggestion type must be set before Carga_VentasMes reloads the data. Procesa_grid then
    ''' applies the current filter to the reloaded view.
    ''' </summary>
    Private Sub Calcular_grid()
        'Tipo de sugerido
        If chkImp.Checked = True Then
            intTipCom = 0
            modTipCom = 0
        Else
            intTipCom = 1
            modTipCom = 1
        End If

        Carga_VentasMes()

        Procesa_grid()
    End Sub
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' Nothing happens until the box holds a full-length code. This is also how the zero
        ' padding from KeyDown triggers validation.
        If Len(txtGpo.Text) <> txtGpo.MaxLength Then Exit Sub
        strGpoX = txtGpo.Text.Trim
        Leer_Gpo()

        ' An unknown group beeps, shows the error next to the box and keeps focus there so the
        ' code can be corrected.
        If bolExisteGpo = False Then
            Beep()
            ErrorProv.SetError(txtGpo, "No existe el grupo")
            txtGpo.Focus()
            Exit Sub
        End If
        ' Report 31 skips the grid refresh for this box but still clears the error and moves on.
        If modRep = 31 Then
        Else
            Procesa_grid()
        End If
        ErrorProv.SetError(txtGpo, "")
        txtNombre.Focus()
    End Sub
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        ' Left-pads with zeros to three characters, so "7" becomes "007". Setting Text fires
        ' TextChanged, which then validates the code.
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then If Len(txtGpo.Text) <> 0 Then txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
    End Sub
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        ' Enter, Tab and Escape are swallowed so they never reach the box as characters. Digits
        ' and control keys such as Backspace pass, and everything else is dropped.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtSel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSel.TextChanged
        ' Acts only on a full-length selection code, checking it through Leer_Sel before filtering
        ' the grid.
        If Len(txtSel.Text) <> txtSel.MaxLength Then Exit Sub
        Leer_Sel()
        If bolExisteSel = False Then
            Beep()
            ErrorProv.SetError(txtSel, "No existe la selección")
            txtSel.Focus()
        Else
            Procesa_grid()
            ErrorProv.SetError(txtSel, "")
            txtNombre.Focus()
        End If
    End Sub
    Private Sub txtSel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSel.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtSel.Text) <> 0 Then
                txtSel.Text = StrDup(3 - Len(txtSel.Text), "0") & txtSel.Text
            End If
        End If
    End Sub
    Private Sub txtSel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSel.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtGpoCli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpoCli.TextChanged
        ' Same flow as txtGpo, using the shared strGpoX and bolExisteGpo fields, except that
        ' report 29 skips the grid refresh.
        If Len(txtGpoCli.Text) <> txtGpoCli.MaxLength Then Exit Sub
        strGpoX = txtGpoCli.Text.Trim
        Leer_Gpo()

        If bolExisteGpo = False Then
            Beep()
            ErrorProv.SetError(txtGpoCli, "No existe el grupo")
            txtGpoCli.Focus()
            Exit Sub
        End If
        If modRep = 29 Then
        Else
            Procesa_grid()
        End If
        ErrorProv.SetError(txtGpoCli, "")
        txtNombre.Focus()
    End Sub
    Private Sub txtGpoCli_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpoCli.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpoCli.Text) <> 0 Then
                txtGpoCli.Text = StrDup(3 - Len(txtGpoCli.Text), "0") & txtGpoCli.Text
            End If
        End If
    End Sub
    Private Sub txtGpoCli_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpoCli.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtAlo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlo.TextChanged
        ' A full-length warehouse code is checked with Leer_Almacen. Only a code that is found
        ' refreshes the grid and clears the error.
        If Len(txtAlo.Text) <> txtAlo.MaxLength Then Exit Sub
        Leer_Almacen()
        If bolExisteAlm = False Then
            Beep()
            ErrorProv.SetError(txtAlo, "No existe el almacen")
            txtAlo.Focus()
        Else
            Procesa_grid()
            ErrorProv.SetError(txtAlo, "")
            txtNombre.Focus()
        End If
    End Sub
    Private Sub txtAlo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtAlo.Text) <> 0 Then
                txtAlo.Text = StrDup(3 - Len(txtAlo.Text), "0") & txtAlo.Text
            End If
        End If
    End Sub
    Private Sub txtAlo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlo.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub mnuConAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAlm.Click
        ' The dialog is modal, so modClaveAlm is read only after it closes. An empty value is
        ' treated as no choice and returns focus to the box.
        Dim FrmC As New frmFac_ConsultaAlmacen
        FrmC.ShowDialog()
        FrmC.Dispose()

        If modClaveAlm = "" Then
            txtAlo.Focus()
            Exit Sub
        End If

        ' Assigning the text fires txtAlo_TextChanged, which already validates and filters when
        ' the code is full length. The calls below run the refresh and the lookup again.
        txtAlo.Text = modClaveAlm

        Procesa_grid()
        Leer_Almacen()
        txtNombre.Focus()
    End Sub
    Private Sub Leer_Almacen()
        'Se agrega el manejador de error, 04/jun/2008************ 
        Try
            ' The flag is cleared first, so any failure before a row is read leaves the warehouse
            ' marked as missing.
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            'Checa la existencia del almacen
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            ' The code goes in as a parameter rather than being joined into the SQL text.
            cmdAlm.Parameters.AddWithValue("@Clave", CStr(txtAlo.Text))
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand.Parameters.AddWithValue("@Clave", CStr(txtAlo.Text))
            darAlm = cmdAlm.ExecuteReader
            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        ' The name is read from the second column. A read failure there is
                        ' ignored, and the warehouse still counts as existing because a row was
                        ' found.
                        strNomAlm = darAlm.GetString(1).Trim
                    Catch eLec As Exception
                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch eErr As Exception
            ' Database errors are shown to the user and not rethrown, so callers see only
            ' bolExisteAlm = False.
            MessageBox.Show(eErr.Message.ToString)
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub cmnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click
        ' The status flag is reset before opening the group lookup. Setting txtGpo.Text afterward
        ' lets its TextChanged handler do the validation.
        modStaRep = 0

        Dim FrmC As New frmFac_ConsultaGrupos
        FrmC.ShowDialog()
        FrmC.Dispose()

        If modClaveGpo = "" Then
            txtGpo.Focus()
            Exit Sub
        End If

        txtGpo.Text = modClaveGpo
        txtNombre.Focus()
    End Sub
    Private Sub mnuConGpoCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpoCli.Click
        modStaRep = 0

        Dim FrmC As New frmFac_ConsultaGrupos
        FrmC.ShowDialog()
        FrmC.Dispose()

        If modClaveGpo = "" Then
            txtGpoCli.Focus()
            Exit Sub
        End If

        txtGpoCli.Text = modClaveGpo
        ' Besides the key, the client group also keeps the description that the shared field
        ' strGpoDes holds after the dialog.
        strNomGpoCli = strGpoDes
        txtNombre.Focus()
    End Sub
    Private Sub mnuConSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConSel.Click
        modStaRep = 0
        modAc = 0
        Dim FrmC As New frmFac_ConsultaSelecciones
        FrmC.ShowDialog()
        FrmC.Dispose()

        If modClaveSel = "" Then
            txtSel.Focus()
            Exit Sub
        End If

        txtSel.Text = modClaveSel
        Procesa_grid()
        Leer_Sel()
        txtGpo.Focus()
    End Sub
    ''' <summary>
    ''' Handles both click and double-click. A CurrentRowIndex of -1 means the grid has no current
    ''' row, so nothing is copied.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        If grdCdx.CurrentRowIndex = -1 Then Exit Sub
        Asigna_campos()

        ' Selecting the row again keeps it highlighted after the click.
        grdCdx.Select(grdCdx.CurrentRowIndex)
    End Sub
    ''' <summary>
    ''' Rebuilds the filter, rebinds the grid to the view and shows how many rows pass the filter.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Filtro()
        grdCdx.DataSource = davCdx
        lblReg.Text = davCdx.Count.ToString
    End Sub
    Private Sub Ejecuta_Filtro()
        strTip = "F"
        ' The typed text goes through EscapaLike before the trailing * turns it into a prefix
        ' match on aDes.
        strFilNombre = "(aDes LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        ' The type filter compares aTip with the combo's index as text, and index 5 disables the
        ' filter below.
        strFilTip = "(aTip = " & PreparaStr(cmbTip.SelectedIndex.ToString) & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(CStr(1)) & ")"
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"

        'Nivel de reporte
        If modRep = 28 Then
            ' The comparison operator is taken as is from cmbSigno's text. Choosing ">=" with
            ' amount 100 gives aTot followed by ">=" and the prepared amount.
            strFilImp = "(aSug " & cmbSigno.Text & "" & PreparaStr(txtImp.Text) & ")"
        Else
            strFilImp = "(aTot " & cmbSigno.Text & "" & PreparaStr(txtImp.Text) & ")"
        End If


        strFiltro = ""
        'Filtra por nombre
        If txtNombre.Text <> "" Then strFiltro = strFilNombre

        'Filtra por tipo
        If cmbTip.SelectedIndex <> 5 Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If

        'Filtra por seleccion
        If Len(txtSel.Text) > 0 Then
            If strFiltro = "" Then
                strFiltro = strFilSel
            Else
                strFiltro = strFiltro & " AND " & strFilSel
            End If
        End If

        'Filtra por grupo
        If Len(txtGpo.Text) > 0 Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If

        'Filtra por importe
        If cmbSigno.Text <> "" AndAlso IsNumeric(txtImp.Text) Then
            If strFiltro = "" Then
                strFiltro = strFilImp
            Else
                strFiltro = strFiltro & " AND " & strFilImp
            End If
        End If

        'Acepta el filtro
        davCdx.RowFilter = strFiltro
        ' The final filter is also kept in modStrFiltro, so the same rows can be reproduced
        ' outside this form.
        modStrFiltro = strFiltro

    End Sub
    ''' <summary>
    ''' Because the grid is bound to davCdx, the grid's row index addresses the same filtered row in
    ''' the view. The key and description are copied from that row into module fields.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveIns = davCdx.Item(grdCdx.CurrentRowIndex()).Item("aCve").Trim
        modClaveNom = davCdx.Item(grdCdx.CurrentRowIndex()).Item("aDes").Trim
        ' Report 44 leaves modClaveUco unchanged. For other reports, a missing or null aUco column
        ' gives an empty value.
        If modRep <> 44 Then
            Try
                modClaveUco = davCdx.Item(grdCdx.CurrentRowIndex()).Item("aUco").Trim
            Catch ex As Exception
                modClaveUco = ""
            End Try
        End If

        ' intS keeps the chosen row index for later use.
        intS = grdCdx.CurrentRowIndex
    End Sub


    ''' <summary>
    ''' The tooltip text is split into two lines with a carriage return.
    ''' </summary>
    Private Sub Tool_tips()
        'Botón
        ToolTip1.SetToolTip(grdCdx, "Doble click en registro para insertar" & ControlChars.Cr _
                                & "Click en columna para ordenar")
    End Sub
End Class
