<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ConsultarAgrupaciones
    Inherits frmFac_ConsultaCatalogo

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label2.Text = "Descripción"
        Me.Name = "frmFac_ConsultarAgrupaciones"
        Me.Text = "Consulta de agrupaciones"
        Me.ResumeLayout(False)
    End Sub
End Class
