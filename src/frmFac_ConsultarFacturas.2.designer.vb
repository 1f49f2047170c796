Partial Class frmFac_ConsultarFacturas
    Inherits System.Windows.Forms.Form

End Class
