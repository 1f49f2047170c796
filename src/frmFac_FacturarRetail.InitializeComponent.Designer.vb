Partial Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar utilizando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_FacturarRetail))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.txtCan = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.mnuAltIns = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuConAgr = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuComent = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblUni = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtUni = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.lblCli = New System.Windows.Forms.Label
        Me.txtAlm = New System.Windows.Forms.TextBox
        Me.cmnuAlm = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.mnuAltAlm = New System.Windows.Forms.MenuItem
        Me.lblAlm = New System.Windows.Forms.Label
        Me.chkIva = New System.Windows.Forms.CheckBox
        Me.radD = New System.Windows.Forms.RadioButton
        Me.radP = New System.Windows.Forms.RadioButton
        Me.lblIva = New System.Windows.Forms.Label
        Me.lblPorIva = New System.Windows.Forms.Label
        Me.txtIva = New System.Windows.Forms.TextBox
        Me.txtTabIva = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.mnuAltIva = New System.Windows.Forms.MenuItem
        Me.txtFac = New ControlTextBoxString.clase_TextBoxString
        Me.cmnuCom = New System.Windows.Forms.ContextMenu
        Me.mnuConCom = New System.Windows.Forms.MenuItem
        Me.mnuConFacRes = New System.Windows.Forms.MenuItem
        Me.mnuConFacDet = New System.Windows.Forms.MenuItem
        Me.mnuModFacCom = New System.Windows.Forms.MenuItem
        Me.lblDom = New System.Windows.Forms.Label
        Me.lblCiu = New System.Windows.Forms.Label
        Me.grdCdx = New clase_DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.InsumoX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.DescX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.CanX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.UnidX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.UnitX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.ExtX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.IvaX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.btnLimpiar = New System.Windows.Forms.Button
        Me.lblReg = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.grdCdx2 = New clase_DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.CuentaX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.DescripcionX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.ConceptoX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.DebeX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.HaberX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.lblReg2 = New System.Windows.Forms.Label
        Me.lblHaber = New System.Windows.Forms.Label
        Me.lblDebe = New System.Windows.Forms.Label
        Me.txtTca = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbPre = New System.Windows.Forms.ComboBox
        Me.txtOrd = New System.Windows.Forms.TextBox
        Me.txtAge = New System.Windows.Forms.TextBox
        Me.cmnuAge = New System.Windows.Forms.ContextMenu
        Me.mnuConAge = New System.Windows.Forms.MenuItem
        Me.mnuAltAge = New System.Windows.Forms.MenuItem
        Me.radCon = New System.Windows.Forms.RadioButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtHoj = New System.Windows.Forms.TextBox
        Me.lblExiTit = New System.Windows.Forms.Label
        Me.lblExi = New System.Windows.Forms.Label
        Me.lblOc = New System.Windows.Forms.Label
        Me.lblIns = New System.Windows.Forms.TextBox
        Me.cmnuPed = New System.Windows.Forms.ContextMenu
        Me.mnuConSer = New System.Windows.Forms.MenuItem
        Me.mnuConPed = New System.Windows.Forms.MenuItem
        Me.txtCli = New System.Windows.Forms.TextBox
        Me.cmnuCli = New System.Windows.Forms.ContextMenu
        Me.mncCli = New System.Windows.Forms.MenuItem
        Me.mnuAltCli = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuNotVta = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuValRfc = New System.Windows.Forms.MenuItem
        Me.lblCarLin = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblMsgBDCxc = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblDescZon = New System.Windows.Forms.Label
        Me.lblZon = New System.Windows.Forms.Label
        Me.lblZn = New System.Windows.Forms.Label
        Me.chkDls = New System.Windows.Forms.CheckBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.lblDls = New System.Windows.Forms.Label
        Me.lblPrePen = New System.Windows.Forms.Label
        Me.cmnuPre = New System.Windows.Forms.ContextMenu
        Me.mnuConPre = New System.Windows.Forms.MenuItem
        Me.lblPre = New System.Windows.Forms.Label
        Me.lblHojPen = New System.Windows.Forms.Label
        Me.cmnuHojSer = New System.Windows.Forms.ContextMenu
        Me.mnuConHojSer = New System.Windows.Forms.MenuItem
        Me.lblHs = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtDsc = New System.Windows.Forms.TextBox
        Me.txtMsg = New System.Windows.Forms.TextBox
        Me.txtPed = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtFec = New System.Windows.Forms.TextBox
        Me.txtAdu = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.btnExhFacEle = New System.Windows.Forms.Button
        Me.lblFeSer = New System.Windows.Forms.Label
        Me.lblMail = New System.Windows.Forms.Label
        Me.lblCopia = New System.Windows.Forms.Label
        Me.PicFacEle = New System.Windows.Forms.PictureBox
        Me.lblFolIni = New System.Windows.Forms.Label
        Me.fraFe = New System.Windows.Forms.GroupBox
        Me.lblCad = New System.Windows.Forms.Label
        Me.lblCer = New System.Windows.Forms.Label
        Me.lblAnoApr = New System.Windows.Forms.Label
        Me.lblNumApr = New System.Windows.Forms.Label
        Me.lblFolFin = New System.Windows.Forms.Label
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.lblAut = New System.Windows.Forms.Label
        Me.chkXml = New System.Windows.Forms.CheckBox
        Me.chkPdf = New System.Windows.Forms.CheckBox
        Me.chkRfc = New System.Windows.Forms.CheckBox
        Me.lblRfc = New System.Windows.Forms.Label
        Me.lblFolVta = New System.Windows.Forms.Label
        Me.cmsConFolVta = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConFolVta = New System.Windows.Forms.ToolStripMenuItem
        Me.lblVta = New System.Windows.Forms.Label
        Me.txtDesCxc = New System.Windows.Forms.TextBox
        Me.txtUpc = New System.Windows.Forms.TextBox
        Me.cmsIns = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnsConIns = New System.Windows.Forms.ToolStripMenuItem
        Me.mnsAltIns = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.cmsConAgr = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnsCom = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.chkUpc = New System.Windows.Forms.CheckBox
        Me.lblSalDisp = New System.Windows.Forms.Label
        Me.cmsSaldoDisp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarSaldoActualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblDemo = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtTipIns = New System.Windows.Forms.TextBox
        Me.btnImpTkt = New System.Windows.Forms.Button
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtCtaPag = New System.Windows.Forms.TextBox
        Me.cmbMetPag = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmbForPag = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.cmbRegFis = New System.Windows.Forms.ComboBox
        Me.radCre = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lblTitTotal = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.fraOc = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.fraConCre = New System.Windows.Forms.GroupBox
        Me.fraOrAgeOrd = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.fraPre = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.fraTipCam = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.fraIva = New System.Windows.Forms.GroupBox
        Me.fraTipo = New System.Windows.Forms.GroupBox
        Me.fraTabIva = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.fraMon = New System.Windows.Forms.GroupBox
        Me.FraPenFac = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.fraFacEle = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.lblTot = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblSub = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.lblMon = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblImporteTexto = New System.Windows.Forms.Label
        Me.fraPoliza = New System.Windows.Forms.GroupBox
        Me.fraPoliza2 = New System.Windows.Forms.GroupBox
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip3 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraDls = New System.Windows.Forms.GroupBox
        Me.picCfd = New System.Windows.Forms.PictureBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevaFacturaToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ConsultarPdfStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.MasOpcionesToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.ValidarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ValidarcorreoElectrónicoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PortalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AyudaComoVerificarRfcEnSATToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.VerificarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EliminarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RegistrarDllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ValidarRfcEInformaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FacturaElectronicaToolStripButton1 = New System.Windows.Forms.ToolStripButton
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFacEle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFe.SuspendLayout()
        Me.cmsConFolVta.SuspendLayout()
        Me.cmsIns.SuspendLayout()
        Me.cmsSaldoDisp.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.fraOc.SuspendLayout()
        Me.fraConCre.SuspendLayout()
        Me.fraOrAgeOrd.SuspendLayout()
        Me.fraPre.SuspendLayout()
        Me.fraTipCam.SuspendLayout()
        Me.fraIva.SuspendLayout()
        Me.fraTipo.SuspendLayout()
        Me.fraTabIva.SuspendLayout()
        Me.fraMon.SuspendLayout()
        Me.FraPenFac.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.fraFacEle.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.fraPoliza.SuspendLayout()
        Me.fraPoliza2.SuspendLayout()
        Me.fraDls.SuspendLayout()
        CType(Me.picCfd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlToolBar
        '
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
        Me.imlToolBar.Images.SetKeyName(14, "logoSAT.jpg")
        Me.imlToolBar.Images.SetKeyName(15, "CFD.jpg")
        Me.imlToolBar.Images.SetKeyName(16, "{TEXT0.ICO")
        Me.imlToolBar.Images.SetKeyName(17, "MAIL01A.ICO")
        Me.imlToolBar.Images.SetKeyName(18, "Sat.ico")
        Me.imlToolBar.Images.SetKeyName(19, "pdf_review.gif")
        Me.imlToolBar.Images.SetKeyName(20, "Cfdi.jpg")
        Me.imlToolBar.Images.SetKeyName(21, "Internet.bmp")
        Me.imlToolBar.Images.SetKeyName(22, "INSTALL.BMP")
        Me.imlToolBar.Images.SetKeyName(23, "pdf.gif")
        Me.imlToolBar.Images.SetKeyName(24, "application2.gif")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'dtpFec
        '
        Me.dtpFec.Enabled = False
        Me.dtpFec.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(791, 45)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(105, 26)
        Me.dtpFec.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de Salida")
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(14, 228)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(24, 24)
        Me.btnBorrar.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar el registro")
        '
        'txtCan
        '
        Me.txtCan.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCan.Location = New System.Drawing.Point(598, 34)
        Me.txtCan.MaxLength = 12
        Me.txtCan.Name = "txtCan"
        Me.txtCan.Size = New System.Drawing.Size(63, 26)
        Me.txtCan.TabIndex = 4
        Me.txtCan.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCan, "Cantidad")
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label9.Location = New System.Drawing.Point(7, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 26)
        Me.Label9.TabIndex = 93
        Me.Label9.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label9, "Clave del insumo ")
        '
        'txtIns
        '
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.txtIns.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIns.Location = New System.Drawing.Point(23, 34)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(62, 26)
        Me.txtIns.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos")
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns, Me.mnuAltIns, Me.MenuItem1, Me.mnuConAgr, Me.MenuItem3, Me.mnuComent, Me.MenuItem5})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
        '
        'mnuAltIns
        '
        Me.mnuAltIns.Index = 1
        Me.mnuAltIns.Text = "&Alta de insumos"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'mnuConAgr
        '
        Me.mnuConAgr.Index = 3
        Me.mnuConAgr.Text = "Consultar a&grupaciones"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.Text = "-"
        '
        'mnuComent
        '
        Me.mnuComent.Index = 5
        Me.mnuComent.Text = "Co&mentario"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 6
        Me.MenuItem5.Text = "-"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(85, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(425, 26)
        Me.Label14.TabIndex = 94
        Me.Label14.Text = "Descripción del insumo"
        Me.ToolTip1.SetToolTip(Me.Label14, "Descripción del insumo")
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(598, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(63, 26)
        Me.Label17.TabIndex = 98
        Me.Label17.Text = "Cant"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label17, "Volúmen requerido en la receta")
        '
        'lblUni
        '
        Me.lblUni.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUni.Location = New System.Drawing.Point(661, 34)
        Me.lblUni.Name = "lblUni"
        Me.lblUni.Size = New System.Drawing.Size(68, 26)
        Me.lblUni.TabIndex = 3
        Me.lblUni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblUni, "Unidad de análisis")
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(661, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(68, 26)
        Me.Label26.TabIndex = 96
        Me.Label26.Text = "Unidad"
        Me.ToolTip1.SetToolTip(Me.Label26, "Unidad de análisis")
        '
        'txtUni
        '
        Me.txtUni.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUni.Location = New System.Drawing.Point(729, 34)
        Me.txtUni.MaxLength = 12
        Me.txtUni.Name = "txtUni"
        Me.txtUni.Size = New System.Drawing.Size(105, 26)
        Me.txtUni.TabIndex = 5
        Me.txtUni.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtUni, "Costo unitario")
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(729, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(105, 26)
        Me.Label27.TabIndex = 102
        Me.Label27.Text = "Unitario"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label27, "Volúmen requerido en la receta")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(888, 229)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar el registro")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Items.AddRange(New Object() {"Compra", "Entrada", "Nota credito", "Factura", "Salida", "Devolución", "Traspaso", "TraspasoE", "Venta", "Rendimiento", "RendimientoE", "Nota venta", "Prog Prod", "Prog Prod E"})
        Me.cmbTip.Location = New System.Drawing.Point(8, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(104, 21)
        Me.cmbTip.TabIndex = 0
        Me.cmbTip.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de documento")
        '
        'lblCli
        '
        Me.lblCli.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCli.Location = New System.Drawing.Point(134, 19)
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Size = New System.Drawing.Size(317, 26)
        Me.lblCli.TabIndex = 19
        Me.lblCli.Text = "EMPRESA EJEMPLO SA DE CV"
        Me.lblCli.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCli, "Nombre del proveedor")
        '
        'txtAlm
        '
        Me.txtAlm.ContextMenu = Me.cmnuAlm
        Me.txtAlm.Location = New System.Drawing.Point(101, 11)
        Me.txtAlm.MaxLength = 3
        Me.txtAlm.Name = "txtAlm"
        Me.txtAlm.Size = New System.Drawing.Size(13, 20)
        Me.txtAlm.TabIndex = 99
        Me.txtAlm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAlm, "Clic derecho para consultar almacenes")
        Me.txtAlm.Visible = False
        '
        'cmnuAlm
        '
        Me.cmnuAlm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAlm, Me.mnuAltAlm})
        '
        'mnuConAlm
        '
        Me.mnuConAlm.Index = 0
        Me.mnuConAlm.Text = "&Consultar almacenes"
        '
        'mnuAltAlm
        '
        Me.mnuAltAlm.Index = 1
        Me.mnuAltAlm.Text = "&Alta de almacenes"
        '
        'lblAlm
        '
        Me.lblAlm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAlm.Location = New System.Drawing.Point(111, 12)
        Me.lblAlm.Name = "lblAlm"
        Me.lblAlm.Size = New System.Drawing.Size(12, 20)
        Me.lblAlm.TabIndex = 15
        Me.lblAlm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAlm, "Nombre del almacen")
        Me.lblAlm.Visible = False
        '
        'chkIva
        '
        Me.chkIva.Location = New System.Drawing.Point(8, 24)
        Me.chkIva.Name = "chkIva"
        Me.chkIva.Size = New System.Drawing.Size(16, 16)
        Me.chkIva.TabIndex = 40
        Me.chkIva.TabStop = False
        Me.ToolTip1.SetToolTip(Me.chkIva, "Calcular el iva de acuerdo a la tabla asignada al insumo")
        '
        'radD
        '
        Me.radD.Location = New System.Drawing.Point(8, 28)
        Me.radD.Name = "radD"
        Me.radD.Size = New System.Drawing.Size(32, 16)
        Me.radD.TabIndex = 1
        Me.radD.Text = "D"
        Me.ToolTip1.SetToolTip(Me.radD, "Dólares")
        '
        'radP
        '
        Me.radP.Checked = True
        Me.radP.Location = New System.Drawing.Point(8, 11)
        Me.radP.Name = "radP"
        Me.radP.Size = New System.Drawing.Size(32, 16)
        Me.radP.TabIndex = 0
        Me.radP.TabStop = True
        Me.radP.Text = "P"
        Me.ToolTip1.SetToolTip(Me.radP, "Pesos")
        '
        'lblIva
        '
        Me.lblIva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIva.Location = New System.Drawing.Point(24, 24)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(48, 20)
        Me.lblIva.TabIndex = 41
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'lblPorIva
        '
        Me.lblPorIva.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPorIva.Location = New System.Drawing.Point(55, 36)
        Me.lblPorIva.Name = "lblPorIva"
        Me.lblPorIva.Size = New System.Drawing.Size(50, 26)
        Me.lblPorIva.TabIndex = 38
        Me.lblPorIva.Text = "16.00"
        Me.lblPorIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPorIva, "Porcentaje de iva")
        '
        'txtIva
        '
        Me.txtIva.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIva.Location = New System.Drawing.Point(141, 36)
        Me.txtIva.MaxLength = 12
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Size = New System.Drawing.Size(121, 26)
        Me.txtIva.TabIndex = 0
        Me.txtIva.Text = "9,999,999.99"
        Me.txtIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIva, "Iva")
        '
        'txtTabIva
        '
        Me.txtTabIva.ContextMenu = Me.cmnuIva
        Me.txtTabIva.Location = New System.Drawing.Point(8, 24)
        Me.txtTabIva.MaxLength = 1
        Me.txtTabIva.Name = "txtTabIva"
        Me.txtTabIva.Size = New System.Drawing.Size(16, 20)
        Me.txtTabIva.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtTabIva, "Clic derecho para consultar tablas de iva")
        '
        'cmnuIva
        '
        Me.cmnuIva.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIva, Me.mnuAltIva})
        '
        'mnuConIva
        '
        Me.mnuConIva.Index = 0
        Me.mnuConIva.Text = "&Consultar tablas de iva"
        '
        'mnuAltIva
        '
        Me.mnuAltIva.Index = 1
        Me.mnuAltIva.Text = "&Alta de tablas de iva"
        '
        'txtFac
        '
        Me.txtFac.ContextMenu = Me.cmnuCom
        Me.txtFac.Enabled = False
        Me.txtFac.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFac.Location = New System.Drawing.Point(791, 19)
        Me.txtFac.MaxLength = 12
        Me.txtFac.Name = "txtFac"
        Me.txtFac.Size = New System.Drawing.Size(105, 26)
        Me.txtFac.TabIndex = 0
        Me.txtFac.Text = "99999999"
        Me.txtFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtFac, "Folio de Salida")
        '
        'cmnuCom
        '
        Me.cmnuCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCom, Me.mnuModFacCom})
        '
        'mnuConCom
        '
        Me.mnuConCom.Index = 0
        Me.mnuConCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConFacRes, Me.mnuConFacDet})
        Me.mnuConCom.Text = "&Consultar facturas"
        '
        'mnuConFacRes
        '
        Me.mnuConFacRes.Index = 0
        Me.mnuConFacRes.Text = "&Resúmen"
        '
        'mnuConFacDet
        '
        Me.mnuConFacDet.Index = 1
        Me.mnuConFacDet.Text = "&Detalle"
        '
        'mnuModFacCom
        '
        Me.mnuModFacCom.Index = 1
        Me.mnuModFacCom.Text = "&Modificar facturas"
        '
        'lblDom
        '
        Me.lblDom.AutoSize = True
        Me.lblDom.Location = New System.Drawing.Point(201, 7)
        Me.lblDom.Name = "lblDom"
        Me.lblDom.Size = New System.Drawing.Size(14, 13)
        Me.lblDom.TabIndex = 61
        Me.lblDom.Text = "C"
        Me.lblDom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDom, "Domicilio")
        Me.lblDom.Visible = False
        '
        'lblCiu
        '
        Me.lblCiu.Location = New System.Drawing.Point(205, 22)
        Me.lblCiu.Name = "lblCiu"
        Me.lblCiu.Size = New System.Drawing.Size(10, 13)
        Me.lblCiu.TabIndex = 62
        Me.lblCiu.Text = "MEXICALI BC"
        Me.lblCiu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiu, "Ciudad")
        Me.lblCiu.Visible = False
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 8)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(888, 288)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.InsumoX, Me.DescX, Me.CanX, Me.UnidX, Me.UnitX, Me.ExtX, Me.IvaX})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'InsumoX
        '
        Me.InsumoX.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.InsumoX.Format = ""
        Me.InsumoX.FormatInfo = Nothing
        Me.InsumoX.HeaderText = "Insumo"
        Me.InsumoX.MappingName = "aIns"
        Me.InsumoX.NullText = ""
        Me.InsumoX.ReadOnly = True
        Me.InsumoX.Width = 65
        '
        'DescX
        '
        Me.DescX.Format = ""
        Me.DescX.FormatInfo = Nothing
        Me.DescX.HeaderText = "Descripción del insumo"
        Me.DescX.MappingName = "aTxt"
        Me.DescX.NullText = ""
        Me.DescX.ReadOnly = True
        Me.DescX.Width = 373
        '
        'CanX
        '
        Me.CanX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CanX.Format = "##0.00"
        Me.CanX.FormatInfo = Nothing
        Me.CanX.HeaderText = "Cant  ."
        Me.CanX.MappingName = "aCan"
        Me.CanX.NullText = ""
        Me.CanX.ReadOnly = True
        Me.CanX.Width = 75
        '
        'UnidX
        '
        Me.UnidX.Format = ""
        Me.UnidX.FormatInfo = Nothing
        Me.UnidX.HeaderText = "Unid"
        Me.UnidX.MappingName = "aUco"
        Me.UnidX.NullText = ""
        Me.UnidX.ReadOnly = True
        Me.UnidX.Width = 64
        '
        'UnitX
        '
        Me.UnitX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.UnitX.Format = "#,##0.0000"
        Me.UnitX.FormatInfo = Nothing
        Me.UnitX.HeaderText = "Unitario  ."
        Me.UnitX.MappingName = "aUni"
        Me.UnitX.NullText = ""
        Me.UnitX.ReadOnly = True
        Me.UnitX.Width = 115
        '
        'ExtX
        '
        Me.ExtX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExtX.Format = "#,##0.00"
        Me.ExtX.FormatInfo = Nothing
        Me.ExtX.HeaderText = "Extension  ."
        Me.ExtX.MappingName = "aExt"
        Me.ExtX.NullText = ""
        Me.ExtX.ReadOnly = True
        Me.ExtX.Width = 115
        '
        'IvaX
        '
        Me.IvaX.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.IvaX.Format = ""
        Me.IvaX.FormatInfo = Nothing
        Me.IvaX.HeaderText = "I"
        Me.IvaX.MappingName = "aTiv"
        Me.IvaX.NullText = ""
        Me.IvaX.ReadOnly = True
        Me.IvaX.Width = 25
        '
        'btnLimpiar
        '
        Me.btnLimpiar.Image = CType(resources.GetObject("btnLimpiar.Image"), System.Drawing.Image)
        Me.btnLimpiar.Location = New System.Drawing.Point(888, 229)
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(24, 24)
        Me.btnLimpiar.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.btnLimpiar, "Limpiar el registro")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(16, 580)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(40, 16)
        Me.lblReg.TabIndex = 98
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros / Número de lineas")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 16)
        Me.Label5.TabIndex = 64
        Me.Label5.Text = "S"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Calcular el iva de acuerdo a la tabla asignada al insumo")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(405, 631)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(112, 24)
        Me.lblNomMes.TabIndex = 99
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(176, 22)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(21, 12)
        Me.lblMsgBD.TabIndex = 115
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBD.Visible = False
        '
        'grdCdx2
        '
        Me.grdCdx2.AllowSorting = False
        Me.grdCdx2.CaptionForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.grdCdx2.CaptionText = "Aplicación   Contable"
        Me.grdCdx2.DataMember = ""
        Me.grdCdx2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx2.Location = New System.Drawing.Point(6, 12)
        Me.grdCdx2.Name = "grdCdx2"
        Me.grdCdx2.ReadOnly = True
        Me.grdCdx2.Size = New System.Drawing.Size(21, 19)
        Me.grdCdx2.TabIndex = 1
        Me.grdCdx2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.grdCdx2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdCdx2, "Aplicación contable")
        Me.grdCdx2.Visible = False
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AllowSorting = False
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx2
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CuentaX, Me.DescripcionX, Me.ConceptoX, Me.DebeX, Me.HaberX})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tblCdx2"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'CuentaX
        '
        Me.CuentaX.Format = ""
        Me.CuentaX.FormatInfo = Nothing
        Me.CuentaX.HeaderText = "           Cuenta"
        Me.CuentaX.MappingName = "aCta"
        Me.CuentaX.NullText = ""
        Me.CuentaX.ReadOnly = True
        Me.CuentaX.Width = 115
        '
        'DescripcionX
        '
        Me.DescripcionX.Format = ""
        Me.DescripcionX.FormatInfo = Nothing
        Me.DescripcionX.HeaderText = "            Descripción"
        Me.DescripcionX.MappingName = "aNom"
        Me.DescripcionX.NullText = ""
        Me.DescripcionX.ReadOnly = True
        Me.DescripcionX.Width = 185
        '
        'ConceptoX
        '
        Me.ConceptoX.Format = ""
        Me.ConceptoX.FormatInfo = Nothing
        Me.ConceptoX.HeaderText = "                                          Concepto"
        Me.ConceptoX.MappingName = "aDes"
        Me.ConceptoX.NullText = ""
        Me.ConceptoX.ReadOnly = True
        Me.ConceptoX.Width = 312
        '
        'DebeX
        '
        Me.DebeX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DebeX.Format = "#,##0.00"
        Me.DebeX.FormatInfo = Nothing
        Me.DebeX.HeaderText = "Debe  ."
        Me.DebeX.MappingName = "aDeb"
        Me.DebeX.NullText = ""
        Me.DebeX.ReadOnly = True
        Me.DebeX.Width = 110
        '
        'HaberX
        '
        Me.HaberX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.HaberX.Format = "#,##0.00"
        Me.HaberX.FormatInfo = Nothing
        Me.HaberX.HeaderText = "Haber  ."
        Me.HaberX.MappingName = "aHab"
        Me.HaberX.NullText = ""
        Me.HaberX.ReadOnly = True
        Me.HaberX.Width = 110
        '
        'lblReg2
        '
        Me.lblReg2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReg2.Location = New System.Drawing.Point(8, 8)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(32, 16)
        Me.lblReg2.TabIndex = 38
        Me.lblReg2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblReg2, "Número de movimientos")
        '
        'lblHaber
        '
        Me.lblHaber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHaber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHaber.Location = New System.Drawing.Point(152, 8)
        Me.lblHaber.Name = "lblHaber"
        Me.lblHaber.Size = New System.Drawing.Size(104, 16)
        Me.lblHaber.TabIndex = 1
        Me.lblHaber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblHaber, "Total haber")
        '
        'lblDebe
        '
        Me.lblDebe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDebe.Location = New System.Drawing.Point(48, 8)
        Me.lblDebe.Name = "lblDebe"
        Me.lblDebe.Size = New System.Drawing.Size(104, 16)
        Me.lblDebe.TabIndex = 0
        Me.lblDebe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDebe, "Total debe")
        '
        'txtTca
        '
        Me.txtTca.Location = New System.Drawing.Point(8, 24)
        Me.txtTca.MaxLength = 10
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(72, 20)
        Me.txtTca.TabIndex = 0
        Me.txtTca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTca, "Tipo de cambio")
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label2.Location = New System.Drawing.Point(688, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 26)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Folio "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Folio")
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label4.Location = New System.Drawing.Point(6, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 26)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Cliente"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Cliente o concepto")
        '
        'cmbPre
        '
        Me.cmbPre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPre.Items.AddRange(New Object() {"Lista", "Reventa", "Especial"})
        Me.cmbPre.Location = New System.Drawing.Point(8, 24)
        Me.cmbPre.Name = "cmbPre"
        Me.cmbPre.Size = New System.Drawing.Size(72, 21)
        Me.cmbPre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbPre, "Tipo de precio")
        '
        'txtOrd
        '
        Me.txtOrd.Location = New System.Drawing.Point(8, 24)
        Me.txtOrd.MaxLength = 20
        Me.txtOrd.Name = "txtOrd"
        Me.txtOrd.Size = New System.Drawing.Size(80, 20)
        Me.txtOrd.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtOrd, "Ordenado por")
        '
        'txtAge
        '
        Me.txtAge.ContextMenu = Me.cmnuAge
        Me.txtAge.Location = New System.Drawing.Point(88, 24)
        Me.txtAge.MaxLength = 4
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(48, 20)
        Me.txtAge.TabIndex = 1
        Me.txtAge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAge, "Clic derecho para consultar agentes")
        '
        'cmnuAge
        '
        Me.cmnuAge.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAge, Me.mnuAltAge})
        '
        'mnuConAge
        '
        Me.mnuConAge.Index = 0
        Me.mnuConAge.Text = "Consultar agentes"
        '
        'mnuAltAge
        '
        Me.mnuAltAge.Index = 1
        Me.mnuAltAge.Text = "&Alta de agentes"
        '
        'radCon
        '
        Me.radCon.Checked = True
        Me.radCon.Location = New System.Drawing.Point(8, 11)
        Me.radCon.Name = "radCon"
        Me.radCon.Size = New System.Drawing.Size(72, 16)
        Me.radCon.TabIndex = 0
        Me.radCon.TabStop = True
        Me.radCon.Text = "Contado"
        Me.ToolTip1.SetToolTip(Me.radCon, "Contado")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(136, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.TabIndex = 76
        Me.Label12.Text = "Orden"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Hoja de servicio")
        '
        'txtHoj
        '
        Me.txtHoj.Location = New System.Drawing.Point(136, 24)
        Me.txtHoj.MaxLength = 9
        Me.txtHoj.Name = "txtHoj"
        Me.txtHoj.Size = New System.Drawing.Size(64, 20)
        Me.txtHoj.TabIndex = 2
        Me.txtHoj.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtHoj, "Número de orden")
        '
        'lblExiTit
        '
        Me.lblExiTit.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExiTit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExiTit.Location = New System.Drawing.Point(510, 8)
        Me.lblExiTit.Name = "lblExiTit"
        Me.lblExiTit.Size = New System.Drawing.Size(88, 26)
        Me.lblExiTit.TabIndex = 108
        Me.lblExiTit.Text = "Existencia"
        Me.lblExiTit.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblExiTit, "Existencia actual")
        '
        'lblExi
        '
        Me.lblExi.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExi.Location = New System.Drawing.Point(510, 34)
        Me.lblExi.Name = "lblExi"
        Me.lblExi.Size = New System.Drawing.Size(88, 26)
        Me.lblExi.TabIndex = 107
        Me.lblExi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblExi, "Existencia actual")
        '
        'lblOc
        '
        Me.lblOc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOc.ForeColor = System.Drawing.Color.Red
        Me.lblOc.Location = New System.Drawing.Point(8, 24)
        Me.lblOc.Name = "lblOc"
        Me.lblOc.Size = New System.Drawing.Size(72, 20)
        Me.lblOc.TabIndex = 7
        Me.lblOc.Text = "123456"
        Me.lblOc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblOc, "Presupuesto")
        '
        'lblIns
        '
        Me.lblIns.ContextMenu = Me.cmnuPed
        Me.lblIns.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIns.Location = New System.Drawing.Point(85, 34)
        Me.lblIns.MaxLength = 250
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(425, 26)
        Me.lblIns.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.lblIns, "Clic derecho para consultar pedimentos")
        '
        'cmnuPed
        '
        Me.cmnuPed.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConSer, Me.mnuConPed})
        '
        'mnuConSer
        '
        Me.mnuConSer.Index = 0
        Me.mnuConSer.Text = "Consultar &series"
        '
        'mnuConPed
        '
        Me.mnuConPed.Index = 1
        Me.mnuConPed.Text = "Consultar &pedimentos"
        '
        'txtCli
        '
        Me.txtCli.ContextMenu = Me.cmnuCli
        Me.txtCli.Enabled = False
        Me.txtCli.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCli.Location = New System.Drawing.Point(78, 19)
        Me.txtCli.MaxLength = 5
        Me.txtCli.Name = "txtCli"
        Me.txtCli.Size = New System.Drawing.Size(56, 26)
        Me.txtCli.TabIndex = 1
        Me.txtCli.Text = "99999"
        Me.txtCli.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCli, "Clic derecho para consultar clientes")
        '
        'cmnuCli
        '
        Me.cmnuCli.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncCli, Me.mnuAltCli, Me.MenuItem2, Me.mnuNotVta, Me.MenuItem7, Me.mnuValRfc})
        '
        'mncCli
        '
        Me.mncCli.Index = 0
        Me.mncCli.Text = "&Consultar clientes"
        '
        'mnuAltCli
        '
        Me.mnuAltCli.Index = 1
        Me.mnuAltCli.Text = "&Alta de clientes"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'mnuNotVta
        '
        Me.mnuNotVta.Index = 3
        Me.mnuNotVta.Text = "Nota de venta"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 4
        Me.MenuItem7.Text = "-"
        '
        'mnuValRfc
        '
        Me.mnuValRfc.Index = 5
        Me.mnuValRfc.Text = "&Validar Información"
        '
        'lblCarLin
        '
        Me.lblCarLin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCarLin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCarLin.ForeColor = System.Drawing.Color.Red
        Me.lblCarLin.Location = New System.Drawing.Point(6, 16)
        Me.lblCarLin.Name = "lblCarLin"
        Me.lblCarLin.Size = New System.Drawing.Size(14, 16)
        Me.lblCarLin.TabIndex = 120
        Me.lblCarLin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblCarLin, "Autorizado:  Caracteres por linea / Lineas por factura")
        Me.lblCarLin.Visible = False
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Documento"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Tipo de documento")
        '
        'lblMsgBDCxc
        '
        Me.lblMsgBDCxc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBDCxc.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBDCxc.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBDCxc.Location = New System.Drawing.Point(155, 22)
        Me.lblMsgBDCxc.Name = "lblMsgBDCxc"
        Me.lblMsgBDCxc.Size = New System.Drawing.Size(15, 12)
        Me.lblMsgBDCxc.TabIndex = 121
        Me.lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar inactivada.  BDCxc_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBDCxc, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBDCxc.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(66, 29)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 50
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Interfase a Cuentas por Cobrar")
        '
        'lblDescZon
        '
        Me.lblDescZon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescZon.ForeColor = System.Drawing.Color.Blue
        Me.lblDescZon.Location = New System.Drawing.Point(204, 26)
        Me.lblDescZon.Name = "lblDescZon"
        Me.lblDescZon.Size = New System.Drawing.Size(17, 17)
        Me.lblDescZon.TabIndex = 117
        Me.lblDescZon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDescZon, "Nombre del almacen")
        Me.lblDescZon.Visible = False
        '
        'lblZon
        '
        Me.lblZon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZon.ForeColor = System.Drawing.Color.Blue
        Me.lblZon.Location = New System.Drawing.Point(213, 28)
        Me.lblZon.Name = "lblZon"
        Me.lblZon.Size = New System.Drawing.Size(15, 17)
        Me.lblZon.TabIndex = 118
        Me.lblZon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblZon, "Nombre del almacen")
        Me.lblZon.Visible = False
        '
        'lblZn
        '
        Me.lblZn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZn.ForeColor = System.Drawing.Color.Blue
        Me.lblZn.Location = New System.Drawing.Point(244, 12)
        Me.lblZn.Name = "lblZn"
        Me.lblZn.Size = New System.Drawing.Size(26, 17)
        Me.lblZn.TabIndex = 119
        Me.lblZn.Text = "Zona"
        Me.lblZn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblZn, "Zona")
        Me.lblZn.Visible = False
        '
        'chkDls
        '
        Me.chkDls.Location = New System.Drawing.Point(10, 27)
        Me.chkDls.Name = "chkDls"
        Me.chkDls.Size = New System.Drawing.Size(16, 16)
        Me.chkDls.TabIndex = 125
        Me.ToolTip1.SetToolTip(Me.chkDls, "Multiplicar unitario por tipo de cambio")
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 132
        Me.PictureBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox3, "Multiplicar unitario por tipo de cambio")
        '
        'lblDls
        '
        Me.lblDls.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDls.ForeColor = System.Drawing.Color.Green
        Me.lblDls.Location = New System.Drawing.Point(8, 8)
        Me.lblDls.Name = "lblDls"
        Me.lblDls.Size = New System.Drawing.Size(104, 16)
        Me.lblDls.TabIndex = 118
        Me.lblDls.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDls, "Subtotal Dólares")
        '
        'lblPrePen
        '
        Me.lblPrePen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrePen.ContextMenu = Me.cmnuPre
        Me.lblPrePen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrePen.ForeColor = System.Drawing.Color.Red
        Me.lblPrePen.Location = New System.Drawing.Point(8, 24)
        Me.lblPrePen.Name = "lblPrePen"
        Me.lblPrePen.Size = New System.Drawing.Size(32, 20)
        Me.lblPrePen.TabIndex = 7
        Me.lblPrePen.Text = "123"
        Me.lblPrePen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPrePen, "Presupuestos pendientes de facturar")
        '
        'cmnuPre
        '
        Me.cmnuPre.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConPre})
        '
        'mnuConPre
        '
        Me.mnuConPre.Index = 0
        Me.mnuConPre.Text = "&Consultar presupuestos"
        '
        'lblPre
        '
        Me.lblPre.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPre.Location = New System.Drawing.Point(8, 8)
        Me.lblPre.Name = "lblPre"
        Me.lblPre.Size = New System.Drawing.Size(32, 16)
        Me.lblPre.TabIndex = 6
        Me.lblPre.Text = "Pre"
        Me.lblPre.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblPre, "Presupuestos pendientes de facturar")
        '
        'lblHojPen
        '
        Me.lblHojPen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHojPen.ContextMenu = Me.cmnuHojSer
        Me.lblHojPen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHojPen.ForeColor = System.Drawing.Color.Red
        Me.lblHojPen.Location = New System.Drawing.Point(48, 24)
        Me.lblHojPen.Name = "lblHojPen"
        Me.lblHojPen.Size = New System.Drawing.Size(32, 20)
        Me.lblHojPen.TabIndex = 8
        Me.lblHojPen.Text = "123"
        Me.lblHojPen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblHojPen, "Hojas de servicio pendientes de facturar")
        '
        'cmnuHojSer
        '
        Me.cmnuHojSer.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConHojSer})
        '
        'mnuConHojSer
        '
        Me.mnuConHojSer.Index = 0
        Me.mnuConHojSer.Text = "&Consultar hojas de servicio"
        '
        'lblHs
        '
        Me.lblHs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHs.Location = New System.Drawing.Point(48, 8)
        Me.lblHs.Name = "lblHs"
        Me.lblHs.Size = New System.Drawing.Size(32, 16)
        Me.lblHs.TabIndex = 9
        Me.lblHs.Text = "Hs"
        Me.lblHs.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblHs, "Hojas de servicio pendientes de facturar")
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(182, 19)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 139
        Me.PictureBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox4, "Descontar porcentaje de descuento del precio unitario")
        Me.PictureBox4.Visible = False
        '
        'Label22
        '
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(39, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(18, 16)
        Me.Label22.TabIndex = 138
        Me.Label22.Text = "Desc%"
        Me.ToolTip1.SetToolTip(Me.Label22, "Porcentaje de descuento")
        Me.Label22.Visible = False
        '
        'txtDsc
        '
        Me.txtDsc.Location = New System.Drawing.Point(26, 14)
        Me.txtDsc.MaxLength = 5
        Me.txtDsc.Name = "txtDsc"
        Me.txtDsc.Size = New System.Drawing.Size(15, 20)
        Me.txtDsc.TabIndex = 137
        Me.txtDsc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDsc, "Porcentaje de descuento")
        Me.txtDsc.Visible = False
        '
        'txtMsg
        '
        Me.txtMsg.Location = New System.Drawing.Point(281, 8)
        Me.txtMsg.MaxLength = 200
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Size = New System.Drawing.Size(10, 20)
        Me.txtMsg.TabIndex = 124
        Me.ToolTip1.SetToolTip(Me.txtMsg, "Leyenda o Mensaje en factura")
        Me.txtMsg.Visible = False
        '
        'txtPed
        '
        Me.txtPed.Location = New System.Drawing.Point(72, 8)
        Me.txtPed.MaxLength = 300
        Me.txtPed.Name = "txtPed"
        Me.txtPed.Size = New System.Drawing.Size(792, 20)
        Me.txtPed.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPed, "Facturación Electrónica: Pedimentos de importación")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(8, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 20)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Pedimento"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label16, "Facturación Electrónica: Pedimentos de importación")
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Location = New System.Drawing.Point(8, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 20)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Fecha"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label23, "Facturación Electrónica: Fechas de importación")
        '
        'txtFec
        '
        Me.txtFec.Location = New System.Drawing.Point(72, 32)
        Me.txtFec.MaxLength = 350
        Me.txtFec.Name = "txtFec"
        Me.txtFec.Size = New System.Drawing.Size(792, 20)
        Me.txtFec.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtFec, "Facturación Electrónica: Fechas de importación")
        '
        'txtAdu
        '
        Me.txtAdu.Location = New System.Drawing.Point(72, 56)
        Me.txtAdu.MaxLength = 600
        Me.txtAdu.Name = "txtAdu"
        Me.txtAdu.Size = New System.Drawing.Size(792, 20)
        Me.txtAdu.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtAdu, "Facturación Electrónica: Aduanas de importación")
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Location = New System.Drawing.Point(8, 56)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(64, 20)
        Me.Label28.TabIndex = 3
        Me.Label28.Text = "Aduana"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label28, "Facturación Electrónica: Aduanas de importación")
        '
        'btnExhFacEle
        '
        Me.btnExhFacEle.Image = CType(resources.GetObject("btnExhFacEle.Image"), System.Drawing.Image)
        Me.btnExhFacEle.Location = New System.Drawing.Point(17, 65)
        Me.btnExhFacEle.Name = "btnExhFacEle"
        Me.btnExhFacEle.Size = New System.Drawing.Size(19, 15)
        Me.btnExhFacEle.TabIndex = 141
        Me.ToolTip1.SetToolTip(Me.btnExhFacEle, "Exhibe pedimentos - Facturación Electrónica")
        Me.btnExhFacEle.Visible = False
        '
        'lblFeSer
        '
        Me.lblFeSer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeSer.Location = New System.Drawing.Point(742, 19)
        Me.lblFeSer.Name = "lblFeSer"
        Me.lblFeSer.Size = New System.Drawing.Size(49, 26)
        Me.lblFeSer.TabIndex = 141
        Me.lblFeSer.Text = "MXL"
        Me.lblFeSer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblFeSer, "Serie")
        '
        'lblMail
        '
        Me.lblMail.AutoSize = True
        Me.lblMail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMail.ForeColor = System.Drawing.Color.Black
        Me.lblMail.Location = New System.Drawing.Point(6, 16)
        Me.lblMail.Name = "lblMail"
        Me.lblMail.Size = New System.Drawing.Size(28, 15)
        Me.lblMail.TabIndex = 127
        Me.lblMail.Text = "Mail"
        Me.lblMail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblMail, "Correo electrónico activado. ")
        Me.lblMail.Visible = False
        '
        'lblCopia
        '
        Me.lblCopia.AutoSize = True
        Me.lblCopia.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCopia.ForeColor = System.Drawing.Color.Black
        Me.lblCopia.Location = New System.Drawing.Point(40, 16)
        Me.lblCopia.Name = "lblCopia"
        Me.lblCopia.Size = New System.Drawing.Size(36, 15)
        Me.lblCopia.TabIndex = 128
        Me.lblCopia.Text = "Copia"
        Me.lblCopia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCopia, "Copia de Correo electrónico activado. ")
        Me.lblCopia.Visible = False
        '
        'PicFacEle
        '
        Me.PicFacEle.Image = CType(resources.GetObject("PicFacEle.Image"), System.Drawing.Image)
        Me.PicFacEle.Location = New System.Drawing.Point(6, 35)
        Me.PicFacEle.Name = "PicFacEle"
        Me.PicFacEle.Size = New System.Drawing.Size(14, 17)
        Me.PicFacEle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFacEle.TabIndex = 125
        Me.PicFacEle.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicFacEle, "Facturación electrónica activada")
        Me.PicFacEle.Visible = False
        '
        'lblFolIni
        '
        Me.lblFolIni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFolIni.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblFolIni.Location = New System.Drawing.Point(4, 8)
        Me.lblFolIni.Name = "lblFolIni"
        Me.lblFolIni.Size = New System.Drawing.Size(57, 15)
        Me.lblFolIni.TabIndex = 129
        Me.lblFolIni.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFolIni, "Folio Inicial")
        '
        'fraFe
        '
        Me.fraFe.BackColor = System.Drawing.SystemColors.Control
        Me.fraFe.Controls.Add(Me.lblCad)
        Me.fraFe.Controls.Add(Me.lblCer)
        Me.fraFe.Controls.Add(Me.lblAnoApr)
        Me.fraFe.Controls.Add(Me.lblNumApr)
        Me.fraFe.Controls.Add(Me.lblFolFin)
        Me.fraFe.Controls.Add(Me.lblFolIni)
        Me.fraFe.Location = New System.Drawing.Point(237, 9)
        Me.fraFe.Name = "fraFe"
        Me.fraFe.Size = New System.Drawing.Size(19, 20)
        Me.fraFe.TabIndex = 131
        Me.fraFe.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fraFe, "Folios autorizados")
        Me.fraFe.Visible = False
        '
        'lblCad
        '
        Me.lblCad.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCad.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblCad.Location = New System.Drawing.Point(114, 23)
        Me.lblCad.Name = "lblCad"
        Me.lblCad.Size = New System.Drawing.Size(77, 15)
        Me.lblCad.TabIndex = 134
        Me.lblCad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCad, "Caducidad")
        '
        'lblCer
        '
        Me.lblCer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCer.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCer.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblCer.Location = New System.Drawing.Point(4, 23)
        Me.lblCer.Name = "lblCer"
        Me.lblCer.Size = New System.Drawing.Size(113, 15)
        Me.lblCer.TabIndex = 133
        Me.lblCer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCer, "Número de certificado")
        '
        'lblAnoApr
        '
        Me.lblAnoApr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAnoApr.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblAnoApr.Location = New System.Drawing.Point(158, 8)
        Me.lblAnoApr.Name = "lblAnoApr"
        Me.lblAnoApr.Size = New System.Drawing.Size(34, 15)
        Me.lblAnoApr.TabIndex = 132
        Me.lblAnoApr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblAnoApr, "Año de aprobación")
        '
        'lblNumApr
        '
        Me.lblNumApr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumApr.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblNumApr.Location = New System.Drawing.Point(114, 8)
        Me.lblNumApr.Name = "lblNumApr"
        Me.lblNumApr.Size = New System.Drawing.Size(44, 15)
        Me.lblNumApr.TabIndex = 131
        Me.lblNumApr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblNumApr, "Número de aprobación")
        '
        'lblFolFin
        '
        Me.lblFolFin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFolFin.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblFolFin.Location = New System.Drawing.Point(60, 8)
        Me.lblFolFin.Name = "lblFolFin"
        Me.lblFolFin.Size = New System.Drawing.Size(57, 15)
        Me.lblFolFin.TabIndex = 130
        Me.lblFolFin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFolFin, "Folio Final")
        '
        'PBar1
        '
        Me.PBar1.Location = New System.Drawing.Point(221, 23)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(10, 16)
        Me.PBar1.TabIndex = 132
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'lblAut
        '
        Me.lblAut.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAut.ForeColor = System.Drawing.Color.Blue
        Me.lblAut.Location = New System.Drawing.Point(140, 12)
        Me.lblAut.Name = "lblAut"
        Me.lblAut.Size = New System.Drawing.Size(13, 15)
        Me.lblAut.TabIndex = 142
        Me.lblAut.Text = "NO AUTORIZADO"
        Me.lblAut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblAut, "No autorizado a facturar")
        Me.lblAut.Visible = False
        '
        'chkXml
        '
        Me.chkXml.AutoSize = True
        Me.chkXml.ForeColor = System.Drawing.Color.Green
        Me.chkXml.Location = New System.Drawing.Point(62, 16)
        Me.chkXml.Name = "chkXml"
        Me.chkXml.Size = New System.Drawing.Size(43, 17)
        Me.chkXml.TabIndex = 144
        Me.chkXml.Text = "Xml"
        Me.ToolTip1.SetToolTip(Me.chkXml, "Enviar comprobante fiscal digital XML, por correo electrónico.")
        Me.chkXml.UseVisualStyleBackColor = True
        Me.chkXml.Visible = False
        '
        'chkPdf
        '
        Me.chkPdf.AutoSize = True
        Me.chkPdf.ForeColor = System.Drawing.Color.Red
        Me.chkPdf.Location = New System.Drawing.Point(204, 13)
        Me.chkPdf.Name = "chkPdf"
        Me.chkPdf.Size = New System.Drawing.Size(42, 17)
        Me.chkPdf.TabIndex = 143
        Me.chkPdf.Text = "Pdf"
        Me.ToolTip1.SetToolTip(Me.chkPdf, "Enviar factura PDF, por correo electrónico.")
        Me.chkPdf.UseVisualStyleBackColor = True
        Me.chkPdf.Visible = False
        '
        'chkRfc
        '
        Me.chkRfc.AutoSize = True
        Me.chkRfc.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.chkRfc.Location = New System.Drawing.Point(111, 48)
        Me.chkRfc.Name = "chkRfc"
        Me.chkRfc.Size = New System.Drawing.Size(43, 17)
        Me.chkRfc.TabIndex = 145
        Me.chkRfc.Text = "Rfc"
        Me.ToolTip1.SetToolTip(Me.chkRfc, "No validar Rfc para este cliente")
        Me.chkRfc.UseVisualStyleBackColor = True
        Me.chkRfc.Visible = False
        '
        'lblRfc
        '
        Me.lblRfc.Location = New System.Drawing.Point(186, 8)
        Me.lblRfc.Name = "lblRfc"
        Me.lblRfc.Size = New System.Drawing.Size(16, 12)
        Me.lblRfc.TabIndex = 146
        Me.lblRfc.Text = "XAX 010101 000"
        Me.lblRfc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblRfc, "Rfc")
        Me.lblRfc.Visible = False
        '
        'lblFolVta
        '
        Me.lblFolVta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFolVta.ContextMenuStrip = Me.cmsConFolVta
        Me.lblFolVta.ForeColor = System.Drawing.Color.Red
        Me.lblFolVta.Location = New System.Drawing.Point(153, 45)
        Me.lblFolVta.Name = "lblFolVta"
        Me.lblFolVta.Size = New System.Drawing.Size(18, 15)
        Me.lblFolVta.TabIndex = 147
        Me.lblFolVta.Text = "99999999"
        Me.lblFolVta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFolVta, "Cli derecho para consultar folios de venta")
        Me.lblFolVta.Visible = False
        '
        'cmsConFolVta
        '
        Me.cmsConFolVta.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConFolVta})
        Me.cmsConFolVta.Name = "cmsConFolVta"
        Me.cmsConFolVta.Size = New System.Drawing.Size(208, 26)
        '
        'mnuConFolVta
        '
        Me.mnuConFolVta.Name = "mnuConFolVta"
        Me.mnuConFolVta.Size = New System.Drawing.Size(207, 22)
        Me.mnuConFolVta.Text = "&Consultar Folios de Venta"
        '
        'lblVta
        '
        Me.lblVta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVta.Location = New System.Drawing.Point(177, 44)
        Me.lblVta.Name = "lblVta"
        Me.lblVta.Size = New System.Drawing.Size(21, 16)
        Me.lblVta.TabIndex = 148
        Me.lblVta.Text = "Folio Vta"
        Me.lblVta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblVta, "Folio de Venta")
        Me.lblVta.Visible = False
        '
        'txtDesCxc
        '
        Me.txtDesCxc.Location = New System.Drawing.Point(272, 9)
        Me.txtDesCxc.MaxLength = 150
        Me.txtDesCxc.Name = "txtDesCxc"
        Me.txtDesCxc.Size = New System.Drawing.Size(10, 20)
        Me.txtDesCxc.TabIndex = 133
        Me.ToolTip1.SetToolTip(Me.txtDesCxc, "Descripción de factura para Cuentas por Cobrar")
        Me.txtDesCxc.Visible = False
        '
        'txtUpc
        '
        Me.txtUpc.ContextMenuStrip = Me.cmsIns
        Me.txtUpc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUpc.Location = New System.Drawing.Point(85, 34)
        Me.txtUpc.MaxLength = 20
        Me.txtUpc.Name = "txtUpc"
        Me.txtUpc.Size = New System.Drawing.Size(132, 26)
        Me.txtUpc.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtUpc, "Código de barra UPC o SKU")
        '
        'cmsIns
        '
        Me.cmsIns.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnsConIns, Me.mnsAltIns, Me.ToolStripSeparator3, Me.cmsConAgr, Me.ToolStripSeparator4, Me.mnsCom, Me.ToolStripSeparator1})
        Me.cmsIns.Name = "cmsIns"
        Me.cmsIns.Size = New System.Drawing.Size(200, 110)
        '
        'mnsConIns
        '
        Me.mnsConIns.Name = "mnsConIns"
        Me.mnsConIns.Size = New System.Drawing.Size(199, 22)
        Me.mnsConIns.Text = "&Consultar insumos"
        '
        'mnsAltIns
        '
        Me.mnsAltIns.Name = "mnsAltIns"
        Me.mnsAltIns.Size = New System.Drawing.Size(199, 22)
        Me.mnsAltIns.Text = "&Alta de insumos"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(196, 6)
        '
        'cmsConAgr
        '
        Me.cmsConAgr.Name = "cmsConAgr"
        Me.cmsConAgr.Size = New System.Drawing.Size(199, 22)
        Me.cmsConAgr.Text = "Consultar &agrupaciones"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(196, 6)
        '
        'mnsCom
        '
        Me.mnsCom.Name = "mnsCom"
        Me.mnsCom.Size = New System.Drawing.Size(199, 22)
        Me.mnsCom.Text = "Co&mentario"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(196, 6)
        '
        'chkUpc
        '
        Me.chkUpc.AutoSize = True
        Me.chkUpc.Location = New System.Drawing.Point(23, 203)
        Me.chkUpc.Name = "chkUpc"
        Me.chkUpc.Size = New System.Drawing.Size(15, 14)
        Me.chkUpc.TabIndex = 134
        Me.ToolTip1.SetToolTip(Me.chkUpc, "Upc")
        Me.chkUpc.UseVisualStyleBackColor = True
        '
        'lblSalDisp
        '
        Me.lblSalDisp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalDisp.ContextMenuStrip = Me.cmsSaldoDisp
        Me.lblSalDisp.ForeColor = System.Drawing.Color.Red
        Me.lblSalDisp.Location = New System.Drawing.Point(160, 8)
        Me.lblSalDisp.Name = "lblSalDisp"
        Me.lblSalDisp.Size = New System.Drawing.Size(20, 12)
        Me.lblSalDisp.TabIndex = 149
        Me.lblSalDisp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSalDisp, "Saldo Disponible.  Clic derecho para consultar Saldo Actual.")
        Me.lblSalDisp.Visible = False
        '
        'cmsSaldoDisp
        '
        Me.cmsSaldoDisp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarSaldoActualToolStripMenuItem})
        Me.cmsSaldoDisp.Name = "cmsSaldoDisp"
        Me.cmsSaldoDisp.Size = New System.Drawing.Size(195, 26)
        '
        'ConsultarSaldoActualToolStripMenuItem
        '
        Me.ConsultarSaldoActualToolStripMenuItem.Name = "ConsultarSaldoActualToolStripMenuItem"
        Me.ConsultarSaldoActualToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ConsultarSaldoActualToolStripMenuItem.Text = "&Consultar Saldo Actual"
        '
        'lblDemo
        '
        Me.lblDemo.AutoSize = True
        Me.lblDemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDemo.ForeColor = System.Drawing.Color.Red
        Me.lblDemo.Location = New System.Drawing.Point(120, 8)
        Me.lblDemo.Name = "lblDemo"
        Me.lblDemo.Size = New System.Drawing.Size(24, 24)
        Me.lblDemo.TabIndex = 150
        Me.lblDemo.Text = "D"
        Me.ToolTip1.SetToolTip(Me.lblDemo, "Demo")
        Me.lblDemo.Visible = False
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label24.Location = New System.Drawing.Point(688, 45)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(103, 26)
        Me.Label24.TabIndex = 150
        Me.Label24.Text = "Fecha"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label24, "Fecha de Hoy")
        '
        'txtTipIns
        '
        Me.txtTipIns.ContextMenu = Me.cmnuIns
        Me.txtTipIns.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTipIns.Location = New System.Drawing.Point(7, 34)
        Me.txtTipIns.MaxLength = 1
        Me.txtTipIns.Name = "txtTipIns"
        Me.txtTipIns.Size = New System.Drawing.Size(16, 26)
        Me.txtTipIns.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTipIns, "Tipo de insumo. Clic derecho para consultar insumos")
        '
        'btnImpTkt
        '
        Me.btnImpTkt.BackColor = System.Drawing.Color.LightSeaGreen
        Me.btnImpTkt.ForeColor = System.Drawing.Color.White
        Me.btnImpTkt.Image = CType(resources.GetObject("btnImpTkt.Image"), System.Drawing.Image)
        Me.btnImpTkt.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnImpTkt.Location = New System.Drawing.Point(260, 615)
        Me.btnImpTkt.Name = "btnImpTkt"
        Me.btnImpTkt.Size = New System.Drawing.Size(75, 46)
        Me.btnImpTkt.TabIndex = 157
        Me.btnImpTkt.Text = "Imprimir"
        Me.btnImpTkt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnImpTkt, "Imprimir Nota de Venta")
        Me.btnImpTkt.UseVisualStyleBackColor = False
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(821, 9)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(38, 20)
        Me.Label31.TabIndex = 144
        Me.Label31.Text = "Cuenta"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label31, "Número de cuenta de pago (últimos 4 dígitos)")
        '
        'txtCtaPag
        '
        Me.txtCtaPag.Location = New System.Drawing.Point(859, 9)
        Me.txtCtaPag.MaxLength = 15
        Me.txtCtaPag.Name = "txtCtaPag"
        Me.txtCtaPag.Size = New System.Drawing.Size(33, 20)
        Me.txtCtaPag.TabIndex = 143
        Me.ToolTip1.SetToolTip(Me.txtCtaPag, "Número de cuenta de pago (últimos 4 dígitos)")
        '
        'cmbMetPag
        '
        Me.cmbMetPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMetPag.FormattingEnabled = True
        Me.cmbMetPag.Location = New System.Drawing.Point(581, 9)
        Me.cmbMetPag.Name = "cmbMetPag"
        Me.cmbMetPag.Size = New System.Drawing.Size(240, 20)
        Me.cmbMetPag.TabIndex = 140
        Me.ToolTip1.SetToolTip(Me.cmbMetPag, "Método de Pago")
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(528, 9)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 20)
        Me.Label18.TabIndex = 139
        Me.Label18.Text = "Mét Pago"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label18, "Método de Pago")
        '
        'cmbForPag
        '
        Me.cmbForPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbForPag.FormattingEnabled = True
        Me.cmbForPag.Location = New System.Drawing.Point(354, 9)
        Me.cmbForPag.Name = "cmbForPag"
        Me.cmbForPag.Size = New System.Drawing.Size(174, 20)
        Me.cmbForPag.TabIndex = 138
        Me.ToolTip1.SetToolTip(Me.cmbForPag, "Forma de Pago")
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(7, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(55, 20)
        Me.Label29.TabIndex = 134
        Me.Label29.Text = "Rég Fiscal"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label29, "Régimen Fiscal")
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(295, 9)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(59, 20)
        Me.Label30.TabIndex = 137
        Me.Label30.Text = "Forma Pago"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label30, "Forma de Pago")
        '
        'cmbRegFis
        '
        Me.cmbRegFis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegFis.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRegFis.FormattingEnabled = True
        Me.cmbRegFis.Location = New System.Drawing.Point(62, 9)
        Me.cmbRegFis.Name = "cmbRegFis"
        Me.cmbRegFis.Size = New System.Drawing.Size(233, 20)
        Me.cmbRegFis.TabIndex = 133
        Me.ToolTip1.SetToolTip(Me.cmbRegFis, "Régimen Fiscal")
        '
        'radCre
        '
        Me.radCre.Location = New System.Drawing.Point(8, 28)
        Me.radCre.Name = "radCre"
        Me.radCre.Size = New System.Drawing.Size(64, 16)
        Me.radCre.TabIndex = 1
        Me.radCre.Text = "Crédito"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox7)
        Me.GroupBox1.Controls.Add(Me.lblTotal)
        Me.GroupBox1.Controls.Add(Me.lblTitTotal)
        Me.GroupBox1.Controls.Add(Me.PictureBox5)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.lblFeSer)
        Me.GroupBox1.Controls.Add(Me.txtCli)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtFac)
        Me.GroupBox1.Controls.Add(Me.dtpFec)
        Me.GroupBox1.Controls.Add(Me.lblCli)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 92)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(179, 45)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(218, 41)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 158
        Me.PictureBox7.TabStop = False
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Red
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(457, 45)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(226, 41)
        Me.lblTotal.TabIndex = 157
        Me.lblTotal.Text = "9,999,999.99"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitTotal
        '
        Me.lblTitTotal.BackColor = System.Drawing.Color.Red
        Me.lblTitTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitTotal.ForeColor = System.Drawing.Color.White
        Me.lblTitTotal.Location = New System.Drawing.Point(457, 16)
        Me.lblTitTotal.Name = "lblTitTotal"
        Me.lblTitTotal.Size = New System.Drawing.Size(225, 29)
        Me.lblTitTotal.TabIndex = 156
        Me.lblTitTotal.Text = "CAMBIO"
        Me.lblTitTotal.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(132, 48)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(29, 38)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 155
        Me.PictureBox5.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkDls)
        Me.GroupBox8.Controls.Add(Me.PictureBox3)
        Me.GroupBox8.Location = New System.Drawing.Point(227, 26)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(18, 20)
        Me.GroupBox8.TabIndex = 135
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Visible = False
        '
        'fraOc
        '
        Me.fraOc.Controls.Add(Me.lblOc)
        Me.fraOc.Controls.Add(Me.Label21)
        Me.fraOc.Location = New System.Drawing.Point(211, 44)
        Me.fraOc.Name = "fraOc"
        Me.fraOc.Size = New System.Drawing.Size(17, 13)
        Me.fraOc.TabIndex = 113
        Me.fraOc.TabStop = False
        Me.fraOc.Visible = False
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Location = New System.Drawing.Point(8, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 16)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Presupuesto"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraConCre
        '
        Me.fraConCre.Controls.Add(Me.PictureBox1)
        Me.fraConCre.Controls.Add(Me.radCre)
        Me.fraConCre.Controls.Add(Me.radCon)
        Me.fraConCre.Location = New System.Drawing.Point(6, 33)
        Me.fraConCre.Name = "fraConCre"
        Me.fraConCre.Size = New System.Drawing.Size(24, 20)
        Me.fraConCre.TabIndex = 112
        Me.fraConCre.TabStop = False
        Me.fraConCre.Visible = False
        '
        'fraOrAgeOrd
        '
        Me.fraOrAgeOrd.Controls.Add(Me.Label12)
        Me.fraOrAgeOrd.Controls.Add(Me.txtHoj)
        Me.fraOrAgeOrd.Controls.Add(Me.Label10)
        Me.fraOrAgeOrd.Controls.Add(Me.txtAge)
        Me.fraOrAgeOrd.Controls.Add(Me.Label3)
        Me.fraOrAgeOrd.Controls.Add(Me.txtOrd)
        Me.fraOrAgeOrd.Location = New System.Drawing.Point(45, 35)
        Me.fraOrAgeOrd.Name = "fraOrAgeOrd"
        Me.fraOrAgeOrd.Size = New System.Drawing.Size(16, 18)
        Me.fraOrAgeOrd.TabIndex = 111
        Me.fraOrAgeOrd.TabStop = False
        Me.fraOrAgeOrd.Visible = False
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(88, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 74
        Me.Label10.Text = "Agente"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 71
        Me.Label3.Text = "Ordenado por"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraPre
        '
        Me.fraPre.Controls.Add(Me.Label13)
        Me.fraPre.Controls.Add(Me.cmbPre)
        Me.fraPre.Location = New System.Drawing.Point(85, 37)
        Me.fraPre.Name = "fraPre"
        Me.fraPre.Size = New System.Drawing.Size(20, 23)
        Me.fraPre.TabIndex = 110
        Me.fraPre.TabStop = False
        Me.fraPre.Visible = False
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 16)
        Me.Label13.TabIndex = 109
        Me.Label13.Text = "Precio"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraTipCam
        '
        Me.fraTipCam.Controls.Add(Me.Label7)
        Me.fraTipCam.Controls.Add(Me.txtTca)
        Me.fraTipCam.Location = New System.Drawing.Point(30, 40)
        Me.fraTipCam.Name = "fraTipCam"
        Me.fraTipCam.Size = New System.Drawing.Size(10, 24)
        Me.fraTipCam.TabIndex = 69
        Me.fraTipCam.TabStop = False
        Me.fraTipCam.Visible = False
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Tipo cambio"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraIva
        '
        Me.fraIva.Controls.Add(Me.Label5)
        Me.fraIva.Controls.Add(Me.chkIva)
        Me.fraIva.Location = New System.Drawing.Point(70, 40)
        Me.fraIva.Name = "fraIva"
        Me.fraIva.Size = New System.Drawing.Size(10, 20)
        Me.fraIva.TabIndex = 68
        Me.fraIva.TabStop = False
        Me.fraIva.Visible = False
        '
        'fraTipo
        '
        Me.fraTipo.Controls.Add(Me.Label6)
        Me.fraTipo.Controls.Add(Me.cmbTip)
        Me.fraTipo.Location = New System.Drawing.Point(156, 14)
        Me.fraTipo.Name = "fraTipo"
        Me.fraTipo.Size = New System.Drawing.Size(16, 21)
        Me.fraTipo.TabIndex = 67
        Me.fraTipo.TabStop = False
        Me.fraTipo.Visible = False
        '
        'fraTabIva
        '
        Me.fraTabIva.Controls.Add(Me.txtTabIva)
        Me.fraTabIva.Controls.Add(Me.Label8)
        Me.fraTabIva.Controls.Add(Me.lblIva)
        Me.fraTabIva.Controls.Add(Me.Label15)
        Me.fraTabIva.Location = New System.Drawing.Point(105, 13)
        Me.fraTabIva.Name = "fraTabIva"
        Me.fraTabIva.Size = New System.Drawing.Size(23, 18)
        Me.fraTabIva.TabIndex = 66
        Me.fraTabIva.TabStop = False
        Me.fraTabIva.Visible = False
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Tabla de iva"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(72, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 20)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "%"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(78, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(19, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Almacen"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Visible = False
        '
        'fraMon
        '
        Me.fraMon.Controls.Add(Me.radD)
        Me.fraMon.Controls.Add(Me.radP)
        Me.fraMon.Location = New System.Drawing.Point(134, 13)
        Me.fraMon.Name = "fraMon"
        Me.fraMon.Size = New System.Drawing.Size(16, 24)
        Me.fraMon.TabIndex = 5
        Me.fraMon.TabStop = False
        Me.fraMon.Visible = False
        '
        'FraPenFac
        '
        Me.FraPenFac.Controls.Add(Me.lblHs)
        Me.FraPenFac.Controls.Add(Me.lblHojPen)
        Me.FraPenFac.Controls.Add(Me.lblPrePen)
        Me.FraPenFac.Controls.Add(Me.lblPre)
        Me.FraPenFac.Location = New System.Drawing.Point(251, 29)
        Me.FraPenFac.Name = "FraPenFac"
        Me.FraPenFac.Size = New System.Drawing.Size(17, 21)
        Me.FraPenFac.TabIndex = 136
        Me.FraPenFac.TabStop = False
        Me.FraPenFac.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 266)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(904, 304)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'fraFacEle
        '
        Me.fraFacEle.Controls.Add(Me.txtAdu)
        Me.fraFacEle.Controls.Add(Me.txtFec)
        Me.fraFacEle.Controls.Add(Me.Label23)
        Me.fraFacEle.Controls.Add(Me.Label16)
        Me.fraFacEle.Controls.Add(Me.txtPed)
        Me.fraFacEle.Controls.Add(Me.Label28)
        Me.fraFacEle.Location = New System.Drawing.Point(294, 8)
        Me.fraFacEle.Name = "fraFacEle"
        Me.fraFacEle.Size = New System.Drawing.Size(20, 27)
        Me.fraFacEle.TabIndex = 4
        Me.fraFacEle.TabStop = False
        Me.fraFacEle.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.lblTot)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.lblSub)
        Me.GroupBox4.Controls.Add(Me.lblPorIva)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.lblMon)
        Me.GroupBox4.Controls.Add(Me.txtIva)
        Me.GroupBox4.Location = New System.Drawing.Point(642, 573)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(270, 91)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 39)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 26)
        Me.Label19.TabIndex = 40
        Me.Label19.Text = "Iva"
        '
        'lblTot
        '
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTot.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTot.Location = New System.Drawing.Point(141, 62)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(121, 26)
        Me.lblTot.TabIndex = 38
        Me.lblTot.Text = "9,999,999.99"
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 62)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(51, 26)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Total"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(83, 26)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Subtotal"
        '
        'lblSub
        '
        Me.lblSub.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSub.Location = New System.Drawing.Point(141, 10)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(121, 26)
        Me.lblSub.TabIndex = 36
        Me.lblSub.Text = "9,999,999.99"
        Me.lblSub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(113, 36)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(22, 26)
        Me.Label25.TabIndex = 39
        Me.Label25.Text = "%"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMon
        '
        Me.lblMon.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMon.Location = New System.Drawing.Point(60, 62)
        Me.lblMon.Name = "lblMon"
        Me.lblMon.Size = New System.Drawing.Size(75, 26)
        Me.lblMon.TabIndex = 36
        Me.lblMon.Text = "Pesos"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtUpc)
        Me.GroupBox9.Controls.Add(Me.lblExiTit)
        Me.GroupBox9.Controls.Add(Me.lblExi)
        Me.GroupBox9.Controls.Add(Me.txtUni)
        Me.GroupBox9.Controls.Add(Me.Label27)
        Me.GroupBox9.Controls.Add(Me.txtCan)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.txtIns)
        Me.GroupBox9.Controls.Add(Me.txtTipIns)
        Me.GroupBox9.Controls.Add(Me.Label14)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Controls.Add(Me.lblUni)
        Me.GroupBox9.Controls.Add(Me.Label26)
        Me.GroupBox9.Controls.Add(Me.lblIns)
        Me.GroupBox9.Location = New System.Drawing.Point(42, 193)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(840, 67)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(8, 145)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(904, 8)
        Me.GroupBox2.TabIndex = 96
        Me.GroupBox2.TabStop = False
        '
        'lblImporteTexto
        '
        Me.lblImporteTexto.Location = New System.Drawing.Point(69, 577)
        Me.lblImporteTexto.Name = "lblImporteTexto"
        Me.lblImporteTexto.Size = New System.Drawing.Size(304, 32)
        Me.lblImporteTexto.TabIndex = 101
        Me.lblImporteTexto.Text = "CIEN PESOS 00/100"
        '
        'fraPoliza
        '
        Me.fraPoliza.Controls.Add(Me.grdCdx2)
        Me.fraPoliza.Location = New System.Drawing.Point(288, 34)
        Me.fraPoliza.Name = "fraPoliza"
        Me.fraPoliza.Size = New System.Drawing.Size(27, 31)
        Me.fraPoliza.TabIndex = 102
        Me.fraPoliza.TabStop = False
        Me.fraPoliza.Visible = False
        '
        'fraPoliza2
        '
        Me.fraPoliza2.Controls.Add(Me.lblReg2)
        Me.fraPoliza2.Controls.Add(Me.lblHaber)
        Me.fraPoliza2.Controls.Add(Me.lblDebe)
        Me.fraPoliza2.Location = New System.Drawing.Point(237, 52)
        Me.fraPoliza2.Name = "fraPoliza2"
        Me.fraPoliza2.Size = New System.Drawing.Size(24, 20)
        Me.fraPoliza2.TabIndex = 117
        Me.fraPoliza2.TabStop = False
        Me.fraPoliza2.Visible = False
        '
        'fraDls
        '
        Me.fraDls.Controls.Add(Me.lblDls)
        Me.fraDls.Location = New System.Drawing.Point(272, 32)
        Me.fraDls.Name = "fraDls"
        Me.fraDls.Size = New System.Drawing.Size(16, 24)
        Me.fraDls.TabIndex = 122
        Me.fraDls.TabStop = False
        Me.fraDls.Visible = False
        '
        'picCfd
        '
        Me.picCfd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picCfd.Image = CType(resources.GetObject("picCfd.Image"), System.Drawing.Image)
        Me.picCfd.Location = New System.Drawing.Point(221, 8)
        Me.picCfd.Name = "picCfd"
        Me.picCfd.Size = New System.Drawing.Size(10, 15)
        Me.picCfd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCfd.TabIndex = 151
        Me.picCfd.TabStop = False
        Me.picCfd.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblCarLin)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.txtDsc)
        Me.GroupBox5.Controls.Add(Me.fraFacEle)
        Me.GroupBox5.Controls.Add(Me.btnExhFacEle)
        Me.GroupBox5.Controls.Add(Me.chkXml)
        Me.GroupBox5.Controls.Add(Me.PictureBox4)
        Me.GroupBox5.Controls.Add(Me.fraConCre)
        Me.GroupBox5.Controls.Add(Me.lblFolVta)
        Me.GroupBox5.Controls.Add(Me.txtMsg)
        Me.GroupBox5.Controls.Add(Me.lblVta)
        Me.GroupBox5.Controls.Add(Me.fraTipCam)
        Me.GroupBox5.Controls.Add(Me.chkRfc)
        Me.GroupBox5.Controls.Add(Me.chkPdf)
        Me.GroupBox5.Controls.Add(Me.fraOrAgeOrd)
        Me.GroupBox5.Controls.Add(Me.fraIva)
        Me.GroupBox5.Controls.Add(Me.fraPre)
        Me.GroupBox5.Controls.Add(Me.fraTabIva)
        Me.GroupBox5.Controls.Add(Me.fraDls)
        Me.GroupBox5.Controls.Add(Me.GroupBox8)
        Me.GroupBox5.Controls.Add(Me.fraPoliza2)
        Me.GroupBox5.Controls.Add(Me.fraMon)
        Me.GroupBox5.Controls.Add(Me.fraTipo)
        Me.GroupBox5.Controls.Add(Me.txtDesCxc)
        Me.GroupBox5.Controls.Add(Me.lblDescZon)
        Me.GroupBox5.Controls.Add(Me.lblZn)
        Me.GroupBox5.Controls.Add(Me.fraPoliza)
        Me.GroupBox5.Controls.Add(Me.lblZon)
        Me.GroupBox5.Controls.Add(Me.fraOc)
        Me.GroupBox5.Controls.Add(Me.FraPenFac)
        Me.GroupBox5.Location = New System.Drawing.Point(114, 635)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(19, 26)
        Me.GroupBox5.TabIndex = 152
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblMail)
        Me.GroupBox6.Controls.Add(Me.lblCopia)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.txtAlm)
        Me.GroupBox6.Controls.Add(Me.fraFe)
        Me.GroupBox6.Controls.Add(Me.lblRfc)
        Me.GroupBox6.Controls.Add(Me.lblDemo)
        Me.GroupBox6.Controls.Add(Me.picCfd)
        Me.GroupBox6.Controls.Add(Me.PBar1)
        Me.GroupBox6.Controls.Add(Me.lblSalDisp)
        Me.GroupBox6.Controls.Add(Me.lblDom)
        Me.GroupBox6.Controls.Add(Me.lblAlm)
        Me.GroupBox6.Controls.Add(Me.PicFacEle)
        Me.GroupBox6.Controls.Add(Me.lblCiu)
        Me.GroupBox6.Controls.Add(Me.lblAut)
        Me.GroupBox6.Controls.Add(Me.lblMsgBDCxc)
        Me.GroupBox6.Controls.Add(Me.lblMsgBD)
        Me.GroupBox6.Location = New System.Drawing.Point(142, 640)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(19, 21)
        Me.GroupBox6.TabIndex = 153
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Visible = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(577, 580)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(50, 80)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 155
        Me.PictureBox6.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.Controls.Add(Me.txtCtaPag)
        Me.GroupBox7.Controls.Add(Me.cmbMetPag)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.cmbForPag)
        Me.GroupBox7.Controls.Add(Me.Label29)
        Me.GroupBox7.Controls.Add(Me.Label30)
        Me.GroupBox7.Controls.Add(Me.cmbRegFis)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 155)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(902, 33)
        Me.GroupBox7.TabIndex = 158
        Me.GroupBox7.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.GuardarToolStripButton1, Me.ImprimirToolStripButton, Me.ToolStripSeparator5, Me.NuevaFacturaToolStripButton1, Me.FacturaElectronicaToolStripButton1, Me.ConsultarPdfStripButton3, Me.ToolStripSeparator7, Me.MasOpcionesToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(919, 44)
        Me.ToolStrip1.TabIndex = 232
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GuardarToolStripButton1
        '
        Me.GuardarToolStripButton1.Image = CType(resources.GetObject("GuardarToolStripButton1.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton1.Name = "GuardarToolStripButton1"
        Me.GuardarToolStripButton1.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton1.Text = "&Guardar"
        Me.GuardarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GuardarToolStripButton1.ToolTipText = "Grabar y enviar email"
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 44)
        '
        'NuevaFacturaToolStripButton1
        '
        Me.NuevaFacturaToolStripButton1.Image = CType(resources.GetObject("NuevaFacturaToolStripButton1.Image"), System.Drawing.Image)
        Me.NuevaFacturaToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevaFacturaToolStripButton1.Name = "NuevaFacturaToolStripButton1"
        Me.NuevaFacturaToolStripButton1.Size = New System.Drawing.Size(45, 41)
        Me.NuevaFacturaToolStripButton1.Text = "&Nueva"
        Me.NuevaFacturaToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NuevaFacturaToolStripButton1.ToolTipText = "Nueva factura"
        '
        'ConsultarPdfStripButton3
        '
        Me.ConsultarPdfStripButton3.Image = CType(resources.GetObject("ConsultarPdfStripButton3.Image"), System.Drawing.Image)
        Me.ConsultarPdfStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConsultarPdfStripButton3.Name = "ConsultarPdfStripButton3"
        Me.ConsultarPdfStripButton3.Size = New System.Drawing.Size(62, 41)
        Me.ConsultarPdfStripButton3.Text = "&Consultar"
        Me.ConsultarPdfStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConsultarPdfStripButton3.ToolTipText = "Consultar facturas Pdf"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 44)
        '
        'MasOpcionesToolStripDropDownButton1
        '
        Me.MasOpcionesToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MasOpcionesToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ValidarToolStripMenuItem, Me.VerificarToolStripMenuItem, Me.EliminarToolStripMenuItem, Me.RegistrarDllToolStripMenuItem})
        Me.MasOpcionesToolStripDropDownButton1.Image = CType(resources.GetObject("MasOpcionesToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.MasOpcionesToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MasOpcionesToolStripDropDownButton1.Name = "MasOpcionesToolStripDropDownButton1"
        Me.MasOpcionesToolStripDropDownButton1.Size = New System.Drawing.Size(35, 41)
        Me.MasOpcionesToolStripDropDownButton1.Text = "ToolStripDropDownButton1"
        '
        'ValidarToolStripMenuItem
        '
        Me.ValidarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ValidarRfcEInformaciónToolStripMenuItem, Me.ValidarcorreoElectrónicoToolStripMenuItem, Me.ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem, Me.ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem, Me.PortalToolStripMenuItem, Me.AyudaComoVerificarRfcEnSATToolStripMenuItem1})
        Me.ValidarToolStripMenuItem.Image = CType(resources.GetObject("ValidarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ValidarToolStripMenuItem.Name = "ValidarToolStripMenuItem"
        Me.ValidarToolStripMenuItem.Size = New System.Drawing.Size(226, 28)
        Me.ValidarToolStripMenuItem.Text = "&Validar"
        Me.ValidarToolStripMenuItem.ToolTipText = "Validar RFC"
        '
        'ValidarcorreoElectrónicoToolStripMenuItem
        '
        Me.ValidarcorreoElectrónicoToolStripMenuItem.Image = CType(resources.GetObject("ValidarcorreoElectrónicoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ValidarcorreoElectrónicoToolStripMenuItem.Name = "ValidarcorreoElectrónicoToolStripMenuItem"
        Me.ValidarcorreoElectrónicoToolStripMenuItem.Size = New System.Drawing.Size(327, 28)
        Me.ValidarcorreoElectrónicoToolStripMenuItem.Text = "&Correo electrónico"
        Me.ValidarcorreoElectrónicoToolStripMenuItem.ToolTipText = "Validar existencia de correo electrónico, en todos los clientes."
        '
        'ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem
        '
        Me.ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem.Image = CType(resources.GetObject("ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem.Name = "ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem"
        Me.ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem.Size = New System.Drawing.Size(327, 28)
        Me.ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem.Text = "&Comprobante Fiscal Digital en SAT"
        Me.ValidarComprobanteFiscalDigitalEnSATToolStripMenuItem.ToolTipText = "Validar Comprobante Fiscal Digital - SAT"
        '
        'ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem
        '
        Me.ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem.Image = CType(resources.GetObject("ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem.Name = "ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem"
        Me.ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem.Size = New System.Drawing.Size(327, 28)
        Me.ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem.Text = "C&omprobante Fiscal Digital por Internet en SAT"
        Me.ValidarComprobanteFiscalDigitalPorInternetEnSATToolStripMenuItem.ToolTipText = "Validar Comprobante Fiscal Digital por Internet en SAT"
        '
        'PortalToolStripMenuItem
        '
        Me.PortalToolStripMenuItem.Image = CType(resources.GetObject("PortalToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PortalToolStripMenuItem.Name = "PortalToolStripMenuItem"
        Me.PortalToolStripMenuItem.Size = New System.Drawing.Size(327, 28)
        Me.PortalToolStripMenuItem.Text = "&Portal del SAT"
        Me.PortalToolStripMenuItem.ToolTipText = "Portal del SAT"
        '
        'AyudaComoVerificarRfcEnSATToolStripMenuItem1
        '
        Me.AyudaComoVerificarRfcEnSATToolStripMenuItem1.Image = CType(resources.GetObject("AyudaComoVerificarRfcEnSATToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.AyudaComoVerificarRfcEnSATToolStripMenuItem1.Name = "AyudaComoVerificarRfcEnSATToolStripMenuItem1"
        Me.AyudaComoVerificarRfcEnSATToolStripMenuItem1.Size = New System.Drawing.Size(327, 28)
        Me.AyudaComoVerificarRfcEnSATToolStripMenuItem1.Text = "&Ayuda.  Como verificar Rfc en SAT"
        Me.AyudaComoVerificarRfcEnSATToolStripMenuItem1.ToolTipText = "Ayuda.  Como verificar Rfc en SAT"
        '
        'VerificarToolStripMenuItem
        '
        Me.VerificarToolStripMenuItem.Image = CType(resources.GetObject("VerificarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VerificarToolStripMenuItem.Name = "VerificarToolStripMenuItem"
        Me.VerificarToolStripMenuItem.Size = New System.Drawing.Size(226, 28)
        Me.VerificarToolStripMenuItem.Text = "&Verificar conexión a internet"
        '
        'EliminarToolStripMenuItem
        '
        Me.EliminarToolStripMenuItem.Image = CType(resources.GetObject("EliminarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EliminarToolStripMenuItem.Name = "EliminarToolStripMenuItem"
        Me.EliminarToolStripMenuItem.Size = New System.Drawing.Size(226, 28)
        Me.EliminarToolStripMenuItem.Text = "&Eliminar espacios en Rfc"
        Me.EliminarToolStripMenuItem.ToolTipText = "Eliminar espacios en Rfc"
        '
        'RegistrarDllToolStripMenuItem
        '
        Me.RegistrarDllToolStripMenuItem.Image = CType(resources.GetObject("RegistrarDllToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RegistrarDllToolStripMenuItem.Name = "RegistrarDllToolStripMenuItem"
        Me.RegistrarDllToolStripMenuItem.Size = New System.Drawing.Size(226, 28)
        Me.RegistrarDllToolStripMenuItem.Text = "&Registrar Dll"
        Me.RegistrarDllToolStripMenuItem.ToolTipText = "Registrar Dll para CFDI"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(14, 641)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 233
        Me.PicLogo.TabStop = False
        '
        'ValidarRfcEInformaciónToolStripMenuItem
        '
        Me.ValidarRfcEInformaciónToolStripMenuItem.Image = CType(resources.GetObject("ValidarRfcEInformaciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ValidarRfcEInformaciónToolStripMenuItem.Name = "ValidarRfcEInformaciónToolStripMenuItem"
        Me.ValidarRfcEInformaciónToolStripMenuItem.Size = New System.Drawing.Size(327, 28)
        Me.ValidarRfcEInformaciónToolStripMenuItem.Text = "&RFC "
        Me.ValidarRfcEInformaciónToolStripMenuItem.ToolTipText = "Validar Comprobante Fiscal Digital - SAT"
        '
        'FacturaElectronicaToolStripButton1
        '
        Me.FacturaElectronicaToolStripButton1.Image = CType(resources.GetObject("FacturaElectronicaToolStripButton1.Image"), System.Drawing.Image)
        Me.FacturaElectronicaToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FacturaElectronicaToolStripButton1.Name = "FacturaElectronicaToolStripButton1"
        Me.FacturaElectronicaToolStripButton1.Size = New System.Drawing.Size(50, 41)
        Me.FacturaElectronicaToolStripButton1.Text = "&Factura"
        Me.FacturaElectronicaToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.FacturaElectronicaToolStripButton1.ToolTipText = "Factura electrónica"
        '
        'frmFac_FacturarRetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(919, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.chkUpc)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.btnImpTkt)
        Me.Controls.Add(Me.lblImporteTexto)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.btnLimpiar)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_FacturarRetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Facturar"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFacEle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFe.ResumeLayout(False)
        Me.cmsConFolVta.ResumeLayout(False)
        Me.cmsIns.ResumeLayout(False)
        Me.cmsSaldoDisp.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.fraOc.ResumeLayout(False)
        Me.fraConCre.ResumeLayout(False)
        Me.fraOrAgeOrd.ResumeLayout(False)
        Me.fraOrAgeOrd.PerformLayout()
        Me.fraPre.ResumeLayout(False)
        Me.fraTipCam.ResumeLayout(False)
        Me.fraTipCam.PerformLayout()
        Me.fraIva.ResumeLayout(False)
        Me.fraTipo.ResumeLayout(False)
        Me.fraTabIva.ResumeLayout(False)
        Me.fraTabIva.PerformLayout()
        Me.fraMon.ResumeLayout(False)
        Me.FraPenFac.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.fraFacEle.ResumeLayout(False)
        Me.fraFacEle.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.fraPoliza.ResumeLayout(False)
        Me.fraPoliza2.ResumeLayout(False)
        Me.fraDls.ResumeLayout(False)
        CType(Me.picCfd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
