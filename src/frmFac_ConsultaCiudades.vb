''' <summary>
''' City picker over OpeCiu that searches OpeCiu_Ciu, and a pick returns OpeCiu_Cve in
''' modClaveCiudad. Printing sets modRep to 5 and clears mRep before the report is shown.
''' </summary>
Public Class frmFac_ConsultaCiudades
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpeCiu ORDER BY OpeCiu_Cve"
        strColDes = "OpeCiu_Ciu"
        intRep = 5
        strRep = "Ciudades."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveCiudad = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveCiudad = Valor("OpeCiu_Cve")
    End Sub
    Protected Overrides Sub Prepara_reporte()
        modRep = 5
        mRep = 0
    End Sub
End Class
