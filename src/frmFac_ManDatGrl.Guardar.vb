' Save handler for the general-data form: after field validation passes, it warns about the seal
' password and certificate expiry, saves the parameters, logs an audit entry, then closes.
Partial Public Class frmFac_ManDatGrl

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Try
            Dim blnOK As Boolean
            blnOK = ValidaCampos()
            If blnOK = True Then
                ' A wrong seal password only warns; saving still goes ahead.
                If Validar_PasswordDeSelloDig() = False Then
                    Beep()
                    MessageBox.Show("El password del sello seleccionado, es erróneo" & vbCr & "No podrá facturar...", "Password erróneo...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                ' Expiry is likewise only a warning and does not stop the save.
                If Validar_Caducidad() = False Then
                    Beep()
                    MessageBox.Show("El certificado está vencido." & vbCr & "Debe solicitar un nuevo certificado al SAT.", "Certificado vencido...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                Grabar_parametros()

                '---Captura para seguridad---
                strMsg = ""
                strTipo = "M"
                strActividad = "Modificación parámetros" & strMsg
                ' Keeps at most the first 200 characters, then trims.
                strActividad = Mid(strActividad, 1, 200).Trim
                Registra_seguridad()

                ' Reached only when ValidaCampos passes and the steps above succeed.
                Me.Close()
            End If
        Catch ex As Exception
            ' Any error is shown here and the form stays open.
            MessageBox.Show(ex.Message, "Error al grabar...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
