<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_AltaTabXml
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_AltaTabXml))
        Me.grdIns = New clase_DataGrid()
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle()
        Me.CveIns = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.NomIns = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.grdTab = New clase_DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Rfc = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Cve = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Ins = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.grdXml = New clase_DataGrid()
        Me.DataGridTableStyle4 = New System.Windows.Forms.DataGridTableStyle()
        Me.CvePrv = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Insumo = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.Desc = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtCve = New ControlTextBoxStringNup.clase_TextBoxStringNup()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblExiTit = New System.Windows.Forms.Label()
        Me.txtRfc = New ControlTextBoxStringNup.clase_TextBoxStringNup()
        Me.txtIns = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grdPrv = New clase_DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.RfcPrv = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.NomPrv = New LorvaTo.DataGridTextBoxColumnNoActiveCell()
        Me.lblTab = New System.Windows.Forms.Label()
        Me.lblPrv = New System.Windows.Forms.Label()
        Me.lblCml = New System.Windows.Forms.Label()
        Me.lblIns = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdXml, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdPrv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdIns
        '
        Me.grdIns.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdIns.CaptionForeColor = System.Drawing.Color.White
        Me.grdIns.CaptionText = "CATALOGO  DE  INSUMOS"
        Me.grdIns.CaptionVisible = False
        Me.grdIns.DataMember = ""
        Me.grdIns.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdIns.Location = New System.Drawing.Point(6, 29)
        Me.grdIns.Name = "grdIns"
        Me.grdIns.ReadOnly = True
        Me.grdIns.Size = New System.Drawing.Size(316, 160)
        Me.grdIns.TabIndex = 0
        Me.grdIns.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle3.DataGrid = Me.grdIns
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CveIns, Me.NomIns})
        Me.DataGridTableStyle3.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle3.MappingName = "tblIns"
        Me.DataGridTableStyle3.ReadOnly = True
        Me.DataGridTableStyle3.RowHeadersVisible = False
        '
        'CveIns
        '
        Me.CveIns.Format = ""
        Me.CveIns.FormatInfo = Nothing
        Me.CveIns.HeaderText = "Insumo"
        Me.CveIns.MappingName = "aCve"
        Me.CveIns.NullText = ""
        Me.CveIns.ReadOnly = True
        Me.CveIns.Width = 60
        '
        'NomIns
        '
        Me.NomIns.Format = ""
        Me.NomIns.FormatInfo = Nothing
        Me.NomIns.HeaderText = "Nombre de insumo"
        Me.NomIns.MappingName = "aDes"
        Me.NomIns.NullText = ""
        Me.NomIns.ReadOnly = True
        Me.NomIns.Width = 240
        '
        'grdTab
        '
        Me.grdTab.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdTab.CaptionForeColor = System.Drawing.Color.White
        Me.grdTab.CaptionText = "TABLA  DE  REFERENCIA"
        Me.grdTab.CaptionVisible = False
        Me.grdTab.DataMember = ""
        Me.grdTab.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdTab.Location = New System.Drawing.Point(6, 28)
        Me.grdTab.Name = "grdTab"
        Me.grdTab.ReadOnly = True
        Me.grdTab.Size = New System.Drawing.Size(322, 485)
        Me.grdTab.TabIndex = 1
        Me.grdTab.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdTab
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Rfc, Me.Cve, Me.Ins})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "TblTab"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Rfc
        '
        Me.Rfc.Format = ""
        Me.Rfc.FormatInfo = Nothing
        Me.Rfc.HeaderText = "Rfc"
        Me.Rfc.MappingName = "aRfc"
        Me.Rfc.NullText = ""
        Me.Rfc.ReadOnly = True
        Me.Rfc.Width = 110
        '
        'Cve
        '
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Clave"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 110
        '
        'Ins
        '
        Me.Ins.Format = ""
        Me.Ins.FormatInfo = Nothing
        Me.Ins.HeaderText = "Insumo"
        Me.Ins.MappingName = "aIns"
        Me.Ins.NullText = ""
        Me.Ins.ReadOnly = True
        Me.Ins.Width = 70
        '
        'grdXml
        '
        Me.grdXml.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdXml.CaptionForeColor = System.Drawing.Color.White
        Me.grdXml.CaptionText = "CONCEPTOS EN XML"
        Me.grdXml.CaptionVisible = False
        Me.grdXml.DataMember = ""
        Me.grdXml.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdXml.Location = New System.Drawing.Point(6, 27)
        Me.grdXml.Name = "grdXml"
        Me.grdXml.ReadOnly = True
        Me.grdXml.Size = New System.Drawing.Size(316, 160)
        Me.grdXml.TabIndex = 2
        Me.grdXml.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle4})
        '
        'DataGridTableStyle4
        '
        Me.DataGridTableStyle4.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle4.DataGrid = Me.grdXml
        Me.DataGridTableStyle4.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CvePrv, Me.Insumo, Me.Desc})
        Me.DataGridTableStyle4.HeaderBackColor = System.Drawing.Color.Chocolate
        Me.DataGridTableStyle4.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle4.MappingName = "tblXml"
        Me.DataGridTableStyle4.ReadOnly = True
        Me.DataGridTableStyle4.RowHeadersVisible = False
        '
        'CvePrv
        '
        Me.CvePrv.Format = ""
        Me.CvePrv.FormatInfo = Nothing
        Me.CvePrv.HeaderText = "Clave Prv"
        Me.CvePrv.MappingName = "aCve"
        Me.CvePrv.NullText = ""
        Me.CvePrv.ReadOnly = True
        Me.CvePrv.Width = 80
        '
        'Insumo
        '
        Me.Insumo.Format = ""
        Me.Insumo.FormatInfo = Nothing
        Me.Insumo.HeaderText = "Insumo"
        Me.Insumo.MappingName = "aIns"
        Me.Insumo.NullText = ""
        Me.Insumo.ReadOnly = True
        Me.Insumo.Width = 60
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "Descripción del concepto"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.ReadOnly = True
        Me.Desc.Width = 160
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
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.grdTab)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 110)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(339, 519)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Tabla de referencia"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.grdIns)
        Me.GroupBox2.Location = New System.Drawing.Point(363, 431)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(336, 192)
        Me.GroupBox2.TabIndex = 65
        Me.GroupBox2.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(105, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Catálogo de insumos"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.grdXml)
        Me.GroupBox3.Location = New System.Drawing.Point(363, 236)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(336, 192)
        Me.GroupBox3.TabIndex = 66
        Me.GroupBox3.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Insumos en XML"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtCve)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.lblExiTit)
        Me.GroupBox4.Controls.Add(Me.txtRfc)
        Me.GroupBox4.Controls.Add(Me.txtIns)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 43)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(339, 65)
        Me.GroupBox4.TabIndex = 67
        Me.GroupBox4.TabStop = False
        '
        'txtCve
        '
        Me.txtCve.Location = New System.Drawing.Point(134, 32)
        Me.txtCve.MaxLength = 13
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(128, 20)
        Me.txtCve.TabIndex = 111
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(134, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 110
        Me.Label1.Text = "Insumo proveedor"
        '
        'lblExiTit
        '
        Me.lblExiTit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExiTit.Location = New System.Drawing.Point(6, 16)
        Me.lblExiTit.Name = "lblExiTit"
        Me.lblExiTit.Size = New System.Drawing.Size(128, 16)
        Me.lblExiTit.TabIndex = 109
        Me.lblExiTit.Text = "Rfc Proveedor"
        '
        'txtRfc
        '
        Me.txtRfc.Enabled = False
        Me.txtRfc.Location = New System.Drawing.Point(6, 32)
        Me.txtRfc.MaxLength = 13
        Me.txtRfc.Name = "txtRfc"
        Me.txtRfc.Size = New System.Drawing.Size(128, 20)
        Me.txtRfc.TabIndex = 49
        '
        'txtIns
        '
        Me.txtIns.Enabled = False
        Me.txtIns.Location = New System.Drawing.Point(262, 32)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(56, 20)
        Me.txtIns.TabIndex = 48
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(262, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "Insumo"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.grdPrv)
        Me.GroupBox5.Location = New System.Drawing.Point(363, 43)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(336, 192)
        Me.GroupBox5.TabIndex = 68
        Me.GroupBox5.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Catálogo de proveedores"
        '
        'grdPrv
        '
        Me.grdPrv.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPrv.CaptionForeColor = System.Drawing.Color.White
        Me.grdPrv.CaptionText = "CATALOGO  DE  PROVEEDORES"
        Me.grdPrv.CaptionVisible = False
        Me.grdPrv.DataMember = ""
        Me.grdPrv.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPrv.Location = New System.Drawing.Point(6, 28)
        Me.grdPrv.Name = "grdPrv"
        Me.grdPrv.ReadOnly = True
        Me.grdPrv.Size = New System.Drawing.Size(316, 160)
        Me.grdPrv.TabIndex = 2
        Me.grdPrv.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdPrv
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.RfcPrv, Me.NomPrv})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.Green
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "tblPrv"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'RfcPrv
        '
        Me.RfcPrv.Format = ""
        Me.RfcPrv.FormatInfo = Nothing
        Me.RfcPrv.HeaderText = "Rfc"
        Me.RfcPrv.MappingName = "aRfc"
        Me.RfcPrv.NullText = ""
        Me.RfcPrv.ReadOnly = True
        Me.RfcPrv.Width = 80
        '
        'NomPrv
        '
        Me.NomPrv.Format = ""
        Me.NomPrv.FormatInfo = Nothing
        Me.NomPrv.HeaderText = "Nombre del proveedor"
        Me.NomPrv.MappingName = "aNom"
        Me.NomPrv.NullText = ""
        Me.NomPrv.ReadOnly = True
        Me.NomPrv.Width = 220
        '
        'lblTab
        '
        Me.lblTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTab.Location = New System.Drawing.Point(289, 634)
        Me.lblTab.Name = "lblTab"
        Me.lblTab.Size = New System.Drawing.Size(40, 16)
        Me.lblTab.TabIndex = 69
        Me.lblTab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTab, "Registros")
        '
        'lblPrv
        '
        Me.lblPrv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrv.Location = New System.Drawing.Point(559, 634)
        Me.lblPrv.Name = "lblPrv"
        Me.lblPrv.Size = New System.Drawing.Size(40, 16)
        Me.lblPrv.TabIndex = 70
        Me.lblPrv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPrv, "Proveedores")
        '
        'lblCml
        '
        Me.lblCml.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCml.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCml.Location = New System.Drawing.Point(602, 634)
        Me.lblCml.Name = "lblCml"
        Me.lblCml.Size = New System.Drawing.Size(40, 16)
        Me.lblCml.TabIndex = 71
        Me.lblCml.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCml, "Registros en XML")
        '
        'lblIns
        '
        Me.lblIns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIns.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIns.Location = New System.Drawing.Point(645, 634)
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(40, 16)
        Me.lblIns.TabIndex = 72
        Me.lblIns.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblIns, "Insumos")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(369, 632)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(184, 20)
        Me.txtNombre.TabIndex = 73
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Busqueda por aptoximación de insumos")
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 639)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 159
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.BorrarToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(708, 44)
        Me.ToolStrip1.TabIndex = 160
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
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'frmFac_AltaTabXml
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(708, 667)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.lblIns)
        Me.Controls.Add(Me.lblCml)
        Me.Controls.Add(Me.lblPrv)
        Me.Controls.Add(Me.lblTab)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_AltaTabXml"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Alta tabla de referencia XML"
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdXml, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.grdPrv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdIns As clase_DataGrid
    Friend WithEvents grdTab As clase_DataGrid
    Friend WithEvents grdXml As clase_DataGrid
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents txtRfc As ControlTextBoxStringNup.clase_TextBoxStringNup
    Friend WithEvents txtCve As ControlTextBoxStringNup.clase_TextBoxStringNup
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblExiTit As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents grdPrv As clase_DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Rfc As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ins As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents RfcPrv As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomPrv As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents CveIns As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomIns As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblTab As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblPrv As System.Windows.Forms.Label
    Friend WithEvents lblCml As System.Windows.Forms.Label
    Friend WithEvents lblIns As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle4 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents CvePrv As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Insumo As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorrarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
End Class
