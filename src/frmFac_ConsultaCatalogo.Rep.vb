Partial Public Class frmFac_ConsultaCatalogo
    ''' <summary>
    ''' Opens the report viewer modally and disposes of it once it closes.
    ''' </summary>
    Private Shared Sub Muestra_reporte()
        Dim frmImpRep As New frmFac_ImpReportes
        frmImpRep.ShowDialog()
        frmImpRep.Dispose()
    End Sub
End Class
