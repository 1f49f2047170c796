<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ConPag
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Clave As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraForPag As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFpDes As System.Windows.Forms.Label
    Friend WithEvents lblFpCve As System.Windows.Forms.Label
    Friend WithEvents txtFpImp As System.Windows.Forms.TextBox
    Friend WithEvents lblFtImp As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents lblFpSal As System.Windows.Forms.Label
    Friend WithEvents lblFpPag As System.Windows.Forms.Label
    Friend WithEvents lblFpVta As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents grdCdxFp As clase_DataGrid
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents FpoCve As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FpDes As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FpImp As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents btnPagoExacto As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_ConPag))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblFpDes = New System.Windows.Forms.Label
        Me.lblFpCve = New System.Windows.Forms.Label
        Me.txtFpImp = New System.Windows.Forms.TextBox
        Me.lblFtImp = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.lblFpSal = New System.Windows.Forms.Label
        Me.lblFpPag = New System.Windows.Forms.Label
        Me.lblFpVta = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblTitulo = New System.Windows.Forms.Label
        Me.btnPagoExacto = New System.Windows.Forms.Button
        Me.fraForPag = New System.Windows.Forms.GroupBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.grdCdxFp = New clase_DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.FpoCve = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.FpDes = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.FpImp = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.fraForPag.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.grdCdxFp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '
        'lblFpDes
        '
        Me.lblFpDes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFpDes.Location = New System.Drawing.Point(63, 34)
        Me.lblFpDes.Name = "lblFpDes"
        Me.lblFpDes.Size = New System.Drawing.Size(202, 26)
        Me.lblFpDes.TabIndex = 113
        Me.lblFpDes.Text = "EFECTIVO"
        Me.lblFpDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblFpDes, "Forma de pago")
        '
        'lblFpCve
        '
        Me.lblFpCve.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFpCve.Location = New System.Drawing.Point(6, 34)
        Me.lblFpCve.Name = "lblFpCve"
        Me.lblFpCve.Size = New System.Drawing.Size(57, 26)
        Me.lblFpCve.TabIndex = 112
        Me.lblFpCve.Text = "101"
        Me.lblFpCve.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFpCve, "Clave")
        '
        'txtFpImp
        '
        Me.txtFpImp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFpImp.Location = New System.Drawing.Point(265, 34)
        Me.txtFpImp.MaxLength = 12
        Me.txtFpImp.Name = "txtFpImp"
        Me.txtFpImp.Size = New System.Drawing.Size(105, 26)
        Me.txtFpImp.TabIndex = 0
        Me.txtFpImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFpImp, "Importe del pago")
        '
        'lblFtImp
        '
        Me.lblFtImp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFtImp.Location = New System.Drawing.Point(265, 8)
        Me.lblFtImp.Name = "lblFtImp"
        Me.lblFtImp.Size = New System.Drawing.Size(105, 26)
        Me.lblFtImp.TabIndex = 111
        Me.lblFtImp.Text = "Importe"
        Me.lblFtImp.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblFtImp, "Importe del pago")
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(63, 8)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(202, 26)
        Me.Label29.TabIndex = 109
        Me.Label29.Text = "Forma de Pago"
        Me.ToolTip1.SetToolTip(Me.Label29, "Forma de pago")
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label18.Location = New System.Drawing.Point(6, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(57, 26)
        Me.Label18.TabIndex = 94
        Me.Label18.Text = "Clave"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label18, "Clave ")
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(5, 8)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(117, 26)
        Me.Label37.TabIndex = 115
        Me.Label37.Text = "Venta"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label37, "Total venta")
        '
        'lblFpSal
        '
        Me.lblFpSal.BackColor = System.Drawing.Color.LightSeaGreen
        Me.lblFpSal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFpSal.ForeColor = System.Drawing.Color.White
        Me.lblFpSal.Location = New System.Drawing.Point(239, 34)
        Me.lblFpSal.Name = "lblFpSal"
        Me.lblFpSal.Size = New System.Drawing.Size(117, 26)
        Me.lblFpSal.TabIndex = 114
        Me.lblFpSal.Text = "999,999.99"
        Me.lblFpSal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFpSal, "Saldo")
        '
        'lblFpPag
        '
        Me.lblFpPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFpPag.Location = New System.Drawing.Point(122, 34)
        Me.lblFpPag.Name = "lblFpPag"
        Me.lblFpPag.Size = New System.Drawing.Size(117, 26)
        Me.lblFpPag.TabIndex = 113
        Me.lblFpPag.Text = "999,999.99"
        Me.lblFpPag.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFpPag, "Total Pagos")
        '
        'lblFpVta
        '
        Me.lblFpVta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFpVta.Location = New System.Drawing.Point(5, 34)
        Me.lblFpVta.Name = "lblFpVta"
        Me.lblFpVta.Size = New System.Drawing.Size(117, 26)
        Me.lblFpVta.TabIndex = 112
        Me.lblFpVta.Text = "999,999.99"
        Me.lblFpVta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFpVta, "Total Venta")
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.LightSeaGreen
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(239, 8)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(117, 26)
        Me.Label35.TabIndex = 111
        Me.Label35.Text = "Saldo"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label35, "Saldo")
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(122, 8)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(117, 26)
        Me.Label36.TabIndex = 109
        Me.Label36.Text = "Pagos"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label36, "Pagos")
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.Red
        Me.lblTitulo.Location = New System.Drawing.Point(98, 50)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(13, 18)
        Me.lblTitulo.TabIndex = 140
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblTitulo, "Tipo de documento")
        Me.lblTitulo.Visible = False
        '
        'btnPagoExacto
        '
        Me.btnPagoExacto.BackColor = System.Drawing.Color.Yellow
        Me.btnPagoExacto.Location = New System.Drawing.Point(287, 447)
        Me.btnPagoExacto.Name = "btnPagoExacto"
        Me.btnPagoExacto.Size = New System.Drawing.Size(119, 32)
        Me.btnPagoExacto.TabIndex = 66
        Me.btnPagoExacto.Text = "Pago Exacto"
        Me.ToolTip1.SetToolTip(Me.btnPagoExacto, "Pago Exacto")
        Me.btnPagoExacto.UseVisualStyleBackColor = False
        '
        'fraForPag
        '
        Me.fraForPag.Controls.Add(Me.GroupBox11)
        Me.fraForPag.Controls.Add(Me.GroupBox10)
        Me.fraForPag.Controls.Add(Me.PictureBox8)
        Me.fraForPag.Controls.Add(Me.lblTitulo)
        Me.fraForPag.Location = New System.Drawing.Point(24, 34)
        Me.fraForPag.Name = "fraForPag"
        Me.fraForPag.Size = New System.Drawing.Size(400, 407)
        Me.fraForPag.TabIndex = 0
        Me.fraForPag.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.lblFpDes)
        Me.GroupBox11.Controls.Add(Me.lblFpCve)
        Me.GroupBox11.Controls.Add(Me.txtFpImp)
        Me.GroupBox11.Controls.Add(Me.lblFtImp)
        Me.GroupBox11.Controls.Add(Me.Label29)
        Me.GroupBox11.Controls.Add(Me.Label18)
        Me.GroupBox11.Location = New System.Drawing.Point(17, 53)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(377, 69)
        Me.GroupBox11.TabIndex = 0
        Me.GroupBox11.TabStop = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.GroupBox12)
        Me.GroupBox10.Controls.Add(Me.grdCdxFp)
        Me.GroupBox10.Location = New System.Drawing.Point(17, 128)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(377, 272)
        Me.GroupBox10.TabIndex = 142
        Me.GroupBox10.TabStop = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label37)
        Me.GroupBox12.Controls.Add(Me.lblFpSal)
        Me.GroupBox12.Controls.Add(Me.lblFpPag)
        Me.GroupBox12.Controls.Add(Me.lblFpVta)
        Me.GroupBox12.Controls.Add(Me.Label35)
        Me.GroupBox12.Controls.Add(Me.Label36)
        Me.GroupBox12.Location = New System.Drawing.Point(10, 197)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(360, 69)
        Me.GroupBox12.TabIndex = 144
        Me.GroupBox12.TabStop = False
        '
        'grdCdxFp
        '
        Me.grdCdxFp.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdxFp.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdxFp.CaptionText = "FORMA  DE  PAGO"
        Me.grdCdxFp.CaptionVisible = False
        Me.grdCdxFp.DataMember = ""
        Me.grdCdxFp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCdxFp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdxFp.Location = New System.Drawing.Point(6, 16)
        Me.grdCdxFp.Name = "grdCdxFp"
        Me.grdCdxFp.ReadOnly = True
        Me.grdCdxFp.Size = New System.Drawing.Size(365, 175)
        Me.grdCdxFp.TabIndex = 0
        Me.grdCdxFp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdxFp
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.FpoCve, Me.FpDes, Me.FpImp})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "grdCdxFp"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'FpoCve
        '
        Me.FpoCve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.FpoCve.Format = ""
        Me.FpoCve.FormatInfo = Nothing
        Me.FpoCve.HeaderText = "Clave"
        Me.FpoCve.MappingName = "aCve"
        Me.FpoCve.NullText = ""
        Me.FpoCve.ReadOnly = True
        Me.FpoCve.Width = 60
        '
        'FpDes
        '
        Me.FpDes.Format = ""
        Me.FpDes.FormatInfo = Nothing
        Me.FpDes.HeaderText = "Descripción"
        Me.FpDes.MappingName = "aDes"
        Me.FpDes.NullText = ""
        Me.FpDes.ReadOnly = True
        Me.FpDes.Width = 154
        '
        'FpImp
        '
        Me.FpImp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.FpImp.Format = "#,##0.00"
        Me.FpImp.FormatInfo = Nothing
        Me.FpImp.HeaderText = "Importe  ."
        Me.FpImp.MappingName = "aImp"
        Me.FpImp.NullText = ""
        Me.FpImp.ReadOnly = True
        Me.FpImp.Width = 95
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(101, 13)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(214, 34)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox8.TabIndex = 141
        Me.PictureBox8.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.NuevoToolStripButton, Me.ToolStripSeparator2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(448, 44)
        Me.ToolStrip1.TabIndex = 70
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(24, 457)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 171
        Me.PicLogo.TabStop = False
        '
        'frmFac_ConPag
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(448, 488)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.btnPagoExacto)
        Me.Controls.Add(Me.fraForPag)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ConPag"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Formas de Pago"
        Me.fraForPag.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        CType(Me.grdCdxFp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
