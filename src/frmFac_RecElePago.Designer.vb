Partial Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_RecElePago))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblReg2 = New System.Windows.Forms.Label()
        Me.grdDoc = New System.Windows.Forms.DataGrid()
        Me.lblHaber = New System.Windows.Forms.Label()
        Me.lblDebe = New System.Windows.Forms.Label()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.grdCdx2 = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.lblTotPag = New System.Windows.Forms.Label()
        Me.txtPar = New System.Windows.Forms.TextBox()
        Me.btnBorrar = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFac = New System.Windows.Forms.TextBox()
        Me.cmnuConFac = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSalAnt = New System.Windows.Forms.TextBox()
        Me.txtPago = New System.Windows.Forms.TextBox()
        Me.cmnuCalcDls = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CalcularSaldoEnDólaresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkTca = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBan = New System.Windows.Forms.TextBox()
        Me.cmsConBancos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConBancos = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtCon = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNumOpe = New System.Windows.Forms.TextBox()
        Me.txtNomBcoRec = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtSelPag = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtCadPag = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtCerPag = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmbTipCadPag = New System.Windows.Forms.ComboBox()
        Me.txtCtaBcoRec = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtRfcBcoRec = New System.Windows.Forms.TextBox()
        Me.cmnuConBcoSatRec = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaRfcBancoSatToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbForPag = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCtaBcoEmi = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtNomBcoEmi = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtRfcBcoEmi = New System.Windows.Forms.TextBox()
        Me.cmnuConBcoSatEmi = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarBancosSatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaRfcBancoSatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtImp = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtTca = New System.Windows.Forms.TextBox()
        Me.cmnuCalTca = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CalcularTipoDeCambioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.dtpFecPag = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkNo = New System.Windows.Forms.CheckBox()
        Me.lblFol = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbRegFis = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblCli = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCli = New System.Windows.Forms.TextBox()
        Me.cmnuConCli = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaDeClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblSer = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbMon = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.picFacturar = New System.Windows.Forms.PictureBox()
        Me.dtpFec = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbTip = New System.Windows.Forms.ComboBox()
        Me.lblMsgBD = New System.Windows.Forms.Label()
        Me.lblMsgBDCxc = New System.Windows.Forms.Label()
        Me.btnImp = New System.Windows.Forms.Button()
        Me.ChkMetodo2 = New System.Windows.Forms.CheckBox()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConsultarPdfToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ConsultarXmlToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.Cta = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Des = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Con = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Deb = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Hab = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Fac = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.SalAnt = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.NumPar = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Imp = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.UuidRel = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Ser = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Mon = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Cli = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Tca = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.MetPag = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuConFac.SuspendLayout()
        Me.cmnuCalcDls.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.cmsConBancos.SuspendLayout()
        Me.cmnuConBcoSatRec.SuspendLayout()
        Me.cmnuConBcoSatEmi.SuspendLayout()
        Me.cmnuCalTca.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.cmnuConCli.SuspendLayout()
        CType(Me.picFacturar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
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
        Me.imlToolBar.Images.SetKeyName(3, "pdf_review.gif")
        Me.imlToolBar.Images.SetKeyName(4, "Xml4.jpg")
        Me.imlToolBar.Images.SetKeyName(5, "Xml.jpg")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblNomMes)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.picFacturar)
        Me.GroupBox2.Controls.Add(Me.dtpFec)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 30)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(738, 596)
        Me.GroupBox2.TabIndex = 127
        Me.GroupBox2.TabStop = False
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(30, 27)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 189
        Me.lblNomMes.Text = "Marzo"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        Me.lblNomMes.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblReg2)
        Me.GroupBox1.Controls.Add(Me.grdDoc)
        Me.GroupBox1.Controls.Add(Me.lblHaber)
        Me.GroupBox1.Controls.Add(Me.lblDebe)
        Me.GroupBox1.Controls.Add(Me.lblReg)
        Me.GroupBox1.Controls.Add(Me.grdCdx2)
        Me.GroupBox1.Controls.Add(Me.lblTotPag)
        Me.GroupBox1.Controls.Add(Me.txtPar)
        Me.GroupBox1.Controls.Add(Me.btnBorrar)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtFac)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtSalAnt)
        Me.GroupBox1.Controls.Add(Me.txtPago)
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 329)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(723, 261)
        Me.GroupBox1.TabIndex = 125
        Me.GroupBox1.TabStop = False
        '
        'lblReg2
        '
        Me.lblReg2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReg2.Location = New System.Drawing.Point(457, 242)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(32, 16)
        Me.lblReg2.TabIndex = 38
        Me.lblReg2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblReg2, "Número de movimientos")
        '
        'grdDoc
        '
        Me.grdDoc.DataMember = ""
        Me.grdDoc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDoc.Location = New System.Drawing.Point(513, 17)
        Me.grdDoc.Name = "grdDoc"
        Me.grdDoc.Size = New System.Drawing.Size(12, 13)
        Me.grdDoc.TabIndex = 188
        Me.grdDoc.Visible = False
        '
        'lblHaber
        '
        Me.lblHaber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHaber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHaber.Location = New System.Drawing.Point(593, 242)
        Me.lblHaber.Name = "lblHaber"
        Me.lblHaber.Size = New System.Drawing.Size(104, 16)
        Me.lblHaber.TabIndex = 1
        Me.lblHaber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblHaber, "Total haber")
        '
        'lblDebe
        '
        Me.lblDebe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDebe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDebe.Location = New System.Drawing.Point(489, 242)
        Me.lblDebe.Name = "lblDebe"
        Me.lblDebe.Size = New System.Drawing.Size(104, 16)
        Me.lblDebe.TabIndex = 0
        Me.lblDebe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDebe, "Total debe")
        '
        'lblReg
        '
        Me.lblReg.Location = New System.Drawing.Point(590, 12)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(34, 16)
        Me.lblReg.TabIndex = 186
        Me.lblReg.Text = "999"
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de pagos")
        '
        'grdCdx2
        '
        Me.grdCdx2.AllowSorting = False
        Me.grdCdx2.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx2.CaptionBackColor = System.Drawing.Color.Orange
        Me.grdCdx2.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx2.CaptionText = "Aplicación   Contable"
        Me.grdCdx2.CaptionVisible = False
        Me.grdCdx2.DataMember = ""
        Me.grdCdx2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx2.Location = New System.Drawing.Point(7, 137)
        Me.grdCdx2.Name = "grdCdx2"
        Me.grdCdx2.ReadOnly = True
        Me.grdCdx2.Size = New System.Drawing.Size(709, 102)
        Me.grdCdx2.TabIndex = 126
        Me.grdCdx2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.grdCdx2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdCdx2, "Aplicación contable")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AllowSorting = False
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx2
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cta, Me.Des, Me.Con, Me.Deb, Me.Hab})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabCdx2"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'lblTotPag
        '
        Me.lblTotPag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotPag.Location = New System.Drawing.Point(624, 12)
        Me.lblTotPag.Name = "lblTotPag"
        Me.lblTotPag.Size = New System.Drawing.Size(84, 16)
        Me.lblTotPag.TabIndex = 184
        Me.lblTotPag.Text = "9,999.99"
        Me.lblTotPag.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotPag, "Total de pagos")
        '
        'txtPar
        '
        Me.txtPar.Location = New System.Drawing.Point(344, 10)
        Me.txtPar.MaxLength = 2
        Me.txtPar.Name = "txtPar"
        Me.txtPar.Size = New System.Drawing.Size(22, 20)
        Me.txtPar.TabIndex = 187
        Me.txtPar.Text = "99"
        Me.txtPar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPar, "Número de parcialidad")
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(8, 8)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(24, 24)
        Me.btnBorrar.TabIndex = 185
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar pago")
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(319, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 20)
        Me.Label6.TabIndex = 183
        Me.Label6.Text = "Np"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(153, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 20)
        Me.Label3.TabIndex = 182
        Me.Label3.Text = "Saldo anterior"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFac
        '
        Me.txtFac.ContextMenuStrip = Me.cmnuConFac
        Me.txtFac.Location = New System.Drawing.Point(90, 10)
        Me.txtFac.MaxLength = 8
        Me.txtFac.Name = "txtFac"
        Me.txtFac.Size = New System.Drawing.Size(63, 20)
        Me.txtFac.TabIndex = 178
        Me.txtFac.Text = "12345678"
        Me.txtFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtFac, "Factura que se paga")
        '
        'cmnuConFac
        '
        Me.cmnuConFac.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.cmnuConFac.Name = "cmnuConCli"
        Me.cmnuConFac.Size = New System.Drawing.Size(171, 26)
        Me.cmnuConFac.Text = "Clic derecho para consultar facturas"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(170, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar facturas"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(37, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 20)
        Me.Label5.TabIndex = 181
        Me.Label5.Text = "Factura"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(366, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 20)
        Me.Label4.TabIndex = 180
        Me.Label4.Text = "Pago"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSalAnt
        '
        Me.txtSalAnt.Location = New System.Drawing.Point(233, 10)
        Me.txtSalAnt.MaxLength = 12
        Me.txtSalAnt.Name = "txtSalAnt"
        Me.txtSalAnt.Size = New System.Drawing.Size(86, 20)
        Me.txtSalAnt.TabIndex = 4
        Me.txtSalAnt.Text = "1250.25"
        Me.txtSalAnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSalAnt, "Saldo anterior de la factura que se paga")
        '
        'txtPago
        '
        Me.txtPago.ContextMenuStrip = Me.cmnuCalcDls
        Me.txtPago.Location = New System.Drawing.Point(404, 10)
        Me.txtPago.MaxLength = 12
        Me.txtPago.Name = "txtPago"
        Me.txtPago.Size = New System.Drawing.Size(86, 20)
        Me.txtPago.TabIndex = 179
        Me.txtPago.Text = "1250.25"
        Me.txtPago.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPago, "Importe del pago.  Clic derecho para calcular saldo.")
        '
        'cmnuCalcDls
        '
        Me.cmnuCalcDls.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalcularSaldoEnDólaresToolStripMenuItem})
        Me.cmnuCalcDls.Name = "cmnuCalcDls"
        Me.cmnuCalcDls.Size = New System.Drawing.Size(149, 26)
        '
        'CalcularSaldoEnDólaresToolStripMenuItem
        '
        Me.CalcularSaldoEnDólaresToolStripMenuItem.Name = "CalcularSaldoEnDólaresToolStripMenuItem"
        Me.CalcularSaldoEnDólaresToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CalcularSaldoEnDólaresToolStripMenuItem.Text = "&Calcular saldo"
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.grdCdx.CaptionText = "FACTURAS"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(7, 36)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(709, 100)
        Me.grdCdx.TabIndex = 1
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fac, Me.SalAnt, Me.NumPar, Me.Imp, Me.UuidRel, Me.Ser, Me.Mon, Me.Cli, Me.Tca, Me.MetPag})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkTca)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.txtBan)
        Me.GroupBox5.Controls.Add(Me.txtCon)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.txtNumOpe)
        Me.GroupBox5.Controls.Add(Me.txtNomBcoRec)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.txtSelPag)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.txtCadPag)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.txtCerPag)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.cmbTipCadPag)
        Me.GroupBox5.Controls.Add(Me.txtCtaBcoRec)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Controls.Add(Me.txtRfcBcoRec)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.cmbForPag)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.txtCtaBcoEmi)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.txtNomBcoEmi)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.txtRfcBcoEmi)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.txtImp)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.txtTca)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.dtpFecPag)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 124)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(723, 206)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'chkTca
        '
        Me.chkTca.AutoSize = True
        Me.chkTca.Location = New System.Drawing.Point(671, 11)
        Me.chkTca.Name = "chkTca"
        Me.chkTca.Size = New System.Drawing.Size(45, 17)
        Me.chkTca.TabIndex = 177
        Me.chkTca.Text = "Tca"
        Me.ToolTip1.SetToolTip(Me.chkTca, "Habilitar tipo de cambio")
        Me.chkTca.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(588, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 172
        Me.Label2.Text = "Bco"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Clic derecho para consultar bancos.  Banco receptor en contabilidad.")
        '
        'txtBan
        '
        Me.txtBan.ContextMenuStrip = Me.cmsConBancos
        Me.txtBan.Location = New System.Drawing.Point(588, 101)
        Me.txtBan.MaxLength = 2
        Me.txtBan.Name = "txtBan"
        Me.txtBan.Size = New System.Drawing.Size(24, 20)
        Me.txtBan.TabIndex = 171
        Me.txtBan.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtBan, "Clic derecho para consultar bancos.  Banco receptor en contabilidad.")
        '
        'cmsConBancos
        '
        Me.cmsConBancos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConBancos})
        Me.cmsConBancos.Name = "cmsConBanSat"
        Me.cmsConBancos.Size = New System.Drawing.Size(167, 26)
        '
        'mnuConBancos
        '
        Me.mnuConBancos.Name = "mnuConBancos"
        Me.mnuConBancos.Size = New System.Drawing.Size(166, 22)
        Me.mnuConBancos.Text = "&Consultar Bancos"
        '
        'txtCon
        '
        Me.txtCon.Location = New System.Drawing.Point(96, 122)
        Me.txtCon.MaxLength = 80
        Me.txtCon.Name = "txtCon"
        Me.txtCon.Size = New System.Drawing.Size(492, 20)
        Me.txtCon.TabIndex = 13
        Me.txtCon.Text = "PAGO DE F/2025"
        Me.ToolTip1.SetToolTip(Me.txtCon, "Concepto del pago")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 122)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 170
        Me.Label1.Text = "Concepto"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNumOpe
        '
        Me.txtNumOpe.Location = New System.Drawing.Point(385, 27)
        Me.txtNumOpe.MaxLength = 50
        Me.txtNumOpe.Name = "txtNumOpe"
        Me.txtNumOpe.Size = New System.Drawing.Size(117, 20)
        Me.txtNumOpe.TabIndex = 3
        Me.txtNumOpe.Text = "1234567890"
        Me.ToolTip1.SetToolTip(Me.txtNumOpe, "Número de operación")
        '
        'txtNomBcoRec
        '
        Me.txtNomBcoRec.Location = New System.Drawing.Point(96, 101)
        Me.txtNomBcoRec.MaxLength = 80
        Me.txtNomBcoRec.Name = "txtNomBcoRec"
        Me.txtNomBcoRec.Size = New System.Drawing.Size(303, 20)
        Me.txtNomBcoRec.TabIndex = 11
        Me.txtNomBcoRec.Text = "BANCOMER SA"
        Me.ToolTip1.SetToolTip(Me.txtNomBcoRec, "Nombre del banco receptor")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(96, 85)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(303, 16)
        Me.Label14.TabIndex = 169
        Me.Label14.Text = "Nombre de banco receptor"
        '
        'txtSelPag
        '
        Me.txtSelPag.Location = New System.Drawing.Point(243, 182)
        Me.txtSelPag.Name = "txtSelPag"
        Me.txtSelPag.Size = New System.Drawing.Size(473, 20)
        Me.txtSelPag.TabIndex = 16
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(135, 182)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(108, 20)
        Me.Label28.TabIndex = 167
        Me.Label28.Text = "sello de pago"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCadPag
        '
        Me.txtCadPag.Location = New System.Drawing.Point(243, 162)
        Me.txtCadPag.Name = "txtCadPag"
        Me.txtCadPag.Size = New System.Drawing.Size(473, 20)
        Me.txtCadPag.TabIndex = 15
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(135, 162)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(108, 20)
        Me.Label27.TabIndex = 165
        Me.Label27.Text = "Cadena de pago"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCerPag
        '
        Me.txtCerPag.Location = New System.Drawing.Point(243, 143)
        Me.txtCerPag.Name = "txtCerPag"
        Me.txtCerPag.Size = New System.Drawing.Size(137, 20)
        Me.txtCerPag.TabIndex = 14
        Me.txtCerPag.Text = "1234567890"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(135, 142)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(108, 20)
        Me.Label26.TabIndex = 163
        Me.Label26.Text = "Certificado de pago"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 142)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(120, 20)
        Me.Label25.TabIndex = 162
        Me.Label25.Text = "Tipo cadena de pago"
        '
        'cmbTipCadPag
        '
        Me.cmbTipCadPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipCadPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipCadPag.FormattingEnabled = True
        Me.cmbTipCadPag.Items.AddRange(New Object() {"", "01 SPEI"})
        Me.cmbTipCadPag.Location = New System.Drawing.Point(8, 162)
        Me.cmbTipCadPag.Name = "cmbTipCadPag"
        Me.cmbTipCadPag.Size = New System.Drawing.Size(120, 20)
        Me.cmbTipCadPag.TabIndex = 13
        '
        'txtCtaBcoRec
        '
        Me.txtCtaBcoRec.Location = New System.Drawing.Point(399, 101)
        Me.txtCtaBcoRec.MaxLength = 18
        Me.txtCtaBcoRec.Name = "txtCtaBcoRec"
        Me.txtCtaBcoRec.Size = New System.Drawing.Size(189, 20)
        Me.txtCtaBcoRec.TabIndex = 12
        Me.txtCtaBcoRec.Text = "123456789012345678"
        Me.ToolTip1.SetToolTip(Me.txtCtaBcoRec, "Cuenta del beneficiario")
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(399, 85)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(189, 16)
        Me.Label24.TabIndex = 159
        Me.Label24.Text = "Cuenta receptor"
        '
        'txtRfcBcoRec
        '
        Me.txtRfcBcoRec.ContextMenuStrip = Me.cmnuConBcoSatRec
        Me.txtRfcBcoRec.Location = New System.Drawing.Point(8, 101)
        Me.txtRfcBcoRec.MaxLength = 12
        Me.txtRfcBcoRec.Name = "txtRfcBcoRec"
        Me.txtRfcBcoRec.Size = New System.Drawing.Size(88, 20)
        Me.txtRfcBcoRec.TabIndex = 10
        Me.txtRfcBcoRec.Text = "XAXX01010100"
        Me.ToolTip1.SetToolTip(Me.txtRfcBcoRec, "Clic derecho para consultar bancos.  Rfc del banco beneficiario")
        '
        'cmnuConBcoSatRec
        '
        Me.cmnuConBcoSatRec.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.AltaRfcBancoSatToolStripMenuItem1})
        Me.cmnuConBcoSatRec.Name = "cmnuConCli"
        Me.cmnuConBcoSatRec.Size = New System.Drawing.Size(186, 48)
        Me.cmnuConBcoSatRec.Text = "Clic derecho para consultar facturas"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem2.Text = "&Consultar Bancos Sat"
        '
        'AltaRfcBancoSatToolStripMenuItem1
        '
        Me.AltaRfcBancoSatToolStripMenuItem1.Name = "AltaRfcBancoSatToolStripMenuItem1"
        Me.AltaRfcBancoSatToolStripMenuItem1.Size = New System.Drawing.Size(185, 22)
        Me.AltaRfcBancoSatToolStripMenuItem1.Text = "&Alta Rfc Banco Sat"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 85)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(88, 16)
        Me.Label23.TabIndex = 157
        Me.Label23.Text = "RFC receptor"
        '
        'cmbForPag
        '
        Me.cmbForPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbForPag.FormattingEnabled = True
        Me.cmbForPag.Location = New System.Drawing.Point(96, 27)
        Me.cmbForPag.Name = "cmbForPag"
        Me.cmbForPag.Size = New System.Drawing.Size(203, 20)
        Me.cmbForPag.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbForPag, "Forma de pago")
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(96, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(203, 16)
        Me.Label11.TabIndex = 140
        Me.Label11.Text = "Forma de pago"
        '
        'txtCtaBcoEmi
        '
        Me.txtCtaBcoEmi.Location = New System.Drawing.Point(399, 64)
        Me.txtCtaBcoEmi.MaxLength = 50
        Me.txtCtaBcoEmi.Name = "txtCtaBcoEmi"
        Me.txtCtaBcoEmi.Size = New System.Drawing.Size(189, 20)
        Me.txtCtaBcoEmi.TabIndex = 9
        Me.txtCtaBcoEmi.Text = "123456789012345678"
        Me.ToolTip1.SetToolTip(Me.txtCtaBcoEmi, "Cuenta ordenante")
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(399, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(189, 16)
        Me.Label22.TabIndex = 155
        Me.Label22.Text = "Cuenta emisor"
        '
        'txtNomBcoEmi
        '
        Me.txtNomBcoEmi.Location = New System.Drawing.Point(96, 64)
        Me.txtNomBcoEmi.MaxLength = 80
        Me.txtNomBcoEmi.Name = "txtNomBcoEmi"
        Me.txtNomBcoEmi.Size = New System.Drawing.Size(303, 20)
        Me.txtNomBcoEmi.TabIndex = 8
        Me.txtNomBcoEmi.Text = "BANAMEX SA"
        Me.ToolTip1.SetToolTip(Me.txtNomBcoEmi, "Nombre del banco emisor")
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(96, 48)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(303, 16)
        Me.Label21.TabIndex = 153
        Me.Label21.Text = "Nombre de banco emisor"
        '
        'txtRfcBcoEmi
        '
        Me.txtRfcBcoEmi.ContextMenuStrip = Me.cmnuConBcoSatEmi
        Me.txtRfcBcoEmi.Location = New System.Drawing.Point(8, 64)
        Me.txtRfcBcoEmi.MaxLength = 12
        Me.txtRfcBcoEmi.Name = "txtRfcBcoEmi"
        Me.txtRfcBcoEmi.Size = New System.Drawing.Size(88, 20)
        Me.txtRfcBcoEmi.TabIndex = 7
        Me.txtRfcBcoEmi.Text = "XAXX01010100"
        Me.ToolTip1.SetToolTip(Me.txtRfcBcoEmi, "Clic derecho para consultar bancos.  Rfc del banco emisor")
        '
        'cmnuConBcoSatEmi
        '
        Me.cmnuConBcoSatEmi.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarBancosSatToolStripMenuItem, Me.AltaRfcBancoSatToolStripMenuItem})
        Me.cmnuConBcoSatEmi.Name = "cmnuConCli"
        Me.cmnuConBcoSatEmi.Size = New System.Drawing.Size(186, 48)
        Me.cmnuConBcoSatEmi.Text = "Clic derecho para consultar facturas"
        '
        'ConsultarBancosSatToolStripMenuItem
        '
        Me.ConsultarBancosSatToolStripMenuItem.Name = "ConsultarBancosSatToolStripMenuItem"
        Me.ConsultarBancosSatToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ConsultarBancosSatToolStripMenuItem.Text = "&Consultar Bancos Sat"
        '
        'AltaRfcBancoSatToolStripMenuItem
        '
        Me.AltaRfcBancoSatToolStripMenuItem.Name = "AltaRfcBancoSatToolStripMenuItem"
        Me.AltaRfcBancoSatToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.AltaRfcBancoSatToolStripMenuItem.Text = "&Alta Rfc Banco Sat"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(88, 16)
        Me.Label20.TabIndex = 151
        Me.Label20.Text = "RFC emisor"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(385, 11)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(117, 16)
        Me.Label19.TabIndex = 149
        Me.Label19.Text = "Número de operación"
        '
        'txtImp
        '
        Me.txtImp.Location = New System.Drawing.Point(502, 27)
        Me.txtImp.MaxLength = 12
        Me.txtImp.Name = "txtImp"
        Me.txtImp.Size = New System.Drawing.Size(86, 20)
        Me.txtImp.TabIndex = 6
        Me.txtImp.Text = "1250.25"
        Me.txtImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtImp, "Importe del pago")
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.Location = New System.Drawing.Point(502, 11)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(86, 16)
        Me.Label18.TabIndex = 147
        Me.Label18.Text = "Monto"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTca
        '
        Me.txtTca.ContextMenuStrip = Me.cmnuCalTca
        Me.txtTca.Location = New System.Drawing.Point(299, 27)
        Me.txtTca.MaxLength = 15
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(86, 20)
        Me.txtTca.TabIndex = 2
        Me.txtTca.Text = "19.8525"
        Me.txtTca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTca, "Calcular tipo de cambio.  Clic derecho para calcular tipo de cambio.")
        '
        'cmnuCalTca
        '
        Me.cmnuCalTca.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalcularTipoDeCambioToolStripMenuItem})
        Me.cmnuCalTca.Name = "cmnuCalTca"
        Me.cmnuCalTca.Size = New System.Drawing.Size(201, 26)
        '
        'CalcularTipoDeCambioToolStripMenuItem
        '
        Me.CalcularTipoDeCambioToolStripMenuItem.Name = "CalcularTipoDeCambioToolStripMenuItem"
        Me.CalcularTipoDeCambioToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.CalcularTipoDeCambioToolStripMenuItem.Text = "&Calcular tipo de cambio"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(299, 11)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(86, 16)
        Me.Label17.TabIndex = 145
        Me.Label17.Text = "Tipo de cambio"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 11)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 16)
        Me.Label15.TabIndex = 142
        Me.Label15.Text = "Fecha de pago"
        '
        'dtpFecPag
        '
        Me.dtpFecPag.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecPag.Location = New System.Drawing.Point(8, 27)
        Me.dtpFecPag.Name = "dtpFecPag"
        Me.dtpFecPag.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecPag.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.dtpFecPag, "Fecha de pago.  Mes de registro de póliza contable.")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkNo)
        Me.GroupBox3.Controls.Add(Me.lblFol)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.cmbRegFis)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.lblCli)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.txtCli)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.lblSer)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.cmbMon)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 50)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(723, 73)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'chkNo
        '
        Me.chkNo.AutoSize = True
        Me.chkNo.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.chkNo.Location = New System.Drawing.Point(7, 50)
        Me.chkNo.Name = "chkNo"
        Me.chkNo.Size = New System.Drawing.Size(15, 14)
        Me.chkNo.TabIndex = 173
        Me.ToolTip1.SetToolTip(Me.chkNo, "No eliminar puntos y comas")
        Me.chkNo.UseVisualStyleBackColor = True
        '
        'lblFol
        '
        Me.lblFol.Location = New System.Drawing.Point(644, 28)
        Me.lblFol.Name = "lblFol"
        Me.lblFol.Size = New System.Drawing.Size(72, 20)
        Me.lblFol.TabIndex = 150
        Me.lblFol.Text = "12345678"
        Me.lblFol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblFol, "Folio")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(46, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(85, 20)
        Me.Label13.TabIndex = 149
        Me.Label13.Text = "Régimen fiscal"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbRegFis
        '
        Me.cmbRegFis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegFis.Enabled = False
        Me.cmbRegFis.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRegFis.FormattingEnabled = True
        Me.cmbRegFis.Location = New System.Drawing.Point(131, 48)
        Me.cmbRegFis.Name = "cmbRegFis"
        Me.cmbRegFis.Size = New System.Drawing.Size(355, 20)
        Me.cmbRegFis.TabIndex = 148
        Me.ToolTip1.SetToolTip(Me.cmbRegFis, "Régimen fiscal")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(46, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(557, 16)
        Me.Label12.TabIndex = 147
        Me.Label12.Text = "Nombre del cliente"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Nombre del cliente que envía el depósito")
        '
        'lblCli
        '
        Me.lblCli.Location = New System.Drawing.Point(46, 28)
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Size = New System.Drawing.Size(557, 20)
        Me.lblCli.TabIndex = 146
        Me.lblCli.Text = "EMPRESA EJEMPLO SA DE CV"
        Me.lblCli.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCli, "Nombre del cliente")
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 145
        Me.Label10.Text = "Cliente"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtCli
        '
        Me.txtCli.ContextMenuStrip = Me.cmnuConCli
        Me.txtCli.Location = New System.Drawing.Point(6, 28)
        Me.txtCli.MaxLength = 5
        Me.txtCli.Name = "txtCli"
        Me.txtCli.Size = New System.Drawing.Size(40, 20)
        Me.txtCli.TabIndex = 0
        Me.txtCli.Text = "99999"
        Me.ToolTip1.SetToolTip(Me.txtCli, "Número de cliente que deposita.  Clic derecho para consultar")
        '
        'cmnuConCli
        '
        Me.cmnuConCli.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarClientesToolStripMenuItem, Me.AltaDeClientesToolStripMenuItem})
        Me.cmnuConCli.Name = "cmnuConCli"
        Me.cmnuConCli.Size = New System.Drawing.Size(169, 48)
        Me.cmnuConCli.Text = "Clic derecho para consultar clientes"
        '
        'ConsultarClientesToolStripMenuItem
        '
        Me.ConsultarClientesToolStripMenuItem.Name = "ConsultarClientesToolStripMenuItem"
        Me.ConsultarClientesToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ConsultarClientesToolStripMenuItem.Text = "&Consultar clientes"
        '
        'AltaDeClientesToolStripMenuItem
        '
        Me.AltaDeClientesToolStripMenuItem.Name = "AltaDeClientesToolStripMenuItem"
        Me.AltaDeClientesToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.AltaDeClientesToolStripMenuItem.Text = "&Alta de clientes"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(603, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 16)
        Me.Label9.TabIndex = 143
        Me.Label9.Text = "Serie"
        '
        'lblSer
        '
        Me.lblSer.Location = New System.Drawing.Point(603, 28)
        Me.lblSer.Name = "lblSer"
        Me.lblSer.Size = New System.Drawing.Size(41, 20)
        Me.lblSer.TabIndex = 142
        Me.lblSer.Text = "ABC"
        Me.lblSer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSer, "Serie")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(644, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Folio"
        '
        'cmbMon
        '
        Me.cmbMon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMon.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMon.FormattingEnabled = True
        Me.cmbMon.Items.AddRange(New Object() {"MXN  Peso Mexicano", "USD  Dólar americano"})
        Me.cmbMon.Location = New System.Drawing.Point(571, 48)
        Me.cmbMon.Name = "cmbMon"
        Me.cmbMon.Size = New System.Drawing.Size(145, 20)
        Me.cmbMon.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbMon, "Moneda")
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(486, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(85, 20)
        Me.Label16.TabIndex = 143
        Me.Label16.Text = "Moneda"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'picFacturar
        '
        Me.picFacturar.Image = CType(resources.GetObject("picFacturar.Image"), System.Drawing.Image)
        Me.picFacturar.Location = New System.Drawing.Point(214, 19)
        Me.picFacturar.Name = "picFacturar"
        Me.picFacturar.Size = New System.Drawing.Size(304, 33)
        Me.picFacturar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picFacturar.TabIndex = 124
        Me.picFacturar.TabStop = False
        '
        'dtpFec
        '
        Me.dtpFec.Enabled = False
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(640, 32)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de hoy")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(640, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Fecha"
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.FormattingEnabled = True
        Me.cmbTip.Items.AddRange(New Object() {"Recibos de pago", "Facturas PPD"})
        Me.cmbTip.Location = New System.Drawing.Point(6, 11)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(107, 21)
        Me.cmbTip.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de reporte")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(317, 635)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(162, 27)
        Me.lblMsgBD.TabIndex = 175
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        '
        'lblMsgBDCxc
        '
        Me.lblMsgBDCxc.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBDCxc.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBDCxc.Location = New System.Drawing.Point(479, 636)
        Me.lblMsgBDCxc.Name = "lblMsgBDCxc"
        Me.lblMsgBDCxc.Size = New System.Drawing.Size(184, 26)
        Me.lblMsgBDCxc.TabIndex = 176
        Me.lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar inactivada.  BDCxc_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBDCxc, "Interfase a Contabilidad inactivada.")
        '
        'btnImp
        '
        Me.btnImp.BackgroundImage = CType(resources.GetObject("btnImp.BackgroundImage"), System.Drawing.Image)
        Me.btnImp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImp.Location = New System.Drawing.Point(116, 8)
        Me.btnImp.Name = "btnImp"
        Me.btnImp.Size = New System.Drawing.Size(75, 28)
        Me.btnImp.TabIndex = 1
        Me.btnImp.Text = "Reporte"
        Me.ToolTip1.SetToolTip(Me.btnImp, "Imprimir reporte")
        Me.btnImp.UseVisualStyleBackColor = True
        '
        'ChkMetodo2
        '
        Me.ChkMetodo2.AutoSize = True
        Me.ChkMetodo2.Location = New System.Drawing.Point(670, 642)
        Me.ChkMetodo2.Name = "ChkMetodo2"
        Me.ChkMetodo2.Size = New System.Drawing.Size(71, 17)
        Me.ChkMetodo2.TabIndex = 178
        Me.ChkMetodo2.Text = "Metodo 2"
        Me.ToolTip1.SetToolTip(Me.ChkMetodo2, "Habilitar tipo de cambio")
        Me.ChkMetodo2.UseVisualStyleBackColor = True
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnImp)
        Me.GroupBox4.Controls.Add(Me.cmbTip)
        Me.GroupBox4.Location = New System.Drawing.Point(116, 626)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(197, 38)
        Me.GroupBox4.TabIndex = 173
        Me.GroupBox4.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.ToolStripSeparator3, Me.ConsultarPdfToolStripButton, Me.ConsultarXmlToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(753, 44)
        Me.ToolStrip1.TabIndex = 179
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
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir y guardar"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'ConsultarPdfToolStripButton
        '
        Me.ConsultarPdfToolStripButton.Image = CType(resources.GetObject("ConsultarPdfToolStripButton.Image"), System.Drawing.Image)
        Me.ConsultarPdfToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConsultarPdfToolStripButton.Name = "ConsultarPdfToolStripButton"
        Me.ConsultarPdfToolStripButton.Size = New System.Drawing.Size(52, 41)
        Me.ConsultarPdfToolStripButton.Text = "&Recibos"
        Me.ConsultarPdfToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConsultarPdfToolStripButton.ToolTipText = "Imprimir recibos electrónicos de pago Pdf"
        '
        'ConsultarXmlToolStripButton
        '
        Me.ConsultarXmlToolStripButton.Image = CType(resources.GetObject("ConsultarXmlToolStripButton.Image"), System.Drawing.Image)
        Me.ConsultarXmlToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConsultarXmlToolStripButton.Name = "ConsultarXmlToolStripButton"
        Me.ConsultarXmlToolStripButton.Size = New System.Drawing.Size(62, 41)
        Me.ConsultarXmlToolStripButton.Text = "&Consultar"
        Me.ConsultarXmlToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConsultarXmlToolStripButton.ToolTipText = "Consultar XML"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 642)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 248
        Me.PicLogo.TabStop = False
        '
        'Cta
        '
        Me.Cta.Format = ""
        Me.Cta.FormatInfo = Nothing
        Me.Cta.HeaderText = "Cuenta"
        Me.Cta.MappingName = "aCta"
        Me.Cta.NullText = ""
        Me.Cta.ReadOnly = True
        Me.Cta.Width = 115
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "Descripción"
        Me.Des.MappingName = "aNom"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 185
        '
        'Con
        '
        Me.Con.Format = ""
        Me.Con.FormatInfo = Nothing
        Me.Con.HeaderText = "Concepto"
        Me.Con.MappingName = "aDes"
        Me.Con.NullText = ""
        Me.Con.ReadOnly = True
        Me.Con.Width = 163
        '
        'Deb
        '
        Me.Deb.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Deb.Format = "#,##0.00"
        Me.Deb.FormatInfo = Nothing
        Me.Deb.HeaderText = "Debe  ."
        Me.Deb.MappingName = "aDeb"
        Me.Deb.NullText = ""
        Me.Deb.ReadOnly = True
        Me.Deb.Width = 95
        '
        'Hab
        '
        Me.Hab.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Hab.Format = "#,##0.00"
        Me.Hab.FormatInfo = Nothing
        Me.Hab.HeaderText = "Haber  ."
        Me.Hab.MappingName = "aHab"
        Me.Hab.NullText = ""
        Me.Hab.ReadOnly = True
        Me.Hab.Width = 95
        '
        'Fac
        '
        Me.Fac.Format = ""
        Me.Fac.FormatInfo = Nothing
        Me.Fac.HeaderText = "Factura"
        Me.Fac.MappingName = "aFac"
        Me.Fac.NullText = ""
        Me.Fac.ReadOnly = True
        Me.Fac.Width = 60
        '
        'SalAnt
        '
        Me.SalAnt.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SalAnt.Format = "#,##0.00"
        Me.SalAnt.FormatInfo = Nothing
        Me.SalAnt.HeaderText = "Saldo anterior  ."
        Me.SalAnt.MappingName = "aSalAnt"
        Me.SalAnt.NullText = ""
        Me.SalAnt.ReadOnly = True
        Me.SalAnt.Width = 85
        '
        'NumPar
        '
        Me.NumPar.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumPar.Format = ""
        Me.NumPar.FormatInfo = Nothing
        Me.NumPar.HeaderText = "Parc"
        Me.NumPar.MappingName = "aNumPar"
        Me.NumPar.NullText = ""
        Me.NumPar.ReadOnly = True
        Me.NumPar.Width = 40
        '
        'Imp
        '
        Me.Imp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Imp.Format = "#,##0.00"
        Me.Imp.FormatInfo = Nothing
        Me.Imp.HeaderText = "Pago  ."
        Me.Imp.MappingName = "aCdxPag"
        Me.Imp.NullText = ""
        Me.Imp.ReadOnly = True
        Me.Imp.Width = 75
        '
        'UuidRel
        '
        Me.UuidRel.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.UuidRel.Format = ""
        Me.UuidRel.FormatInfo = Nothing
        Me.UuidRel.HeaderText = "Uuid Relacionado"
        Me.UuidRel.MappingName = "aUuidFac"
        Me.UuidRel.NullText = ""
        Me.UuidRel.Width = 240
        '
        'Ser
        '
        Me.Ser.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Ser.Format = ""
        Me.Ser.FormatInfo = Nothing
        Me.Ser.HeaderText = "Ser"
        Me.Ser.MappingName = "aSerFac"
        Me.Ser.NullText = ""
        Me.Ser.ReadOnly = True
        Me.Ser.Width = 30
        '
        'Mon
        '
        Me.Mon.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Mon.Format = ""
        Me.Mon.FormatInfo = Nothing
        Me.Mon.HeaderText = "Mon"
        Me.Mon.MappingName = "aMonFac"
        Me.Mon.NullText = ""
        Me.Mon.ReadOnly = True
        Me.Mon.Width = 30
        '
        'Cli
        '
        Me.Cli.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cli.Format = ""
        Me.Cli.FormatInfo = Nothing
        Me.Cli.HeaderText = "Cliente"
        Me.Cli.MappingName = "aCliFac"
        Me.Cli.NullText = ""
        Me.Cli.ReadOnly = True
        Me.Cli.Width = 50
        '
        'Tca
        '
        Me.Tca.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Tca.Format = "##0.0000"
        Me.Tca.FormatInfo = Nothing
        Me.Tca.HeaderText = "Tca  ."
        Me.Tca.MappingName = "aTcaFac"
        Me.Tca.NullText = ""
        Me.Tca.ReadOnly = True
        Me.Tca.Width = 65
        '
        'MetPag
        '
        Me.MetPag.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.MetPag.Format = ""
        Me.MetPag.FormatInfo = Nothing
        Me.MetPag.HeaderText = "Mp"
        Me.MetPag.MappingName = "aMetPagFac"
        Me.MetPag.NullText = ""
        Me.MetPag.ReadOnly = True
        Me.MetPag.Width = 40
        '
        'frmFac_RecElePago
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 672)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.ChkMetodo2)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.lblMsgBDCxc)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_RecElePago"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Facturar complemento de pagos"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuConFac.ResumeLayout(False)
        Me.cmnuCalcDls.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.cmsConBancos.ResumeLayout(False)
        Me.cmnuConBcoSatRec.ResumeLayout(False)
        Me.cmnuConBcoSatEmi.ResumeLayout(False)
        Me.cmnuCalTca.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.cmnuConCli.ResumeLayout(False)
        CType(Me.picFacturar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
