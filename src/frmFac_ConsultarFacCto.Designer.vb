Partial Class frmFac_ConsultarFacCto
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Clave As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nomb As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fecha As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents grdCdx As clase_DataGrid
    Friend WithEvents Factura As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nume As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SubTotal As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents fraNombre As System.Windows.Forms.GroupBox
    Friend WithEvents fraUpc As System.Windows.Forms.GroupBox
    Friend WithEvents chkUpc As System.Windows.Forms.CheckBox
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents FechaX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FacturaX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumeroX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VentaX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CostoX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UtilidadX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraTipo As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmnuCli As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCli As System.Windows.Forms.MenuItem
    Friend WithEvents lblNumFac As System.Windows.Forms.Label
    Friend WithEvents cmnuConGpoCli As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConGpoCli As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuIns As System.Windows.Forms.MenuItem
    Friend WithEvents fraSigno As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSigno As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtCto As System.Windows.Forms.TextBox
    Friend WithEvents lblFacTot As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblUtiBru As System.Windows.Forms.Label
    Friend WithEvents lblCtoTot As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents cmsGpo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarGruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CalcularToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ConsultarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PorX As LorvaTo.DataGridTextBoxColumnNoActiveCell

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_ConsultarFacCto))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.fraUpc = New System.Windows.Forms.GroupBox
        Me.chkUpc = New System.Windows.Forms.CheckBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblNumFac = New System.Windows.Forms.Label
        Me.cmbSigno = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmsGpo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
        Me.cmnuGpo = New System.Windows.Forms.MenuItem
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuConSel = New System.Windows.Forms.MenuItem
        Me.cmnuCli = New System.Windows.Forms.ContextMenu
        Me.mnuConCli = New System.Windows.Forms.MenuItem
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuIns = New System.Windows.Forms.MenuItem
        Me.cmnuConGpoCli = New System.Windows.Forms.ContextMenu
        Me.mnuConGpoCli = New System.Windows.Forms.MenuItem
        Me.fraNombre = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New clase_DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.FechaX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.FacturaX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.NumeroX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.NombreX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.VentaX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.CostoX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.UtilidadX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.PorX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.fraFec = New System.Windows.Forms.GroupBox
        Me.fraTipo = New System.Windows.Forms.GroupBox
        Me.fraSigno = New System.Windows.Forms.GroupBox
        Me.txtCto = New System.Windows.Forms.TextBox
        Me.lblFacTot = New System.Windows.Forms.Label
        Me.lblCtoTot = New System.Windows.Forms.Label
        Me.lblUtiBru = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.CalcularToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ConsultarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.fraUpc.SuspendLayout()
        Me.cmsGpo.SuspendLayout()
        Me.fraNombre.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFec.SuspendLayout()
        Me.fraTipo.SuspendLayout()
        Me.fraSigno.SuspendLayout()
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
        Me.imlToolBar.Images.SetKeyName(5, "Mapif2l.ico")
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
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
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
        Me.fraUpc.Location = New System.Drawing.Point(920, 594)
        Me.fraUpc.Name = "fraUpc"
        Me.fraUpc.Size = New System.Drawing.Size(32, 48)
        Me.fraUpc.TabIndex = 77
        Me.fraUpc.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fraUpc, "Fromato de reporte")
        '
        'chkUpc
        '
        Me.chkUpc.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkUpc.Location = New System.Drawing.Point(8, 8)
        Me.chkUpc.Name = "chkUpc"
        Me.chkUpc.Size = New System.Drawing.Size(16, 34)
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
        Me.PBar1.Size = New System.Drawing.Size(955, 16)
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
        'lblNumFac
        '
        Me.lblNumFac.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNumFac.Location = New System.Drawing.Point(295, 599)
        Me.lblNumFac.Name = "lblNumFac"
        Me.lblNumFac.Size = New System.Drawing.Size(44, 20)
        Me.lblNumFac.TabIndex = 144
        Me.lblNumFac.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblNumFac, "Número de facturas")
        '
        'cmbSigno
        '
        Me.cmbSigno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSigno.ItemHeight = 13
        Me.cmbSigno.Items.AddRange(New Object() {"", ">", "<", "=", ">=", "<="})
        Me.cmbSigno.Location = New System.Drawing.Point(8, 24)
        Me.cmbSigno.Name = "cmbSigno"
        Me.cmbSigno.Size = New System.Drawing.Size(40, 21)
        Me.cmbSigno.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbSigno, "Signo de comparación")
        '
        'Label33
        '
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(8, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(109, 16)
        Me.Label33.TabIndex = 150
        Me.Label33.Text = "Costo"
        Me.ToolTip1.SetToolTip(Me.Label33, "Filtrar por costo")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenuStrip = Me.cmsGpo
        Me.txtGpo.Location = New System.Drawing.Point(315, 619)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(24, 20)
        Me.txtGpo.TabIndex = 152
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'cmsGpo
        '
        Me.cmsGpo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarGruposToolStripMenuItem})
        Me.cmsGpo.Name = "cmsGpo"
        Me.cmsGpo.Size = New System.Drawing.Size(166, 26)
        '
        'ConsultarGruposToolStripMenuItem
        '
        Me.ConsultarGruposToolStripMenuItem.Name = "ConsultarGruposToolStripMenuItem"
        Me.ConsultarGruposToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.ConsultarGruposToolStripMenuItem.Text = "&Consultar grupos"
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
        'cmnuSel
        '
        Me.cmnuSel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConSel})
        '
        'mnuConSel
        '
        Me.mnuConSel.Index = 0
        Me.mnuConSel.Text = "&Consultar selecciones"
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
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIns})
        '
        'mnuIns
        '
        Me.mnuIns.Index = 0
        Me.mnuIns.Text = "&Consultar Insumos"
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
        'fraNombre
        '
        Me.fraNombre.Controls.Add(Me.Label2)
        Me.fraNombre.Controls.Add(Me.txtNombre)
        Me.fraNombre.Location = New System.Drawing.Point(766, 594)
        Me.fraNombre.Name = "fraNombre"
        Me.fraNombre.Size = New System.Drawing.Size(152, 48)
        Me.fraNombre.TabIndex = 0
        Me.fraNombre.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(944, 536)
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
        Me.grdCdx.Size = New System.Drawing.Size(928, 522)
        Me.grdCdx.TabIndex = 57
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.FechaX, Me.FacturaX, Me.NumeroX, Me.NombreX, Me.VentaX, Me.CostoX, Me.UtilidadX, Me.PorX})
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
        Me.NombreX.Width = 352
        '
        'VentaX
        '
        Me.VentaX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.VentaX.Format = "#,##0.00"
        Me.VentaX.FormatInfo = Nothing
        Me.VentaX.HeaderText = "Venta  ."
        Me.VentaX.MappingName = "aSub"
        Me.VentaX.NullText = ""
        Me.VentaX.ReadOnly = True
        Me.VentaX.Width = 95
        '
        'CostoX
        '
        Me.CostoX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CostoX.Format = "#,##0.00"
        Me.CostoX.FormatInfo = Nothing
        Me.CostoX.HeaderText = "Costo  ."
        Me.CostoX.MappingName = "aCto"
        Me.CostoX.NullText = ""
        Me.CostoX.ReadOnly = True
        Me.CostoX.Width = 95
        '
        'UtilidadX
        '
        Me.UtilidadX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.UtilidadX.Format = "#,##0.00"
        Me.UtilidadX.FormatInfo = Nothing
        Me.UtilidadX.HeaderText = "Utilidad  ."
        Me.UtilidadX.MappingName = "aUti"
        Me.UtilidadX.NullText = ""
        Me.UtilidadX.ReadOnly = True
        Me.UtilidadX.Width = 95
        '
        'PorX
        '
        Me.PorX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PorX.Format = "##0.0"
        Me.PorX.FormatInfo = Nothing
        Me.PorX.HeaderText = "%/Vta  ."
        Me.PorX.MappingName = "aPor"
        Me.PorX.NullText = ""
        Me.PorX.ReadOnly = True
        Me.PorX.Width = 50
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
        Me.fraFec.Location = New System.Drawing.Point(572, 594)
        Me.fraFec.Name = "fraFec"
        Me.fraFec.Size = New System.Drawing.Size(192, 48)
        Me.fraFec.TabIndex = 71
        Me.fraFec.TabStop = False
        '
        'fraTipo
        '
        Me.fraTipo.Controls.Add(Me.cmbTipo)
        Me.fraTipo.Controls.Add(Me.Label9)
        Me.fraTipo.Location = New System.Drawing.Point(344, 594)
        Me.fraTipo.Name = "fraTipo"
        Me.fraTipo.Size = New System.Drawing.Size(96, 48)
        Me.fraTipo.TabIndex = 78
        Me.fraTipo.TabStop = False
        '
        'fraSigno
        '
        Me.fraSigno.Controls.Add(Me.txtCto)
        Me.fraSigno.Controls.Add(Me.cmbSigno)
        Me.fraSigno.Controls.Add(Me.Label33)
        Me.fraSigno.Location = New System.Drawing.Point(442, 594)
        Me.fraSigno.Name = "fraSigno"
        Me.fraSigno.Size = New System.Drawing.Size(127, 48)
        Me.fraSigno.TabIndex = 145
        Me.fraSigno.TabStop = False
        '
        'txtCto
        '
        Me.txtCto.Location = New System.Drawing.Point(54, 24)
        Me.txtCto.MaxLength = 9
        Me.txtCto.Name = "txtCto"
        Me.txtCto.Size = New System.Drawing.Size(63, 20)
        Me.txtCto.TabIndex = 151
        Me.txtCto.Text = "999,999.99"
        Me.txtCto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFacTot
        '
        Me.lblFacTot.Location = New System.Drawing.Point(90, 11)
        Me.lblFacTot.Name = "lblFacTot"
        Me.lblFacTot.Size = New System.Drawing.Size(76, 16)
        Me.lblFacTot.TabIndex = 146
        Me.lblFacTot.Text = "99,999,999.99"
        Me.lblFacTot.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCtoTot
        '
        Me.lblCtoTot.Location = New System.Drawing.Point(90, 27)
        Me.lblCtoTot.Name = "lblCtoTot"
        Me.lblCtoTot.Size = New System.Drawing.Size(76, 16)
        Me.lblCtoTot.TabIndex = 147
        Me.lblCtoTot.Text = "99,999,999.99"
        Me.lblCtoTot.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUtiBru
        '
        Me.lblUtiBru.Location = New System.Drawing.Point(90, 43)
        Me.lblUtiBru.Name = "lblUtiBru"
        Me.lblUtiBru.Size = New System.Drawing.Size(76, 16)
        Me.lblUtiBru.TabIndex = 148
        Me.lblUtiBru.Text = "99,999,999.99"
        Me.lblUtiBru.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 16)
        Me.Label5.TabIndex = 149
        Me.Label5.Text = "Facturado"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(5, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 16)
        Me.Label6.TabIndex = 150
        Me.Label6.Text = "Costo"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(5, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 16)
        Me.Label7.TabIndex = 151
        Me.Label7.Text = "  Utilidad Bruta"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblFacTot)
        Me.GroupBox2.Controls.Add(Me.lblCtoTot)
        Me.GroupBox2.Controls.Add(Me.lblUtiBru)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(114, 590)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(169, 60)
        Me.GroupBox2.TabIndex = 153
        Me.GroupBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(287, 622)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 16)
        Me.Label1.TabIndex = 154
        Me.Label1.Text = "Gpo"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.InsertarToolStripButton, Me.ToolStripSeparator2, Me.CalcularToolStripButton1, Me.ConsultarToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(955, 44)
        Me.ToolStrip1.TabIndex = 182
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
        'ConsultarToolStripButton1
        '
        Me.ConsultarToolStripButton1.Image = CType(resources.GetObject("ConsultarToolStripButton1.Image"), System.Drawing.Image)
        Me.ConsultarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConsultarToolStripButton1.Name = "ConsultarToolStripButton1"
        Me.ConsultarToolStripButton1.Size = New System.Drawing.Size(55, 41)
        Me.ConsultarToolStripButton1.Text = "&Facturas"
        Me.ConsultarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConsultarToolStripButton1.ToolTipText = "Consultar facturas"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(15, 620)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 186
        Me.PicLogo.TabStop = False
        '
        'frmFac_ConsultarFacCto
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(955, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtGpo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.fraSigno)
        Me.Controls.Add(Me.lblNumFac)
        Me.Controls.Add(Me.fraTipo)
        Me.Controls.Add(Me.fraUpc)
        Me.Controls.Add(Me.fraFec)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.fraNombre)
        Me.Controls.Add(Me.PBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ConsultarFacCto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Consultar Facturas y Costo"
        Me.fraUpc.ResumeLayout(False)
        Me.cmsGpo.ResumeLayout(False)
        Me.fraNombre.ResumeLayout(False)
        Me.fraNombre.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFec.ResumeLayout(False)
        Me.fraTipo.ResumeLayout(False)
        Me.fraSigno.ResumeLayout(False)
        Me.fraSigno.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
