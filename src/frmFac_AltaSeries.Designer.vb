Partial Class frmFac_AltaSeries
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblNomCom As System.Windows.Forms.Label
    Friend WithEvents lblCli As System.Windows.Forms.Label
    Friend WithEvents txtCli As System.Windows.Forms.TextBox
    Friend WithEvents cmnuCli As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCli As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents txtSerie As System.Windows.Forms.TextBox
    Friend WithEvents cmnuSerie As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConSerie As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents lblIns As System.Windows.Forms.Label
    Friend WithEvents txtPed As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpFecPed As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtFacCom As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtPrv As System.Windows.Forms.TextBox
    Friend WithEvents dtpFecCom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFecVta As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPrv As System.Windows.Forms.Label
    Friend WithEvents lblDiaCom As System.Windows.Forms.Label
    Friend WithEvents lblDiaVta As System.Windows.Forms.Label
    Friend WithEvents txtFacVta As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents lblDiaIns As System.Windows.Forms.Label
    Friend WithEvents dtpFecIns As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblDiaPed As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConPrv As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConFacCom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConFacCom As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConFacVta As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConFacVta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConPed As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConPed As System.Windows.Forms.MenuItem
    Friend WithEvents chkCli As System.Windows.Forms.CheckBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorrarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkPrv As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_AltaSeries))
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.cmnuCli = New System.Windows.Forms.ContextMenu
        Me.mnuConCli = New System.Windows.Forms.MenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTip = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.lblIns = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSerie = New System.Windows.Forms.TextBox
        Me.cmnuSerie = New System.Windows.Forms.ContextMenu
        Me.mnuConSerie = New System.Windows.Forms.MenuItem
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblDiaPed = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDiaCom = New System.Windows.Forms.Label
        Me.dtpFecPed = New System.Windows.Forms.DateTimePicker
        Me.txtPed = New ControlTextBoxString.clase_TextBoxString
        Me.cmnuConPed = New System.Windows.Forms.ContextMenu
        Me.mnuConPed = New System.Windows.Forms.MenuItem
        Me.txtFacCom = New ControlTextBoxString.clase_TextBoxString
        Me.cmnuConFacCom = New System.Windows.Forms.ContextMenu
        Me.mnuConFacCom = New System.Windows.Forms.MenuItem
        Me.txtPrv = New System.Windows.Forms.TextBox
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu
        Me.mnuConPrv = New System.Windows.Forms.MenuItem
        Me.lblPrv = New System.Windows.Forms.Label
        Me.dtpFecCom = New System.Windows.Forms.DateTimePicker
        Me.chkPrv = New System.Windows.Forms.CheckBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.chkCli = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblDiaIns = New System.Windows.Forms.Label
        Me.dtpFecIns = New System.Windows.Forms.DateTimePicker
        Me.lblDiaVta = New System.Windows.Forms.Label
        Me.txtFacVta = New ControlTextBoxString.clase_TextBoxString
        Me.cmnuConFacVta = New System.Windows.Forms.ContextMenu
        Me.mnuConFacVta = New System.Windows.Forms.MenuItem
        Me.dtpFecVta = New System.Windows.Forms.DateTimePicker
        Me.txtCli = New System.Windows.Forms.TextBox
        Me.lblNomCom = New System.Windows.Forms.Label
        Me.lblCli = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 376)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txtTip)
        Me.GroupBox4.Controls.Add(Me.txtIns)
        Me.GroupBox4.Controls.Add(Me.lblIns)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 72)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(504, 64)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(64, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(432, 16)
        Me.Label3.TabIndex = 120
        Me.Label3.Text = "Nombre del insumo"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 119
        Me.Label2.Text = "Insumo"
        '
        'txtTip
        '
        Me.txtTip.ContextMenu = Me.cmnuIns
        Me.txtTip.Location = New System.Drawing.Point(8, 32)
        Me.txtTip.MaxLength = 1
        Me.txtTip.Name = "txtTip"
        Me.txtTip.Size = New System.Drawing.Size(16, 20)
        Me.txtTip.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTip, "Clic derecho para consultar insumos")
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
        'txtIns
        '
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.txtIns.Location = New System.Drawing.Point(24, 32)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(40, 20)
        Me.txtIns.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos")
        '
        'lblIns
        '
        Me.lblIns.Location = New System.Drawing.Point(64, 32)
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(432, 20)
        Me.lblIns.TabIndex = 66
        Me.lblIns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblIns, "Nombre del insumo")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtSerie)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(144, 64)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "Serie"
        '
        'txtSerie
        '
        Me.txtSerie.ContextMenu = Me.cmnuSerie
        Me.txtSerie.Location = New System.Drawing.Point(8, 32)
        Me.txtSerie.MaxLength = 20
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.Size = New System.Drawing.Size(128, 20)
        Me.txtSerie.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtSerie, "Clic derecho para consultar hojas de servicio")
        '
        'cmnuSerie
        '
        Me.cmnuSerie.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConSerie})
        '
        'mnuConSerie
        '
        Me.mnuConSerie.Index = 0
        Me.mnuConSerie.Text = "&Consultar series"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.lblDiaPed)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lblDiaCom)
        Me.GroupBox2.Controls.Add(Me.dtpFecPed)
        Me.GroupBox2.Controls.Add(Me.txtPed)
        Me.GroupBox2.Controls.Add(Me.txtFacCom)
        Me.GroupBox2.Controls.Add(Me.txtPrv)
        Me.GroupBox2.Controls.Add(Me.lblPrv)
        Me.GroupBox2.Controls.Add(Me.dtpFecCom)
        Me.GroupBox2.Controls.Add(Me.chkPrv)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(504, 104)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 16)
        Me.Label18.TabIndex = 118
        Me.Label18.Text = "Prv"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(48, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(448, 16)
        Me.Label8.TabIndex = 117
        Me.Label8.Text = "Nombre del proveedor"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(216, 56)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 16)
        Me.Label17.TabIndex = 116
        Me.Label17.Text = "Dias"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(128, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 16)
        Me.Label15.TabIndex = 115
        Me.Label15.Text = "Compra"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(48, 56)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 16)
        Me.Label16.TabIndex = 114
        Me.Label16.Text = "Factura"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(464, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 16)
        Me.Label12.TabIndex = 113
        Me.Label12.Text = "Dias"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDiaPed
        '
        Me.lblDiaPed.Location = New System.Drawing.Point(464, 72)
        Me.lblDiaPed.Name = "lblDiaPed"
        Me.lblDiaPed.Size = New System.Drawing.Size(32, 20)
        Me.lblDiaPed.TabIndex = 112
        Me.lblDiaPed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDiaPed, "Dias ")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(376, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 16)
        Me.Label10.TabIndex = 111
        Me.Label10.Text = "Importación"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(256, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 110
        Me.Label1.Text = "Pedimento"
        '
        'lblDiaCom
        '
        Me.lblDiaCom.Location = New System.Drawing.Point(216, 72)
        Me.lblDiaCom.Name = "lblDiaCom"
        Me.lblDiaCom.Size = New System.Drawing.Size(32, 20)
        Me.lblDiaCom.TabIndex = 75
        Me.lblDiaCom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDiaCom, "Dias ")
        '
        'dtpFecPed
        '
        Me.dtpFecPed.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecPed.Location = New System.Drawing.Point(376, 72)
        Me.dtpFecPed.Name = "dtpFecPed"
        Me.dtpFecPed.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecPed.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.dtpFecPed, "Fecha de pedimento")
        Me.dtpFecPed.Value = New Date(2008, 4, 5, 20, 9, 52, 546)
        '
        'txtPed
        '
        Me.txtPed.ContextMenu = Me.cmnuConPed
        Me.txtPed.Location = New System.Drawing.Point(256, 72)
        Me.txtPed.MaxLength = 20
        Me.txtPed.Name = "txtPed"
        Me.txtPed.Size = New System.Drawing.Size(120, 20)
        Me.txtPed.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtPed, "Pedimento de importación")
        '
        'cmnuConPed
        '
        Me.cmnuConPed.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConPed})
        '
        'mnuConPed
        '
        Me.mnuConPed.Index = 0
        Me.mnuConPed.Text = "&Consultar pedimentos"
        '
        'txtFacCom
        '
        Me.txtFacCom.ContextMenu = Me.cmnuConFacCom
        Me.txtFacCom.Location = New System.Drawing.Point(48, 72)
        Me.txtFacCom.MaxLength = 12
        Me.txtFacCom.Name = "txtFacCom"
        Me.txtFacCom.Size = New System.Drawing.Size(80, 20)
        Me.txtFacCom.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtFacCom, "Clic derecho para consultar facturas de compra")
        '
        'cmnuConFacCom
        '
        Me.cmnuConFacCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConFacCom})
        '
        'mnuConFacCom
        '
        Me.mnuConFacCom.Index = 0
        Me.mnuConFacCom.Text = "&Consultar facturas de compra"
        '
        'txtPrv
        '
        Me.txtPrv.ContextMenu = Me.cmnuPrv
        Me.txtPrv.Location = New System.Drawing.Point(8, 32)
        Me.txtPrv.MaxLength = 5
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(40, 20)
        Me.txtPrv.TabIndex = 0
        Me.txtPrv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'lblPrv
        '
        Me.lblPrv.Location = New System.Drawing.Point(48, 32)
        Me.lblPrv.Name = "lblPrv"
        Me.lblPrv.Size = New System.Drawing.Size(448, 20)
        Me.lblPrv.TabIndex = 69
        Me.lblPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPrv, "Nombre del proveedor")
        '
        'dtpFecCom
        '
        Me.dtpFecCom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecCom.Location = New System.Drawing.Point(128, 72)
        Me.dtpFecCom.Name = "dtpFecCom"
        Me.dtpFecCom.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecCom.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFecCom, "Fecha de compra")
        Me.dtpFecCom.Value = New Date(2008, 4, 5, 20, 9, 52, 546)
        '
        'chkPrv
        '
        Me.chkPrv.Location = New System.Drawing.Point(24, 64)
        Me.chkPrv.Name = "chkPrv"
        Me.chkPrv.Size = New System.Drawing.Size(16, 16)
        Me.chkPrv.TabIndex = 112
        Me.ToolTip1.SetToolTip(Me.chkPrv, "No borrar información de insumo y proveedor")
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkCli)
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Controls.Add(Me.Label11)
        Me.GroupBox8.Controls.Add(Me.Label7)
        Me.GroupBox8.Controls.Add(Me.Label9)
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.lblDiaIns)
        Me.GroupBox8.Controls.Add(Me.dtpFecIns)
        Me.GroupBox8.Controls.Add(Me.lblDiaVta)
        Me.GroupBox8.Controls.Add(Me.txtFacVta)
        Me.GroupBox8.Controls.Add(Me.dtpFecVta)
        Me.GroupBox8.Controls.Add(Me.txtCli)
        Me.GroupBox8.Controls.Add(Me.lblNomCom)
        Me.GroupBox8.Controls.Add(Me.lblCli)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 240)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(504, 128)
        Me.GroupBox8.TabIndex = 3
        Me.GroupBox8.TabStop = False
        '
        'chkCli
        '
        Me.chkCli.Location = New System.Drawing.Point(24, 64)
        Me.chkCli.Name = "chkCli"
        Me.chkCli.Size = New System.Drawing.Size(16, 16)
        Me.chkCli.TabIndex = 113
        Me.ToolTip1.SetToolTip(Me.chkCli, "No borrar información del cliente")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 16)
        Me.Label14.TabIndex = 111
        Me.Label14.Text = "Cli"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(48, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(448, 16)
        Me.Label13.TabIndex = 110
        Me.Label13.Text = "Nombre del cliente"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(48, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 16)
        Me.Label11.TabIndex = 109
        Me.Label11.Text = "Factura"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(224, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 16)
        Me.Label7.TabIndex = 108
        Me.Label7.Text = "Dias"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(136, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 16)
        Me.Label9.TabIndex = 107
        Me.Label9.Text = "Venta"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(464, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 16)
        Me.Label6.TabIndex = 106
        Me.Label6.Text = "Dias"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(376, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 105
        Me.Label5.Text = "Instalación"
        '
        'lblDiaIns
        '
        Me.lblDiaIns.Location = New System.Drawing.Point(464, 96)
        Me.lblDiaIns.Name = "lblDiaIns"
        Me.lblDiaIns.Size = New System.Drawing.Size(32, 20)
        Me.lblDiaIns.TabIndex = 104
        Me.lblDiaIns.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDiaIns, "Dias ")
        '
        'dtpFecIns
        '
        Me.dtpFecIns.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecIns.Location = New System.Drawing.Point(376, 96)
        Me.dtpFecIns.Name = "dtpFecIns"
        Me.dtpFecIns.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecIns.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.dtpFecIns, "Fecha de instalación")
        Me.dtpFecIns.Value = New Date(2008, 4, 5, 20, 9, 52, 546)
        '
        'lblDiaVta
        '
        Me.lblDiaVta.Location = New System.Drawing.Point(224, 96)
        Me.lblDiaVta.Name = "lblDiaVta"
        Me.lblDiaVta.Size = New System.Drawing.Size(32, 20)
        Me.lblDiaVta.TabIndex = 102
        Me.lblDiaVta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDiaVta, "Dias ")
        '
        'txtFacVta
        '
        Me.txtFacVta.ContextMenu = Me.cmnuConFacVta
        Me.txtFacVta.Location = New System.Drawing.Point(48, 96)
        Me.txtFacVta.MaxLength = 12
        Me.txtFacVta.Name = "txtFacVta"
        Me.txtFacVta.Size = New System.Drawing.Size(80, 20)
        Me.txtFacVta.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtFacVta, "Clic derecho para consultar facturas de venta")
        '
        'cmnuConFacVta
        '
        Me.cmnuConFacVta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConFacVta})
        '
        'mnuConFacVta
        '
        Me.mnuConFacVta.Index = 0
        Me.mnuConFacVta.Text = "&Consultar facturas de venta"
        '
        'dtpFecVta
        '
        Me.dtpFecVta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecVta.Location = New System.Drawing.Point(136, 96)
        Me.dtpFecVta.Name = "dtpFecVta"
        Me.dtpFecVta.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecVta.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFecVta, "Fecha de venta")
        Me.dtpFecVta.Value = New Date(2008, 4, 5, 20, 9, 52, 546)
        '
        'txtCli
        '
        Me.txtCli.ContextMenu = Me.cmnuCli
        Me.txtCli.Location = New System.Drawing.Point(8, 32)
        Me.txtCli.MaxLength = 5
        Me.txtCli.Name = "txtCli"
        Me.txtCli.Size = New System.Drawing.Size(40, 20)
        Me.txtCli.TabIndex = 0
        Me.txtCli.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCli, "Clic derecho para consultar clientes")
        '
        'lblNomCom
        '
        Me.lblNomCom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomCom.Location = New System.Drawing.Point(48, 56)
        Me.lblNomCom.Name = "lblNomCom"
        Me.lblNomCom.Size = New System.Drawing.Size(448, 20)
        Me.lblNomCom.TabIndex = 68
        Me.lblNomCom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNomCom, "Nombre comercial del cliente")
        '
        'lblCli
        '
        Me.lblCli.Location = New System.Drawing.Point(48, 32)
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Size = New System.Drawing.Size(448, 20)
        Me.lblCli.TabIndex = 65
        Me.lblCli.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCli, "Nombre fiscal del cliente")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(224, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 32)
        Me.PictureBox1.TabIndex = 59
        Me.PictureBox1.TabStop = False
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 461)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(534, 16)
        Me.PBar1.TabIndex = 133
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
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
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 433)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 158
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.BorrarToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(534, 44)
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
        'frmFac_AltaSeries
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(534, 477)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_AltaSeries"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Alta de Series"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
