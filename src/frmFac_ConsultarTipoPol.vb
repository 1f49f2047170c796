''' <summary>
''' Lists CntTipPol rows from the accounting database, ordered by CntTipPol_Clave. A pick stores the
''' key in modClaveTipPol, which Limpia_clave empties, and report 84 prints them.
''' </summary>
Public Class frmFac_ConsultarTipoPol
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDCnt
        strCat = "SELECT * FROM CntTipPol ORDER BY CntTipPol_Clave"
        intRep = 84
        strRep = "Tipos de póliza."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveTipPol = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveTipPol = Valor("CntTipPol_Clave")
    End Sub
End Class
