<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ConsultarFolFis2
    Inherits frmFac_ConsultaCatalogo

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label2.Text = "Folio fiscal"
        Me.Name = "frmFac_ConsultarFolFis2"
        Me.Text = "Consulta de folios fiscales"
        Me.ResumeLayout(False)
    End Sub
End Class
