''' <summary>
''' Items. modTip 4 lists every type, any other value only that type. The pick returns the key in
''' modClaveIns (character 1 is the type, the rest the code).
''' </summary>
Public Class frmFac_ConsultaInsumos
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpeIns"
        If modTip <> 4 Then
            strCat &= " WHERE OpeIns_Tip = @Tip"
            cmdCat.Parameters.AddWithValue("@Tip", CStr(modTip))
        End If
        strCat &= " ORDER BY OpeIns_Tip, OpeIns_Cve"
        strColDes = "OpeIns_Des"
        intRep = 3
        strRep = "Insumos."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveIns = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveIns = Valor("OpeIns_Cve")
    End Sub
    Protected Overrides Sub Prepara_reporte()
        modRep = 3
        mintRep = 0
        modTip2 = CStr(modTip)
        modGrupo = ""
        modNombreGrupo = ""
    End Sub
End Class
