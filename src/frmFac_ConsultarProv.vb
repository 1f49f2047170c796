''' <summary>
''' Lists OpePrv rows from the operations database, ordered by OpePrv_Cve, with OpePrv_Nom as the
''' description. A pick stores the key in modClavePrv, which Limpia_clave empties, and report 60
''' prints the list.
''' </summary>
Public Class frmFac_ConsultarProv
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpePrv ORDER BY OpePrv_Cve"
        strColDes = "OpePrv_Nom"
        intRep = 60
        strRep = "Proveedores."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClavePrv = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClavePrv = Valor("OpePrv_Cve")
    End Sub
    Protected Overrides Sub Prepara_reporte()
        modRep = 60
        modFiltros = ""
    End Sub
End Class
