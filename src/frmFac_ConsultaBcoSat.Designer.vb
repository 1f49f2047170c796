<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ConsultaBcoSat
    Inherits frmFac_ConsultaCatalogo

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label2.Text = "Nombre"
        Me.Name = "frmFac_ConsultaBcoSat"
        Me.Text = "Consulta de bancos SAT"
        Me.ResumeLayout(False)
    End Sub
End Class
