Imports System.Data.SqlClient

Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

#Region " Declaracion de componentes del formulario "

#End Region

End Class
