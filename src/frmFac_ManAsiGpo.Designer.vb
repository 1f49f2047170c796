<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ManAsiGpo
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Clave As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grdIns As clase_DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grdGpo As clase_DataGrid
    Friend WithEvents Cve As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents ClaveX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotIns As System.Windows.Forms.Label
    Friend WithEvents lblTotGpo As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Gpo As LorvaTo.DataGridTextBoxColumnNoActiveCell
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_ManAsiGpo))
        Me.grdIns = New clase_DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cve = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.Des = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.Gpo = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.grdGpo = New clase_DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.ClaveX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.DescX = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTotGpo = New System.Windows.Forms.Label
        Me.lblTotIns = New System.Windows.Forms.Label
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdIns
        '
        Me.grdIns.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdIns.CaptionBackColor = System.Drawing.Color.Blue
        Me.grdIns.CaptionForeColor = System.Drawing.Color.White
        Me.grdIns.CaptionText = "INSUMOS"
        Me.grdIns.CaptionVisible = False
        Me.grdIns.DataMember = ""
        Me.grdIns.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdIns.Location = New System.Drawing.Point(8, 8)
        Me.grdIns.Name = "grdIns"
        Me.grdIns.ReadOnly = True
        Me.grdIns.SelectionBackColor = System.Drawing.SystemColors.ActiveBorder
        Me.grdIns.Size = New System.Drawing.Size(352, 532)
        Me.grdIns.TabIndex = 2
        Me.grdIns.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdIns
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.Des, Me.Gpo})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabIns"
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
        Me.Cve.Width = 50
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "Descripción"
        Me.Des.MappingName = "aDes"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 206
        '
        'Gpo
        '
        Me.Gpo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Gpo.Format = ""
        Me.Gpo.FormatInfo = Nothing
        Me.Gpo.MappingName = "aGpo"
        Me.Gpo.NullText = ""
        Me.Gpo.Width = 40
        '
        'grdGpo
        '
        Me.grdGpo.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdGpo.CaptionBackColor = System.Drawing.Color.Orange
        Me.grdGpo.CaptionForeColor = System.Drawing.Color.White
        Me.grdGpo.CaptionText = "GRUPOS"
        Me.grdGpo.CaptionVisible = False
        Me.grdGpo.DataMember = ""
        Me.grdGpo.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdGpo.Location = New System.Drawing.Point(6, 9)
        Me.grdGpo.Name = "grdGpo"
        Me.grdGpo.ReadOnly = True
        Me.grdGpo.SelectionBackColor = System.Drawing.SystemColors.ActiveBorder
        Me.grdGpo.Size = New System.Drawing.Size(352, 531)
        Me.grdGpo.TabIndex = 3
        Me.grdGpo.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdGpo
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.ClaveX, Me.DescX})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabGpo"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'ClaveX
        '
        Me.ClaveX.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.ClaveX.Format = ""
        Me.ClaveX.FormatInfo = Nothing
        Me.ClaveX.HeaderText = "Grupo"
        Me.ClaveX.MappingName = "aCve"
        Me.ClaveX.NullText = ""
        Me.ClaveX.ReadOnly = True
        Me.ClaveX.Width = 40
        '
        'DescX
        '
        Me.DescX.Format = ""
        Me.DescX.FormatInfo = Nothing
        Me.DescX.HeaderText = "Descripción"
        Me.DescX.MappingName = "aDes"
        Me.DescX.NullText = ""
        Me.DescX.ReadOnly = True
        Me.DescX.Width = 256
        '
        'lblTotGpo
        '
        Me.lblTotGpo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotGpo.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblTotGpo.Location = New System.Drawing.Point(701, 572)
        Me.lblTotGpo.Name = "lblTotGpo"
        Me.lblTotGpo.Size = New System.Drawing.Size(44, 16)
        Me.lblTotGpo.TabIndex = 60
        Me.lblTotGpo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTotGpo, "Total Grupos")
        '
        'lblTotIns
        '
        Me.lblTotIns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotIns.ForeColor = System.Drawing.Color.Blue
        Me.lblTotIns.Location = New System.Drawing.Point(329, 572)
        Me.lblTotIns.Name = "lblTotIns"
        Me.lblTotIns.Size = New System.Drawing.Size(44, 16)
        Me.lblTotIns.TabIndex = 61
        Me.lblTotIns.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTotIns, "Total Insumos")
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
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblTotIns)
        Me.GroupBox3.Controls.Add(Me.lblTotGpo)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(768, 598)
        Me.GroupBox3.TabIndex = 58
        Me.GroupBox3.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdGpo)
        Me.GroupBox1.Location = New System.Drawing.Point(387, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(366, 550)
        Me.GroupBox1.TabIndex = 59
        Me.GroupBox1.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdIns)
        Me.GroupBox4.Location = New System.Drawing.Point(13, 19)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(368, 550)
        Me.GroupBox4.TabIndex = 57
        Me.GroupBox4.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(33, 634)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 235
        Me.PicLogo.TabStop = False
        '
        'frmFac_ManAsiGpo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(785, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ManAsiGpo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Asignar Grupos a Insumos"
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
