<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_AuditoriaFacSat
    Inherits frmFac_ConsultaCatalogo

    Friend WithEvents ofdSat As System.Windows.Forms.OpenFileDialog

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ofdSat = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'ofdSat
        '
        Me.ofdSat.Filter = "Metadata SAT (*.txt)|*.txt|Todos los archivos (*.*)|*.*"
        Me.ofdSat.Title = "Facturas emitidas en el SAT"
        '
        'frmFac_AuditoriaFacSat
        '
        Me.Label2.Text = "Buscar"
        Me.Name = "frmFac_AuditoriaFacSat"
        Me.Text = "Auditoría de facturas SAT"
        Me.ResumeLayout(False)
    End Sub
End Class
