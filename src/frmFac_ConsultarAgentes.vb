''' <summary>
''' Agent picker over OpeAge that searches OpeAge_Nom, and a pick returns OpeAge_Cve in modClaveAge.
''' Printing sets modRep to 25 and clears mRep before the report is shown.
''' </summary>
Public Class frmFac_ConsultarAgentes
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpeAge ORDER BY OpeAge_Cve"
        strColDes = "OpeAge_Nom"
        intRep = 25
        strRep = "Agentes."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveAge = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveAge = Valor("OpeAge_Cve")
    End Sub
    Protected Overrides Sub Prepara_reporte()
        modRep = 25
        mRep = 0
    End Sub
End Class
