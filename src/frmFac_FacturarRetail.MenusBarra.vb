Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

    ' Handlers of the tool bar and menus, as frmFac_Facturar has them.
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click, NuevaFacturaToolStripButton1.Click
        ' Handles both new-document buttons: it resets the form, checks pending items and shows
        ' the electronic-invoice state, then fills the customer box with modCliPub once those
        ' three calls have run.
        Iniciar()
        Verificar_Pendientes()
        Exhibe_FacEle()
        txtCli.Text = modCliPub
    End Sub

    Private Sub FacturaElectronicaToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FacturaElectronicaToolStripButton1.Click
        ' ShowDialog blocks until the other invoicing form closes, so the wait cursor is restored
        ' only after that dialog is dismissed.
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmFac_Facturar
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub chkUpc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUpc.CheckedChanged
        ' Toggling the UPC check box restarts product entry, so any product already typed is
        ' handled again under the new setting.
        Inicializar_Insumo()
    End Sub

    Private Sub ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Process.Start given a web address opens it through the shell in the default browser.
        Process.Start("https://www.consulta.sat.gob.mx/SICOFI_WEB/ModuloECFD_Plus/ValidadorComprobantes/Validador.html")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ValidarcorreoElectrónicoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidarcorreoElectrónicoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Validar_Emails()
        ' Respuesta, davCli and intErr are read after Validar_Emails runs; the confirmation
        ' appears only when the answer was Yes, at least one customer row exists and intErr is
        ' zero, and otherwise this handler shows nothing.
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
        ' Plain concatenation of the three folder values and the file name, so any separators must
        ' already be part of those values.
        strPdf = strPF & strDirSie & strDirFac & "\Ins_ConsultarRfcEnSAT.pdf"
        Try
            proProc = New Process()
            proProc.StartInfo.FileName = strPdf
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            ' Close releases this Process object only; the viewer the shell opened for the PDF
            ' keeps running.
            proProc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    Private Sub ConsultarSaldoActualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarSaldoActualToolStripMenuItem.Click
        Beep()
        ' The figures are shown only when staCnxCxc is "1", each with two decimals and thousands
        ' separators. For example, 12345.6 appears as "12,345.60".
        If staCnxCxc = "1" Then
            MessageBox.Show("Información de Saldo al " & Today.Date.ToShortDateString & vbCr & vbCr _
                & "Límite de crédito Autorizado:  " & Format(decLimCre, "#,##0.00") & vbCr _
                & "Saldo actual:  " & Format(decSaldo, "#,##0.00") & vbCr _
                & "Saldo vencido:  " & Format(decSaldoVenc, "#,##0.00") & vbCr & vbCr _
                & "Saldo disponible:  " & Format(decSalDisp, "#,##0.00") _
                , "Información...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Any other value of staCnxCxc, empty included, shows this warning.
            MessageBox.Show("No hay conexión a Cuentas por Cobrar", "Información no disponible...",
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

End Class
