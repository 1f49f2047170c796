Imports System.Data.SqlClient

''' <summary>Deletes the security log rows between two dates, both days included.</summary>
Public Class frmFac_BorrarSeguridad

    Private Sub BorrarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        ' Anything but Yes leaves the log untouched.
        If MessageBox.Show("¿Borrar los registros de seguridad del " & dtpFecIni.Value.ToShortDateString & " al " & dtpFecFin.Value.ToShortDateString & "?", "Borrar seguridad", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Borra_rango()
        Configura()
        Exhibe_grid()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>Deletes the range shown and logs the deletion (the new entry is dated now).</summary>
    Friend Sub Borra_rango()
        Try
            Using cnnBDSeg As New SqlConnection(modstrCnnBDSEG)
                Dim cmdSeg As New SqlCommand("DELETE FROM SegSeguridad WHERE SegSeguridad_Fecha >= @Ini AND SegSeguridad_Fecha < @Fin", cnnBDSeg)
                ' .Date drops the picker's time of day, so the range starts at midnight.
                cmdSeg.Parameters.AddWithValue("@Ini", dtpFecIni.Value.Date)
                ' The range is half-open on whole days: from day 1 to day 3 deletes from day 1 at
                ' 00:00 up to, but not including, day 4 at 00:00, so entries late on day 3 go too.
                cmdSeg.Parameters.AddWithValue("@Fin", dtpFecFin.Value.Date.AddDays(1))
                cnnBDSeg.Open()
                cmdSeg.ExecuteNonQuery()
            End Using
            ' Logged only after the delete has run, so the new entry cannot be removed by it.
            strTipo = "B"
            strActividad = "Borrar seguridad del " & dtpFecIni.Value.ToShortDateString & " al " & dtpFecFin.Value.ToShortDateString
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
