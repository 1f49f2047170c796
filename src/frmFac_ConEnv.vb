''' <summary>
''' The sent-mail log (OpeEnv) that the invoice, retail and payment forms write after each mail.
''' The writers give no column names, so the text box searches every column.
''' </summary>
Public Class frmFac_ConEnv
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpeEnv"
        strColDes = "*"
        InsertarToolStripButton.Enabled = False
        intRep = 76
        strRep = "Correos enviados."
    End Sub
End Class
