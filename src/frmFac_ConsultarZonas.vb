''' <summary>
''' Lists OpeZon zones from the operations database, ordered by OpeZon_Cve, with OpeZon_Des as the
''' description. A pick stores the key in modClaveZon, which Limpia_clave empties, and report 51
''' prints them.
''' </summary>
Public Class frmFac_ConsultarZonas
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpeZon ORDER BY OpeZon_Cve"
        strColDes = "OpeZon_Des"
        intRep = 51
        strRep = "Zonas."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveZon = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveZon = Valor("OpeZon_Cve")
    End Sub
End Class
