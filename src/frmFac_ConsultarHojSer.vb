''' <summary>Service sheets of the policies catalog (vwHse), picked by aCve into modClaveHoj.</summary>
Public Class frmFac_ConsultarHojSer
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDPol
        strCat = "SELECT * FROM vwHse ORDER BY aCve"
        intRep = 46
        strRep = "Hojas de servicio."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveHoj = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveHoj = Valor("aCve")
    End Sub
    Protected Overrides Sub Prepara_reporte()
        modRep = 46
        mintRep = 0
        modFiltros = ""
    End Sub
End Class
