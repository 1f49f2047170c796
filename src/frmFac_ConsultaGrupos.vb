''' <summary>
''' Group picker over OpeGpo. Because no strColDes is set, typed text searches the table's second
''' column. A pick returns OpeGpo_Clave in modClaveGpo.
''' </summary>
Public Class frmFac_ConsultaGrupos
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpeGpo ORDER BY OpeGpo_Clave"
        intRep = 1
        strRep = "Grupos."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveGpo = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveGpo = Valor("OpeGpo_Clave")
    End Sub
End Class
