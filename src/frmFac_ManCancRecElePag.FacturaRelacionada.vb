' Fills three combo boxes from a lookup view, checks a related invoice against up to three
' databases, and runs the cancel, reprint, PDF viewing and PDF watermarking actions of the form.
' Combo loading depends on intTipCmb and strTipCmb being set before each Cargar_Combo call, and on
' Exhibir_Combo leaving davCdx filled for the loop that follows. The related-document lookup runs
' through Leer_FacRel, which reads intFacBD and sets bolExisteFac and mUuidRel; the key handler
' and the delete button then read those fields. Printing passes its data to the report form
' through module-level mod* fields that must be set before the dialog opens.
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class frmFac_ManCancRecElePag
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each pair sets the combo selector and the lookup code, then loads. Every call overwrites the
    ''' same shared fields, so each Cargar_Combo must run right after its own assignment.
    ''' </summary>
    Private Sub Cargar_Combos()
        intTipCmb = 1 : strTipCmb = "01"
        Cargar_Combo()
        intTipCmb = 2 : strTipCmb = "02"
        Cargar_Combo()
        intTipCmb = 3 : strTipCmb = "03"
        Cargar_Combo()
    End Sub
    ''' <summary>
    ''' Adds each row description, trimmed, to the combo chosen by intTipCmb; a value outside 1 to 3
    ''' adds nothing. Items are appended without clearing, so a second call for the same type lists
    ''' each entry twice.
    ''' </summary>
    Private Sub Cargar_Combo()
        Exhibir_Combo()
        With Me
            ' davCdx is the unsorted, unfiltered default view of tabCdx, so index intC names the
            ' same row in the view and in the table, in the aOrd order from the query.
            For intC = 0 To davCdx.Count - 1
                dr1 = dasCdx.Tables("tabCdx").Rows(intC)
                strDes = dr1.Item("aDes").Trim
                Select Case intTipCmb
                    Case 1 : cmbRegFis.Items.Add(strDes)
                    Case 2 : cmbForPag.Items.Add(strDes)
                    Case 3 : cmbMetPag.Items.Add(strDes)
                End Select
            Next
        End With
    End Sub
    ''' <summary>
    ''' Loads the vwCmb rows whose aCve equals strTipCmb, ordered by aOrd, into table tabCdx and
    ''' points davCdx at its default view. On an error the message box shows it and davCdx is not
    ''' reassigned.
    ''' </summary>
    Private Sub Exhibir_Combo()
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwCmb " & _
                " WHERE aCve = " & PreparaStr(strTipCmb) & _
                " ORDER BY aOrd"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success and on failure alike, so the connection is closed before
            ' Cargar_Combo reads the rows that were filled.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Procesa_grid runs before the wait cursor is set; only Exhibe_Factura runs under it.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        Procesa_grid()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Exhibe_Factura()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Hidden action on the logo: when the typed text equals the ClaveAccesoPdfCancelado setting,
    ''' the user picks a PDF, it is opened for viewing, and after a second confirmation it is
    ''' watermarked and logged with strTipo "M". Cancelling the file dialog leaves before any
    ''' prompt.
    ''' </summary>
    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        Beep()
        strPsw = InputBox("", "Clave de acceso para cerrar...")
        If strPsw = My.Settings.ClaveAccesoPdfCancelado Then

            opfExplorador.Reset()
            opfExplorador.InitialDirectory = strPathPdf
            opfExplorador.Filter = "key files (*.pdf)|*.pdf"
            opfExplorador.FilterIndex = 2
            opfExplorador.RestoreDirectory = True
            If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Opening the stream only checks that the file can be read; it is closed before
                ' the viewer starts.
                stmRuta = opfExplorador.OpenFile()
                If (stmRuta IsNot Nothing) Then
                    strPdf = opfExplorador.FileName.Trim()
                    stmRuta.Close()
                    Try
                        ' Starting a process with a document as FileName opens it in its
                        ' associated viewer; Close releases only this handle and leaves the viewer
                        ' running.
                        proProc = New Process
                        proProc.StartInfo.FileName = strPdf
                        proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                        proProc.Start()
                        proProc.Close()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                End If
            Else
                Exit Sub
            End If

            ' Button2 makes No the default, so pressing Enter declines the watermark. If the
            ' chosen file could not be opened, strPdf keeps its earlier value and that path is
            ' what is offered here.
            Respuesta = MessageBox.Show("Desea poner marca de agua cancelado a " & vbCr & strPdf & vbCr & vbCr & "Confirmar...", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If Respuesta = MsgBoxResult.Yes Then
                Try
                    ' A watermark failure is shown and ends the handler before the security log
                    ' entry is written.
                    Agregar_MarcaDeAgua()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                    Exit Sub
                End Try
                ' strPdfNom was set inside Agregar_MarcaDeAgua, so the log names the original
                ' file.
                strTipo = "M" : strActividad = "Modificación: Se agregó marca de agua cancelado a " & strPdfNom
                Registra_seguridad()
                Beep()
                MessageBox.Show("Recibo electrónico de pago cancelado...", "Cancelado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Backs up the PDF, writes a watermarked copy whose name has "C" inserted after the eighth
    ''' character, then deletes the original.
    ''' </summary>
    Private Sub Agregar_MarcaDeAgua()
        Asignar_strPdfBak()
        strPdf1 = strPdf
        strPdfNom = Path.GetFileName(strPdf)
        strPathPdfNom = Path.GetDirectoryName(strPdf)
        Try
            ' A failed backup copy is ignored and watermarking goes on without a backup.
            FileCopy(strPdf1, strPdfBak & strPdfNom)
        Catch ex As Exception
        End Try
        strPdf1 = strPdf
        ' Example: "12345678_RE.pdf" becomes "12345678C_RE.pdf" in the same folder. For a name of
        ' eight characters or fewer, Mid(strPdfNom, 9) is empty, so "abc.pdf" becomes "abc.pdfC".
        strPdf2 = strPathPdfNom & "\" & Mid(strPdfNom, 1, 8) & "C" & Mid(strPdfNom, 9)
        strMarcaAgua = strPF & strDirSie & "\Facturación\Logos\Cancelado.png"
        Try
            ' Throw passes the original exception up to PicLogo_Click, which shows it.
            AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
        Catch ex As Exception
            Throw
        End Try
        Try
            ' The original is deleted only after the watermark step succeeds. A failure in that
            ' step is passed to the caller and this is not reached.
            Kill(strPdf1)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' For modCnx 0 or 2, the backup folder sits on the drive of the current directory, e.g. CurDir
    ''' "D:\App" gives a path starting "D:\". For 1 it is the share "c" on server modNomSvrSql. Any
    ''' other value leaves strPdfBak unchanged.
    ''' </summary>
    Private Sub Asignar_strPdfBak()
        Select Case modCnx
            Case 0, 2
                strPdfBak = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Ventas\PdfRe\" & modAno & "\Bak\"
            Case 1
                strPdfBak = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Ventas\PdfRe\" & modAno & "\Bak\"
        End Select
    End Sub
    ''' <summary>
    ''' Enter or Down arrow runs the lookup; a value of zero clears mUuidRel without searching.
    ''' </summary>
    Private Sub txtFacCxc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFacCxc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' Implicit string-to-integer conversion; empty, non-numeric or too-large text
                ' throws and is treated as 0.
                intFacRel = txtFacCxc.Text
            Catch ex As Exception
                intFacRel = 0
            End Try
            ErrorProv.SetError(txtFacCxc, "")
            ' Searches the current database first, then strcnnBDOpeAnt only if bolCnxBDOpeAnt is
            ' set, then strcnnBDOpeAnt2 only if bolCnxBDOpeAnt2 is set. The error is shown when
            ' none of the lookups made finds the document.
            If intFacRel > 0 Then
                intFacBD = 0
                Leer_FacRel()
                If bolExisteFac = False Then
                    If bolCnxBDOpeAnt Then
                        intFacBD = 1
                        Leer_FacRel()
                        If bolExisteFac = False Then
                            If bolCnxBDOpeAnt2 Then
                                intFacBD = 2
                                Leer_FacRel()
                            End If
                        End If
                    End If
                End If
                If bolExisteFac = False Then
                    Beep()
                    ErrorProv.SetError(txtFacCxc, "No existe el documento relacionado para este cliente.")
                    txtFacCxc.Focus()
                End If
            Else
                mUuidRel = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are swallowed, digits and control keys such as Backspace pass, and
    ''' every other key is blocked. Pasted text is not filtered here, so KeyDown's conversion still
    ''' falls back to 0.
    ''' </summary>
    Private Sub txtFacCxc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFacCxc.KeyPress
        If e.KeyChar = vbCr Or e.KeyChar = vbTab Or _
            e.KeyChar = vbEscape Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Opens cnnBDOpeFac against the database chosen by intFacBD, where 0 is current, 1 is
    ''' strcnnBDOpeAnt and 2 is strcnnBDOpeAnt2. It then looks for an OpeDoc row of type "F" with
    ''' the padded document number. bolExisteFac becomes True only when a row is read; on any error
    ''' it stays False, so callers go on to the next database.
    ''' </summary>
    Private Sub Leer_FacRel()
        Try
            mUuidRel = ""
            bolExisteRegistro = False : bolExisteFac = False
            Select Case intFacBD
                Case 0
                    cnnBDOpeFac.ConnectionString = modstrcnnBDOpe
                    cnnBDOpeFac.Open()
                Case 1
                    cnnBDOpeFac.ConnectionString = strcnnBDOpeAnt
                    cnnBDOpeFac.Open()
                Case 2
                    cnnBDOpeFac.ConnectionString = strcnnBDOpeAnt2
                    cnnBDOpeFac.Open()
            End Select
            Try
                ' Left-pads to eight digits: "123" becomes "00000123". Text longer than eight
                ' characters gives StrDup a negative count, which throws, leaving strFac empty.
                strFac = StrDup(8 - Len(txtFacCxc.Text.Trim), "0") & txtFacCxc.Text.Trim
            Catch ex As Exception
                strFac = ""
            End Try
            strFacturaX = "SELECT * FROM OpeDoc" & _
                " WHERE OpeDoc_Fac = @Fac" & _
                " AND OpeDoc_Tip = @Tip"
            cmdFactura = New SqlCommand(strFacturaX, cnnBDOpeFac)
            cmdFactura.Parameters.AddWithValue("@Fac", strFac)
            cmdFactura.Parameters.AddWithValue("@Tip", "F")
            ' The adapter fills dasFactura for davFactura, while the separate reader on the same
            ' open connection supplies the UUID.
            dapFactura.SelectCommand = New SqlCommand(strFacturaX, cnnBDOpeFac)
            dapFactura.SelectCommand.Parameters.AddWithValue("@Fac", strFac)
            dapFactura.SelectCommand.Parameters.AddWithValue("@Tip", "F")
            dasFactura = New DataSet()
            dapFactura.Fill(dasFactura, "tblFactura")
            darFactura = cmdFactura.ExecuteReader
            If darFactura.HasRows Then
                davFactura = New DataView
                davFactura = dasFactura.Tables("tblFactura").DefaultView
                If darFactura.Read Then
                    Try
                        ' Column ordinal 37 depends on the column order returned by SELECT *; a
                        ' null or non-string value leaves mUuidRel empty.
                        mUuidRel = darFactura.GetString(37)
                    Catch ex As Exception
                        mUuidRel = ""
                    End Try
                    bolExisteFac = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFactura.Dispose() : dapFactura.Dispose() : darFactura.Close()
            cnnBDOpeFac.Close() : cnnBDOpeFac.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Only index 0 needs a typed related document; indexes 1 to 3 clear and lock the box, and
    ''' BorrarToolStripButton checks the same index.
    ''' </summary>
    Private Sub cmbTipRel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipRel.SelectedIndexChanged
        Select Case cmbTipRel.SelectedIndex
            Case 0
                txtFacCxc.Text = ""
                txtFacCxc.Enabled = True
            Case 1, 2, 3
                txtFacCxc.Text = ""
                txtFacCxc.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' Returns "" when strcnnBDOpeAnt opens, or when cnnBDOpe is already open, and returns the
    ''' exception text otherwise. Finally closes and disposes cnnBDOpe even after a successful test.
    ''' The parameters are not read.
    ''' </summary>
    Function PruebaConexion_BDRfcAnt(Optional ByVal UserName As String = "", _
    Optional ByVal Password As String = "", _
    Optional ByVal DataSource As String = "") As String
        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = strcnnBDOpeAnt
                cnnBDOpe.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Same test as PruebaConexion_BDRfcAnt, but against strcnnBDOpeAnt2.
    ''' </summary>
    Function PruebaConexion_BDRfcAnt2(Optional ByVal UserName As String = "", _
    Optional ByVal Password As String = "", _
    Optional ByVal DataSource As String = "") As String
        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = strcnnBDOpeAnt2
                cnnBDOpe.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function
    Private Sub BorrarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        ' Mid is 1-based, so this reads characters 59 and 60 of modVecFac; a shorter string yields
        ' "" and skips the warning.
        If (Mid(modVecFac, 59, 1) = "1" Or Mid(modVecFac, 60, 1) = "1") AndAlso _
            Len(strEmail) = 0 Then
            Respuesta = MessageBox.Show("Solicitó enviar el documento por correo electrónico al cancelar," & vbCr & _
                "pero este cliente no tiene correo electrónico asignado." & vbCr & _
                "No será enviado el documento al cliente al cancelar." & vbCr & _
                "Confirmar cancelación, sin enviar correo electrónico.", _
                "Sin correo electrónico...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If Respuesta = MsgBoxResult.No Then Exit Sub
        End If
        ErrorProv.SetError(txtFacCxc, "")
        ' With type index 0, a non-zero related document must be found in one of the databases,
        ' tried in the same order as in the KeyDown handler, before deletion goes ahead.
        If cmbTipRel.SelectedIndex = 0 Then
            Try
                intFacRel = txtFacCxc.Text
            Catch ex As Exception
                intFacRel = 0
            End Try
            If intFacRel = 0 Then
                Beep()
                ErrorProv.SetError(txtFacCxc, "Debe indicar el documento relacionado para este cliente.")
                txtFacCxc.Focus()
                Exit Sub
            End If
            intFacBD = 0
            Leer_FacRel()
            If bolExisteFac = False Then
                If bolCnxBDOpeAnt Then
                    intFacBD = 1
                    Leer_FacRel()
                    If bolExisteFac = False Then
                        If bolCnxBDOpeAnt2 Then
                            intFacBD = 2
                            Leer_FacRel()
                        End If
                    End If
                End If
            End If
            If bolExisteFac = False Then
                Beep()
                ErrorProv.SetError(txtFacCxc, "No existe el documento relacionado para este cliente.")
                txtFacCxc.Focus()
                Exit Sub
            End If
        Else
            mUuidRel = "" : bolExisteFac = False
        End If
        ' After Proceso_borrar, a document from a previous year switches the form back to
        ' modAnoAct, reconnects, reloads parameters and clears the flag before the displays
        ' refresh.
        Proceso_borrar()
        If bolFacAnoAnt Then
            modAno = modAnoAct
            Asignar_ConexionAno()
            Leer_Parametros()
            bolFacAnoAnt = False
        End If
        Exhibe_Docs()
        Procesa_grid()
        Exhibe_Factura()
        ' The delete button stays enabled only while documents remain in davDoc.
        If davDoc.Count > 0 Then
            BorrarToolStripButton.Enabled = True
        Else
            BorrarToolStripButton.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Sets the mod* values read by frmFac_ImpReportes, then opens it modally and logs the reprint
    ''' with strTipo "R". The IVA percentage is 0 when chkIva is checked or lblIva does not parse.
    ''' Report 37 is used when txtPrv equals modCliPub, otherwise 27.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Respuesta = MessageBox.Show("Desea imprimir el Recibo electrónico de pago " & txtFac.Text.Trim & " del " & dtpFec.Text.Trim & vbCr & txtPrv.Text.Trim & " " & lblPrv.Text.Trim, "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If radP.Checked = True Then
                modMoneda = "PESOS"
            Else
                modMoneda = "DOLARES"
            End If
            modDecIva = decTotIva
            If chkIva.Checked = True Then
                modDecPorIva = 0
            Else
                Try
                    modDecPorIva = lblIva.Text
                Catch ex As Exception
                    modDecPorIva = 0
                End Try
            End If
            modAloDes = lblAlm.Text
            modStaRei = "R"
            modClavePol = ""
            modClavePol = lblPol.Text
            If txtPrv.Text = modCliPub Then
                modRep = 37
            Else
                modRep = 27
            End If
            modDataView = davCdxIns
            Dim frmFac_ImpReportes As New frmFac_ImpReportes
            frmFac_ImpReportes.ShowDialog()
            Cursor.Current = System.Windows.Forms.Cursors.Default
            strTipo = "R"
            strActividad = "Reporte: Reimprime Recibo electrónico de pago " & txtFac.Text & ", " & _
                dtpFec.Text & ", " & txtPrv.Text & ", " & lblPrv.Text.Trim
            Registra_seguridad()
        End If
    End Sub
    ''' <summary>
    ''' Same PDF picker and viewer launch as the logo action, with no password and no watermark
    ''' step.
    ''' </summary>
    Private Sub ConsultarPdfStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarPdfStripButton3.Click
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPathPdf
        opfExplorador.Filter = "key files (*.pdf)|*.pdf"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile()
            If (stmRuta IsNot Nothing) Then
                strPdf = opfExplorador.FileName.Trim()
                stmRuta.Close()
                Try
                    proProc = New Process
                    proProc.StartInfo.FileName = strPdf
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proProc.Start()
                    proProc.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            End If
        End If
    End Sub

End Class
