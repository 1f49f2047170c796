<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ManCtaIva
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmnuTip As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConTipPol As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents fraCtaContab As System.Windows.Forms.GroupBox
    Friend WithEvents txtCc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc2 As System.Windows.Forms.TextBox
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents lblDesIvaTra As System.Windows.Forms.Label
    Friend WithEvents lblDesComDlsCli As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents lblDesIng As System.Windows.Forms.Label
    Friend WithEvents lblDesIvaRet As System.Windows.Forms.Label
    Friend WithEvents lblDesIsrRet As System.Windows.Forms.Label
    Friend WithEvents cmnuCatCat1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCatCta1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblCtaIvaTra As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblCtaIvaPag As System.Windows.Forms.Label
    Friend WithEvents lblCtaIvaRet As System.Windows.Forms.Label
    Friend WithEvents lblCtaIsrRet As System.Windows.Forms.Label
    Friend WithEvents lblCtaIng As System.Windows.Forms.Label
    Friend WithEvents lblCC1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDesIvaPag As System.Windows.Forms.Label
    Friend WithEvents lblCtaComDlsCli As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblDesIeps As System.Windows.Forms.Label
    Friend WithEvents lblCtaIeps As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmbSel As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_ManCtaIva))
        Me.cmnuTip = New System.Windows.Forms.ContextMenu()
        Me.cmnuConTipPol = New System.Windows.Forms.MenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCc1 = New System.Windows.Forms.TextBox()
        Me.cmnuCatCat1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCatCta1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtCc4 = New System.Windows.Forms.TextBox()
        Me.txtCc3 = New System.Windows.Forms.TextBox()
        Me.txtCc2 = New System.Windows.Forms.TextBox()
        Me.lblMsgBD = New System.Windows.Forms.Label()
        Me.lblDesIvaTra = New System.Windows.Forms.Label()
        Me.lblDesComDlsCli = New System.Windows.Forms.Label()
        Me.lblDesIng = New System.Windows.Forms.Label()
        Me.lblDesIsrRet = New System.Windows.Forms.Label()
        Me.lblDesIvaRet = New System.Windows.Forms.Label()
        Me.lblCtaIvaTra = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblCtaIng = New System.Windows.Forms.Label()
        Me.lblCtaIsrRet = New System.Windows.Forms.Label()
        Me.lblCtaIvaRet = New System.Windows.Forms.Label()
        Me.lblCtaIvaPag = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblCC1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblCtaComDlsCli = New System.Windows.Forms.Label()
        Me.lblDesIvaPag = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblCtaIeps = New System.Windows.Forms.Label()
        Me.lblDesIeps = New System.Windows.Forms.Label()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraCtaContab = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnReg = New System.Windows.Forms.Button()
        Me.cmbSel = New System.Windows.Forms.ComboBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.cmnuCatCat1.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCtaContab.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmnuTip
        '
        Me.cmnuTip.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConTipPol})
        '
        'cmnuConTipPol
        '
        Me.cmnuConTipPol.Index = 0
        Me.cmnuConTipPol.Text = "&Consultar pólizas"
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(267, 369)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 63
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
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
        'txtCc1
        '
        Me.txtCc1.ContextMenuStrip = Me.cmnuCatCat1
        Me.txtCc1.Location = New System.Drawing.Point(110, 56)
        Me.txtCc1.MaxLength = 4
        Me.txtCc1.Name = "txtCc1"
        Me.txtCc1.Size = New System.Drawing.Size(32, 20)
        Me.txtCc1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCc1, "Clic derecho para consultar cuentas")
        '
        'cmnuCatCat1
        '
        Me.cmnuCatCat1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCatCta1})
        Me.cmnuCatCat1.Name = "cmnuCatCat1"
        Me.cmnuCatCat1.Size = New System.Drawing.Size(235, 26)
        '
        'mnuCatCta1
        '
        Me.mnuCatCta1.Name = "mnuCatCta1"
        Me.mnuCatCta1.Size = New System.Drawing.Size(234, 22)
        Me.mnuCatCta1.Text = "&Consultar catálogo de cuentas"
        '
        'txtCc4
        '
        Me.txtCc4.Location = New System.Drawing.Point(206, 56)
        Me.txtCc4.MaxLength = 4
        Me.txtCc4.Name = "txtCc4"
        Me.txtCc4.Size = New System.Drawing.Size(32, 20)
        Me.txtCc4.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCc4, "SubCuenta3")
        '
        'txtCc3
        '
        Me.txtCc3.Location = New System.Drawing.Point(174, 56)
        Me.txtCc3.MaxLength = 4
        Me.txtCc3.Name = "txtCc3"
        Me.txtCc3.Size = New System.Drawing.Size(32, 20)
        Me.txtCc3.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCc3, "SubCuenta2")
        '
        'txtCc2
        '
        Me.txtCc2.Location = New System.Drawing.Point(142, 56)
        Me.txtCc2.MaxLength = 4
        Me.txtCc2.Name = "txtCc2"
        Me.txtCc2.Size = New System.Drawing.Size(32, 20)
        Me.txtCc2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCc2, "SubCuenta1")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(531, 369)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(164, 30)
        Me.lblMsgBD.TabIndex = 115
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        '
        'lblDesIvaTra
        '
        Me.lblDesIvaTra.Location = New System.Drawing.Point(238, 28)
        Me.lblDesIvaTra.Name = "lblDesIvaTra"
        Me.lblDesIvaTra.Size = New System.Drawing.Size(425, 20)
        Me.lblDesIvaTra.TabIndex = 64
        Me.lblDesIvaTra.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesIvaTra, "Iva trasladado")
        '
        'lblDesComDlsCli
        '
        Me.lblDesComDlsCli.Location = New System.Drawing.Point(238, 48)
        Me.lblDesComDlsCli.Name = "lblDesComDlsCli"
        Me.lblDesComDlsCli.Size = New System.Drawing.Size(425, 20)
        Me.lblDesComDlsCli.TabIndex = 64
        Me.lblDesComDlsCli.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesComDlsCli, "Cuenta complementaria dólares")
        '
        'lblDesIng
        '
        Me.lblDesIng.Location = New System.Drawing.Point(238, 68)
        Me.lblDesIng.Name = "lblDesIng"
        Me.lblDesIng.Size = New System.Drawing.Size(425, 20)
        Me.lblDesIng.TabIndex = 64
        Me.lblDesIng.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesIng, "Ingresos")
        '
        'lblDesIsrRet
        '
        Me.lblDesIsrRet.Location = New System.Drawing.Point(238, 88)
        Me.lblDesIsrRet.Name = "lblDesIsrRet"
        Me.lblDesIsrRet.Size = New System.Drawing.Size(425, 20)
        Me.lblDesIsrRet.TabIndex = 64
        Me.lblDesIsrRet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesIsrRet, "Cuenta Isr retenido")
        '
        'lblDesIvaRet
        '
        Me.lblDesIvaRet.Location = New System.Drawing.Point(238, 108)
        Me.lblDesIvaRet.Name = "lblDesIvaRet"
        Me.lblDesIvaRet.Size = New System.Drawing.Size(425, 20)
        Me.lblDesIvaRet.TabIndex = 64
        Me.lblDesIvaRet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesIvaRet, "Iva Retenido")
        '
        'lblCtaIvaTra
        '
        Me.lblCtaIvaTra.Location = New System.Drawing.Point(110, 28)
        Me.lblCtaIvaTra.Name = "lblCtaIvaTra"
        Me.lblCtaIvaTra.Size = New System.Drawing.Size(128, 20)
        Me.lblCtaIvaTra.TabIndex = 65
        Me.lblCtaIvaTra.Text = "1102 0001 0001 0001"
        Me.lblCtaIvaTra.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCtaIvaTra, "Cuenta contable de iva trasladado")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 20)
        Me.Label9.TabIndex = 66
        Me.Label9.Text = "Iva Trasladado"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "Iva Trasladado")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 68)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 20)
        Me.Label12.TabIndex = 67
        Me.Label12.Text = "Ingresos"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label12, "Ingresos")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 20)
        Me.Label13.TabIndex = 68
        Me.Label13.Text = "ISR Retenido"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, "ISR Retenido")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 108)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 20)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "IVA Retenido"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label14, "IVA Retenido")
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 128)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 20)
        Me.Label15.TabIndex = 70
        Me.Label15.Text = "Iva Por Pagar"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label15, "Iva Por Pagar")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 12)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(104, 16)
        Me.Label17.TabIndex = 71
        Me.Label17.Text = "Cuenta"
        Me.ToolTip1.SetToolTip(Me.Label17, "Cuenta")
        '
        'lblCtaIng
        '
        Me.lblCtaIng.Location = New System.Drawing.Point(110, 68)
        Me.lblCtaIng.Name = "lblCtaIng"
        Me.lblCtaIng.Size = New System.Drawing.Size(128, 20)
        Me.lblCtaIng.TabIndex = 72
        Me.lblCtaIng.Text = "1102 0001 0001 0001"
        Me.lblCtaIng.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCtaIng, "Cuenta contable de ingresos")
        '
        'lblCtaIsrRet
        '
        Me.lblCtaIsrRet.Location = New System.Drawing.Point(110, 88)
        Me.lblCtaIsrRet.Name = "lblCtaIsrRet"
        Me.lblCtaIsrRet.Size = New System.Drawing.Size(128, 20)
        Me.lblCtaIsrRet.TabIndex = 73
        Me.lblCtaIsrRet.Text = "1102 0001 0001 0001"
        Me.lblCtaIsrRet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCtaIsrRet, "Cuenta contable de Isr retenido")
        '
        'lblCtaIvaRet
        '
        Me.lblCtaIvaRet.Location = New System.Drawing.Point(110, 108)
        Me.lblCtaIvaRet.Name = "lblCtaIvaRet"
        Me.lblCtaIvaRet.Size = New System.Drawing.Size(128, 20)
        Me.lblCtaIvaRet.TabIndex = 74
        Me.lblCtaIvaRet.Text = "1102 0001 0001 0001"
        Me.lblCtaIvaRet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCtaIvaRet, "Cuenta Cuenta contable de Iva retenido")
        '
        'lblCtaIvaPag
        '
        Me.lblCtaIvaPag.Location = New System.Drawing.Point(110, 128)
        Me.lblCtaIvaPag.Name = "lblCtaIvaPag"
        Me.lblCtaIvaPag.Size = New System.Drawing.Size(128, 20)
        Me.lblCtaIvaPag.TabIndex = 75
        Me.lblCtaIvaPag.Text = "1102 0001 0001 0001"
        Me.lblCtaIvaPag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCtaIvaPag, "Cuenta contable de Iva por pagar")
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(110, 12)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(128, 16)
        Me.Label22.TabIndex = 76
        Me.Label22.Text = "Cuenta contable"
        Me.ToolTip1.SetToolTip(Me.Label22, "Cuenta contable")
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(238, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(425, 16)
        Me.Label23.TabIndex = 77
        Me.Label23.Text = "Descripción de la cuenta contable"
        Me.ToolTip1.SetToolTip(Me.Label23, "Descripción de la cuenta canotable")
        '
        'lblCC1
        '
        Me.lblCC1.Location = New System.Drawing.Point(238, 56)
        Me.lblCC1.Name = "lblCC1"
        Me.lblCC1.Size = New System.Drawing.Size(425, 20)
        Me.lblCC1.TabIndex = 66
        Me.lblCC1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCC1, "Cuenta de iva trasladado")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(110, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 77
        Me.Label1.Text = "Cuenta contable"
        Me.ToolTip1.SetToolTip(Me.Label1, "Cuenta contable")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(238, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(425, 16)
        Me.Label2.TabIndex = 78
        Me.Label2.Text = "Descripción de la cuenta contable"
        Me.ToolTip1.SetToolTip(Me.Label2, "Descripción de la cuenta canotable")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 20)
        Me.Label3.TabIndex = 78
        Me.Label3.Text = "Comp Dls Clientes"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Complementaria Dólares de Clientes")
        '
        'lblCtaComDlsCli
        '
        Me.lblCtaComDlsCli.Location = New System.Drawing.Point(110, 48)
        Me.lblCtaComDlsCli.Name = "lblCtaComDlsCli"
        Me.lblCtaComDlsCli.Size = New System.Drawing.Size(128, 20)
        Me.lblCtaComDlsCli.TabIndex = 79
        Me.lblCtaComDlsCli.Text = "1102 0001 0001 0001"
        Me.lblCtaComDlsCli.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCtaComDlsCli, "Cuenta contable complementaria dólares de clientes")
        '
        'lblDesIvaPag
        '
        Me.lblDesIvaPag.Location = New System.Drawing.Point(238, 128)
        Me.lblDesIvaPag.Name = "lblDesIvaPag"
        Me.lblDesIvaPag.Size = New System.Drawing.Size(425, 20)
        Me.lblDesIvaPag.TabIndex = 80
        Me.lblDesIvaPag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesIvaPag, "Iva por pagar")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 148)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 20)
        Me.Label5.TabIndex = 81
        Me.Label5.Text = "Ieps"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label5, "Ieps")
        '
        'lblCtaIeps
        '
        Me.lblCtaIeps.Location = New System.Drawing.Point(110, 148)
        Me.lblCtaIeps.Name = "lblCtaIeps"
        Me.lblCtaIeps.Size = New System.Drawing.Size(128, 20)
        Me.lblCtaIeps.TabIndex = 82
        Me.lblCtaIeps.Text = "1102 0001 0001 0001"
        Me.lblCtaIeps.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCtaIeps, "Cuenta contable de Ieps")
        '
        'lblDesIeps
        '
        Me.lblDesIeps.Location = New System.Drawing.Point(238, 148)
        Me.lblDesIeps.Name = "lblDesIeps"
        Me.lblDesIeps.Size = New System.Drawing.Size(425, 20)
        Me.lblDesIeps.TabIndex = 83
        Me.lblDesIeps.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesIeps, "Ieps")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraCtaContab
        '
        Me.fraCtaContab.Controls.Add(Me.GroupBox2)
        Me.fraCtaContab.Controls.Add(Me.GroupBox1)
        Me.fraCtaContab.Location = New System.Drawing.Point(9, 56)
        Me.fraCtaContab.Name = "fraCtaContab"
        Me.fraCtaContab.Size = New System.Drawing.Size(686, 293)
        Me.fraCtaContab.TabIndex = 71
        Me.fraCtaContab.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblDesIeps)
        Me.GroupBox2.Controls.Add(Me.lblCtaIeps)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lblDesIvaPag)
        Me.GroupBox2.Controls.Add(Me.lblCtaComDlsCli)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.lblDesIvaTra)
        Me.GroupBox2.Controls.Add(Me.lblCtaIvaPag)
        Me.GroupBox2.Controls.Add(Me.lblCtaIvaRet)
        Me.GroupBox2.Controls.Add(Me.lblCtaIsrRet)
        Me.GroupBox2.Controls.Add(Me.lblCtaIng)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.lblDesIng)
        Me.GroupBox2.Controls.Add(Me.lblDesIvaRet)
        Me.GroupBox2.Controls.Add(Me.lblDesIsrRet)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lblCtaIvaTra)
        Me.GroupBox2.Controls.Add(Me.lblDesComDlsCli)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 108)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(672, 177)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.btnReg)
        Me.GroupBox1.Controls.Add(Me.cmbSel)
        Me.GroupBox1.Controls.Add(Me.txtCc1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtCc4)
        Me.GroupBox1.Controls.Add(Me.txtCc3)
        Me.GroupBox1.Controls.Add(Me.lblCC1)
        Me.GroupBox1.Controls.Add(Me.txtCc2)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(672, 83)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(281, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(314, 13)
        Me.Label4.TabIndex = 81
        Me.Label4.Text = "Seleccionar tipo de cuenta contable.  Registrar cuentas y grabar."
        '
        'btnReg
        '
        Me.btnReg.BackgroundImage = CType(resources.GetObject("btnReg.BackgroundImage"), System.Drawing.Image)
        Me.btnReg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReg.Location = New System.Drawing.Point(36, 40)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(68, 37)
        Me.btnReg.TabIndex = 80
        Me.btnReg.Text = "Registrar"
        Me.btnReg.UseVisualStyleBackColor = True
        '
        'cmbSel
        '
        Me.cmbSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSel.FormattingEnabled = True
        Me.cmbSel.Items.AddRange(New Object() {"Iva Trasladado", "Complementaria Dls Clientes", "Ingresos", "ISR Retenido", "IVA Retenido", "Iva Por Pagar", "Ieps"})
        Me.cmbSel.Location = New System.Drawing.Point(110, 12)
        Me.cmbSel.Name = "cmbSel"
        Me.cmbSel.Size = New System.Drawing.Size(164, 21)
        Me.cmbSel.TabIndex = 79
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ToolStripSeparator4})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(701, 44)
        Me.ToolStrip1.TabIndex = 189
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
        Me.PicLogo.Location = New System.Drawing.Point(9, 377)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 240
        Me.PicLogo.TabStop = False
        '
        'frmFac_ManCtaIva
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(701, 412)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.fraCtaContab)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.lblNomMes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ManCtaIva"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Definir Cuentas para Aplicación Contable"
        Me.cmnuCatCat1.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCtaContab.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
