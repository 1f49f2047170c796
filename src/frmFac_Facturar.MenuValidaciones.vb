' Handles the invoicing form's validation menu and toolbar clicks. Some handlers open SAT web
' pages, local PDFs or helper programs through the shell. Others open child dialogs, and a few
' save or clear form-level values around them. Two handlers run a batch pass over the loaded
' customers: one checks each RFC and the required address fields, the other cleans RFC text. Both
' passes rely on shared form state set in a fixed order: Leer_Clientes fills davCli/dasCli, then
' the progress bar is sized, then file number 1 is opened on the CSV report. Each row's values go
' into form fields before the per-row routine runs, and that routine flags problem rows through
' bolErr.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Security

Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security

Imports System.Web
Imports System.Web.Services
Imports System.ServiceModel



Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    'Variables generales de este formulario
    '-------------------------------------------------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------------------------------------------------

#Region " validaciones"
    ''' <summary>
    ''' Opens the SAT receipt validator in the default browser; the wait cursor only covers the
    ''' moment the shell launch takes.
    ''' </summary>
    Private Sub ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Process.Start("https://www.consulta.sat.gob.mx/SICOFI_WEB/ModuloECFD_Plus/ValidadorComprobantes/Validador.html")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Confirms first, with "No" as the default button. On "Yes" it checks every loaded customer
    ''' and counts the ones that fail. The failing rows go to a CSV report, which is then opened in
    ''' an editor.
    ''' </summary>
    Private Sub ValidarRfcEInformaciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidarRfcEInformaciónToolStripMenuItem.Click
        Respuesta = MessageBox.Show("Desea validar la información de todos los clientes ?" & vbCr & vbCr & "ESTE PROCESO VALIDA:" & vbCr & "La estructura del RFC." & vbCr & _
                                    "Que existan los campos: Nombre, Dirección, Rfc," & vbCr & "Ciudad, Estado y País." & vbCr & "Confirmar...", "Validar Información...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            Leer_Clientes()
            ' An empty customer list skips everything, including the final "all valid" message,
            ' because the check at the end also needs davCli.Count > 0.
            If davCli.Count > 0 Then
                ' intMax sizes the progress bar so that one PerformStep per customer fills it
                ' exactly.
                intMax = davCli.Count
                Parametros_ProgressBar()
                strArch = "C:\SierraDocs\Varios\ResultadoRfc.csv"
                ' Deletes any report left by an earlier run; if the file does not exist, the error
                ' is swallowed and the run goes on.
                Try
                    Kill(strArch)
                Catch ex As Exception

                End Try
                ' File number 1 stays open for the whole loop, so anything written under that
                ' number while a row is handled lands in this report.
                FileOpen(1, strArch, OpenMode.Output)
                ' bolResp is reset so that the loop only stops early if something sets it True
                ' during this run. intErr is reset so the count covers this run only.
                bolResp = False
                intErr = 0
                For intDv = 0 To davCli.Count - 1
                    If bolResp = True Then
                        Exit For
                    End If
                    PBar1.PerformStep()
                    Try
                        ' Rows are read from the dataset table by position, while the loop bound
                        ' comes from the view's count.
                        dr1 = dasCli.Tables("tblCli").Rows(intDv)
                        ' Each column is read in its own Try. A missing column, or a value that
                        ' cannot become a string such as DBNull, leaves an empty string, and the
                        ' other fields are still read.
                        Try
                            strClave = dr1.Item("aCve")
                        Catch ex As Exception
                            strClave = ""
                        End Try
                        Try
                            mCliRfc = dr1.Item("aRfc")
                        Catch ex As Exception
                            mCliRfc = ""
                        End Try
                        Try
                            mCliNom = dr1.Item("aNom")
                        Catch ex As Exception
                            mCliNom = ""
                        End Try
                        Try
                            mCliDom = dr1.Item("aDom")
                        Catch ex As Exception
                            mCliDom = ""
                        End Try
                        Try
                            mCliCiu = dr1.Item("aNoc")
                        Catch ex As Exception
                            mCliCiu = ""
                        End Try
                        Try
                            mCliEdo = dr1.Item("aEdo")
                        Catch ex As Exception
                            mCliEdo = ""
                        End Try
                        Try
                            mCliPai = dr1.Item("aPai")
                        Catch ex As Exception
                            mCliPai = ""
                        End Try
                        ' bolErr and strMsg are cleared before each row so the outcome of the
                        ' previous customer cannot carry over into this one.
                        bolErr = False
                        strMsg = ""
                        Validar_RfcDv()
                        ' Only rows that Validar_RfcDv flags are counted and passed to
                        ' Crear_ArchivoTxt; valid rows leave no trace in the report.
                        If bolErr = True Then                 'si hay error al validar el Rfc
                            intErr = intErr + 1
                            Crear_ArchivoTxt()
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Next
                ' The report is closed before anyone checks for it or opens it, so all of its
                ' contents have been written to disk.
                FileClose(1)
                PBar1.Visible = False
                If intErr > 0 Then
                    ' Dir returns an empty string when the file does not exist; in that case the
                    ' handler leaves without showing the editor.
                    If Dir(strArch, FileAttribute.Normal) = "" Then
                        MessageBox.Show("No existe el reporte.." & strArch, "Facturación", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        Exit Sub
                    Else
                        MessageBox.Show("Archivo creado en: " & strArch & vbCr & "Se detectaron " & intErr.ToString & " de " & davCli.Count.ToString & ", registros con problemas." & vbCr & "No se permite facturar a estos clientes.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The working directory is changed before the editor is launched, with the
                        ' report's full path passed as its argument.
                        ChDir(strDirTxt)
                        Try
                            proLoc = New Process()
                            proLoc.StartInfo.FileName = strPF & strDirSie & "\Facturación\notepad.exe"
                            proLoc.StartInfo.Arguments = strArch
                            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                            proLoc.Start()
                            ' WaitForExit blocks the form until the user closes the editor, so the
                            ' report is reviewed before control returns.
                            proLoc.WaitForExit()
                            proLoc.Close()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    End If
                End If
            End If
            Cursor.Current = Cursors.Default
        End If
        ' This check sits outside the confirmation block, so it needs "Yes" again. Because intErr
        ' was reset before the loop, it is only zero here when no row in this run was flagged.
        ' Example: 40 customers with 0 flagged shows this message; 40 with 3 flagged showed the
        ' report instead.
        If Respuesta = MsgBoxResult.Yes AndAlso davCli.Count > 0 AndAlso intErr = 0 Then
            MessageBox.Show("Todos los registro son válidos", "Autorizado a facturar...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


    ''' <summary>
    ''' intErr is form-level, so the message needs a confirmed run over loaded customers.
    ''' </summary>
    Private Sub ValidarcorreoElectrónicoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidarcorreoElectrónicoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Validar_Emails is expected to leave Respuesta, davCli and intErr describing its own run;
        ' any value it does not set is still the one left by an earlier handler.
        Validar_Emails()
        If Respuesta = MsgBoxResult.Yes AndAlso davCli.Count > 0 AndAlso intErr = 0 Then
            MessageBox.Show("Todos los registros tienen correo electrónico.", "Autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PortalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PortalToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Process.Start("http://www.sat.gob.mx/")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AyudaComoVerificarRfcEnSATToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AyudaComoVerificarRfcEnSATToolStripMenuItem1.Click
        ' The help PDF path is built from the install root plus the program and invoicing folders.
        ' Starting a document path lets the shell open it with the associated viewer.
        strPdf = strPF & strDirSie & strDirFac & "\Ins_ConsultarRfcEnSAT.pdf"
        Try
            proProc = New Process()
            proProc.StartInfo.FileName = strPdf
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            ' Close only releases the process handle; the viewer keeps running and the form does
            ' not wait for it.
            proProc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    Private Sub ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Process.Start("https://www.consulta.sat.gob.mx/sicofi_web/moduloECFD_plus/ValidadorCFDI/Validador%20cfdi.html")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lets the user pick a PDF, starting in mPathPdf and restoring the previous directory
    ''' afterwards. It then opens the chosen file in the associated viewer.
    ''' </summary>
    Private Sub ConsultarPdfStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPdfStripButton3.Click
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = mPathPdf
        opfExplorador.Filter = "key files (*.pdf)|*.pdf"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If (opfExplorador.ShowDialog() = DialogResult.OK) Then
            ' OpenFile confirms that the chosen file can be opened. The stream is closed right
            ' after the name is taken, so the viewer does not find it locked.
            stmRuta = opfExplorador.OpenFile()
            If Not (stmRuta Is Nothing) Then
                strPdf = opfExplorador.FileName.Trim()
                stmRuta.Close()
                Try
                    proProc = New Process()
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

    Private Sub RegistrarDllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistrarDllToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Changing into the invoicing folder first lets regsvr32 find the DLL by its bare file
        ' name.
        strPdf = strPF & strDirSie & "\Facturación"
        ChDir(strPdf)
        Try
            proProc = New Process()
            proProc.StartInfo.FileName = "regsvr32.exe"
            proProc.StartInfo.Arguments = "SF_ActiveXCtrlTimbrar_1.8.3.dll"
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub VerificarConexiónAinternetToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerificarConexiónAinternetToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        ' Launches a helper program from the utilities folder and does not wait for it to finish.
        strPdf = strPF & strDirUti & "\SieCxi.exe"
        Try
            proProc = New Process()
            proProc.StartInfo.FileName = strPdf
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shares the same structure as the RFC check, but for each customer it calls
    ''' Eliminar_EspaciosRfc instead. Here bolErr marks an RFC that was changed, so intErr counts
    ''' modified RFCs rather than invalid ones.
    ''' </summary>
    Private Sub EliminarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarToolStripMenuItem.Click
        Respuesta = MessageBox.Show("Desea eliminar espacios en el Rfc de los clientes?" & vbCr & vbCr & "ESTE PROCESO ELIMINA:" & vbCr & "Espacios y caracteres diferentes a letras y números," & vbCr & "que contenga el Rfc." & vbCr & "Confirmar...", "Eliminar espacios...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            Leer_Clientes()
            If davCli.Count > 0 Then
                intMax = davCli.Count
                Parametros_ProgressBar()
                strArch = "C:\SierraDocs\Varios\ResultadoRfc.csv"
                Try
                    Kill(strArch)
                Catch ex As Exception
                End Try
                FileOpen(1, strArch, OpenMode.Output)
                bolResp = False
                intErr = 0
                ' The connection string is set again on each run, and the connection is opened
                ' once for the whole loop. If opening fails, the report file is closed before the
                ' exception is rethrown, so file number 1 is not left open.
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                Try
                    cnnBDOpe.Open()
                Catch ex As Exception
                    FileClose(1)
                    Throw
                End Try
                For intDv = 0 To davCli.Count - 1
                    If bolResp = True Then
                        Exit For
                    End If
                    PBar1.PerformStep()
                    Try
                        dr1 = dasCli.Tables("tblCli").Rows(intDv)
                        ' Only the key, RFC and name are read in this pass, each one falling back
                        ' to an empty string on failure.
                        Try
                            strClave = dr1.Item("aCve")
                        Catch ex As Exception
                            strClave = ""
                        End Try
                        Try
                            mCliRfc = dr1.Item("aRfc")
                        Catch ex As Exception
                            mCliRfc = ""
                        End Try
                        Try
                            mCliNom = dr1.Item("aNom")
                        Catch ex As Exception
                            mCliNom = ""
                        End Try
                        bolErr = False
                        strMsg = ""
                        Eliminar_EspaciosRfc()
                        If bolErr = True Then                 'si hay error al validar el Rfc
                            intErr = intErr + 1
                            Crear_ArchivoTxt()
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Next
                ' The connection is closed and disposed after the loop, and the report is closed
                ' after that.
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
                FileClose(1)
                PBar1.Visible = False
                If intErr > 0 Then
                    If Dir(strArch, FileAttribute.Normal) = "" Then
                        MessageBox.Show("No existe el reporte.." & strArch, "Facturación", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        Exit Sub
                    Else
                        ' The count here reads as RFCs modified. Example: 5 of 120 means five rows
                        ' were changed and recorded in the report.
                        MessageBox.Show("Archivo creado en: " & strArch & vbCr & "Se modificaron " & intErr.ToString & " de " & davCli.Count.ToString & ", Rfc." & vbCr, "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ChDir(strDirTxt)
                        Try
                            proLoc = New Process()
                            proLoc.StartInfo.FileName = strPF & strDirSie & "\Facturación\notepad.exe"
                            proLoc.StartInfo.Arguments = strArch
                            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                            proLoc.Start()
                            proLoc.WaitForExit()
                            proLoc.Close()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    End If
                End If
            End If
            Cursor.Current = Cursors.Default
        End If
        ' Zero changes in a confirmed run over a non-empty list shows that no RFC was modified.
        If Respuesta = MsgBoxResult.Yes AndAlso davCli.Count > 0 AndAlso intErr = 0 Then
            MessageBox.Show("No se modificó ningún Rfc", "Fin de Proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Saves modMesOpe before the retail dialog runs and restores it afterwards, so any change the
    ''' dialog makes to the operating month does not carry over into this form.
    ''' </summary>
    Private Sub NotaDeVentaToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotaDeVentaToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmFac_FacturarRetail As New LorvaTo.frmFac_FacturarRetail
        strMesOpeAnt = modMesOpe
        frmFac_FacturarRetail.ShowDialog()
        modMesOpe = strMesOpeAnt
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub NotaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotaToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Nota_Credito()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ModificarOcToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificarOcToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmFac_ModificarHojServ As New LorvaTo.frmFac_ModificarHojServ
        ' Uses the same save-and-restore of modMesOpe around the modal dialog as the retail note
        ' button.
        strMesOpeAnt = modMesOpe
        frmFac_ModificarHojServ.ShowDialog()
        modMesOpe = strMesOpeAnt
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ModificarPreciosToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificarPreciosToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmFac_AltaPrecios2 As New LorvaTo.frmFac_AltaPrecios2
        frmFac_AltaPrecios2.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub VerificarXMLToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerificarXMLToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        ' mFacRec and mBFolFis are zeroed before the dialog opens so it starts clean, and zeroed
        ' again after it closes so values it set do not reach later operations.
        mFacRec = 0
        mBFolFis = 0
        Dim frmFac_ConsultarFolFis2 As New LorvaTo.frmFac_ConsultarFolFis2
        frmFac_ConsultarFolFis2.ShowDialog()
        mFacRec = 0
        mBFolFis = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ACtualizarPedidosToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ACtualizarPedidosToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        ' The beep tells the user that Verificar_Pendientes has finished.
        Verificar_Pendientes()
        Beep()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub EliminarInsumosToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarInsumosToolStripButton1.Click
        Eliminar_InsumosCero()
    End Sub

    Private Sub ReciboToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReciboToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmFac_RecElePago As New LorvaTo.frmFac_RecElePago
        frmFac_RecElePago.ShowDialog()
        ' After the payment receipt dialog closes, the receipt type is set back to income, so
        ' later invoices are not built with the type the dialog may have used.
        mTipoDeComprobante = "I  Ingreso"
        strTipoDeComprobante = "ingreso"
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CartaPorteToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CartaPorteToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        ' A carta porte needs at least one item line; the current items view is handed over
        ' through mdavCdx0 before the dialog opens.
        If davCdx.Count > 0 Then
            mdavCdx0 = davCdx
            Dim frmFac_AltaCartaPorte As New LorvaTo.frmFac_AltaCartaPorte
            frmFac_AltaCartaPorte.ShowDialog()
        Else
            Beep()
            MessageBox.Show("Debe ingresar insumos...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ListaDeErroresCartaPorteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListaDeErroresCartaPorteToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Opens the carta porte error list PDF from the invoicing folder through the shell and
        ' does not wait for the viewer.
        strPdf = strPF & strDirSie & strDirFac & "\Matriz_Errores_Carta_Porte20.pdf"
        Try
            proProc = New Process()
            proProc.StartInfo.FileName = strPdf
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

End Class
