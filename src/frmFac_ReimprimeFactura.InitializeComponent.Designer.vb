Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Xml
Imports Microsoft.Win32

Partial Public Class frmFac_ReimprimeFactura
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_ReimprimeFactura))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblPrv = New System.Windows.Forms.Label
        Me.lblAlm = New System.Windows.Forms.Label
        Me.chkIva = New System.Windows.Forms.CheckBox
        Me.radD = New System.Windows.Forms.RadioButton
        Me.radP = New System.Windows.Forms.RadioButton
        Me.lblIva = New System.Windows.Forms.Label
        Me.lblPorIva = New System.Windows.Forms.Label
        Me.lblDom = New System.Windows.Forms.Label
        Me.lblCiu = New System.Windows.Forms.Label
        Me.grdCdx = New clase_DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.InsumoX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.NombreX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.CantidadX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.UnidadX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.UnitarioX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.ExtensionX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.TablaIvaX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.txtAlm = New System.Windows.Forms.Label
        Me.txtFac = New System.Windows.Forms.Label
        Me.txtPrv = New System.Windows.Forms.Label
        Me.txtTabIva = New System.Windows.Forms.Label
        Me.txtTca = New System.Windows.Forms.Label
        Me.cmbTip = New System.Windows.Forms.Label
        Me.txtPed = New System.Windows.Forms.Label
        Me.txtAdu = New System.Windows.Forms.Label
        Me.dtpFec = New System.Windows.Forms.Label
        Me.dtpFei = New System.Windows.Forms.Label
        Me.txtIva = New System.Windows.Forms.Label
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtFactura = New System.Windows.Forms.TextBox
        Me.lblPol = New System.Windows.Forms.Label
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.lblDoc = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.picPdf = New System.Windows.Forms.PictureBox
        Me.lblMes = New System.Windows.Forms.Label
        Me.cmbMes = New System.Windows.Forms.ComboBox
        Me.chkXml = New System.Windows.Forms.CheckBox
        Me.chkNoImp = New System.Windows.Forms.CheckBox
        Me.lblRetIva = New System.Windows.Forms.Label
        Me.lblRetIvaTit = New System.Windows.Forms.Label
        Me.lblRetIsr = New System.Windows.Forms.Label
        Me.lblRetIsrTit = New System.Windows.Forms.Label
        Me.lblTotalTit = New System.Windows.Forms.Label
        Me.LblIvaTit = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblFac = New System.Windows.Forms.Label
        Me.cmnuAlm = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.mnuAltAlm = New System.Windows.Forms.MenuItem
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.mnuAltIva = New System.Windows.Forms.MenuItem
        Me.cmnuCom = New System.Windows.Forms.ContextMenu
        Me.mnuConCom = New System.Windows.Forms.MenuItem
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu
        Me.mncPrv = New System.Windows.Forms.MenuItem
        Me.mnuAltPrv = New System.Windows.Forms.MenuItem
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.fraIsr = New System.Windows.Forms.GroupBox
        Me.fraIva = New System.Windows.Forms.GroupBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.lblTot = New System.Windows.Forms.Label
        Me.lblSub = New System.Windows.Forms.Label
        Me.lblMon = New System.Windows.Forms.Label
        Me.lblTit = New System.Windows.Forms.Label
        Me.grdInf = New clase_DataGrid
        Me.PicFacEle = New System.Windows.Forms.PictureBox
        Me.lblImporteTexto = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.fraMon = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.grdDoc = New clase_DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.FechaX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.FacturaX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.NumeroX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.NombreClienteX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.SubTotalX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.IvaX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.TotalX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.CalcularToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ExhibirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ConsultarPdfToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.InformeToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.InsertarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPdf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.fraIsr.SuspendLayout()
        Me.fraIva.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.grdInf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFacEle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMon.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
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
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "")
        Me.imlToolBar.Images.SetKeyName(17, "")
        Me.imlToolBar.Images.SetKeyName(18, "")
        Me.imlToolBar.Images.SetKeyName(19, "")
        Me.imlToolBar.Images.SetKeyName(20, "")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'lblPrv
        '
        Me.lblPrv.AutoSize = True
        Me.lblPrv.Location = New System.Drawing.Point(128, 42)
        Me.lblPrv.Name = "lblPrv"
        Me.lblPrv.Size = New System.Drawing.Size(104, 13)
        Me.lblPrv.TabIndex = 19
        Me.lblPrv.Text = "EMPRESA EJEMPLO"
        Me.lblPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPrv, "Nombre del proveedor")
        '
        'lblAlm
        '
        Me.lblAlm.Location = New System.Drawing.Point(120, 16)
        Me.lblAlm.Name = "lblAlm"
        Me.lblAlm.Size = New System.Drawing.Size(224, 20)
        Me.lblAlm.TabIndex = 15
        Me.lblAlm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAlm, "Nombre del almacen")
        '
        'chkIva
        '
        Me.chkIva.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkIva.Location = New System.Drawing.Point(552, 39)
        Me.chkIva.Name = "chkIva"
        Me.chkIva.Size = New System.Drawing.Size(16, 33)
        Me.chkIva.TabIndex = 40
        Me.chkIva.TabStop = False
        Me.chkIva.Text = "S"
        Me.chkIva.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.lblIva.Location = New System.Drawing.Point(600, 56)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(48, 20)
        Me.lblIva.TabIndex = 41
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'lblPorIva
        '
        Me.lblPorIva.Location = New System.Drawing.Point(237, 328)
        Me.lblPorIva.Name = "lblPorIva"
        Me.lblPorIva.Size = New System.Drawing.Size(21, 20)
        Me.lblPorIva.TabIndex = 38
        Me.lblPorIva.Text = "16.00"
        Me.lblPorIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPorIva, "Porcentaje de iva")
        Me.lblPorIva.Visible = False
        '
        'lblDom
        '
        Me.lblDom.AutoSize = True
        Me.lblDom.Location = New System.Drawing.Point(128, 58)
        Me.lblDom.Name = "lblDom"
        Me.lblDom.Size = New System.Drawing.Size(66, 13)
        Me.lblDom.TabIndex = 61
        Me.lblDom.Text = "DIRECCION"
        Me.lblDom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDom, "Domicilio")
        '
        'lblCiu
        '
        Me.lblCiu.AutoSize = True
        Me.lblCiu.Location = New System.Drawing.Point(128, 74)
        Me.lblCiu.Name = "lblCiu"
        Me.lblCiu.Size = New System.Drawing.Size(56, 13)
        Me.lblCiu.TabIndex = 62
        Me.lblCiu.Text = "MEXICALI"
        Me.lblCiu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiu, "Ciudad")
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 120)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(792, 201)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.InsumoX, Me.NombreX, Me.CantidadX, Me.UnidadX, Me.UnitarioX, Me.ExtensionX, Me.TablaIvaX})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabCdxIns"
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
        Me.InsumoX.Width = 50
        '
        'NombreX
        '
        Me.NombreX.Format = ""
        Me.NombreX.FormatInfo = Nothing
        Me.NombreX.HeaderText = "Descripción del insumo"
        Me.NombreX.MappingName = "aTxt"
        Me.NombreX.NullText = ""
        Me.NombreX.ReadOnly = True
        Me.NombreX.Width = 283
        '
        'CantidadX
        '
        Me.CantidadX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CantidadX.Format = "##0.0000"
        Me.CantidadX.FormatInfo = Nothing
        Me.CantidadX.HeaderText = "Cantidad  ."
        Me.CantidadX.MappingName = "aCan"
        Me.CantidadX.NullText = ""
        Me.CantidadX.ReadOnly = True
        Me.CantidadX.Width = 105
        '
        'UnidadX
        '
        Me.UnidadX.Format = ""
        Me.UnidadX.FormatInfo = Nothing
        Me.UnidadX.HeaderText = " Unidad"
        Me.UnidadX.MappingName = "aUco"
        Me.UnidadX.NullText = ""
        Me.UnidadX.ReadOnly = True
        Me.UnidadX.Width = 64
        '
        'UnitarioX
        '
        Me.UnitarioX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.UnitarioX.Format = "#,##0.0000"
        Me.UnitarioX.FormatInfo = Nothing
        Me.UnitarioX.HeaderText = "Unitario  ."
        Me.UnitarioX.MappingName = "aUni"
        Me.UnitarioX.NullText = ""
        Me.UnitarioX.ReadOnly = True
        Me.UnitarioX.Width = 105
        '
        'ExtensionX
        '
        Me.ExtensionX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExtensionX.Format = "#,##0.0000"
        Me.ExtensionX.FormatInfo = Nothing
        Me.ExtensionX.HeaderText = "Extensión  ."
        Me.ExtensionX.MappingName = "aExt"
        Me.ExtensionX.NullText = ""
        Me.ExtensionX.ReadOnly = True
        Me.ExtensionX.Width = 105
        '
        'TablaIvaX
        '
        Me.TablaIvaX.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TablaIvaX.Format = ""
        Me.TablaIvaX.FormatInfo = Nothing
        Me.TablaIvaX.HeaderText = "I"
        Me.TablaIvaX.MappingName = "aTiv"
        Me.TablaIvaX.NullText = ""
        Me.TablaIvaX.ReadOnly = True
        Me.TablaIvaX.Width = 24
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(358, 383)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 99
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'txtAlm
        '
        Me.txtAlm.Location = New System.Drawing.Point(72, 16)
        Me.txtAlm.Name = "txtAlm"
        Me.txtAlm.Size = New System.Drawing.Size(32, 20)
        Me.txtAlm.TabIndex = 65
        Me.txtAlm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtAlm, "Almacen")
        '
        'txtFac
        '
        Me.txtFac.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFac.ForeColor = System.Drawing.Color.Blue
        Me.txtFac.Location = New System.Drawing.Point(680, 16)
        Me.txtFac.Name = "txtFac"
        Me.txtFac.Size = New System.Drawing.Size(120, 20)
        Me.txtFac.TabIndex = 66
        Me.txtFac.Text = "00000000"
        Me.txtFac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtFac, "Factura")
        '
        'txtPrv
        '
        Me.txtPrv.Location = New System.Drawing.Point(72, 40)
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(40, 20)
        Me.txtPrv.TabIndex = 67
        Me.txtPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Proveedor")
        '
        'txtTabIva
        '
        Me.txtTabIva.Location = New System.Drawing.Point(584, 56)
        Me.txtTabIva.Name = "txtTabIva"
        Me.txtTabIva.Size = New System.Drawing.Size(16, 20)
        Me.txtTabIva.TabIndex = 68
        Me.txtTabIva.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtTabIva, "Tabla de iva")
        '
        'txtTca
        '
        Me.txtTca.Location = New System.Drawing.Point(664, 56)
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(72, 20)
        Me.txtTca.TabIndex = 69
        Me.txtTca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtTca, "Tipo de cambio")
        '
        'cmbTip
        '
        Me.cmbTip.Location = New System.Drawing.Point(736, 56)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(64, 20)
        Me.cmbTip.TabIndex = 70
        Me.cmbTip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de movimiento: Compra, Entrada.")
        '
        'txtPed
        '
        Me.txtPed.Location = New System.Drawing.Point(480, 96)
        Me.txtPed.Name = "txtPed"
        Me.txtPed.Size = New System.Drawing.Size(112, 20)
        Me.txtPed.TabIndex = 71
        Me.txtPed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtPed, "Pedimento de importación")
        '
        'txtAdu
        '
        Me.txtAdu.Location = New System.Drawing.Point(680, 96)
        Me.txtAdu.Name = "txtAdu"
        Me.txtAdu.Size = New System.Drawing.Size(120, 20)
        Me.txtAdu.TabIndex = 72
        Me.txtAdu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtAdu, "Aduana de importación")
        '
        'dtpFec
        '
        Me.dtpFec.Location = New System.Drawing.Point(480, 16)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 73
        Me.dtpFec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de vigencia. ")
        '
        'dtpFei
        '
        Me.dtpFei.Location = New System.Drawing.Point(592, 96)
        Me.dtpFei.Name = "dtpFei"
        Me.dtpFei.Size = New System.Drawing.Size(88, 20)
        Me.dtpFei.TabIndex = 74
        Me.dtpFei.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.dtpFei, "Fecha de impotación.")
        '
        'txtIva
        '
        Me.txtIva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIva.Location = New System.Drawing.Point(85, 24)
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Size = New System.Drawing.Size(80, 20)
        Me.txtIva.TabIndex = 100
        Me.txtIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtIva, "Iva")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(136, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombre")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 72
        Me.Label13.Text = "Documento"
        Me.ToolTip1.SetToolTip(Me.Label13, "Tipo de documento")
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Items.AddRange(New Object() {"Facturas", "Nota crédito", "Nota venta", "Todo"})
        Me.cmbTipo.Location = New System.Drawing.Point(8, 24)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(80, 21)
        Me.cmbTipo.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbTipo, "Tipo de documento")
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
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 16)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Factura"
        Me.ToolTip1.SetToolTip(Me.Label21, "Búsqueda por número de factura")
        '
        'txtFactura
        '
        Me.txtFactura.Location = New System.Drawing.Point(8, 24)
        Me.txtFactura.MaxLength = 60
        Me.txtFactura.Name = "txtFactura"
        Me.txtFactura.Size = New System.Drawing.Size(80, 20)
        Me.txtFactura.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtFactura, "Número de factura")
        '
        'lblPol
        '
        Me.lblPol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPol.Location = New System.Drawing.Point(200, 358)
        Me.lblPol.Name = "lblPol"
        Me.lblPol.Size = New System.Drawing.Size(128, 16)
        Me.lblPol.TabIndex = 101
        Me.lblPol.Text = "PD01000001"
        Me.ToolTip1.SetToolTip(Me.lblPol, "Póliza")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(822, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'lblDoc
        '
        Me.lblDoc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDoc.Location = New System.Drawing.Point(9, 327)
        Me.lblDoc.Name = "lblDoc"
        Me.lblDoc.Size = New System.Drawing.Size(32, 16)
        Me.lblDoc.TabIndex = 130
        Me.lblDoc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblDoc, "Número de facturas")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(49, 327)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 129
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de insumos en la factura")
        '
        'picPdf
        '
        Me.picPdf.Image = CType(resources.GetObject("picPdf.Image"), System.Drawing.Image)
        Me.picPdf.Location = New System.Drawing.Point(296, 380)
        Me.picPdf.Name = "picPdf"
        Me.picPdf.Size = New System.Drawing.Size(32, 24)
        Me.picPdf.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPdf.TabIndex = 132
        Me.picPdf.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picPdf, "Crear archivo Pdf ")
        Me.picPdf.Visible = False
        '
        'lblMes
        '
        Me.lblMes.Location = New System.Drawing.Point(144, 8)
        Me.lblMes.Name = "lblMes"
        Me.lblMes.Size = New System.Drawing.Size(40, 16)
        Me.lblMes.TabIndex = 133
        Me.lblMes.Text = "Mes"
        Me.ToolTip1.SetToolTip(Me.lblMes, "Mes.  Informe mensual de comprobantes emitidos")
        Me.lblMes.Visible = False
        '
        'cmbMes
        '
        Me.cmbMes.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.cmbMes.Location = New System.Drawing.Point(144, 24)
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Size = New System.Drawing.Size(40, 21)
        Me.cmbMes.TabIndex = 132
        Me.ToolTip1.SetToolTip(Me.cmbMes, "Mes.  Informe mensual de comprobantes emitidos")
        Me.cmbMes.Visible = False
        '
        'chkXml
        '
        Me.chkXml.Location = New System.Drawing.Point(87, 327)
        Me.chkXml.Name = "chkXml"
        Me.chkXml.Size = New System.Drawing.Size(16, 16)
        Me.chkXml.TabIndex = 135
        Me.chkXml.TabStop = False
        Me.ToolTip1.SetToolTip(Me.chkXml, "Crear XML.  Solo en CFD.")
        '
        'chkNoImp
        '
        Me.chkNoImp.Location = New System.Drawing.Point(109, 327)
        Me.chkNoImp.Name = "chkNoImp"
        Me.chkNoImp.Size = New System.Drawing.Size(16, 16)
        Me.chkNoImp.TabIndex = 136
        Me.chkNoImp.TabStop = False
        Me.ToolTip1.SetToolTip(Me.chkNoImp, "No imprimir.  Solo exhibir en pantalla.")
        '
        'lblRetIva
        '
        Me.lblRetIva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRetIva.Location = New System.Drawing.Point(5, 24)
        Me.lblRetIva.Name = "lblRetIva"
        Me.lblRetIva.Size = New System.Drawing.Size(80, 20)
        Me.lblRetIva.TabIndex = 169
        Me.lblRetIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblRetIva, "Retención  IVA")
        '
        'lblRetIvaTit
        '
        Me.lblRetIvaTit.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRetIvaTit.Location = New System.Drawing.Point(5, 8)
        Me.lblRetIvaTit.Name = "lblRetIvaTit"
        Me.lblRetIvaTit.Size = New System.Drawing.Size(80, 16)
        Me.lblRetIvaTit.TabIndex = 167
        Me.lblRetIvaTit.Text = "Retención  IVA"
        Me.lblRetIvaTit.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblRetIvaTit, "Retención  IVA")
        '
        'lblRetIsr
        '
        Me.lblRetIsr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRetIsr.Location = New System.Drawing.Point(6, 24)
        Me.lblRetIsr.Name = "lblRetIsr"
        Me.lblRetIsr.Size = New System.Drawing.Size(80, 20)
        Me.lblRetIsr.TabIndex = 168
        Me.lblRetIsr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblRetIsr, "Retención ISR")
        '
        'lblRetIsrTit
        '
        Me.lblRetIsrTit.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRetIsrTit.Location = New System.Drawing.Point(6, 8)
        Me.lblRetIsrTit.Name = "lblRetIsrTit"
        Me.lblRetIsrTit.Size = New System.Drawing.Size(80, 16)
        Me.lblRetIsrTit.TabIndex = 166
        Me.lblRetIsrTit.Text = "Retención ISR"
        Me.lblRetIsrTit.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblRetIsrTit, "Retención ISR")
        '
        'lblTotalTit
        '
        Me.lblTotalTit.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalTit.Location = New System.Drawing.Point(165, 8)
        Me.lblTotalTit.Name = "lblTotalTit"
        Me.lblTotalTit.Size = New System.Drawing.Size(80, 16)
        Me.lblTotalTit.TabIndex = 165
        Me.lblTotalTit.Text = "Total"
        Me.lblTotalTit.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblTotalTit, "Tipo de documento")
        '
        'LblIvaTit
        '
        Me.LblIvaTit.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIvaTit.Location = New System.Drawing.Point(85, 8)
        Me.LblIvaTit.Name = "LblIvaTit"
        Me.LblIvaTit.Size = New System.Drawing.Size(80, 16)
        Me.LblIvaTit.TabIndex = 164
        Me.LblIvaTit.Text = "Iva"
        Me.LblIvaTit.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.LblIvaTit, "Tipo de documento")
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 172
        Me.Label2.Text = "SubTotal"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label2, "Retención  IVA")
        '
        'lblFac
        '
        Me.lblFac.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFac.ForeColor = System.Drawing.Color.Blue
        Me.lblFac.Location = New System.Drawing.Point(528, 377)
        Me.lblFac.Name = "lblFac"
        Me.lblFac.Size = New System.Drawing.Size(245, 11)
        Me.lblFac.TabIndex = 173
        Me.lblFac.Text = "RECIBO DE ARRENDAMIENTO"
        Me.lblFac.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblFac, "Tipo de Factura")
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
        'cmnuCom
        '
        Me.cmnuCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCom})
        '
        'mnuConCom
        '
        Me.mnuConCom.Index = 0
        Me.mnuConCom.Text = "Consultar facturas"
        '
        'cmnuPrv
        '
        Me.cmnuPrv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncPrv, Me.mnuAltPrv})
        '
        'mncPrv
        '
        Me.mncPrv.Index = 0
        Me.mncPrv.Text = "Consultar proveedores"
        '
        'mnuAltPrv
        '
        Me.mnuAltPrv.Index = 1
        Me.mnuAltPrv.Text = "&Alta de proveedores"
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PicLogo)
        Me.GroupBox1.Controls.Add(Me.lblFac)
        Me.GroupBox1.Controls.Add(Me.fraIsr)
        Me.GroupBox1.Controls.Add(Me.fraIva)
        Me.GroupBox1.Controls.Add(Me.GroupBox9)
        Me.GroupBox1.Controls.Add(Me.chkNoImp)
        Me.GroupBox1.Controls.Add(Me.lblMon)
        Me.GroupBox1.Controls.Add(Me.chkXml)
        Me.GroupBox1.Controls.Add(Me.lblTit)
        Me.GroupBox1.Controls.Add(Me.grdInf)
        Me.GroupBox1.Controls.Add(Me.picPdf)
        Me.GroupBox1.Controls.Add(Me.lblPorIva)
        Me.GroupBox1.Controls.Add(Me.PicFacEle)
        Me.GroupBox1.Controls.Add(Me.lblDoc)
        Me.GroupBox1.Controls.Add(Me.lblReg)
        Me.GroupBox1.Controls.Add(Me.lblPol)
        Me.GroupBox1.Controls.Add(Me.lblImporteTexto)
        Me.GroupBox1.Controls.Add(Me.dtpFei)
        Me.GroupBox1.Controls.Add(Me.dtpFec)
        Me.GroupBox1.Controls.Add(Me.txtAdu)
        Me.GroupBox1.Controls.Add(Me.txtPed)
        Me.GroupBox1.Controls.Add(Me.cmbTip)
        Me.GroupBox1.Controls.Add(Me.txtTca)
        Me.GroupBox1.Controls.Add(Me.txtTabIva)
        Me.GroupBox1.Controls.Add(Me.txtPrv)
        Me.GroupBox1.Controls.Add(Me.txtFac)
        Me.GroupBox1.Controls.Add(Me.txtAlm)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblAlm)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.lblIva)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.chkIva)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.fraMon)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.lblPrv)
        Me.GroupBox1.Controls.Add(Me.lblDom)
        Me.GroupBox1.Controls.Add(Me.lblCiu)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Controls.Add(Me.lblNomMes)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 236)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(808, 410)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'fraIsr
        '
        Me.fraIsr.Controls.Add(Me.lblRetIsr)
        Me.fraIsr.Controls.Add(Me.lblRetIsrTit)
        Me.fraIsr.Location = New System.Drawing.Point(344, 327)
        Me.fraIsr.Name = "fraIsr"
        Me.fraIsr.Size = New System.Drawing.Size(91, 47)
        Me.fraIsr.TabIndex = 172
        Me.fraIsr.TabStop = False
        '
        'fraIva
        '
        Me.fraIva.Controls.Add(Me.lblRetIva)
        Me.fraIva.Controls.Add(Me.lblRetIvaTit)
        Me.fraIva.Location = New System.Drawing.Point(436, 327)
        Me.fraIva.Name = "fraIva"
        Me.fraIva.Size = New System.Drawing.Size(91, 47)
        Me.fraIva.TabIndex = 171
        Me.fraIva.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label2)
        Me.GroupBox9.Controls.Add(Me.lblTot)
        Me.GroupBox9.Controls.Add(Me.lblTotalTit)
        Me.GroupBox9.Controls.Add(Me.LblIvaTit)
        Me.GroupBox9.Controls.Add(Me.lblSub)
        Me.GroupBox9.Controls.Add(Me.txtIva)
        Me.GroupBox9.Location = New System.Drawing.Point(528, 327)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(272, 47)
        Me.GroupBox9.TabIndex = 170
        Me.GroupBox9.TabStop = False
        '
        'lblTot
        '
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTot.Location = New System.Drawing.Point(165, 24)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(80, 20)
        Me.lblTot.TabIndex = 38
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSub
        '
        Me.lblSub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSub.Location = New System.Drawing.Point(5, 24)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(80, 20)
        Me.lblSub.TabIndex = 36
        Me.lblSub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMon
        '
        Me.lblMon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMon.Location = New System.Drawing.Point(204, 328)
        Me.lblMon.Name = "lblMon"
        Me.lblMon.Size = New System.Drawing.Size(27, 16)
        Me.lblMon.TabIndex = 36
        Me.lblMon.Text = "Pesos"
        Me.lblMon.Visible = False
        '
        'lblTit
        '
        Me.lblTit.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTit.Location = New System.Drawing.Point(587, 14)
        Me.lblTit.Name = "lblTit"
        Me.lblTit.Size = New System.Drawing.Size(93, 24)
        Me.lblTit.TabIndex = 134
        Me.lblTit.Text = "Factura"
        Me.lblTit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdInf
        '
        Me.grdInf.DataMember = ""
        Me.grdInf.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdInf.Location = New System.Drawing.Point(131, 327)
        Me.grdInf.Name = "grdInf"
        Me.grdInf.Size = New System.Drawing.Size(24, 24)
        Me.grdInf.TabIndex = 133
        Me.grdInf.Visible = False
        '
        'PicFacEle
        '
        Me.PicFacEle.Image = CType(resources.GetObject("PicFacEle.Image"), System.Drawing.Image)
        Me.PicFacEle.Location = New System.Drawing.Point(160, 380)
        Me.PicFacEle.Name = "PicFacEle"
        Me.PicFacEle.Size = New System.Drawing.Size(136, 24)
        Me.PicFacEle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFacEle.TabIndex = 131
        Me.PicFacEle.TabStop = False
        Me.PicFacEle.Visible = False
        '
        'lblImporteTexto
        '
        Me.lblImporteTexto.Location = New System.Drawing.Point(161, 327)
        Me.lblImporteTexto.Name = "lblImporteTexto"
        Me.lblImporteTexto.Size = New System.Drawing.Size(37, 24)
        Me.lblImporteTexto.TabIndex = 100
        Me.lblImporteTexto.Text = "CIEN PESOS 00/100"
        Me.lblImporteTexto.Visible = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Almacen"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(584, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Tabla de iva"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(648, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 20)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "%"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(664, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Tipo cambio"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraMon
        '
        Me.fraMon.Controls.Add(Me.radD)
        Me.fraMon.Controls.Add(Me.radP)
        Me.fraMon.Location = New System.Drawing.Point(480, 32)
        Me.fraMon.Name = "fraMon"
        Me.fraMon.Size = New System.Drawing.Size(48, 48)
        Me.fraMon.TabIndex = 5
        Me.fraMon.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(736, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Tipo"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(440, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 20)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Fecha"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Cliente"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(480, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 16)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Pedimento"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(592, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Fecha"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(680, 80)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 16)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Aduana"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(120, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(336, 56)
        Me.Label18.TabIndex = 63
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox8)
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.grdDoc)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(808, 190)
        Me.GroupBox2.TabIndex = 100
        Me.GroupBox2.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label21)
        Me.GroupBox8.Controls.Add(Me.txtFactura)
        Me.GroupBox8.Location = New System.Drawing.Point(608, 56)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox8.TabIndex = 74
        Me.GroupBox8.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox7.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Location = New System.Drawing.Point(608, 104)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(192, 48)
        Me.GroupBox7.TabIndex = 72
        Me.GroupBox7.TabStop = False
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 16)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "De fecha"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(96, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 70
        Me.Label17.Text = "A fecha"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.cmbTipo)
        Me.GroupBox6.Location = New System.Drawing.Point(704, 56)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblMes)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.txtNombre)
        Me.GroupBox5.Controls.Add(Me.cmbMes)
        Me.GroupBox5.Location = New System.Drawing.Point(608, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(192, 48)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(136, 16)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Búsqueda por nombre"
        '
        'grdDoc
        '
        Me.grdDoc.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDoc.CaptionForeColor = System.Drawing.Color.White
        Me.grdDoc.CaptionText = "Facturas"
        Me.grdDoc.CaptionVisible = False
        Me.grdDoc.DataMember = ""
        Me.grdDoc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDoc.Location = New System.Drawing.Point(8, 8)
        Me.grdDoc.Name = "grdDoc"
        Me.grdDoc.ReadOnly = True
        Me.grdDoc.Size = New System.Drawing.Size(600, 176)
        Me.grdDoc.TabIndex = 0
        Me.grdDoc.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdDoc
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.FechaX, Me.FacturaX, Me.NumeroX, Me.NombreClienteX, Me.SubTotalX, Me.IvaX, Me.TotalX})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "tabDoc"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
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
        'NombreClienteX
        '
        Me.NombreClienteX.Format = ""
        Me.NombreClienteX.FormatInfo = Nothing
        Me.NombreClienteX.HeaderText = "Nombre del cliente"
        Me.NombreClienteX.MappingName = "aNom"
        Me.NombreClienteX.NullText = ""
        Me.NombreClienteX.ReadOnly = True
        Me.NombreClienteX.Width = 298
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
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(9, 388)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 249
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.InsertarToolStripButton1, Me.ImprimirToolStripButton, Me.ToolStripSeparator4, Me.CalcularToolStripButton, Me.ConsultarPdfToolStripButton, Me.InformeToolStripButton1, Me.ExhibirToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(822, 44)
        Me.ToolStrip1.TabIndex = 161
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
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
        'ExhibirToolStripButton
        '
        Me.ExhibirToolStripButton.Image = CType(resources.GetObject("ExhibirToolStripButton.Image"), System.Drawing.Image)
        Me.ExhibirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExhibirToolStripButton.Name = "ExhibirToolStripButton"
        Me.ExhibirToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.ExhibirToolStripButton.Text = "&Exhibir"
        Me.ExhibirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ExhibirToolStripButton.ToolTipText = "Exhibir archivo Txt (Informe Mensual)"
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'ConsultarPdfToolStripButton
        '
        Me.ConsultarPdfToolStripButton.Image = CType(resources.GetObject("ConsultarPdfToolStripButton.Image"), System.Drawing.Image)
        Me.ConsultarPdfToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConsultarPdfToolStripButton.Name = "ConsultarPdfToolStripButton"
        Me.ConsultarPdfToolStripButton.Size = New System.Drawing.Size(62, 41)
        Me.ConsultarPdfToolStripButton.Text = "&Consultar"
        Me.ConsultarPdfToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConsultarPdfToolStripButton.ToolTipText = "Consultar recibos electrónicos de pago Pdf"
        '
        'InformeToolStripButton1
        '
        Me.InformeToolStripButton1.Image = CType(resources.GetObject("InformeToolStripButton1.Image"), System.Drawing.Image)
        Me.InformeToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InformeToolStripButton1.Name = "InformeToolStripButton1"
        Me.InformeToolStripButton1.Size = New System.Drawing.Size(53, 41)
        Me.InformeToolStripButton1.Text = "&Informe"
        Me.InformeToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.InformeToolStripButton1.ToolTipText = "Imprimir Informe Mensual de Comprobantes Emitidos"
        '
        'InsertarToolStripButton1
        '
        Me.InsertarToolStripButton1.Image = CType(resources.GetObject("InsertarToolStripButton1.Image"), System.Drawing.Image)
        Me.InsertarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InsertarToolStripButton1.Name = "InsertarToolStripButton1"
        Me.InsertarToolStripButton1.Size = New System.Drawing.Size(50, 41)
        Me.InsertarToolStripButton1.Text = "&Insertar"
        Me.InsertarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 44)
        '
        'frmFac_ReimprimeFactura
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(822, 668)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ReimprimeFactura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Consultar Facturas"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPdf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fraIsr.ResumeLayout(False)
        Me.fraIva.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.grdInf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFacEle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMon.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
