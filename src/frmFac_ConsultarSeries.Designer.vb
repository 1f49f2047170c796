<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ConsultarSeries
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xCve As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xDesc As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCli As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmnuCli As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCli As System.Windows.Forms.MenuItem
    Friend WithEvents cmbRep As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grdSerie As System.Windows.Forms.DataGrid
    Friend WithEvents Serie As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Insumo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomIns As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Client As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombClient As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombComerc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Proveedor As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FacCom As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pedimento As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecPed As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FactVta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FechVta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIns As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombProv As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FechComp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtPrv As System.Windows.Forms.TextBox
    Friend WithEvents cmnuPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConPrv As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSerie As System.Windows.Forms.TextBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents SerieF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents InsumoF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomInsF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ProvF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomProvF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FacComF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecComF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PedF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecPedF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CliF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomCliF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomComF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FacVtaF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecVtaF As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents FecInsF As DataGridTextBoxColumnNoActiveCell

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_ConsultarSeries))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.txtCli = New System.Windows.Forms.TextBox()
        Me.cmnuCli = New System.Windows.Forms.ContextMenu()
        Me.mnuConCli = New System.Windows.Forms.MenuItem()
        Me.txtPrv = New System.Windows.Forms.TextBox()
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu()
        Me.mnuConPrv = New System.Windows.Forms.MenuItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbRep = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSerie = New System.Windows.Forms.TextBox()
        Me.lblTot = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdSerie = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.SerieF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.InsumoF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.NomInsF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.ProvF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.NomProvF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.FacComF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.FecComF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.PedF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.FecPedF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.CliF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.NomCliF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.NomComF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.FacVtaF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.FecVtaF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.FecInsF = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdSerie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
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
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(240, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombre")
        '
        'txtCli
        '
        Me.txtCli.ContextMenu = Me.cmnuCli
        Me.txtCli.Location = New System.Drawing.Point(8, 24)
        Me.txtCli.MaxLength = 5
        Me.txtCli.Name = "txtCli"
        Me.txtCli.Size = New System.Drawing.Size(40, 20)
        Me.txtCli.TabIndex = 0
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
        'txtPrv
        '
        Me.txtPrv.ContextMenu = Me.cmnuPrv
        Me.txtPrv.Location = New System.Drawing.Point(48, 24)
        Me.txtPrv.MaxLength = 5
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(40, 20)
        Me.txtPrv.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Clic derecho para consultar proveedores")
        '
        'cmnuPrv
        '
        Me.cmnuPrv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConPrv})
        '
        'mnuConPrv
        '
        Me.mnuConPrv.Index = 0
        Me.mnuConPrv.Text = "&Consultar proveedores"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Cli"
        Me.ToolTip1.SetToolTip(Me.Label3, "Cliente")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(48, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Prv"
        Me.ToolTip1.SetToolTip(Me.Label1, "Proveedor")
        '
        'cmbRep
        '
        Me.cmbRep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRep.Items.AddRange(New Object() {"Serie", "Insumo", "Proveedor", "Cliente"})
        Me.cmbRep.Location = New System.Drawing.Point(8, 24)
        Me.cmbRep.Name = "cmbRep"
        Me.cmbRep.Size = New System.Drawing.Size(96, 21)
        Me.cmbRep.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbRep, "Tipo de reporte")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Reporte por"
        Me.ToolTip1.SetToolTip(Me.Label8, "Tipo de report")
        '
        'txtSerie
        '
        Me.txtSerie.Location = New System.Drawing.Point(8, 24)
        Me.txtSerie.MaxLength = 60
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.Size = New System.Drawing.Size(144, 20)
        Me.txtSerie.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtSerie, "Nombre")
        '
        'lblTot
        '
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTot.Location = New System.Drawing.Point(16, 606)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(63, 20)
        Me.lblTot.TabIndex = 67
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTot, "Total de series")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(688, 609)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(256, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(240, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por nombe"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdSerie)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(936, 554)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdSerie
        '
        Me.grdSerie.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSerie.CaptionForeColor = System.Drawing.Color.White
        Me.grdSerie.CaptionVisible = False
        Me.grdSerie.DataMember = ""
        Me.grdSerie.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSerie.Location = New System.Drawing.Point(8, 8)
        Me.grdSerie.Name = "grdSerie"
        Me.grdSerie.ReadOnly = True
        Me.grdSerie.Size = New System.Drawing.Size(920, 536)
        Me.grdSerie.TabIndex = 57
        Me.grdSerie.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdSerie
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.SerieF, Me.InsumoF, Me.NomInsF, Me.ProvF, Me.NomProvF, Me.FacComF, Me.FecComF, Me.PedF, Me.FecPedF, Me.CliF, Me.NomCliF, Me.NomComF, Me.FacVtaF, Me.FecVtaF, Me.FecInsF})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabSerie"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'SerieF
        '
        Me.SerieF.Format = ""
        Me.SerieF.FormatInfo = Nothing
        Me.SerieF.HeaderText = "Serie"
        Me.SerieF.MappingName = "aCve"
        Me.SerieF.NullText = ""
        Me.SerieF.ReadOnly = True
        Me.SerieF.Width = 80
        '
        'InsumoF
        '
        Me.InsumoF.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.InsumoF.Format = ""
        Me.InsumoF.FormatInfo = Nothing
        Me.InsumoF.HeaderText = "Insumo"
        Me.InsumoF.MappingName = "aIns"
        Me.InsumoF.NullText = ""
        Me.InsumoF.ReadOnly = True
        Me.InsumoF.Width = 50
        '
        'NomInsF
        '
        Me.NomInsF.Format = ""
        Me.NomInsF.FormatInfo = Nothing
        Me.NomInsF.HeaderText = "Nombre del insumo"
        Me.NomInsF.MappingName = "aNomIns"
        Me.NomInsF.NullText = ""
        Me.NomInsF.ReadOnly = True
        Me.NomInsF.Width = 200
        '
        'ProvF
        '
        Me.ProvF.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.ProvF.Format = ""
        Me.ProvF.FormatInfo = Nothing
        Me.ProvF.HeaderText = "Prv"
        Me.ProvF.MappingName = "aPrv"
        Me.ProvF.NullText = ""
        Me.ProvF.ReadOnly = True
        Me.ProvF.Width = 45
        '
        'NomProvF
        '
        Me.NomProvF.Format = ""
        Me.NomProvF.FormatInfo = Nothing
        Me.NomProvF.HeaderText = "Nombre del proveedor"
        Me.NomProvF.MappingName = "aNomPrv"
        Me.NomProvF.NullText = ""
        Me.NomProvF.ReadOnly = True
        Me.NomProvF.Width = 200
        '
        'FacComF
        '
        Me.FacComF.Format = ""
        Me.FacComF.FormatInfo = Nothing
        Me.FacComF.HeaderText = "Factura"
        Me.FacComF.MappingName = "aFacCom"
        Me.FacComF.NullText = ""
        Me.FacComF.ReadOnly = True
        Me.FacComF.Width = 80
        '
        'FecComF
        '
        Me.FecComF.Format = ""
        Me.FecComF.FormatInfo = Nothing
        Me.FecComF.HeaderText = "Compra"
        Me.FecComF.MappingName = "aFecCom"
        Me.FecComF.NullText = ""
        Me.FecComF.ReadOnly = True
        Me.FecComF.Width = 70
        '
        'PedF
        '
        Me.PedF.Format = ""
        Me.PedF.FormatInfo = Nothing
        Me.PedF.HeaderText = "Pedimento"
        Me.PedF.MappingName = "aPed"
        Me.PedF.NullText = ""
        Me.PedF.ReadOnly = True
        Me.PedF.Width = 95
        '
        'FecPedF
        '
        Me.FecPedF.Format = ""
        Me.FecPedF.FormatInfo = Nothing
        Me.FecPedF.HeaderText = "Fecha"
        Me.FecPedF.MappingName = "aFecPed"
        Me.FecPedF.NullText = ""
        Me.FecPedF.ReadOnly = True
        Me.FecPedF.Width = 70
        '
        'CliF
        '
        Me.CliF.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CliF.Format = ""
        Me.CliF.FormatInfo = Nothing
        Me.CliF.HeaderText = "Cliente"
        Me.CliF.MappingName = "aCli"
        Me.CliF.NullText = ""
        Me.CliF.ReadOnly = True
        Me.CliF.Width = 45
        '
        'NomCliF
        '
        Me.NomCliF.Format = ""
        Me.NomCliF.FormatInfo = Nothing
        Me.NomCliF.HeaderText = "Nombre fiscal"
        Me.NomCliF.MappingName = "aNomCli"
        Me.NomCliF.NullText = ""
        Me.NomCliF.ReadOnly = True
        Me.NomCliF.Width = 200
        '
        'NomComF
        '
        Me.NomComF.Format = ""
        Me.NomComF.FormatInfo = Nothing
        Me.NomComF.HeaderText = "Nombre comercial"
        Me.NomComF.MappingName = "aNomCom"
        Me.NomComF.NullText = ""
        Me.NomComF.ReadOnly = True
        Me.NomComF.Width = 200
        '
        'FacVtaF
        '
        Me.FacVtaF.Format = ""
        Me.FacVtaF.FormatInfo = Nothing
        Me.FacVtaF.HeaderText = "  Factura"
        Me.FacVtaF.MappingName = "aFacVta"
        Me.FacVtaF.NullText = ""
        Me.FacVtaF.ReadOnly = True
        Me.FacVtaF.Width = 80
        '
        'FecVtaF
        '
        Me.FecVtaF.Format = ""
        Me.FecVtaF.FormatInfo = Nothing
        Me.FecVtaF.HeaderText = "Venta"
        Me.FecVtaF.MappingName = "aFecVta"
        Me.FecVtaF.NullText = ""
        Me.FecVtaF.ReadOnly = True
        Me.FecVtaF.Width = 70
        '
        'FecInsF
        '
        Me.FecInsF.Format = ""
        Me.FecInsF.FormatInfo = Nothing
        Me.FecInsF.HeaderText = "Instalación"
        Me.FecInsF.MappingName = "aFecIns"
        Me.FecInsF.NullText = ""
        Me.FecInsF.ReadOnly = True
        Me.FecInsF.Width = 70
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtPrv)
        Me.GroupBox3.Controls.Add(Me.txtCli)
        Me.GroupBox3.Location = New System.Drawing.Point(424, 609)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(104, 48)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.cmbRep)
        Me.GroupBox4.Location = New System.Drawing.Point(304, 609)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(112, 48)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.txtSerie)
        Me.GroupBox5.Location = New System.Drawing.Point(528, 609)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(160, 48)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Búsqueda por serie"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.InsertarToolStripButton, Me.ToolStripSeparator4})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(950, 44)
        Me.ToolStrip1.TabIndex = 197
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
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 635)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 207
        Me.PicLogo.TabStop = False
        '
        'frmFac_ConsultarSeries
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(950, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lblTot)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ConsultarSeries"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Consultar Series"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdSerie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
