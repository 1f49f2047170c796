Public Class frmFac_ConsultaSelecciones
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpeSel ORDER BY OpeSel_Clave"
        intRep = 2
        strRep = "Selecciones."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveSel = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveSel = Valor("OpeSel_Clave")
    End Sub
    Protected Overrides Sub Prepara_reporte()
        modRep = 2
        mintRep = 0
    End Sub
End Class
