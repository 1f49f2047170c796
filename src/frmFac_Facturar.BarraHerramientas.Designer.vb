Partial Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    Friend WithEvents PortalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AyudaComoVerificarRfcEnSATToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerificarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerificarConexiónAinternetToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerificarXMLToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistrarDllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ParametrosToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents EliminarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotaDeVentaToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ModificarOcToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ModificarPreciosToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ACtualizarPedidosToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents EliminarInsumosToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CartaPorteToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListaDeErroresCartaPorteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuevaFacturaToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblCad As System.Windows.Forms.Label
End Class
