Partial Class frmFac_ConsultarAnualIns
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmbMes As System.Windows.Forms.ComboBox

End Class
