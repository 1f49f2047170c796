''' <summary>
''' Warehouse picker over OpeAlm that searches OpeAlm_Desc. A pick puts OpeAlm_Clave in modClaveAlm,
''' which stays empty if the form closes without one.
''' </summary>
Public Class frmFac_ConsultaAlmacen
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpeAlm ORDER BY OpeAlm_Clave"
        strColDes = "OpeAlm_Desc"
        intRep = 9
        strRep = "Almacenes."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveAlm = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveAlm = Valor("OpeAlm_Clave")
    End Sub
End Class
