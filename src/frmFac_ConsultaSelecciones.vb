''' <summary>modAc 0: selecciones (OpeSel); 1: grupos de la póliza de ingresos (OpeAci); 2: grupos de la tabla de aplicación contable (OpeAcc).</summary>
Public Class frmFac_ConsultaSelecciones
    Private strTabla As String

    Protected Overrides Sub Configura()
        strTabla = New String() {"OpeSel", "OpeAci", "OpeAcc"}(modAc)
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM " & strTabla & " ORDER BY " & strTabla & "_Clave"
        intRep = 2
        strRep = "Selecciones."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveSel = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveSel = Valor(strTabla & "_Clave")
    End Sub
    Protected Overrides Sub Prepara_reporte()
        modRep = 2
        mintRep = 0
    End Sub
End Class
