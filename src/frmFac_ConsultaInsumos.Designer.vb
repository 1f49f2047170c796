<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ConsultaInsumos
    Inherits frmFac_ConsultaCatalogo

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label2.Text = "Descripción"
        Me.Name = "frmFac_ConsultaInsumos"
        Me.Text = "Consulta de insumos"
        Me.ResumeLayout(False)
    End Sub
End Class
