''' <summary>Customs entries: the pick returns number, date and customs office.</summary>
Public Class frmFac_ConsultarPedimentos
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpePed ORDER BY OpePed_Ped"
        strColDes = "OpePed_Ped"
        intRep = 36
        strRep = "Pedimentos."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClavePedimento = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClavePedimento = Valor("OpePed_Ped")
        Try
            ' A null or non-date OpePed_Fec makes CDate throw, so the date picked then falls back
            ' to today instead of stopping the pick.
            modFechaPed = CDate(Renglon()("OpePed_Fec"))
        Catch ex As Exception
            modFechaPed = Today
        End Try
        ' The customs office is set after the date, so a bad date never blocks it.
        modAdu = Valor("OpePed_Adu")
    End Sub
End Class
