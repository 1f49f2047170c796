Partial Class frmFac_ConsultarAnualIns
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_ConsultarAnualIns))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
        Me.cmnuGpo = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSel = New System.Windows.Forms.TextBox
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuConSel = New System.Windows.Forms.MenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.chkImp = New System.Windows.Forms.CheckBox
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.cmbSigno = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtImp = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtAlo = New System.Windows.Forms.TextBox
        Me.cmnuConAlm = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtGpoCli = New System.Windows.Forms.TextBox
        Me.cmnuConGpoCli = New System.Windows.Forms.ContextMenu
        Me.mnuConGpoCli = New System.Windows.Forms.MenuItem
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkCto = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbMes = New System.Windows.Forms.ComboBox
        Me.lblReg = New System.Windows.Forms.Label
        Me.fraNombre = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New clase_DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cve = New DataGridTextBoxColumnNoActiveCell
        Me.Des = New DataGridTextBoxColumnNoActiveCell
        Me.Uni = New DataGridTextBoxColumnNoActiveCell
        Me.EneX = New DataGridTextBoxColumnNoActiveCell
        Me.FebX = New DataGridTextBoxColumnNoActiveCell
        Me.MarX = New DataGridTextBoxColumnNoActiveCell
        Me.AbrX = New DataGridTextBoxColumnNoActiveCell
        Me.MayX = New DataGridTextBoxColumnNoActiveCell
        Me.JunX = New DataGridTextBoxColumnNoActiveCell
        Me.JulX = New DataGridTextBoxColumnNoActiveCell
        Me.AgoX = New DataGridTextBoxColumnNoActiveCell
        Me.SepX = New DataGridTextBoxColumnNoActiveCell
        Me.OctX = New DataGridTextBoxColumnNoActiveCell
        Me.NovX = New DataGridTextBoxColumnNoActiveCell
        Me.DicX = New DataGridTextBoxColumnNoActiveCell
        Me.TotX = New DataGridTextBoxColumnNoActiveCell
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraTip = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.fraRep = New System.Windows.Forms.GroupBox
        Me.fraFec = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.fraCom = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.fraTipo = New System.Windows.Forms.GroupBox
        Me.fraGpo = New System.Windows.Forms.GroupBox
        Me.fraSel = New System.Windows.Forms.GroupBox
        Me.fraGpoCli = New System.Windows.Forms.GroupBox
        Me.fraCto = New System.Windows.Forms.GroupBox
        Me.fraMes = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.GraficaToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CalcularToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ComparativoToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.SierraToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.fraNombre.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraTip.SuspendLayout()
        Me.fraRep.SuspendLayout()
        Me.fraFec.SuspendLayout()
        Me.fraCom.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.fraTipo.SuspendLayout()
        Me.fraGpo.SuspendLayout()
        Me.fraSel.SuspendLayout()
        Me.fraGpoCli.SuspendLayout()
        Me.fraCto.SuspendLayout()
        Me.fraMes.SuspendLayout()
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
        Me.imlToolBar.Images.SetKeyName(9, "thV4E1HMNM.jpg")
        Me.imlToolBar.Images.SetKeyName(10, "Emergencia.ico")
        Me.imlToolBar.Images.SetKeyName(11, "AddPerfMon.ico")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(72, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Busqueda por aproximación")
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
        'txtSel
        '
        Me.txtSel.ContextMenu = Me.cmnuSel
        Me.txtSel.Location = New System.Drawing.Point(8, 24)
        Me.txtSel.MaxLength = 3
        Me.txtSel.Name = "txtSel"
        Me.txtSel.Size = New System.Drawing.Size(32, 20)
        Me.txtSel.TabIndex = 1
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
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Location = New System.Drawing.Point(8, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(96, 21)
        Me.cmbTip.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Clasificación de insumos")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Nombre"
        Me.ToolTip1.SetToolTip(Me.Label2, "Búsqueda por aproximación")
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
        'chkImp
        '
        Me.chkImp.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkImp.Location = New System.Drawing.Point(8, 8)
        Me.chkImp.Name = "chkImp"
        Me.chkImp.Size = New System.Drawing.Size(16, 35)
        Me.chkImp.TabIndex = 77
        Me.chkImp.Text = "I"
        Me.chkImp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.chkImp, "Exhibe en  importe")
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
        'cmbSigno
        '
        Me.cmbSigno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSigno.ItemHeight = 13
        Me.cmbSigno.Items.AddRange(New Object() {">", "=", ">="})
        Me.cmbSigno.Location = New System.Drawing.Point(8, 24)
        Me.cmbSigno.Name = "cmbSigno"
        Me.cmbSigno.Size = New System.Drawing.Size(40, 21)
        Me.cmbSigno.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbSigno, "Signo de comparación")
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(8, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(80, 16)
        Me.Label33.TabIndex = 150
        Me.Label33.Text = "Facturación"
        Me.ToolTip1.SetToolTip(Me.Label33, "Filtrar por importe anual")
        '
        'txtImp
        '
        Me.txtImp.Location = New System.Drawing.Point(48, 24)
        Me.txtImp.Name = "txtImp"
        Me.txtImp.Size = New System.Drawing.Size(40, 20)
        Me.txtImp.TabIndex = 151
        Me.txtImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtImp, "Importe anual")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 16)
        Me.Label7.TabIndex = 69
        Me.Label7.Text = "Alm"
        Me.ToolTip1.SetToolTip(Me.Label7, "Almacen ")
        '
        'txtAlo
        '
        Me.txtAlo.ContextMenu = Me.cmnuConAlm
        Me.txtAlo.Location = New System.Drawing.Point(8, 24)
        Me.txtAlo.MaxLength = 3
        Me.txtAlo.Name = "txtAlo"
        Me.txtAlo.Size = New System.Drawing.Size(32, 20)
        Me.txtAlo.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtAlo, "Clic derecho para consultar almacenes")
        '
        'cmnuConAlm
        '
        Me.cmnuConAlm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAlm})
        '
        'mnuConAlm
        '
        Me.mnuConAlm.Index = 0
        Me.mnuConAlm.Text = "&Consultar almacenes"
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
        'txtGpoCli
        '
        Me.txtGpoCli.ContextMenu = Me.cmnuConGpoCli
        Me.txtGpoCli.Location = New System.Drawing.Point(8, 24)
        Me.txtGpoCli.MaxLength = 3
        Me.txtGpoCli.Name = "txtGpoCli"
        Me.txtGpoCli.Size = New System.Drawing.Size(32, 20)
        Me.txtGpoCli.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtGpoCli, "Clic derecho para consultar grupos de clientes")
        '
        'cmnuConGpoCli
        '
        Me.cmnuConGpoCli.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConGpoCli})
        '
        'mnuConGpoCli
        '
        Me.mnuConGpoCli.Index = 0
        Me.mnuConGpoCli.Text = "&Consultar grupos de clientes"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "Gpo"
        Me.ToolTip1.SetToolTip(Me.Label4, "Grupo de clientes")
        '
        'chkCto
        '
        Me.chkCto.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkCto.Location = New System.Drawing.Point(8, 8)
        Me.chkCto.Name = "chkCto"
        Me.chkCto.Size = New System.Drawing.Size(16, 35)
        Me.chkCto.TabIndex = 77
        Me.chkCto.Text = "C"
        Me.chkCto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.chkCto, "Exhibe  importe en costo")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 81
        Me.Label10.Text = "Mes"
        Me.ToolTip1.SetToolTip(Me.Label10, "Máximo mes a exhiibir")
        '
        'cmbMes
        '
        Me.cmbMes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMes.Items.AddRange(New Object() {"Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"})
        Me.cmbMes.Location = New System.Drawing.Point(8, 24)
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Size = New System.Drawing.Size(80, 21)
        Me.cmbMes.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbMes, "Máximo mes a calcular")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(914, 609)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(38, 16)
        Me.lblReg.TabIndex = 147
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'fraNombre
        '
        Me.fraNombre.Controls.Add(Me.Label2)
        Me.fraNombre.Controls.Add(Me.txtNombre)
        Me.fraNombre.Location = New System.Drawing.Point(832, 553)
        Me.fraNombre.Name = "fraNombre"
        Me.fraNombre.Size = New System.Drawing.Size(88, 48)
        Me.fraNombre.TabIndex = 0
        Me.fraNombre.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(944, 500)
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
        Me.grdCdx.Size = New System.Drawing.Size(928, 486)
        Me.grdCdx.TabIndex = 57
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.Des, Me.Uni, Me.EneX, Me.FebX, Me.MarX, Me.AbrX, Me.MayX, Me.JunX, Me.JulX, Me.AgoX, Me.SepX, Me.OctX, Me.NovX, Me.DicX, Me.TotX})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Cve
        '
        Me.Cve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Clave"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 45
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "Nombre o Descripción"
        Me.Des.MappingName = "aDes"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 250
        '
        'Uni
        '
        Me.Uni.Format = ""
        Me.Uni.FormatInfo = Nothing
        Me.Uni.HeaderText = " Unidad"
        Me.Uni.MappingName = "aUco"
        Me.Uni.NullText = ""
        Me.Uni.ReadOnly = True
        Me.Uni.Width = 65
        '
        'EneX
        '
        Me.EneX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.EneX.Format = "###"
        Me.EneX.FormatInfo = Nothing
        Me.EneX.HeaderText = "Ene  ."
        Me.EneX.MappingName = "Ene"
        Me.EneX.NullText = ""
        Me.EneX.ReadOnly = True
        Me.EneX.Width = 60
        '
        'FebX
        '
        Me.FebX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.FebX.Format = "###"
        Me.FebX.FormatInfo = Nothing
        Me.FebX.HeaderText = "Feb  ."
        Me.FebX.MappingName = "Feb"
        Me.FebX.NullText = ""
        Me.FebX.ReadOnly = True
        Me.FebX.Width = 60
        '
        'MarX
        '
        Me.MarX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.MarX.Format = "###"
        Me.MarX.FormatInfo = Nothing
        Me.MarX.HeaderText = "Mar  ."
        Me.MarX.MappingName = "Mar"
        Me.MarX.NullText = ""
        Me.MarX.ReadOnly = True
        Me.MarX.Width = 60
        '
        'AbrX
        '
        Me.AbrX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.AbrX.Format = "###"
        Me.AbrX.FormatInfo = Nothing
        Me.AbrX.HeaderText = "Abr  ."
        Me.AbrX.MappingName = "Abr"
        Me.AbrX.NullText = ""
        Me.AbrX.ReadOnly = True
        Me.AbrX.Width = 60
        '
        'MayX
        '
        Me.MayX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.MayX.Format = "###"
        Me.MayX.FormatInfo = Nothing
        Me.MayX.HeaderText = "May  ."
        Me.MayX.MappingName = "May"
        Me.MayX.NullText = ""
        Me.MayX.ReadOnly = True
        Me.MayX.Width = 60
        '
        'JunX
        '
        Me.JunX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.JunX.Format = "###"
        Me.JunX.FormatInfo = Nothing
        Me.JunX.HeaderText = "Jun  ."
        Me.JunX.MappingName = "Jun"
        Me.JunX.NullText = ""
        Me.JunX.ReadOnly = True
        Me.JunX.Width = 60
        '
        'JulX
        '
        Me.JulX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.JulX.Format = "###"
        Me.JulX.FormatInfo = Nothing
        Me.JulX.HeaderText = "Jul  ."
        Me.JulX.MappingName = "Jul"
        Me.JulX.NullText = ""
        Me.JulX.ReadOnly = True
        Me.JulX.Width = 60
        '
        'AgoX
        '
        Me.AgoX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.AgoX.Format = "###"
        Me.AgoX.FormatInfo = Nothing
        Me.AgoX.HeaderText = "Ago  ."
        Me.AgoX.MappingName = "Ago"
        Me.AgoX.NullText = ""
        Me.AgoX.ReadOnly = True
        Me.AgoX.Width = 60
        '
        'SepX
        '
        Me.SepX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SepX.Format = "###"
        Me.SepX.FormatInfo = Nothing
        Me.SepX.HeaderText = "Sep  ."
        Me.SepX.MappingName = "Sep"
        Me.SepX.NullText = ""
        Me.SepX.ReadOnly = True
        Me.SepX.Width = 60
        '
        'OctX
        '
        Me.OctX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.OctX.Format = "###"
        Me.OctX.FormatInfo = Nothing
        Me.OctX.HeaderText = "Oct  ."
        Me.OctX.MappingName = "Oct"
        Me.OctX.NullText = ""
        Me.OctX.ReadOnly = True
        Me.OctX.Width = 60
        '
        'NovX
        '
        Me.NovX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.NovX.Format = "###"
        Me.NovX.FormatInfo = Nothing
        Me.NovX.HeaderText = "Nov  ."
        Me.NovX.MappingName = "Nov"
        Me.NovX.NullText = ""
        Me.NovX.ReadOnly = True
        Me.NovX.Width = 60
        '
        'DicX
        '
        Me.DicX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DicX.Format = "###"
        Me.DicX.FormatInfo = Nothing
        Me.DicX.HeaderText = "Dic  ."
        Me.DicX.MappingName = "Dic"
        Me.DicX.NullText = ""
        Me.DicX.ReadOnly = True
        Me.DicX.Width = 60
        '
        'TotX
        '
        Me.TotX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotX.Format = "###"
        Me.TotX.FormatInfo = Nothing
        Me.TotX.HeaderText = "Tot  ."
        Me.TotX.MappingName = "aTot"
        Me.TotX.NullText = ""
        Me.TotX.ReadOnly = True
        Me.TotX.Width = 60
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraTip
        '
        Me.fraTip.Controls.Add(Me.cmbTip)
        Me.fraTip.Controls.Add(Me.Label6)
        Me.fraTip.Location = New System.Drawing.Point(480, 553)
        Me.fraTip.Name = "fraTip"
        Me.fraTip.Size = New System.Drawing.Size(112, 48)
        Me.fraTip.TabIndex = 3
        Me.fraTip.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 68
        Me.Label6.Text = "Clasificación"
        '
        'fraRep
        '
        Me.fraRep.Controls.Add(Me.chkImp)
        Me.fraRep.Location = New System.Drawing.Point(448, 553)
        Me.fraRep.Name = "fraRep"
        Me.fraRep.Size = New System.Drawing.Size(32, 48)
        Me.fraRep.TabIndex = 4
        Me.fraRep.TabStop = False
        '
        'fraFec
        '
        Me.fraFec.Controls.Add(Me.Label11)
        Me.fraFec.Controls.Add(Me.dtpFechaIni)
        Me.fraFec.Controls.Add(Me.dtpFechaFin)
        Me.fraFec.Controls.Add(Me.Label12)
        Me.fraFec.Location = New System.Drawing.Point(256, 553)
        Me.fraFec.Name = "fraFec"
        Me.fraFec.Size = New System.Drawing.Size(192, 48)
        Me.fraFec.TabIndex = 78
        Me.fraFec.TabStop = False
        Me.fraFec.Visible = False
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
        'fraCom
        '
        Me.fraCom.Controls.Add(Me.txtImp)
        Me.fraCom.Controls.Add(Me.cmbSigno)
        Me.fraCom.Controls.Add(Me.Label33)
        Me.fraCom.Location = New System.Drawing.Point(736, 553)
        Me.fraCom.Name = "fraCom"
        Me.fraCom.Size = New System.Drawing.Size(96, 48)
        Me.fraCom.TabIndex = 2
        Me.fraCom.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtAlo)
        Me.GroupBox2.Location = New System.Drawing.Point(208, 553)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(48, 48)
        Me.GroupBox2.TabIndex = 79
        Me.GroupBox2.TabStop = False
        '
        'fraTipo
        '
        Me.fraTipo.Controls.Add(Me.cmbTipo)
        Me.fraTipo.Controls.Add(Me.Label9)
        Me.fraTipo.Location = New System.Drawing.Point(112, 553)
        Me.fraTipo.Name = "fraTipo"
        Me.fraTipo.Size = New System.Drawing.Size(96, 48)
        Me.fraTipo.TabIndex = 80
        Me.fraTipo.TabStop = False
        '
        'fraGpo
        '
        Me.fraGpo.Controls.Add(Me.txtGpo)
        Me.fraGpo.Controls.Add(Me.Label1)
        Me.fraGpo.Location = New System.Drawing.Point(592, 553)
        Me.fraGpo.Name = "fraGpo"
        Me.fraGpo.Size = New System.Drawing.Size(48, 48)
        Me.fraGpo.TabIndex = 81
        Me.fraGpo.TabStop = False
        '
        'fraSel
        '
        Me.fraSel.Controls.Add(Me.Label5)
        Me.fraSel.Controls.Add(Me.txtSel)
        Me.fraSel.Location = New System.Drawing.Point(640, 553)
        Me.fraSel.Name = "fraSel"
        Me.fraSel.Size = New System.Drawing.Size(48, 48)
        Me.fraSel.TabIndex = 82
        Me.fraSel.TabStop = False
        '
        'fraGpoCli
        '
        Me.fraGpoCli.Controls.Add(Me.txtGpoCli)
        Me.fraGpoCli.Controls.Add(Me.Label4)
        Me.fraGpoCli.Location = New System.Drawing.Point(688, 553)
        Me.fraGpoCli.Name = "fraGpoCli"
        Me.fraGpoCli.Size = New System.Drawing.Size(48, 48)
        Me.fraGpoCli.TabIndex = 83
        Me.fraGpoCli.TabStop = False
        Me.fraGpoCli.Visible = False
        '
        'fraCto
        '
        Me.fraCto.Controls.Add(Me.chkCto)
        Me.fraCto.Location = New System.Drawing.Point(920, 553)
        Me.fraCto.Name = "fraCto"
        Me.fraCto.Size = New System.Drawing.Size(32, 48)
        Me.fraCto.TabIndex = 84
        Me.fraCto.TabStop = False
        Me.fraCto.Visible = False
        '
        'fraMes
        '
        Me.fraMes.Controls.Add(Me.Label10)
        Me.fraMes.Controls.Add(Me.cmbMes)
        Me.fraMes.Location = New System.Drawing.Point(16, 553)
        Me.fraMes.Name = "fraMes"
        Me.fraMes.Size = New System.Drawing.Size(96, 48)
        Me.fraMes.TabIndex = 146
        Me.fraMes.TabStop = False
        Me.fraMes.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.InsertarToolStripButton, Me.ToolStripSeparator4, Me.GraficaToolStripButton, Me.CalcularToolStripButton, Me.ComparativoToolStripButton1, Me.SierraToolStripButton, Me.ToolStripSeparator5})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(958, 44)
        Me.ToolStrip1.TabIndex = 188
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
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
        '
        'InsertarToolStripButton
        '
        Me.InsertarToolStripButton.Image = CType(resources.GetObject("InsertarToolStripButton.Image"), System.Drawing.Image)
        Me.InsertarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InsertarToolStripButton.Name = "InsertarToolStripButton"
        Me.InsertarToolStripButton.Size = New System.Drawing.Size(50, 41)
        Me.InsertarToolStripButton.Text = "&Insertar"
        Me.InsertarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 44)
        '
        'GraficaToolStripButton
        '
        Me.GraficaToolStripButton.Image = CType(resources.GetObject("GraficaToolStripButton.Image"), System.Drawing.Image)
        Me.GraficaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraficaToolStripButton.Name = "GraficaToolStripButton"
        Me.GraficaToolStripButton.Size = New System.Drawing.Size(48, 41)
        Me.GraficaToolStripButton.Text = "&Gráfica"
        Me.GraficaToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GraficaToolStripButton.ToolTipText = "Gráfica de barras"
        '
        'CalcularToolStripButton
        '
        Me.CalcularToolStripButton.Image = CType(resources.GetObject("CalcularToolStripButton.Image"), System.Drawing.Image)
        Me.CalcularToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CalcularToolStripButton.Name = "CalcularToolStripButton"
        Me.CalcularToolStripButton.Size = New System.Drawing.Size(54, 41)
        Me.CalcularToolStripButton.Text = "&Calcular"
        Me.CalcularToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ComparativoToolStripButton1
        '
        Me.ComparativoToolStripButton1.Image = CType(resources.GetObject("ComparativoToolStripButton1.Image"), System.Drawing.Image)
        Me.ComparativoToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ComparativoToolStripButton1.Name = "ComparativoToolStripButton1"
        Me.ComparativoToolStripButton1.Size = New System.Drawing.Size(80, 41)
        Me.ComparativoToolStripButton1.Text = "&Comparativo"
        Me.ComparativoToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ComparativoToolStripButton1.ToolTipText = "Comparativo anual"
        '
        'SierraToolStripButton
        '
        Me.SierraToolStripButton.Image = CType(resources.GetObject("SierraToolStripButton.Image"), System.Drawing.Image)
        Me.SierraToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SierraToolStripButton.Name = "SierraToolStripButton"
        Me.SierraToolStripButton.Size = New System.Drawing.Size(40, 41)
        Me.SierraToolStripButton.Text = "&Sierra"
        Me.SierraToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SierraToolStripButton.ToolTipText = "Reporte Sierra"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 189
        Me.PicLogo.TabStop = False
        '
        'frmFac_ConsultarAnualIns
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(958, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.fraMes)
        Me.Controls.Add(Me.fraCto)
        Me.Controls.Add(Me.fraGpoCli)
        Me.Controls.Add(Me.fraSel)
        Me.Controls.Add(Me.fraGpo)
        Me.Controls.Add(Me.fraTipo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.fraCom)
        Me.Controls.Add(Me.fraFec)
        Me.Controls.Add(Me.fraRep)
        Me.Controls.Add(Me.fraTip)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.fraNombre)
        Me.Controls.Add(Me.PBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ConsultarAnualIns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Consultar Facturación Anual por Insumo"
        Me.fraNombre.ResumeLayout(False)
        Me.fraNombre.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraTip.ResumeLayout(False)
        Me.fraRep.ResumeLayout(False)
        Me.fraFec.ResumeLayout(False)
        Me.fraCom.ResumeLayout(False)
        Me.fraCom.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.fraTipo.ResumeLayout(False)
        Me.fraGpo.ResumeLayout(False)
        Me.fraGpo.PerformLayout()
        Me.fraSel.ResumeLayout(False)
        Me.fraSel.PerformLayout()
        Me.fraGpoCli.ResumeLayout(False)
        Me.fraGpoCli.PerformLayout()
        Me.fraCto.ResumeLayout(False)
        Me.fraMes.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
