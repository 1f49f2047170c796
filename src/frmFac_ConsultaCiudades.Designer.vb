<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ConsultaCiudades
    Inherits frmFac_ConsultaCatalogo

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label2.Text = "Ciudad"
        Me.Name = "frmFac_ConsultaCiudades"
        Me.Text = "Consulta de ciudades"
        Me.ResumeLayout(False)
    End Sub
End Class
