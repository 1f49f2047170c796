Partial Public Class frmFac_ManDatGrl
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_ManDatGrl))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblPai = New System.Windows.Forms.Label
        Me.lblEdo = New System.Windows.Forms.Label
        Me.txtCiu = New ControlTextBoxString.clase_TextBoxString
        Me.cmnuCiu = New System.Windows.Forms.ContextMenu
        Me.mncCiu = New System.Windows.Forms.MenuItem
        Me.mncAltaCiudades = New System.Windows.Forms.MenuItem
        Me.lblCiu = New System.Windows.Forms.Label
        Me.txtNum = New ControlTextBoxString.clase_TextBoxString
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtMun = New ControlTextBoxString.clase_TextBoxString
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtCp = New ControlTextBoxString.clase_TextBoxString
        Me.txtRfc = New ControlTextBoxString.clase_TextBoxString
        Me.txtCol = New ControlTextBoxString.clase_TextBoxString
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDom = New ControlTextBoxString.clase_TextBoxString
        Me.lblEmp = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCer = New System.Windows.Forms.Label
        Me.lblSel = New System.Windows.Forms.Label
        Me.lblCad = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtNumCer = New ControlTextBoxString.clase_TextBoxString
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnCer = New System.Windows.Forms.Button
        Me.btnSel = New System.Windows.Forms.Button
        Me.txtPsw = New ControlTextBoxString.clase_TextBoxString
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txtSer = New ControlTextBoxString.clase_TextBoxString
        Me.Label6 = New System.Windows.Forms.Label
        Me.PicCfd = New System.Windows.Forms.PictureBox
        Me.btnMismos = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.lblPaiE = New System.Windows.Forms.Label
        Me.lblEdoE = New System.Windows.Forms.Label
        Me.txtCiuE = New ControlTextBoxString.clase_TextBoxString
        Me.cmsCiu2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarCiudadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaDeCiudadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblCiuE = New System.Windows.Forms.Label
        Me.txtNumE = New ControlTextBoxString.clase_TextBoxString
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtMunE = New ControlTextBoxString.clase_TextBoxString
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtCpE = New ControlTextBoxString.clase_TextBoxString
        Me.txtColE = New ControlTextBoxString.clase_TextBoxString
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtDomE = New ControlTextBoxString.clase_TextBoxString
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmbForPag = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.cmbRegFis = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtLugExp = New ControlTextBoxString.clase_TextBoxString
        Me.cmbMetPag = New System.Windows.Forms.ComboBox
        Me.cmbUsoCfdi = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtBan = New System.Windows.Forms.TextBox
        Me.cmsConBancos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConBancos = New System.Windows.Forms.ToolStripMenuItem
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.lblBco = New System.Windows.Forms.Label
        Me.lblCta = New System.Windows.Forms.Label
        Me.lblCtaCnt = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.lblCtaComp = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtTip = New System.Windows.Forms.TextBox
        Me.cmnuTip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTiposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblTip = New System.Windows.Forms.Label
        Me.lblMsgBDCxc = New System.Windows.Forms.Label
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.lblBcoSat = New System.Windows.Forms.Label
        Me.txtCveBcoSat = New System.Windows.Forms.TextBox
        Me.cmnuConBcoSat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultaBancoSatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaRfcBancoSatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtCtaBcoSat = New ControlTextBoxString.clase_TextBoxString
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicCfd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsCiu2.SuspendLayout()
        Me.cmsConBancos.SuspendLayout()
        Me.cmnuTip.SuspendLayout()
        Me.cmnuConBcoSat.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.lblPai)
        Me.GroupBox1.Controls.Add(Me.lblEdo)
        Me.GroupBox1.Controls.Add(Me.txtCiu)
        Me.GroupBox1.Controls.Add(Me.lblCiu)
        Me.GroupBox1.Controls.Add(Me.txtNum)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtMun)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtCp)
        Me.GroupBox1.Controls.Add(Me.txtRfc)
        Me.GroupBox1.Controls.Add(Me.txtCol)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtDom)
        Me.GroupBox1.Controls.Add(Me.lblEmp)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(592, 166)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 116)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 20)
        Me.Label18.TabIndex = 61
        Me.Label18.Text = "Municipio"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label18, "Municipio o Delegación")
        '
        'lblPai
        '
        Me.lblPai.Location = New System.Drawing.Point(64, 96)
        Me.lblPai.Name = "lblPai"
        Me.lblPai.Size = New System.Drawing.Size(296, 20)
        Me.lblPai.TabIndex = 60
        Me.lblPai.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPai, "Nombre del Pais")
        '
        'lblEdo
        '
        Me.lblEdo.Location = New System.Drawing.Point(384, 76)
        Me.lblEdo.Name = "lblEdo"
        Me.lblEdo.Size = New System.Drawing.Size(192, 20)
        Me.lblEdo.TabIndex = 59
        Me.lblEdo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblEdo, "Nombre del Estado")
        '
        'txtCiu
        '
        Me.txtCiu.ContextMenu = Me.cmnuCiu
        Me.txtCiu.Location = New System.Drawing.Point(64, 76)
        Me.txtCiu.MaxLength = 3
        Me.txtCiu.Name = "txtCiu"
        Me.txtCiu.Size = New System.Drawing.Size(32, 20)
        Me.txtCiu.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCiu, "Clic derecho, para consultar ciudades")
        '
        'cmnuCiu
        '
        Me.cmnuCiu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncCiu, Me.mncAltaCiudades})
        '
        'mncCiu
        '
        Me.mncCiu.Index = 0
        Me.mncCiu.Text = "Consultar ciudades"
        '
        'mncAltaCiudades
        '
        Me.mncAltaCiudades.Index = 1
        Me.mncAltaCiudades.Text = "Alta de ciudades"
        '
        'lblCiu
        '
        Me.lblCiu.Location = New System.Drawing.Point(96, 76)
        Me.lblCiu.Name = "lblCiu"
        Me.lblCiu.Size = New System.Drawing.Size(232, 20)
        Me.lblCiu.TabIndex = 58
        Me.lblCiu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiu, "Nombre de la ciudad")
        '
        'txtNum
        '
        Me.txtNum.Location = New System.Drawing.Point(536, 36)
        Me.txtNum.MaxLength = 10
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(40, 20)
        Me.txtNum.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtNum, "Número")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(512, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(24, 20)
        Me.Label17.TabIndex = 56
        Me.Label17.Text = "No"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label17, "Número")
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 96)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 20)
        Me.Label16.TabIndex = 55
        Me.Label16.Text = "Pais"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label16, "Pais")
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(328, 76)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 20)
        Me.Label15.TabIndex = 54
        Me.Label15.Text = "Estado"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label15, "Estado")
        '
        'txtMun
        '
        Me.txtMun.Location = New System.Drawing.Point(64, 116)
        Me.txtMun.MaxLength = 80
        Me.txtMun.Name = "txtMun"
        Me.txtMun.Size = New System.Drawing.Size(512, 20)
        Me.txtMun.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtMun, "Municipi o delegación")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(360, 96)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 20)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "Cp"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, "Codigo postal")
        '
        'txtCp
        '
        Me.txtCp.Location = New System.Drawing.Point(384, 96)
        Me.txtCp.MaxLength = 5
        Me.txtCp.Name = "txtCp"
        Me.txtCp.Size = New System.Drawing.Size(40, 20)
        Me.txtCp.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtCp, "Registro federal de causantes")
        '
        'txtRfc
        '
        Me.txtRfc.Location = New System.Drawing.Point(64, 136)
        Me.txtRfc.MaxLength = 20
        Me.txtRfc.Name = "txtRfc"
        Me.txtRfc.Size = New System.Drawing.Size(128, 20)
        Me.txtRfc.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtRfc, "Registro federal de causantes")
        '
        'txtCol
        '
        Me.txtCol.Location = New System.Drawing.Point(64, 56)
        Me.txtCol.MaxLength = 80
        Me.txtCol.Name = "txtCol"
        Me.txtCol.Size = New System.Drawing.Size(512, 20)
        Me.txtCol.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCol, "Colonia o fraccionamiento")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Rfc"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 20)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Ciudad"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Ciudad")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 20)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Colonia"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Colonia o fraccionamiento")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Dirección"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Domicilio fiscal de la empresa")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Nombre "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label1, "Nombre fiscal de la empresa.  Empresa autorizada.")
        '
        'txtDom
        '
        Me.txtDom.Location = New System.Drawing.Point(64, 36)
        Me.txtDom.MaxLength = 80
        Me.txtDom.Name = "txtDom"
        Me.txtDom.Size = New System.Drawing.Size(448, 20)
        Me.txtDom.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtDom, "Domicilio fiscal de la empresa")
        '
        'lblEmp
        '
        Me.lblEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmp.ForeColor = System.Drawing.Color.Blue
        Me.lblEmp.Location = New System.Drawing.Point(64, 16)
        Me.lblEmp.Name = "lblEmp"
        Me.lblEmp.Size = New System.Drawing.Size(512, 20)
        Me.lblEmp.TabIndex = 47
        Me.lblEmp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblEmp, "Nombre fiscal de la empresa.  Empresa autorizada.")
        '
        'lblCer
        '
        Me.lblCer.Location = New System.Drawing.Point(34, 115)
        Me.lblCer.Name = "lblCer"
        Me.lblCer.Size = New System.Drawing.Size(811, 20)
        Me.lblCer.TabIndex = 29
        Me.lblCer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCer, "Certificado de facturación electrónica")
        '
        'lblSel
        '
        Me.lblSel.Location = New System.Drawing.Point(34, 75)
        Me.lblSel.Name = "lblSel"
        Me.lblSel.Size = New System.Drawing.Size(811, 20)
        Me.lblSel.TabIndex = 28
        Me.lblSel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSel, "Sello de facturación electrónica")
        '
        'lblCad
        '
        Me.lblCad.Location = New System.Drawing.Point(250, 154)
        Me.lblCad.Name = "lblCad"
        Me.lblCad.Size = New System.Drawing.Size(88, 20)
        Me.lblCad.TabIndex = 27
        Me.lblCad.Text = "2010-12-31"
        Me.lblCad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCad, "Fecha de caducidad")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(250, 138)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Caducidad"
        Me.ToolTip1.SetToolTip(Me.Label12, "Fecha de caducidad")
        '
        'dtpFec
        '
        Me.dtpFec.Enabled = False
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(162, 154)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de Salida")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(162, 138)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Fecha"
        Me.ToolTip1.SetToolTip(Me.Label11, "Fecha de caducidad")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(34, 138)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(128, 16)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Número de Certificado"
        Me.ToolTip1.SetToolTip(Me.Label10, "Número de Certificado")
        '
        'txtNumCer
        '
        Me.txtNumCer.Enabled = False
        Me.txtNumCer.Location = New System.Drawing.Point(34, 154)
        Me.txtNumCer.MaxLength = 20
        Me.txtNumCer.Name = "txtNumCer"
        Me.txtNumCer.Size = New System.Drawing.Size(128, 20)
        Me.txtNumCer.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtNumCer, "Número de Certificado")
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(34, 101)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(811, 16)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Certificado de Sello Digital (CSD)"
        Me.ToolTip1.SetToolTip(Me.Label9, "Certificado de Sello Digital (CSD)")
        '
        'btnCer
        '
        Me.btnCer.Image = CType(resources.GetObject("btnCer.Image"), System.Drawing.Image)
        Me.btnCer.Location = New System.Drawing.Point(10, 115)
        Me.btnCer.Name = "btnCer"
        Me.btnCer.Size = New System.Drawing.Size(24, 24)
        Me.btnCer.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnCer, "Explorador")
        '
        'btnSel
        '
        Me.btnSel.Image = CType(resources.GetObject("btnSel.Image"), System.Drawing.Image)
        Me.btnSel.Location = New System.Drawing.Point(10, 75)
        Me.btnSel.Name = "btnSel"
        Me.btnSel.Size = New System.Drawing.Size(24, 24)
        Me.btnSel.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnSel, "Explorador")
        '
        'txtPsw
        '
        Me.txtPsw.Location = New System.Drawing.Point(851, 74)
        Me.txtPsw.MaxLength = 50
        Me.txtPsw.Name = "txtPsw"
        Me.txtPsw.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPsw.Size = New System.Drawing.Size(118, 20)
        Me.txtPsw.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtPsw, "Password de Sello")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(851, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(118, 16)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Contraseña"
        Me.ToolTip1.SetToolTip(Me.Label8, "Contraseña")
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(34, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(811, 16)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Cerificado de Firma Electrónica Avanzada (FEA)"
        Me.ToolTip1.SetToolTip(Me.Label7, "Cerificado de Firma Electrónica Avanzada (FEA)")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(420, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(191, 28)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Factura electrónica activada")
        '
        'txtSer
        '
        Me.txtSer.Location = New System.Drawing.Point(34, 35)
        Me.txtSer.MaxLength = 10
        Me.txtSer.Name = "txtSer"
        Me.txtSer.Size = New System.Drawing.Size(96, 20)
        Me.txtSer.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtSer, "Serie de facturación electrónica")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(34, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Serie"
        Me.ToolTip1.SetToolTip(Me.Label6, "Serie de facturación electrónica")
        '
        'PicCfd
        '
        Me.PicCfd.Image = CType(resources.GetObject("PicCfd.Image"), System.Drawing.Image)
        Me.PicCfd.Location = New System.Drawing.Point(895, 115)
        Me.PicCfd.Name = "PicCfd"
        Me.PicCfd.Size = New System.Drawing.Size(64, 64)
        Me.PicCfd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicCfd.TabIndex = 129
        Me.PicCfd.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicCfd, "Comprobante Fiscal Digital")
        '
        'btnMismos
        '
        Me.btnMismos.Location = New System.Drawing.Point(544, 75)
        Me.btnMismos.Name = "btnMismos"
        Me.btnMismos.Size = New System.Drawing.Size(32, 21)
        Me.btnMismos.TabIndex = 62
        Me.btnMismos.Text = "Me"
        Me.ToolTip1.SetToolTip(Me.btnMismos, "Asignar mismos valores del emisir")
        Me.btnMismos.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 96)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 20)
        Me.Label19.TabIndex = 61
        Me.Label19.Text = "Municipio"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label19, "Municipio o Delegación")
        '
        'lblPaiE
        '
        Me.lblPaiE.Location = New System.Drawing.Point(64, 76)
        Me.lblPaiE.Name = "lblPaiE"
        Me.lblPaiE.Size = New System.Drawing.Size(296, 20)
        Me.lblPaiE.TabIndex = 60
        Me.lblPaiE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPaiE, "Nombre del País")
        '
        'lblEdoE
        '
        Me.lblEdoE.Location = New System.Drawing.Point(384, 56)
        Me.lblEdoE.Name = "lblEdoE"
        Me.lblEdoE.Size = New System.Drawing.Size(192, 20)
        Me.lblEdoE.TabIndex = 59
        Me.lblEdoE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblEdoE, "Nombre del Estado")
        '
        'txtCiuE
        '
        Me.txtCiuE.ContextMenu = Me.cmnuCiu
        Me.txtCiuE.ContextMenuStrip = Me.cmsCiu2
        Me.txtCiuE.Location = New System.Drawing.Point(64, 56)
        Me.txtCiuE.MaxLength = 3
        Me.txtCiuE.Name = "txtCiuE"
        Me.txtCiuE.Size = New System.Drawing.Size(32, 20)
        Me.txtCiuE.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCiuE, "Clic derecho, para consultar ciudades")
        '
        'cmsCiu2
        '
        Me.cmsCiu2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarCiudadesToolStripMenuItem, Me.AltaDeCiudadesToolStripMenuItem})
        Me.cmsCiu2.Name = "cmsCiu2"
        Me.cmsCiu2.Size = New System.Drawing.Size(176, 48)
        '
        'ConsultarCiudadesToolStripMenuItem
        '
        Me.ConsultarCiudadesToolStripMenuItem.Name = "ConsultarCiudadesToolStripMenuItem"
        Me.ConsultarCiudadesToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ConsultarCiudadesToolStripMenuItem.Text = "&Consultar ciudades"
        '
        'AltaDeCiudadesToolStripMenuItem
        '
        Me.AltaDeCiudadesToolStripMenuItem.Name = "AltaDeCiudadesToolStripMenuItem"
        Me.AltaDeCiudadesToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.AltaDeCiudadesToolStripMenuItem.Text = "&Alta de ciudades"
        '
        'lblCiuE
        '
        Me.lblCiuE.Location = New System.Drawing.Point(96, 56)
        Me.lblCiuE.Name = "lblCiuE"
        Me.lblCiuE.Size = New System.Drawing.Size(232, 20)
        Me.lblCiuE.TabIndex = 58
        Me.lblCiuE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiuE, "Nombre de la ciudad")
        '
        'txtNumE
        '
        Me.txtNumE.Location = New System.Drawing.Point(536, 16)
        Me.txtNumE.MaxLength = 10
        Me.txtNumE.Name = "txtNumE"
        Me.txtNumE.Size = New System.Drawing.Size(40, 20)
        Me.txtNumE.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtNumE, "Número")
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(512, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(24, 20)
        Me.Label22.TabIndex = 56
        Me.Label22.Text = "No"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label22, "Número")
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 76)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 20)
        Me.Label23.TabIndex = 55
        Me.Label23.Text = "País"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label23, "País")
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(328, 56)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 20)
        Me.Label24.TabIndex = 54
        Me.Label24.Text = "Estado"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label24, "Estado")
        '
        'txtMunE
        '
        Me.txtMunE.Location = New System.Drawing.Point(64, 96)
        Me.txtMunE.MaxLength = 80
        Me.txtMunE.Name = "txtMunE"
        Me.txtMunE.Size = New System.Drawing.Size(512, 20)
        Me.txtMunE.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtMunE, "Municipi o delegación")
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(360, 76)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(24, 20)
        Me.Label25.TabIndex = 49
        Me.Label25.Text = "Cp"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label25, "Codigo postal")
        '
        'txtCpE
        '
        Me.txtCpE.Location = New System.Drawing.Point(384, 76)
        Me.txtCpE.MaxLength = 5
        Me.txtCpE.Name = "txtCpE"
        Me.txtCpE.Size = New System.Drawing.Size(40, 20)
        Me.txtCpE.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtCpE, "Registro federal de causantes")
        '
        'txtColE
        '
        Me.txtColE.Location = New System.Drawing.Point(64, 36)
        Me.txtColE.MaxLength = 80
        Me.txtColE.Name = "txtColE"
        Me.txtColE.Size = New System.Drawing.Size(512, 20)
        Me.txtColE.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtColE, "Colonia o fraccionamiento")
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 56)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(56, 20)
        Me.Label27.TabIndex = 8
        Me.Label27.Text = "Ciudad"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label27, "Ciudad")
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(8, 36)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(56, 20)
        Me.Label28.TabIndex = 7
        Me.Label28.Text = "Colonia"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label28, "Colonia o fraccionamiento")
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(8, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(56, 20)
        Me.Label29.TabIndex = 6
        Me.Label29.Text = "Dirección"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label29, "Domicilio fiscal de la empresa")
        '
        'txtDomE
        '
        Me.txtDomE.Location = New System.Drawing.Point(64, 16)
        Me.txtDomE.MaxLength = 80
        Me.txtDomE.Name = "txtDomE"
        Me.txtDomE.Size = New System.Drawing.Size(448, 20)
        Me.txtDomE.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtDomE, "Domicilio fiscal de la empresa")
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(6, 97)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(370, 16)
        Me.Label21.TabIndex = 135
        Me.Label21.Text = "Método de Pago"
        Me.ToolTip1.SetToolTip(Me.Label21, "Método de Pago")
        '
        'cmbForPag
        '
        Me.cmbForPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbForPag.FormattingEnabled = True
        Me.cmbForPag.Location = New System.Drawing.Point(6, 73)
        Me.cmbForPag.Name = "cmbForPag"
        Me.cmbForPag.Size = New System.Drawing.Size(371, 20)
        Me.cmbForPag.TabIndex = 134
        Me.ToolTip1.SetToolTip(Me.cmbForPag, "Forma de Pago")
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(6, 57)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(370, 16)
        Me.Label20.TabIndex = 133
        Me.Label20.Text = "Forma de Pago"
        Me.ToolTip1.SetToolTip(Me.Label20, "Forma de Pago")
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(6, 18)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(370, 16)
        Me.Label26.TabIndex = 132
        Me.Label26.Text = "Régimen Fiscal"
        Me.ToolTip1.SetToolTip(Me.Label26, "Régimen Fiscal")
        '
        'cmbRegFis
        '
        Me.cmbRegFis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegFis.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRegFis.FormattingEnabled = True
        Me.cmbRegFis.Location = New System.Drawing.Point(6, 34)
        Me.cmbRegFis.Name = "cmbRegFis"
        Me.cmbRegFis.Size = New System.Drawing.Size(370, 20)
        Me.cmbRegFis.TabIndex = 131
        Me.ToolTip1.SetToolTip(Me.cmbRegFis, "Régimen Fiscal")
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(8, 116)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(110, 20)
        Me.Label30.TabIndex = 140
        Me.Label30.Text = "Lugar de expedición"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label30, "Municipio o Delegación")
        '
        'txtLugExp
        '
        Me.txtLugExp.Location = New System.Drawing.Point(118, 116)
        Me.txtLugExp.MaxLength = 20
        Me.txtLugExp.Name = "txtLugExp"
        Me.txtLugExp.Size = New System.Drawing.Size(181, 20)
        Me.txtLugExp.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtLugExp, "Lugar de expedición")
        '
        'cmbMetPag
        '
        Me.cmbMetPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMetPag.FormattingEnabled = True
        Me.cmbMetPag.Location = New System.Drawing.Point(6, 113)
        Me.cmbMetPag.Name = "cmbMetPag"
        Me.cmbMetPag.Size = New System.Drawing.Size(370, 20)
        Me.cmbMetPag.TabIndex = 141
        Me.ToolTip1.SetToolTip(Me.cmbMetPag, "Método de Pago")
        '
        'cmbUsoCfdi
        '
        Me.cmbUsoCfdi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUsoCfdi.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUsoCfdi.FormattingEnabled = True
        Me.cmbUsoCfdi.Location = New System.Drawing.Point(6, 153)
        Me.cmbUsoCfdi.Name = "cmbUsoCfdi"
        Me.cmbUsoCfdi.Size = New System.Drawing.Size(370, 20)
        Me.cmbUsoCfdi.TabIndex = 143
        Me.ToolTip1.SetToolTip(Me.cmbUsoCfdi, "Uso de CFDI")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 137)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(370, 16)
        Me.Label14.TabIndex = 142
        Me.Label14.Text = "Uso de CFDI"
        Me.ToolTip1.SetToolTip(Me.Label14, "Uso de CFDI")
        '
        'txtBan
        '
        Me.txtBan.ContextMenuStrip = Me.cmsConBancos
        Me.txtBan.Location = New System.Drawing.Point(50, 20)
        Me.txtBan.MaxLength = 2
        Me.txtBan.Name = "txtBan"
        Me.txtBan.Size = New System.Drawing.Size(24, 20)
        Me.txtBan.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtBan, "Clic derecho para consultar bancos.  Banco en que se recibe normalmente los pagos" & _
                ".")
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
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(6, 20)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(44, 20)
        Me.Label33.TabIndex = 50
        Me.Label33.Text = "Banco"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label33, "Banco en que se reciben lnormalmente os pagos")
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(6, 39)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(122, 20)
        Me.Label34.TabIndex = 51
        Me.Label34.Text = "Cuenta"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label34, "Cuenta bancaria")
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(6, 59)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(122, 20)
        Me.Label35.TabIndex = 52
        Me.Label35.Text = "Cuenta contable"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label35, "Banco en que se reciben lnormalmente os pagos")
        '
        'lblBco
        '
        Me.lblBco.Location = New System.Drawing.Point(74, 20)
        Me.lblBco.Name = "lblBco"
        Me.lblBco.Size = New System.Drawing.Size(302, 20)
        Me.lblBco.TabIndex = 63
        Me.lblBco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblBco, "Nombre del Banco")
        '
        'lblCta
        '
        Me.lblCta.Location = New System.Drawing.Point(128, 40)
        Me.lblCta.Name = "lblCta"
        Me.lblCta.Size = New System.Drawing.Size(187, 20)
        Me.lblCta.TabIndex = 64
        Me.lblCta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCta, "Cuenta bancaria")
        '
        'lblCtaCnt
        '
        Me.lblCtaCnt.Location = New System.Drawing.Point(128, 59)
        Me.lblCtaCnt.Name = "lblCtaCnt"
        Me.lblCtaCnt.Size = New System.Drawing.Size(187, 20)
        Me.lblCtaCnt.TabIndex = 65
        Me.lblCtaCnt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCtaCnt, "Cuenta contable")
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(6, 79)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(122, 20)
        Me.Label31.TabIndex = 66
        Me.Label31.Text = "Complementaria dlls"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label31, "Cuenta contable complementaria dólares")
        '
        'lblCtaComp
        '
        Me.lblCtaComp.Location = New System.Drawing.Point(128, 79)
        Me.lblCtaComp.Name = "lblCtaComp"
        Me.lblCtaComp.Size = New System.Drawing.Size(187, 20)
        Me.lblCtaComp.TabIndex = 67
        Me.lblCtaComp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCtaComp, "Cuenta contable complementaria dólares")
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(6, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 20)
        Me.Label32.TabIndex = 51
        Me.Label32.Text = "Tipo"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label32, "Tipo de abono en cuentas por cobrar")
        '
        'txtTip
        '
        Me.txtTip.ContextMenuStrip = Me.cmnuTip
        Me.txtTip.Location = New System.Drawing.Point(50, 16)
        Me.txtTip.MaxLength = 3
        Me.txtTip.Name = "txtTip"
        Me.txtTip.Size = New System.Drawing.Size(24, 20)
        Me.txtTip.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTip, "Clic derecho para consultar tipos.")
        '
        'cmnuTip
        '
        Me.cmnuTip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarTiposToolStripMenuItem})
        Me.cmnuTip.Name = "cmnuTip"
        Me.cmnuTip.Size = New System.Drawing.Size(155, 26)
        '
        'ConsultarTiposToolStripMenuItem
        '
        Me.ConsultarTiposToolStripMenuItem.Name = "ConsultarTiposToolStripMenuItem"
        Me.ConsultarTiposToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ConsultarTiposToolStripMenuItem.Text = "&Consultar tipos"
        '
        'lblTip
        '
        Me.lblTip.Location = New System.Drawing.Point(74, 16)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(302, 20)
        Me.lblTip.TabIndex = 64
        Me.lblTip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTip, "Tipo de abono en cuentas por cobrar")
        '
        'lblMsgBDCxc
        '
        Me.lblMsgBDCxc.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBDCxc.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBDCxc.Location = New System.Drawing.Point(641, 632)
        Me.lblMsgBDCxc.Name = "lblMsgBDCxc"
        Me.lblMsgBDCxc.Size = New System.Drawing.Size(184, 26)
        Me.lblMsgBDCxc.TabIndex = 130
        Me.lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar inactivada.  BDCxc_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBDCxc, "Interfase a Contabilidad inactivada.")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(826, 632)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(162, 26)
        Me.lblMsgBD.TabIndex = 131
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        '
        'lblBcoSat
        '
        Me.lblBcoSat.Location = New System.Drawing.Point(95, 16)
        Me.lblBcoSat.Name = "lblBcoSat"
        Me.lblBcoSat.Size = New System.Drawing.Size(302, 20)
        Me.lblBcoSat.TabIndex = 64
        Me.lblBcoSat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblBcoSat, "Nombre de banco Sat ")
        '
        'txtCveBcoSat
        '
        Me.txtCveBcoSat.ContextMenuStrip = Me.cmnuConBcoSat
        Me.txtCveBcoSat.Location = New System.Drawing.Point(71, 16)
        Me.txtCveBcoSat.MaxLength = 3
        Me.txtCveBcoSat.Name = "txtCveBcoSat"
        Me.txtCveBcoSat.Size = New System.Drawing.Size(24, 20)
        Me.txtCveBcoSat.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCveBcoSat, "Clic derecho para consultar bancos Sat")
        '
        'cmnuConBcoSat
        '
        Me.cmnuConBcoSat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultaBancoSatToolStripMenuItem, Me.AltaRfcBancoSatToolStripMenuItem})
        Me.cmnuConBcoSat.Name = "cmnuConBcoSat"
        Me.cmnuConBcoSat.Size = New System.Drawing.Size(177, 48)
        '
        'ConsultaBancoSatToolStripMenuItem
        '
        Me.ConsultaBancoSatToolStripMenuItem.Name = "ConsultaBancoSatToolStripMenuItem"
        Me.ConsultaBancoSatToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ConsultaBancoSatToolStripMenuItem.Text = "&Consulta Banco Sat"
        '
        'AltaRfcBancoSatToolStripMenuItem
        '
        Me.AltaRfcBancoSatToolStripMenuItem.Name = "AltaRfcBancoSatToolStripMenuItem"
        Me.AltaRfcBancoSatToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.AltaRfcBancoSatToolStripMenuItem.Text = "&Alta Rfc Banco Sat"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(6, 16)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(65, 20)
        Me.Label37.TabIndex = 51
        Me.Label37.Text = "Banco Sat"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label37, "Tipo de abono en cuentas por cobrar")
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(6, 36)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(65, 20)
        Me.Label38.TabIndex = 65
        Me.Label38.Text = "Cuenta"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label38, "Tipo de abono en cuentas por cobrar")
        '
        'txtCtaBcoSat
        '
        Me.txtCtaBcoSat.Location = New System.Drawing.Point(71, 36)
        Me.txtCtaBcoSat.MaxLength = 20
        Me.txtCtaBcoSat.Name = "txtCtaBcoSat"
        Me.txtCtaBcoSat.Size = New System.Drawing.Size(130, 20)
        Me.txtCtaBcoSat.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCtaBcoSat, "Cuenta de banco SAT receptor")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PicCfd)
        Me.GroupBox2.Controls.Add(Me.lblCer)
        Me.GroupBox2.Controls.Add(Me.lblSel)
        Me.GroupBox2.Controls.Add(Me.lblCad)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.dtpFec)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtNumCer)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.btnCer)
        Me.GroupBox2.Controls.Add(Me.btnSel)
        Me.GroupBox2.Controls.Add(Me.txtPsw)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.txtSer)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 433)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(980, 188)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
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
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.txtLugExp)
        Me.GroupBox3.Controls.Add(Me.btnMismos)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.lblPaiE)
        Me.GroupBox3.Controls.Add(Me.lblEdoE)
        Me.GroupBox3.Controls.Add(Me.txtCiuE)
        Me.GroupBox3.Controls.Add(Me.lblCiuE)
        Me.GroupBox3.Controls.Add(Me.txtNumE)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.txtMunE)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.txtCpE)
        Me.GroupBox3.Controls.Add(Me.txtColE)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.txtDomE)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 219)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(592, 144)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Expedido en"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbUsoCfdi)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.cmbMetPag)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.cmbRegFis)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.cmbForPag)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Location = New System.Drawing.Point(610, 47)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(382, 179)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblCtaComp)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.lblCtaCnt)
        Me.GroupBox4.Controls.Add(Me.lblCta)
        Me.GroupBox4.Controls.Add(Me.lblBco)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Controls.Add(Me.Label34)
        Me.GroupBox4.Controls.Add(Me.Label33)
        Me.GroupBox4.Controls.Add(Me.txtBan)
        Me.GroupBox4.Location = New System.Drawing.Point(610, 233)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(382, 108)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Banco donde se recibe generalmente los pagos  -  Contabilidad"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblTip)
        Me.GroupBox6.Controls.Add(Me.txtTip)
        Me.GroupBox6.Controls.Add(Me.Label32)
        Me.GroupBox6.Location = New System.Drawing.Point(610, 347)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(382, 39)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Tipo de abono - Cuentas por cobrar"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtCtaBcoSat)
        Me.GroupBox7.Controls.Add(Me.Label38)
        Me.GroupBox7.Controls.Add(Me.lblBcoSat)
        Me.GroupBox7.Controls.Add(Me.txtCveBcoSat)
        Me.GroupBox7.Controls.Add(Me.Label37)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 369)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(592, 60)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Banco Sat Receptor"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.GuardarToolStripButton, Me.ToolStripSeparator4})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1000, 44)
        Me.ToolStrip1.TabIndex = 190
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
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
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 636)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 241
        Me.PicLogo.TabStop = False
        '
        'frmFac_ManDatGrl
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1000, 667)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.lblMsgBDCxc)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ManDatGrl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Datos Generales de la Empresa"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicCfd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsCiu2.ResumeLayout(False)
        Me.cmsConBancos.ResumeLayout(False)
        Me.cmnuTip.ResumeLayout(False)
        Me.cmnuConBcoSat.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
