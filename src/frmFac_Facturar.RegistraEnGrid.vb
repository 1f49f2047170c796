' Manages the invoice detail grid of the billing form: it loads a clicked line into the editing
' fields, applies exchange rate and discount, and writes the line back into davCdx as a new or
' updated row before recalculating totals. The flag bolNuevoCdx ties these steps together: a grid
' click sets it False so Registra_EnGrid overwrites the selected row, and every write sets it back
' to True so the next entry is appended. It also reads a pedimento and a service sheet from SQL
' Server. It keeps three parallel comma-separated lists of pedimento numbers, dates and customs
' offices, which are shown in txtPed, txtFec and txtAdu. Many steps depend on single-character
' switches read by position from modVecFac.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Windows

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form
    'Pedimentos
    'Hoja de servicio
    'Artículos
    'Detalle

    Private Sub Verifica_PedFe()
        ' Runs only when character 56 of modVecFac is "1". Adds the current pedimento to
        ' mFePedImp, mFeFecImp and mFeAduImp unless it is already listed, keeping the three lists
        ' aligned by position.
        If Mid(modVecFac, 56, 1) = "1" Then
            'Quitamos espacios de mas
            strNumPed = Replace(strNumPed.Trim(), "  ", "")
            strNumPed = Replace(strNumPed.Trim(), " ", "")
            bolExistePed = False
            intMaxPed = Len(mFePedImp)
            ' Looks for strNumPed as a whole comma-delimited entry, not as a substring. With the
            ' list "123,4567", the number "456" matches the text at position 5 but fails because
            ' the next character is "7", not a comma or the end. An empty number matches at
            ' position 1 of any non-empty list and is then skipped.
            If intMaxPed > 0 Then
                For intPed = 1 To intMaxPed
                    ' Stops once the remaining text is shorter than the number being sought.
                    If intPed + Len(strNumPed.Trim()) - 1 > intMaxPed Then Exit For
                    If strNumPed.Trim() = Mid(mFePedImp, intPed, Len(strNumPed.Trim())) AndAlso _
                       (Len(strNumPed.Trim()) = 0 OrElse _
                        ((intPed = 1 OrElse Mid(mFePedImp, intPed - 1, 1) = ",") AndAlso _
                         (intPed + Len(strNumPed.Trim()) - 1 = intMaxPed OrElse Mid(mFePedImp, intPed + Len(strNumPed.Trim()), 1) = ","))) Then
                        bolExistePed = True
                        Exit For
                    End If
                Next
            End If
            If bolExistePed = True Then
                Exit Sub
            Else
                If Len(mFePedImp) = 0 Then
                    mFePedImp = strNumPed.Trim()
                Else
                    mFePedImp = mFePedImp & "," & strNumPed.Trim()
                End If
                ' Dates are stored as yyyy-MM-dd. A value that CDate cannot parse becomes an empty
                ' entry, so the date list stays aligned with the pedimento list.
                Try
                    strFecPed = Format(CDate(strFecPed).Date, "yyyy-MM-dd")
                Catch ex As Exception
                    strFecPed = ""
                End Try
                If Len(mFeFecImp) = 0 Then
                    mFeFecImp = strFecPed.Trim()
                Else
                    mFeFecImp = mFeFecImp & "," & strFecPed.Trim()
                End If
                ' When the office list is still empty, the first entry is MEXICALI BC whatever
                ' strAduPed held, and strAduPed is overwritten with it. Later entries use
                ' strAduPed as read.
                If Len(mFeAduImp) = 0 Then
                    strAduPed = "MEXICALI BC"
                    mFeAduImp = strAduPed.Trim()
                Else
                    mFeAduImp = mFeAduImp & "," & strAduPed.Trim()
                End If

                ' The text boxes show the whole accumulated lists, not just the latest pedimento.
                txtPed.Text = mFePedImp
                txtFec.Text = mFeFecImp
                txtAdu.Text = mFeAduImp
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the vwHse rows whose aCve equals modClaveHoj into table tabHse and exposes them
    ''' through datHse and its default view davHse. A failure is reported in a message box, and the
    ''' connection is closed in Finally either way.
    ''' </summary>
    Private Sub Leer_HojServ()
        Try
            cnnBDPolHse.ConnectionString = modstrcnnBDPol
            cnnBDPolHse.Open()
            strHse = "SELECT * FROM vwHse WHERE aCve = " & PreparaStr(modClaveHoj)
            dapHse.SelectCommand = New SqlCommand(strHse, cnnBDPolHse)
            dasHse = New DataSet
            'Cargar el data set con los datos del data adapter
            dapHse.Fill(dasHse, "tabHse")
            datHse = dasHse.Tables("tabHse")
            If dasHse Is Nothing = False Then
                davHse = New DataView
                davHse = dasHse.Tables("tabHse").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapHse.Dispose()
            dasHse.Dispose()
            cnnBDPolHse.Close()
            cnnBDPolHse.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first OpePed row whose OpePed_Ped equals modClavePedimento into strNumPed,
    ''' strFecPed and strAduPed, taking columns 0, 1 and 2 by position. bolExistePed is True only
    ''' when a row was actually read.
    ''' </summary>
    Private Sub Leer_Pedimento()
        Dim exeNumPed, exeFecPed, exeAduPed As Exception
        Try
            'Leemos la base de datos
            bolExistePed = False
            cnnBDOpePed.ConnectionString = modstrcnnBDOpe
            cnnBDOpePed.Open()
            strPed = "SELECT * FROM OpePed WHERE OpePed_Ped = " & PreparaStr(modClavePedimento)
            cmdPed = New SqlCommand(strPed, cnnBDOpePed)
            dapPed.SelectCommand = New SqlCommand(strPed, cnnBDOpePed)
            darPed = cmdPed.ExecuteReader
            If darPed.HasRows = True Then
                If darPed.Read = True Then
                    ' Each column is read in its own Try, so a null or mistyped value blanks only
                    ' that field. The date is kept as short-date text, which Verifica_PedFe
                    ' reparses with CDate.
                    Try
                        strNumPed = darPed.GetString(0).Trim()
                    Catch exeNumPed
                        strNumPed = ""
                    End Try

                    Try
                        strFecPed = darPed.GetDateTime(1).ToShortDateString()
                    Catch exeFecPed
                        strFecPed = ""
                    End Try

                    Try
                        strAduPed = darPed.GetString(2).Trim
                    Catch exeAduPed
                        strAduPed = ""
                    End Try
                    bolExistePed = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            If Not cmdPed Is Nothing Then cmdPed.Dispose()
            dapPed.Dispose()
            ' The reader is closed before the connection. cmdPed and darPed are checked for
            ' Nothing since they may never have been assigned.
            If Not darPed Is Nothing Then darPed.Close()
            cnnBDOpePed.Close()
            cnnBDOpePed.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the clicked detail line into the editing fields for change or deletion. The row index
    ''' is saved before Calcula_total and Calcula_TotalExt run and restored afterwards, so the
    ''' selection stays on the clicked line.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        Dim intPos As Integer
        intPos = grdCdx.CurrentRowIndex
        Call Calcula_total()
        Call Calcula_TotalExt()
        grdCdx.CurrentRowIndex = intPos
        If davCdx.Count > 0 Then
            txtUpc.Visible = False
            bolPos = False
            strClaveIns = davCdx.Item(grdCdx.CurrentRowIndex)("aIns").ToString.Trim
            ' The stored key is split: its first character goes to txtTipIns and the rest to
            ' txtIns, so "A1001" shows as "A" and "1001".
            txtTipIns.Text = Mid(strClaveIns, 1, 1)
            txtIns.Text = Mid(strClaveIns, 2)
            lblIns.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aTxt").ToString.Trim

            ' The quantity is shown with four decimals and parsed back from that text, so decCan
            ' is rounded to four places. A value that cannot be parsed gives 0.
            txtCan.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex)("aCan")), "##0.0000").ToString
            Try
                decCan = CDec(txtCan.Text)
            Catch ex As Exception
                decCan = 0
            End Try

            lblUni.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aUco").ToString.Trim
            txtUni.Enabled = True
            ' decUni comes from whatever txtUni currently holds, not from the row's aUni column.
            Try
                decUni = CDec(txtUni.Text)
            Catch ex As Exception
                decUni = 0
            End Try

            ' Character 20 of modVecFac switches the stock display on.
            If Mid(modVecFac, 20, 1) = "1" Then Exhibe_Existencia()
            strTiv = davCdx.Item(grdCdx.CurrentRowIndex)("aTiv").ToString.Trim
            Autoriza_Unitario()
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ActivarInactivar_Grabar(False)
            ' False makes the next Registra_EnGrid call overwrite this row instead of appending
            ' one.
            bolNuevoCdx = False
            ' ReAsignar_Pedimentos reads the class-level intPos, not the local intPos declared in
            ' this handler.
            ReAsignar_Pedimentos()
            ' When mBolSal is set, the line cannot be deleted and its key and quantity fields are
            ' locked.
            If mBolSal Then
                btnBorrar.Enabled = False
                txtTipIns.Enabled = False
                txtIns.Enabled = False
                txtCan.Enabled = False
            Else
                btnBorrar.Enabled = True
                txtTipIns.Enabled = True
                txtIns.Enabled = True
                txtCan.Enabled = True
            End If
            txtCan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shows the pedimento, date and office stored at index intPos in Ped, Fec and Adu. Each lookup
    ''' is guarded separately, so one that throws, such as an index out of range, blanks only its
    ''' own box.
    ''' </summary>
    Private Sub ReAsignar_Pedimentos()
        Try
            txtPed.Text = Ped(intPos)
        Catch ex As Exception
            txtPed.Text = ""
        End Try
        Try
            txtFec.Text = Fec(intPos)
        Catch ex As Exception
            txtFec.Text = ""
        End Try
        Try
            txtAdu.Text = Adu(intPos)
        Catch
            txtAdu.Text = ""
        End Try
    End Sub

    Private Sub Iniciar()
        Proceso_cancelar()
        txtIva.Text = ""
        If staCnx = "1" Then Carga_FormatoGrid2()
        Inicializar_Totales()
        Proceso_LeerFolio()
        ' Unless character 64 of modVecFac is "1", an invoice with character 56 set needs an
        ' authorized folio, and the form closes without one. The message reports mFeFol minus one
        ' as the last authorized folio, so an mFeFol of 501 shows 500.
        If Mid(modVecFac, 64, 1) <> "1" Then
            If Mid(modVecFac, 56, 1) = "1" Then
                If Validar_FolioAutorizado() = False Then
                    Beep()
                    MessageBox.Show("Ya no hay folios disponibles. " & Chr(13) & "Solicite nuevos folios al SAT." & Chr(13) & _
                                    "Ultimo folio autorizado: " & (CDbl(mFeFol) - 1).ToString() & Chr(13) & Chr(13) & _
                                    "Se cerrará este proceso...", "No se permite facturar...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Exit Sub after Close keeps Carga_FormatoCdx from running on a closing form.
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If
        Carga_FormatoCdx()
        txtCli.Focus()
    End Sub

    ''' <summary>
    ''' Clears the line editor and parameters. ActivarInactivar_Grabar gets True only while davCdx
    ''' has at least one row.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Limpia_Insumo()
        Inicializar_Campos()
        Exhibe_Parametros()
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        ErrorProv.SetError(txtFacCxc, "")
        txtFac.Focus()
    End Sub

    ''' <summary>
    ''' Writes the edited line back through Registra_EnGrid, which updates the selected row when a
    ''' grid click left bolNuevoCdx False, then resets the editor.
    ''' </summary>
    Private Sub Proceso_BorraModifica()
        Call Registra_EnGrid()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        Call Inicializar_Insumo()
        Call Focus_Insumo()
    End Sub

    ''' <summary>
    ''' Prepares decUni from txtUni, converts it with decTca when chkDls is checked, applies the
    ''' discount and hands the line to Registra_EnGrid.
    ''' </summary>
    Private Sub Proceso_Registrar()
        Try
            decUni = CDec(txtUni.Text)
        Catch ex As Exception
            decUni = 0
        End Try

        Call Tipo_de_Cambio()
        ' With chkDls checked, a price of 10 at a rate of 18 becomes 180.
        If chkDls.Checked = True Then decUni = decUni * decTca
        Try
            decDsc = CDec(txtDsc.Text)
        Catch ex As Exception
            decDsc = 0
        End Try

        ' The discount is added for the whole quantity. For example, 2 at a unit price of 100 at
        ' 10% adds 20 to decTotDsc and leaves decUni at 90.
        decTotDsc += decCan * decUni * decDsc / 100
        decUni *= (1 - (decDsc / 100))
        ' txtUni is rewritten with the converted, discounted price.
        txtUni.Text = Format(decUni, "#,##0.0000").ToString
        decExt = decCan * decUni
        Call Registra_EnGrid()
        Call Nuevo_Insumo()
    End Sub


    Private Sub Nuevo_Insumo()
        Inicializar_Insumo()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        ActivarInactivar_Grabar(True)
        Focus_Insumo()
    End Sub


    Private Sub Registra_EnGrid()
        Dim drwNew As DataRowView

        Call Tipo_de_Cambio()
        ' The extension is quantity times net unit price: 2 at 90 gives 180.
        decExt = decCan * decUni
        ' The list price is rebuilt from the net price: 90 at 10% gives 100. A 100% discount
        ' divides a Decimal by zero, which throws, and the list price then falls back to decUni.
        Try
            decPreLis = decUni / (1 - (decDsc / 100))
        Catch ex As Exception
            decPreLis = decUni
        End Try
        decPco = decPco
        ' A new line is appended through AddNew. Otherwise the columns of the row at
        ' grdCdx.CurrentRowIndex are overwritten in place.
        If bolNuevoCdx = True Then
            Try
                drwNew = davCdx.AddNew
                drwNew.BeginEdit()
                drwNew("aIns") = strClaveIns
                drwNew("aTxt") = lblIns.Text.Trim()
                drwNew("aCan") = decCan
                drwNew("aUco") = lblUni.Text.Trim()
                drwNew("aUni") = decUni
                drwNew("aExt") = decExt
                drwNew("aTiv") = strTiv
                ' aIva is the extension times the percentage decIvaIns: 180 at 16 gives 28.8.
                drwNew("aIva") = ((decExt * decIvaIns) / 100)
                drwNew("aCveSat") = strCveSat
                drwNew("aUniSat") = strUniSat
                drwNew("aCtaPred") = strCtaPred
                drwNew("aPorDsc") = decDsc
                drwNew("aPreLis") = decPreLis
                drwNew.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        Else
            Try
                davCdx.Item(grdCdx.CurrentRowIndex)("aIns") = strClaveIns.Trim()
                davCdx.Item(grdCdx.CurrentRowIndex)("aTxt") = lblIns.Text.Trim()
                davCdx.Item(grdCdx.CurrentRowIndex)("aCan") = decCan
                davCdx.Item(grdCdx.CurrentRowIndex)("aUco") = lblUni.Text.Trim()
                davCdx.Item(grdCdx.CurrentRowIndex)("aUni") = decUni
                davCdx.Item(grdCdx.CurrentRowIndex)("aExt") = decExt
                davCdx.Item(grdCdx.CurrentRowIndex)("aTiv") = strTiv
                davCdx.Item(grdCdx.CurrentRowIndex)("aIva") = ((decExt * decIvaIns) / 100)
                davCdx.Item(grdCdx.CurrentRowIndex)("aCveSat") = strCveSat
                davCdx.Item(grdCdx.CurrentRowIndex)("aUniSat") = strUniSat
                davCdx.Item(grdCdx.CurrentRowIndex)("aCtaPred") = strCtaPred
                davCdx.Item(grdCdx.CurrentRowIndex)("aPorDsc") = decDsc
                davCdx.Item(grdCdx.CurrentRowIndex)("aPreLis") = decPreLis
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        End If
        ' Totals are recomputed even when the row write failed and only showed a message.
        Call Calcula_total()
        Call Calcula_TotalExt()
        ' Reset so later entries are appended unless a grid click selects a row again.
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Always appends a row, taking the description and unit from strDes and strUni instead of the
    ''' labels. It leaves aPorDsc and aPreLis unset, then recomputes totals like Registra_EnGrid.
    ''' </summary>
    Private Sub Registra_EnGridExp()

        Call Tipo_de_Cambio()
        decExt = decCan * decUni
        Dim drwNew As DataRowView
        Try
            drwNew = davCdx.AddNew
            drwNew.BeginEdit()
            drwNew("aIns") = strClaveIns
            drwNew("aTxt") = strDes
            drwNew("aCan") = decCan
            drwNew("aUco") = strUni
            drwNew("aUni") = decUni
            drwNew("aExt") = decExt
            drwNew("aTiv") = strTiv
            drwNew("aIva") = ((decExt * decIvaIns) / 100)
            drwNew("aCveSat") = strCveSat
            drwNew("aUniSat") = strUniSat
            drwNew("aCtaPred") = strCtaPred
            drwNew.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        End Try
        Call Calcula_total()
        Call Calcula_TotalExt()
        bolNuevoCdx = True
    End Sub
End Class
