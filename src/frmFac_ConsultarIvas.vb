''' <summary>VAT tables; the filter works on the key, since column 1 holds the rate.</summary>
Public Class frmFac_ConsultarIvas
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpeIva ORDER BY OpeIva_Clave"
        strColDes = "OpeIva_Clave"
        intRep = 4
        strRep = "Tablas de IVA."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveIva = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveIva = Valor("OpeIva_Clave")
    End Sub
    Protected Overrides Sub Prepara_reporte()
        modRep = 4
        mintTipRep = 0
    End Sub
End Class
