<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ConsultarIvas
    Inherits frmFac_ConsultaCatalogo

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label2.Text = "Clave"
        Me.Name = "frmFac_ConsultarIvas"
        Me.Text = "Consulta de tablas de IVA"
        Me.ResumeLayout(False)
    End Sub
End Class
