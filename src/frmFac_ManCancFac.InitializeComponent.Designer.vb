#Region "Imports"
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Mail
Imports System.Data.OleDb
Imports ImgPDF417
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
#End Region

Partial Public Class frmFac_ManCancFac
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_ManCancFac))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblPrv = New System.Windows.Forms.Label()
        Me.lblAlm = New System.Windows.Forms.Label()
        Me.chkIva = New System.Windows.Forms.CheckBox()
        Me.radD = New System.Windows.Forms.RadioButton()
        Me.radP = New System.Windows.Forms.RadioButton()
        Me.lblIva = New System.Windows.Forms.Label()
        Me.lblPorIva = New System.Windows.Forms.Label()
        Me.lblDom = New System.Windows.Forms.Label()
        Me.lblCiu = New System.Windows.Forms.Label()
        Me.grdCdx = New clase_DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Ins = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Nomb = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Cant = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Unid = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Unit = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Exst = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.TabIva = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.txtAlm = New System.Windows.Forms.Label()
        Me.txtFac = New System.Windows.Forms.Label()
        Me.txtPrv = New System.Windows.Forms.Label()
        Me.txtTabIva = New System.Windows.Forms.Label()
        Me.txtTca = New System.Windows.Forms.Label()
        Me.cmbTip = New System.Windows.Forms.Label()
        Me.txtPed = New System.Windows.Forms.Label()
        Me.txtAdu = New System.Windows.Forms.Label()
        Me.dtpFec = New System.Windows.Forms.Label()
        Me.dtpFei = New System.Windows.Forms.Label()
        Me.txtIva = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtFactura = New System.Windows.Forms.TextBox()
        Me.lblPol = New System.Windows.Forms.Label()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblNumFac = New System.Windows.Forms.Label()
        Me.PicFacEle = New System.Windows.Forms.PictureBox()
        Me.lblDemo = New System.Windows.Forms.Label()
        Me.lblCertSat = New System.Windows.Forms.Label()
        Me.lblUuid = New System.Windows.Forms.Label()
        Me.lblMsgBD = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblFacAnoAnt = New System.Windows.Forms.Label()
        Me.cmsConFacAnoAnt = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarFacturasAñoAnteriorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblRetIsr = New System.Windows.Forms.Label()
        Me.lblRetIsrTit = New System.Windows.Forms.Label()
        Me.lblRetIva = New System.Windows.Forms.Label()
        Me.lblRetIvaTit = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblTotalTit = New System.Windows.Forms.Label()
        Me.LblIvaTit = New System.Windows.Forms.Label()
        Me.lblFac = New System.Windows.Forms.Label()
        Me.cmbTipRel = New System.Windows.Forms.ComboBox()
        Me.txtFacCxc = New System.Windows.Forms.TextBox()
        Me.cmnuAlm = New System.Windows.Forms.ContextMenu()
        Me.mnuConAlm = New System.Windows.Forms.MenuItem()
        Me.mnuAltAlm = New System.Windows.Forms.MenuItem()
        Me.cmnuIva = New System.Windows.Forms.ContextMenu()
        Me.mnuConIva = New System.Windows.Forms.MenuItem()
        Me.mnuAltIva = New System.Windows.Forms.MenuItem()
        Me.cmnuCom = New System.Windows.Forms.ContextMenu()
        Me.mnuConCom = New System.Windows.Forms.MenuItem()
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu()
        Me.mncPrv = New System.Windows.Forms.MenuItem()
        Me.mnuAltPrv = New System.Windows.Forms.MenuItem()
        Me.cmnuIns = New System.Windows.Forms.ContextMenu()
        Me.mnuConIns = New System.Windows.Forms.MenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.fraIsr = New System.Windows.Forms.GroupBox()
        Me.fraIva = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.lblTot = New System.Windows.Forms.Label()
        Me.lblSub = New System.Windows.Forms.Label()
        Me.cmbMetPag = New System.Windows.Forms.ComboBox()
        Me.lblMon = New System.Windows.Forms.Label()
        Me.lblImporteTexto = New System.Windows.Forms.Label()
        Me.cmbForPag = New System.Windows.Forms.ComboBox()
        Me.cmbRegFis = New System.Windows.Forms.ComboBox()
        Me.lblTit = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.fraMon = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.grdDoc = New clase_DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.Fec = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Fac = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Num = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Nom = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Subt = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.IvaZ = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Tot = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CalcularToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelarFacturaToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.InternetToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ConsultarPdfStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CancelarreciboToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFacEle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConFacAnoAnt.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.fraIsr.SuspendLayout()
        Me.fraIva.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.fraMon.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "pdf_review.gif")
        Me.imlToolBar.Images.SetKeyName(17, "Internet.bmp")
        Me.imlToolBar.Images.SetKeyName(18, "Cfdi.jpg")
        Me.imlToolBar.Images.SetKeyName(19, "Update.png")
        Me.imlToolBar.Images.SetKeyName(20, "Factura.jpg")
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
        Me.chkIva.Location = New System.Drawing.Point(551, 56)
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
        Me.lblIva.Location = New System.Drawing.Point(600, 56)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(48, 20)
        Me.lblIva.TabIndex = 41
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'lblPorIva
        '
        Me.lblPorIva.Location = New System.Drawing.Point(54, 304)
        Me.lblPorIva.Name = "lblPorIva"
        Me.lblPorIva.Size = New System.Drawing.Size(35, 20)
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
        Me.grdCdx.CaptionText = "MOVIMIENTOS"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 120)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(792, 181)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Ins, Me.Nomb, Me.Cant, Me.Unid, Me.Unit, Me.Exst, Me.TabIva})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblCdxIns"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Ins
        '
        Me.Ins.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Ins.Format = ""
        Me.Ins.FormatInfo = Nothing
        Me.Ins.HeaderText = "Insumo"
        Me.Ins.MappingName = "aIns"
        Me.Ins.NullText = ""
        Me.Ins.ReadOnly = True
        Me.Ins.Width = 50
        '
        'Nomb
        '
        Me.Nomb.Format = ""
        Me.Nomb.FormatInfo = Nothing
        Me.Nomb.HeaderText = "Descripción del insumo"
        Me.Nomb.MappingName = "aDes"
        Me.Nomb.NullText = ""
        Me.Nomb.ReadOnly = True
        Me.Nomb.Width = 283
        '
        'Cant
        '
        Me.Cant.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cant.Format = "##0.0000"
        Me.Cant.FormatInfo = Nothing
        Me.Cant.HeaderText = "Cantidad  ."
        Me.Cant.MappingName = "aCan"
        Me.Cant.NullText = ""
        Me.Cant.ReadOnly = True
        Me.Cant.Width = 105
        '
        'Unid
        '
        Me.Unid.Format = ""
        Me.Unid.FormatInfo = Nothing
        Me.Unid.HeaderText = "Unidad"
        Me.Unid.MappingName = "aUco"
        Me.Unid.NullText = ""
        Me.Unid.ReadOnly = True
        Me.Unid.Width = 64
        '
        'Unit
        '
        Me.Unit.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Unit.Format = "#,##0.0000"
        Me.Unit.FormatInfo = Nothing
        Me.Unit.HeaderText = "Unitario  ."
        Me.Unit.MappingName = "aUni"
        Me.Unit.NullText = ""
        Me.Unit.ReadOnly = True
        Me.Unit.Width = 105
        '
        'Exst
        '
        Me.Exst.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Exst.Format = "#,##0.0000"
        Me.Exst.FormatInfo = Nothing
        Me.Exst.HeaderText = "Extensión  ."
        Me.Exst.MappingName = "aExt"
        Me.Exst.NullText = ""
        Me.Exst.ReadOnly = True
        Me.Exst.Width = 105
        '
        'TabIva
        '
        Me.TabIva.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TabIva.Format = ""
        Me.TabIva.FormatInfo = Nothing
        Me.TabIva.HeaderText = "I"
        Me.TabIva.MappingName = "aTiv"
        Me.TabIva.NullText = ""
        Me.TabIva.ReadOnly = True
        Me.TabIva.Width = 24
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(16, 304)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 98
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(551, 40)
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
        Me.lblNomMes.Location = New System.Drawing.Point(439, 368)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 99
        Me.lblNomMes.Text = "Marzo"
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
        Me.txtFac.Location = New System.Drawing.Point(682, 13)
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
        Me.dtpFec.Location = New System.Drawing.Point(479, 16)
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
        Me.txtNombre.Size = New System.Drawing.Size(176, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "B?lsqueda por Nombre")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(104, 44)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 72
        Me.Label13.Text = "Documento"
        Me.ToolTip1.SetToolTip(Me.Label13, "Tipo de documento")
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Items.AddRange(New Object() {"Facturas", "Notas crédito", "Nota venta", "Todo"})
        Me.cmbTipo.Location = New System.Drawing.Point(104, 60)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(80, 21)
        Me.cmbTipo.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbTipo, "Tipo de documento")
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 97)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 97)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 44)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 16)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Factura"
        Me.ToolTip1.SetToolTip(Me.Label21, "Búsqueda por número de factura")
        '
        'txtFactura
        '
        Me.txtFactura.Location = New System.Drawing.Point(8, 60)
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
        Me.lblPol.Location = New System.Drawing.Point(128, 376)
        Me.lblPol.Name = "lblPol"
        Me.lblPol.Size = New System.Drawing.Size(128, 16)
        Me.lblPol.TabIndex = 102
        Me.lblPol.Text = "PD01000001"
        Me.ToolTip1.SetToolTip(Me.lblPol, "Póliza")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 650)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(823, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'lblNumFac
        '
        Me.lblNumFac.Location = New System.Drawing.Point(376, 16)
        Me.lblNumFac.Name = "lblNumFac"
        Me.lblNumFac.Size = New System.Drawing.Size(32, 20)
        Me.lblNumFac.TabIndex = 103
        Me.lblNumFac.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblNumFac, "Número de facturas")
        '
        'PicFacEle
        '
        Me.PicFacEle.Image = CType(resources.GetObject("PicFacEle.Image"), System.Drawing.Image)
        Me.PicFacEle.Location = New System.Drawing.Point(140, 326)
        Me.PicFacEle.Name = "PicFacEle"
        Me.PicFacEle.Size = New System.Drawing.Size(168, 28)
        Me.PicFacEle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFacEle.TabIndex = 126
        Me.PicFacEle.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicFacEle, "Facturación electrónica activada")
        Me.PicFacEle.Visible = False
        '
        'lblDemo
        '
        Me.lblDemo.AutoSize = True
        Me.lblDemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDemo.ForeColor = System.Drawing.Color.Red
        Me.lblDemo.Location = New System.Drawing.Point(612, 368)
        Me.lblDemo.Name = "lblDemo"
        Me.lblDemo.Size = New System.Drawing.Size(71, 24)
        Me.lblDemo.TabIndex = 151
        Me.lblDemo.Text = "DEMO"
        Me.ToolTip1.SetToolTip(Me.lblDemo, "Demo")
        '
        'lblCertSat
        '
        Me.lblCertSat.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCertSat.Location = New System.Drawing.Point(173, 308)
        Me.lblCertSat.Name = "lblCertSat"
        Me.lblCertSat.Size = New System.Drawing.Size(15, 12)
        Me.lblCertSat.TabIndex = 153
        Me.lblCertSat.Text = "00001000000102140327"
        Me.lblCertSat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCertSat, "Certificado SAT")
        Me.lblCertSat.Visible = False
        '
        'lblUuid
        '
        Me.lblUuid.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUuid.Location = New System.Drawing.Point(194, 308)
        Me.lblUuid.Name = "lblUuid"
        Me.lblUuid.Size = New System.Drawing.Size(17, 12)
        Me.lblUuid.TabIndex = 152
        Me.lblUuid.Text = "00000000-0000-0000-0000-000000000000"
        Me.lblUuid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblUuid, "Folio Fiscal")
        Me.lblUuid.Visible = False
        '
        'lblMsgBD
        '
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(264, 366)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(168, 26)
        Me.lblMsgBD.TabIndex = 154
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Fact Año Ant"
        Me.ToolTip1.SetToolTip(Me.Label2, "Factura del año anterior")
        '
        'lblFacAnoAnt
        '
        Me.lblFacAnoAnt.ContextMenuStrip = Me.cmsConFacAnoAnt
        Me.lblFacAnoAnt.Location = New System.Drawing.Point(8, 28)
        Me.lblFacAnoAnt.Name = "lblFacAnoAnt"
        Me.lblFacAnoAnt.Size = New System.Drawing.Size(88, 20)
        Me.lblFacAnoAnt.TabIndex = 75
        Me.lblFacAnoAnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFacAnoAnt, "Clic derecho para consultar facturas del año anterior")
        '
        'cmsConFacAnoAnt
        '
        Me.cmsConFacAnoAnt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarFacturasAñoAnteriorToolStripMenuItem})
        Me.cmsConFacAnoAnt.Name = "cmsConFacAnoAnt"
        Me.cmsConFacAnoAnt.Size = New System.Drawing.Size(238, 26)
        '
        'ConsultarFacturasAñoAnteriorToolStripMenuItem
        '
        Me.ConsultarFacturasAñoAnteriorToolStripMenuItem.Name = "ConsultarFacturasAñoAnteriorToolStripMenuItem"
        Me.ConsultarFacturasAñoAnteriorToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.ConsultarFacturasAñoAnteriorToolStripMenuItem.Text = "&Consultar facturas año anterior"
        '
        'lblRetIsr
        '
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
        'lblRetIva
        '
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
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(5, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 16)
        Me.Label23.TabIndex = 172
        Me.Label23.Text = "SubTotal"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label23, "Retención  IVA")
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
        'lblFac
        '
        Me.lblFac.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFac.ForeColor = System.Drawing.Color.Blue
        Me.lblFac.Location = New System.Drawing.Point(528, 355)
        Me.lblFac.Name = "lblFac"
        Me.lblFac.Size = New System.Drawing.Size(245, 11)
        Me.lblFac.TabIndex = 176
        Me.lblFac.Text = "RECIBO DE ARRENDAMIENTO"
        Me.lblFac.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblFac, "Tipo de Factura")
        '
        'cmbTipRel
        '
        Me.cmbTipRel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipRel.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipRel.FormattingEnabled = True
        Me.cmbTipRel.Items.AddRange(New Object() {"01 Comprobante emitido con errores en relación", "02 Comprobante emitido con errores sin relación", "03 No se llevó a cabo la operación", "04 Operación nominativa relacionada en la factura global"})
        Me.cmbTipRel.Location = New System.Drawing.Point(487, 645)
        Me.cmbTipRel.Name = "cmbTipRel"
        Me.cmbTipRel.Size = New System.Drawing.Size(240, 20)
        Me.cmbTipRel.TabIndex = 174
        Me.ToolTip1.SetToolTip(Me.cmbTipRel, "Tipo de relación")
        '
        'txtFacCxc
        '
        Me.txtFacCxc.Location = New System.Drawing.Point(730, 645)
        Me.txtFacCxc.MaxLength = 20
        Me.txtFacCxc.Name = "txtFacCxc"
        Me.txtFacCxc.Size = New System.Drawing.Size(62, 20)
        Me.txtFacCxc.TabIndex = 175
        Me.ToolTip1.SetToolTip(Me.txtFacCxc, "Factura relacionada. Clic derecho para consultar facturas.")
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
        Me.mnuConCom.Text = "Consultar facturas de compra"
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
        Me.GroupBox1.Controls.Add(Me.cmbMetPag)
        Me.GroupBox1.Controls.Add(Me.lblUuid)
        Me.GroupBox1.Controls.Add(Me.lblCertSat)
        Me.GroupBox1.Controls.Add(Me.lblDemo)
        Me.GroupBox1.Controls.Add(Me.lblMon)
        Me.GroupBox1.Controls.Add(Me.lblPorIva)
        Me.GroupBox1.Controls.Add(Me.lblImporteTexto)
        Me.GroupBox1.Controls.Add(Me.cmbForPag)
        Me.GroupBox1.Controls.Add(Me.cmbRegFis)
        Me.GroupBox1.Controls.Add(Me.PicFacEle)
        Me.GroupBox1.Controls.Add(Me.lblMsgBD)
        Me.GroupBox1.Controls.Add(Me.lblTit)
        Me.GroupBox1.Controls.Add(Me.txtFac)
        Me.GroupBox1.Controls.Add(Me.lblNumFac)
        Me.GroupBox1.Controls.Add(Me.lblPol)
        Me.GroupBox1.Controls.Add(Me.dtpFei)
        Me.GroupBox1.Controls.Add(Me.dtpFec)
        Me.GroupBox1.Controls.Add(Me.txtAdu)
        Me.GroupBox1.Controls.Add(Me.txtPed)
        Me.GroupBox1.Controls.Add(Me.cmbTip)
        Me.GroupBox1.Controls.Add(Me.txtTca)
        Me.GroupBox1.Controls.Add(Me.txtTabIva)
        Me.GroupBox1.Controls.Add(Me.txtPrv)
        Me.GroupBox1.Controls.Add(Me.txtAlm)
        Me.GroupBox1.Controls.Add(Me.Label5)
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
        Me.GroupBox1.Controls.Add(Me.lblReg)
        Me.GroupBox1.Controls.Add(Me.lblNomMes)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 243)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(808, 403)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'fraIsr
        '
        Me.fraIsr.Controls.Add(Me.lblRetIsr)
        Me.fraIsr.Controls.Add(Me.lblRetIsrTit)
        Me.fraIsr.Location = New System.Drawing.Point(344, 307)
        Me.fraIsr.Name = "fraIsr"
        Me.fraIsr.Size = New System.Drawing.Size(91, 47)
        Me.fraIsr.TabIndex = 175
        Me.fraIsr.TabStop = False
        '
        'fraIva
        '
        Me.fraIva.Controls.Add(Me.lblRetIva)
        Me.fraIva.Controls.Add(Me.lblRetIvaTit)
        Me.fraIva.Location = New System.Drawing.Point(436, 307)
        Me.fraIva.Name = "fraIva"
        Me.fraIva.Size = New System.Drawing.Size(91, 47)
        Me.fraIva.TabIndex = 174
        Me.fraIva.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label23)
        Me.GroupBox9.Controls.Add(Me.lblTot)
        Me.GroupBox9.Controls.Add(Me.lblTotalTit)
        Me.GroupBox9.Controls.Add(Me.LblIvaTit)
        Me.GroupBox9.Controls.Add(Me.lblSub)
        Me.GroupBox9.Controls.Add(Me.txtIva)
        Me.GroupBox9.Location = New System.Drawing.Point(528, 307)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(272, 47)
        Me.GroupBox9.TabIndex = 173
        Me.GroupBox9.TabStop = False
        '
        'lblTot
        '
        Me.lblTot.Location = New System.Drawing.Point(165, 24)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(80, 20)
        Me.lblTot.TabIndex = 38
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSub
        '
        Me.lblSub.Location = New System.Drawing.Point(5, 24)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(80, 20)
        Me.lblSub.TabIndex = 36
        Me.lblSub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbMetPag
        '
        Me.cmbMetPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetPag.FormattingEnabled = True
        Me.cmbMetPag.Location = New System.Drawing.Point(78, 338)
        Me.cmbMetPag.Name = "cmbMetPag"
        Me.cmbMetPag.Size = New System.Drawing.Size(27, 21)
        Me.cmbMetPag.TabIndex = 157
        Me.cmbMetPag.Visible = False
        '
        'lblMon
        '
        Me.lblMon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMon.Location = New System.Drawing.Point(95, 308)
        Me.lblMon.Name = "lblMon"
        Me.lblMon.Size = New System.Drawing.Size(36, 16)
        Me.lblMon.TabIndex = 36
        Me.lblMon.Text = "Pesos"
        Me.lblMon.Visible = False
        '
        'lblImporteTexto
        '
        Me.lblImporteTexto.Location = New System.Drawing.Point(137, 308)
        Me.lblImporteTexto.Name = "lblImporteTexto"
        Me.lblImporteTexto.Size = New System.Drawing.Size(30, 12)
        Me.lblImporteTexto.TabIndex = 100
        Me.lblImporteTexto.Text = "CIEN PESOS 00/100"
        Me.lblImporteTexto.Visible = False
        '
        'cmbForPag
        '
        Me.cmbForPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForPag.FormattingEnabled = True
        Me.cmbForPag.Location = New System.Drawing.Point(49, 338)
        Me.cmbForPag.Name = "cmbForPag"
        Me.cmbForPag.Size = New System.Drawing.Size(23, 21)
        Me.cmbForPag.TabIndex = 156
        Me.cmbForPag.Visible = False
        '
        'cmbRegFis
        '
        Me.cmbRegFis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegFis.FormattingEnabled = True
        Me.cmbRegFis.Location = New System.Drawing.Point(16, 338)
        Me.cmbRegFis.Name = "cmbRegFis"
        Me.cmbRegFis.Size = New System.Drawing.Size(29, 21)
        Me.cmbRegFis.TabIndex = 155
        Me.cmbRegFis.Visible = False
        '
        'lblTit
        '
        Me.lblTit.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTit.Location = New System.Drawing.Point(583, 13)
        Me.lblTit.Name = "lblTit"
        Me.lblTit.Size = New System.Drawing.Size(93, 24)
        Me.lblTit.TabIndex = 135
        Me.lblTit.Text = "Factura"
        Me.lblTit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.Label16.Location = New System.Drawing.Point(427, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 20)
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
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.grdDoc)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(808, 197)
        Me.GroupBox2.TabIndex = 100
        Me.GroupBox2.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.cmbTipo)
        Me.GroupBox5.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.txtFactura)
        Me.GroupBox5.Controls.Add(Me.txtNombre)
        Me.GroupBox5.Location = New System.Drawing.Point(608, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(192, 126)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 81)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 16)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "De fecha"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(176, 16)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Búsqueda por nombre"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(96, 81)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 70
        Me.Label17.Text = "A fecha"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblFacAnoAnt)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Location = New System.Drawing.Point(608, 138)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(106, 53)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        '
        'grdDoc
        '
        Me.grdDoc.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDoc.CaptionForeColor = System.Drawing.Color.White
        Me.grdDoc.CaptionText = "FACTURAS"
        Me.grdDoc.CaptionVisible = False
        Me.grdDoc.DataMember = ""
        Me.grdDoc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDoc.Location = New System.Drawing.Point(8, 8)
        Me.grdDoc.Name = "grdDoc"
        Me.grdDoc.ReadOnly = True
        Me.grdDoc.Size = New System.Drawing.Size(600, 183)
        Me.grdDoc.TabIndex = 0
        Me.grdDoc.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdDoc
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fec, Me.Fac, Me.Num, Me.Nom, Me.Subt, Me.IvaZ, Me.Tot})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "tabDoc"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'Fec
        '
        Me.Fec.Format = ""
        Me.Fec.FormatInfo = Nothing
        Me.Fec.HeaderText = "Fecha"
        Me.Fec.MappingName = "aFec"
        Me.Fec.NullText = ""
        Me.Fec.ReadOnly = True
        Me.Fec.Width = 70
        '
        'Fac
        '
        Me.Fac.Format = ""
        Me.Fac.FormatInfo = Nothing
        Me.Fac.HeaderText = "Factura"
        Me.Fac.MappingName = "aFac"
        Me.Fac.NullText = ""
        Me.Fac.ReadOnly = True
        Me.Fac.Width = 70
        '
        'Num
        '
        Me.Num.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Num.Format = ""
        Me.Num.FormatInfo = Nothing
        Me.Num.HeaderText = "Cli"
        Me.Num.MappingName = "aNum"
        Me.Num.NullText = ""
        Me.Num.ReadOnly = True
        Me.Num.Width = 45
        '
        'Nom
        '
        Me.Nom.Format = ""
        Me.Nom.FormatInfo = Nothing
        Me.Nom.HeaderText = "Nombre del cliente"
        Me.Nom.MappingName = "aNom"
        Me.Nom.NullText = ""
        Me.Nom.ReadOnly = True
        Me.Nom.Width = 298
        '
        'Subt
        '
        Me.Subt.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Subt.Format = "#,##0.00"
        Me.Subt.FormatInfo = Nothing
        Me.Subt.HeaderText = "Subtotal  ."
        Me.Subt.MappingName = "aSub"
        Me.Subt.NullText = ""
        Me.Subt.ReadOnly = True
        Me.Subt.Width = 105
        '
        'IvaZ
        '
        Me.IvaZ.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.IvaZ.Format = "#,##0.00"
        Me.IvaZ.FormatInfo = Nothing
        Me.IvaZ.HeaderText = "Iva  ."
        Me.IvaZ.MappingName = "aIva"
        Me.IvaZ.NullText = ""
        Me.IvaZ.ReadOnly = True
        Me.IvaZ.Width = 105
        '
        'Tot
        '
        Me.Tot.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Tot.Format = "#,##0.00"
        Me.Tot.FormatInfo = Nothing
        Me.Tot.HeaderText = "Total  ."
        Me.Tot.MappingName = "aTot"
        Me.Tot.NullText = ""
        Me.Tot.ReadOnly = True
        Me.Tot.Width = 105
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.BorrarToolStripButton, Me.ImprimirToolStripButton, Me.CalcularToolStripButton1, Me.ToolStripSeparator5, Me.ConsultarPdfStripButton3, Me.CancelarFacturaToolStripButton1, Me.CancelarreciboToolStripButton1, Me.ToolStripSeparator7, Me.InternetToolStripButton1, Me.InsertarToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(823, 44)
        Me.ToolStrip1.TabIndex = 233
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'BorrarToolStripButton
        '
        Me.BorrarToolStripButton.Image = CType(resources.GetObject("BorrarToolStripButton.Image"), System.Drawing.Image)
        Me.BorrarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BorrarToolStripButton.Name = "BorrarToolStripButton"
        Me.BorrarToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.BorrarToolStripButton.Text = "&Borrar"
        Me.BorrarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'CalcularToolStripButton1
        '
        Me.CalcularToolStripButton1.Image = CType(resources.GetObject("CalcularToolStripButton1.Image"), System.Drawing.Image)
        Me.CalcularToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CalcularToolStripButton1.Name = "CalcularToolStripButton1"
        Me.CalcularToolStripButton1.Size = New System.Drawing.Size(54, 41)
        Me.CalcularToolStripButton1.Text = "&Calcular"
        Me.CalcularToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CalcularToolStripButton1.ToolTipText = "Calcular"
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
        'CancelarFacturaToolStripButton1
        '
        Me.CancelarFacturaToolStripButton1.Image = CType(resources.GetObject("CancelarFacturaToolStripButton1.Image"), System.Drawing.Image)
        Me.CancelarFacturaToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CancelarFacturaToolStripButton1.Name = "CancelarFacturaToolStripButton1"
        Me.CancelarFacturaToolStripButton1.Size = New System.Drawing.Size(50, 41)
        Me.CancelarFacturaToolStripButton1.Text = "&Factura"
        Me.CancelarFacturaToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelarFacturaToolStripButton1.ToolTipText = "Cancelar factura Cfdi en portal del SAT"
        '
        'InternetToolStripButton1
        '
        Me.InternetToolStripButton1.Image = CType(resources.GetObject("InternetToolStripButton1.Image"), System.Drawing.Image)
        Me.InternetToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InternetToolStripButton1.Name = "InternetToolStripButton1"
        Me.InternetToolStripButton1.Size = New System.Drawing.Size(52, 41)
        Me.InternetToolStripButton1.Text = "&Internet"
        Me.InternetToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.InternetToolStripButton1.ToolTipText = "Verificar Conexión a Internet"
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
        'InsertarToolStripButton
        '
        Me.InsertarToolStripButton.Image = CType(resources.GetObject("InsertarToolStripButton.Image"), System.Drawing.Image)
        Me.InsertarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InsertarToolStripButton.Name = "InsertarToolStripButton"
        Me.InsertarToolStripButton.Size = New System.Drawing.Size(50, 41)
        Me.InsertarToolStripButton.Text = "&Insertar"
        Me.InsertarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'CancelarreciboToolStripButton1
        '
        Me.CancelarreciboToolStripButton1.Image = CType(resources.GetObject("CancelarreciboToolStripButton1.Image"), System.Drawing.Image)
        Me.CancelarreciboToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CancelarreciboToolStripButton1.Name = "CancelarreciboToolStripButton1"
        Me.CancelarreciboToolStripButton1.Size = New System.Drawing.Size(47, 41)
        Me.CancelarreciboToolStripButton1.Text = "&Recibo"
        Me.CancelarreciboToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelarreciboToolStripButton1.ToolTipText = "Cancelar recibo electrónico de pago"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 376)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 237
        Me.PicLogo.TabStop = False
        '
        'frmFac_ManCancFac
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(823, 666)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.txtFacCxc)
        Me.Controls.Add(Me.cmbTipRel)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ManCancFac"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Cancelar Facturas"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFacEle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConFacAnoAnt.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fraIsr.ResumeLayout(False)
        Me.fraIva.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.fraMon.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
