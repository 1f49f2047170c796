''' <summary>
''' Client picker over OpeCli that searches OpeCli_Nom, and a pick returns OpeCli_Cve in
''' modClaveCli. Printing sets modRep to 10 and a fixed modFiltro before the report opens with the
''' filtered view.
''' </summary>
Public Class frmFac_ConsultaClientes
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpeCli ORDER BY OpeCli_Cve"
        strColDes = "OpeCli_Nom"
        intRep = 10
        strRep = "Clientes."
    End Sub
    Protected Overrides Sub Limpia_clave()
        modClaveCli = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        modClaveCli = Valor("OpeCli_Cve")
    End Sub
    Protected Overrides Sub Prepara_reporte()
        modRep = 10
        ' cyrClientes prints modFiltro as its title.
        modFiltro = "Catálogo de clientes"
    End Sub
End Class
