''' <summary>Bank accounts of the cheque system (ChpBan), in the accounting catalog.</summary>
Public Class frmFac_ConsultarBancos
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDCnt
        strCat = "SELECT * FROM ChpBan ORDER BY ChpBan_Num"
        intRep = 2
        strRep = "Bancos."
    End Sub
    Protected Overrides Sub Limpia_clave()
        mCveBan = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        mCveBan = Valor("ChpBan_Num")
    End Sub
    Protected Overrides Sub Prepara_reporte()
        modRep = 2
        mintRep = 2
    End Sub
End Class
