''' <summary>Groups offered as item groupings: the pick returns modClaveGpo, as Leer_Grupo reads it.</summary>
Public Class frmFac_ConsultarAgrupaciones
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpeGpo ORDER BY OpeGpo_Clave"
        intRep = 1
        strRep = "Agrupaciones."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveGpo = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveGpo = Valor("OpeGpo_Clave")
    End Sub
End Class
