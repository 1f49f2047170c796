Imports System.Data.SqlClient

''' <summary>
''' The security log (BDSeg..SegSeguridad) between two dates, both days included. It picks
''' nothing; Imprimir prints the rows shown with the range in modFechas.
''' </summary>
Public Class frmFac_ConsultarSeguridad
    ''' <summary>
    ''' Stays True until the first Configura has put today in both pickers. While it is True,
    ''' dtpFec_ValueChanged ignores the value changes those assignments raise.
    ''' </summary>
    Private bolLoad As Boolean = True

    Protected Overrides Sub Configura()
        If bolLoad Then
            dtpFecIni.Value = Today
            dtpFecFin.Value = Today
            bolLoad = False
        End If
        strCnn = modstrCnnBDSEG
        strCat = "SELECT * FROM SegSeguridad WHERE SegSeguridad_Fecha >= @Ini AND SegSeguridad_Fecha < @Fin ORDER BY SegSeguridad_Fecha"
        ' Configura runs again on every date change, so the parameters are cleared first. Without
        ' this, @Ini and @Fin would be added a second time.
        cmdCat.Parameters.Clear()
        cmdCat.Parameters.AddWithValue("@Ini", dtpFecIni.Value.Date)
        ' The end bound is midnight after the end date, compared with a strict less-than, so rows
        ' at any hour of the end date count. For example, an end date of the 5th gives rows before
        ' the 6th at 00:00.
        cmdCat.Parameters.AddWithValue("@Fin", dtpFecFin.Value.Date.AddDays(1))
        strColDes = "SegSeguridad_Actividad"
        InsertarToolStripButton.Enabled = False
        intRep = 90
        strRep = "Seguridad."
    End Sub

    Protected Overrides Sub Prepara_reporte()
        modRep = 90
        modFechas = "Del " & dtpFecIni.Value.ToShortDateString & " al " & dtpFecFin.Value.ToShortDateString
    End Sub

    ''' <summary>
    ''' A change in either picker rebuilds the query with the new dates and refills the grid.
    ''' </summary>
    Private Sub dtpFec_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecIni.ValueChanged, dtpFecFin.ValueChanged
        If Not bolLoad Then
            Configura()
            Exhibe_grid()
        End If
    End Sub
End Class
