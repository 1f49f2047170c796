''' <summary>
''' Sale folios (OpeDoc documents of type "V"). The pick returns the folio in modClaveFol and its
''' client in modClaveCli and modNomCli, so the invoice can check that it is the same client.
''' </summary>
Public Class frmFac_ConFol
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT OpeDoc_Fac AS aFac, OpeDoc_Fec AS aFec, OpeDoc_Num AS aNum, OpeDoc_Nom AS aNom, OpeDoc_Alo AS aAlo FROM OpeDoc WHERE OpeDoc_Tip = @Tip ORDER BY OpeDoc_Fac"
        cmdCat.Parameters.Clear()
        cmdCat.Parameters.AddWithValue("@Tip", "V")
        strColDes = "aNom"
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveFol = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveFol = Valor("aFac")
        modClaveCli = Valor("aNum")
        modNomCli = Valor("aNom")
    End Sub
End Class
