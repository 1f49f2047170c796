<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_AltaClientes
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents txtRfc As System.Windows.Forms.TextBox
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents txtNomCom As System.Windows.Forms.TextBox
    Friend WithEvents txtDom As System.Windows.Forms.TextBox
    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents txtCol As System.Windows.Forms.TextBox
    Friend WithEvents txtMun As System.Windows.Forms.TextBox
    Friend WithEvents txtCiu As System.Windows.Forms.TextBox
    Friend WithEvents txtCp As System.Windows.Forms.TextBox
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents txtEma As System.Windows.Forms.TextBox
    Friend WithEvents txtEma2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCur As System.Windows.Forms.TextBox
    Friend WithEvents txtZon As System.Windows.Forms.TextBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents txtSel As System.Windows.Forms.TextBox
    Friend WithEvents txtCta As System.Windows.Forms.TextBox
    Friend WithEvents txtCtaNom As System.Windows.Forms.TextBox
    Friend WithEvents txtDsc As System.Windows.Forms.TextBox
    Friend WithEvents txtDia As System.Windows.Forms.TextBox
    Friend WithEvents txtLim As System.Windows.Forms.TextBox
    Friend WithEvents cmbForPag As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMetPag As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCve = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRfc = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNom = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNomCom = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDom = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNum = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCol = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtMun = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCiu = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCp = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtEma = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtEma2 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtCur = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtZon = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtGpo = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtSel = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtCta = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtCtaNom = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDsc = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtDia = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtLim = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbForPag = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmbMetPag = New System.Windows.Forms.ComboBox()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        Me.ErrorProv.ContainerControl = Me
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.ToolTipText = "Nuevo registro"
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.ToolTipText = "Guardar el registro"
        Me.CortarToolStripButton.Name = "CortarToolStripButton"
        Me.CortarToolStripButton.Text = "&Borrar"
        Me.CortarToolStripButton.ToolTipText = "Borrar el registro"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Clave del cliente"
        Me.txtCve.Location = New System.Drawing.Point(160, 40)
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(90, 20)
        Me.txtCve.MaxLength = 5
        Me.txtCve.TabIndex = 0
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "RFC"
        Me.txtRfc.Location = New System.Drawing.Point(160, 68)
        Me.txtRfc.Name = "txtRfc"
        Me.txtRfc.Size = New System.Drawing.Size(150, 20)
        Me.txtRfc.MaxLength = 13
        Me.txtRfc.TabIndex = 1
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Nombre o razón social"
        Me.txtNom.Location = New System.Drawing.Point(160, 96)
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(350, 20)
        Me.txtNom.MaxLength = 150
        Me.txtNom.TabIndex = 2
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Nombre comercial"
        Me.txtNomCom.Location = New System.Drawing.Point(160, 124)
        Me.txtNomCom.Name = "txtNomCom"
        Me.txtNomCom.Size = New System.Drawing.Size(350, 20)
        Me.txtNomCom.MaxLength = 150
        Me.txtNomCom.TabIndex = 3
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 155)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Calle"
        Me.txtDom.Location = New System.Drawing.Point(160, 152)
        Me.txtDom.Name = "txtDom"
        Me.txtDom.Size = New System.Drawing.Size(350, 20)
        Me.txtDom.MaxLength = 100
        Me.txtDom.TabIndex = 4
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Número"
        Me.txtNum.Location = New System.Drawing.Point(160, 180)
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(100, 20)
        Me.txtNum.MaxLength = 30
        Me.txtNum.TabIndex = 5
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 211)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Colonia"
        Me.txtCol.Location = New System.Drawing.Point(160, 208)
        Me.txtCol.Name = "txtCol"
        Me.txtCol.Size = New System.Drawing.Size(300, 20)
        Me.txtCol.MaxLength = 100
        Me.txtCol.TabIndex = 6
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 239)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Municipio"
        Me.txtMun.Location = New System.Drawing.Point(160, 236)
        Me.txtMun.Name = "txtMun"
        Me.txtMun.Size = New System.Drawing.Size(300, 20)
        Me.txtMun.MaxLength = 100
        Me.txtMun.TabIndex = 7
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 267)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Clave de ciudad"
        Me.txtCiu.Location = New System.Drawing.Point(160, 264)
        Me.txtCiu.Name = "txtCiu"
        Me.txtCiu.Size = New System.Drawing.Size(60, 20)
        Me.txtCiu.MaxLength = 3
        Me.txtCiu.TabIndex = 8
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 295)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Código postal"
        Me.txtCp.Location = New System.Drawing.Point(160, 292)
        Me.txtCp.Name = "txtCp"
        Me.txtCp.Size = New System.Drawing.Size(60, 20)
        Me.txtCp.MaxLength = 5
        Me.txtCp.TabIndex = 9
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 323)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Teléfono"
        Me.txtTel.Location = New System.Drawing.Point(160, 320)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(150, 20)
        Me.txtTel.MaxLength = 30
        Me.txtTel.TabIndex = 10
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 351)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Correo electrónico"
        Me.txtEma.Location = New System.Drawing.Point(160, 348)
        Me.txtEma.Name = "txtEma"
        Me.txtEma.Size = New System.Drawing.Size(300, 20)
        Me.txtEma.MaxLength = 100
        Me.txtEma.TabIndex = 11
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 379)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Segundo correo"
        Me.txtEma2.Location = New System.Drawing.Point(160, 376)
        Me.txtEma2.Name = "txtEma2"
        Me.txtEma2.Size = New System.Drawing.Size(300, 20)
        Me.txtEma2.MaxLength = 100
        Me.txtEma2.TabIndex = 12
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 407)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "CURP"
        Me.txtCur.Location = New System.Drawing.Point(160, 404)
        Me.txtCur.Name = "txtCur"
        Me.txtCur.Size = New System.Drawing.Size(180, 20)
        Me.txtCur.MaxLength = 18
        Me.txtCur.TabIndex = 13
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 435)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Zona"
        Me.txtZon.Location = New System.Drawing.Point(160, 432)
        Me.txtZon.Name = "txtZon"
        Me.txtZon.Size = New System.Drawing.Size(60, 20)
        Me.txtZon.MaxLength = 3
        Me.txtZon.TabIndex = 14
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 463)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Grupo"
        Me.txtGpo.Location = New System.Drawing.Point(160, 460)
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(60, 20)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.TabIndex = 15
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 491)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Selección"
        Me.txtSel.Location = New System.Drawing.Point(160, 488)
        Me.txtSel.Name = "txtSel"
        Me.txtSel.Size = New System.Drawing.Size(60, 20)
        Me.txtSel.MaxLength = 3
        Me.txtSel.TabIndex = 16
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 519)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Cuenta contable"
        Me.txtCta.Location = New System.Drawing.Point(160, 516)
        Me.txtCta.Name = "txtCta"
        Me.txtCta.Size = New System.Drawing.Size(150, 20)
        Me.txtCta.MaxLength = 19
        Me.txtCta.TabIndex = 17
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 547)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Nombre de la cuenta"
        Me.txtCtaNom.Location = New System.Drawing.Point(160, 544)
        Me.txtCtaNom.Name = "txtCtaNom"
        Me.txtCtaNom.Size = New System.Drawing.Size(300, 20)
        Me.txtCtaNom.MaxLength = 60
        Me.txtCtaNom.TabIndex = 18
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 575)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "% de descuento"
        Me.txtDsc.Location = New System.Drawing.Point(160, 572)
        Me.txtDsc.Name = "txtDsc"
        Me.txtDsc.Size = New System.Drawing.Size(80, 20)
        Me.txtDsc.MaxLength = 8
        Me.txtDsc.TabIndex = 19
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(12, 603)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Días de crédito"
        Me.txtDia.Location = New System.Drawing.Point(160, 600)
        Me.txtDia.Name = "txtDia"
        Me.txtDia.Size = New System.Drawing.Size(60, 20)
        Me.txtDia.MaxLength = 4
        Me.txtDia.TabIndex = 20
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(12, 631)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Límite de crédito"
        Me.txtLim.Location = New System.Drawing.Point(160, 628)
        Me.txtLim.Name = "txtLim"
        Me.txtLim.Size = New System.Drawing.Size(120, 20)
        Me.txtLim.MaxLength = 14
        Me.txtLim.TabIndex = 21
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(12, 659)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Forma de pago (SAT)"
        Me.cmbForPag.Location = New System.Drawing.Point(160, 656)
        Me.cmbForPag.Name = "cmbForPag"
        Me.cmbForPag.Size = New System.Drawing.Size(360, 21)
        Me.cmbForPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForPag.TabIndex = 22
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(12, 687)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Método de pago (SAT)"
        Me.cmbMetPag.Location = New System.Drawing.Point(160, 684)
        Me.cmbMetPag.Name = "cmbMetPag"
        Me.cmbMetPag.Size = New System.Drawing.Size(360, 21)
        Me.cmbMetPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetPag.TabIndex = 23
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(540, 724)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCve)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtRfc)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtNom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtNomCom)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtDom)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtNum)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtCol)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtMun)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtCiu)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtCp)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtTel)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtEma)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtEma2)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtCur)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtZon)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtGpo)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtSel)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtCta)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtCtaNom)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtDsc)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtDia)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txtLim)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.cmbForPag)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.cmbMetPag)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_AltaClientes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alta de clientes"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
