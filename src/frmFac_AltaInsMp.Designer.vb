<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_AltaInsMp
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
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents txtUco As System.Windows.Forms.TextBox
    Friend WithEvents txtPco As System.Windows.Forms.TextBox
    Friend WithEvents txtPve As System.Windows.Forms.TextBox
    Friend WithEvents txtPre As System.Windows.Forms.TextBox
    Friend WithEvents txtPes As System.Windows.Forms.TextBox
    Friend WithEvents txtIva As System.Windows.Forms.TextBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents txtSel As System.Windows.Forms.TextBox
    Friend WithEvents txtUpc As System.Windows.Forms.TextBox
    Friend WithEvents txtCatSat As System.Windows.Forms.TextBox
    Friend WithEvents txtUniSat As System.Windows.Forms.TextBox
    Friend WithEvents txtCtaPredial As System.Windows.Forms.TextBox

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
        Me.txtDes = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTip = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtUco = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPco = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPve = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPre = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtPes = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtIva = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtGpo = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtSel = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtUpc = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCatSat = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtUniSat = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCtaPredial = New System.Windows.Forms.TextBox()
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
        Me.Label1.Text = "Clave (tipo y clave)"
        Me.txtCve.Location = New System.Drawing.Point(160, 40)
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(90, 20)
        Me.txtCve.MaxLength = 6
        Me.txtCve.TabIndex = 0
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Descripción"
        Me.txtDes.Location = New System.Drawing.Point(160, 68)
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(350, 20)
        Me.txtDes.MaxLength = 150
        Me.txtDes.TabIndex = 1
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Tipo"
        Me.txtTip.Location = New System.Drawing.Point(160, 96)
        Me.txtTip.Name = "txtTip"
        Me.txtTip.Size = New System.Drawing.Size(30, 20)
        Me.txtTip.MaxLength = 1
        Me.txtTip.TabIndex = 2
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Unidad"
        Me.txtUco.Location = New System.Drawing.Point(160, 124)
        Me.txtUco.Name = "txtUco"
        Me.txtUco.Size = New System.Drawing.Size(100, 20)
        Me.txtUco.MaxLength = 10
        Me.txtUco.TabIndex = 3
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 155)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Costo"
        Me.txtPco.Location = New System.Drawing.Point(160, 152)
        Me.txtPco.Name = "txtPco"
        Me.txtPco.Size = New System.Drawing.Size(120, 20)
        Me.txtPco.MaxLength = 14
        Me.txtPco.TabIndex = 4
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Precio de lista"
        Me.txtPve.Location = New System.Drawing.Point(160, 180)
        Me.txtPve.Name = "txtPve"
        Me.txtPve.Size = New System.Drawing.Size(120, 20)
        Me.txtPve.MaxLength = 14
        Me.txtPve.TabIndex = 5
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 211)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Precio de reventa"
        Me.txtPre.Location = New System.Drawing.Point(160, 208)
        Me.txtPre.Name = "txtPre"
        Me.txtPre.Size = New System.Drawing.Size(120, 20)
        Me.txtPre.MaxLength = 14
        Me.txtPre.TabIndex = 6
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 239)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Precio especial"
        Me.txtPes.Location = New System.Drawing.Point(160, 236)
        Me.txtPes.Name = "txtPes"
        Me.txtPes.Size = New System.Drawing.Size(120, 20)
        Me.txtPes.MaxLength = 14
        Me.txtPes.TabIndex = 7
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 267)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Tabla de IVA"
        Me.txtIva.Location = New System.Drawing.Point(160, 264)
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Size = New System.Drawing.Size(60, 20)
        Me.txtIva.MaxLength = 3
        Me.txtIva.TabIndex = 8
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 295)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Grupo"
        Me.txtGpo.Location = New System.Drawing.Point(160, 292)
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(60, 20)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.TabIndex = 9
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 323)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Selección"
        Me.txtSel.Location = New System.Drawing.Point(160, 320)
        Me.txtSel.Name = "txtSel"
        Me.txtSel.Size = New System.Drawing.Size(60, 20)
        Me.txtSel.MaxLength = 3
        Me.txtSel.TabIndex = 10
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 351)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Código de barras"
        Me.txtUpc.Location = New System.Drawing.Point(160, 348)
        Me.txtUpc.Name = "txtUpc"
        Me.txtUpc.Size = New System.Drawing.Size(150, 20)
        Me.txtUpc.MaxLength = 20
        Me.txtUpc.TabIndex = 11
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 379)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Clave SAT de producto"
        Me.txtCatSat.Location = New System.Drawing.Point(160, 376)
        Me.txtCatSat.Name = "txtCatSat"
        Me.txtCatSat.Size = New System.Drawing.Size(100, 20)
        Me.txtCatSat.MaxLength = 8
        Me.txtCatSat.TabIndex = 12
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 407)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Clave SAT de unidad"
        Me.txtUniSat.Location = New System.Drawing.Point(160, 404)
        Me.txtUniSat.Name = "txtUniSat"
        Me.txtUniSat.Size = New System.Drawing.Size(60, 20)
        Me.txtUniSat.MaxLength = 3
        Me.txtUniSat.TabIndex = 13
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 435)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Cuenta predial"
        Me.txtCtaPredial.Location = New System.Drawing.Point(160, 432)
        Me.txtCtaPredial.Name = "txtCtaPredial"
        Me.txtCtaPredial.Size = New System.Drawing.Size(150, 20)
        Me.txtCtaPredial.MaxLength = 20
        Me.txtCtaPredial.TabIndex = 14
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(540, 472)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCve)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDes)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtTip)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtUco)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPco)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPve)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtPre)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtPes)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtIva)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtGpo)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtSel)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtUpc)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtCatSat)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtUniSat)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtCtaPredial)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_AltaInsMp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alta de insumos"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
