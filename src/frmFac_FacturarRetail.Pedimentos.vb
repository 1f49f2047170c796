' Lets the user attach a number, a date and a code to the current line through two lookup dialogs.
' The values are appended to lblIns and to the per-line arrays at intPos, and, when character 56
' of modVecFac is "1", added once to the form-wide comma lists shown in txtPed, txtFec and txtAdu.
' The same form edits grid lines: grdCdx_Click loads a row with the tax removed, and
' Proceso_Registrar or Proceso_BorraModifica write it back through Registra_EnGrid, which adds the
' tax again and recalculates totals. Proceso_Grabar fills the header and signing fields through
' AsigarCampos_FacElec before Grabar_Doc. State passes between methods through form-level fields
' such as bolNuevoCdx, decUni, decCan and the str*Ped values, so the order of calls matters.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The str*Ped values are filled by a lookup before Verifica_PedFe and Asigna_Ped read them;
    ''' strLblInsAnt holds the new description until it is written to lblIns.
    ''' </summary>
    Private strLblInsAnt$, strNumPed$, strFecPed$, strAduPed$

    ''' <summary>
    ''' Takes the number, date and code from the module values left by the series dialog instead of
    ''' reading the database. An empty modClaveSerie means no choice was made, and the text is left
    ''' as it was.
    ''' </summary>
    Private Sub mnuConSer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConSer.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmFac_ConsultarSeries As New frmFac_ConsultarSeries
        frmFac_ConsultarSeries.ShowDialog()
        Cursor.Current = Cursors.Default
        If modClaveSerie = "" Then
            lblIns.Focus()
        Else
            strNumSer = modClaveSerie.Trim

            strNumPed = modPedImpX.Trim
            strFecPed = modFecImpX.Trim
            strAduPed = modAduImpX.Trim
            ' With text "Tornillo", series "A1", number "123", date "D" and code "47", the result
            ' is "Tornillo. A1. Ped 123 - D - 47".
            strLblInsAnt = lblIns.Text.Trim & ". " & strNumSer & ". Ped " & strNumPed.Trim & " - " & strFecPed.Trim & " - " & strAduPed.Trim
            ' Runs before the 250-character cut, so the form-wide lists get the full number even
            ' when the description is truncated.
            Verifica_PedFe()
            ' Characters past 250 are dropped and the error provider marks lblIns; a later append
            ' that fits clears the mark.
            If Len(strLblInsAnt) > 250 Then
                strLblInsAnt = Mid(strLblInsAnt, 1, 250)
                ErrorProv.SetError(lblIns, "Texto truncado.  Excede los 250 caracteres")
            Else
                ErrorProv.SetError(lblIns, "")
            End If
            ' Reads the str*Ped fields, not the truncated text, so the arrays keep complete
            ' values.
            Asigna_Ped()
            lblIns.Text = strLblInsAnt
            lblIns.Focus()
            lblIns.SelectionStart = Len(lblIns.Text)
        End If
    End Sub

    Private Sub mnuConPed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPed.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmFac_ConsultarPedimentos As New frmFac_ConsultarPedimentos
        frmFac_ConsultarPedimentos.ShowDialog()
        Cursor.Current = Cursors.Default
        If modClavePedimento = "" Then
            lblIns.Focus()
        Else
            ' Leer_Pedimento leaves strNumPed, strFecPed and strAduPed untouched when no row
            ' matches, so in that case nothing is appended.
            Leer_Pedimento()
            If Not bolExistePed Then
                lblIns.Focus()
                Exit Sub
            End If
            ' Unlike the series path, no series key is inserted before "Ped".
            strLblInsAnt = lblIns.Text.Trim & ". Ped " & strNumPed & " - " & strFecPed & " - " & strAduPed
            Verifica_PedFe()
            If Len(strLblInsAnt) > 250 Then
                strLblInsAnt = Mid(strLblInsAnt, 1, 250)
                ErrorProv.SetError(lblIns, "Texto truncado.  Excede los 250 caracteres")
            Else
                ErrorProv.SetError(lblIns, "")
            End If

            Asigna_Ped()
            lblIns.Text = strLblInsAnt
            lblIns.Focus()
            lblIns.SelectionStart = Len(lblIns.Text)
        End If
    End Sub



    ''' <summary>
    ''' Repeated lookups on the same line accumulate here, and no duplicate check is made, unlike in
    ''' Verifica_PedFe.
    ''' </summary>
    Private Sub Asigna_Ped()

        Try
            ' An empty or unparseable strFecPed makes CDate throw, which leaves strFecFe empty.
            strFecFe = Format(CDate(strFecPed).Date, "yyyy-MM-dd")
        Catch ex As Exception
            strFecFe = ""
        End Try

        ' An empty slot starts the list; otherwise a comma is added, so "111" followed by "222"
        ' gives "111,222".
        If Len(Ped(intPos)) > 0 Then
            Ped(intPos) = Ped(intPos) & "," & strNumPed.Trim
            Fec(intPos) = Fec(intPos) & "," & strFecPed.Trim
            Adu(intPos) = Adu(intPos) & "," & strAduPed.Trim
        Else
            Ped(intPos) = strNumPed.Trim
            Fec(intPos) = strFecPed.Trim
            Adu(intPos) = strAduPed.Trim
        End If
    End Sub

    ''' <summary>
    ''' Adds the number, date and code to the three form-wide lists together, so the item positions
    ''' stay aligned, and only when the number is not already an item of mFePedImp.
    ''' </summary>
    Private Sub Verifica_PedFe()
        If Mid(modVecFac, 56, 1) = "1" Then
            ' Spaces are stripped in place, so "12 34" becomes "1234". Asigna_Ped then stores the
            ' compact form, while strLblInsAnt, built earlier, keeps the spaces.
            strNumPed = Replace(strNumPed.Trim, "  ", "")
            strNumPed = Replace(strNumPed.Trim, " ", "")
            bolExistePed = False
            intMaxPed = Len(mFePedImp)
            If intMaxPed > 0 Then
                For intPed = 1 To intMaxPed
                    ' Stops once the rest of mFePedImp is shorter than the number. With "1234,56"
                    ' (7 chars) and "56", the last start tried is 6.
                    If intPed + Len(strNumPed.Trim) - 1 > intMaxPed Then
                        Exit For
                    End If
                    ' Only a whole comma-separated item counts as a match. For example, with
                    ' "1234,5678" a new number "23" is not matched and is added.
                    If strNumPed.Trim = Mid(mFePedImp, intPed, Len(strNumPed.Trim)) _
                        AndAlso (intPed = 1 OrElse Mid(mFePedImp, intPed - 1, 1) = ",") _
                        AndAlso (intPed + Len(strNumPed.Trim) - 1 = intMaxPed OrElse Mid(mFePedImp, intPed + Len(strNumPed.Trim), 1) = ",") Then
                        bolExistePed = True
                        Exit For
                    End If
                Next intPed
            End If
            ' On a match nothing is appended and the text boxes are not refreshed, so a different
            ' date or code for a known number is ignored.
            If Not bolExistePed Then
                If Len(mFePedImp) = 0 Then
                    mFePedImp = strNumPed.Trim
                Else
                    mFePedImp &= "," & strNumPed.Trim
                End If
                If Len(mFeFecImp) = 0 Then
                    mFeFecImp = strFecPed.Trim
                Else
                    mFeFecImp &= "," & strFecPed.Trim
                End If
                If Len(mFeAduImp) = 0 Then
                    mFeAduImp = strAduPed.Trim
                Else
                    mFeAduImp &= "," & strAduPed.Trim
                End If
                txtPed.Text = mFePedImp
                txtFec.Text = mFeFecImp
                txtAdu.Text = mFeAduImp
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the vwHse rows whose aCve equals modClaveHoj into dasHse, datHse and davHse. Errors
    ''' are shown in a message box and not rethrown, so callers cannot tell whether the view was
    ''' refreshed.
    ''' </summary>
    Private Sub Leer_HojServ()
        Try
            cnnBDPolHse.ConnectionString = modstrcnnBDPol
            cnnBDPolHse.Open()
            strHse = "SELECT * FROM vwHse " & _
                    "WHERE aCve = " & PreparaStr(modClaveHoj)
            dapHse.SelectCommand = New SqlClient.SqlCommand(strHse, cnnBDPolHse)
            dasHse = New DataSet
            dapHse.Fill(dasHse, "tabHse")
            datHse = dasHse.Tables("tabHse")
            If Not dasHse Is Nothing Then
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
    ''' Reads only the first matching row of OpePed, by column position: 0 is the number, 1 the date
    ''' and 2 the code. bolExistePed is cleared first and set only after a row is read, so both no
    ''' match and a connection error leave it False.
    ''' </summary>
    Private Sub Leer_Pedimento()
        Try
            bolExistePed = False
            cnnBDOpePed.ConnectionString = modstrcnnBDOpe
            cnnBDOpePed.Open()
            strPed = "SELECT * FROM OpePed WHERE " & _
                    "OpePed_Ped = " & PreparaStr(modClavePedimento)
            cmdPed = New SqlClient.SqlCommand(strPed, cnnBDOpePed)
            dapPed.SelectCommand = New SqlClient.SqlCommand(strPed, cnnBDOpePed)
            darPed = cmdPed.ExecuteReader()
            If darPed.HasRows Then
                If darPed.Read() Then
                    Try
                        ' Each column has its own Try, so a null or wrongly typed value blanks
                        ' only that field.
                        strNumPed = darPed.GetString(0).Trim()
                    Catch ex As Exception
                        strNumPed = ""
                    End Try
                    Try
                        ' The date is formatted in the current culture; Asigna_Ped later parses it
                        ' back with CDate, which uses the same culture.
                        strFecPed = darPed.GetDateTime(1).ToShortDateString()
                    Catch ex As Exception
                        strFecPed = ""
                    End Try
                    Try
                        strAduPed = darPed.GetString(2).Trim()
                    Catch ex As Exception
                        strAduPed = ""
                    End Try
                    bolExistePed = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdPed IsNot Nothing Then cmdPed.Dispose()
            dapPed.Dispose()
            ' The reader is closed before its connection is closed.
            If darPed IsNot Nothing Then darPed.Close()
            cnnBDOpePed.Close()

            cnnBDOpePed.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the clicked row into the entry controls and sets bolNuevoCdx to False, so the next
    ''' Registra_EnGrid overwrites that row instead of adding one. The row index is saved and put
    ''' back around the totals calls so that the clicked row is the one loaded.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        Dim intCdx As Integer
        intCdx = grdCdx.CurrentRowIndex
        Calcula_total()
        Calcula_TotalExt()
        grdCdx.CurrentRowIndex = intCdx
        If davCdx.Count > 0 Then
            txtUpc.Visible = False
            bolPos = False
            strClaveIns = davCdx(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
            ' The key's first character goes to txtTipIns and the rest to txtIns, so "P1234"
            ' becomes "P" and "1234".
            txtTipIns.Text = Mid(strClaveIns, 1, 1)
            txtIns.Text = Mid(strClaveIns, 2)
            lblIns.Text = davCdx(grdCdx.CurrentRowIndex).Item("aTxt").ToString.Trim
            ' decCan is read back from the formatted text, so it carries at most two decimals; a
            ' quantity of 3 shows as "3.00".
            txtCan.Text = Format(CDec(davCdx(grdCdx.CurrentRowIndex).Item("aCan")), "##0.00").ToString
            Try
                decCan = CDec(txtCan.Text)
            Catch ex As Exception
                decCan = 0
            End Try
            lblUni.Text = davCdx(grdCdx.CurrentRowIndex).Item("aUco").ToString.Trim
            txtUni.Enabled = True
            ' The grid's unit includes VAT; the box shows it without, as Proceso_Registrar does,
            ' because Registra_EnGrid adds the VAT again when the line is saved.
            Definir_DecIvaIns()
            ' With aUni 116 and decIvaIns 16, the box shows 116 / 1.16 = 100.0000.
            txtUni.Text = Format(CDec(davCdx(grdCdx.CurrentRowIndex).Item("aUni")) / (1 + (decIvaIns / 100)), "##0.0000").ToString
            Try
                decUni = CDec(txtUni.Text)
            Catch ex As Exception
                decUni = 0
            End Try

            ' Stock is shown only when character 20 of modVecFac is "1".
            If Mid(modVecFac, 20, 1) = "1" Then
                Exhibe_Existencia()
            End If
            strTiv = davCdx(grdCdx.CurrentRowIndex).Item("aTiv").ToString.Trim
            Autoriza_Unitario()
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ActivarInactivar_Grabar(False)
            bolNuevoCdx = False
            txtCan.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Resets the form and reads the folio. When character 64 of modVecFac is not "1" but character
    ''' 56 is, the form closes if Validar_FolioAutorizado fails; the message shows mFeFol minus one.
    ''' </summary>
    Private Sub Iniciar()

        Proceso_cancelar()

        txtIva.Text = ""
        If staCnx = "1" Then
            Carga_FormatoGrid2()
        End If
        Inicializar_Totales()
        Proceso_LeerFolio()
        If Mid(modVecFac, 64, 1) <> "1" Then
            If Mid(modVecFac, 56, 1) = "1" Then
                If Not Validar_FolioAutorizado() Then
                    Beep()
                    MessageBox.Show("Ya no hay folios disponibles. " & Chr(13) & _
                                "Solicite nuevos folios al SAT." & Chr(13) & _
                                "Ultimo folio autorizado: " & CDbl(mFeFol) - 1 & Chr(13) + Chr(13) & _
                                "Se cerrará este proceso...", _
                                   "No se permite facturar...", _
                                   MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Exit Sub after Close keeps Carga_FormatoCdx and the focus change from
                    ' running on a closing form.
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If
        Carga_FormatoCdx()
        txtCli.Focus()
    End Sub

    ''' <summary>
    ''' Clears the entry and enables saving only when the grid already has lines.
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
        txtFac.Focus()
    End Sub

    ''' <summary>
    ''' Writes decUni back as it stands: no exchange rate or discount is applied here, only the tax
    ''' added by Registra_EnGrid.
    ''' </summary>
    Private Sub Proceso_BorraModifica()

        Registra_EnGrid()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        Inicializar_Insumo()
        Focus_Insumo()
    End Sub

    ''' <summary>
    ''' Order matters: parse the unit, convert with decTca if chkDls is checked, then apply the
    ''' decDsc discount. Unit 10, rate 20 and 5% give 10 × 20 = 200, then 190, and with 16% tax
    ''' Registra_EnGrid stores 220.4.
    ''' </summary>
    Private Sub Proceso_Registrar()
        Try
            decUni = CDec(txtUni.Text)
        Catch ex As Exception
            decUni = 0
        End Try
        Tipo_de_Cambio()
        If chkDls.Checked Then
            decUni = decUni * decTca
        End If
        decUni = decUni * (1 - (decDsc / 100))
        txtUni.Text = Format(decUni, "#,##0.0000").ToString
        decExt = decCan * decUni
        Registra_EnGrid()
        Inicializar_Insumo()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        ActivarInactivar_Grabar(True)
        Posiciona_EnUltimoRenglon()
        Focus_Insumo()
    End Sub

    ''' <summary>
    ''' Adds tax to decUni in place, so calling it twice on the same value would apply the tax
    ''' twice. An unchecked chkIva uses decPiv; otherwise decPorIva comes from Leer_Costo_PorIva
    ''' over a connection opened only for that call.
    ''' </summary>
    Private Sub Registra_EnGrid()
        Tipo_de_Cambio()
        If Not chkIva.Checked Then
            decUni = decUni * (1 + (decPiv / 100))
        Else
            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns.Open()
            Leer_Costo_PorIva()
            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
            decUni = decUni * (1 + (decPorIva / 100))
        End If
        decExt = decCan * decUni
        If bolNuevoCdx Then
            Try
                ' AddNew on the view creates the row, and EndEdit commits it to the table; aIva is
                ' always stored as 0 on both paths.
                With davCdx.AddNew()
                    .BeginEdit()
                    .Item("aIns") = strClaveIns.Trim
                    .Item("aTxt") = lblIns.Text.Trim
                    .Item("aCan") = decCan
                    .Item("aUco") = lblUni.Text.Trim
                    .Item("aUni") = decUni
                    .Item("aExt") = decExt
                    .Item("aTiv") = strTiv
                    .Item("aIva") = 0
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            Try
                davCdx(grdCdx.CurrentRowIndex).Item("aIns") = strClaveIns.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aTxt") = lblIns.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aCan") = decCan
                davCdx(grdCdx.CurrentRowIndex).Item("aUco") = lblUni.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aUni") = decUni
                davCdx(grdCdx.CurrentRowIndex).Item("aExt") = decExt
                davCdx(grdCdx.CurrentRowIndex).Item("aTiv") = strTiv
                davCdx(grdCdx.CurrentRowIndex).Item("aIva") = 0
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        Calcula_total()
        Calcula_TotalExt()
        ' Resetting to True makes the next entry add a new row unless grdCdx_Click selects one
        ' again.
        bolNuevoCdx = True
    End Sub



    ''' <summary>
    ''' Fills header fields, signs through AsigarCampos_FacElec, and then clears the stamp fields.
    ''' It calls Convierte_a_Pesos when radD is checked, and writes a policy only when staCnx is "1"
    ''' and character 50 of modVecFac is not "1"; otherwise strClavePol is empty. Grabar_Doc runs
    ''' last.
    ''' </summary>
    Private Sub Proceso_Grabar()
        ' The ticket folio counter advances before saving, as in frmFac_Facturar (position 93: after stamping).
        strIncFolio = "EXEC dbo.sp_FolioTkt "
        If Mid(modVecFac, 93, 1) <> "1" Then Genera_FolioInterno()
        mFec = Format(CDate(dtpFec.Value.Date), "dd-MM-yyyy").ToString
        mNomPac = ""
        mFec = Format(CDate(dtpFec.Value.Date), "dd-MM-yyyy").ToString
        mRegFis = cmbRegFis.SelectedItem
        mForPag = cmbForPag.SelectedItem
        mMetPag = cmbMetPag.SelectedItem
        Try
            ' An empty account is stored as "0000".
            mCtaPag = txtCtaPag.Text.Trim
        Catch ex As Exception
            mCtaPag = "0000"
        End Try
        If Len(mCtaPag) = 0 Then mCtaPag = "0000"
        AsigarCampos_FacElec()
        ' Cleared after signing so that no values from a previous document remain in these fields.
        mUuid = ""
        mFecCert = ""
        mQrcode = ""
        mCadOriCerSat = ""
        mSelloSat = ""
        mCertSat = ""
        If radD.Checked Then
            Convierte_a_Pesos()
        End If
        If staCnx = "1" Then
            If Mid(modVecFac, 50, 1) <> "1" Then
                Grabar_poliza()
            Else
                strClavePol = ""
            End If
        Else
            strClavePol = ""
        End If
        Grabar_Doc()
        modPol = 0
        Beep()
    End Sub

    ''' <summary>
    ''' Runs whatever SQL is in strDoc2, so the caller must set it first; the result is exposed
    ''' through davDoc2.
    ''' </summary>
    Private Sub Leer_Doc2()
        Try
            cnnBDOpeDoc2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc2.Open()
            dapDoc2.SelectCommand = New SqlClient.SqlCommand(strDoc2, cnnBDOpeDoc2)
            dasDoc2 = New DataSet
            dapDoc2.Fill(dasDoc2, "tabDoc2")
            If Not dasDoc2 Is Nothing Then
                davDoc2 = New DataView
                davDoc2 = dasDoc2.Tables("tabDoc2").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapDoc2.Dispose()
            dasDoc2.Dispose()
            cnnBDOpeDoc2.Close()
            cnnBDOpeDoc2.Dispose()
        End Try
    End Sub

    Private Sub AsigarCampos_FacElec()
        ' The date comes from dtpFec and the time from the current clock, giving a value of the
        ' form "yyyy-MM-ddTHH:mm:ss".
        mFeFecDoc = Format(CDate(dtpFec.Value.Date), "yyyy-MM-dd") & "T" & Format(TimeOfDay, "HH:mm:ss")
        mFac = txtFac.Text.Trim
        mCli = lblCli.Text.Trim
        If Mid(modVecFac, 56, 1) = "1" Then
            ' Spaces, hyphens, periods, commas and apostrophes are removed, then the value is cut
            ' to 13 characters; "ABC-010203 XY9" becomes "ABC010203XY9".
            modRfcX = modRfc
            Try
                modRfcX = Replace(modRfcX, "  ", "")
                modRfcX = Replace(modRfcX, " ", "")
                modRfcX = Replace(modRfcX, "-", "")
                modRfcX = Replace(modRfcX, ".", "")
                modRfcX = Replace(modRfcX, ",", "")
                modRfcX = Replace(modRfcX, "'", "")
            Catch ex As Exception

            End Try

            Try
                If Len(modRfcX.Trim) > 13 Then
                    modRfcX = Mid(modRfcX, 1, 13)
                End If

            Catch ex As Exception

            End Try
            mCliRfcX = mCliRfc
            Try
                mCliRfcX = Replace(mCliRfcX, "  ", "")
                mCliRfcX = Replace(mCliRfcX, " ", "")
                mCliRfcX = Replace(mCliRfcX, "-", "")
                mCliRfcX = Replace(mCliRfcX, ".", "")
                mCliRfcX = Replace(mCliRfcX, ",", "")
                mCliRfcX = Replace(mCliRfcX, "'", "")
            Catch ex As Exception

            End Try

            Try
                If Len(mCliRfcX.Trim) > 13 Then
                    mCliRfcX = Mid(mCliRfcX, 1, 13)
                End If
            Catch ex As Exception

            End Try

            ' mFeCadOri must be built before the Cifrar call, which is why each Crear_* method
            ' comes first. Character 64 of modVecFac chooses which builder runs, and only the
            ' other branch also calls Crear_Xml.
            If Mid(modVecFac, 64, 1) = "1" Then
                Crear_CadenaOriginalCfdi()
                mFeSelDig = CFD.CryptoCFD.Cifrar(mFeRutSel, New StringBuilder(mFeSelPsw), mFeCadOri)
            Else
                Crear_CadenaOriginal()
                mFeSelDig = CFD.CryptoCFD.Cifrar(mFeRutSel, New StringBuilder(mFeSelPsw), mFeCadOri)
                Crear_Xml()
            End If
        Else
            ' Blanked when character 56 is not "1", so no string or signature from an earlier
            ' document is kept.
            mFeSelDig = ""
            mFeCadOri = ""
        End If
    End Sub

End Class
