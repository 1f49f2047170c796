' Handles a set of menu and toolbar actions on the retail billing form: opening the tax
' authority's online validator in the browser, picking and opening a PDF, registering an ActiveX
' DLL with regsvr32, launching a utility program, and a batch pass over client RFCs. The batch
' pass loads the clients, opens a database connection and output file number 1, then walks each
' client row. For each row it calls Eliminar_EspaciosRfc and, when that leaves bolErr set,
' Crear_ArchivoTxt. The counter intErr then decides the closing message and whether the result
' file is opened in an editor. The actions share form-level fields such as proProc, strPdf and the
' path pieces strPF, strDirSie and strDirUti.
Imports System.IO.StringWriter
Imports System.IO
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Security.Cryptography
Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form


    Private Sub ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem.Click
        ' The wait cursor covers only the hand-off; Process.Start with a web address passes it to
        ' the shell, which opens the default browser.
        Cursor.Current = Cursors.WaitCursor
        System.Diagnostics.Process.Start("https://www.consulta.sat.gob.mx/sicofi_web/moduloECFD_plus/ValidadorCFDI/Validador%20cfdi.html")
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ConsultarPdfStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPdfStripButton3.Click
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = mPathPdf
        opfExplorador.Filter = "key files (*.pdf)|*.pdf"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The stream is opened only to confirm the chosen file can be read, and it is closed
            ' at once; the PDF itself is then opened by the shell through its file association.
            stmRuta = opfExplorador.OpenFile()
            If stmRuta IsNot Nothing Then
                Me.strPdf = opfExplorador.FileName.Trim()
                stmRuta.Close()
                Try
                    proProc = New System.Diagnostics.Process
                    proProc.StartInfo.FileName = Me.strPdf
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proProc.Start()
                    ' Close releases this Process object, not the program it started, so the
                    ' viewer stays open.
                    proProc.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            End If
        End If
    End Sub
    Private Sub RegistrarDllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistrarDllToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        strPdf = strPF & strDirSie & "\Facturación Rfc"
        ' Making the folder current lets regsvr32 find the DLL by its bare file name in the
        ' arguments.
        ChDir(strPdf)
        Try
            proProc = New System.Diagnostics.Process
            proProc.StartInfo.FileName = "regsvr32.exe"
            proProc.StartInfo.Arguments = "SF_ActiveXCtrlTimbrar_1.6.1.dll"
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub VerificarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerificarToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        strPdf = strPF & strDirUti & "\MelroLio.exe"
        Try
            proProc = New System.Diagnostics.Process
            proProc.StartInfo.FileName = strPdf
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.Close()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message.ToString)
        End Try
        Cursor.Current = Cursors.Default

    End Sub
    Private Sub EliminarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarToolStripMenuItem.Click

        ' The default button is No, so pressing Enter cancels the batch pass.
        Respuesta = MessageBox.Show("Desea eliminar espacios en el Rfc de los clientes?" & Chr(13) &
                Chr(13) & "ESTE PROCESO ELIMINA:" & Chr(13) & "Espacios y caracteres diferentes a letras y números," &
                Chr(13) & "que contenga el Rfc." & Chr(13) & "Confirmar...", "Eliminar espacios...",
                MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            Cursor.Current = Cursors.WaitCursor
            Leer_Clientes()
            If davCli.Count > 0 Then
                ' intMax sizes the progress bar so that the single PerformStep per client fills it
                ' by the end of the loop.
                intMax = davCli.Count
                Parametros_ProgressBar()
                strArch = "C:\EjemploDocs\Varios\ResultadoRfc.csv"
                Try
                    ' Removes any report from an earlier run; the error from a missing file is
                    ' swallowed, so the open below always starts an empty file.
                    Kill(strArch)
                Catch ex As Exception
                End Try
                FileOpen(1, strArch, OpenMode.Output)
                bolResp = False
                intErr = 0
                cnnBDOpeRfc.ConnectionString = modstrcnnBDOpe
                Try
                    cnnBDOpeRfc.Open()
                Catch ex As Exception
                    ' File 1 is closed before the exception is rethrown so the handle is not left
                    ' open when the connection fails.
                    FileClose(1)
                    Throw
                End Try
                For intDv = 0 To davCli.Count - 1
                    ' The loop stops at the start of an iteration once bolResp is True; it was
                    ' reset to False above.
                    If bolResp = True Then
                        Exit For
                    End If
                    PBar1.PerformStep()
                    Try
                        ' Each missing or unreadable column falls back to an empty string, so one
                        ' bad field does not skip the whole client.
                        dr1 = dasCli.Tables("tblCli").Rows(intDv)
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
                        ' Reset for every client so that a flag left by the previous client is not
                        ' counted again.
                        bolErr = False
                        strMsg = ""
                        Eliminar_EspaciosRfc()
                        If bolErr = True Then
                            intErr += 1
                            Crear_ArchivoTxt()
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Next intDv
                cnnBDOpeRfc.Close()
                cnnBDOpeRfc.Dispose()
                FileClose(1)
                PBar1.Visible = False
                If intErr > 0 Then
                    If Dir(strArch, FileAttribute.Normal) = "" Then
                        MessageBox.Show("No existe el reporte.." & strArch, "Facturación", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    ' For example, 250 clients with 3 flagged gives "Se modificaron 3 de 250".
                    MessageBox.Show("Archivo creado en: " & strArch & Chr(13) & "Se modificaron " & intErr.ToString & " de " & davCli.Count.ToString & ", Rfc." & Chr(13),
                                    "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ChDir(strDirTxt)
                    Try
                        proLoc = New System.Diagnostics.Process
                        proLoc.StartInfo.FileName = strPF & strDirSie & "\Facturación\notepad.exe"
                        proLoc.StartInfo.Arguments = strArch
                        proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                        proLoc.Start()
                        ' WaitForExit blocks this handler until the editor is closed, so the
                        ' cursor is restored only afterwards.
                        proLoc.WaitForExit()
                        proLoc.Close()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
                ' Runs only when no client raised bolErr, so exactly one closing message appears.
                If intErr = 0 Then MessageBox.Show("No se modificó ningún Rfc", "Fin de Proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Cursor.Current = Cursors.Default
        End If
    End Sub
End Class
