Partial Class frmFac_ManParametros
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_ManParametros))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtTca = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkIva = New System.Windows.Forms.CheckBox
        Me.lblIva = New System.Windows.Forms.Label
        Me.radD = New System.Windows.Forms.RadioButton
        Me.radP = New System.Windows.Forms.RadioButton
        Me.lblAlmVta = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtAlmVta = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.cmnuAlmVta = New System.Windows.Forms.ContextMenu
        Me.mnuConAlmVta = New System.Windows.Forms.MenuItem
        Me.txtTabIva = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.fraMon = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAdu = New ControlTextBoxString.clase_TextBoxString
        Me.chkAutIva = New System.Windows.Forms.CheckBox
        Me.chkAutTca = New System.Windows.Forms.CheckBox
        Me.chkAutMon = New System.Windows.Forms.CheckBox
        Me.chkAutPco = New System.Windows.Forms.CheckBox
        Me.chkExhFac = New System.Windows.Forms.CheckBox
        Me.lblTipPol = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkIntCnt = New System.Windows.Forms.CheckBox
        Me.txtTp = New System.Windows.Forms.TextBox
        Me.cmnTipPol = New System.Windows.Forms.ContextMenu
        Me.cmnuConTipPol = New System.Windows.Forms.MenuItem
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.chkPed = New System.Windows.Forms.CheckBox
        Me.chkForCve = New System.Windows.Forms.CheckBox
        Me.cmbPre = New System.Windows.Forms.ComboBox
        Me.chkAutTipPre = New System.Windows.Forms.CheckBox
        Me.chkInsZro = New System.Windows.Forms.CheckBox
        Me.chkFacZro = New System.Windows.Forms.CheckBox
        Me.txtLugExp = New ControlTextBoxString.clase_TextBoxString
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtInteres = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.chkBorPol = New System.Windows.Forms.CheckBox
        Me.chkExhExi = New System.Windows.Forms.CheckBox
        Me.chkExhPre = New System.Windows.Forms.CheckBox
        Me.chkModTxt = New System.Windows.Forms.CheckBox
        Me.txtImpNot = New ControlTextBoxString.clase_TextBoxString
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkExhNot = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblCli = New System.Windows.Forms.Label
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.mnuAltIns = New System.Windows.Forms.MenuItem
        Me.txtTipIns = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblIns = New System.Windows.Forms.Label
        Me.txtCli = New System.Windows.Forms.TextBox
        Me.cmnuCli = New System.Windows.Forms.ContextMenu
        Me.mncCli = New System.Windows.Forms.MenuItem
        Me.mnuAltCli = New System.Windows.Forms.MenuItem
        Me.txtForFac = New System.Windows.Forms.TextBox
        Me.txtForPre = New System.Windows.Forms.TextBox
        Me.txtForNot = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtAge = New System.Windows.Forms.TextBox
        Me.cmnuAge = New System.Windows.Forms.ContextMenu
        Me.mnuConAge = New System.Windows.Forms.MenuItem
        Me.lblAge = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.chkCalc = New System.Windows.Forms.CheckBox
        Me.chkExiZro = New System.Windows.Forms.CheckBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtLin = New System.Windows.Forms.TextBox
        Me.txtCar = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.chkMosPrm = New System.Windows.Forms.CheckBox
        Me.txtDig = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.Label17 = New System.Windows.Forms.Label
        Me.chkIntCxc = New System.Windows.Forms.CheckBox
        Me.lblMsgBDCxc = New System.Windows.Forms.Label
        Me.chkCancPol = New System.Windows.Forms.CheckBox
        Me.chkTabApl = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.radCre = New System.Windows.Forms.RadioButton
        Me.radCon = New System.Windows.Forms.RadioButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtFac = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.chkFolFac = New System.Windows.Forms.CheckBox
        Me.chkAplCon = New System.Windows.Forms.CheckBox
        Me.chkSie = New System.Windows.Forms.CheckBox
        Me.chkMsg = New System.Windows.Forms.CheckBox
        Me.chkPerModIva = New System.Windows.Forms.CheckBox
        Me.chkPerModDsc = New System.Windows.Forms.CheckBox
        Me.chkCalcPre = New System.Windows.Forms.CheckBox
        Me.chkFacEle = New System.Windows.Forms.CheckBox
        Me.chkPdf = New System.Windows.Forms.CheckBox
        Me.chkMail = New System.Windows.Forms.CheckBox
        Me.chkMail2 = New System.Windows.Forms.CheckBox
        Me.chkNoValCer = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtIva3 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtIva2 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtIva1 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtIva0 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.chkImpNot = New System.Windows.Forms.CheckBox
        Me.chkEmaZon = New System.Windows.Forms.CheckBox
        Me.chkCfdi = New System.Windows.Forms.CheckBox
        Me.chkFolVta = New System.Windows.Forms.CheckBox
        Me.chkTabApl3 = New System.Windows.Forms.CheckBox
        Me.chkDesCxc = New System.Windows.Forms.CheckBox
        Me.chkMsgFel = New System.Windows.Forms.CheckBox
        Me.chkForAltFac = New System.Windows.Forms.CheckBox
        Me.chkLimCre = New System.Windows.Forms.CheckBox
        Me.chkDemo = New System.Windows.Forms.CheckBox
        Me.txtPswPac = New ControlTextBoxStringNup.clase_TextBoxStringNup
        Me.lblUsu = New System.Windows.Forms.Label
        Me.lblPsw = New System.Windows.Forms.Label
        Me.txtUsuPac = New ControlTextBoxStringNup.clase_TextBoxStringNup
        Me.lblPac = New System.Windows.Forms.Label
        Me.cmbPac = New System.Windows.Forms.ComboBox
        Me.chkNoMsgTim = New System.Windows.Forms.CheckBox
        Me.chkHabBotFacCfdi = New System.Windows.Forms.CheckBox
        Me.chkHabBotNotVta = New System.Windows.Forms.CheckBox
        Me.chkExhNotVta = New System.Windows.Forms.CheckBox
        Me.chkUpcNotVta = New System.Windows.Forms.CheckBox
        Me.chkNotCred = New System.Windows.Forms.CheckBox
        Me.chkAgrFec = New System.Windows.Forms.CheckBox
        Me.chkMetPag = New System.Windows.Forms.CheckBox
        Me.chkForPag = New System.Windows.Forms.CheckBox
        Me.chkCBB = New System.Windows.Forms.CheckBox
        Me.chkTca = New System.Windows.Forms.CheckBox
        Me.chkPaqDes = New System.Windows.Forms.CheckBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmbTipoFac = New System.Windows.Forms.ComboBox
        Me.chkTipFac = New System.Windows.Forms.CheckBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtIvaRet = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtIsrRet = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtIdePrv = New System.Windows.Forms.TextBox
        Me.cmsConPrv = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarProveedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.txtIdeCli = New System.Windows.Forms.TextBox
        Me.cmsConCli = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtPorFle = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtPorRecRes = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtPorDes = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.chkMono = New System.Windows.Forms.CheckBox
        Me.chkNoValCert = New System.Windows.Forms.CheckBox
        Me.chkNa = New System.Windows.Forms.CheckBox
        Me.chkV33 = New System.Windows.Forms.CheckBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtRfcPac = New ControlTextBoxString.clase_TextBoxString
        Me.chkCtaPred = New System.Windows.Forms.CheckBox
        Me.chkNoValOpc = New System.Windows.Forms.CheckBox
        Me.chkSal = New System.Windows.Forms.CheckBox
        Me.chkAplIva = New System.Windows.Forms.CheckBox
        Me.chkHabEstFis = New System.Windows.Forms.CheckBox
        Me.chkEnvFacSuc = New System.Windows.Forms.CheckBox
        Me.chkCp = New System.Windows.Forms.CheckBox
        Me.chkNomCom = New System.Windows.Forms.CheckBox
        Me.chkNoIniFac = New System.Windows.Forms.CheckBox
        Me.btnDemo = New System.Windows.Forms.Button
        Me.btnPath = New System.Windows.Forms.Button
        Me.cmnuCom = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.fraTipoFactura = New System.Windows.Forms.GroupBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip3 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label35 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.GuardarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ActualizarPreciosToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ActualizarCartaPorteToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.AltaRfcToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.AltaPedimentoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.AltaSerieToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.AuditoriaToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.fraMon.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.cmsConPrv.SuspendLayout()
        Me.cmsConCli.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.fraTipoFactura.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTca
        '
        Me.txtTca.Location = New System.Drawing.Point(123, 23)
        Me.txtTca.MaxLength = 10
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(64, 20)
        Me.txtTca.TabIndex = 1
        Me.txtTca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTca, "Tipo de cambio")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Tabla de iva"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label1, "Tabla de iva que se utiliza normalmente")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 20)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Tipo de cambio"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Tipo de cambio")
        '
        'chkIva
        '
        Me.chkIva.AutoSize = True
        Me.chkIva.Location = New System.Drawing.Point(3, 131)
        Me.chkIva.Name = "chkIva"
        Me.chkIva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIva.Size = New System.Drawing.Size(255, 17)
        Me.chkIva.TabIndex = 20
        Me.chkIva.Text = "Calcular iva de acuerdo a tabla asignada insumo"
        Me.ToolTip1.SetToolTip(Me.chkIva, "Calcular el iva de acuerdo a la tabla asignada al insumo")
        '
        'lblIva
        '
        Me.lblIva.Location = New System.Drawing.Point(139, 43)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(48, 20)
        Me.lblIva.TabIndex = 91
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'radD
        '
        Me.radD.Location = New System.Drawing.Point(72, 8)
        Me.radD.Name = "radD"
        Me.radD.Size = New System.Drawing.Size(64, 16)
        Me.radD.TabIndex = 1
        Me.radD.Text = "Dólares"
        Me.ToolTip1.SetToolTip(Me.radD, "Dólares")
        '
        'radP
        '
        Me.radP.Checked = True
        Me.radP.Location = New System.Drawing.Point(8, 8)
        Me.radP.Name = "radP"
        Me.radP.Size = New System.Drawing.Size(64, 16)
        Me.radP.TabIndex = 0
        Me.radP.TabStop = True
        Me.radP.Text = "Pesos"
        Me.ToolTip1.SetToolTip(Me.radP, "Pesos")
        '
        'lblAlmVta
        '
        Me.lblAlmVta.Location = New System.Drawing.Point(147, 3)
        Me.lblAlmVta.Name = "lblAlmVta"
        Me.lblAlmVta.Size = New System.Drawing.Size(208, 20)
        Me.lblAlmVta.TabIndex = 98
        Me.lblAlmVta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAlmVta, "Nombre del almacen")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(3, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 20)
        Me.Label8.TabIndex = 96
        Me.Label8.Text = "Almacen de venta"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label8, "Almacen del que se vende normalmente")
        '
        'txtAlmVta
        '
        Me.txtAlmVta.ContextMenu = Me.cmnuAlmVta
        Me.txtAlmVta.Location = New System.Drawing.Point(123, 3)
        Me.txtAlmVta.MaxLength = 3
        Me.txtAlmVta.Name = "txtAlmVta"
        Me.txtAlmVta.Size = New System.Drawing.Size(24, 20)
        Me.txtAlmVta.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtAlmVta, "Clic derecho para consultar almacenes")
        '
        'cmnuAlmVta
        '
        Me.cmnuAlmVta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAlmVta})
        '
        'mnuConAlmVta
        '
        Me.mnuConAlmVta.Index = 0
        Me.mnuConAlmVta.Text = "&Consultar almacenes"
        '
        'txtTabIva
        '
        Me.txtTabIva.ContextMenu = Me.cmnuIva
        Me.txtTabIva.Location = New System.Drawing.Point(123, 43)
        Me.txtTabIva.MaxLength = 1
        Me.txtTabIva.Name = "txtTabIva"
        Me.txtTabIva.Size = New System.Drawing.Size(16, 20)
        Me.txtTabIva.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtTabIva, "Clic derecho para consultar tablas de iva")
        '
        'cmnuIva
        '
        Me.cmnuIva.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIva})
        '
        'mnuConIva
        '
        Me.mnuConIva.Index = 0
        Me.mnuConIva.Text = "&Consultar tablas de iva"
        '
        'fraMon
        '
        Me.fraMon.Controls.Add(Me.radD)
        Me.fraMon.Controls.Add(Me.radP)
        Me.fraMon.Location = New System.Drawing.Point(203, 27)
        Me.fraMon.Name = "fraMon"
        Me.fraMon.Size = New System.Drawing.Size(144, 32)
        Me.fraMon.TabIndex = 1
        Me.fraMon.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fraMon, "Moneda de la factura")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.Label2.TabIndex = 99
        Me.Label2.Text = "Aduana"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Aduana de importación")
        '
        'txtAdu
        '
        Me.txtAdu.Location = New System.Drawing.Point(123, 63)
        Me.txtAdu.Name = "txtAdu"
        Me.txtAdu.Size = New System.Drawing.Size(152, 20)
        Me.txtAdu.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtAdu, "Aduana de importación")
        '
        'chkAutIva
        '
        Me.chkAutIva.Location = New System.Drawing.Point(3, 457)
        Me.chkAutIva.Name = "chkAutIva"
        Me.chkAutIva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutIva.Size = New System.Drawing.Size(257, 16)
        Me.chkAutIva.TabIndex = 21
        Me.chkAutIva.Text = "Permitir modificar la tabla de iva"
        Me.ToolTip1.SetToolTip(Me.chkAutIva, "Permitir modificar la tabla de iva")
        '
        'chkAutTca
        '
        Me.chkAutTca.Location = New System.Drawing.Point(3, 473)
        Me.chkAutTca.Name = "chkAutTca"
        Me.chkAutTca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutTca.Size = New System.Drawing.Size(257, 16)
        Me.chkAutTca.TabIndex = 22
        Me.chkAutTca.Text = "Permitir modificar el tipo de cambio"
        Me.ToolTip1.SetToolTip(Me.chkAutTca, "Permitir modificar el tipo de cambio")
        '
        'chkAutMon
        '
        Me.chkAutMon.Location = New System.Drawing.Point(3, 488)
        Me.chkAutMon.Name = "chkAutMon"
        Me.chkAutMon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutMon.Size = New System.Drawing.Size(257, 16)
        Me.chkAutMon.TabIndex = 23
        Me.chkAutMon.Text = "Permitir modificar el tipo de moneda"
        Me.ToolTip1.SetToolTip(Me.chkAutMon, "Permitir modificar el tipo de moneda")
        '
        'chkAutPco
        '
        Me.chkAutPco.Location = New System.Drawing.Point(3, 505)
        Me.chkAutPco.Name = "chkAutPco"
        Me.chkAutPco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutPco.Size = New System.Drawing.Size(257, 16)
        Me.chkAutPco.TabIndex = 24
        Me.chkAutPco.Text = "Permitir modificar el precio de venta"
        Me.ToolTip1.SetToolTip(Me.chkAutPco, "Permitir modificar el precio de venta")
        '
        'chkExhFac
        '
        Me.chkExhFac.AutoSize = True
        Me.chkExhFac.Location = New System.Drawing.Point(3, 54)
        Me.chkExhFac.Name = "chkExhFac"
        Me.chkExhFac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExhFac.Size = New System.Drawing.Size(222, 17)
        Me.chkExhFac.TabIndex = 25
        Me.chkExhFac.Text = "Exhibir factura de venta, antes de imprimir"
        Me.ToolTip1.SetToolTip(Me.chkExhFac, "Exhibir factura de compra, antes de imprimir")
        '
        'lblTipPol
        '
        Me.lblTipPol.Location = New System.Drawing.Point(147, 103)
        Me.lblTipPol.Name = "lblTipPol"
        Me.lblTipPol.Size = New System.Drawing.Size(192, 20)
        Me.lblTipPol.TabIndex = 103
        Me.lblTipPol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTipPol, "Descripción del tipo de póliza")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(3, 103)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 20)
        Me.Label6.TabIndex = 102
        Me.Label6.Text = "Tipo de póliza. "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label6, "Tipo de póliza.  PF = póliza de facturacion")
        '
        'chkIntCnt
        '
        Me.chkIntCnt.AutoSize = True
        Me.chkIntCnt.ForeColor = System.Drawing.Color.Red
        Me.chkIntCnt.Location = New System.Drawing.Point(3, 456)
        Me.chkIntCnt.Name = "chkIntCnt"
        Me.chkIntCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIntCnt.Size = New System.Drawing.Size(172, 17)
        Me.chkIntCnt.TabIndex = 26
        Me.chkIntCnt.Text = "Activar interfase a Contabilidad"
        Me.ToolTip1.SetToolTip(Me.chkIntCnt, "Activar interfase a Contabilidad")
        '
        'txtTp
        '
        Me.txtTp.ContextMenu = Me.cmnTipPol
        Me.txtTp.Location = New System.Drawing.Point(123, 104)
        Me.txtTp.MaxLength = 2
        Me.txtTp.Name = "txtTp"
        Me.txtTp.Size = New System.Drawing.Size(24, 20)
        Me.txtTp.TabIndex = 5
        Me.txtTp.Text = "PF"
        Me.ToolTip1.SetToolTip(Me.txtTp, "Clic derecho para consultar tipos de póliza")
        '
        'cmnTipPol
        '
        Me.cmnTipPol.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConTipPol})
        '
        'cmnuConTipPol
        '
        Me.cmnuConTipPol.Index = 0
        Me.cmnuConTipPol.Text = "&Consultar tipos de póliza"
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(670, 631)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(160, 32)
        Me.lblMsgBD.TabIndex = 117
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        '
        'chkPed
        '
        Me.chkPed.AutoSize = True
        Me.chkPed.Location = New System.Drawing.Point(3, 22)
        Me.chkPed.Name = "chkPed"
        Me.chkPed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPed.Size = New System.Drawing.Size(231, 17)
        Me.chkPed.TabIndex = 27
        Me.chkPed.Text = "Exhibir información para ped de importación"
        Me.ToolTip1.SetToolTip(Me.chkPed, "Exhibir información para pedimento de importación")
        '
        'chkForCve
        '
        Me.chkForCve.AutoSize = True
        Me.chkForCve.Location = New System.Drawing.Point(3, 227)
        Me.chkForCve.Name = "chkForCve"
        Me.chkForCve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkForCve.Size = New System.Drawing.Size(240, 17)
        Me.chkForCve.TabIndex = 28
        Me.chkForCve.Text = "Utilizar UPC/SKU, en Fact, Compras e Invent"
        Me.ToolTip1.SetToolTip(Me.chkForCve, "Utilizar clave UPC/SKU, en Facturación, Compras e Inventarios")
        '
        'cmbPre
        '
        Me.cmbPre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPre.Items.AddRange(New Object() {"Lista", "Reventa", "Especial"})
        Me.cmbPre.Location = New System.Drawing.Point(123, 83)
        Me.cmbPre.Name = "cmbPre"
        Me.cmbPre.Size = New System.Drawing.Size(72, 21)
        Me.cmbPre.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmbPre, "Tipo de precio")
        '
        'chkAutTipPre
        '
        Me.chkAutTipPre.Location = New System.Drawing.Point(3, 521)
        Me.chkAutTipPre.Name = "chkAutTipPre"
        Me.chkAutTipPre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutTipPre.Size = New System.Drawing.Size(257, 16)
        Me.chkAutTipPre.TabIndex = 29
        Me.chkAutTipPre.Text = "Permitir modificar el tipo de precio de venta"
        Me.ToolTip1.SetToolTip(Me.chkAutTipPre, "Permitir modificar el tipo de precio de venta")
        '
        'chkInsZro
        '
        Me.chkInsZro.AutoSize = True
        Me.chkInsZro.Location = New System.Drawing.Point(3, 83)
        Me.chkInsZro.Name = "chkInsZro"
        Me.chkInsZro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInsZro.Size = New System.Drawing.Size(178, 17)
        Me.chkInsZro.TabIndex = 32
        Me.chkInsZro.Text = "Permitir insumos con precio cero"
        Me.ToolTip1.SetToolTip(Me.chkInsZro, "Permitir insumos con precio cero")
        '
        'chkFacZro
        '
        Me.chkFacZro.AutoSize = True
        Me.chkFacZro.Location = New System.Drawing.Point(3, 67)
        Me.chkFacZro.Name = "chkFacZro"
        Me.chkFacZro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFacZro.Size = New System.Drawing.Size(140, 17)
        Me.chkFacZro.TabIndex = 31
        Me.chkFacZro.Text = "Permitir facturas en cero"
        Me.ToolTip1.SetToolTip(Me.chkFacZro, "Permitir facturas en cero")
        '
        'txtLugExp
        '
        Me.txtLugExp.Location = New System.Drawing.Point(123, 123)
        Me.txtLugExp.Name = "txtLugExp"
        Me.txtLugExp.Size = New System.Drawing.Size(152, 20)
        Me.txtLugExp.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtLugExp, "Lugar de expedición de la factura")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 20)
        Me.Label5.TabIndex = 109
        Me.Label5.Text = "Lugar de expedición"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label5, "Aduana de importación")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(3, 143)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 20)
        Me.Label7.TabIndex = 111
        Me.Label7.Text = "Interés"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label7, "Tipo de cambio")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(171, 143)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 20)
        Me.Label9.TabIndex = 112
        Me.Label9.Text = "%"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "Porcentaje")
        '
        'txtInteres
        '
        Me.txtInteres.Location = New System.Drawing.Point(123, 143)
        Me.txtInteres.MaxLength = 7
        Me.txtInteres.Name = "txtInteres"
        Me.txtInteres.Size = New System.Drawing.Size(48, 20)
        Me.txtInteres.TabIndex = 7
        Me.txtInteres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtInteres, "Tipo de cambio")
        '
        'chkBorPol
        '
        Me.chkBorPol.AutoSize = True
        Me.chkBorPol.Location = New System.Drawing.Point(3, 179)
        Me.chkBorPol.Name = "chkBorPol"
        Me.chkBorPol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBorPol.Size = New System.Drawing.Size(230, 17)
        Me.chkBorPol.TabIndex = 33
        Me.chkBorPol.Text = "Borrar póliza contable, al cancelar facturas."
        Me.ToolTip1.SetToolTip(Me.chkBorPol, "Borrar póliza contable automáticamente, al cancelar facturas.")
        '
        'chkExhExi
        '
        Me.chkExhExi.AutoSize = True
        Me.chkExhExi.Location = New System.Drawing.Point(3, 86)
        Me.chkExhExi.Name = "chkExhExi"
        Me.chkExhExi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExhExi.Size = New System.Drawing.Size(163, 17)
        Me.chkExhExi.TabIndex = 34
        Me.chkExhExi.Text = "Exhibe existencias al facturar"
        Me.ToolTip1.SetToolTip(Me.chkExhExi, "Exhibe existencias al registrar movimientos de entradas, salidas y traspasos")
        '
        'chkExhPre
        '
        Me.chkExhPre.AutoSize = True
        Me.chkExhPre.Location = New System.Drawing.Point(3, 70)
        Me.chkExhPre.Name = "chkExhPre"
        Me.chkExhPre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExhPre.Size = New System.Drawing.Size(247, 17)
        Me.chkExhPre.TabIndex = 34
        Me.chkExhPre.Text = "Exhibir presupuesto de venta, antes de imprimir"
        Me.ToolTip1.SetToolTip(Me.chkExhPre, "Exhibir factura de compra, antes de imprimir")
        '
        'chkModTxt
        '
        Me.chkModTxt.AutoSize = True
        Me.chkModTxt.Location = New System.Drawing.Point(3, 3)
        Me.chkModTxt.Name = "chkModTxt"
        Me.chkModTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkModTxt.Size = New System.Drawing.Size(250, 17)
        Me.chkModTxt.TabIndex = 35
        Me.chkModTxt.Text = "Permitir modificar texto del insumo (agregar ped)"
        Me.ToolTip1.SetToolTip(Me.chkModTxt, "Permitir modificar el texto del insumo, como agregar serie o pedimento.")
        '
        'txtImpNot
        '
        Me.txtImpNot.Location = New System.Drawing.Point(123, 163)
        Me.txtImpNot.MaxLength = 30
        Me.txtImpNot.Name = "txtImpNot"
        Me.txtImpNot.Size = New System.Drawing.Size(216, 20)
        Me.txtImpNot.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtImpNot, "Nombre del impresor de notas.  Indicar ruta completa.")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(3, 163)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(120, 20)
        Me.Label10.TabIndex = 115
        Me.Label10.Text = "Impresor de notas"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label10, "Impresor de notas")
        '
        'chkExhNot
        '
        Me.chkExhNot.Location = New System.Drawing.Point(3, 134)
        Me.chkExhNot.Name = "chkExhNot"
        Me.chkExhNot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExhNot.Size = New System.Drawing.Size(225, 16)
        Me.chkExhNot.TabIndex = 36
        Me.chkExhNot.Text = "Exhibir nota de venta, antes de imprimir"
        Me.ToolTip1.SetToolTip(Me.chkExhNot, "Exhibir factura de compra, antes de imprimir")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(3, 183)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 20)
        Me.Label11.TabIndex = 117
        Me.Label11.Text = "Ventas público-cliente"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label11, "Ventas al público en general.  Imprime Nota de venta.")
        '
        'lblCli
        '
        Me.lblCli.Location = New System.Drawing.Point(163, 183)
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Size = New System.Drawing.Size(280, 20)
        Me.lblCli.TabIndex = 118
        Me.lblCli.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCli, "Nombre del cliente")
        '
        'txtIns
        '
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.txtIns.Location = New System.Drawing.Point(139, 203)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(40, 20)
        Me.txtIns.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos")
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns, Me.mnuAltIns})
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
        'txtTipIns
        '
        Me.txtTipIns.ContextMenu = Me.cmnuIns
        Me.txtTipIns.Location = New System.Drawing.Point(123, 203)
        Me.txtTipIns.MaxLength = 1
        Me.txtTipIns.Name = "txtTipIns"
        Me.txtTipIns.Size = New System.Drawing.Size(16, 20)
        Me.txtTipIns.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txtTipIns, "Clic derecho para consultar insumos")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(3, 203)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, 20)
        Me.Label13.TabIndex = 121
        Me.Label13.Text = "Comentario-insumo"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, "Insumo para insertar comentarios")
        '
        'lblIns
        '
        Me.lblIns.Location = New System.Drawing.Point(179, 203)
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(264, 20)
        Me.lblIns.TabIndex = 122
        Me.lblIns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblIns, "Nombre del insumo")
        '
        'txtCli
        '
        Me.txtCli.ContextMenu = Me.cmnuCli
        Me.txtCli.Location = New System.Drawing.Point(123, 183)
        Me.txtCli.MaxLength = 5
        Me.txtCli.Name = "txtCli"
        Me.txtCli.Size = New System.Drawing.Size(40, 20)
        Me.txtCli.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtCli, "Clic derecho para consultar clientes")
        '
        'cmnuCli
        '
        Me.cmnuCli.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncCli, Me.mnuAltCli})
        '
        'mncCli
        '
        Me.mncCli.Index = 0
        Me.mncCli.Text = "Consultar clientes"
        '
        'mnuAltCli
        '
        Me.mnuAltCli.Index = 1
        Me.mnuAltCli.Text = "&Alta de clientes"
        '
        'txtForFac
        '
        Me.txtForFac.Location = New System.Drawing.Point(80, 32)
        Me.txtForFac.MaxLength = 3
        Me.txtForFac.Name = "txtForFac"
        Me.txtForFac.Size = New System.Drawing.Size(24, 20)
        Me.txtForFac.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtForFac, "Formato de factura")
        '
        'txtForPre
        '
        Me.txtForPre.Location = New System.Drawing.Point(80, 56)
        Me.txtForPre.MaxLength = 3
        Me.txtForPre.Name = "txtForPre"
        Me.txtForPre.Size = New System.Drawing.Size(24, 20)
        Me.txtForPre.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtForPre, "Formato de presupuesto")
        '
        'txtForNot
        '
        Me.txtForNot.Location = New System.Drawing.Point(80, 80)
        Me.txtForNot.MaxLength = 3
        Me.txtForNot.Name = "txtForNot"
        Me.txtForNot.Size = New System.Drawing.Size(24, 20)
        Me.txtForNot.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtForNot, "Formato de nota de venta")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 16)
        Me.Label12.TabIndex = 124
        Me.Label12.Text = "Formato"
        Me.ToolTip1.SetToolTip(Me.Label12, "Formato del documento a imprimir")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 20)
        Me.Label14.TabIndex = 125
        Me.Label14.Text = "Factura"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label14, "Formato de factura")
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 20)
        Me.Label15.TabIndex = 126
        Me.Label15.Text = "Presupuesto"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label15, "Formato de presupuesto")
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 80)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 20)
        Me.Label16.TabIndex = 127
        Me.Label16.Text = "Nota venta"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label16, "Formato de nota de venta")
        '
        'txtAge
        '
        Me.txtAge.ContextMenu = Me.cmnuAge
        Me.txtAge.Location = New System.Drawing.Point(123, 223)
        Me.txtAge.MaxLength = 4
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(32, 20)
        Me.txtAge.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtAge, "Clic derecho para consultar agentes")
        '
        'cmnuAge
        '
        Me.cmnuAge.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAge})
        '
        'mnuConAge
        '
        Me.mnuConAge.Index = 0
        Me.mnuConAge.Text = "&Consultar agentes"
        '
        'lblAge
        '
        Me.lblAge.Location = New System.Drawing.Point(155, 223)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(288, 20)
        Me.lblAge.TabIndex = 125
        Me.lblAge.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAge, "Nombre del agente")
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(3, 223)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(120, 20)
        Me.Label18.TabIndex = 124
        Me.Label18.Text = "Agente al facturar"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label18, "Agente asignado al facturar")
        '
        'chkCalc
        '
        Me.chkCalc.AutoSize = True
        Me.chkCalc.Location = New System.Drawing.Point(3, 147)
        Me.chkCalc.Name = "chkCalc"
        Me.chkCalc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCalc.Size = New System.Drawing.Size(255, 17)
        Me.chkCalc.TabIndex = 37
        Me.chkCalc.Text = "Calcular automáticamente al entrar, en consultas"
        Me.ToolTip1.SetToolTip(Me.chkCalc, "Calcular automáticamente al entrar, en consultas.")
        '
        'chkExiZro
        '
        Me.chkExiZro.AutoSize = True
        Me.chkExiZro.Location = New System.Drawing.Point(3, 99)
        Me.chkExiZro.Name = "chkExiZro"
        Me.chkExiZro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExiZro.Size = New System.Drawing.Size(250, 17)
        Me.chkExiZro.TabIndex = 38
        Me.chkExiZro.Text = "Permitir facturar insumos con existencia en cero"
        Me.ToolTip1.SetToolTip(Me.chkExiZro, "Permitir facturar insumos con existencia en cero")
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 56)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 20)
        Me.Label19.TabIndex = 126
        Me.Label19.Text = "Líneas"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label19, "Líneas por factura")
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 32)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 20)
        Me.Label20.TabIndex = 125
        Me.Label20.Text = "Caracteres"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label20, "Numero de caracteres por linea")
        '
        'txtLin
        '
        Me.txtLin.Location = New System.Drawing.Point(80, 56)
        Me.txtLin.MaxLength = 3
        Me.txtLin.Name = "txtLin"
        Me.txtLin.Size = New System.Drawing.Size(24, 20)
        Me.txtLin.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtLin, "Líneas por factura")
        '
        'txtCar
        '
        Me.txtCar.Location = New System.Drawing.Point(80, 32)
        Me.txtCar.MaxLength = 3
        Me.txtCar.Name = "txtCar"
        Me.txtCar.Size = New System.Drawing.Size(24, 20)
        Me.txtCar.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCar, "Numero de caracteres por linea")
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(104, 16)
        Me.Label21.TabIndex = 124
        Me.Label21.Text = "Factura"
        Me.ToolTip1.SetToolTip(Me.Label21, "Formato del documento a imprimir")
        '
        'chkMosPrm
        '
        Me.chkMosPrm.AutoSize = True
        Me.chkMosPrm.Location = New System.Drawing.Point(3, 6)
        Me.chkMosPrm.Name = "chkMosPrm"
        Me.chkMosPrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMosPrm.Size = New System.Drawing.Size(169, 17)
        Me.chkMosPrm.TabIndex = 40
        Me.chkMosPrm.Text = "Mostrar  parámetros al facturar"
        Me.ToolTip1.SetToolTip(Me.chkMosPrm, "Mostrar  parámetros al facturar")
        '
        'txtDig
        '
        Me.txtDig.Location = New System.Drawing.Point(123, 243)
        Me.txtDig.MaxLength = 2
        Me.txtDig.Name = "txtDig"
        Me.txtDig.Size = New System.Drawing.Size(24, 20)
        Me.txtDig.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txtDig, "Número de dígitos del folio factura")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(3, 243)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(120, 20)
        Me.Label17.TabIndex = 127
        Me.Label17.Text = "Dígitos folio factura"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label17, "Número de dígitos del folio factura")
        '
        'chkIntCxc
        '
        Me.chkIntCxc.AutoSize = True
        Me.chkIntCxc.ForeColor = System.Drawing.Color.Red
        Me.chkIntCxc.Location = New System.Drawing.Point(3, 440)
        Me.chkIntCxc.Name = "chkIntCxc"
        Me.chkIntCxc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIntCxc.Size = New System.Drawing.Size(205, 17)
        Me.chkIntCxc.TabIndex = 41
        Me.chkIntCxc.Text = "Activar interfase a Cuentas por Cobrar"
        Me.ToolTip1.SetToolTip(Me.chkIntCxc, "Activar interfase a Cuentas por Cobrar")
        '
        'lblMsgBDCxc
        '
        Me.lblMsgBDCxc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBDCxc.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBDCxc.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBDCxc.Location = New System.Drawing.Point(467, 632)
        Me.lblMsgBDCxc.Name = "lblMsgBDCxc"
        Me.lblMsgBDCxc.Size = New System.Drawing.Size(184, 32)
        Me.lblMsgBDCxc.TabIndex = 122
        Me.lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar inactivada.  BDCxc_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBDCxc, "Interfase a Contabilidad inactivada.")
        '
        'chkCancPol
        '
        Me.chkCancPol.AutoSize = True
        Me.chkCancPol.Location = New System.Drawing.Point(3, 195)
        Me.chkCancPol.Name = "chkCancPol"
        Me.chkCancPol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCancPol.Size = New System.Drawing.Size(230, 17)
        Me.chkCancPol.TabIndex = 42
        Me.chkCancPol.Text = "Cancelar póliza contable, al borrar facturas."
        Me.ToolTip1.SetToolTip(Me.chkCancPol, "Cancelar póliza contable automáticamente, al borrar facturas.")
        '
        'chkTabApl
        '
        Me.chkTabApl.AutoSize = True
        Me.chkTabApl.ForeColor = System.Drawing.Color.Blue
        Me.chkTabApl.Location = New System.Drawing.Point(7, 424)
        Me.chkTabApl.Name = "chkTabApl"
        Me.chkTabApl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTabApl.Size = New System.Drawing.Size(220, 17)
        Me.chkTabApl.TabIndex = 43
        Me.chkTabApl.Text = "Utilizando tabla para aplicación contable."
        Me.ToolTip1.SetToolTip(Me.chkTabApl, "Crear póliza, utilizando tabla para aplicación contable.")
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.radCre)
        Me.GroupBox5.Controls.Add(Me.radCon)
        Me.GroupBox5.Controls.Add(Me.PictureBox1)
        Me.GroupBox5.Location = New System.Drawing.Point(590, 382)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(200, 28)
        Me.GroupBox5.TabIndex = 128
        Me.GroupBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox5, "Moneda de la factura")
        '
        'radCre
        '
        Me.radCre.Location = New System.Drawing.Point(86, 9)
        Me.radCre.Name = "radCre"
        Me.radCre.Size = New System.Drawing.Size(64, 16)
        Me.radCre.TabIndex = 1
        Me.radCre.Text = "Crédito"
        '
        'radCon
        '
        Me.radCon.Checked = True
        Me.radCon.Location = New System.Drawing.Point(8, 9)
        Me.radCon.Name = "radCon"
        Me.radCon.Size = New System.Drawing.Size(72, 16)
        Me.radCon.TabIndex = 0
        Me.radCon.TabStop = True
        Me.radCon.Text = "Contado"
        Me.ToolTip1.SetToolTip(Me.radCon, "Contado")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(168, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 129
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Interfase a Cuentas por Cobrar")
        '
        'Label22
        '
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(3, 263)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(120, 20)
        Me.Label22.TabIndex = 129
        Me.Label22.Text = "Folio factura"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label22, "Ultimo folio de factura.  No debe modificarlo.")
        '
        'txtFac
        '
        Me.txtFac.Location = New System.Drawing.Point(123, 263)
        Me.txtFac.Name = "txtFac"
        Me.txtFac.Size = New System.Drawing.Size(56, 20)
        Me.txtFac.TabIndex = 15
        Me.txtFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFac, "Ultimo folio de factura.  No debe modificarlo.")
        '
        'chkFolFac
        '
        Me.chkFolFac.AutoSize = True
        Me.chkFolFac.ForeColor = System.Drawing.Color.Red
        Me.chkFolFac.Location = New System.Drawing.Point(3, 408)
        Me.chkFolFac.Name = "chkFolFac"
        Me.chkFolFac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFolFac.Size = New System.Drawing.Size(182, 17)
        Me.chkFolFac.TabIndex = 44
        Me.chkFolFac.Text = "Habilitar modificar folio de factura"
        Me.ToolTip1.SetToolTip(Me.chkFolFac, "Habilitar modificar folio de factura")
        '
        'chkAplCon
        '
        Me.chkAplCon.AutoSize = True
        Me.chkAplCon.ForeColor = System.Drawing.Color.Red
        Me.chkAplCon.Location = New System.Drawing.Point(3, 424)
        Me.chkAplCon.Name = "chkAplCon"
        Me.chkAplCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAplCon.Size = New System.Drawing.Size(218, 17)
        Me.chkAplCon.TabIndex = 49
        Me.chkAplCon.Text = "No grabar aplicación contable al facturar"
        Me.ToolTip1.SetToolTip(Me.chkAplCon, "No grabar aplicación contable al facturar")
        '
        'chkSie
        '
        Me.chkSie.AutoSize = True
        Me.chkSie.Location = New System.Drawing.Point(3, 211)
        Me.chkSie.Name = "chkSie"
        Me.chkSie.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSie.Size = New System.Drawing.Size(188, 17)
        Me.chkSie.TabIndex = 50
        Me.chkSie.Text = "Habilitar reportes especiales Zafiro"
        Me.ToolTip1.SetToolTip(Me.chkSie, "Cancelar póliza contable automáticamente, al borrar facturas.")
        '
        'chkMsg
        '
        Me.chkMsg.AutoSize = True
        Me.chkMsg.Location = New System.Drawing.Point(3, 19)
        Me.chkMsg.Name = "chkMsg"
        Me.chkMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMsg.Size = New System.Drawing.Size(249, 17)
        Me.chkMsg.TabIndex = 51
        Me.chkMsg.Text = "Permitir modificar mensaje o leyenda, al facturar"
        Me.ToolTip1.SetToolTip(Me.chkMsg, "Permitir modificar mensaje o leyenda, al factuar")
        '
        'chkPerModIva
        '
        Me.chkPerModIva.AutoSize = True
        Me.chkPerModIva.Location = New System.Drawing.Point(3, 35)
        Me.chkPerModIva.Name = "chkPerModIva"
        Me.chkPerModIva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPerModIva.Size = New System.Drawing.Size(218, 17)
        Me.chkPerModIva.TabIndex = 55
        Me.chkPerModIva.Text = "Permitir modificar el iva total de la factura"
        Me.ToolTip1.SetToolTip(Me.chkPerModIva, "Permitir modificar el iva total de la factura")
        '
        'chkPerModDsc
        '
        Me.chkPerModDsc.AutoSize = True
        Me.chkPerModDsc.Location = New System.Drawing.Point(3, 51)
        Me.chkPerModDsc.Name = "chkPerModDsc"
        Me.chkPerModDsc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPerModDsc.Size = New System.Drawing.Size(226, 17)
        Me.chkPerModDsc.TabIndex = 56
        Me.chkPerModDsc.Text = "Permitir modificar porcentaje de descuento"
        Me.ToolTip1.SetToolTip(Me.chkPerModDsc, "Permitir modificar porcentaje de descuento")
        '
        'chkCalcPre
        '
        Me.chkCalcPre.AutoSize = True
        Me.chkCalcPre.Location = New System.Drawing.Point(3, 163)
        Me.chkCalcPre.Name = "chkCalcPre"
        Me.chkCalcPre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCalcPre.Size = New System.Drawing.Size(260, 17)
        Me.chkCalcPre.TabIndex = 57
        Me.chkCalcPre.Text = "Calcular precio venta de acuerdo a % establecido"
        Me.ToolTip1.SetToolTip(Me.chkCalcPre, "Calcular precio de venta de acuerdo al porcentaje establecido")
        '
        'chkFacEle
        '
        Me.chkFacEle.AutoSize = True
        Me.chkFacEle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFacEle.ForeColor = System.Drawing.Color.Red
        Me.chkFacEle.Location = New System.Drawing.Point(3, 488)
        Me.chkFacEle.Name = "chkFacEle"
        Me.chkFacEle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFacEle.Size = New System.Drawing.Size(199, 16)
        Me.chkFacEle.TabIndex = 50
        Me.chkFacEle.Text = "Habilitar Comprobante Fiscal Digital (CFD)"
        Me.ToolTip1.SetToolTip(Me.chkFacEle, "Habilitar Comprobante Fiscal Digital (CFD)")
        '
        'chkPdf
        '
        Me.chkPdf.AutoSize = True
        Me.chkPdf.Location = New System.Drawing.Point(3, 53)
        Me.chkPdf.Name = "chkPdf"
        Me.chkPdf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPdf.Size = New System.Drawing.Size(227, 17)
        Me.chkPdf.TabIndex = 58
        Me.chkPdf.Text = "Crear documento Pdf al Reimprimir Factura"
        Me.ToolTip1.SetToolTip(Me.chkPdf, "Crear documento Pdf al Reimprimir Factura")
        '
        'chkMail
        '
        Me.chkMail.AutoSize = True
        Me.chkMail.ForeColor = System.Drawing.Color.Blue
        Me.chkMail.Location = New System.Drawing.Point(3, 4)
        Me.chkMail.Name = "chkMail"
        Me.chkMail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMail.Size = New System.Drawing.Size(235, 17)
        Me.chkMail.TabIndex = 51
        Me.chkMail.Text = "Enviar factura en PDF por correo, al facturar"
        Me.ToolTip1.SetToolTip(Me.chkMail, "Enviar factura en en formato PDF por correo electrónico, al facturar")
        '
        'chkMail2
        '
        Me.chkMail2.AutoSize = True
        Me.chkMail2.ForeColor = System.Drawing.Color.Blue
        Me.chkMail2.Location = New System.Drawing.Point(3, 20)
        Me.chkMail2.Name = "chkMail2"
        Me.chkMail2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMail2.Size = New System.Drawing.Size(230, 17)
        Me.chkMail2.TabIndex = 52
        Me.chkMail2.Text = "Enviar CFDI en  XML por correo, al facturar"
        Me.ToolTip1.SetToolTip(Me.chkMail2, "Enviar comprobante digital en formato XML por correo electrónico, al facturar")
        '
        'chkNoValCer
        '
        Me.chkNoValCer.AutoSize = True
        Me.chkNoValCer.ForeColor = System.Drawing.Color.Blue
        Me.chkNoValCer.Location = New System.Drawing.Point(3, 277)
        Me.chkNoValCer.Name = "chkNoValCer"
        Me.chkNoValCer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoValCer.Size = New System.Drawing.Size(218, 17)
        Me.chkNoValCer.TabIndex = 60
        Me.chkNoValCer.Text = "No validar caducidad de certificado SAT"
        Me.ToolTip1.SetToolTip(Me.chkNoValCer, "No validar caducidad de certificado SAT. ")
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.label25)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.txtIva3)
        Me.GroupBox7.Controls.Add(Me.txtIva2)
        Me.GroupBox7.Controls.Add(Me.txtIva1)
        Me.GroupBox7.Controls.Add(Me.txtIva0)
        Me.GroupBox7.Location = New System.Drawing.Point(591, 197)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(199, 66)
        Me.GroupBox7.TabIndex = 131
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Diot %"
        Me.ToolTip1.SetToolTip(Me.GroupBox7, "Porcentajes de Iva para Diot")
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(108, 38)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 20)
        Me.Label26.TabIndex = 9
        Me.Label26.Text = "Exento"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label26, "Iva Exento")
        '
        'label25
        '
        Me.label25.Location = New System.Drawing.Point(108, 18)
        Me.label25.Name = "label25"
        Me.label25.Size = New System.Drawing.Size(48, 20)
        Me.label25.TabIndex = 8
        Me.label25.Text = "Tasa 0"
        Me.label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.label25, "Iva Tasa 0")
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(11, 38)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 20)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "Frontera"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label24, "Iva en Frontera")
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(11, 18)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 20)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "Interior"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label23, "Iva en el interior")
        '
        'txtIva3
        '
        Me.txtIva3.Enabled = False
        Me.txtIva3.Location = New System.Drawing.Point(157, 38)
        Me.txtIva3.MaxLength = 10
        Me.txtIva3.Name = "txtIva3"
        Me.txtIva3.Size = New System.Drawing.Size(37, 20)
        Me.txtIva3.TabIndex = 5
        Me.txtIva3.Text = "0"
        Me.txtIva3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIva3, "Iva Exento")
        '
        'txtIva2
        '
        Me.txtIva2.Enabled = False
        Me.txtIva2.Location = New System.Drawing.Point(157, 18)
        Me.txtIva2.MaxLength = 10
        Me.txtIva2.Name = "txtIva2"
        Me.txtIva2.Size = New System.Drawing.Size(37, 20)
        Me.txtIva2.TabIndex = 4
        Me.txtIva2.Text = "0"
        Me.txtIva2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIva2, "Iva Tasa 0")
        '
        'txtIva1
        '
        Me.txtIva1.Location = New System.Drawing.Point(68, 38)
        Me.txtIva1.MaxLength = 10
        Me.txtIva1.Name = "txtIva1"
        Me.txtIva1.Size = New System.Drawing.Size(37, 20)
        Me.txtIva1.TabIndex = 3
        Me.txtIva1.Text = "99.99"
        Me.txtIva1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIva1, "Iva en Frontera")
        '
        'txtIva0
        '
        Me.txtIva0.Location = New System.Drawing.Point(68, 18)
        Me.txtIva0.MaxLength = 10
        Me.txtIva0.Name = "txtIva0"
        Me.txtIva0.Size = New System.Drawing.Size(37, 20)
        Me.txtIva0.TabIndex = 2
        Me.txtIva0.Text = "99.99"
        Me.txtIva0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIva0, "Iva en el interior")
        '
        'chkImpNot
        '
        Me.chkImpNot.AutoSize = True
        Me.chkImpNot.Location = New System.Drawing.Point(3, 261)
        Me.chkImpNot.Name = "chkImpNot"
        Me.chkImpNot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkImpNot.Size = New System.Drawing.Size(198, 17)
        Me.chkImpNot.TabIndex = 63
        Me.chkImpNot.Text = "Imprimir factura CFDI en nota (ticket)"
        Me.ToolTip1.SetToolTip(Me.chkImpNot, "Imprimir factura CFDI en nota (ticket)")
        '
        'chkEmaZon
        '
        Me.chkEmaZon.AutoSize = True
        Me.chkEmaZon.Location = New System.Drawing.Point(3, 37)
        Me.chkEmaZon.Name = "chkEmaZon"
        Me.chkEmaZon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEmaZon.Size = New System.Drawing.Size(261, 17)
        Me.chkEmaZon.TabIndex = 64
        Me.chkEmaZon.Text = "Utilizar correo de zona, en lugar de correo general"
        Me.ToolTip1.SetToolTip(Me.chkEmaZon, "Utilizar correo de zona, en lugar de correo general")
        '
        'chkCfdi
        '
        Me.chkCfdi.AutoSize = True
        Me.chkCfdi.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCfdi.ForeColor = System.Drawing.Color.Red
        Me.chkCfdi.Location = New System.Drawing.Point(3, 504)
        Me.chkCfdi.Name = "chkCfdi"
        Me.chkCfdi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCfdi.Size = New System.Drawing.Size(236, 16)
        Me.chkCfdi.TabIndex = 65
        Me.chkCfdi.Text = "Habilitar Comprobante Fiscal Digital Internet (CFDI)"
        Me.ToolTip1.SetToolTip(Me.chkCfdi, "Habilitar Comprobante Fiscal Digital por Internet (CFDI)")
        '
        'chkFolVta
        '
        Me.chkFolVta.AutoSize = True
        Me.chkFolVta.Location = New System.Drawing.Point(3, 38)
        Me.chkFolVta.Name = "chkFolVta"
        Me.chkFolVta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFolVta.Size = New System.Drawing.Size(252, 17)
        Me.chkFolVta.TabIndex = 58
        Me.chkFolVta.Text = "Exhibir campo consulta de Folios Vta al Facturar"
        Me.ToolTip1.SetToolTip(Me.chkFolVta, "Exhibir campo para consulta de Folios de Venta al Facturar")
        '
        'chkTabApl3
        '
        Me.chkTabApl3.AutoSize = True
        Me.chkTabApl3.ForeColor = System.Drawing.Color.Blue
        Me.chkTabApl3.Location = New System.Drawing.Point(7, 441)
        Me.chkTabApl3.Name = "chkTabApl3"
        Me.chkTabApl3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTabApl3.Size = New System.Drawing.Size(245, 17)
        Me.chkTabApl3.TabIndex = 131
        Me.chkTabApl3.Text = "Utilizando cuenta contable asignada al insumo"
        Me.ToolTip1.SetToolTip(Me.chkTabApl3, "Crear póliza, utilizando cuenta contable asignada al insumo")
        '
        'chkDesCxc
        '
        Me.chkDesCxc.AutoSize = True
        Me.chkDesCxc.Location = New System.Drawing.Point(3, 102)
        Me.chkDesCxc.Name = "chkDesCxc"
        Me.chkDesCxc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesCxc.Size = New System.Drawing.Size(220, 17)
        Me.chkDesCxc.TabIndex = 132
        Me.chkDesCxc.Text = "Habilitar descripción para CxC, al facturar"
        Me.ToolTip1.SetToolTip(Me.chkDesCxc, "Habilitar descripción para cuentas por cobrar, al facturar")
        '
        'chkMsgFel
        '
        Me.chkMsgFel.AutoSize = True
        Me.chkMsgFel.Location = New System.Drawing.Point(3, 68)
        Me.chkMsgFel.Name = "chkMsgFel"
        Me.chkMsgFel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMsgFel.Size = New System.Drawing.Size(239, 17)
        Me.chkMsgFel.TabIndex = 65
        Me.chkMsgFel.Text = "Habilitar mensaje, si no es factura electrónica"
        Me.ToolTip1.SetToolTip(Me.chkMsgFel, "Habilitar mensaje de aviso, si no es factura electrónica al facturar")
        '
        'chkForAltFac
        '
        Me.chkForAltFac.AutoSize = True
        Me.chkForAltFac.Location = New System.Drawing.Point(3, 118)
        Me.chkForAltFac.Name = "chkForAltFac"
        Me.chkForAltFac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkForAltFac.Size = New System.Drawing.Size(206, 17)
        Me.chkForAltFac.TabIndex = 133
        Me.chkForAltFac.Text = "Habilitar forma P/Fact Notas de Venta"
        Me.ToolTip1.SetToolTip(Me.chkForAltFac, "Habilitar Forma de Facturación de Notas de Venta")
        '
        'chkLimCre
        '
        Me.chkLimCre.AutoSize = True
        Me.chkLimCre.Location = New System.Drawing.Point(3, 115)
        Me.chkLimCre.Name = "chkLimCre"
        Me.chkLimCre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLimCre.Size = New System.Drawing.Size(251, 17)
        Me.chkLimCre.TabIndex = 57
        Me.chkLimCre.Text = "No permitir facturar, si excede crédito disponible"
        Me.ToolTip1.SetToolTip(Me.chkLimCre, "No permitir facturar, si excede el crédito disponible")
        '
        'chkDemo
        '
        Me.chkDemo.AutoSize = True
        Me.chkDemo.ForeColor = System.Drawing.Color.Red
        Me.chkDemo.Location = New System.Drawing.Point(3, 489)
        Me.chkDemo.Name = "chkDemo"
        Me.chkDemo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDemo.Size = New System.Drawing.Size(140, 17)
        Me.chkDemo.TabIndex = 68
        Me.chkDemo.Text = "Facturación CFDI Demo"
        Me.ToolTip1.SetToolTip(Me.chkDemo, "Facturación CFDI demo")
        '
        'txtPswPac
        '
        Me.txtPswPac.Location = New System.Drawing.Point(74, 69)
        Me.txtPswPac.MaxLength = 100
        Me.txtPswPac.Name = "txtPswPac"
        Me.txtPswPac.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPswPac.Size = New System.Drawing.Size(237, 20)
        Me.txtPswPac.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtPswPac, "Contraseña")
        '
        'lblUsu
        '
        Me.lblUsu.Location = New System.Drawing.Point(5, 32)
        Me.lblUsu.Name = "lblUsu"
        Me.lblUsu.Size = New System.Drawing.Size(281, 17)
        Me.lblUsu.TabIndex = 138
        Me.lblUsu.Text = "Usuario"
        Me.ToolTip1.SetToolTip(Me.lblUsu, "Usuario")
        '
        'lblPsw
        '
        Me.lblPsw.Location = New System.Drawing.Point(5, 69)
        Me.lblPsw.Name = "lblPsw"
        Me.lblPsw.Size = New System.Drawing.Size(69, 20)
        Me.lblPsw.TabIndex = 136
        Me.lblPsw.Text = "Contraseña"
        Me.lblPsw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPsw, "Password")
        '
        'txtUsuPac
        '
        Me.txtUsuPac.Location = New System.Drawing.Point(5, 49)
        Me.txtUsuPac.MaxLength = 100
        Me.txtUsuPac.Name = "txtUsuPac"
        Me.txtUsuPac.Size = New System.Drawing.Size(307, 20)
        Me.txtUsuPac.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtUsuPac, "Número de usuario Pac")
        '
        'lblPac
        '
        Me.lblPac.Location = New System.Drawing.Point(6, 12)
        Me.lblPac.Name = "lblPac"
        Me.lblPac.Size = New System.Drawing.Size(96, 20)
        Me.lblPac.TabIndex = 131
        Me.lblPac.Text = "Timbrar con PAC"
        Me.lblPac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPac, "Proveedor Autorizadado contratado para Timbrar Facturas")
        '
        'cmbPac
        '
        Me.cmbPac.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPac.FormattingEnabled = True
        Me.cmbPac.Items.AddRange(New Object() {"Solución Factible", "Buzón Fiscal", "Edicom"})
        Me.cmbPac.Location = New System.Drawing.Point(103, 11)
        Me.cmbPac.Name = "cmbPac"
        Me.cmbPac.Size = New System.Drawing.Size(123, 21)
        Me.cmbPac.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.cmbPac, "Proveedor Autorizadado contratado para Timbrar Facturas")
        '
        'chkNoMsgTim
        '
        Me.chkNoMsgTim.AutoSize = True
        Me.chkNoMsgTim.Location = New System.Drawing.Point(3, 505)
        Me.chkNoMsgTim.Name = "chkNoMsgTim"
        Me.chkNoMsgTim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoMsgTim.Size = New System.Drawing.Size(223, 17)
        Me.chkNoMsgTim.TabIndex = 133
        Me.chkNoMsgTim.Text = "No exhibir mensaje de timbrado al facturar"
        Me.ToolTip1.SetToolTip(Me.chkNoMsgTim, "No exhibir mensaje de timbrado al facturar")
        '
        'chkHabBotFacCfdi
        '
        Me.chkHabBotFacCfdi.AutoSize = True
        Me.chkHabBotFacCfdi.Location = New System.Drawing.Point(3, 150)
        Me.chkHabBotFacCfdi.Name = "chkHabBotFacCfdi"
        Me.chkHabBotFacCfdi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHabBotFacCfdi.Size = New System.Drawing.Size(214, 17)
        Me.chkHabBotFacCfdi.TabIndex = 40
        Me.chkHabBotFacCfdi.Text = "Habilitar Facturar CFDI al facturar Notas"
        Me.ToolTip1.SetToolTip(Me.chkHabBotFacCfdi, "Habilitar Facturar CFDI al facturar Notas de Venta")
        '
        'chkHabBotNotVta
        '
        Me.chkHabBotNotVta.AutoSize = True
        Me.chkHabBotNotVta.Location = New System.Drawing.Point(3, 166)
        Me.chkHabBotNotVta.Name = "chkHabBotNotVta"
        Me.chkHabBotNotVta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHabBotNotVta.Size = New System.Drawing.Size(214, 17)
        Me.chkHabBotNotVta.TabIndex = 27
        Me.chkHabBotNotVta.Text = "Habilitar Facturar Notas al facturar CFDI"
        Me.ToolTip1.SetToolTip(Me.chkHabBotNotVta, "Habilitar Facturar Notas al Facrturar CFDI")
        '
        'chkExhNotVta
        '
        Me.chkExhNotVta.AutoSize = True
        Me.chkExhNotVta.Location = New System.Drawing.Point(3, 182)
        Me.chkExhNotVta.Name = "chkExhNotVta"
        Me.chkExhNotVta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExhNotVta.Size = New System.Drawing.Size(205, 17)
        Me.chkExhNotVta.TabIndex = 136
        Me.chkExhNotVta.Text = "Exhibir campo para consulta de Notas"
        Me.ToolTip1.SetToolTip(Me.chkExhNotVta, "Exhibir campo para consulta de Notas de Venta al facturar CFDI")
        '
        'chkUpcNotVta
        '
        Me.chkUpcNotVta.AutoSize = True
        Me.chkUpcNotVta.Location = New System.Drawing.Point(3, 198)
        Me.chkUpcNotVta.Name = "chkUpcNotVta"
        Me.chkUpcNotVta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUpcNotVta.Size = New System.Drawing.Size(205, 17)
        Me.chkUpcNotVta.TabIndex = 137
        Me.chkUpcNotVta.Text = "Utilizar UPC / SKU, en Nota de Venta"
        Me.ToolTip1.SetToolTip(Me.chkUpcNotVta, "Utilizar UPC/SKU, en Nota de Venta")
        '
        'chkNotCred
        '
        Me.chkNotCred.AutoSize = True
        Me.chkNotCred.ForeColor = System.Drawing.Color.Blue
        Me.chkNotCred.Location = New System.Drawing.Point(3, 214)
        Me.chkNotCred.Name = "chkNotCred"
        Me.chkNotCred.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNotCred.Size = New System.Drawing.Size(196, 17)
        Me.chkNotCred.TabIndex = 138
        Me.chkNotCred.Text = "Habilitar Notas de Crédito al facturar"
        Me.ToolTip1.SetToolTip(Me.chkNotCred, "Habilitar Notas de Crédito al facturar")
        '
        'chkAgrFec
        '
        Me.chkAgrFec.AutoSize = True
        Me.chkAgrFec.Location = New System.Drawing.Point(3, 230)
        Me.chkAgrFec.Name = "chkAgrFec"
        Me.chkAgrFec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAgrFec.Size = New System.Drawing.Size(202, 17)
        Me.chkAgrFec.TabIndex = 139
        Me.chkAgrFec.Text = "Agregar fecha de aprobacion a IMCE"
        Me.chkAgrFec.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ToolTip1.SetToolTip(Me.chkAgrFec, "Agregar fecha de aprobacion a número de aprobación al genera informe mensual de c" & _
                "omprobantes emitidos")
        '
        'chkMetPag
        '
        Me.chkMetPag.AutoSize = True
        Me.chkMetPag.Location = New System.Drawing.Point(3, 261)
        Me.chkMetPag.Name = "chkMetPag"
        Me.chkMetPag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMetPag.Size = New System.Drawing.Size(221, 17)
        Me.chkMetPag.TabIndex = 141
        Me.chkMetPag.Text = "Habilitar modificar método de pago al fact"
        Me.chkMetPag.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ToolTip1.SetToolTip(Me.chkMetPag, "Habilitar modificar método de pago al facturar")
        '
        'chkForPag
        '
        Me.chkForPag.AutoSize = True
        Me.chkForPag.Location = New System.Drawing.Point(3, 246)
        Me.chkForPag.Name = "chkForPag"
        Me.chkForPag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkForPag.Size = New System.Drawing.Size(212, 17)
        Me.chkForPag.TabIndex = 140
        Me.chkForPag.Text = "Habilitar modificar forma de pago al fact"
        Me.chkForPag.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ToolTip1.SetToolTip(Me.chkForPag, "Habilitar modificar forma de pago al facturar")
        '
        'chkCBB
        '
        Me.chkCBB.AutoSize = True
        Me.chkCBB.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCBB.ForeColor = System.Drawing.Color.Red
        Me.chkCBB.Location = New System.Drawing.Point(3, 520)
        Me.chkCBB.Name = "chkCBB"
        Me.chkCBB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCBB.Size = New System.Drawing.Size(206, 16)
        Me.chkCBB.TabIndex = 143
        Me.chkCBB.Text = "Habilitar Comprobante Fiscal Impreso (CBB)"
        Me.ToolTip1.SetToolTip(Me.chkCBB, "Habilitar Comprobante Fiscal Digital por Internet (CFDI)")
        '
        'chkTca
        '
        Me.chkTca.AutoSize = True
        Me.chkTca.Location = New System.Drawing.Point(3, 278)
        Me.chkTca.Name = "chkTca"
        Me.chkTca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTca.Size = New System.Drawing.Size(212, 17)
        Me.chkTca.TabIndex = 142
        Me.chkTca.Text = "Preguntar por tipo de cambio al facturar"
        Me.chkTca.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ToolTip1.SetToolTip(Me.chkTca, "Preguntar por tipo de cambio al facturar")
        '
        'chkPaqDes
        '
        Me.chkPaqDes.AutoSize = True
        Me.chkPaqDes.Location = New System.Drawing.Point(3, 295)
        Me.chkPaqDes.Name = "chkPaqDes"
        Me.chkPaqDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPaqDes.Size = New System.Drawing.Size(176, 17)
        Me.chkPaqDes.TabIndex = 143
        Me.chkPaqDes.Text = "Agregar paquetes a descripción"
        Me.chkPaqDes.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ToolTip1.SetToolTip(Me.chkPaqDes, "Agregar paquetes a descripción (500p x millar)")
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(104, 16)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "Tipo de Factura"
        Me.ToolTip1.SetToolTip(Me.Label27, "Tipo de Factura")
        '
        'cmbTipoFac
        '
        Me.cmbTipoFac.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoFac.Items.AddRange(New Object() {"Factura", "Honorarios", "Arrendamiento", "Desperdicio", "Rec Residuos", "Fletes", "Traslado"})
        Me.cmbTipoFac.Location = New System.Drawing.Point(8, 24)
        Me.cmbTipoFac.Name = "cmbTipoFac"
        Me.cmbTipoFac.Size = New System.Drawing.Size(104, 21)
        Me.cmbTipoFac.TabIndex = 0
        Me.cmbTipoFac.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmbTipoFac, "Tipo de documento")
        '
        'chkTipFac
        '
        Me.chkTipFac.AutoSize = True
        Me.chkTipFac.Location = New System.Drawing.Point(3, 311)
        Me.chkTipFac.Name = "chkTipFac"
        Me.chkTipFac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTipFac.Size = New System.Drawing.Size(183, 17)
        Me.chkTipFac.TabIndex = 144
        Me.chkTipFac.Text = "Habilitar modificar tipo de  factura"
        Me.chkTipFac.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ToolTip1.SetToolTip(Me.chkTipFac, "Habilitar modificar tipo de  factura al facturar")
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label29)
        Me.GroupBox15.Controls.Add(Me.Label31)
        Me.GroupBox15.Controls.Add(Me.txtIvaRet)
        Me.GroupBox15.Controls.Add(Me.txtIsrRet)
        Me.GroupBox15.Location = New System.Drawing.Point(708, 87)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(82, 94)
        Me.GroupBox15.TabIndex = 165
        Me.GroupBox15.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox15, "Porcentajes de Iva para Diot")
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(6, 48)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(69, 16)
        Me.Label29.TabIndex = 8
        Me.Label29.Text = "Iva retenido"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label29, "Factor de Iva Retenido")
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(6, 13)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(69, 16)
        Me.Label31.TabIndex = 6
        Me.Label31.Text = "Isr retenido"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label31, "Porcentaje de Isr retenido")
        '
        'txtIvaRet
        '
        Me.txtIvaRet.Location = New System.Drawing.Point(6, 64)
        Me.txtIvaRet.MaxLength = 10
        Me.txtIvaRet.Name = "txtIvaRet"
        Me.txtIvaRet.Size = New System.Drawing.Size(69, 20)
        Me.txtIvaRet.TabIndex = 1
        Me.txtIvaRet.Text = "0.000000"
        Me.txtIvaRet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIvaRet, "Factor de Iva Retenido")
        '
        'txtIsrRet
        '
        Me.txtIsrRet.Location = New System.Drawing.Point(6, 29)
        Me.txtIsrRet.MaxLength = 10
        Me.txtIsrRet.Name = "txtIsrRet"
        Me.txtIsrRet.Size = New System.Drawing.Size(69, 20)
        Me.txtIsrRet.TabIndex = 0
        Me.txtIsrRet.Text = "0.000000"
        Me.txtIsrRet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIsrRet, "Porcentaje de Isr retenido")
        '
        'txtIdePrv
        '
        Me.txtIdePrv.ContextMenuStrip = Me.cmsConPrv
        Me.txtIdePrv.Location = New System.Drawing.Point(47, 34)
        Me.txtIdePrv.MaxLength = 5
        Me.txtIdePrv.Name = "txtIdePrv"
        Me.txtIdePrv.Size = New System.Drawing.Size(43, 20)
        Me.txtIdePrv.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txtIdePrv, "Clic derecho para consultar proveedores")
        '
        'cmsConPrv
        '
        Me.cmsConPrv.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarProveedoresToolStripMenuItem})
        Me.cmsConPrv.Name = "cmsConPrv"
        Me.cmsConPrv.Size = New System.Drawing.Size(194, 26)
        '
        'ConsultarProveedoresToolStripMenuItem
        '
        Me.ConsultarProveedoresToolStripMenuItem.Name = "ConsultarProveedoresToolStripMenuItem"
        Me.ConsultarProveedoresToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.ConsultarProveedoresToolStripMenuItem.Text = "&Consultar proveedores"
        '
        'txtIdeCli
        '
        Me.txtIdeCli.ContextMenuStrip = Me.cmsConCli
        Me.txtIdeCli.Location = New System.Drawing.Point(4, 34)
        Me.txtIdeCli.MaxLength = 5
        Me.txtIdeCli.Name = "txtIdeCli"
        Me.txtIdeCli.Size = New System.Drawing.Size(43, 20)
        Me.txtIdeCli.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtIdeCli, "Clic derecho para consultar clientes")
        '
        'cmsConCli
        '
        Me.cmsConCli.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarClientesToolStripMenuItem})
        Me.cmsConCli.Name = "cmsConCli"
        Me.cmsConCli.Size = New System.Drawing.Size(169, 26)
        '
        'ConsultarClientesToolStripMenuItem
        '
        Me.ConsultarClientesToolStripMenuItem.Name = "ConsultarClientesToolStripMenuItem"
        Me.ConsultarClientesToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ConsultarClientesToolStripMenuItem.Text = "&Consultar clientes"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(47, 18)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(43, 16)
        Me.Label28.TabIndex = 10
        Me.Label28.Text = "Prov"
        Me.ToolTip1.SetToolTip(Me.Label28, "Identificación como proveedor")
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(4, 18)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(43, 16)
        Me.Label30.TabIndex = 8
        Me.Label30.Text = "Cliente"
        Me.ToolTip1.SetToolTip(Me.Label30, "Identificación como cliente")
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label34)
        Me.GroupBox17.Controls.Add(Me.txtPorFle)
        Me.GroupBox17.Controls.Add(Me.Label32)
        Me.GroupBox17.Controls.Add(Me.Label33)
        Me.GroupBox17.Controls.Add(Me.txtPorRecRes)
        Me.GroupBox17.Controls.Add(Me.txtPorDes)
        Me.GroupBox17.Location = New System.Drawing.Point(578, 279)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(212, 48)
        Me.GroupBox17.TabIndex = 167
        Me.GroupBox17.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox17, "Porcentajes de Iva para Diot")
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(140, 9)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(69, 16)
        Me.Label34.TabIndex = 10
        Me.Label34.Text = "% Fletes"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label34, "Porcentaje de fletes")
        '
        'txtPorFle
        '
        Me.txtPorFle.Location = New System.Drawing.Point(140, 25)
        Me.txtPorFle.MaxLength = 10
        Me.txtPorFle.Name = "txtPorFle"
        Me.txtPorFle.Size = New System.Drawing.Size(69, 20)
        Me.txtPorFle.TabIndex = 2
        Me.txtPorFle.Text = "0.0000"
        Me.txtPorFle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorFle, "Porentaje de recolección de residuos")
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(71, 9)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(69, 16)
        Me.Label32.TabIndex = 8
        Me.Label32.Text = "% Rec Res"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label32, "Porentaje de recolección de residuos")
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(3, 9)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(69, 16)
        Me.Label33.TabIndex = 6
        Me.Label33.Text = "% Desp"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label33, "Porcentaje de desperdicio")
        '
        'txtPorRecRes
        '
        Me.txtPorRecRes.Location = New System.Drawing.Point(71, 25)
        Me.txtPorRecRes.MaxLength = 10
        Me.txtPorRecRes.Name = "txtPorRecRes"
        Me.txtPorRecRes.Size = New System.Drawing.Size(69, 20)
        Me.txtPorRecRes.TabIndex = 1
        Me.txtPorRecRes.Text = "0.0000"
        Me.txtPorRecRes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorRecRes, "Porentaje de recolección de residuos")
        '
        'txtPorDes
        '
        Me.txtPorDes.Location = New System.Drawing.Point(3, 25)
        Me.txtPorDes.MaxLength = 10
        Me.txtPorDes.Name = "txtPorDes"
        Me.txtPorDes.Size = New System.Drawing.Size(69, 20)
        Me.txtPorDes.TabIndex = 0
        Me.txtPorDes.Text = "0.0000"
        Me.txtPorDes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorDes, "Porcentaje de desperdicio")
        '
        'chkMono
        '
        Me.chkMono.AutoSize = True
        Me.chkMono.ForeColor = System.Drawing.Color.Red
        Me.chkMono.Location = New System.Drawing.Point(3, 245)
        Me.chkMono.Name = "chkMono"
        Me.chkMono.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMono.Size = New System.Drawing.Size(188, 17)
        Me.chkMono.TabIndex = 70
        Me.chkMono.Text = "Facturar sólo en una computadora"
        Me.ToolTip1.SetToolTip(Me.chkMono, "Facturar sólo en una computadora")
        '
        'chkNoValCert
        '
        Me.chkNoValCert.AutoSize = True
        Me.chkNoValCert.Location = New System.Drawing.Point(3, 327)
        Me.chkNoValCert.Name = "chkNoValCert"
        Me.chkNoValCert.Size = New System.Drawing.Size(212, 17)
        Me.chkNoValCert.TabIndex = 154
        Me.chkNoValCert.Text = "Ignorar validación de certificado remoto"
        Me.ToolTip1.SetToolTip(Me.chkNoValCert, "Ignorar validación de certificado remoto al enviar correo.")
        '
        'chkNa
        '
        Me.chkNa.AutoSize = True
        Me.chkNa.Location = New System.Drawing.Point(3, 343)
        Me.chkNa.Name = "chkNa"
        Me.chkNa.Size = New System.Drawing.Size(175, 17)
        Me.chkNa.TabIndex = 155
        Me.chkNa.Text = "Agregar NA a métodos de pago"
        Me.ToolTip1.SetToolTip(Me.chkNa, "Agregar NA a métodos de pago")
        '
        'chkV33
        '
        Me.chkV33.AutoSize = True
        Me.chkV33.Enabled = False
        Me.chkV33.ForeColor = System.Drawing.Color.Red
        Me.chkV33.Location = New System.Drawing.Point(3, 521)
        Me.chkV33.Name = "chkV33"
        Me.chkV33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkV33.Size = New System.Drawing.Size(150, 17)
        Me.chkV33.TabIndex = 146
        Me.chkV33.Text = "Versión de facturación 4.0"
        Me.chkV33.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ToolTip1.SetToolTip(Me.chkV33, "Habilitar versión de facturación 3.3")
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(207, 143)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(42, 20)
        Me.Label37.TabIndex = 167
        Me.Label37.Text = "Rfc Pac"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label37, "Rfc proveedor de certificación")
        '
        'txtRfcPac
        '
        Me.txtRfcPac.Location = New System.Drawing.Point(249, 143)
        Me.txtRfcPac.MaxLength = 13
        Me.txtRfcPac.Name = "txtRfcPac"
        Me.txtRfcPac.Size = New System.Drawing.Size(90, 20)
        Me.txtRfcPac.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtRfcPac, "Rfc proveedor de certificación")
        '
        'chkCtaPred
        '
        Me.chkCtaPred.AutoSize = True
        Me.chkCtaPred.Location = New System.Drawing.Point(3, 293)
        Me.chkCtaPred.Name = "chkCtaPred"
        Me.chkCtaPred.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCtaPred.Size = New System.Drawing.Size(225, 17)
        Me.chkCtaPred.TabIndex = 153
        Me.chkCtaPred.Text = "Habilitar cuenta predial en alta de insumos"
        Me.ToolTip1.SetToolTip(Me.chkCtaPred, "Habilitar cuenta predial en alta de insumos")
        '
        'chkNoValOpc
        '
        Me.chkNoValOpc.AutoSize = True
        Me.chkNoValOpc.Location = New System.Drawing.Point(3, 359)
        Me.chkNoValOpc.Name = "chkNoValOpc"
        Me.chkNoValOpc.Size = New System.Drawing.Size(208, 17)
        Me.chkNoValOpc.TabIndex = 156
        Me.chkNoValOpc.Text = "No validar campos opcionales en REP"
        Me.ToolTip1.SetToolTip(Me.chkNoValOpc, "No validar campos opcionales en Recibo Electronico de Pago")
        '
        'chkSal
        '
        Me.chkSal.AutoSize = True
        Me.chkSal.Location = New System.Drawing.Point(3, 375)
        Me.chkSal.Name = "chkSal"
        Me.chkSal.Size = New System.Drawing.Size(204, 17)
        Me.chkSal.TabIndex = 157
        Me.chkSal.Text = "Calcular saldo factura de Cxc en REP"
        Me.ToolTip1.SetToolTip(Me.chkSal, "Calcular saldo de factura de Cuentas por cobrar en recibo electrónico de pago")
        '
        'chkAplIva
        '
        Me.chkAplIva.AutoSize = True
        Me.chkAplIva.Location = New System.Drawing.Point(3, 309)
        Me.chkAplIva.Name = "chkAplIva"
        Me.chkAplIva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAplIva.Size = New System.Drawing.Size(209, 17)
        Me.chkAplIva.TabIndex = 123
        Me.chkAplIva.Text = "Crear aplicación de iva al generar REP"
        Me.ToolTip1.SetToolTip(Me.chkAplIva, "Crear aplicación de iva al generar Recibo elcetrónico de pago")
        '
        'chkHabEstFis
        '
        Me.chkHabEstFis.AutoSize = True
        Me.chkHabEstFis.ForeColor = System.Drawing.Color.Blue
        Me.chkHabEstFis.Location = New System.Drawing.Point(3, 391)
        Me.chkHabEstFis.Name = "chkHabEstFis"
        Me.chkHabEstFis.Size = New System.Drawing.Size(220, 17)
        Me.chkHabEstFis.TabIndex = 158
        Me.chkHabEstFis.Text = "Habilitar estímulo fiscal de iva en frontera"
        Me.ToolTip1.SetToolTip(Me.chkHabEstFis, "Habilitar estímulo fiscal de iva en región fronteriza norte")
        '
        'chkEnvFacSuc
        '
        Me.chkEnvFacSuc.AutoSize = True
        Me.chkEnvFacSuc.Location = New System.Drawing.Point(3, 408)
        Me.chkEnvFacSuc.Name = "chkEnvFacSuc"
        Me.chkEnvFacSuc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnvFacSuc.Size = New System.Drawing.Size(198, 17)
        Me.chkEnvFacSuc.TabIndex = 159
        Me.chkEnvFacSuc.Text = "Crear y enviar factura csv a sucursal"
        Me.chkEnvFacSuc.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ToolTip1.SetToolTip(Me.chkEnvFacSuc, "Crear y enviar factura csv a sucursal")
        '
        'chkCp
        '
        Me.chkCp.AutoSize = True
        Me.chkCp.Location = New System.Drawing.Point(7, 312)
        Me.chkCp.Name = "chkCp"
        Me.chkCp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCp.Size = New System.Drawing.Size(78, 17)
        Me.chkCp.TabIndex = 160
        Me.chkCp.Text = "Carta porte"
        Me.chkCp.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ToolTip1.SetToolTip(Me.chkCp, "Habilitar botón relleno en carta porte")
        '
        'chkNomCom
        '
        Me.chkNomCom.AutoSize = True
        Me.chkNomCom.Location = New System.Drawing.Point(3, 424)
        Me.chkNomCom.Name = "chkNomCom"
        Me.chkNomCom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNomCom.Size = New System.Drawing.Size(200, 17)
        Me.chkNomCom.TabIndex = 160
        Me.chkNomCom.Text = "Exhibir nombre comercial en  factura."
        Me.ToolTip1.SetToolTip(Me.chkNomCom, "Exhibir nombre comercial en presupuestos, salidas y facturación.")
        '
        'chkNoIniFac
        '
        Me.chkNoIniFac.AutoSize = True
        Me.chkNoIniFac.Location = New System.Drawing.Point(3, 440)
        Me.chkNoIniFac.Name = "chkNoIniFac"
        Me.chkNoIniFac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoIniFac.Size = New System.Drawing.Size(210, 17)
        Me.chkNoIniFac.TabIndex = 161
        Me.chkNoIniFac.Text = "No iniciar proyecto en registrar facturas"
        Me.chkNoIniFac.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ToolTip1.SetToolTip(Me.chkNoIniFac, "No iniciar proyecto en registrar compras")
        '
        'btnDemo
        '
        Me.btnDemo.Location = New System.Drawing.Point(330, 497)
        Me.btnDemo.Name = "btnDemo"
        Me.btnDemo.Size = New System.Drawing.Size(47, 20)
        Me.btnDemo.TabIndex = 168
        Me.btnDemo.Text = "Demo"
        Me.ToolTip1.SetToolTip(Me.btnDemo, "Asignar usuario y contraseña para servidor de pruebas")
        '
        'btnPath
        '
        Me.btnPath.Image = CType(resources.GetObject("btnPath.Image"), System.Drawing.Image)
        Me.btnPath.Location = New System.Drawing.Point(287, 27)
        Me.btnPath.Name = "btnPath"
        Me.btnPath.Size = New System.Drawing.Size(24, 24)
        Me.btnPath.TabIndex = 137
        Me.ToolTip1.SetToolTip(Me.btnPath, "Explorador")
        Me.btnPath.Visible = False
        '
        'cmnuCom
        '
        Me.cmnuCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAlm})
        '
        'mnuConAlm
        '
        Me.mnuConAlm.Index = 0
        Me.mnuConAlm.Text = "&Consultar almacenes"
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
        Me.imlToolBar.Images.SetKeyName(7, "j0315542.jpg")
        Me.imlToolBar.Images.SetKeyName(8, "Sat2.jpg")
        Me.imlToolBar.Images.SetKeyName(9, "Sat.ico")
        Me.imlToolBar.Images.SetKeyName(10, "listview.gif")
        Me.imlToolBar.Images.SetKeyName(11, "Office_017.ico")
        Me.imlToolBar.Images.SetKeyName(12, "application2.gif")
        Me.imlToolBar.Images.SetKeyName(13, "ATLDLG.ico")
        Me.imlToolBar.Images.SetKeyName(14, "Dialog.gif")
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.txtPswPac)
        Me.GroupBox14.Controls.Add(Me.lblUsu)
        Me.GroupBox14.Controls.Add(Me.btnPath)
        Me.GroupBox14.Controls.Add(Me.lblPsw)
        Me.GroupBox14.Controls.Add(Me.txtUsuPac)
        Me.GroupBox14.Controls.Add(Me.lblPac)
        Me.GroupBox14.Controls.Add(Me.cmbPac)
        Me.GroupBox14.Location = New System.Drawing.Point(3, 429)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(319, 99)
        Me.GroupBox14.TabIndex = 141
        Me.GroupBox14.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.txtLin)
        Me.GroupBox4.Controls.Add(Me.txtCar)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Location = New System.Drawing.Point(139, 292)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(120, 80)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtForNot)
        Me.GroupBox3.Controls.Add(Me.txtForPre)
        Me.GroupBox3.Controls.Add(Me.txtForFac)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 292)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(120, 104)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 20)
        Me.Label4.TabIndex = 107
        Me.Label4.Text = "Precio"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.txtIdePrv)
        Me.GroupBox16.Controls.Add(Me.txtIdeCli)
        Me.GroupBox16.Controls.Add(Me.Label28)
        Me.GroupBox16.Controls.Add(Me.Label30)
        Me.GroupBox16.Location = New System.Drawing.Point(694, 23)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(96, 58)
        Me.GroupBox16.TabIndex = 166
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Identificación"
        '
        'fraTipoFactura
        '
        Me.fraTipoFactura.Controls.Add(Me.Label27)
        Me.fraTipoFactura.Controls.Add(Me.cmbTipoFac)
        Me.fraTipoFactura.Location = New System.Drawing.Point(670, 461)
        Me.fraTipoFactura.Name = "fraTipoFactura"
        Me.fraTipoFactura.Size = New System.Drawing.Size(120, 48)
        Me.fraTipoFactura.TabIndex = 164
        Me.fraTipoFactura.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 48)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(832, 580)
        Me.TabControl1.TabIndex = 161
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(824, 554)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Parámetros"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnDemo)
        Me.Panel1.Controls.Add(Me.fraTipoFactura)
        Me.Panel1.Controls.Add(Me.GroupBox17)
        Me.Panel1.Controls.Add(Me.GroupBox16)
        Me.Panel1.Controls.Add(Me.GroupBox7)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label37)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.GroupBox14)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.txtRfcPac)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.txtTca)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.GroupBox15)
        Me.Panel1.Controls.Add(Me.lblIva)
        Me.Panel1.Controls.Add(Me.fraMon)
        Me.Panel1.Controls.Add(Me.txtFac)
        Me.Panel1.Controls.Add(Me.lblAlmVta)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Controls.Add(Me.txtAlmVta)
        Me.Panel1.Controls.Add(Me.txtTabIva)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtDig)
        Me.Panel1.Controls.Add(Me.txtAdu)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.lblTipPol)
        Me.Panel1.Controls.Add(Me.txtAge)
        Me.Panel1.Controls.Add(Me.txtTp)
        Me.Panel1.Controls.Add(Me.cmbPre)
        Me.Panel1.Controls.Add(Me.lblAge)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtCli)
        Me.Panel1.Controls.Add(Me.txtLugExp)
        Me.Panel1.Controls.Add(Me.lblIns)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtIns)
        Me.Panel1.Controls.Add(Me.txtInteres)
        Me.Panel1.Controls.Add(Me.txtTipIns)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.lblCli)
        Me.Panel1.Controls.Add(Me.txtImpNot)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Location = New System.Drawing.Point(7, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(811, 531)
        Me.Panel1.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Panel4)
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(824, 554)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Opciones"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label35)
        Me.Panel4.Controls.Add(Me.chkMsgFel)
        Me.Panel4.Controls.Add(Me.chkDemo)
        Me.Panel4.Controls.Add(Me.chkEmaZon)
        Me.Panel4.Controls.Add(Me.chkNoMsgTim)
        Me.Panel4.Controls.Add(Me.chkTabApl3)
        Me.Panel4.Controls.Add(Me.chkCp)
        Me.Panel4.Controls.Add(Me.chkTabApl)
        Me.Panel4.Controls.Add(Me.PictureBox2)
        Me.Panel4.Controls.Add(Me.chkV33)
        Me.Panel4.Controls.Add(Me.PictureBox4)
        Me.Panel4.Controls.Add(Me.chkMail)
        Me.Panel4.Controls.Add(Me.PictureBox3)
        Me.Panel4.Controls.Add(Me.chkPdf)
        Me.Panel4.Controls.Add(Me.chkMail2)
        Me.Panel4.Location = New System.Drawing.Point(545, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(265, 546)
        Me.Panel4.TabIndex = 163
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.Color.Blue
        Me.Label35.Location = New System.Drawing.Point(8, 405)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(62, 13)
        Me.Label35.TabIndex = 161
        Me.Label35.Text = "Crear póliza"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(243, 53)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 59
        Me.PictureBox2.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(235, 20)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(24, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 61
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(243, 4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 60
        Me.PictureBox3.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkAplCon)
        Me.Panel3.Controls.Add(Me.chkAplIva)
        Me.Panel3.Controls.Add(Me.chkFolFac)
        Me.Panel3.Controls.Add(Me.chkIntCnt)
        Me.Panel3.Controls.Add(Me.chkModTxt)
        Me.Panel3.Controls.Add(Me.chkIntCxc)
        Me.Panel3.Controls.Add(Me.chkCtaPred)
        Me.Panel3.Controls.Add(Me.chkMsg)
        Me.Panel3.Controls.Add(Me.chkNoValCer)
        Me.Panel3.Controls.Add(Me.chkPerModIva)
        Me.Panel3.Controls.Add(Me.chkImpNot)
        Me.Panel3.Controls.Add(Me.chkPerModDsc)
        Me.Panel3.Controls.Add(Me.chkMono)
        Me.Panel3.Controls.Add(Me.chkFacZro)
        Me.Panel3.Controls.Add(Me.PictureBox8)
        Me.Panel3.Controls.Add(Me.chkLimCre)
        Me.Panel3.Controls.Add(Me.chkInsZro)
        Me.Panel3.Controls.Add(Me.chkCBB)
        Me.Panel3.Controls.Add(Me.chkCalcPre)
        Me.Panel3.Controls.Add(Me.chkExiZro)
        Me.Panel3.Controls.Add(Me.chkCfdi)
        Me.Panel3.Controls.Add(Me.chkForCve)
        Me.Panel3.Controls.Add(Me.chkCancPol)
        Me.Panel3.Controls.Add(Me.chkFacEle)
        Me.Panel3.Controls.Add(Me.chkCalc)
        Me.Panel3.Controls.Add(Me.PictureBox7)
        Me.Panel3.Controls.Add(Me.chkBorPol)
        Me.Panel3.Controls.Add(Me.chkSie)
        Me.Panel3.Controls.Add(Me.PictureBox6)
        Me.Panel3.Controls.Add(Me.chkIva)
        Me.Panel3.Location = New System.Drawing.Point(274, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(265, 545)
        Me.Panel3.TabIndex = 162
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(238, 520)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(24, 16)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox8.TabIndex = 144
        Me.PictureBox8.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(238, 505)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(24, 16)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 132
        Me.PictureBox7.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(238, 488)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(24, 16)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 64
        Me.PictureBox6.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkNoIniFac)
        Me.Panel2.Controls.Add(Me.chkMosPrm)
        Me.Panel2.Controls.Add(Me.chkNomCom)
        Me.Panel2.Controls.Add(Me.chkPed)
        Me.Panel2.Controls.Add(Me.chkEnvFacSuc)
        Me.Panel2.Controls.Add(Me.chkExhExi)
        Me.Panel2.Controls.Add(Me.chkHabEstFis)
        Me.Panel2.Controls.Add(Me.chkFolVta)
        Me.Panel2.Controls.Add(Me.chkSal)
        Me.Panel2.Controls.Add(Me.chkExhPre)
        Me.Panel2.Controls.Add(Me.chkNoValOpc)
        Me.Panel2.Controls.Add(Me.chkDesCxc)
        Me.Panel2.Controls.Add(Me.chkNa)
        Me.Panel2.Controls.Add(Me.chkAutTipPre)
        Me.Panel2.Controls.Add(Me.chkAutPco)
        Me.Panel2.Controls.Add(Me.chkAutMon)
        Me.Panel2.Controls.Add(Me.chkAutTca)
        Me.Panel2.Controls.Add(Me.chkAutIva)
        Me.Panel2.Controls.Add(Me.chkExhFac)
        Me.Panel2.Controls.Add(Me.chkNoValCert)
        Me.Panel2.Controls.Add(Me.chkForAltFac)
        Me.Panel2.Controls.Add(Me.chkTipFac)
        Me.Panel2.Controls.Add(Me.chkExhNot)
        Me.Panel2.Controls.Add(Me.chkPaqDes)
        Me.Panel2.Controls.Add(Me.chkHabBotFacCfdi)
        Me.Panel2.Controls.Add(Me.chkTca)
        Me.Panel2.Controls.Add(Me.chkHabBotNotVta)
        Me.Panel2.Controls.Add(Me.chkMetPag)
        Me.Panel2.Controls.Add(Me.chkExhNotVta)
        Me.Panel2.Controls.Add(Me.chkForPag)
        Me.Panel2.Controls.Add(Me.chkUpcNotVta)
        Me.Panel2.Controls.Add(Me.chkAgrFec)
        Me.Panel2.Controls.Add(Me.chkNotCred)
        Me.Panel2.Location = New System.Drawing.Point(3, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(265, 545)
        Me.Panel2.TabIndex = 161
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.GuardarToolStripButton1, Me.ToolStripSeparator4, Me.ActualizarPreciosToolStripButton, Me.ActualizarCartaPorteToolStripButton, Me.AltaRfcToolStripButton1, Me.AltaPedimentoToolStripButton, Me.AltaSerieToolStripButton1, Me.ToolStripSeparator1, Me.AuditoriaToolStripButton, Me.ToolStripSeparator3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(842, 44)
        Me.ToolStrip1.TabIndex = 252
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'GuardarToolStripButton1
        '
        Me.GuardarToolStripButton1.Image = CType(resources.GetObject("GuardarToolStripButton1.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton1.Name = "GuardarToolStripButton1"
        Me.GuardarToolStripButton1.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton1.Text = "&Guardar"
        Me.GuardarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 44)
        '
        'ActualizarPreciosToolStripButton
        '
        Me.ActualizarPreciosToolStripButton.Image = CType(resources.GetObject("ActualizarPreciosToolStripButton.Image"), System.Drawing.Image)
        Me.ActualizarPreciosToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ActualizarPreciosToolStripButton.Name = "ActualizarPreciosToolStripButton"
        Me.ActualizarPreciosToolStripButton.Size = New System.Drawing.Size(49, 41)
        Me.ActualizarPreciosToolStripButton.Text = "&Precios"
        Me.ActualizarPreciosToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ActualizarPreciosToolStripButton.ToolTipText = "Actualizar Precios de Venta"
        '
        'ActualizarCartaPorteToolStripButton
        '
        Me.ActualizarCartaPorteToolStripButton.Image = CType(resources.GetObject("ActualizarCartaPorteToolStripButton.Image"), System.Drawing.Image)
        Me.ActualizarCartaPorteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ActualizarCartaPorteToolStripButton.Name = "ActualizarCartaPorteToolStripButton"
        Me.ActualizarCartaPorteToolStripButton.Size = New System.Drawing.Size(64, 41)
        Me.ActualizarCartaPorteToolStripButton.Text = "&Catálogos"
        Me.ActualizarCartaPorteToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ActualizarCartaPorteToolStripButton.ToolTipText = "Actualizar catálogos SAT carta porte"
        '
        'AltaRfcToolStripButton1
        '
        Me.AltaRfcToolStripButton1.Image = CType(resources.GetObject("AltaRfcToolStripButton1.Image"), System.Drawing.Image)
        Me.AltaRfcToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AltaRfcToolStripButton1.Name = "AltaRfcToolStripButton1"
        Me.AltaRfcToolStripButton1.Size = New System.Drawing.Size(52, 41)
        Me.AltaRfcToolStripButton1.Text = "&Alta Rfc"
        Me.AltaRfcToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AltaRfcToolStripButton1.ToolTipText = "Alta de RFC en bancos SAT"
        '
        'AltaPedimentoToolStripButton
        '
        Me.AltaPedimentoToolStripButton.Image = CType(resources.GetObject("AltaPedimentoToolStripButton.Image"), System.Drawing.Image)
        Me.AltaPedimentoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AltaPedimentoToolStripButton.Name = "AltaPedimentoToolStripButton"
        Me.AltaPedimentoToolStripButton.Size = New System.Drawing.Size(69, 41)
        Me.AltaPedimentoToolStripButton.Text = "&Pedimento"
        Me.AltaPedimentoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AltaPedimentoToolStripButton.ToolTipText = "Alta de pedimentos"
        '
        'AltaSerieToolStripButton1
        '
        Me.AltaSerieToolStripButton1.Image = CType(resources.GetObject("AltaSerieToolStripButton1.Image"), System.Drawing.Image)
        Me.AltaSerieToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AltaSerieToolStripButton1.Name = "AltaSerieToolStripButton1"
        Me.AltaSerieToolStripButton1.Size = New System.Drawing.Size(36, 41)
        Me.AltaSerieToolStripButton1.Text = "&Serie"
        Me.AltaSerieToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AltaSerieToolStripButton1.ToolTipText = "Alta de series"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'AuditoriaToolStripButton
        '
        Me.AuditoriaToolStripButton.Image = CType(resources.GetObject("AuditoriaToolStripButton.Image"), System.Drawing.Image)
        Me.AuditoriaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AuditoriaToolStripButton.Name = "AuditoriaToolStripButton"
        Me.AuditoriaToolStripButton.Size = New System.Drawing.Size(50, 41)
        Me.AuditoriaToolStripButton.Text = "&Auditar"
        Me.AuditoriaToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AuditoriaToolStripButton.ToolTipText = "Auditoria de facturas SAT"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(9, 641)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 251
        Me.PicLogo.TabStop = False
        '
        'frmFac_ManParametros
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(842, 667)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.lblMsgBDCxc)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ManParametros"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Parámetros "
        Me.fraMon.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.cmsConPrv.ResumeLayout(False)
        Me.cmsConCli.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.fraTipoFactura.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
