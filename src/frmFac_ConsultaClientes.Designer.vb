<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ConsultaClientes
    Inherits frmFac_ConsultaCatalogo

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label2.Text = "Nombre"
        Me.Name = "frmFac_ConsultaClientes"
        Me.Text = "Consulta de clientes"
        Me.ResumeLayout(False)
    End Sub
End Class
