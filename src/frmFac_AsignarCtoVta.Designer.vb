Partial Class frmFac_AsignarCtoVta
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

    ' El Diseñador de Windows Forms requiere el siguiente procedimiento
    ' Se puede modificar usando el Diseñador de Windows Forms.  
    ' No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_AsignarCtoVta))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblRegGpo = New System.Windows.Forms.Label
        Me.lblRegAlm = New System.Windows.Forms.Label
        Me.btnTodGpo = New System.Windows.Forms.Button
        Me.btnTodAlm = New System.Windows.Forms.Button
        Me.chkAsiG = New System.Windows.Forms.CheckBox
        Me.chkAsiA = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdGpo = New clase_DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.CveG = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.DesG = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.CvG = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.grdAlm = New clase_DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.CveA = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.DesA = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.CvA = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CtoVta = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.xDesc = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.xCve = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ConsultarGruposToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ConsultarAlmacenesToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdAlm, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.imlToolBar.Images.SetKeyName(4, "{TEXT0.ICO")
        Me.imlToolBar.Images.SetKeyName(5, "preview.bmp")
        Me.imlToolBar.Images.SetKeyName(6, "application2.gif")
        Me.imlToolBar.Images.SetKeyName(7, "Access_022.ico")
        Me.imlToolBar.Images.SetKeyName(8, "Dialog.gif")
        Me.imlToolBar.Images.SetKeyName(9, "listview.gif")
        Me.imlToolBar.Images.SetKeyName(10, "MOVE.ICO")
        Me.imlToolBar.Images.SetKeyName(11, "TABLE.ICO")
        '
        'lblRegGpo
        '
        Me.lblRegGpo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRegGpo.Location = New System.Drawing.Point(291, 636)
        Me.lblRegGpo.Name = "lblRegGpo"
        Me.lblRegGpo.Size = New System.Drawing.Size(45, 17)
        Me.lblRegGpo.TabIndex = 68
        Me.lblRegGpo.Text = "9999"
        Me.lblRegGpo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblRegGpo, "Total registros")
        '
        'lblRegAlm
        '
        Me.lblRegAlm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRegAlm.Location = New System.Drawing.Point(735, 636)
        Me.lblRegAlm.Name = "lblRegAlm"
        Me.lblRegAlm.Size = New System.Drawing.Size(45, 17)
        Me.lblRegAlm.TabIndex = 69
        Me.lblRegAlm.Text = "9999"
        Me.lblRegAlm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblRegAlm, "Total registros")
        '
        'btnTodGpo
        '
        Me.btnTodGpo.BackgroundImage = CType(resources.GetObject("btnTodGpo.BackgroundImage"), System.Drawing.Image)
        Me.btnTodGpo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTodGpo.ForeColor = System.Drawing.SystemColors.Window
        Me.btnTodGpo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTodGpo.Location = New System.Drawing.Point(363, 621)
        Me.btnTodGpo.Name = "btnTodGpo"
        Me.btnTodGpo.Size = New System.Drawing.Size(79, 39)
        Me.btnTodGpo.TabIndex = 70
        Me.btnTodGpo.Text = "Actualizar"
        Me.ToolTip1.SetToolTip(Me.btnTodGpo, "Asignar todos los grupos")
        Me.btnTodGpo.UseVisualStyleBackColor = True
        '
        'btnTodAlm
        '
        Me.btnTodAlm.BackgroundImage = CType(resources.GetObject("btnTodAlm.BackgroundImage"), System.Drawing.Image)
        Me.btnTodAlm.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTodAlm.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTodAlm.Location = New System.Drawing.Point(807, 621)
        Me.btnTodAlm.Name = "btnTodAlm"
        Me.btnTodAlm.Size = New System.Drawing.Size(82, 39)
        Me.btnTodAlm.TabIndex = 71
        Me.btnTodAlm.Text = "Actualizar"
        Me.ToolTip1.SetToolTip(Me.btnTodAlm, "Asignar todos los almacenes")
        Me.btnTodAlm.UseVisualStyleBackColor = True
        '
        'chkAsiG
        '
        Me.chkAsiG.AutoSize = True
        Me.chkAsiG.Location = New System.Drawing.Point(342, 639)
        Me.chkAsiG.Name = "chkAsiG"
        Me.chkAsiG.Size = New System.Drawing.Size(15, 14)
        Me.chkAsiG.TabIndex = 72
        Me.ToolTip1.SetToolTip(Me.chkAsiG, "Asignar todos los grupos")
        Me.chkAsiG.UseVisualStyleBackColor = True
        '
        'chkAsiA
        '
        Me.chkAsiA.AutoSize = True
        Me.chkAsiA.Location = New System.Drawing.Point(786, 639)
        Me.chkAsiA.Name = "chkAsiA"
        Me.chkAsiA.Size = New System.Drawing.Size(15, 14)
        Me.chkAsiA.TabIndex = 73
        Me.ToolTip1.SetToolTip(Me.chkAsiA, "Asignar todos los almacenes")
        Me.chkAsiA.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdGpo)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 583)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdGpo
        '
        Me.grdGpo.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdGpo.CaptionBackColor = System.Drawing.Color.Green
        Me.grdGpo.CaptionForeColor = System.Drawing.Color.White
        Me.grdGpo.CaptionText = "GRUPOS"
        Me.grdGpo.CaptionVisible = False
        Me.grdGpo.DataMember = ""
        Me.grdGpo.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdGpo.Location = New System.Drawing.Point(6, 19)
        Me.grdGpo.Name = "grdGpo"
        Me.grdGpo.ReadOnly = True
        Me.grdGpo.Size = New System.Drawing.Size(428, 553)
        Me.grdGpo.TabIndex = 58
        Me.grdGpo.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdGpo
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CveG, Me.DesG, Me.CvG})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "grdGpo"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'CveG
        '
        Me.CveG.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CveG.Format = ""
        Me.CveG.FormatInfo = Nothing
        Me.CveG.HeaderText = "Gpo"
        Me.CveG.MappingName = "aCve"
        Me.CveG.NullText = ""
        Me.CveG.ReadOnly = True
        Me.CveG.Width = 40
        '
        'DesG
        '
        Me.DesG.Format = ""
        Me.DesG.FormatInfo = Nothing
        Me.DesG.HeaderText = "Descripción"
        Me.DesG.MappingName = "aDes"
        Me.DesG.NullText = ""
        Me.DesG.ReadOnly = True
        Me.DesG.Width = 302
        '
        'CvG
        '
        Me.CvG.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CvG.Format = ""
        Me.CvG.FormatInfo = Nothing
        Me.CvG.HeaderText = "CV"
        Me.CvG.MappingName = "aScv"
        Me.CvG.NullText = ""
        Me.CvG.ReadOnly = True
        Me.CvG.Width = 30
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdAlm)
        Me.GroupBox3.Location = New System.Drawing.Point(454, 32)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(435, 583)
        Me.GroupBox3.TabIndex = 67
        Me.GroupBox3.TabStop = False
        '
        'grdAlm
        '
        Me.grdAlm.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdAlm.CaptionBackColor = System.Drawing.Color.Orange
        Me.grdAlm.CaptionForeColor = System.Drawing.Color.White
        Me.grdAlm.CaptionText = "ALMACENES"
        Me.grdAlm.CaptionVisible = False
        Me.grdAlm.DataMember = ""
        Me.grdAlm.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdAlm.Location = New System.Drawing.Point(6, 19)
        Me.grdAlm.Name = "grdAlm"
        Me.grdAlm.ReadOnly = True
        Me.grdAlm.Size = New System.Drawing.Size(423, 553)
        Me.grdAlm.TabIndex = 0
        Me.grdAlm.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdAlm
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CveA, Me.DesA, Me.CvA})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "grdAlm"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'CveA
        '
        Me.CveA.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CveA.Format = ""
        Me.CveA.FormatInfo = Nothing
        Me.CveA.HeaderText = "Alm"
        Me.CveA.MappingName = "aCve"
        Me.CveA.NullText = ""
        Me.CveA.ReadOnly = True
        Me.CveA.Width = 40
        '
        'DesA
        '
        Me.DesA.Format = ""
        Me.DesA.FormatInfo = Nothing
        Me.DesA.HeaderText = "Descripción"
        Me.DesA.MappingName = "aDes"
        Me.DesA.NullText = ""
        Me.DesA.ReadOnly = True
        Me.DesA.Width = 297
        '
        'CvA
        '
        Me.CvA.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CvA.Format = ""
        Me.CvA.FormatInfo = Nothing
        Me.CvA.HeaderText = "CV"
        Me.CvA.MappingName = "aScv"
        Me.CvA.NullText = ""
        Me.CvA.ReadOnly = True
        Me.CvA.Width = 30
        '
        'CtoVta
        '
        Me.CtoVta.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CtoVta.Format = ""
        Me.CtoVta.FormatInfo = Nothing
        Me.CtoVta.HeaderText = "CV"
        Me.CtoVta.MappingName = "aScv"
        Me.CtoVta.NullText = ""
        Me.CtoVta.Width = 30
        '
        'xDesc
        '
        Me.xDesc.Format = ""
        Me.xDesc.FormatInfo = Nothing
        Me.xDesc.HeaderText = "           Descripción"
        Me.xDesc.MappingName = "aDes"
        Me.xDesc.NullText = ""
        Me.xDesc.ReadOnly = True
        Me.xDesc.Width = 250
        '
        'xCve
        '
        Me.xCve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.xCve.Format = ""
        Me.xCve.FormatInfo = Nothing
        Me.xCve.HeaderText = "Clave"
        Me.xCve.MappingName = "aCve"
        Me.xCve.NullText = ""
        Me.xCve.ReadOnly = True
        Me.xCve.Width = 40
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarGruposToolStripButton, Me.ConsultarAlmacenesToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(892, 44)
        Me.ToolStrip1.TabIndex = 167
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ConsultarGruposToolStripButton
        '
        Me.ConsultarGruposToolStripButton.Image = CType(resources.GetObject("ConsultarGruposToolStripButton.Image"), System.Drawing.Image)
        Me.ConsultarGruposToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConsultarGruposToolStripButton.Name = "ConsultarGruposToolStripButton"
        Me.ConsultarGruposToolStripButton.Size = New System.Drawing.Size(44, 41)
        Me.ConsultarGruposToolStripButton.Text = "&Grupo"
        Me.ConsultarGruposToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConsultarGruposToolStripButton.ToolTipText = "Consultar grupos"
        '
        'ConsultarAlmacenesToolStripButton1
        '
        Me.ConsultarAlmacenesToolStripButton1.Image = CType(resources.GetObject("ConsultarAlmacenesToolStripButton1.Image"), System.Drawing.Image)
        Me.ConsultarAlmacenesToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConsultarAlmacenesToolStripButton1.Name = "ConsultarAlmacenesToolStripButton1"
        Me.ConsultarAlmacenesToolStripButton1.Size = New System.Drawing.Size(58, 41)
        Me.ConsultarAlmacenesToolStripButton1.Text = "&Almacén"
        Me.ConsultarAlmacenesToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConsultarAlmacenesToolStripButton1.ToolTipText = "Consultar almacenes"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(14, 636)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 168
        Me.PicLogo.TabStop = False
        '
        'frmFac_AsignarCtoVta
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(892, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.chkAsiA)
        Me.Controls.Add(Me.chkAsiG)
        Me.Controls.Add(Me.btnTodAlm)
        Me.Controls.Add(Me.btnTodGpo)
        Me.Controls.Add(Me.lblRegAlm)
        Me.Controls.Add(Me.lblRegGpo)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_AsignarCtoVta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Asignar para Costo de Venta"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdAlm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ConGpo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ConAlm As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRegGpo As System.Windows.Forms.Label
    Friend WithEvents lblRegAlm As System.Windows.Forms.Label
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents CtoVta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xDesc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xCve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdGpo As clase_DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents CveG As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesG As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CvG As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdAlm As clase_DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents CveA As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesA As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CvA As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents btnTodGpo As System.Windows.Forms.Button
    Friend WithEvents btnTodAlm As System.Windows.Forms.Button
    Friend WithEvents chkAsiG As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ConsultarGruposToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ConsultarAlmacenesToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents chkAsiA As System.Windows.Forms.CheckBox
End Class
