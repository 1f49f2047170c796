<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_MenuPrincipal
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_MenuPrincipal))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblMsgBD = New System.Windows.Forms.Label()
        Me.lblMsgBDCxc = New System.Windows.Forms.Label()
        Me.cmbUsoCfdi = New System.Windows.Forms.ComboBox()
        Me.PicCfd = New System.Windows.Forms.PictureBox()
        Me.PicFacEle = New System.Windows.Forms.PictureBox()
        Me.lblVer = New System.Windows.Forms.Label()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.sbaPrincipal = New System.Windows.Forms.StatusBar()
        Me.sbpNumeroEmpresa = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNombreEmpresa = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNumeroUsuario = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNombreUsuario = New System.Windows.Forms.StatusBarPanel()
        Me.Conexion = New System.Windows.Forms.StatusBarPanel()
        Me.sbpServidorAutorizado = New System.Windows.Forms.StatusBarPanel()
        Me.sbpLicenciaPc = New System.Windows.Forms.StatusBarPanel()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.cmbMetPag = New System.Windows.Forms.ComboBox()
        Me.cmbForPag = New System.Windows.Forms.ComboBox()
        Me.cmbRegFis = New System.Windows.Forms.ComboBox()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.picNet = New System.Windows.Forms.PictureBox()
        Me.PicLogoF = New System.Windows.Forms.PictureBox()
        Me.PicSierra = New System.Windows.Forms.PictureBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picLogoM = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.AltasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AltFacturarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltPresupuestarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AltInsumosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltAgentesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AltAlmacenesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltCiudadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltTablasDeIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AltGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltSeleccionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltAgrupacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReportesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.CatálogosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.RepInsumosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepClientesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepAgentesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RepAlmacenesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepCiudadesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepTablasDeIvaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.RepGruposToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepSeleccionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepAgrupacionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepServiciosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.RepFacturasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepPorImporteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepPorFechaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepPorClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepPorInsumoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepPorAgenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepPorDocumentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConcentradoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepConPorGrupoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepConPorClasificaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepConPorTipoDeIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepAnuPorClienteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepAnuPorInsumoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepAnuPorAgenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepAnuPorGrupoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepAnuPorTiponToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.RepClientesPorInsumoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepInsumosPorClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.RepClientesPorAgenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepCostoDeVentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepFacturasYCostoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConsultarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepConsFacturasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepConsPresupuestosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepConsPedimentosPedimentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.MantenimientoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManParámetrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefinirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManPeríodoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManMensajesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManCuentasParaAplicaciónContableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManALtaDeZonasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManAltaTablaXmlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AplicaciónContableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManAsignarGrupoAInsumosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManDefinirTablaParaAplicaciónContableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripSeparator()
        Me.AsignarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManGrupoAInsumosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManSeleccionesAInsumosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManCostoDeVentaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManCancelarFacturasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManConsultarSeguridadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManBorrarSeguridadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator()
        Me.AuditoriaErpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManAuditoríaFacCxCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManAuditoríaFACCNTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManFacturaciónElectrónicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManDatosgeneralesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManAltadeFoliosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManInformeMensualDeComprobantesEmitidosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManValidarComprobanteFiscalDigitalSATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CorreoElectrónicoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManReEnviarDocumentosAClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManConsultarCorreosEnviadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManCierreAnualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ACercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpcionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PeríodoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalculadoraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualDeoperaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualDeactualizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.PicCfd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFacEle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        'Timer2
        Me.Timer2.Interval = 1000
        'lblMsgBD
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(318, 433)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(168, 26)
        Me.lblMsgBD.TabIndex = 117
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBD.Visible = False
        'lblMsgBDCxc
        Me.lblMsgBDCxc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBDCxc.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBDCxc.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBDCxc.Location = New System.Drawing.Point(128, 431)
        Me.lblMsgBDCxc.Name = "lblMsgBDCxc"
        Me.lblMsgBDCxc.Size = New System.Drawing.Size(184, 26)
        Me.lblMsgBDCxc.TabIndex = 123
        Me.lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar inactivada.  BDCxc_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBDCxc, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBDCxc.Visible = False
        'cmbUsoCfdi
        Me.cmbUsoCfdi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUsoCfdi.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUsoCfdi.FormattingEnabled = True
        Me.cmbUsoCfdi.Location = New System.Drawing.Point(192, 393)
        Me.cmbUsoCfdi.Name = "cmbUsoCfdi"
        Me.cmbUsoCfdi.Size = New System.Drawing.Size(17, 20)
        Me.cmbUsoCfdi.TabIndex = 144
        Me.ToolTip1.SetToolTip(Me.cmbUsoCfdi, "Uso de CFDI")
        Me.cmbUsoCfdi.Visible = False
        'PicCfd
        Me.PicCfd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicCfd.Image = CType(resources.GetObject("PicCfd.Image"), System.Drawing.Image)
        Me.PicCfd.Location = New System.Drawing.Point(340, 479)
        Me.PicCfd.Name = "PicCfd"
        Me.PicCfd.Size = New System.Drawing.Size(15, 18)
        Me.PicCfd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicCfd.TabIndex = 128
        Me.PicCfd.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicCfd, "Comprobante Fiscal Digital")
        Me.PicCfd.Visible = False
        'PicFacEle
        Me.PicFacEle.Image = CType(resources.GetObject("PicFacEle.Image"), System.Drawing.Image)
        Me.PicFacEle.Location = New System.Drawing.Point(368, 468)
        Me.PicFacEle.Name = "PicFacEle"
        Me.PicFacEle.Size = New System.Drawing.Size(50, 29)
        Me.PicFacEle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFacEle.TabIndex = 127
        Me.PicFacEle.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicFacEle, "Facturación electrónica activada")
        Me.PicFacEle.Visible = False
        'lblVer
        Me.lblVer.AutoSize = True
        Me.lblVer.BackColor = System.Drawing.Color.Transparent
        Me.lblVer.Font = New System.Drawing.Font("Roboto", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVer.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblVer.Location = New System.Drawing.Point(46, 554)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(144, 18)
        Me.lblVer.TabIndex = 148
        Me.lblVer.Text = "Versión  1.1.2.10501"
        Me.ToolTip1.SetToolTip(Me.lblVer, "Versión")
        'lblNomMes
        Me.lblNomMes.AutoSize = True
        Me.lblNomMes.BackColor = System.Drawing.Color.Transparent
        Me.lblNomMes.Font = New System.Drawing.Font("Roboto", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblNomMes.Location = New System.Drawing.Point(228, 554)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(84, 18)
        Me.lblNomMes.TabIndex = 149
        Me.lblNomMes.Text = "Septiembre"
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        'Timer1
        Me.Timer1.Interval = 10
        'imlToolBar
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "")
        Me.imlToolBar.Images.SetKeyName(13, "")
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "REFBAR.ICO")
        'sbaPrincipal
        Me.sbaPrincipal.Location = New System.Drawing.Point(0, 574)
        Me.sbaPrincipal.Name = "sbaPrincipal"
        Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpNumeroEmpresa, Me.sbpNombreEmpresa, Me.sbpNumeroUsuario, Me.sbpNombreUsuario, Me.Conexion, Me.sbpServidorAutorizado, Me.sbpLicenciaPc})
        Me.sbaPrincipal.ShowPanels = True
        Me.sbaPrincipal.Size = New System.Drawing.Size(640, 22)
        Me.sbaPrincipal.SizingGrip = False
        Me.sbaPrincipal.TabIndex = 23
        Me.sbaPrincipal.Visible = False
        'sbpNumeroEmpresa
        Me.sbpNumeroEmpresa.Icon = CType(resources.GetObject("sbpNumeroEmpresa.Icon"), System.Drawing.Icon)
        Me.sbpNumeroEmpresa.Name = "sbpNumeroEmpresa"
        Me.sbpNumeroEmpresa.ToolTipText = "Número de licencia autorizada"
        Me.sbpNumeroEmpresa.Width = 65
        'sbpNombreEmpresa
        Me.sbpNombreEmpresa.Name = "sbpNombreEmpresa"
        Me.sbpNombreEmpresa.ToolTipText = "Nombre de empresa autorizada"
        Me.sbpNombreEmpresa.Width = 230
        'sbpNumeroUsuario
        Me.sbpNumeroUsuario.Icon = CType(resources.GetObject("sbpNumeroUsuario.Icon"), System.Drawing.Icon)
        Me.sbpNumeroUsuario.Name = "sbpNumeroUsuario"
        Me.sbpNumeroUsuario.ToolTipText = "Número de usuario"
        Me.sbpNumeroUsuario.Width = 55
        'sbpNombreUsuario
        Me.sbpNombreUsuario.Name = "sbpNombreUsuario"
        Me.sbpNombreUsuario.ToolTipText = "Nombre de usuario"
        Me.sbpNombreUsuario.Width = 230
        'Conexion
        Me.Conexion.Icon = CType(resources.GetObject("Conexion.Icon"), System.Drawing.Icon)
        Me.Conexion.Name = "Conexion"
        Me.Conexion.ToolTipText = "Conexión"
        Me.Conexion.Width = 70
        'sbpServidorAutorizado
        Me.sbpServidorAutorizado.Icon = CType(resources.GetObject("sbpServidorAutorizado.Icon"), System.Drawing.Icon)
        Me.sbpServidorAutorizado.Name = "sbpServidorAutorizado"
        Me.sbpServidorAutorizado.ToolTipText = "Servidor Autorizado"
        Me.sbpServidorAutorizado.Width = 200
        'sbpLicenciaPc
        Me.sbpLicenciaPc.Name = "sbpLicenciaPc"
        Me.sbpLicenciaPc.ToolTipText = "Licencia Pc autorizada"
        Me.sbpLicenciaPc.Width = 50
        'cmbMetPag
        Me.cmbMetPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetPag.FormattingEnabled = True
        Me.cmbMetPag.Location = New System.Drawing.Point(168, 392)
        Me.cmbMetPag.Name = "cmbMetPag"
        Me.cmbMetPag.Size = New System.Drawing.Size(18, 21)
        Me.cmbMetPag.TabIndex = 142
        Me.cmbMetPag.Visible = False
        'cmbForPag
        Me.cmbForPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForPag.FormattingEnabled = True
        Me.cmbForPag.Location = New System.Drawing.Point(149, 392)
        Me.cmbForPag.Name = "cmbForPag"
        Me.cmbForPag.Size = New System.Drawing.Size(13, 21)
        Me.cmbForPag.TabIndex = 141
        Me.cmbForPag.Visible = False
        'cmbRegFis
        Me.cmbRegFis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegFis.FormattingEnabled = True
        Me.cmbRegFis.Location = New System.Drawing.Point(128, 392)
        Me.cmbRegFis.Name = "cmbRegFis"
        Me.cmbRegFis.Size = New System.Drawing.Size(15, 21)
        Me.cmbRegFis.TabIndex = 140
        Me.cmbRegFis.Visible = False
        'lblVersion
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Red
        Me.lblVersion.Location = New System.Drawing.Point(489, 471)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(34, 16)
        Me.lblVersion.TabIndex = 145
        Me.lblVersion.Text = "Cfdi  4.0"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblVersion.Visible = False
        'picNet
        Me.picNet.Image = CType(resources.GetObject("picNet.Image"), System.Drawing.Image)
        Me.picNet.Location = New System.Drawing.Point(529, 471)
        Me.picNet.Name = "picNet"
        Me.picNet.Size = New System.Drawing.Size(26, 26)
        Me.picNet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNet.TabIndex = 135
        Me.picNet.TabStop = False
        Me.picNet.Visible = False
        'PicLogoF
        Me.PicLogoF.Image = CType(resources.GetObject("PicLogoF.Image"), System.Drawing.Image)
        Me.PicLogoF.Location = New System.Drawing.Point(129, 489)
        Me.PicLogoF.Name = "PicLogoF"
        Me.PicLogoF.Size = New System.Drawing.Size(80, 24)
        Me.PicLogoF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoF.TabIndex = 26
        Me.PicLogoF.TabStop = False
        Me.PicLogoF.Visible = False
        'PicSierra
        Me.PicSierra.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicSierra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicSierra.Image = CType(resources.GetObject("PicSierra.Image"), System.Drawing.Image)
        Me.PicSierra.Location = New System.Drawing.Point(16, 392)
        Me.PicSierra.Name = "PicSierra"
        Me.PicSierra.Size = New System.Drawing.Size(0, 109)
        Me.PicSierra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSierra.TabIndex = 24
        Me.PicSierra.TabStop = False
        'PicLogo
        Me.PicLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(24, 501)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 88)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 25
        Me.PicLogo.TabStop = False
        Me.PicLogo.Visible = False
        'Label1
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label1.ImageList = Me.imlToolBar
        Me.Label1.Location = New System.Drawing.Point(18, 177)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(322, 48)
        Me.Label1.TabIndex = 146
        Me.Label1.Text = "FACTURACION"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'picLogoM
        Me.picLogoM.BackColor = System.Drawing.Color.Transparent
        Me.picLogoM.BackgroundImage = CType(resources.GetObject("picLogoM.BackgroundImage"), System.Drawing.Image)
        Me.picLogoM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picLogoM.Location = New System.Drawing.Point(69, 238)
        Me.picLogoM.Name = "picLogoM"
        Me.picLogoM.Size = New System.Drawing.Size(204, 85)
        Me.picLogoM.TabIndex = 147
        Me.picLogoM.TabStop = False
        'MenuStrip1
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltasToolStripMenuItem, Me.ReportesToolStripMenuItem, Me.MantenimientoToolStripMenuItem, Me.ACercaDeToolStripMenuItem, Me.OpcionesToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 27)
        Me.MenuStrip1.TabIndex = 150
        Me.MenuStrip1.Text = "MenuStrip1"
        'AltasToolStripMenuItem
        Me.AltasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.AltFacturarToolStripMenuItem, Me.AltPresupuestarToolStripMenuItem, Me.ToolStripMenuItem1, Me.AltInsumosToolStripMenuItem, Me.AltClientesToolStripMenuItem, Me.AltAgentesToolStripMenuItem, Me.ToolStripSeparator1, Me.AltAlmacenesToolStripMenuItem, Me.AltCiudadesToolStripMenuItem, Me.AltTablasDeIvaToolStripMenuItem, Me.ToolStripMenuItem3, Me.AltGruposToolStripMenuItem, Me.AltSeleccionesToolStripMenuItem, Me.AltAgrupacionesToolStripMenuItem, Me.ToolStripSeparator2})
        Me.AltasToolStripMenuItem.Image = CType(resources.GetObject("AltasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltasToolStripMenuItem.Name = "AltasToolStripMenuItem"
        Me.AltasToolStripMenuItem.Size = New System.Drawing.Size(67, 23)
        Me.AltasToolStripMenuItem.Text = "&Altas"
        'ToolStripSeparator3
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(158, 6)
        'AltFacturarToolStripMenuItem
        Me.AltFacturarToolStripMenuItem.Image = CType(resources.GetObject("AltFacturarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltFacturarToolStripMenuItem.Name = "AltFacturarToolStripMenuItem"
        Me.AltFacturarToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AltFacturarToolStripMenuItem.Text = "&Facturar"
        'AltPresupuestarToolStripMenuItem
        Me.AltPresupuestarToolStripMenuItem.Image = CType(resources.GetObject("AltPresupuestarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltPresupuestarToolStripMenuItem.Name = "AltPresupuestarToolStripMenuItem"
        Me.AltPresupuestarToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AltPresupuestarToolStripMenuItem.Text = "&Presupuestar"
        'ToolStripMenuItem1
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(158, 6)
        'AltInsumosToolStripMenuItem
        Me.AltInsumosToolStripMenuItem.Image = CType(resources.GetObject("AltInsumosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltInsumosToolStripMenuItem.Name = "AltInsumosToolStripMenuItem"
        Me.AltInsumosToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AltInsumosToolStripMenuItem.Text = "&Insumos"
        'AltClientesToolStripMenuItem
        Me.AltClientesToolStripMenuItem.Image = CType(resources.GetObject("AltClientesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltClientesToolStripMenuItem.Name = "AltClientesToolStripMenuItem"
        Me.AltClientesToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AltClientesToolStripMenuItem.Text = "&Clientes"
        'AltAgentesToolStripMenuItem
        Me.AltAgentesToolStripMenuItem.Image = CType(resources.GetObject("AltAgentesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltAgentesToolStripMenuItem.Name = "AltAgentesToolStripMenuItem"
        Me.AltAgentesToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AltAgentesToolStripMenuItem.Text = "A&gentes"
        'ToolStripSeparator1
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(158, 6)
        'AltAlmacenesToolStripMenuItem
        Me.AltAlmacenesToolStripMenuItem.Image = CType(resources.GetObject("AltAlmacenesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltAlmacenesToolStripMenuItem.Name = "AltAlmacenesToolStripMenuItem"
        Me.AltAlmacenesToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AltAlmacenesToolStripMenuItem.Text = "&Almacenes"
        'AltCiudadesToolStripMenuItem
        Me.AltCiudadesToolStripMenuItem.Image = CType(resources.GetObject("AltCiudadesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltCiudadesToolStripMenuItem.Name = "AltCiudadesToolStripMenuItem"
        Me.AltCiudadesToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AltCiudadesToolStripMenuItem.Text = "C&iudades"
        'AltTablasDeIvaToolStripMenuItem
        Me.AltTablasDeIvaToolStripMenuItem.Image = CType(resources.GetObject("AltTablasDeIvaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltTablasDeIvaToolStripMenuItem.Name = "AltTablasDeIvaToolStripMenuItem"
        Me.AltTablasDeIvaToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AltTablasDeIvaToolStripMenuItem.Text = "&Tablas de iva"
        'ToolStripMenuItem3
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(158, 6)
        'AltGruposToolStripMenuItem
        Me.AltGruposToolStripMenuItem.Image = CType(resources.GetObject("AltGruposToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltGruposToolStripMenuItem.Name = "AltGruposToolStripMenuItem"
        Me.AltGruposToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AltGruposToolStripMenuItem.Text = "&Grupos"
        'AltSeleccionesToolStripMenuItem
        Me.AltSeleccionesToolStripMenuItem.Image = CType(resources.GetObject("AltSeleccionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltSeleccionesToolStripMenuItem.Name = "AltSeleccionesToolStripMenuItem"
        Me.AltSeleccionesToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AltSeleccionesToolStripMenuItem.Text = "&Selecciones"
        'AltAgrupacionesToolStripMenuItem
        Me.AltAgrupacionesToolStripMenuItem.Image = CType(resources.GetObject("AltAgrupacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltAgrupacionesToolStripMenuItem.Name = "AltAgrupacionesToolStripMenuItem"
        Me.AltAgrupacionesToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AltAgrupacionesToolStripMenuItem.Text = "Agr&upaciones"
        'ToolStripSeparator2
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(158, 6)
        'ReportesToolStripMenuItem
        Me.ReportesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator7, Me.CatálogosToolStripMenuItem, Me.ToolStripMenuItem2, Me.RepFacturasToolStripMenuItem1, Me.ToolStripMenuItem6, Me.ConsultarToolStripMenuItem, Me.ToolStripMenuItem7})
        Me.ReportesToolStripMenuItem.Image = CType(resources.GetObject("ReportesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReportesToolStripMenuItem.Name = "ReportesToolStripMenuItem"
        Me.ReportesToolStripMenuItem.Size = New System.Drawing.Size(91, 23)
        Me.ReportesToolStripMenuItem.Text = "&Reportes"
        'ToolStripSeparator7
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(149, 6)
        'CatálogosToolStripMenuItem
        Me.CatálogosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.RepInsumosToolStripMenuItem1, Me.RepClientesToolStripMenuItem1, Me.RepAgentesToolStripMenuItem1, Me.ToolStripMenuItem4, Me.RepAlmacenesToolStripMenuItem1, Me.RepCiudadesToolStripMenuItem1, Me.RepTablasDeIvaToolStripMenuItem1, Me.ToolStripMenuItem8, Me.RepGruposToolStripMenuItem1, Me.RepSeleccionesToolStripMenuItem1, Me.RepAgrupacionesToolStripMenuItem1, Me.RepServiciosToolStripMenuItem, Me.ToolStripSeparator4})
        Me.CatálogosToolStripMenuItem.Image = CType(resources.GetObject("CatálogosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CatálogosToolStripMenuItem.Name = "CatálogosToolStripMenuItem"
        Me.CatálogosToolStripMenuItem.Size = New System.Drawing.Size(152, 24)
        Me.CatálogosToolStripMenuItem.Text = "C&atálogos"
        'ToolStripMenuItem9
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(158, 6)
        'RepInsumosToolStripMenuItem1
        Me.RepInsumosToolStripMenuItem1.Image = CType(resources.GetObject("RepInsumosToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepInsumosToolStripMenuItem1.Name = "RepInsumosToolStripMenuItem1"
        Me.RepInsumosToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepInsumosToolStripMenuItem1.Text = "&Insumos"
        'RepClientesToolStripMenuItem1
        Me.RepClientesToolStripMenuItem1.Image = CType(resources.GetObject("RepClientesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepClientesToolStripMenuItem1.Name = "RepClientesToolStripMenuItem1"
        Me.RepClientesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepClientesToolStripMenuItem1.Text = "&Clientes"
        'RepAgentesToolStripMenuItem1
        Me.RepAgentesToolStripMenuItem1.Image = CType(resources.GetObject("RepAgentesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepAgentesToolStripMenuItem1.Name = "RepAgentesToolStripMenuItem1"
        Me.RepAgentesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepAgentesToolStripMenuItem1.Text = "A&gentes"
        'ToolStripMenuItem4
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(158, 6)
        'RepAlmacenesToolStripMenuItem1
        Me.RepAlmacenesToolStripMenuItem1.Image = CType(resources.GetObject("RepAlmacenesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepAlmacenesToolStripMenuItem1.Name = "RepAlmacenesToolStripMenuItem1"
        Me.RepAlmacenesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepAlmacenesToolStripMenuItem1.Text = "&Almacenes"
        'RepCiudadesToolStripMenuItem1
        Me.RepCiudadesToolStripMenuItem1.Image = CType(resources.GetObject("RepCiudadesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepCiudadesToolStripMenuItem1.Name = "RepCiudadesToolStripMenuItem1"
        Me.RepCiudadesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepCiudadesToolStripMenuItem1.Text = "&Ciudades"
        'RepTablasDeIvaToolStripMenuItem1
        Me.RepTablasDeIvaToolStripMenuItem1.Image = CType(resources.GetObject("RepTablasDeIvaToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepTablasDeIvaToolStripMenuItem1.Name = "RepTablasDeIvaToolStripMenuItem1"
        Me.RepTablasDeIvaToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepTablasDeIvaToolStripMenuItem1.Text = "&Tablas de iva"
        'ToolStripMenuItem8
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(158, 6)
        'RepGruposToolStripMenuItem1
        Me.RepGruposToolStripMenuItem1.Image = CType(resources.GetObject("RepGruposToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepGruposToolStripMenuItem1.Name = "RepGruposToolStripMenuItem1"
        Me.RepGruposToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepGruposToolStripMenuItem1.Text = "&Grupos"
        'RepSeleccionesToolStripMenuItem1
        Me.RepSeleccionesToolStripMenuItem1.Image = CType(resources.GetObject("RepSeleccionesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepSeleccionesToolStripMenuItem1.Name = "RepSeleccionesToolStripMenuItem1"
        Me.RepSeleccionesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepSeleccionesToolStripMenuItem1.Text = "&Selecciones"
        'RepAgrupacionesToolStripMenuItem1
        Me.RepAgrupacionesToolStripMenuItem1.Image = CType(resources.GetObject("RepAgrupacionesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepAgrupacionesToolStripMenuItem1.Name = "RepAgrupacionesToolStripMenuItem1"
        Me.RepAgrupacionesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepAgrupacionesToolStripMenuItem1.Text = "Ag&rupaciones"
        Me.RepServiciosToolStripMenuItem.Name = "RepServiciosToolStripMenuItem"
        Me.RepServiciosToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.RepServiciosToolStripMenuItem.Text = "Ser&vicios"
        'ToolStripSeparator4
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(158, 6)
        'ToolStripMenuItem2
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(149, 6)
        'RepFacturasToolStripMenuItem1
        Me.RepFacturasToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RepPorImporteToolStripMenuItem, Me.RepPorFechaToolStripMenuItem, Me.RepPorClienteToolStripMenuItem, Me.RepPorInsumoToolStripMenuItem, Me.RepPorAgenteToolStripMenuItem, Me.RepPorDocumentoToolStripMenuItem, Me.ToolStripMenuItem10, Me.ConcentradoToolStripMenuItem, Me.AnualToolStripMenuItem, Me.ToolStripMenuItem12, Me.RepClientesPorInsumoToolStripMenuItem, Me.RepInsumosPorClienteToolStripMenuItem, Me.ToolStripMenuItem13, Me.RepClientesPorAgenteToolStripMenuItem, Me.RepCostoDeVentasToolStripMenuItem, Me.RepFacturasYCostoToolStripMenuItem})
        Me.RepFacturasToolStripMenuItem1.Image = CType(resources.GetObject("RepFacturasToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepFacturasToolStripMenuItem1.Name = "RepFacturasToolStripMenuItem1"
        Me.RepFacturasToolStripMenuItem1.Size = New System.Drawing.Size(152, 24)
        Me.RepFacturasToolStripMenuItem1.Text = "&Facturas"
        'RepPorImporteToolStripMenuItem
        Me.RepPorImporteToolStripMenuItem.Image = CType(resources.GetObject("RepPorImporteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepPorImporteToolStripMenuItem.Name = "RepPorImporteToolStripMenuItem"
        Me.RepPorImporteToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.RepPorImporteToolStripMenuItem.Text = "Por &Importe"
        'RepPorFechaToolStripMenuItem
        Me.RepPorFechaToolStripMenuItem.Image = CType(resources.GetObject("RepPorFechaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepPorFechaToolStripMenuItem.Name = "RepPorFechaToolStripMenuItem"
        Me.RepPorFechaToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.RepPorFechaToolStripMenuItem.Text = "Por &Fecha"
        'RepPorClienteToolStripMenuItem
        Me.RepPorClienteToolStripMenuItem.Image = CType(resources.GetObject("RepPorClienteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepPorClienteToolStripMenuItem.Name = "RepPorClienteToolStripMenuItem"
        Me.RepPorClienteToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.RepPorClienteToolStripMenuItem.Text = "Por &Cliente"
        'RepPorInsumoToolStripMenuItem
        Me.RepPorInsumoToolStripMenuItem.Image = CType(resources.GetObject("RepPorInsumoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepPorInsumoToolStripMenuItem.Name = "RepPorInsumoToolStripMenuItem"
        Me.RepPorInsumoToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.RepPorInsumoToolStripMenuItem.Text = "Por I&nsumo"
        'RepPorAgenteToolStripMenuItem
        Me.RepPorAgenteToolStripMenuItem.Image = CType(resources.GetObject("RepPorAgenteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepPorAgenteToolStripMenuItem.Name = "RepPorAgenteToolStripMenuItem"
        Me.RepPorAgenteToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.RepPorAgenteToolStripMenuItem.Text = "Por A&gente"
        'RepPorDocumentoToolStripMenuItem
        Me.RepPorDocumentoToolStripMenuItem.Image = CType(resources.GetObject("RepPorDocumentoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepPorDocumentoToolStripMenuItem.Name = "RepPorDocumentoToolStripMenuItem"
        Me.RepPorDocumentoToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.RepPorDocumentoToolStripMenuItem.Text = "Por F&actura"
        'ToolStripMenuItem10
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(198, 6)
        'ConcentradoToolStripMenuItem
        Me.ConcentradoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RepConPorGrupoToolStripMenuItem, Me.RepConPorClasificaciónToolStripMenuItem, Me.RepConPorTipoDeIvaToolStripMenuItem})
        Me.ConcentradoToolStripMenuItem.Image = CType(resources.GetObject("ConcentradoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConcentradoToolStripMenuItem.Name = "ConcentradoToolStripMenuItem"
        Me.ConcentradoToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.ConcentradoToolStripMenuItem.Text = "&Concentrado"
        'RepConPorGrupoToolStripMenuItem
        Me.RepConPorGrupoToolStripMenuItem.Image = CType(resources.GetObject("RepConPorGrupoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepConPorGrupoToolStripMenuItem.Name = "RepConPorGrupoToolStripMenuItem"
        Me.RepConPorGrupoToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.RepConPorGrupoToolStripMenuItem.Text = "Por &Grupo"
        'RepConPorClasificaciónToolStripMenuItem
        Me.RepConPorClasificaciónToolStripMenuItem.Image = CType(resources.GetObject("RepConPorClasificaciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepConPorClasificaciónToolStripMenuItem.Name = "RepConPorClasificaciónToolStripMenuItem"
        Me.RepConPorClasificaciónToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.RepConPorClasificaciónToolStripMenuItem.Text = "Por &Clasificación"
        'RepConPorTipoDeIvaToolStripMenuItem
        Me.RepConPorTipoDeIvaToolStripMenuItem.Image = CType(resources.GetObject("RepConPorTipoDeIvaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepConPorTipoDeIvaToolStripMenuItem.Name = "RepConPorTipoDeIvaToolStripMenuItem"
        Me.RepConPorTipoDeIvaToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.RepConPorTipoDeIvaToolStripMenuItem.Text = "Por &Tipo de Iva"
        'AnualToolStripMenuItem
        Me.AnualToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RepAnuPorClienteToolStripMenuItem1, Me.RepAnuPorInsumoToolStripMenuItem1, Me.RepAnuPorAgenteToolStripMenuItem, Me.RepAnuPorGrupoToolStripMenuItem1, Me.RepAnuPorTiponToolStripMenuItem1})
        Me.AnualToolStripMenuItem.Image = CType(resources.GetObject("AnualToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualToolStripMenuItem.Name = "AnualToolStripMenuItem"
        Me.AnualToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.AnualToolStripMenuItem.Text = "An&ual"
        'RepAnuPorClienteToolStripMenuItem1
        Me.RepAnuPorClienteToolStripMenuItem1.Image = CType(resources.GetObject("RepAnuPorClienteToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepAnuPorClienteToolStripMenuItem1.Name = "RepAnuPorClienteToolStripMenuItem1"
        Me.RepAnuPorClienteToolStripMenuItem1.Size = New System.Drawing.Size(152, 24)
        Me.RepAnuPorClienteToolStripMenuItem1.Text = "Por &Cliente"
        'RepAnuPorInsumoToolStripMenuItem1
        Me.RepAnuPorInsumoToolStripMenuItem1.Image = CType(resources.GetObject("RepAnuPorInsumoToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepAnuPorInsumoToolStripMenuItem1.Name = "RepAnuPorInsumoToolStripMenuItem1"
        Me.RepAnuPorInsumoToolStripMenuItem1.Size = New System.Drawing.Size(152, 24)
        Me.RepAnuPorInsumoToolStripMenuItem1.Text = "Por &Insumo"
        'RepAnuPorAgenteToolStripMenuItem
        Me.RepAnuPorAgenteToolStripMenuItem.Image = CType(resources.GetObject("RepAnuPorAgenteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepAnuPorAgenteToolStripMenuItem.Name = "RepAnuPorAgenteToolStripMenuItem"
        Me.RepAnuPorAgenteToolStripMenuItem.Size = New System.Drawing.Size(152, 24)
        Me.RepAnuPorAgenteToolStripMenuItem.Text = "Por &Agente"
        'RepAnuPorGrupoToolStripMenuItem1
        Me.RepAnuPorGrupoToolStripMenuItem1.Image = CType(resources.GetObject("RepAnuPorGrupoToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepAnuPorGrupoToolStripMenuItem1.Name = "RepAnuPorGrupoToolStripMenuItem1"
        Me.RepAnuPorGrupoToolStripMenuItem1.Size = New System.Drawing.Size(152, 24)
        Me.RepAnuPorGrupoToolStripMenuItem1.Text = "Por &Grupo"
        'RepAnuPorTiponToolStripMenuItem1
        Me.RepAnuPorTiponToolStripMenuItem1.Image = CType(resources.GetObject("RepAnuPorTiponToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepAnuPorTiponToolStripMenuItem1.Name = "RepAnuPorTiponToolStripMenuItem1"
        Me.RepAnuPorTiponToolStripMenuItem1.Size = New System.Drawing.Size(152, 24)
        Me.RepAnuPorTiponToolStripMenuItem1.Text = "Por &Tipo"
        'ToolStripMenuItem12
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(198, 6)
        'RepClientesPorInsumoToolStripMenuItem
        Me.RepClientesPorInsumoToolStripMenuItem.Image = CType(resources.GetObject("RepClientesPorInsumoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepClientesPorInsumoToolStripMenuItem.Name = "RepClientesPorInsumoToolStripMenuItem"
        Me.RepClientesPorInsumoToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.RepClientesPorInsumoToolStripMenuItem.Text = "C&lientes por Insumo"
        'RepInsumosPorClienteToolStripMenuItem
        Me.RepInsumosPorClienteToolStripMenuItem.Image = CType(resources.GetObject("RepInsumosPorClienteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepInsumosPorClienteToolStripMenuItem.Name = "RepInsumosPorClienteToolStripMenuItem"
        Me.RepInsumosPorClienteToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.RepInsumosPorClienteToolStripMenuItem.Text = "In&sumos por Cliente"
        'ToolStripMenuItem13
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(198, 6)
        'RepClientesPorAgenteToolStripMenuItem
        Me.RepClientesPorAgenteToolStripMenuItem.Image = CType(resources.GetObject("RepClientesPorAgenteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepClientesPorAgenteToolStripMenuItem.Name = "RepClientesPorAgenteToolStripMenuItem"
        Me.RepClientesPorAgenteToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.RepClientesPorAgenteToolStripMenuItem.Text = "Clientes por A&gente"
        'RepCostoDeVentasToolStripMenuItem
        Me.RepCostoDeVentasToolStripMenuItem.Image = CType(resources.GetObject("RepCostoDeVentasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepCostoDeVentasToolStripMenuItem.Name = "RepCostoDeVentasToolStripMenuItem"
        Me.RepCostoDeVentasToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.RepCostoDeVentasToolStripMenuItem.Text = "C&osto de ventas"
        'RepFacturasYCostoToolStripMenuItem
        Me.RepFacturasYCostoToolStripMenuItem.Image = CType(resources.GetObject("RepFacturasYCostoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepFacturasYCostoToolStripMenuItem.Name = "RepFacturasYCostoToolStripMenuItem"
        Me.RepFacturasYCostoToolStripMenuItem.Size = New System.Drawing.Size(201, 24)
        Me.RepFacturasYCostoToolStripMenuItem.Text = "F&acturas y costo"
        'ToolStripMenuItem6
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(149, 6)
        'ConsultarToolStripMenuItem
        Me.ConsultarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RepConsFacturasToolStripMenuItem, Me.RepConsPresupuestosToolStripMenuItem, Me.RepConsPedimentosPedimentosToolStripMenuItem})
        Me.ConsultarToolStripMenuItem.Image = CType(resources.GetObject("ConsultarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConsultarToolStripMenuItem.Name = "ConsultarToolStripMenuItem"
        Me.ConsultarToolStripMenuItem.Size = New System.Drawing.Size(152, 24)
        Me.ConsultarToolStripMenuItem.Text = "C&onsultar"
        'RepConsFacturasToolStripMenuItem
        Me.RepConsFacturasToolStripMenuItem.Image = CType(resources.GetObject("RepConsFacturasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepConsFacturasToolStripMenuItem.Name = "RepConsFacturasToolStripMenuItem"
        Me.RepConsFacturasToolStripMenuItem.Size = New System.Drawing.Size(160, 24)
        Me.RepConsFacturasToolStripMenuItem.Text = "&Facturas"
        'RepConsPresupuestosToolStripMenuItem
        Me.RepConsPresupuestosToolStripMenuItem.Image = CType(resources.GetObject("RepConsPresupuestosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepConsPresupuestosToolStripMenuItem.Name = "RepConsPresupuestosToolStripMenuItem"
        Me.RepConsPresupuestosToolStripMenuItem.Size = New System.Drawing.Size(160, 24)
        Me.RepConsPresupuestosToolStripMenuItem.Text = "&Presupuestos"
        'RepConsPedimentosPedimentosToolStripMenuItem
        Me.RepConsPedimentosPedimentosToolStripMenuItem.Image = CType(resources.GetObject("RepConsPedimentosPedimentosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepConsPedimentosPedimentosToolStripMenuItem.Name = "RepConsPedimentosPedimentosToolStripMenuItem"
        Me.RepConsPedimentosPedimentosToolStripMenuItem.Size = New System.Drawing.Size(160, 24)
        Me.RepConsPedimentosPedimentosToolStripMenuItem.Text = "P&edimentos"
        'ToolStripMenuItem7
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(149, 6)
        'MantenimientoToolStripMenuItem
        Me.MantenimientoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem16, Me.ManParámetrosToolStripMenuItem, Me.DefinirToolStripMenuItem, Me.ToolStripMenuItem11, Me.ManCancelarFacturasToolStripMenuItem, Me.ToolStripMenuItem14, Me.ManConsultarSeguridadToolStripMenuItem, Me.ManBorrarSeguridadToolStripMenuItem, Me.ToolStripMenuItem15, Me.AuditoriaErpToolStripMenuItem, Me.ToolStripSeparator6, Me.ManFacturaciónElectrónicaToolStripMenuItem, Me.CorreoElectrónicoToolStripMenuItem, Me.ToolStripSeparator8, Me.ManCierreAnualToolStripMenuItem, Me.ToolStripSeparator9})
        Me.MantenimientoToolStripMenuItem.Image = CType(resources.GetObject("MantenimientoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MantenimientoToolStripMenuItem.Name = "MantenimientoToolStripMenuItem"
        Me.MantenimientoToolStripMenuItem.Size = New System.Drawing.Size(131, 23)
        Me.MantenimientoToolStripMenuItem.Text = "&Mantenimiento"
        'ToolStripMenuItem16
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(285, 6)
        'ManParámetrosToolStripMenuItem
        Me.ManParámetrosToolStripMenuItem.Image = CType(resources.GetObject("ManParámetrosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManParámetrosToolStripMenuItem.Name = "ManParámetrosToolStripMenuItem"
        Me.ManParámetrosToolStripMenuItem.Size = New System.Drawing.Size(288, 24)
        Me.ManParámetrosToolStripMenuItem.Text = "Parámetros"
        'DefinirToolStripMenuItem
        Me.DefinirToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator5, Me.ManPeríodoToolStripMenuItem, Me.ManMensajesToolStripMenuItem, Me.ManCuentasParaAplicaciónContableToolStripMenuItem, Me.ToolStripMenuItem17, Me.ManALtaDeZonasToolStripMenuItem, Me.ManAltaTablaXmlToolStripMenuItem, Me.AplicaciónContableToolStripMenuItem, Me.ToolStripMenuItem18, Me.AsignarToolStripMenuItem, Me.ToolStripMenuItem19})
        Me.DefinirToolStripMenuItem.Image = CType(resources.GetObject("DefinirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DefinirToolStripMenuItem.Name = "DefinirToolStripMenuItem"
        Me.DefinirToolStripMenuItem.Size = New System.Drawing.Size(288, 24)
        Me.DefinirToolStripMenuItem.Text = "&Definir"
        'ToolStripSeparator5
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(275, 6)
        'ManPeríodoToolStripMenuItem
        Me.ManPeríodoToolStripMenuItem.Image = CType(resources.GetObject("ManPeríodoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManPeríodoToolStripMenuItem.Name = "ManPeríodoToolStripMenuItem"
        Me.ManPeríodoToolStripMenuItem.Size = New System.Drawing.Size(278, 24)
        Me.ManPeríodoToolStripMenuItem.Text = "&Período"
        'ManMensajesToolStripMenuItem
        Me.ManMensajesToolStripMenuItem.Image = CType(resources.GetObject("ManMensajesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManMensajesToolStripMenuItem.Name = "ManMensajesToolStripMenuItem"
        Me.ManMensajesToolStripMenuItem.Size = New System.Drawing.Size(278, 24)
        Me.ManMensajesToolStripMenuItem.Text = "&Mensajes"
        'ManCuentasParaAplicaciónContableToolStripMenuItem
        Me.ManCuentasParaAplicaciónContableToolStripMenuItem.Image = CType(resources.GetObject("ManCuentasParaAplicaciónContableToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManCuentasParaAplicaciónContableToolStripMenuItem.Name = "ManCuentasParaAplicaciónContableToolStripMenuItem"
        Me.ManCuentasParaAplicaciónContableToolStripMenuItem.Size = New System.Drawing.Size(278, 24)
        Me.ManCuentasParaAplicaciónContableToolStripMenuItem.Text = "&Cuentas para aplicación contable"
        'ToolStripMenuItem17
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(275, 6)
        'ManALtaDeZonasToolStripMenuItem
        Me.ManALtaDeZonasToolStripMenuItem.Image = CType(resources.GetObject("ManALtaDeZonasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManALtaDeZonasToolStripMenuItem.Name = "ManALtaDeZonasToolStripMenuItem"
        Me.ManALtaDeZonasToolStripMenuItem.Size = New System.Drawing.Size(278, 24)
        Me.ManALtaDeZonasToolStripMenuItem.Text = "&Alta de zonas"
        Me.ManAltaTablaXmlToolStripMenuItem.Name = "ManAltaTablaXmlToolStripMenuItem"
        Me.ManAltaTablaXmlToolStripMenuItem.Size = New System.Drawing.Size(278, 24)
        Me.ManAltaTablaXmlToolStripMenuItem.Text = "Alta tabla de referencia &XML"
        'AplicaciónContableToolStripMenuItem
        Me.AplicaciónContableToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem, Me.ManAsignarGrupoAInsumosToolStripMenuItem, Me.ManDefinirTablaParaAplicaciónContableToolStripMenuItem})
        Me.AplicaciónContableToolStripMenuItem.Image = CType(resources.GetObject("AplicaciónContableToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AplicaciónContableToolStripMenuItem.Name = "AplicaciónContableToolStripMenuItem"
        Me.AplicaciónContableToolStripMenuItem.Size = New System.Drawing.Size(278, 24)
        Me.AplicaciónContableToolStripMenuItem.Text = "Ap&licación Contable"
        'ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem
        Me.ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem.Image = CType(resources.GetObject("ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem.Name = "ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem"
        Me.ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem.Size = New System.Drawing.Size(314, 24)
        Me.ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem.Text = "Alta de &Grupos para Póliza de Ingresos"
        'ManAsignarGrupoAInsumosToolStripMenuItem
        Me.ManAsignarGrupoAInsumosToolStripMenuItem.Image = CType(resources.GetObject("ManAsignarGrupoAInsumosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManAsignarGrupoAInsumosToolStripMenuItem.Name = "ManAsignarGrupoAInsumosToolStripMenuItem"
        Me.ManAsignarGrupoAInsumosToolStripMenuItem.Size = New System.Drawing.Size(314, 24)
        Me.ManAsignarGrupoAInsumosToolStripMenuItem.Text = "&Asignar Grupo a Insumos"
        'ManDefinirTablaParaAplicaciónContableToolStripMenuItem
        Me.ManDefinirTablaParaAplicaciónContableToolStripMenuItem.Image = CType(resources.GetObject("ManDefinirTablaParaAplicaciónContableToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManDefinirTablaParaAplicaciónContableToolStripMenuItem.Name = "ManDefinirTablaParaAplicaciónContableToolStripMenuItem"
        Me.ManDefinirTablaParaAplicaciónContableToolStripMenuItem.Size = New System.Drawing.Size(314, 24)
        Me.ManDefinirTablaParaAplicaciónContableToolStripMenuItem.Text = "&Definir Tabla para Aplicación Contable"
        'ToolStripMenuItem18
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(275, 6)
        'AsignarToolStripMenuItem
        Me.AsignarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManGrupoAInsumosToolStripMenuItem, Me.ManSeleccionesAInsumosToolStripMenuItem, Me.ManCostoDeVentaToolStripMenuItem})
        Me.AsignarToolStripMenuItem.Image = CType(resources.GetObject("AsignarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AsignarToolStripMenuItem.Name = "AsignarToolStripMenuItem"
        Me.AsignarToolStripMenuItem.Size = New System.Drawing.Size(278, 24)
        Me.AsignarToolStripMenuItem.Text = "Asi&gnar"
        'ManGrupoAInsumosToolStripMenuItem
        Me.ManGrupoAInsumosToolStripMenuItem.Image = CType(resources.GetObject("ManGrupoAInsumosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManGrupoAInsumosToolStripMenuItem.Name = "ManGrupoAInsumosToolStripMenuItem"
        Me.ManGrupoAInsumosToolStripMenuItem.Size = New System.Drawing.Size(213, 24)
        Me.ManGrupoAInsumosToolStripMenuItem.Text = "&Grupo a Insumos"
        'ManSeleccionesAInsumosToolStripMenuItem
        Me.ManSeleccionesAInsumosToolStripMenuItem.Image = CType(resources.GetObject("ManSeleccionesAInsumosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManSeleccionesAInsumosToolStripMenuItem.Name = "ManSeleccionesAInsumosToolStripMenuItem"
        Me.ManSeleccionesAInsumosToolStripMenuItem.Size = New System.Drawing.Size(213, 24)
        Me.ManSeleccionesAInsumosToolStripMenuItem.Text = "&Selecciones a Insumos"
        Me.ManCostoDeVentaToolStripMenuItem.Name = "ManCostoDeVentaToolStripMenuItem"
        Me.ManCostoDeVentaToolStripMenuItem.Size = New System.Drawing.Size(213, 24)
        Me.ManCostoDeVentaToolStripMenuItem.Text = "Para &Costo de Venta"
        'ToolStripMenuItem19
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(275, 6)
        'ToolStripMenuItem11
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(285, 6)
        'ManCancelarFacturasToolStripMenuItem
        Me.ManCancelarFacturasToolStripMenuItem.Image = CType(resources.GetObject("ManCancelarFacturasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManCancelarFacturasToolStripMenuItem.Name = "ManCancelarFacturasToolStripMenuItem"
        Me.ManCancelarFacturasToolStripMenuItem.Size = New System.Drawing.Size(288, 24)
        Me.ManCancelarFacturasToolStripMenuItem.Text = "&Cancelar facturas y notas de venta"
        'ToolStripMenuItem14
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(285, 6)
        'ManConsultarSeguridadToolStripMenuItem
        Me.ManConsultarSeguridadToolStripMenuItem.Image = CType(resources.GetObject("ManConsultarSeguridadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManConsultarSeguridadToolStripMenuItem.Name = "ManConsultarSeguridadToolStripMenuItem"
        Me.ManConsultarSeguridadToolStripMenuItem.Size = New System.Drawing.Size(288, 24)
        Me.ManConsultarSeguridadToolStripMenuItem.Text = "&Consultar Seguridad"
        'ManBorrarSeguridadToolStripMenuItem
        Me.ManBorrarSeguridadToolStripMenuItem.Image = CType(resources.GetObject("ManBorrarSeguridadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManBorrarSeguridadToolStripMenuItem.Name = "ManBorrarSeguridadToolStripMenuItem"
        Me.ManBorrarSeguridadToolStripMenuItem.Size = New System.Drawing.Size(288, 24)
        Me.ManBorrarSeguridadToolStripMenuItem.Text = "Borrar &Seguridad"
        'ToolStripMenuItem15
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(285, 6)
        'AuditoriaErpToolStripMenuItem
        Me.AuditoriaErpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManAuditoríaFacCxCToolStripMenuItem, Me.ManAuditoríaFACCNTToolStripMenuItem})
        Me.AuditoriaErpToolStripMenuItem.Image = CType(resources.GetObject("AuditoriaErpToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AuditoriaErpToolStripMenuItem.Name = "AuditoriaErpToolStripMenuItem"
        Me.AuditoriaErpToolStripMenuItem.Size = New System.Drawing.Size(288, 24)
        Me.AuditoriaErpToolStripMenuItem.Text = "&Auditoria Erp"
        'ManAuditoríaFacCxCToolStripMenuItem
        Me.ManAuditoríaFacCxCToolStripMenuItem.Image = CType(resources.GetObject("ManAuditoríaFacCxCToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManAuditoríaFacCxCToolStripMenuItem.Name = "ManAuditoríaFacCxCToolStripMenuItem"
        Me.ManAuditoríaFacCxCToolStripMenuItem.Size = New System.Drawing.Size(194, 24)
        Me.ManAuditoríaFacCxCToolStripMenuItem.Text = "&Auditoría FAC-CXC"
        'ManAuditoríaFACCNTToolStripMenuItem
        Me.ManAuditoríaFACCNTToolStripMenuItem.Image = CType(resources.GetObject("ManAuditoríaFACCNTToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManAuditoríaFACCNTToolStripMenuItem.Name = "ManAuditoríaFACCNTToolStripMenuItem"
        Me.ManAuditoríaFACCNTToolStripMenuItem.Size = New System.Drawing.Size(194, 24)
        Me.ManAuditoríaFACCNTToolStripMenuItem.Text = "A&uditoría FAC-CNT"
        'ToolStripSeparator6
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(285, 6)
        'ManFacturaciónElectrónicaToolStripMenuItem
        Me.ManFacturaciónElectrónicaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManDatosgeneralesToolStripMenuItem, Me.ManAltadeFoliosToolStripMenuItem, Me.ManInformeMensualDeComprobantesEmitidosToolStripMenuItem, Me.ManValidarComprobanteFiscalDigitalSATToolStripMenuItem, Me.ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem})
        Me.ManFacturaciónElectrónicaToolStripMenuItem.Image = CType(resources.GetObject("ManFacturaciónElectrónicaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManFacturaciónElectrónicaToolStripMenuItem.Name = "ManFacturaciónElectrónicaToolStripMenuItem"
        Me.ManFacturaciónElectrónicaToolStripMenuItem.Size = New System.Drawing.Size(288, 24)
        Me.ManFacturaciónElectrónicaToolStripMenuItem.Text = "&Facturación Electrónica"
        'ManDatosgeneralesToolStripMenuItem
        Me.ManDatosgeneralesToolStripMenuItem.Image = CType(resources.GetObject("ManDatosgeneralesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManDatosgeneralesToolStripMenuItem.Name = "ManDatosgeneralesToolStripMenuItem"
        Me.ManDatosgeneralesToolStripMenuItem.Size = New System.Drawing.Size(348, 24)
        Me.ManDatosgeneralesToolStripMenuItem.Text = "&Datos generales"
        'ManAltadeFoliosToolStripMenuItem
        Me.ManAltadeFoliosToolStripMenuItem.Image = CType(resources.GetObject("ManAltadeFoliosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManAltadeFoliosToolStripMenuItem.Name = "ManAltadeFoliosToolStripMenuItem"
        Me.ManAltadeFoliosToolStripMenuItem.Size = New System.Drawing.Size(348, 24)
        Me.ManAltadeFoliosToolStripMenuItem.Text = "&Altade folios"
        'ManInformeMensualDeComprobantesEmitidosToolStripMenuItem
        Me.ManInformeMensualDeComprobantesEmitidosToolStripMenuItem.Image = CType(resources.GetObject("ManInformeMensualDeComprobantesEmitidosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManInformeMensualDeComprobantesEmitidosToolStripMenuItem.Name = "ManInformeMensualDeComprobantesEmitidosToolStripMenuItem"
        Me.ManInformeMensualDeComprobantesEmitidosToolStripMenuItem.Size = New System.Drawing.Size(348, 24)
        Me.ManInformeMensualDeComprobantesEmitidosToolStripMenuItem.Text = "&Informe mensual de comprobantes emitidos"
        'ManValidarComprobanteFiscalDigitalSATToolStripMenuItem
        Me.ManValidarComprobanteFiscalDigitalSATToolStripMenuItem.Image = CType(resources.GetObject("ManValidarComprobanteFiscalDigitalSATToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManValidarComprobanteFiscalDigitalSATToolStripMenuItem.Name = "ManValidarComprobanteFiscalDigitalSATToolStripMenuItem"
        Me.ManValidarComprobanteFiscalDigitalSATToolStripMenuItem.Size = New System.Drawing.Size(348, 24)
        Me.ManValidarComprobanteFiscalDigitalSATToolStripMenuItem.Text = "&Validar comprobante fiscal digital - SAT"
        'ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem
        Me.ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem.Image = CType(resources.GetObject("ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem.Name = "ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem"
        Me.ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem.Size = New System.Drawing.Size(348, 24)
        Me.ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem.Text = "&Solicitar folios y enviar IMCE al SAT"
        'CorreoElectrónicoToolStripMenuItem
        Me.CorreoElectrónicoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem, Me.ManReEnviarDocumentosAClientesToolStripMenuItem, Me.ManConsultarCorreosEnviadosToolStripMenuItem})
        Me.CorreoElectrónicoToolStripMenuItem.Image = CType(resources.GetObject("CorreoElectrónicoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CorreoElectrónicoToolStripMenuItem.Name = "CorreoElectrónicoToolStripMenuItem"
        Me.CorreoElectrónicoToolStripMenuItem.Size = New System.Drawing.Size(288, 24)
        Me.CorreoElectrónicoToolStripMenuItem.Text = "Correo &Electrónico"
        'ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem
        Me.ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem.Image = CType(resources.GetObject("ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem.Name = "ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem"
        Me.ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem.Size = New System.Drawing.Size(324, 24)
        Me.ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem.Text = "&Alta de servidor Smtp, Emisor y Mensaje"
        'ManReEnviarDocumentosAClientesToolStripMenuItem
        Me.ManReEnviarDocumentosAClientesToolStripMenuItem.Image = CType(resources.GetObject("ManReEnviarDocumentosAClientesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManReEnviarDocumentosAClientesToolStripMenuItem.Name = "ManReEnviarDocumentosAClientesToolStripMenuItem"
        Me.ManReEnviarDocumentosAClientesToolStripMenuItem.Size = New System.Drawing.Size(324, 24)
        Me.ManReEnviarDocumentosAClientesToolStripMenuItem.Text = "&ReEnviar documentos a clientes"
        'ManConsultarCorreosEnviadosToolStripMenuItem
        Me.ManConsultarCorreosEnviadosToolStripMenuItem.Image = CType(resources.GetObject("ManConsultarCorreosEnviadosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManConsultarCorreosEnviadosToolStripMenuItem.Name = "ManConsultarCorreosEnviadosToolStripMenuItem"
        Me.ManConsultarCorreosEnviadosToolStripMenuItem.Size = New System.Drawing.Size(324, 24)
        Me.ManConsultarCorreosEnviadosToolStripMenuItem.Text = "&Consultar correos enviados"
        'ToolStripSeparator8
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(285, 6)
        'ManCierreAnualToolStripMenuItem
        Me.ManCierreAnualToolStripMenuItem.Image = CType(resources.GetObject("ManCierreAnualToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManCierreAnualToolStripMenuItem.Name = "ManCierreAnualToolStripMenuItem"
        Me.ManCierreAnualToolStripMenuItem.Size = New System.Drawing.Size(288, 24)
        Me.ManCierreAnualToolStripMenuItem.Text = "Cierre A&nual"
        'ToolStripSeparator9
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(285, 6)
        'ACercaDeToolStripMenuItem
        Me.ACercaDeToolStripMenuItem.Image = CType(resources.GetObject("ACercaDeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ACercaDeToolStripMenuItem.Name = "ACercaDeToolStripMenuItem"
        Me.ACercaDeToolStripMenuItem.Size = New System.Drawing.Size(158, 23)
        Me.ACercaDeToolStripMenuItem.Text = "A&cerca De               "
        'OpcionesToolStripMenuItem
        Me.OpcionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FacturarToolStripMenuItem, Me.PeríodoToolStripMenuItem1, Me.CalculadoraToolStripMenuItem, Me.ManualToolStripMenuItem})
        Me.OpcionesToolStripMenuItem.Image = CType(resources.GetObject("OpcionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpcionesToolStripMenuItem.Name = "OpcionesToolStripMenuItem"
        Me.OpcionesToolStripMenuItem.Size = New System.Drawing.Size(125, 23)
        Me.OpcionesToolStripMenuItem.Text = "Acceso &directo"
        'FacturarToolStripMenuItem
        Me.FacturarToolStripMenuItem.Image = CType(resources.GetObject("FacturarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FacturarToolStripMenuItem.Name = "FacturarToolStripMenuItem"
        Me.FacturarToolStripMenuItem.Size = New System.Drawing.Size(149, 24)
        Me.FacturarToolStripMenuItem.Text = "&Facturar"
        'PeríodoToolStripMenuItem1
        Me.PeríodoToolStripMenuItem1.Image = CType(resources.GetObject("PeríodoToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.PeríodoToolStripMenuItem1.Name = "PeríodoToolStripMenuItem1"
        Me.PeríodoToolStripMenuItem1.Size = New System.Drawing.Size(149, 24)
        Me.PeríodoToolStripMenuItem1.Text = "&Período"
        'CalculadoraToolStripMenuItem
        Me.CalculadoraToolStripMenuItem.Image = CType(resources.GetObject("CalculadoraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CalculadoraToolStripMenuItem.Name = "CalculadoraToolStripMenuItem"
        Me.CalculadoraToolStripMenuItem.Size = New System.Drawing.Size(149, 24)
        Me.CalculadoraToolStripMenuItem.Text = "&Calculadora"
        'ManualToolStripMenuItem
        Me.ManualToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualDeoperaciónToolStripMenuItem, Me.ManualDeactualizacionesToolStripMenuItem})
        Me.ManualToolStripMenuItem.Image = CType(resources.GetObject("ManualToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        Me.ManualToolStripMenuItem.Size = New System.Drawing.Size(149, 24)
        Me.ManualToolStripMenuItem.Text = "&Manuales"
        'ManualDeoperaciónToolStripMenuItem
        Me.ManualDeoperaciónToolStripMenuItem.Image = CType(resources.GetObject("ManualDeoperaciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeoperaciónToolStripMenuItem.Name = "ManualDeoperaciónToolStripMenuItem"
        Me.ManualDeoperaciónToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ManualDeoperaciónToolStripMenuItem.Text = "Manual del &usuario"
        'ManualDeactualizacionesToolStripMenuItem
        Me.ManualDeactualizacionesToolStripMenuItem.Image = CType(resources.GetObject("ManualDeactualizacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeactualizacionesToolStripMenuItem.Name = "ManualDeactualizacionesToolStripMenuItem"
        Me.ManualDeactualizacionesToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ManualDeactualizacionesToolStripMenuItem.Text = "Manual de &actualizaciones"
        'frmFac_MenuPrincipal
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(640, 596)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.picLogoM)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.cmbUsoCfdi)
        Me.Controls.Add(Me.cmbMetPag)
        Me.Controls.Add(Me.cmbForPag)
        Me.Controls.Add(Me.cmbRegFis)
        Me.Controls.Add(Me.picNet)
        Me.Controls.Add(Me.PicCfd)
        Me.Controls.Add(Me.PicFacEle)
        Me.Controls.Add(Me.lblMsgBDCxc)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.PicLogoF)
        Me.Controls.Add(Me.PicSierra)
        Me.Controls.Add(Me.sbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "frmFac_MenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Menú Principal"
        CType(Me.PicCfd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFacEle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
