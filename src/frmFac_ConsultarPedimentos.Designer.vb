<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ConsultarPedimentos
    Inherits frmFac_ConsultaCatalogo

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label2.Text = "Pedimento"
        Me.Name = "frmFac_ConsultarPedimentos"
        Me.Text = "Consulta de pedimentos"
        Me.ResumeLayout(False)
    End Sub
End Class
