<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_Presupuesto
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCli As System.Windows.Forms.TextBox
    Friend WithEvents lblCli As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPre As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTca As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTabIva As System.Windows.Forms.TextBox
    Friend WithEvents lblPiv As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtHoj As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtOrd As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents lblIns As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCan As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtUni As System.Windows.Forms.TextBox
    Friend WithEvents btnAgregar As System.Windows.Forms.Button
    Friend WithEvents grdCdx As System.Windows.Forms.DataGridView
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents btnNuevo As System.Windows.Forms.Button
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents btnImprimir As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCli = New System.Windows.Forms.TextBox()
        Me.lblCli = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPre = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpFec = New System.Windows.Forms.DateTimePicker()
        Me.radP = New System.Windows.Forms.RadioButton()
        Me.radD = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTca = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTabIva = New System.Windows.Forms.TextBox()
        Me.lblPiv = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAge = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtHoj = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtOrd = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtIns = New System.Windows.Forms.TextBox()
        Me.lblIns = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCan = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtUni = New System.Windows.Forms.TextBox()
        Me.btnAgregar = New System.Windows.Forms.Button()
        Me.grdCdx = New System.Windows.Forms.DataGridView()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblSub = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblIva = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblTot = New System.Windows.Forms.Label()
        Me.btnNuevo = New System.Windows.Forms.Button()
        Me.btnGrabar = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.ErrorProv.ContainerControl = Me
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Cliente"
        Me.txtCli.Name = "txtCli"
        Me.txtCli.Location = New System.Drawing.Point(110, 14)
        Me.txtCli.Size = New System.Drawing.Size(60, 20)
        Me.txtCli.MaxLength = 5
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Location = New System.Drawing.Point(180, 17)
        Me.lblCli.AutoSize = True
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(500, 17)
        Me.Label2.AutoSize = True
        Me.Label2.Text = "Presupuesto"
        Me.lblPre.Name = "lblPre"
        Me.lblPre.Location = New System.Drawing.Point(580, 17)
        Me.lblPre.AutoSize = True
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(12, 45)
        Me.Label3.AutoSize = True
        Me.Label3.Text = "Fecha"
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Location = New System.Drawing.Point(110, 42)
        Me.dtpFec.Size = New System.Drawing.Size(110, 20)
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.radP.Name = "radP"
        Me.radP.Location = New System.Drawing.Point(250, 42)
        Me.radP.Size = New System.Drawing.Size(70, 20)
        Me.radP.Text = "Pesos"
        Me.radP.Checked = True
        Me.radD.Name = "radD"
        Me.radD.Location = New System.Drawing.Point(320, 42)
        Me.radD.Size = New System.Drawing.Size(80, 20)
        Me.radD.Text = "Dólares"
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(420, 45)
        Me.Label4.AutoSize = True
        Me.Label4.Text = "Tipo de cambio"
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Location = New System.Drawing.Point(510, 42)
        Me.txtTca.Size = New System.Drawing.Size(80, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(12, 73)
        Me.Label5.AutoSize = True
        Me.Label5.Text = "Tabla de IVA"
        Me.txtTabIva.Name = "txtTabIva"
        Me.txtTabIva.Location = New System.Drawing.Point(110, 70)
        Me.txtTabIva.Size = New System.Drawing.Size(60, 20)
        Me.txtTabIva.MaxLength = 3
        Me.lblPiv.Name = "lblPiv"
        Me.lblPiv.Location = New System.Drawing.Point(180, 73)
        Me.lblPiv.AutoSize = True
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(250, 73)
        Me.Label6.AutoSize = True
        Me.Label6.Text = "Agente"
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Location = New System.Drawing.Point(300, 70)
        Me.txtAge.Size = New System.Drawing.Size(60, 20)
        Me.txtAge.MaxLength = 4
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(12, 101)
        Me.Label7.AutoSize = True
        Me.Label7.Text = "Hoja de servicio"
        Me.txtHoj.Name = "txtHoj"
        Me.txtHoj.Location = New System.Drawing.Point(110, 98)
        Me.txtHoj.Size = New System.Drawing.Size(120, 20)
        Me.txtHoj.MaxLength = 30
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(250, 101)
        Me.Label8.AutoSize = True
        Me.Label8.Text = "Orden"
        Me.txtOrd.Name = "txtOrd"
        Me.txtOrd.Location = New System.Drawing.Point(300, 98)
        Me.txtOrd.Size = New System.Drawing.Size(120, 20)
        Me.txtOrd.MaxLength = 30
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(12, 137)
        Me.Label9.AutoSize = True
        Me.Label9.Text = "Insumo"
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Location = New System.Drawing.Point(110, 134)
        Me.txtIns.Size = New System.Drawing.Size(70, 20)
        Me.txtIns.MaxLength = 6
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Location = New System.Drawing.Point(185, 137)
        Me.lblIns.AutoSize = True
        Me.Label10.Name = "Label10"
        Me.Label10.Location = New System.Drawing.Point(12, 165)
        Me.Label10.AutoSize = True
        Me.Label10.Text = "Cantidad"
        Me.txtCan.Name = "txtCan"
        Me.txtCan.Location = New System.Drawing.Point(110, 162)
        Me.txtCan.Size = New System.Drawing.Size(70, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(200, 165)
        Me.Label11.AutoSize = True
        Me.Label11.Text = "Precio unitario"
        Me.txtUni.Name = "txtUni"
        Me.txtUni.Location = New System.Drawing.Point(290, 162)
        Me.txtUni.Size = New System.Drawing.Size(90, 20)
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Location = New System.Drawing.Point(400, 160)
        Me.btnAgregar.Size = New System.Drawing.Size(80, 24)
        Me.btnAgregar.Text = "&Agregar"
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.Location = New System.Drawing.Point(12, 194)
        Me.grdCdx.Size = New System.Drawing.Size(696, 260)
        Me.grdCdx.AllowUserToAddRows = False
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.MultiSelect = False
        Me.grdCdx.RowHeadersVisible = False
        Me.grdCdx.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCdx.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(480, 465)
        Me.Label12.AutoSize = True
        Me.Label12.Text = "Subtotal"
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Location = New System.Drawing.Point(580, 465)
        Me.lblSub.AutoSize = True
        Me.Label13.Name = "Label13"
        Me.Label13.Location = New System.Drawing.Point(480, 485)
        Me.Label13.AutoSize = True
        Me.Label13.Text = "IVA"
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Location = New System.Drawing.Point(580, 485)
        Me.lblIva.AutoSize = True
        Me.Label14.Name = "Label14"
        Me.Label14.Location = New System.Drawing.Point(480, 505)
        Me.Label14.AutoSize = True
        Me.Label14.Text = "Total"
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Location = New System.Drawing.Point(580, 505)
        Me.lblTot.AutoSize = True
        Me.btnNuevo.Name = "btnNuevo"
        Me.btnNuevo.Location = New System.Drawing.Point(12, 520)
        Me.btnNuevo.Size = New System.Drawing.Size(80, 26)
        Me.btnNuevo.Text = "&Nuevo"
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Location = New System.Drawing.Point(100, 520)
        Me.btnGrabar.Size = New System.Drawing.Size(80, 26)
        Me.btnGrabar.Text = "&Guardar"
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Location = New System.Drawing.Point(188, 520)
        Me.btnImprimir.Size = New System.Drawing.Size(80, 26)
        Me.btnImprimir.Text = "&Imprimir"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(720, 560)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCli)
        Me.Controls.Add(Me.lblCli)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblPre)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpFec)
        Me.Controls.Add(Me.radP)
        Me.Controls.Add(Me.radD)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtTca)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtTabIva)
        Me.Controls.Add(Me.lblPiv)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtAge)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtHoj)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtOrd)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtIns)
        Me.Controls.Add(Me.lblIns)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtCan)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtUni)
        Me.Controls.Add(Me.btnAgregar)
        Me.Controls.Add(Me.grdCdx)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblSub)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblIva)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.lblTot)
        Me.Controls.Add(Me.btnNuevo)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.btnImprimir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_Presupuesto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Presupuestar"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
