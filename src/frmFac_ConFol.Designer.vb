<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ConFol
    Inherits frmFac_ConsultaCatalogo

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label2.Text = "Nombre"
        Me.Name = "frmFac_ConFol"
        Me.Text = "Consulta de folios de venta"
        Me.ResumeLayout(False)
    End Sub
End Class
