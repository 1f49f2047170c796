Partial Class frmFac_ManDatGrl
    Inherits System.Windows.Forms.Form

    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents mncAltaCiudades As System.Windows.Forms.MenuItem
End Class
