<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_CompAnual
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As clase_DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents NombreFiscal As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpFecImp As System.Windows.Forms.DateTimePicker
    Friend WithEvents a01 As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents a02 As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents a03 As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents a04 As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents a05 As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmnRepPer As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuRepPer As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbMes As System.Windows.Forms.ComboBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents Bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents cmbAno As System.Windows.Forms.ComboBox
    Friend WithEvents chkProm As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NombreCom As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmsConGpo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarAgrupacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtAgr As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbOpc As System.Windows.Forms.ComboBox
    Friend WithEvents cmnuConGpoCli As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConGpoCli As System.Windows.Forms.MenuItem
    Friend WithEvents fraGpoCli As System.Windows.Forms.GroupBox
    Friend WithEvents txtGpoCli As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GráficaToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CalcularToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents grdCdx5 As System.Windows.Forms.DataGrid

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_CompAnual))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New clase_DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cve = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.NombreFiscal = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.NombreCom = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.a01 = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.a02 = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.a03 = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.a04 = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.a05 = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dtpFecImp = New System.Windows.Forms.DateTimePicker
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbMes = New System.Windows.Forms.ComboBox
        Me.cmbAno = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkProm = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.txtAgr = New System.Windows.Forms.TextBox
        Me.cmsConGpo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarAgrupacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbOpc = New System.Windows.Forms.ComboBox
        Me.txtGpoCli = New System.Windows.Forms.TextBox
        Me.cmnuConGpoCli = New System.Windows.Forms.ContextMenu
        Me.mnuConGpoCli = New System.Windows.Forms.MenuItem
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmnRepPer = New System.Windows.Forms.ContextMenu
        Me.mnuRepPer = New System.Windows.Forms.MenuItem
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.grdCdx5 = New System.Windows.Forms.DataGrid
        Me.Bw1 = New System.ComponentModel.BackgroundWorker
        Me.lblReg = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.fraGpoCli = New System.Windows.Forms.GroupBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GráficaToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.CalcularToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConGpo.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdCdx5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.fraGpoCli.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdCdx)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(982, 549)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "COMPARATIVO  ANUAL"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(967, 525)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.NombreFiscal, Me.NombreCom, Me.a01, Me.a02, Me.a03, Me.a04, Me.a05})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblGrid"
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
        'NombreFiscal
        '
        Me.NombreFiscal.Format = ""
        Me.NombreFiscal.FormatInfo = Nothing
        Me.NombreFiscal.HeaderText = "Nombre fiscal"
        Me.NombreFiscal.MappingName = "aNomFis"
        Me.NombreFiscal.NullText = ""
        Me.NombreFiscal.ReadOnly = True
        Me.NombreFiscal.Width = 230
        '
        'NombreCom
        '
        Me.NombreCom.Format = ""
        Me.NombreCom.FormatInfo = Nothing
        Me.NombreCom.HeaderText = "Nombre comercial"
        Me.NombreCom.MappingName = "aNomCom"
        Me.NombreCom.NullText = ""
        Me.NombreCom.ReadOnly = True
        Me.NombreCom.Width = 210
        '
        'a01
        '
        Me.a01.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a01.Format = "#,###"
        Me.a01.FormatInfo = Nothing
        Me.a01.HeaderText = "2009  ."
        Me.a01.MappingName = "a01"
        Me.a01.NullText = ""
        Me.a01.ReadOnly = True
        Me.a01.Width = 85
        '
        'a02
        '
        Me.a02.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a02.Format = "#,###"
        Me.a02.FormatInfo = Nothing
        Me.a02.HeaderText = "2010  ."
        Me.a02.MappingName = "a02"
        Me.a02.NullText = ""
        Me.a02.ReadOnly = True
        Me.a02.Width = 85
        '
        'a03
        '
        Me.a03.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a03.Format = "#,###"
        Me.a03.FormatInfo = Nothing
        Me.a03.HeaderText = "2011  ."
        Me.a03.MappingName = "a03"
        Me.a03.NullText = ""
        Me.a03.ReadOnly = True
        Me.a03.Width = 85
        '
        'a04
        '
        Me.a04.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a04.Format = "#,###"
        Me.a04.FormatInfo = Nothing
        Me.a04.HeaderText = "2012  ."
        Me.a04.MappingName = "a04"
        Me.a04.NullText = ""
        Me.a04.ReadOnly = True
        Me.a04.Width = 85
        '
        'a05
        '
        Me.a05.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.a05.Format = "#,###"
        Me.a05.FormatInfo = Nothing
        Me.a05.HeaderText = "2013  ."
        Me.a05.MappingName = "a05"
        Me.a05.NullText = ""
        Me.a05.ReadOnly = True
        Me.a05.Width = 85
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(295, 619)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 63
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'dtpFecImp
        '
        Me.dtpFecImp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecImp.Location = New System.Drawing.Point(8, 24)
        Me.dtpFecImp.Name = "dtpFecImp"
        Me.dtpFecImp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dtpFecImp.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecImp.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.dtpFecImp, "Fecha de impresión")
        Me.dtpFecImp.Value = New Date(2007, 10, 9, 11, 4, 36, 468)
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(995, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 78
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "Ag"
        Me.ToolTip1.SetToolTip(Me.Label2, "Agrupación")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(74, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 81
        Me.Label4.Text = "Mes p/prom"
        Me.ToolTip1.SetToolTip(Me.Label4, "Mes para promedio de último año")
        '
        'cmbMes
        '
        Me.cmbMes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMes.Enabled = False
        Me.cmbMes.Items.AddRange(New Object() {"Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"})
        Me.cmbMes.Location = New System.Drawing.Point(74, 24)
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Size = New System.Drawing.Size(80, 21)
        Me.cmbMes.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbMes, "Mes para promedio de último año")
        '
        'cmbAno
        '
        Me.cmbAno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAno.Location = New System.Drawing.Point(6, 24)
        Me.cmbAno.Name = "cmbAno"
        Me.cmbAno.Size = New System.Drawing.Size(52, 21)
        Me.cmbAno.TabIndex = 82
        Me.ToolTip1.SetToolTip(Me.cmbAno, "Máximo año a  exhibir")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 16)
        Me.Label5.TabIndex = 83
        Me.Label5.Text = "Año"
        Me.ToolTip1.SetToolTip(Me.Label5, "Máximo mes a exhibir")
        '
        'chkProm
        '
        Me.chkProm.Location = New System.Drawing.Point(58, 26)
        Me.chkProm.Name = "chkProm"
        Me.chkProm.Size = New System.Drawing.Size(16, 16)
        Me.chkProm.TabIndex = 84
        Me.ToolTip1.SetToolTip(Me.chkProm, "Promedio mensual")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(58, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 16)
        Me.Label6.TabIndex = 85
        Me.Label6.Text = "P"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Promedio mensual")
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.Red
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.Location = New System.Drawing.Point(123, 615)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(49, 31)
        Me.btnCancelar.TabIndex = 165
        Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancelar proceso")
        Me.btnCancelar.UseVisualStyleBackColor = False
        Me.btnCancelar.Visible = False
        '
        'txtAgr
        '
        Me.txtAgr.ContextMenuStrip = Me.cmsConGpo
        Me.txtAgr.Location = New System.Drawing.Point(8, 24)
        Me.txtAgr.MaxLength = 3
        Me.txtAgr.Name = "txtAgr"
        Me.txtAgr.Size = New System.Drawing.Size(24, 20)
        Me.txtAgr.TabIndex = 62
        Me.ToolTip1.SetToolTip(Me.txtAgr, "Clic derecho para consultar agrupaciones")
        '
        'cmsConGpo
        '
        Me.cmsConGpo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarAgrupacionesToolStripMenuItem})
        Me.cmsConGpo.Name = "cmsConGpo"
        Me.cmsConGpo.Size = New System.Drawing.Size(200, 26)
        '
        'ConsultarAgrupacionesToolStripMenuItem
        '
        Me.ConsultarAgrupacionesToolStripMenuItem.Name = "ConsultarAgrupacionesToolStripMenuItem"
        Me.ConsultarAgrupacionesToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ConsultarAgrupacionesToolStripMenuItem.Text = "&Consultar agrupaciones"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 81
        Me.Label8.Text = "Opción"
        Me.ToolTip1.SetToolTip(Me.Label8, "Opción")
        '
        'cmbOpc
        '
        Me.cmbOpc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpc.Items.AddRange(New Object() {"= 0", "> 0", "Todos"})
        Me.cmbOpc.Location = New System.Drawing.Point(6, 24)
        Me.cmbOpc.Name = "cmbOpc"
        Me.cmbOpc.Size = New System.Drawing.Size(56, 21)
        Me.cmbOpc.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbOpc, "Opción")
        '
        'txtGpoCli
        '
        Me.txtGpoCli.ContextMenu = Me.cmnuConGpoCli
        Me.txtGpoCli.ContextMenuStrip = Me.cmsConGpo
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
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "Gpo"
        Me.ToolTip1.SetToolTip(Me.Label3, "Grupo de clientes")
        '
        'cmnRepPer
        '
        Me.cmnRepPer.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRepPer})
        '
        'mnuRepPer
        '
        Me.mnuRepPer.Index = 0
        Me.mnuRepPer.Text = "&Consultar reportes personalizados"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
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
        Me.imlToolBar.Images.SetKeyName(5, "thZ85MHNSV.jpg")
        Me.imlToolBar.Images.SetKeyName(6, "REFRESH.ICO")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.dtpFecImp)
        Me.GroupBox3.Location = New System.Drawing.Point(886, 598)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(104, 48)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "Impresión"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtAgr)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(830, 598)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(50, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.chkProm)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.cmbAno)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.cmbMes)
        Me.GroupBox5.Location = New System.Drawing.Point(666, 598)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(163, 48)
        Me.GroupBox5.TabIndex = 81
        Me.GroupBox5.TabStop = False
        '
        'grdCdx5
        '
        Me.grdCdx5.DataMember = ""
        Me.grdCdx5.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx5.Location = New System.Drawing.Point(178, 630)
        Me.grdCdx5.Name = "grdCdx5"
        Me.grdCdx5.Size = New System.Drawing.Size(16, 16)
        Me.grdCdx5.TabIndex = 82
        Me.grdCdx5.Visible = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(16, 595)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(41, 16)
        Me.lblReg.TabIndex = 166
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cmbOpc)
        Me.GroupBox2.Location = New System.Drawing.Point(586, 598)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(74, 48)
        Me.GroupBox2.TabIndex = 167
        Me.GroupBox2.TabStop = False
        '
        'fraGpoCli
        '
        Me.fraGpoCli.Controls.Add(Me.txtGpoCli)
        Me.fraGpoCli.Controls.Add(Me.Label3)
        Me.fraGpoCli.Location = New System.Drawing.Point(532, 598)
        Me.fraGpoCli.Name = "fraGpoCli"
        Me.fraGpoCli.Size = New System.Drawing.Size(48, 48)
        Me.fraGpoCli.TabIndex = 168
        Me.fraGpoCli.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 178
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.GráficaToolStripButton, Me.ToolStripSeparator2, Me.CalcularToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(995, 44)
        Me.ToolStrip1.TabIndex = 179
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
        'GráficaToolStripButton
        '
        Me.GráficaToolStripButton.Image = CType(resources.GetObject("GráficaToolStripButton.Image"), System.Drawing.Image)
        Me.GráficaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GráficaToolStripButton.Name = "GráficaToolStripButton"
        Me.GráficaToolStripButton.Size = New System.Drawing.Size(48, 41)
        Me.GráficaToolStripButton.Text = "&Gráfica"
        Me.GráficaToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        '
        'frmFac_CompAnual
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(995, 668)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.fraGpoCli)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.grdCdx5)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lblNomMes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_CompAnual"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Comparartivo Anual por Cliente"
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConGpo.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.grdCdx5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.fraGpoCli.ResumeLayout(False)
        Me.fraGpoCli.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
