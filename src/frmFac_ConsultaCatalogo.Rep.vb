Partial Public Class frmFac_ConsultaCatalogo
    Private Sub Muestra_reporte()
        Dim frmImpRep As New frmFac_ImpReportes
        frmImpRep.ShowDialog()
        frmImpRep.Dispose()
    End Sub
End Class
