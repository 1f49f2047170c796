Partial Class frmFac_ConsultarFacturas
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_ConsultarFacturas))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.rad2 = New System.Windows.Forms.RadioButton
        Me.rad1 = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkRes = New System.Windows.Forms.CheckBox
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
        Me.cmnuGpo = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.rad12 = New System.Windows.Forms.RadioButton
        Me.rad11 = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.rad13 = New System.Windows.Forms.RadioButton
        Me.txtSel = New System.Windows.Forms.TextBox
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuConSel = New System.Windows.Forms.MenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.fraUpc = New System.Windows.Forms.GroupBox
        Me.chkUpc = New System.Windows.Forms.CheckBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtCli = New System.Windows.Forms.TextBox
        Me.cmnuCli = New System.Windows.Forms.ContextMenu
        Me.mnuConCli = New System.Windows.Forms.MenuItem
        Me.lblNumFac = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuIns = New System.Windows.Forms.MenuItem
        Me.txtTip = New System.Windows.Forms.TextBox
        Me.txtGpoCli = New System.Windows.Forms.TextBox
        Me.cmnuConGpoCli = New System.Windows.Forms.ContextMenu
        Me.mnuConGpoCli = New System.Windows.Forms.MenuItem
        Me.Gpc = New System.Windows.Forms.Label
        Me.chkCto = New System.Windows.Forms.CheckBox
        Me.chkResCto = New System.Windows.Forms.CheckBox
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.chkFacNotCre = New System.Windows.Forms.CheckBox
        Me.chkNotCre = New System.Windows.Forms.CheckBox
        Me.chkCms = New System.Windows.Forms.CheckBox
        Me.cmbForPag = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.fraNombre = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New clase_DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.FechaX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.FacturaX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.NumeroX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.NombreX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.SubTotalX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.IvaX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.TotalX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.fraFec = New System.Windows.Forms.GroupBox
        Me.fraOrd = New System.Windows.Forms.GroupBox
        Me.fraRes = New System.Windows.Forms.GroupBox
        Me.FraGpoSel = New System.Windows.Forms.GroupBox
        Me.fraOrd2 = New System.Windows.Forms.GroupBox
        Me.fraSel = New System.Windows.Forms.GroupBox
        Me.fraTipo = New System.Windows.Forms.GroupBox
        Me.fraCli = New System.Windows.Forms.GroupBox
        Me.fraIns = New System.Windows.Forms.GroupBox
        Me.fraCosto = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.fraTip = New System.Windows.Forms.GroupBox
        Me.fraNotCre = New System.Windows.Forms.GroupBox
        Me.fraCms = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.CalcularToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.fraUpc.SuspendLayout()
        Me.fraNombre.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFec.SuspendLayout()
        Me.fraOrd.SuspendLayout()
        Me.fraRes.SuspendLayout()
        Me.FraGpoSel.SuspendLayout()
        Me.fraOrd2.SuspendLayout()
        Me.fraSel.SuspendLayout()
        Me.fraTipo.SuspendLayout()
        Me.fraCli.SuspendLayout()
        Me.fraIns.SuspendLayout()
        Me.fraCosto.SuspendLayout()
        Me.fraTip.SuspendLayout()
        Me.fraNotCre.SuspendLayout()
        Me.fraCms.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(136, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Busqueda por aproximación")
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'rad2
        '
        Me.rad2.Location = New System.Drawing.Point(48, 26)
        Me.rad2.Name = "rad2"
        Me.rad2.Size = New System.Drawing.Size(32, 16)
        Me.rad2.TabIndex = 154
        Me.rad2.Text = "N"
        Me.ToolTip1.SetToolTip(Me.rad2, "Reporte ordenado por Nombre")
        '
        'rad1
        '
        Me.rad1.Checked = True
        Me.rad1.Location = New System.Drawing.Point(8, 26)
        Me.rad1.Name = "rad1"
        Me.rad1.Size = New System.Drawing.Size(32, 16)
        Me.rad1.TabIndex = 153
        Me.rad1.TabStop = True
        Me.rad1.Text = "#"
        Me.ToolTip1.SetToolTip(Me.rad1, "Reporte ordenado por número")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 152
        Me.Label7.Text = "Ordenado"
        Me.ToolTip1.SetToolTip(Me.Label7, "Tipo de orden")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 152
        Me.Label3.Text = "Reporte"
        Me.ToolTip1.SetToolTip(Me.Label3, "Tipo de reporte")
        '
        'chkRes
        '
        Me.chkRes.Location = New System.Drawing.Point(8, 26)
        Me.chkRes.Name = "chkRes"
        Me.chkRes.Size = New System.Drawing.Size(72, 16)
        Me.chkRes.TabIndex = 153
        Me.chkRes.Text = "Resúmen"
        Me.ToolTip1.SetToolTip(Me.chkRes, "Imprimir reporte resúmen")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuConGpo
        Me.txtGpo.Location = New System.Drawing.Point(8, 24)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'cmnuConGpo
        '
        Me.cmnuConGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuGpo})
        '
        'cmnuGpo
        '
        Me.cmnuGpo.Index = 0
        Me.cmnuGpo.Text = "&Consultar grupos"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 76
        Me.Label1.Text = "Gpo"
        Me.ToolTip1.SetToolTip(Me.Label1, "Grupo")
        '
        'rad12
        '
        Me.rad12.Location = New System.Drawing.Point(41, 26)
        Me.rad12.Name = "rad12"
        Me.rad12.Size = New System.Drawing.Size(32, 16)
        Me.rad12.TabIndex = 154
        Me.rad12.Text = "N"
        Me.ToolTip1.SetToolTip(Me.rad12, "Reporte ordenado por Nombre")
        '
        'rad11
        '
        Me.rad11.Checked = True
        Me.rad11.Location = New System.Drawing.Point(8, 26)
        Me.rad11.Name = "rad11"
        Me.rad11.Size = New System.Drawing.Size(32, 16)
        Me.rad11.TabIndex = 153
        Me.rad11.TabStop = True
        Me.rad11.Text = "#"
        Me.ToolTip1.SetToolTip(Me.rad11, "Reporte ordenado por número")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 152
        Me.Label4.Text = "Ordenado"
        Me.ToolTip1.SetToolTip(Me.Label4, "Tipo de orden")
        '
        'rad13
        '
        Me.rad13.Location = New System.Drawing.Point(74, 26)
        Me.rad13.Name = "rad13"
        Me.rad13.Size = New System.Drawing.Size(32, 16)
        Me.rad13.TabIndex = 155
        Me.rad13.Text = "I"
        Me.ToolTip1.SetToolTip(Me.rad13, "Reporte ordenado por Importe descendente")
        '
        'txtSel
        '
        Me.txtSel.ContextMenu = Me.cmnuSel
        Me.txtSel.Location = New System.Drawing.Point(8, 24)
        Me.txtSel.MaxLength = 3
        Me.txtSel.Name = "txtSel"
        Me.txtSel.Size = New System.Drawing.Size(32, 20)
        Me.txtSel.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtSel, "Clic derecho para consultar selecciones")
        '
        'cmnuSel
        '
        Me.cmnuSel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConSel})
        '
        'mnuConSel
        '
        Me.mnuConSel.Index = 0
        Me.mnuConSel.Text = "&Consultar selecciones"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 16)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "Sel"
        Me.ToolTip1.SetToolTip(Me.Label5, "Selección")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Nombre"
        Me.ToolTip1.SetToolTip(Me.Label2, "Búsqueda por aproximación")
        '
        'fraUpc
        '
        Me.fraUpc.Controls.Add(Me.chkUpc)
        Me.fraUpc.Location = New System.Drawing.Point(921, 550)
        Me.fraUpc.Name = "fraUpc"
        Me.fraUpc.Size = New System.Drawing.Size(32, 48)
        Me.fraUpc.TabIndex = 77
        Me.fraUpc.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fraUpc, "Fromato de reporte")
        '
        'chkUpc
        '
        Me.chkUpc.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkUpc.Location = New System.Drawing.Point(8, 11)
        Me.chkUpc.Name = "chkUpc"
        Me.chkUpc.Size = New System.Drawing.Size(16, 31)
        Me.chkUpc.TabIndex = 154
        Me.chkUpc.Text = "F"
        Me.chkUpc.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.chkUpc, "Incluir facturas canceladas")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(958, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Items.AddRange(New Object() {"Facturas", "Nota venta", "Todo"})
        Me.cmbTipo.Location = New System.Drawing.Point(8, 24)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(80, 21)
        Me.cmbTipo.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbTipo, "Tipo de documento")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 16)
        Me.Label9.TabIndex = 68
        Me.Label9.Text = "Documento"
        Me.ToolTip1.SetToolTip(Me.Label9, "Tipo de documento")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 80
        Me.Label10.Text = "Cli"
        Me.ToolTip1.SetToolTip(Me.Label10, "Cliente")
        '
        'txtCli
        '
        Me.txtCli.ContextMenu = Me.cmnuCli
        Me.txtCli.Location = New System.Drawing.Point(8, 24)
        Me.txtCli.MaxLength = 5
        Me.txtCli.Name = "txtCli"
        Me.txtCli.Size = New System.Drawing.Size(40, 20)
        Me.txtCli.TabIndex = 79
        Me.ToolTip1.SetToolTip(Me.txtCli, "Clic derecho para consultar clientes")
        '
        'cmnuCli
        '
        Me.cmnuCli.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCli})
        '
        'mnuConCli
        '
        Me.mnuConCli.Index = 0
        Me.mnuConCli.Text = "&Consultar clientes"
        '
        'lblNumFac
        '
        Me.lblNumFac.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNumFac.Location = New System.Drawing.Point(901, 606)
        Me.lblNumFac.Name = "lblNumFac"
        Me.lblNumFac.Size = New System.Drawing.Size(44, 20)
        Me.lblNumFac.TabIndex = 144
        Me.lblNumFac.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblNumFac, "Número de facturas")
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 70
        Me.Label14.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label14, "Insumo")
        '
        'txtIns
        '
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.txtIns.Location = New System.Drawing.Point(24, 24)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(40, 20)
        Me.txtIns.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos. ")
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIns})
        '
        'mnuIns
        '
        Me.mnuIns.Index = 0
        Me.mnuIns.Text = "&Consultar Insumos"
        '
        'txtTip
        '
        Me.txtTip.ContextMenu = Me.cmnuIns
        Me.txtTip.Location = New System.Drawing.Point(8, 24)
        Me.txtTip.MaxLength = 1
        Me.txtTip.Name = "txtTip"
        Me.txtTip.Size = New System.Drawing.Size(16, 20)
        Me.txtTip.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTip, "Clic derecho para consultar insumos. ")
        '
        'txtGpoCli
        '
        Me.txtGpoCli.ContextMenu = Me.cmnuConGpoCli
        Me.txtGpoCli.Location = New System.Drawing.Point(64, 24)
        Me.txtGpoCli.MaxLength = 3
        Me.txtGpoCli.Name = "txtGpoCli"
        Me.txtGpoCli.Size = New System.Drawing.Size(32, 20)
        Me.txtGpoCli.TabIndex = 77
        Me.ToolTip1.SetToolTip(Me.txtGpoCli, "Clic derecho para consultar grupos")
        '
        'cmnuConGpoCli
        '
        Me.cmnuConGpoCli.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConGpoCli})
        '
        'mnuConGpoCli
        '
        Me.mnuConGpoCli.Index = 0
        Me.mnuConGpoCli.Text = "&Consultar grupos"
        '
        'Gpc
        '
        Me.Gpc.Location = New System.Drawing.Point(64, 8)
        Me.Gpc.Name = "Gpc"
        Me.Gpc.Size = New System.Drawing.Size(32, 16)
        Me.Gpc.TabIndex = 78
        Me.Gpc.Text = "Gpc"
        Me.ToolTip1.SetToolTip(Me.Gpc, "Grupo de clientes")
        '
        'chkCto
        '
        Me.chkCto.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkCto.Location = New System.Drawing.Point(8, 11)
        Me.chkCto.Name = "chkCto"
        Me.chkCto.Size = New System.Drawing.Size(16, 31)
        Me.chkCto.TabIndex = 153
        Me.chkCto.Text = "C"
        Me.chkCto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.chkCto, "Exhibir costo")
        '
        'chkResCto
        '
        Me.chkResCto.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkResCto.Location = New System.Drawing.Point(24, 11)
        Me.chkResCto.Name = "chkResCto"
        Me.chkResCto.Size = New System.Drawing.Size(16, 31)
        Me.chkResCto.TabIndex = 154
        Me.chkResCto.Text = "R"
        Me.chkResCto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.chkResCto, "Resúmen")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Location = New System.Drawing.Point(8, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(96, 21)
        Me.cmbTip.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de insumo")
        '
        'chkFacNotCre
        '
        Me.chkFacNotCre.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkFacNotCre.Location = New System.Drawing.Point(24, 11)
        Me.chkFacNotCre.Name = "chkFacNotCre"
        Me.chkFacNotCre.Size = New System.Drawing.Size(16, 31)
        Me.chkFacNotCre.TabIndex = 154
        Me.chkFacNotCre.Text = "F"
        Me.chkFacNotCre.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.chkFacNotCre, "Facturas con nota de crédito")
        '
        'chkNotCre
        '
        Me.chkNotCre.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkNotCre.Location = New System.Drawing.Point(8, 11)
        Me.chkNotCre.Name = "chkNotCre"
        Me.chkNotCre.Size = New System.Drawing.Size(16, 31)
        Me.chkNotCre.TabIndex = 153
        Me.chkNotCre.Text = "N"
        Me.chkNotCre.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.chkNotCre, "Notas de Crédito")
        '
        'chkCms
        '
        Me.chkCms.Location = New System.Drawing.Point(8, 11)
        Me.chkCms.Name = "chkCms"
        Me.chkCms.Size = New System.Drawing.Size(72, 16)
        Me.chkCms.TabIndex = 154
        Me.chkCms.Text = "Comisión"
        Me.ToolTip1.SetToolTip(Me.chkCms, "Imprimir reporte de comisiones")
        '
        'cmbForPag
        '
        Me.cmbForPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbForPag.FormattingEnabled = True
        Me.cmbForPag.Location = New System.Drawing.Point(3, 27)
        Me.cmbForPag.Name = "cmbForPag"
        Me.cmbForPag.Size = New System.Drawing.Size(175, 20)
        Me.cmbForPag.TabIndex = 156
        Me.ToolTip1.SetToolTip(Me.cmbForPag, "Forma de Pago")
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(3, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(175, 16)
        Me.Label18.TabIndex = 157
        Me.Label18.Text = "Formas de pago"
        Me.ToolTip1.SetToolTip(Me.Label18, "Tipo de documento")
        '
        'fraNombre
        '
        Me.fraNombre.Controls.Add(Me.Label2)
        Me.fraNombre.Controls.Add(Me.txtNombre)
        Me.fraNombre.Location = New System.Drawing.Point(769, 550)
        Me.fraNombre.Name = "fraNombre"
        Me.fraNombre.Size = New System.Drawing.Size(152, 48)
        Me.fraNombre.TabIndex = 0
        Me.fraNombre.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(944, 493)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 8)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(928, 478)
        Me.grdCdx.TabIndex = 57
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.FechaX, Me.FacturaX, Me.NumeroX, Me.NombreX, Me.SubTotalX, Me.IvaX, Me.TotalX})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'FechaX
        '
        Me.FechaX.Format = ""
        Me.FechaX.FormatInfo = Nothing
        Me.FechaX.HeaderText = "Fecha"
        Me.FechaX.MappingName = "aFec"
        Me.FechaX.NullText = ""
        Me.FechaX.ReadOnly = True
        Me.FechaX.Width = 70
        '
        'FacturaX
        '
        Me.FacturaX.Format = ""
        Me.FacturaX.FormatInfo = Nothing
        Me.FacturaX.HeaderText = "Factura"
        Me.FacturaX.MappingName = "aFac"
        Me.FacturaX.NullText = ""
        Me.FacturaX.ReadOnly = True
        Me.FacturaX.Width = 70
        '
        'NumeroX
        '
        Me.NumeroX.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumeroX.Format = ""
        Me.NumeroX.FormatInfo = Nothing
        Me.NumeroX.HeaderText = "Clave"
        Me.NumeroX.MappingName = "aNum"
        Me.NumeroX.NullText = ""
        Me.NumeroX.ReadOnly = True
        Me.NumeroX.Width = 45
        '
        'NombreX
        '
        Me.NombreX.Format = ""
        Me.NombreX.FormatInfo = Nothing
        Me.NombreX.HeaderText = "Nombre del cliente"
        Me.NombreX.MappingName = "aNom"
        Me.NombreX.NullText = ""
        Me.NombreX.ReadOnly = True
        Me.NombreX.Width = 372
        '
        'SubTotalX
        '
        Me.SubTotalX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SubTotalX.Format = "#,##0.00"
        Me.SubTotalX.FormatInfo = Nothing
        Me.SubTotalX.HeaderText = "SubTotal  ."
        Me.SubTotalX.MappingName = "aSub"
        Me.SubTotalX.NullText = ""
        Me.SubTotalX.ReadOnly = True
        Me.SubTotalX.Width = 105
        '
        'IvaX
        '
        Me.IvaX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.IvaX.Format = "#,##0.00"
        Me.IvaX.FormatInfo = Nothing
        Me.IvaX.HeaderText = "Iva  ."
        Me.IvaX.MappingName = "aIva"
        Me.IvaX.NullText = ""
        Me.IvaX.ReadOnly = True
        Me.IvaX.Width = 105
        '
        'TotalX
        '
        Me.TotalX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalX.Format = "#,##0.00"
        Me.TotalX.FormatInfo = Nothing
        Me.TotalX.HeaderText = "Total  ."
        Me.TotalX.MappingName = "aTot"
        Me.TotalX.NullText = ""
        Me.TotalX.ReadOnly = True
        Me.TotalX.Width = 105
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "De fecha"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(96, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "A fecha"
        '
        'fraFec
        '
        Me.fraFec.Controls.Add(Me.Label11)
        Me.fraFec.Controls.Add(Me.dtpFechaIni)
        Me.fraFec.Controls.Add(Me.dtpFechaFin)
        Me.fraFec.Controls.Add(Me.Label12)
        Me.fraFec.Location = New System.Drawing.Point(577, 550)
        Me.fraFec.Name = "fraFec"
        Me.fraFec.Size = New System.Drawing.Size(192, 48)
        Me.fraFec.TabIndex = 71
        Me.fraFec.TabStop = False
        '
        'fraOrd
        '
        Me.fraOrd.Controls.Add(Me.rad2)
        Me.fraOrd.Controls.Add(Me.rad1)
        Me.fraOrd.Controls.Add(Me.Label7)
        Me.fraOrd.Location = New System.Drawing.Point(345, 550)
        Me.fraOrd.Name = "fraOrd"
        Me.fraOrd.Size = New System.Drawing.Size(88, 48)
        Me.fraOrd.TabIndex = 72
        Me.fraOrd.TabStop = False
        '
        'fraRes
        '
        Me.fraRes.Controls.Add(Me.chkRes)
        Me.fraRes.Controls.Add(Me.Label3)
        Me.fraRes.Location = New System.Drawing.Point(435, 550)
        Me.fraRes.Name = "fraRes"
        Me.fraRes.Size = New System.Drawing.Size(86, 48)
        Me.fraRes.TabIndex = 73
        Me.fraRes.TabStop = False
        '
        'FraGpoSel
        '
        Me.FraGpoSel.Controls.Add(Me.txtGpo)
        Me.FraGpoSel.Controls.Add(Me.Label1)
        Me.FraGpoSel.Location = New System.Drawing.Point(521, 550)
        Me.FraGpoSel.Name = "FraGpoSel"
        Me.FraGpoSel.Size = New System.Drawing.Size(56, 48)
        Me.FraGpoSel.TabIndex = 1
        Me.FraGpoSel.TabStop = False
        '
        'fraOrd2
        '
        Me.fraOrd2.Controls.Add(Me.rad13)
        Me.fraOrd2.Controls.Add(Me.rad12)
        Me.fraOrd2.Controls.Add(Me.rad11)
        Me.fraOrd2.Controls.Add(Me.Label4)
        Me.fraOrd2.Location = New System.Drawing.Point(769, 598)
        Me.fraOrd2.Name = "fraOrd2"
        Me.fraOrd2.Size = New System.Drawing.Size(112, 48)
        Me.fraOrd2.TabIndex = 74
        Me.fraOrd2.TabStop = False
        '
        'fraSel
        '
        Me.fraSel.Controls.Add(Me.txtSel)
        Me.fraSel.Controls.Add(Me.Label5)
        Me.fraSel.Location = New System.Drawing.Point(225, 550)
        Me.fraSel.Name = "fraSel"
        Me.fraSel.Size = New System.Drawing.Size(56, 48)
        Me.fraSel.TabIndex = 75
        Me.fraSel.TabStop = False
        '
        'fraTipo
        '
        Me.fraTipo.Controls.Add(Me.cmbTipo)
        Me.fraTipo.Controls.Add(Me.Label9)
        Me.fraTipo.Location = New System.Drawing.Point(129, 550)
        Me.fraTipo.Name = "fraTipo"
        Me.fraTipo.Size = New System.Drawing.Size(96, 48)
        Me.fraTipo.TabIndex = 78
        Me.fraTipo.TabStop = False
        '
        'fraCli
        '
        Me.fraCli.Controls.Add(Me.Label10)
        Me.fraCli.Controls.Add(Me.txtCli)
        Me.fraCli.Location = New System.Drawing.Point(281, 550)
        Me.fraCli.Name = "fraCli"
        Me.fraCli.Size = New System.Drawing.Size(64, 48)
        Me.fraCli.TabIndex = 81
        Me.fraCli.TabStop = False
        Me.fraCli.Visible = False
        '
        'fraIns
        '
        Me.fraIns.Controls.Add(Me.txtGpoCli)
        Me.fraIns.Controls.Add(Me.Gpc)
        Me.fraIns.Controls.Add(Me.Label14)
        Me.fraIns.Controls.Add(Me.txtIns)
        Me.fraIns.Controls.Add(Me.txtTip)
        Me.fraIns.Location = New System.Drawing.Point(657, 598)
        Me.fraIns.Name = "fraIns"
        Me.fraIns.Size = New System.Drawing.Size(112, 48)
        Me.fraIns.TabIndex = 146
        Me.fraIns.TabStop = False
        Me.fraIns.Visible = False
        '
        'fraCosto
        '
        Me.fraCosto.Controls.Add(Me.chkResCto)
        Me.fraCosto.Controls.Add(Me.chkCto)
        Me.fraCosto.Location = New System.Drawing.Point(577, 598)
        Me.fraCosto.Name = "fraCosto"
        Me.fraCosto.Size = New System.Drawing.Size(48, 48)
        Me.fraCosto.TabIndex = 147
        Me.fraCosto.TabStop = False
        Me.fraCosto.Visible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 68
        Me.Label6.Text = "Clasificación"
        '
        'fraTip
        '
        Me.fraTip.Controls.Add(Me.cmbTip)
        Me.fraTip.Controls.Add(Me.Label6)
        Me.fraTip.Location = New System.Drawing.Point(17, 550)
        Me.fraTip.Name = "fraTip"
        Me.fraTip.Size = New System.Drawing.Size(112, 48)
        Me.fraTip.TabIndex = 76
        Me.fraTip.TabStop = False
        '
        'fraNotCre
        '
        Me.fraNotCre.Controls.Add(Me.chkFacNotCre)
        Me.fraNotCre.Controls.Add(Me.chkNotCre)
        Me.fraNotCre.Location = New System.Drawing.Point(521, 598)
        Me.fraNotCre.Name = "fraNotCre"
        Me.fraNotCre.Size = New System.Drawing.Size(48, 48)
        Me.fraNotCre.TabIndex = 148
        Me.fraNotCre.TabStop = False
        Me.fraNotCre.Visible = False
        '
        'fraCms
        '
        Me.fraCms.Controls.Add(Me.chkCms)
        Me.fraCms.Location = New System.Drawing.Point(435, 598)
        Me.fraCms.Name = "fraCms"
        Me.fraCms.Size = New System.Drawing.Size(86, 30)
        Me.fraCms.TabIndex = 155
        Me.fraCms.TabStop = False
        Me.fraCms.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbForPag)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Location = New System.Drawing.Point(140, 596)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(181, 50)
        Me.GroupBox2.TabIndex = 158
        Me.GroupBox2.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.InsertarToolStripButton, Me.ToolStripSeparator2, Me.CalcularToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(958, 44)
        Me.ToolStrip1.TabIndex = 183
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NuevoToolStripButton.ToolTipText = "Nuevo agente"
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
        'InsertarToolStripButton
        '
        Me.InsertarToolStripButton.Image = CType(resources.GetObject("InsertarToolStripButton.Image"), System.Drawing.Image)
        Me.InsertarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InsertarToolStripButton.Name = "InsertarToolStripButton"
        Me.InsertarToolStripButton.Size = New System.Drawing.Size(50, 41)
        Me.InsertarToolStripButton.Text = "&Insertar"
        Me.InsertarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.InsertarToolStripButton.ToolTipText = "Insertar"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'CalcularToolStripButton1
        '
        Me.CalcularToolStripButton1.Image = CType(resources.GetObject("CalcularToolStripButton1.Image"), System.Drawing.Image)
        Me.CalcularToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CalcularToolStripButton1.Name = "CalcularToolStripButton1"
        Me.CalcularToolStripButton1.Size = New System.Drawing.Size(54, 41)
        Me.CalcularToolStripButton1.Text = "&Calcular"
        Me.CalcularToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CalcularToolStripButton1.ToolTipText = "Calcular Costo de Venta"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(17, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 187
        Me.PicLogo.TabStop = False
        '
        'frmFac_ConsultarFacturas
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(958, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.fraCms)
        Me.Controls.Add(Me.fraNotCre)
        Me.Controls.Add(Me.fraCosto)
        Me.Controls.Add(Me.fraIns)
        Me.Controls.Add(Me.lblNumFac)
        Me.Controls.Add(Me.fraCli)
        Me.Controls.Add(Me.fraTipo)
        Me.Controls.Add(Me.fraUpc)
        Me.Controls.Add(Me.fraTip)
        Me.Controls.Add(Me.fraSel)
        Me.Controls.Add(Me.fraOrd2)
        Me.Controls.Add(Me.fraOrd)
        Me.Controls.Add(Me.FraGpoSel)
        Me.Controls.Add(Me.fraRes)
        Me.Controls.Add(Me.fraFec)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.fraNombre)
        Me.Controls.Add(Me.PBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ConsultarFacturas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Consultar Facturas"
        Me.fraUpc.ResumeLayout(False)
        Me.fraNombre.ResumeLayout(False)
        Me.fraNombre.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFec.ResumeLayout(False)
        Me.fraOrd.ResumeLayout(False)
        Me.fraRes.ResumeLayout(False)
        Me.FraGpoSel.ResumeLayout(False)
        Me.FraGpoSel.PerformLayout()
        Me.fraOrd2.ResumeLayout(False)
        Me.fraSel.ResumeLayout(False)
        Me.fraSel.PerformLayout()
        Me.fraTipo.ResumeLayout(False)
        Me.fraCli.ResumeLayout(False)
        Me.fraCli.PerformLayout()
        Me.fraIns.ResumeLayout(False)
        Me.fraIns.PerformLayout()
        Me.fraCosto.ResumeLayout(False)
        Me.fraTip.ResumeLayout(False)
        Me.fraNotCre.ResumeLayout(False)
        Me.fraCms.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
