<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_BorrarSeguridad
    Inherits frmFac_ConsultarSeguridad

    Friend WithEvents BorrarToolStripButton As System.Windows.Forms.ToolStripButton

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SuspendLayout()
        '
        'BorrarToolStripButton
        '
        Me.BorrarToolStripButton.Name = "BorrarToolStripButton"
        Me.BorrarToolStripButton.Text = "&Borrar"
        Me.BorrarToolStripButton.ToolTipText = "Borrar los registros del periodo"
        Me.ToolStrip1.Items.Add(Me.BorrarToolStripButton)
        '
        'frmFac_BorrarSeguridad
        '
        Me.Name = "frmFac_BorrarSeguridad"
        Me.Text = "Borrar seguridad"
        Me.ResumeLayout(False)
    End Sub
End Class
