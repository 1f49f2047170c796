' Handles the toolbar of the parameters form. Saving checks the interest field and runs
' Valida_Formatos, then calls Grabar_parametros. It then compares chosen positions of modVecFac
' against strVecSeg, and decIva0/decIva1 against mIva0/mIva1, to build a change list. It sets
' strTipo and strActividad from that list, calls Registra_seguridad and closes the form. The other
' buttons open a helper form modally under a wait cursor and dispose it on return; two of them
' first ask for a Yes/No confirmation.
Partial Public Class frmFac_ManParametros
    Inherits System.Windows.Forms.Form

    Private Sub GuardarToolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GuardarToolStripButton1.Click
        ' An empty field becomes "0", so Val returns 0 and the range check below passes.
        If Len(txtInteres.Text) = 0 Then
            txtInteres.Text = "0"
        End If
        ' Val reads only the leading number, so "12.5%" gives 12.5 and is accepted, "100" is
        ' rejected, and non-numeric text such as "abc" gives 0.
        If Val(txtInteres.Text) > 99.9999 Then
            Beep()
            ErrorProv.SetError(txtInteres, "No debe ser mayor a 99.9999%")
            txtInteres.Focus()
            Exit Sub
        Else
            ' Clears any error left from an earlier rejected attempt once the value is in range.
            ErrorProv.SetError(txtInteres, "")
        End If
        ' Stops before Grabar_parametros, so nothing is saved or logged when the formats fail.
        If Valida_Formatos() = False Then Exit Sub
        Grabar_parametros()
        strMsg = ""
        ' Mid is 1-based and takes one character. Each line compares the same position in both
        ' strings and, on a difference, appends a tag plus the modVecFac character. For example,
        ' "1" at position 10 against "0" appends ", CnxCnt1".
        If Mid(modVecFac, 10, 1) <> Mid(strVecSeg, 10, 1) Then strMsg = strMsg & ", CnxCnt" & Mid(modVecFac, 10, 1)
        If Mid(modVecFac, 56, 1) <> Mid(strVecSeg, 56, 1) Then strMsg = strMsg & ", Cfd" & Mid(modVecFac, 56, 1)
        If Mid(modVecFac, 64, 1) <> Mid(strVecSeg, 64, 1) Then strMsg = strMsg & ", Cfdi" & Mid(modVecFac, 64, 1)
        If Mid(modVecFac, 12, 1) <> Mid(strVecSeg, 12, 1) Then strMsg = strMsg & ", CtoIfi" & Mid(modVecFac, 12, 1)
        If Mid(modVecFac, 14, 1) <> Mid(strVecSeg, 14, 1) Then strMsg = strMsg & ", ModPre" & Mid(modVecFac, 14, 1)
        If Mid(modVecFac, 32, 1) <> Mid(strVecSeg, 32, 1) Then strMsg = strMsg & ", CnxCxc" & Mid(modVecFac, 32, 1)
        If Mid(modVecFac, 19, 1) <> Mid(strVecSeg, 19, 1) Then strMsg = strMsg & ", BorPol" & Mid(modVecFac, 19, 1)
        If Mid(modVecFac, 33, 1) <> Mid(strVecSeg, 33, 1) Then strMsg = strMsg & ", CancPol" & Mid(modVecFac, 33, 1)
        If Mid(modVecFac, 35, 1) <> Mid(strVecSeg, 35, 1) Then strMsg = strMsg & ", CreCon" & Mid(modVecFac, 35, 1)
        If Mid(modVecFac, 34, 1) <> Mid(strVecSeg, 34, 1) Then strMsg = strMsg & ", TabAc" & Mid(modVecFac, 34, 1)
        ' Prints the mIva value with two decimals, so 16 appends ", IvaInt16.00".
        If decIva0 <> mIva0 Then strMsg = strMsg & ", IvaInt" & Format(mIva0, "#0.00")
        If decIva1 <> mIva1 Then strMsg = strMsg & ", IvaFro" & Format(mIva1, "#0.00")
        strTipo = "M"
        ' Each appended tag begins with ", ", so this reads like "Modificación parámetros,
        ' CnxCnt1, Cfd0". With no differences it is just the base text.
        strActividad = "Modificación parámetros" & strMsg
        ' Keeps at most the first 200 characters and then trims spaces.
        strActividad = Mid(strActividad, 1, 200).Trim
        Registra_seguridad()
        Me.Close()
    End Sub

    Private Sub ActualizarPreciosToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizarPreciosToolStripButton.Click
        ' The wait cursor shows while the dialog loads; it is set back to default only after the
        ' dialog closes and is disposed.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim fac As New frmFac_AltaPrecios2
        fac.ShowDialog()
        fac.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub AuditoriaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AuditoriaToolStripButton.Click
        ' Button2 is the default, so pressing Enter answers No.
        Respuesta = MessageBox.Show("ESTE PROCESO:" & Chr(13) _
        & "1. Lee las facturas emitidas en el SAT, y" & Chr(13) _
        & "2. Verifica contra facturas en Base de Datos. " & Chr(13) & Chr(13) _
        & "Confirmar...", "Auditar facturas...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        ' Only a Yes answer goes on; any other answer leaves before the audit form is created.
        If Respuesta = vbYes Then
        Else
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim fac As New frmFac_AuditoriaFacSat
        fac.ShowDialog()
        fac.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub AltaRfcToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaRfcToolStripButton1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim fac As New frmFac_AltaBcoSat
        fac.ShowDialog()
        fac.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub AltaPedimentoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaPedimentoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim fac As New frmFac_AltaPedimentos
        fac.ShowDialog()
        fac.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub AltaSerieToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaSerieToolStripButton1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim fac As New frmFac_AltaSeries
        fac.ShowDialog()
        fac.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ActualizarCartaPorteToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ActualizarCartaPorteToolStripButton.Click
        Respuesta = MessageBox.Show("ACTUALIZAR CATALOGOS SAT:" & Chr(13) _
            & "1. Borra las tablas con catálogos SAT" & Chr(13) _
            & "2. Crea nuevos catálogos SAT. " & Chr(13) _
            & "    Estaciones" & Chr(13) _
            & "    Municipios" & Chr(13) _
            & "    Claves de productos SAT" & Chr(13) _
            & "    Claves de unidades SAT" & Chr(13) _
            & "    Material peligroso" & Chr(13) _
            & "    Fracciónes arancelarias" & Chr(13) _
            & "    Códigos postales" & Chr(13) & Chr(13) _
            & "Confirmar...", "Actualizar catálogos SAT...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        ' When the answer is No, nothing is changed.
        If Respuesta = vbYes Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Runs on the UI thread, so the form stays blocked until the catalogs are rebuilt. The
            ' cursor resets only after the completion message is dismissed.
            Actualizar_CatalogosSAT()
            Beep()
            MessageBox.Show("Catálogos actualizados...", "Fin de proceso..", MessageBoxButtons.OK, MessageBoxIcon.Information)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub
End Class
