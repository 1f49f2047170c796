' Handles the toolbar buttons and input events of the invoice cancellation form. It fills three
' catalog combos from the vwCmb view and checks a related document number against up to three
' databases. Its delete flow refuses invoices that have applied payment receipts or credit notes
' before calling Proceso_borrar. Leer_Documento and Leer_FacRel read their input from form fields
' (strOpe, intFacBD, txtFacCxc) and report only through shared flags (bolExisteRegistro,
' bolFallaLeerDoc, bolExisteFac, mUuidRel), so callers must set the inputs first and check the
' flags right after each call. The remaining buttons reprint, open a PDF, or launch external
' programs and dialogs.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmFac_ManCancFac
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by Leer_Documento when its query throws, so the delete flow can stop instead of treating
    ''' a failed lookup as "no record found".
    ''' </summary>
    Private bolFallaLeerDoc As Boolean

    ''' <summary>
    ''' The combo type is passed through the shared fields intTipCmb and strTipCmb rather than
    ''' parameters, so both must be set before each Cargar_Combo call. Exhibir_Combo uses strTipCmb
    ''' as the query key and Cargar_Combo uses intTipCmb to pick the target: 1 is cmbRegFis, 2 is
    ''' cmbForPag and 3 is cmbMetPag.
    ''' </summary>
    Private Sub Cargar_Combos()
        intTipCmb = 1 : strTipCmb = "01"
        Cargar_Combo()
        intTipCmb = 2 : strTipCmb = "02"
        Cargar_Combo()
        intTipCmb = 3 : strTipCmb = "03"
        Cargar_Combo()
    End Sub

    Private Sub Cargar_Combo()
        Exhibir_Combo()
        ' davCdx is Nothing when Exhibir_Combo failed; the combo then gets no items. Items are
        ' added without clearing the combo first.
        If davCdx Is Nothing Then Exit Sub
        ' The count comes from the default view, but rows are read by position from the table.
        ' With no filter or sort set on the view, both follow the aOrd order returned by the
        ' query.
        For intC = 0 To davCdx.Count - 1
            dr1 = dasCdx.Tables("tabCdx").Rows(intC)
            strDes = dr1.Item("aDes").Trim
            Select Case intTipCmb
                Case 1 : cmbRegFis.Items.Add(strDes)
                Case 2 : cmbForPag.Items.Add(strDes)
                Case 3 : cmbMetPag.Items.Add(strDes)
            End Select
        Next
    End Sub

    Private Sub Exhibir_Combo()
        'Exhibe grid con info de catalogos auxiliares
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            ' The catalog key goes through PreparaStr before being concatenated into the SQL text,
            ' and ORDER BY aOrd fixes the order in which the items appear in the combo.
            strCdx = "SELECT * FROM vwCmb" & " " & _
                "WHERE aCve = " & PreparaStr(strTipCmb) & " " & _
                "ORDER BY aOrd"

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dasCdx = New DataSet
            ' Fill copies the rows into the DataSet, so datCdx and davCdx still hold the data
            ' after the Finally block closes the connection.
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If

        Catch ex As Exception
            ' Clearing the view here is what makes Cargar_Combo skip adding items after a failed
            ' load.
            davCdx = Nothing
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the grid first and then the invoice display; the wait cursor covers only
    ''' Exhibe_Factura.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        Call Procesa_grid()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call Exhibe_Factura()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs whatever query is in strOpe, so the caller must set strOpe first. bolExisteRegistro
    ''' becomes True when at least one row is read. If the query fails, the message is shown,
    ''' bolExisteRegistro stays False and bolFallaLeerDoc becomes True.
    ''' </summary>
    Private Sub Leer_Documento()
        Try
            ' Both flags are reset on entry so a result from an earlier call cannot leak into this
            ' one.
            bolExisteRegistro = False
            bolFallaLeerDoc = False

            'Abre conexion con BD de operacion
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            'Ejecuta consulta
            cmdOpe = New SqlCommand(strOpe, cnnBDOpe)
            dapOpe.SelectCommand = New SqlCommand(strOpe, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()

            ' Only the first row is read, and only to set the flag; none of its values are kept.
            If darOpe.HasRows Then
                If darOpe.Read() Then
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            bolFallaLeerDoc = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub txtFacCxc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFacCxc.KeyDown
        ' Only Enter or the Down arrow starts the lookup; other keys leave the related number
        ' unchecked.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                ' The text is converted to an integer implicitly. Empty or non-numeric text throws
                ' and yields 0, so "" takes the Else branch and clears mUuidRel without searching.
                intFacRel = txtFacCxc.Text
            Catch ex As Exception
                intFacRel = 0
            End Try

            intFac = intFacRel
            ' Clears any earlier error so only the result of this lookup is shown.
            ErrorProv.SetError(txtFacCxc, "")

            ' Searches the current database first, then the earlier one, then the one before it.
            ' Each step runs only if the previous search found nothing and that database's
            ' connection flag is True. The error is set when none of the searches made finds the
            ' document.
            If intFac > 0 Then
                intFacBD = 0
                Call Leer_FacRel()

                If bolExisteFac = False Then
                    If bolCnxBDOpeAnt = True Then
                        intFacBD = 1
                        Call Leer_FacRel()

                        If bolExisteFac = False Then
                            If bolCnxBDOpeAnt2 = True Then
                                intFacBD = 2
                                Call Leer_FacRel()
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
                ' With no related number, no related UUID is kept.
                mUuidRel = ""
            End If
        End If
    End Sub

    Private Sub txtFacCxc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFacCxc.KeyPress

        ' Enter, Tab and Escape characters are marked handled so they are not inserted into the
        ' box.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        ' Digits and control characters such as Backspace pass through. Every other character is
        ' discarded, which keeps the text convertible in KeyDown and in the delete flow.
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then Exit Sub

        e.Handled = True
    End Sub

    ''' <summary>
    ''' Opens the database chosen by intFacBD: 0 uses the current connection string, 1 uses
    ''' strcnnBDOpeAnt and 2 uses strcnnBDOpeAnt2. Any other value leaves the connection closed, so
    ''' the query throws and its message is shown. Results are returned only through bolExisteFac
    ''' and mUuidRel.
    ''' </summary>
    Private Sub Leer_FacRel()
        Try
            ' The outputs are reset on every call, so each step of the database cascade starts
            ' clean and a failure leaves bolExisteFac False, which lets the cascade go on to the
            ' next database.
            mUuidRel = ""

            bolExisteRegistro = False
            bolExisteFac = False

            'Abre conexion con BD de operacion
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
                ' Left-pads the number with zeros to 8 characters, so "123" becomes "00000123".
                ' Text longer than 8 characters gives StrDup a negative count, which throws and
                ' leaves strFac empty.
                strFac = StrDup(8 - Len(txtFacCxc.Text.Trim), "0") + txtFacCxc.Text.Trim
            Catch ex As Exception
                strFac = ""
            End Try

            ' Only documents of type "F" with that padded number are matched.
            strFacturaX = "SELECT * FROM OpeDoc WHERE OpeDoc_Fac = " & PreparaStr(strFac) & " AND OpeDoc_Tip = " & PreparaStr("F")

            'Ejecuta consulta
            cmdFactura = New SqlCommand(strFacturaX, cnnBDOpeFac)
            dapFactura.SelectCommand = New SqlCommand(strFacturaX, cnnBDOpeFac)
            dasFactura = New DataSet
            ' The same query runs twice: Fill loads dasFactura for davFactura, and ExecuteReader
            ' supplies the existence flag and the UUID.
            dapFactura.Fill(dasFactura, "tblFactura")
            darFactura = cmdFactura.ExecuteReader

            If darFactura.HasRows() Then
                davFactura = New DataView
                davFactura = dasFactura.Tables("tblFactura").DefaultView

                If darFactura.Read() = True Then
                    Try
                        ' Reads column ordinal 37 of the SELECT * result, so this depends on the
                        ' OpeDoc column order. A null or non-string value throws and leaves
                        ' mUuidRel empty, while bolExisteFac still becomes True.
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
            cmdFactura.Dispose()
            dapFactura.Dispose()
            darFactura.Close()
            cnnBDOpeFac.Close()
            cnnBDOpeFac.Dispose()
        End Try
    End Sub

    Private Sub cmbTipRel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipRel.SelectedIndexChanged
        ' Index 0 enables the related-document box; indexes 1 to 3 clear and disable it. Any other
        ' index, such as -1, leaves the box as it was.
        Select Case cmbTipRel.SelectedIndex
            Case 0
                txtFacCxc.Text = ""
                txtFacCxc.Enabled = True
            Case 1 To 3
                txtFacCxc.Text = ""
                txtFacCxc.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Returns an empty string when the connection to strcnnBDOpeAnt opens, and the exception
    ''' message when it does not. The connection is closed and disposed either way, so this only
    ''' tests it. If cnnBDOpe is already open, no test is made and success is reported.
    ''' </summary>
    Function PruebaConexion_BDRfcAnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = strcnnBDOpeAnt
                cnnBDOpe.Open()
                PruebaConexion_BDRfcAnt = ""
            Catch ex As Exception
                PruebaConexion_BDRfcAnt = ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            PruebaConexion_BDRfcAnt = ""
        End If

    End Function

    ''' <summary>
    ''' Same test as PruebaConexion_BDRfcAnt, but against strcnnBDOpeAnt2.
    ''' </summary>
    Function PruebaConexion_BDRfcAnt2(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = strcnnBDOpeAnt2
                cnnBDOpe.Open()
                PruebaConexion_BDRfcAnt2 = ""
            Catch ex As Exception
                PruebaConexion_BDRfcAnt2 = ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            PruebaConexion_BDRfcAnt2 = ""
        End If

    End Function

    Private Sub Grabar_ErrLog()
        Dim strArch As String

        ' Keeps only the first two characters of the current directory (the drive letter and
        ' colon), so a current directory of "C:\Apps" gives "C:\SierraDocs\Bitacora_Fac.log".
        strArch = Mid(CurDir(), 1, 2) + "\SierraDocs\Bitacora_Fac.log"

        ' Append mode creates the file when it is missing, but the SierraDocs folder must already
        ' exist or the writer throws.
        Using writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strArch, True)

            ' Each line starts with a timestamp whose month abbreviation is upper-cased, followed
            ' by strMsgLog.
            writer.WriteLine(Format(Now(), "dd-MMM-yyyy  HH:mm:ss  ").ToUpper() + strMsgLog)

        End Using
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        ' The first check looks for payment-receipt rows for this invoice. Any row found blocks
        ' the deletion.
        strOpe = "SELECT * FROM OpeCdxPag WHERE OpeCdxPag_Fac = " & PreparaStr(txtFac.Text)
        Call Leer_Documento()
        ' A failed query has already shown its error, so the flow stops here without a second
        ' message.
        If bolFallaLeerDoc = True Then Exit Sub

        If bolExisteRegistro = True Then
            Beep()
            MessageBox.Show("La factura " + txtFac.Text + " tiene recibos electrónicos de pago aplicados.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The second check looks for credit notes, which are OpeDoc rows of type "N" that refer to
        ' this invoice in OpeDoc_Hoj.
        strOpe = "SELECT * FROM OpeDoc WHERE OpeDoc_Hoj = " & PreparaStr(txtFac.Text) & " AND OpeDoc_Tip = " & PreparaStr("N")
        Call Leer_Documento()
        If bolFallaLeerDoc = True Then Exit Sub

        If bolExisteRegistro = True Then
            Beep()
            MessageBox.Show("La factura " + txtFac.Text + " tiene notas de crédito aplicados.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' When the flag at position 59 or 60 of modVecFac is "1" and the client has no strEmail,
        ' the user must confirm. The default button is No, so pressing Enter cancels.
        If Mid(modVecFac, 59, 1) = "1" Or Mid(modVecFac, 60, 1) = "1" Then
            If Len(strEmail) = 0 Then
                Respuesta = MessageBox.Show("Solicitó enviar el documento por correo electrónico al cancelar," + Chr(13) & _
                                            "pero este cliente no tiene correo electrónico asignado." + Chr(13) & _
                                            "No será enviado el documento al cliente al cancelar." + Chr(13) & _
                                            "Confirmar cancelación, sin enviar correo electrónico.", "Sin correo electrónico...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                If Respuesta = MsgBoxResult.No Then Exit Sub
            End If
        End If

        ErrorProv.SetError(txtFacCxc, "")

        ' A related document is required only when cmbTipRel is at index 0. It is checked with the
        ' same three-database cascade used in txtFacCxc_KeyDown.
        If cmbTipRel.SelectedIndex = 0 Then
            Try
                intFacRel = txtFacCxc.Text
            Catch ex As Exception
                intFacRel = 0
            End Try

            intFac = intFacRel

            If intFac = 0 Then
                Beep()
                ErrorProv.SetError(txtFacCxc, "Debe indicar el documento relacionado para este cliente.")
                txtFacCxc.Focus()
                Exit Sub
            End If

            intFacBD = 0
            Call Leer_FacRel()

            If bolExisteFac = False Then
                If bolCnxBDOpeAnt = True Then
                    intFacBD = 1
                    Call Leer_FacRel()

                    If bolExisteFac = False Then
                        If bolCnxBDOpeAnt2 = True Then
                            intFacBD = 2
                            Call Leer_FacRel()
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
            ' For the other relation types, no related UUID or found flag is carried into
            ' Proceso_borrar.
            mUuidRel = ""
            bolExisteFac = False
        End If

        Call Proceso_borrar()

        ' When bolFacAnoAnt is True, the form switches back to the current year's connection and
        ' parameters, then clears the flag so this happens only once.
        If bolFacAnoAnt = True Then
            modAno = modAnoAct
            Asignar_ConexionAno()
            Leer_Parametros()
            bolFacAnoAnt = False
        End If

        Call Exhibe_Docs()
        Call Procesa_grid()
        Call Exhibe_Factura()

        ' Printing is allowed only while the refreshed document view still has rows.
        If davDoc.Count > 0 Then
            ImprimirToolStripButton.Enabled = True
        Else
            ImprimirToolStripButton.Enabled = False
        End If

    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        Respuesta = MessageBox.Show("Desea imprimir la factura " + txtFac.Text.Trim + " del " + dtpFec.Text.Trim + Chr(13) + _
                                    txtPrv.Text.Trim + " " + lblPrv.Text.Trim, "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

        If Respuesta = MsgBoxResult.Yes Then
            Dim FrmReg As frmFac_ImpReportes
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' The module fields set below are assigned before frmFac_ImpReportes is shown modally.
            If radP.Checked = True Then
                modMoneda = "PESOS"
            Else
                modMoneda = "DOLARES"
            End If

            modDecIva = decTotIva

            ' A checked chkIva forces a rate of 0. Otherwise lblIva is converted, and non-numeric
            ' text falls back to 0.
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

            ' Report 37 is used when the client equals modCliPub; otherwise report 27 is used.
            If txtPrv.Text = modCliPub Then
                modRep = 37
            Else
                modRep = 27
            End If

            modDataView = davCdxIns
            FrmReg = New frmFac_ImpReportes
            FrmReg.ShowDialog()

            System.Windows.Forms.Cursor.Current = Cursors.Default

            'Almacena actividad
            strTipo = "R"
            strActividad = "Reporte: Reimprime factura " + txtFac.Text + ", " + dtpFec.Text + ", " + _
                            txtPrv.Text + ", " + lblPrv.Text.Trim
            Call Registra_seguridad()
        End If

    End Sub

    Private Sub CalcularToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton1.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The subtotal is recomputed before the grid is processed, and the button is then disabled
        ' after a single run.
        Call Carga_Subtotal()
        Call Procesa_grid()

        CalcularToolStripButton1.Enabled = False

        System.Windows.Forms.Cursor.Current = Cursors.Default
        txtNombre.Focus()
    End Sub

    Private Sub ConsultarPdfStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPdfStripButton3.Click

        opfExplorador.Reset()
        opfExplorador.InitialDirectory = mPathPdf
        opfExplorador.Filter = "key files (*.pdf)|*.pdf"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        ' OpenFile only confirms that the chosen file can be opened; the stream is closed before
        ' the PDF is launched by its file name.
        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile
            If stmRuta IsNot Nothing Then
                strPdf = opfExplorador.FileName.Trim
                stmRuta.Close()
                Try
                    proProc = New Process
                    proProc.StartInfo.FileName = strPdf
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    ' Starting a document path uses the shell's associated program. Close releases
                    ' this Process object without ending the viewer.
                    proProc.Start()
                    proProc.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            End If
        End If

    End Sub

    Private Sub CancelarFacturaToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelarFacturaToolStripButton1.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Opens the public tax portal in the default browser; nothing is read back from it.
        System.Diagnostics.Process.Start("https://portalcfdi.facturaelectronica.sat.gob.mx/")

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub InternetToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InternetToolStripButton1.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The executable path is built from strPF and strDirUti, so a wrong folder surfaces only
        ' as the exception message below.
        strPdf = strPF + strDirUti + "\SieCxi.exe"

        Try
            proProc = New Process
            proProc.StartInfo.FileName = strPdf
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            ' Stores the aFac of the current grid row and closes the form. If there are no rows or
            ' the index is invalid, the exception is swallowed and the form stays open.
            modClaveFol = davDoc.Item(grdDoc.CurrentRowIndex).Item("aFac").ToString.Trim
            Me.Close()
        Catch ex As Exception

        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub CancelarreciboToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelarreciboToolStripButton1.Click

        'FORMATO PARA LE RECIBO ELECTRONICO DE PAGO
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The receipt cancellation form is shown modally, so the cursor is restored only after it
        ' closes.
        Dim FrmReg As frmFac_ManCancRecElePag
        FrmReg = New frmFac_ManCancRecElePag
        FrmReg.ShowDialog()

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

End Class
