''' <summary>Receivables document types (CxcTip), as ManDatGrl reads them.</summary>
Public Class frmFac_ConsultarTipos
    ''' <summary>
    ''' Only the connection and the ordered query are set here. No description column or report
    ''' number is configured.
    ''' </summary>
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDCxc
        strCat = "SELECT * FROM CxcTip ORDER BY CxcTip_Tip"
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveTip = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveTip = Valor("CxcTip_Tip")
    End Sub
End Class
