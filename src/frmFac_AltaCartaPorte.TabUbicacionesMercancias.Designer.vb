Partial Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_AltaCartaPorte))
        Me.btnBgi_me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBgi_me.Image = CType(resources.GetObject("btnBgi_me.Image"), System.Drawing.Image)
        Me.btnBgi_me.Location = New System.Drawing.Point(445, 82)
        Me.btnBgi_me.Name = "btnBgi_me"
        Me.btnBgi_me.Size = New System.Drawing.Size(20, 20)
        Me.btnBgi_me.TabIndex = 221
        Me.ToolTip1.SetToolTip(Me.btnBgi_me, "Eliminar del grid")
        Me.btnBgi_me.UseVisualStyleBackColor = False
        '
        'btnGgi_me
        '
        Me.btnGgi_me.BackColor = System.Drawing.SystemColors.Control
        Me.btnGgi_me.BackgroundImage = CType(resources.GetObject("btnGgi_me.BackgroundImage"), System.Drawing.Image)
        Me.btnGgi_me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGgi_me.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGgi_me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGgi_me.ForeColor = System.Drawing.Color.White
        Me.btnGgi_me.Image = CType(resources.GetObject("btnGgi_me.Image"), System.Drawing.Image)
        Me.btnGgi_me.Location = New System.Drawing.Point(445, 57)
        Me.btnGgi_me.Name = "btnGgi_me"
        Me.btnGgi_me.Size = New System.Drawing.Size(20, 20)
        Me.btnGgi_me.TabIndex = 220
        Me.ToolTip1.SetToolTip(Me.btnGgi_me, "Registrar en grid")
        Me.btnGgi_me.UseVisualStyleBackColor = False
        '
        'btnBct_me
        '
        Me.btnBct_me.BackColor = System.Drawing.SystemColors.Control
        Me.btnBct_me.BackgroundImage = CType(resources.GetObject("btnBct_me.BackgroundImage"), System.Drawing.Image)
        Me.btnBct_me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBct_me.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBct_me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBct_me.Image = CType(resources.GetObject("btnBct_me.Image"), System.Drawing.Image)
        Me.btnBct_me.Location = New System.Drawing.Point(445, 80)
        Me.btnBct_me.Name = "btnBct_me"
        Me.btnBct_me.Size = New System.Drawing.Size(20, 20)
        Me.btnBct_me.TabIndex = 309
        Me.ToolTip1.SetToolTip(Me.btnBct_me, "Eliminar del grid")
        Me.btnBct_me.UseVisualStyleBackColor = False
        '
        'btnGct_me
        '
        Me.btnGct_me.BackColor = System.Drawing.SystemColors.Control
        Me.btnGct_me.BackgroundImage = CType(resources.GetObject("btnGct_me.BackgroundImage"), System.Drawing.Image)
        Me.btnGct_me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGct_me.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGct_me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGct_me.ForeColor = System.Drawing.Color.White
        Me.btnGct_me.Image = CType(resources.GetObject("btnGct_me.Image"), System.Drawing.Image)
        Me.btnGct_me.Location = New System.Drawing.Point(445, 55)
        Me.btnGct_me.Name = "btnGct_me"
        Me.btnGct_me.Size = New System.Drawing.Size(20, 20)
        Me.btnGct_me.TabIndex = 308
        Me.ToolTip1.SetToolTip(Me.btnGct_me, "Registrar en grid")
        Me.btnGct_me.UseVisualStyleBackColor = False
        '
        'btnBdm_me
        '
        Me.btnBdm_me.BackColor = System.Drawing.SystemColors.Control
        Me.btnBdm_me.BackgroundImage = CType(resources.GetObject("btnBdm_me.BackgroundImage"), System.Drawing.Image)
        Me.btnBdm_me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBdm_me.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBdm_me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBdm_me.Image = CType(resources.GetObject("btnBdm_me.Image"), System.Drawing.Image)
        Me.btnBdm_me.Location = New System.Drawing.Point(445, 83)
        Me.btnBdm_me.Name = "btnBdm_me"
        Me.btnBdm_me.Size = New System.Drawing.Size(20, 20)
        Me.btnBdm_me.TabIndex = 310
        Me.ToolTip1.SetToolTip(Me.btnBdm_me, "Eliminar del grid")
        Me.btnBdm_me.UseVisualStyleBackColor = False
        '
        'btnGdm_me
        '
        Me.btnGdm_me.BackColor = System.Drawing.SystemColors.Control
        Me.btnGdm_me.BackgroundImage = CType(resources.GetObject("btnGdm_me.BackgroundImage"), System.Drawing.Image)
        Me.btnGdm_me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGdm_me.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGdm_me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGdm_me.ForeColor = System.Drawing.Color.White
        Me.btnGdm_me.Image = CType(resources.GetObject("btnGdm_me.Image"), System.Drawing.Image)
        Me.btnGdm_me.Location = New System.Drawing.Point(445, 54)
        Me.btnGdm_me.Name = "btnGdm_me"
        Me.btnGdm_me.Size = New System.Drawing.Size(20, 20)
        Me.btnGdm_me.TabIndex = 309
        Me.ToolTip1.SetToolTip(Me.btnGdm_me, "Registrar en grid")
        Me.btnGdm_me.UseVisualStyleBackColor = False
        '
        'btnCan_tr
        '
        Me.btnCan_tr.BackgroundImage = CType(resources.GetObject("btnCan_tr.BackgroundImage"), System.Drawing.Image)
        Me.btnCan_tr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCan_tr.Image = CType(resources.GetObject("btnCan_tr.Image"), System.Drawing.Image)
        Me.btnCan_tr.Location = New System.Drawing.Point(78, 10)
        Me.btnCan_tr.Name = "btnCan_tr"
        Me.btnCan_tr.Size = New System.Drawing.Size(30, 30)
        Me.btnCan_tr.TabIndex = 175
        Me.ToolTip1.SetToolTip(Me.btnCan_tr, "Inicializar Transporte")
        Me.btnCan_tr.UseVisualStyleBackColor = True
        '
        'btnBor_tr
        '
        Me.btnBor_tr.BackColor = System.Drawing.SystemColors.Control
        Me.btnBor_tr.BackgroundImage = CType(resources.GetObject("btnBor_tr.BackgroundImage"), System.Drawing.Image)
        Me.btnBor_tr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBor_tr.Enabled = False
        Me.btnBor_tr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBor_tr.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBor_tr.Image = CType(resources.GetObject("btnBor_tr.Image"), System.Drawing.Image)
        Me.btnBor_tr.Location = New System.Drawing.Point(42, 10)
        Me.btnBor_tr.Name = "btnBor_tr"
        Me.btnBor_tr.Size = New System.Drawing.Size(30, 30)
        Me.btnBor_tr.TabIndex = 212
        Me.ToolTip1.SetToolTip(Me.btnBor_tr, "Eliminar de Bd")
        Me.btnBor_tr.UseVisualStyleBackColor = False
        '
        'btnGra_tr
        '
        Me.btnGra_tr.BackColor = System.Drawing.SystemColors.Control
        Me.btnGra_tr.BackgroundImage = CType(resources.GetObject("btnGra_tr.BackgroundImage"), System.Drawing.Image)
        Me.btnGra_tr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGra_tr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGra_tr.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGra_tr.ForeColor = System.Drawing.Color.White
        Me.btnGra_tr.Image = CType(resources.GetObject("btnGra_tr.Image"), System.Drawing.Image)
        Me.btnGra_tr.Location = New System.Drawing.Point(6, 10)
        Me.btnGra_tr.Name = "btnGra_tr"
        Me.btnGra_tr.Size = New System.Drawing.Size(30, 30)
        Me.btnGra_tr.TabIndex = 213
        Me.ToolTip1.SetToolTip(Me.btnGra_tr, "Registrar en Bd")
        Me.btnGra_tr.UseVisualStyleBackColor = False
        '
        'btnCan_Tr_2
        '
        Me.btnCan_Tr_2.BackgroundImage = CType(resources.GetObject("btnCan_Tr_2.BackgroundImage"), System.Drawing.Image)
        Me.btnCan_Tr_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCan_Tr_2.Image = CType(resources.GetObject("btnCan_Tr_2.Image"), System.Drawing.Image)
        Me.btnCan_Tr_2.Location = New System.Drawing.Point(6, 10)
        Me.btnCan_Tr_2.Name = "btnCan_Tr_2"
        Me.btnCan_Tr_2.Size = New System.Drawing.Size(30, 30)
        Me.btnCan_Tr_2.TabIndex = 175
        Me.ToolTip1.SetToolTip(Me.btnCan_Tr_2, "Inicializar Transporte")
        Me.btnCan_Tr_2.UseVisualStyleBackColor = True
        '
        'btnDer_Tr
        '
        Me.btnDer_Tr.BackColor = System.Drawing.SystemColors.Control
        Me.btnDer_Tr.BackgroundImage = CType(resources.GetObject("btnDer_Tr.BackgroundImage"), System.Drawing.Image)
        Me.btnDer_Tr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDer_Tr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDer_Tr.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDer_Tr.Location = New System.Drawing.Point(72, 10)
        Me.btnDer_Tr.Name = "btnDer_Tr"
        Me.btnDer_Tr.Size = New System.Drawing.Size(60, 30)
        Me.btnDer_Tr.TabIndex = 212
        Me.ToolTip1.SetToolTip(Me.btnDer_Tr, "Siguiente")
        Me.btnDer_Tr.UseVisualStyleBackColor = False
        '
        'btnIzq_tr
        '
        Me.btnIzq_tr.BackColor = System.Drawing.SystemColors.Control
        Me.btnIzq_tr.BackgroundImage = CType(resources.GetObject("btnIzq_tr.BackgroundImage"), System.Drawing.Image)
        Me.btnIzq_tr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnIzq_tr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnIzq_tr.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIzq_tr.ForeColor = System.Drawing.Color.White
        Me.btnIzq_tr.Location = New System.Drawing.Point(6, 10)
        Me.btnIzq_tr.Name = "btnIzq_tr"
        Me.btnIzq_tr.Size = New System.Drawing.Size(60, 30)
        Me.btnIzq_tr.TabIndex = 213
        Me.ToolTip1.SetToolTip(Me.btnIzq_tr, "Anterior")
        Me.btnIzq_tr.UseVisualStyleBackColor = False
        '
        'btnCan_ft
        '
        Me.btnCan_ft.BackgroundImage = CType(resources.GetObject("btnCan_ft.BackgroundImage"), System.Drawing.Image)
        Me.btnCan_ft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCan_ft.Image = CType(resources.GetObject("btnCan_ft.Image"), System.Drawing.Image)
        Me.btnCan_ft.Location = New System.Drawing.Point(78, 10)
        Me.btnCan_ft.Name = "btnCan_ft"
        Me.btnCan_ft.Size = New System.Drawing.Size(30, 30)
        Me.btnCan_ft.TabIndex = 225
        Me.ToolTip1.SetToolTip(Me.btnCan_ft, "Inicializar figura transporte")
        Me.btnCan_ft.UseVisualStyleBackColor = True
        '
        'btnBor_ft
        '
        Me.btnBor_ft.BackgroundImage = CType(resources.GetObject("btnBor_ft.BackgroundImage"), System.Drawing.Image)
        Me.btnBor_ft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBor_ft.Image = CType(resources.GetObject("btnBor_ft.Image"), System.Drawing.Image)
        Me.btnBor_ft.Location = New System.Drawing.Point(42, 10)
        Me.btnBor_ft.Name = "btnBor_ft"
        Me.btnBor_ft.Size = New System.Drawing.Size(30, 30)
        Me.btnBor_ft.TabIndex = 224
        Me.ToolTip1.SetToolTip(Me.btnBor_ft, "Eliminar del grid")
        Me.btnBor_ft.UseVisualStyleBackColor = True
        '
        'btnGra_ft
        '
        Me.btnGra_ft.BackgroundImage = CType(resources.GetObject("btnGra_ft.BackgroundImage"), System.Drawing.Image)
        Me.btnGra_ft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGra_ft.Image = CType(resources.GetObject("btnGra_ft.Image"), System.Drawing.Image)
        Me.btnGra_ft.Location = New System.Drawing.Point(6, 10)
        Me.btnGra_ft.Name = "btnGra_ft"
        Me.btnGra_ft.Size = New System.Drawing.Size(30, 30)
        Me.btnGra_ft.TabIndex = 223
        Me.ToolTip1.SetToolTip(Me.btnGra_ft, "Registrar en grid")
        Me.btnGra_ft.UseVisualStyleBackColor = True
        '
        'btnIzq_Ft
        '
        Me.btnIzq_Ft.BackColor = System.Drawing.SystemColors.Control
        Me.btnIzq_Ft.BackgroundImage = CType(resources.GetObject("btnIzq_Ft.BackgroundImage"), System.Drawing.Image)
        Me.btnIzq_Ft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnIzq_Ft.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnIzq_Ft.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIzq_Ft.ForeColor = System.Drawing.Color.White
        Me.btnIzq_Ft.Location = New System.Drawing.Point(6, 10)
        Me.btnIzq_Ft.Name = "btnIzq_Ft"
        Me.btnIzq_Ft.Size = New System.Drawing.Size(60, 30)
        Me.btnIzq_Ft.TabIndex = 213
        Me.ToolTip1.SetToolTip(Me.btnIzq_Ft, "Anterior")
        Me.btnIzq_Ft.UseVisualStyleBackColor = False
        '
        'CmnIdCCP_Cp
        '
        Me.CmnIdCCP_Cp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem37})
        Me.CmnIdCCP_Cp.Name = "cmsPais_Ub"
        Me.CmnIdCCP_Cp.Size = New System.Drawing.Size(188, 26)
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(187, 22)
        Me.ToolStripMenuItem37.Text = "&Generar nuevo IdCCP"
        '
        'cmnPais_Ft
        '
        Me.cmnPais_Ft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem16})
        Me.cmnPais_Ft.Name = "cmsPais_Ub"
        Me.cmnPais_Ft.Size = New System.Drawing.Size(212, 26)
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(211, 22)
        Me.ToolStripMenuItem16.Text = "&Consultar residencia fiscal"
        '
        'cmnParteTRansporte
        '
        Me.cmnParteTRansporte.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem17})
        Me.cmnParteTRansporte.Name = "cmsPais_Ub"
        Me.cmnParteTRansporte.Size = New System.Drawing.Size(213, 26)
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(212, 22)
        Me.ToolStripMenuItem17.Text = "&Consultar parte transporte"
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl1.Controls.Add(Me.TabCartaPorte)
        Me.TabControl1.Controls.Add(Me.TabUbicaciones)
        Me.TabControl1.Controls.Add(Me.TabMercancias)
        Me.TabControl1.Controls.Add(Me.TabTransporte)
        Me.TabControl1.Controls.Add(Me.TabFiguraTransporte)
        Me.TabControl1.Location = New System.Drawing.Point(10, 12)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(992, 673)
        Me.TabControl1.TabIndex = 174
        '
        'TabCartaPorte
        '
        Me.TabCartaPorte.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabCartaPorte.Controls.Add(Me.picCp)
        Me.TabCartaPorte.Controls.Add(Me.btnSalir)
        Me.TabCartaPorte.Controls.Add(Me.GroupBox29)
        Me.TabCartaPorte.Controls.Add(Me.GroupBox23)
        Me.TabCartaPorte.Controls.Add(Me.GroupBox1)
        Me.TabCartaPorte.Location = New System.Drawing.Point(4, 25)
        Me.TabCartaPorte.Name = "TabCartaPorte"
        Me.TabCartaPorte.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCartaPorte.Size = New System.Drawing.Size(984, 644)
        Me.TabCartaPorte.TabIndex = 4
        Me.TabCartaPorte.Text = "Carta Porte"
        Me.TabCartaPorte.UseVisualStyleBackColor = True
        '
        'picCp
        '
        Me.picCp.BackgroundImage = CType(resources.GetObject("picCp.BackgroundImage"), System.Drawing.Image)
        Me.picCp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picCp.Location = New System.Drawing.Point(701, 618)
        Me.picCp.Name = "picCp"
        Me.picCp.Size = New System.Drawing.Size(16, 14)
        Me.picCp.TabIndex = 223
        Me.picCp.TabStop = False
        '
        'btnSalir
        '
        Me.btnSalir.BackgroundImage = CType(resources.GetObject("btnSalir.BackgroundImage"), System.Drawing.Image)
        Me.btnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Location = New System.Drawing.Point(854, 579)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(120, 60)
        Me.btnSalir.TabIndex = 218
        Me.btnSalir.Text = "Salir"
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.btnCan_Cp)
        Me.GroupBox29.Location = New System.Drawing.Point(12, 586)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(43, 46)
        Me.GroupBox29.TabIndex = 217
        Me.GroupBox29.TabStop = False
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.btnDer_Cp)
        Me.GroupBox23.Location = New System.Drawing.Point(747, 592)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(74, 47)
        Me.GroupBox23.TabIndex = 215
        Me.GroupBox23.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtIdCCP_cp)
        Me.GroupBox1.Controls.Add(Me.Label69)
        Me.GroupBox1.Controls.Add(Me.txtViaEntDes_Cp)
        Me.GroupBox1.Controls.Add(Me.txtDesPai_Cp)
        Me.GroupBox1.Controls.Add(Me.txtDisRec_Cp)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtViaEnt_Cp)
        Me.GroupBox1.Controls.Add(Me.txtCvePai_Cp)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.cmbEntSal_Cp)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbTraInt_Cp)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(375, 185)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CARTA PORTE"
        '
        'TabUbicaciones
        '
        Me.TabUbicaciones.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabUbicaciones.Controls.Add(Me.picUb)
        Me.TabUbicaciones.Controls.Add(Me.lblReg_Ub)
        Me.TabUbicaciones.Controls.Add(Me.fra_Ub)
        Me.TabUbicaciones.Controls.Add(Me.GroupBox26)
        Me.TabUbicaciones.Controls.Add(Me.grdCdx1)
        Me.TabUbicaciones.Controls.Add(Me.GroupBox2)
        Me.TabUbicaciones.Controls.Add(Me.GroupBox4)
        Me.TabUbicaciones.Location = New System.Drawing.Point(4, 25)
        Me.TabUbicaciones.Name = "TabUbicaciones"
        Me.TabUbicaciones.Padding = New System.Windows.Forms.Padding(3)
        Me.TabUbicaciones.Size = New System.Drawing.Size(984, 644)
        Me.TabUbicaciones.TabIndex = 0
        Me.TabUbicaciones.Text = "Ubicaciones"
        Me.TabUbicaciones.UseVisualStyleBackColor = True
        '
        'picUb
        '
        Me.picUb.BackgroundImage = CType(resources.GetObject("picUb.BackgroundImage"), System.Drawing.Image)
        Me.picUb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picUb.Location = New System.Drawing.Point(711, 618)
        Me.picUb.Name = "picUb"
        Me.picUb.Size = New System.Drawing.Size(16, 14)
        Me.picUb.TabIndex = 220
        Me.picUb.TabStop = False
        '
        'lblReg_Ub
        '
        Me.lblReg_Ub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg_Ub.Location = New System.Drawing.Point(660, 592)
        Me.lblReg_Ub.Name = "lblReg_Ub"
        Me.lblReg_Ub.Size = New System.Drawing.Size(67, 16)
        Me.lblReg_Ub.TabIndex = 219
        Me.lblReg_Ub.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fra_Ub
        '
        Me.fra_Ub.Controls.Add(Me.btnCan_Ub)
        Me.fra_Ub.Controls.Add(Me.btnBor_Ub)
        Me.fra_Ub.Controls.Add(Me.btbGra_Ub)
        Me.fra_Ub.Location = New System.Drawing.Point(6, 592)
        Me.fra_Ub.Name = "fra_Ub"
        Me.fra_Ub.Size = New System.Drawing.Size(114, 46)
        Me.fra_Ub.TabIndex = 216
        Me.fra_Ub.TabStop = False
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.btnCp_Ub)
        Me.GroupBox26.Controls.Add(Me.btnDer_Ub)
        Me.GroupBox26.Controls.Add(Me.btnIzq_Ub)
        Me.GroupBox26.Location = New System.Drawing.Point(747, 592)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(227, 46)
        Me.GroupBox26.TabIndex = 215
        Me.GroupBox26.TabStop = False
        '
        'btnCp_Ub
        '
        Me.btnCp_Ub.BackgroundImage = CType(resources.GetObject("btnCp_Ub.BackgroundImage"), System.Drawing.Image)
        Me.btnCp_Ub.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCp_Ub.Location = New System.Drawing.Point(138, 10)
        Me.btnCp_Ub.Name = "btnCp_Ub"
        Me.btnCp_Ub.Size = New System.Drawing.Size(80, 30)
        Me.btnCp_Ub.TabIndex = 175
        Me.btnCp_Ub.Text = "Carta Porte"
        Me.btnCp_Ub.UseVisualStyleBackColor = True
        '
        'grdCdx1
        '
        Me.grdCdx1.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx1.CaptionVisible = False
        Me.grdCdx1.DataMember = ""
        Me.grdCdx1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx1.Location = New System.Drawing.Point(6, 237)
        Me.grdCdx1.Name = "grdCdx1"
        Me.grdCdx1.ReadOnly = True
        Me.grdCdx1.Size = New System.Drawing.Size(966, 349)
        Me.grdCdx1.TabIndex = 186
        Me.grdCdx1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AllowSorting = False
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx1
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.TipUbi, Me.IdeUbi, Me.RfcUbi, Me.NomDes, Me.IdTrib, Me.ResFis, Me.NumEst, Me.NomEst, Me.NavTraDes, Me.Fecha, Me.TipEst, Me.DistRec, Me.Calle, Me.NumExt, Me.NumInt, Me.Col, Me.Loc, Me.Ref, Me.Mun, Me.Edo, Me.Pai, Me.Cp})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCdx1"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'TipUbi
        '
        Me.TipUbi.Format = ""
        Me.TipUbi.FormatInfo = Nothing
        Me.TipUbi.HeaderText = "Tipo"
        Me.TipUbi.MappingName = "aTipUbiDes_ub"
        Me.TipUbi.NullText = ""
        Me.TipUbi.ReadOnly = True
        Me.TipUbi.Width = 65
        '
        'IdeUbi
        '
        Me.IdeUbi.Format = ""
        Me.IdeUbi.FormatInfo = Nothing
        Me.IdeUbi.HeaderText = "Clave"
        Me.IdeUbi.MappingName = "aIdeUbi_ub"
        Me.IdeUbi.NullText = ""
        Me.IdeUbi.ReadOnly = True
        Me.IdeUbi.Width = 70
        '
        'RfcUbi
        '
        Me.RfcUbi.Format = ""
        Me.RfcUbi.FormatInfo = Nothing
        Me.RfcUbi.HeaderText = "Rfc"
        Me.RfcUbi.MappingName = "aRfcDes_ub"
        Me.RfcUbi.NullText = ""
        Me.RfcUbi.ReadOnly = True
        Me.RfcUbi.Width = 90
        '
        'NomDes
        '
        Me.NomDes.Format = ""
        Me.NomDes.FormatInfo = Nothing
        Me.NomDes.HeaderText = "Nombre"
        Me.NomDes.MappingName = "aNomDes_ub"
        Me.NomDes.NullText = ""
        Me.NomDes.ReadOnly = True
        Me.NomDes.Width = 200
        '
        'IdTrib
        '
        Me.IdTrib.Format = ""
        Me.IdTrib.FormatInfo = Nothing
        Me.IdTrib.HeaderText = "Id fiscal"
        Me.IdTrib.MappingName = "aIdTrib_ub"
        Me.IdTrib.NullText = ""
        Me.IdTrib.ReadOnly = True
        Me.IdTrib.Width = 120
        '
        'ResFis
        '
        Me.ResFis.Format = ""
        Me.ResFis.FormatInfo = Nothing
        Me.ResFis.HeaderText = "País"
        Me.ResFis.MappingName = "aResFis_ub"
        Me.ResFis.NullText = ""
        Me.ResFis.ReadOnly = True
        Me.ResFis.Width = 75
        '
        'NumEst
        '
        Me.NumEst.Format = ""
        Me.NumEst.FormatInfo = Nothing
        Me.NumEst.HeaderText = "Estación"
        Me.NumEst.MappingName = "aNumEst_ub"
        Me.NumEst.NullText = ""
        Me.NumEst.ReadOnly = True
        Me.NumEst.Width = 60
        '
        'NomEst
        '
        Me.NomEst.Format = ""
        Me.NomEst.FormatInfo = Nothing
        Me.NomEst.HeaderText = "Nombre estación"
        Me.NomEst.MappingName = "aNomEst_ub"
        Me.NomEst.NullText = ""
        Me.NomEst.ReadOnly = True
        Me.NomEst.Width = 150
        '
        'NavTraDes
        '
        Me.NavTraDes.Format = ""
        Me.NavTraDes.FormatInfo = Nothing
        Me.NavTraDes.HeaderText = "Puerto"
        Me.NavTraDes.MappingName = "aNavTraDes_ub"
        Me.NavTraDes.NullText = ""
        Me.NavTraDes.ReadOnly = True
        Me.NavTraDes.Width = 70
        '
        'Fecha
        '
        Me.Fecha.Format = ""
        Me.Fecha.FormatInfo = Nothing
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.MappingName = "aFecEs_ub"
        Me.Fecha.NullText = ""
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 120
        '
        'TipEst
        '
        Me.TipEst.Format = ""
        Me.TipEst.FormatInfo = Nothing
        Me.TipEst.HeaderText = "Tipo estación"
        Me.TipEst.MappingName = "aTipEst_ub"
        Me.TipEst.NullText = ""
        Me.TipEst.ReadOnly = True
        Me.TipEst.Width = 75
        '
        'DistRec
        '
        Me.DistRec.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DistRec.Format = ""
        Me.DistRec.FormatInfo = Nothing
        Me.DistRec.HeaderText = "Distancia recorrida  ."
        Me.DistRec.MappingName = "aDisRec_ub"
        Me.DistRec.NullText = ""
        Me.DistRec.ReadOnly = True
        Me.DistRec.Width = 110
        '
        'Calle
        '
        Me.Calle.Format = ""
        Me.Calle.FormatInfo = Nothing
        Me.Calle.HeaderText = "Calle"
        Me.Calle.MappingName = "aCalle_ub"
        Me.Calle.NullText = ""
        Me.Calle.ReadOnly = True
        Me.Calle.Width = 200
        '
        'NumExt
        '
        Me.NumExt.Format = ""
        Me.NumExt.FormatInfo = Nothing
        Me.NumExt.HeaderText = "Num Ext"
        Me.NumExt.MappingName = "aNumext_ub"
        Me.NumExt.NullText = ""
        Me.NumExt.ReadOnly = True
        Me.NumExt.Width = 70
        '
        'NumInt
        '
        Me.NumInt.Format = ""
        Me.NumInt.FormatInfo = Nothing
        Me.NumInt.HeaderText = "Num Int"
        Me.NumInt.MappingName = "aNumInt_ub"
        Me.NumInt.NullText = ""
        Me.NumInt.ReadOnly = True
        Me.NumInt.Width = 70
        '
        'Col
        '
        Me.Col.Format = ""
        Me.Col.FormatInfo = Nothing
        Me.Col.HeaderText = "Col"
        Me.Col.MappingName = "aCol_ub"
        Me.Col.NullText = ""
        Me.Col.ReadOnly = True
        Me.Col.Width = 50
        '
        'Loc
        '
        Me.Loc.Format = ""
        Me.Loc.FormatInfo = Nothing
        Me.Loc.HeaderText = "Loc"
        Me.Loc.MappingName = "aLoc_ub"
        Me.Loc.NullText = ""
        Me.Loc.ReadOnly = True
        Me.Loc.Width = 50
        '
        'Ref
        '
        Me.Ref.Format = ""
        Me.Ref.FormatInfo = Nothing
        Me.Ref.HeaderText = "Referencia"
        Me.Ref.MappingName = "aRef_ub"
        Me.Ref.NullText = ""
        Me.Ref.ReadOnly = True
        Me.Ref.Width = 150
        '
        'Mun
        '
        Me.Mun.Format = ""
        Me.Mun.FormatInfo = Nothing
        Me.Mun.HeaderText = "Mun"
        Me.Mun.MappingName = "aMun_ub"
        Me.Mun.NullText = ""
        Me.Mun.ReadOnly = True
        Me.Mun.Width = 50
        '
        'Edo
        '
        Me.Edo.Format = ""
        Me.Edo.FormatInfo = Nothing
        Me.Edo.HeaderText = "Edo"
        Me.Edo.MappingName = "aEdo_ub"
        Me.Edo.NullText = ""
        Me.Edo.ReadOnly = True
        Me.Edo.Width = 50
        '
        'Pai
        '
        Me.Pai.Format = ""
        Me.Pai.FormatInfo = Nothing
        Me.Pai.HeaderText = "País"
        Me.Pai.MappingName = "aPai_ub"
        Me.Pai.NullText = ""
        Me.Pai.ReadOnly = True
        Me.Pai.Width = 50
        '
        'Cp
        '
        Me.Cp.Format = ""
        Me.Cp.FormatInfo = Nothing
        Me.Cp.HeaderText = "Cp"
        Me.Cp.MappingName = "aCp_ub"
        Me.Cp.NullText = ""
        Me.Cp.ReadOnly = True
        Me.Cp.Width = 70
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtColDes_Ub)
        Me.GroupBox2.Controls.Add(Me.txtCodPosDes_Ub)
        Me.GroupBox2.Controls.Add(Me.txtEdoDes_Ub)
        Me.GroupBox2.Controls.Add(Me.txtPaiDes_Ub)
        Me.GroupBox2.Controls.Add(Me.txtLocDes_Ub)
        Me.GroupBox2.Controls.Add(Me.txtMunDes_Ub)
        Me.GroupBox2.Controls.Add(Me.txtPaiCve_Ub)
        Me.GroupBox2.Controls.Add(Me.txtCodPos_Ub)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.txtEdo_Ub)
        Me.GroupBox2.Controls.Add(Me.txtMun_Ub)
        Me.GroupBox2.Controls.Add(Me.txtRef_Ub)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.txtLoc_Ub)
        Me.GroupBox2.Controls.Add(Me.txtCol_Ub)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.txtNumInt_Ub)
        Me.GroupBox2.Controls.Add(Me.txtNumExt_Ub)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.txtCalle_Ub)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Location = New System.Drawing.Point(506, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(466, 225)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "DOMICILIO UBICACION"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TxtTipUbi_ubi)
        Me.GroupBox4.Controls.Add(Me.txtTipEstDes_Ub)
        Me.GroupBox4.Controls.Add(Me.txtDesResFis_Ub)
        Me.GroupBox4.Controls.Add(Me.txtTipEst_Ub)
        Me.GroupBox4.Controls.Add(Me.txtNumEst_Ub)
        Me.GroupBox4.Controls.Add(Me.txtCveResFis_Ub)
        Me.GroupBox4.Controls.Add(Me.txtDisRec_Ub)
        Me.GroupBox4.Controls.Add(Me.Label201)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.dtpHorSalLle_Ub)
        Me.GroupBox4.Controls.Add(Me.dtpFecSalLle_Ub)
        Me.GroupBox4.Controls.Add(Me.Label200)
        Me.GroupBox4.Controls.Add(Me.cmbNavTra_Ub)
        Me.GroupBox4.Controls.Add(Me.Label199)
        Me.GroupBox4.Controls.Add(Me.txtNomEst_Ub)
        Me.GroupBox4.Controls.Add(Me.Label197)
        Me.GroupBox4.Controls.Add(Me.Label196)
        Me.GroupBox4.Controls.Add(Me.txtNumRegIdTrib_Ub)
        Me.GroupBox4.Controls.Add(Me.Label195)
        Me.GroupBox4.Controls.Add(Me.txtNomdes_Ub)
        Me.GroupBox4.Controls.Add(Me.Label194)
        Me.GroupBox4.Controls.Add(Me.txtRfcDes_Ub)
        Me.GroupBox4.Controls.Add(Me.Label193)
        Me.GroupBox4.Controls.Add(Me.txtIdeUbi_Ub)
        Me.GroupBox4.Controls.Add(Me.Label192)
        Me.GroupBox4.Controls.Add(Me.cmbTipUbi_Ub)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(466, 225)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "UBICACION"
        '
        'dtpHorSalLle_Ub
        '
        Me.dtpHorSalLle_Ub.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpHorSalLle_Ub.Location = New System.Drawing.Point(262, 161)
        Me.dtpHorSalLle_Ub.Name = "dtpHorSalLle_Ub"
        Me.dtpHorSalLle_Ub.Size = New System.Drawing.Size(101, 20)
        Me.dtpHorSalLle_Ub.TabIndex = 9
        '
        'dtpFecSalLle_Ub
        '
        Me.dtpFecSalLle_Ub.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecSalLle_Ub.Location = New System.Drawing.Point(161, 161)
        Me.dtpFecSalLle_Ub.Name = "dtpFecSalLle_Ub"
        Me.dtpFecSalLle_Ub.Size = New System.Drawing.Size(101, 20)
        Me.dtpFecSalLle_Ub.TabIndex = 8
        '
        'TabMercancias
        '
        Me.TabMercancias.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabMercancias.Controls.Add(Me.GroupBox31)
        Me.TabMercancias.Controls.Add(Me.lblReg_Me)
        Me.TabMercancias.Controls.Add(Me.fra_Mer)
        Me.TabMercancias.Controls.Add(Me.GroupBox27)
        Me.TabMercancias.Controls.Add(Me.GroupBox8)
        Me.TabMercancias.Controls.Add(Me.GroupBox7)
        Me.TabMercancias.Controls.Add(Me.GroupBox3)
        Me.TabMercancias.Controls.Add(Me.grdCdx2)
        Me.TabMercancias.Controls.Add(Me.GroupBox5)
        Me.TabMercancias.Controls.Add(Me.GroupBox9)
        Me.TabMercancias.Controls.Add(Me.GroupBox10)
        Me.TabMercancias.Controls.Add(Me.picMe)
        Me.TabMercancias.Location = New System.Drawing.Point(4, 25)
        Me.TabMercancias.Name = "TabMercancias"
        Me.TabMercancias.Padding = New System.Windows.Forms.Padding(3)
        Me.TabMercancias.Size = New System.Drawing.Size(984, 644)
        Me.TabMercancias.TabIndex = 1
        Me.TabMercancias.Text = "Mercancias"
        Me.TabMercancias.UseVisualStyleBackColor = True
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.Label43)
        Me.GroupBox31.Controls.Add(Me.txtIns)
        Me.GroupBox31.Controls.Add(Me.txtTipIns)
        Me.GroupBox31.Controls.Add(Me.Label62)
        Me.GroupBox31.Controls.Add(Me.lblIns)
        Me.GroupBox31.Location = New System.Drawing.Point(7, 88)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(475, 48)
        Me.GroupBox31.TabIndex = 1
        Me.GroupBox31.TabStop = False
        '
        'lblReg_Me
        '
        Me.lblReg_Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg_Me.Location = New System.Drawing.Point(697, 599)
        Me.lblReg_Me.Name = "lblReg_Me"
        Me.lblReg_Me.Size = New System.Drawing.Size(44, 16)
        Me.lblReg_Me.TabIndex = 218
        Me.lblReg_Me.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fra_Mer
        '
        Me.fra_Mer.Controls.Add(Me.btnCan_mer)
        Me.fra_Mer.Controls.Add(Me.btnGra_Me)
        Me.fra_Mer.Controls.Add(Me.btnBor_Me)
        Me.fra_Mer.Location = New System.Drawing.Point(7, 592)
        Me.fra_Mer.Name = "fra_Mer"
        Me.fra_Mer.Size = New System.Drawing.Size(121, 46)
        Me.fra_Mer.TabIndex = 217
        Me.fra_Mer.TabStop = False
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.btnCp_Me)
        Me.GroupBox27.Controls.Add(Me.btnDer_Me)
        Me.GroupBox27.Controls.Add(Me.btnIzq_Me)
        Me.GroupBox27.Location = New System.Drawing.Point(747, 592)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(223, 46)
        Me.GroupBox27.TabIndex = 215
        Me.GroupBox27.TabStop = False
        '
        'btnCp_Me
        '
        Me.btnCp_Me.BackgroundImage = CType(resources.GetObject("btnCp_Me.BackgroundImage"), System.Drawing.Image)
        Me.btnCp_Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCp_Me.Location = New System.Drawing.Point(138, 10)
        Me.btnCp_Me.Name = "btnCp_Me"
        Me.btnCp_Me.Size = New System.Drawing.Size(80, 30)
        Me.btnCp_Me.TabIndex = 175
        Me.btnCp_Me.Text = "Carta Porte"
        Me.btnCp_Me.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtNumPed_Me)
        Me.GroupBox8.Controls.Add(Me.Label57)
        Me.GroupBox8.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.GroupBox8.Location = New System.Drawing.Point(6, 415)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(476, 43)
        Me.GroupBox8.TabIndex = 3
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "PEDIMENTO"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkMp)
        Me.GroupBox7.Controls.Add(Me.txtFraAraDes_Me)
        Me.GroupBox7.Controls.Add(Me.txtMonMerDes_Me)
        Me.GroupBox7.Controls.Add(Me.txtCveMpeDes_Me)
        Me.GroupBox7.Controls.Add(Me.txtBieTraDes_Me)
        Me.GroupBox7.Controls.Add(Me.cmbMatPel_Me)
        Me.GroupBox7.Controls.Add(Me.Label55)
        Me.GroupBox7.Controls.Add(Me.txtUuiCom_Me)
        Me.GroupBox7.Controls.Add(Me.txtFraAra_Me)
        Me.GroupBox7.Controls.Add(Me.txtMonMer_Me)
        Me.GroupBox7.Controls.Add(Me.txtValMer_Me)
        Me.GroupBox7.Controls.Add(Me.txtPesKgm_Me)
        Me.GroupBox7.Controls.Add(Me.txtEmbMerDes_me)
        Me.GroupBox7.Controls.Add(Me.txtEmbMer_me)
        Me.GroupBox7.Controls.Add(Me.Label54)
        Me.GroupBox7.Controls.Add(Me.Label53)
        Me.GroupBox7.Controls.Add(Me.Label52)
        Me.GroupBox7.Controls.Add(Me.Label51)
        Me.GroupBox7.Controls.Add(Me.Label49)
        Me.GroupBox7.Controls.Add(Me.Label37)
        Me.GroupBox7.Controls.Add(Me.txtCveMpe_Me)
        Me.GroupBox7.Controls.Add(Me.txtDimMer_Me)
        Me.GroupBox7.Controls.Add(Me.TxtUniMer_Me)
        Me.GroupBox7.Controls.Add(Me.Label39)
        Me.GroupBox7.Controls.Add(Me.Label40)
        Me.GroupBox7.Controls.Add(Me.txtCveUni_Me)
        Me.GroupBox7.Controls.Add(Me.txtCanMer_Me)
        Me.GroupBox7.Controls.Add(Me.Label45)
        Me.GroupBox7.Controls.Add(Me.Label46)
        Me.GroupBox7.Controls.Add(Me.TxtDesMer_Me)
        Me.GroupBox7.Controls.Add(Me.txtCveStc_Me)
        Me.GroupBox7.Controls.Add(Me.Label47)
        Me.GroupBox7.Controls.Add(Me.Label48)
        Me.GroupBox7.Controls.Add(Me.txtBieTra_Me)
        Me.GroupBox7.Controls.Add(Me.Label56)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 148)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(476, 263)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Mercancia"
        '
        'chkMp
        '
        Me.chkMp.AutoSize = True
        Me.chkMp.Location = New System.Drawing.Point(166, 131)
        Me.chkMp.Name = "chkMp"
        Me.chkMp.Size = New System.Drawing.Size(15, 14)
        Me.chkMp.TabIndex = 209
        Me.chkMp.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.txtNumTot_Me)
        Me.GroupBox3.Controls.Add(Me.txtCarTas_Me)
        Me.GroupBox3.Controls.Add(Me.txtPesNet_Me)
        Me.GroupBox3.Controls.Add(Me.txtPesBru_Me)
        Me.GroupBox3.Controls.Add(Me.txtUniPesDes_Me)
        Me.GroupBox3.Controls.Add(Me.txtUniPes_Me)
        Me.GroupBox3.Controls.Add(Me.Label42)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(476, 83)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "MERCANCIAS"
        '
        'Label24
        '
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(6, 19)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(90, 16)
        Me.Label24.TabIndex = 208
        Me.Label24.Text = "Peso Bruto total"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(276, 19)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(90, 16)
        Me.Label23.TabIndex = 207
        Me.Label23.Text = "Tasación"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.Color.Red
        Me.Label20.Location = New System.Drawing.Point(186, 19)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(90, 16)
        Me.Label20.TabIndex = 206
        Me.Label20.Text = "Mercancias"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(96, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(90, 16)
        Me.Label19.TabIndex = 205
        Me.Label19.Text = "Peso Neto total"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grdCdx2
        '
        Me.grdCdx2.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx2.CaptionVisible = False
        Me.grdCdx2.DataMember = ""
        Me.grdCdx2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx2.Location = New System.Drawing.Point(6, 466)
        Me.grdCdx2.Name = "grdCdx2"
        Me.grdCdx2.ReadOnly = True
        Me.grdCdx2.Size = New System.Drawing.Size(966, 120)
        Me.grdCdx2.TabIndex = 209
        Me.grdCdx2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AllowSorting = False
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx2
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.InsMe, Me.DescMe, Me.UniPes_me, Me.CvePro_me, Me.CveStc, Me.CanMer_me, Me.CveUni_me, Me.UniMer_me, Me.Dim_me, Me.MatPelDes_me, Me.CveEmb_me, Me.DesEmb_me, Me.PesKgm_me, Me.ValMer_me, Me.MonMer_me, Me.FraAra_me, Me.Uuid_me, Me.PedImp_me})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "tabCdx2"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'InsMe
        '
        Me.InsMe.Format = ""
        Me.InsMe.FormatInfo = Nothing
        Me.InsMe.HeaderText = "Insumo"
        Me.InsMe.MappingName = "aIns_me"
        Me.InsMe.NullText = ""
        Me.InsMe.ReadOnly = True
        Me.InsMe.Width = 60
        '
        'DescMe
        '
        Me.DescMe.Format = ""
        Me.DescMe.FormatInfo = Nothing
        Me.DescMe.HeaderText = "Descripción de mercancía"
        Me.DescMe.MappingName = "aDesMer_me"
        Me.DescMe.NullText = ""
        Me.DescMe.ReadOnly = True
        Me.DescMe.Width = 250
        '
        'UniPes_me
        '
        Me.UniPes_me.Format = ""
        Me.UniPes_me.FormatInfo = Nothing
        Me.UniPes_me.HeaderText = "Unidad"
        Me.UniPes_me.MappingName = "aUniPes_me"
        Me.UniPes_me.NullText = ""
        Me.UniPes_me.ReadOnly = True
        Me.UniPes_me.Width = 60
        '
        'CvePro_me
        '
        Me.CvePro_me.Format = ""
        Me.CvePro_me.FormatInfo = Nothing
        Me.CvePro_me.HeaderText = "Clave Prod"
        Me.CvePro_me.MappingName = "aCvePro_me"
        Me.CvePro_me.NullText = ""
        Me.CvePro_me.ReadOnly = True
        Me.CvePro_me.Width = 75
        '
        'CveStc
        '
        Me.CveStc.Format = ""
        Me.CveStc.FormatInfo = Nothing
        Me.CveStc.HeaderText = "Clave Stc"
        Me.CveStc.MappingName = "aCveStc_me"
        Me.CveStc.NullText = ""
        Me.CveStc.ReadOnly = True
        Me.CveStc.Width = 75
        '
        'CanMer_me
        '
        Me.CanMer_me.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CanMer_me.Format = "#0"
        Me.CanMer_me.FormatInfo = Nothing
        Me.CanMer_me.HeaderText = "Cantidad  ."
        Me.CanMer_me.MappingName = "aCanMer_me"
        Me.CanMer_me.NullText = ""
        Me.CanMer_me.ReadOnly = True
        Me.CanMer_me.Width = 75
        '
        'CveUni_me
        '
        Me.CveUni_me.Format = ""
        Me.CveUni_me.FormatInfo = Nothing
        Me.CveUni_me.HeaderText = "Clave Uni"
        Me.CveUni_me.MappingName = "aCveUni_me"
        Me.CveUni_me.NullText = ""
        Me.CveUni_me.ReadOnly = True
        Me.CveUni_me.Width = 75
        '
        'UniMer_me
        '
        Me.UniMer_me.Format = ""
        Me.UniMer_me.FormatInfo = Nothing
        Me.UniMer_me.HeaderText = "Unidad"
        Me.UniMer_me.MappingName = "aUniMer_me"
        Me.UniMer_me.NullText = ""
        Me.UniMer_me.ReadOnly = True
        Me.UniMer_me.Width = 75
        '
        'Dim_me
        '
        Me.Dim_me.Format = ""
        Me.Dim_me.FormatInfo = Nothing
        Me.Dim_me.HeaderText = "Dimensiones"
        Me.Dim_me.MappingName = "aDim_me"
        Me.Dim_me.NullText = ""
        Me.Dim_me.ReadOnly = True
        Me.Dim_me.Width = 120
        '
        'MatPelDes_me
        '
        Me.MatPelDes_me.Format = ""
        Me.MatPelDes_me.FormatInfo = Nothing
        Me.MatPelDes_me.HeaderText = "Mp"
        Me.MatPelDes_me.MappingName = "aMatpelDes_me"
        Me.MatPelDes_me.NullText = ""
        Me.MatPelDes_me.ReadOnly = True
        Me.MatPelDes_me.Width = 40
        '
        'CveEmb_me
        '
        Me.CveEmb_me.Format = ""
        Me.CveEmb_me.FormatInfo = Nothing
        Me.CveEmb_me.HeaderText = "Clave"
        Me.CveEmb_me.MappingName = "aCveEmb_me"
        Me.CveEmb_me.NullText = ""
        Me.CveEmb_me.ReadOnly = True
        Me.CveEmb_me.Width = 45
        '
        'DesEmb_me
        '
        Me.DesEmb_me.Format = ""
        Me.DesEmb_me.FormatInfo = Nothing
        Me.DesEmb_me.HeaderText = "Descripción embalaje"
        Me.DesEmb_me.MappingName = "aDesEmb_me"
        Me.DesEmb_me.NullText = ""
        Me.DesEmb_me.ReadOnly = True
        Me.DesEmb_me.Width = 180
        '
        'PesKgm_me
        '
        Me.PesKgm_me.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PesKgm_me.Format = "#0.00"
        Me.PesKgm_me.FormatInfo = Nothing
        Me.PesKgm_me.HeaderText = "Peso en Kgm  ."
        Me.PesKgm_me.MappingName = "aPesKgm_me"
        Me.PesKgm_me.NullText = ""
        Me.PesKgm_me.ReadOnly = True
        Me.PesKgm_me.Width = 95
        '
        'ValMer_me
        '
        Me.ValMer_me.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ValMer_me.Format = "#,##0.00"
        Me.ValMer_me.FormatInfo = Nothing
        Me.ValMer_me.HeaderText = "Valor  ."
        Me.ValMer_me.MappingName = "aValMer_me"
        Me.ValMer_me.NullText = ""
        Me.ValMer_me.ReadOnly = True
        Me.ValMer_me.Width = 95
        '
        'MonMer_me
        '
        Me.MonMer_me.Format = ""
        Me.MonMer_me.FormatInfo = Nothing
        Me.MonMer_me.HeaderText = "Moneda"
        Me.MonMer_me.MappingName = "aMonMer_me"
        Me.MonMer_me.NullText = ""
        Me.MonMer_me.ReadOnly = True
        Me.MonMer_me.Width = 60
        '
        'FraAra_me
        '
        Me.FraAra_me.Format = ""
        Me.FraAra_me.FormatInfo = Nothing
        Me.FraAra_me.HeaderText = "Fracción arancelaria"
        Me.FraAra_me.MappingName = "aFraAra_me"
        Me.FraAra_me.NullText = ""
        Me.FraAra_me.ReadOnly = True
        Me.FraAra_me.Width = 120
        '
        'Uuid_me
        '
        Me.Uuid_me.Format = ""
        Me.Uuid_me.FormatInfo = Nothing
        Me.Uuid_me.HeaderText = "Uuid"
        Me.Uuid_me.MappingName = "aUuid_me"
        Me.Uuid_me.NullText = ""
        Me.Uuid_me.ReadOnly = True
        Me.Uuid_me.Width = 230
        '
        'PedImp_me
        '
        Me.PedImp_me.Format = ""
        Me.PedImp_me.FormatInfo = Nothing
        Me.PedImp_me.HeaderText = "Pedimento"
        Me.PedImp_me.MappingName = "aPedImp_me"
        Me.PedImp_me.NullText = ""
        Me.PedImp_me.ReadOnly = True
        Me.PedImp_me.Width = 120
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblReg_me_gi)
        Me.GroupBox5.Controls.Add(Me.btnBgi_me)
        Me.GroupBox5.Controls.Add(Me.btnGgi_me)
        Me.GroupBox5.Controls.Add(Me.txtDesGui_Me)
        Me.GroupBox5.Controls.Add(Me.Label59)
        Me.GroupBox5.Controls.Add(Me.Label58)
        Me.GroupBox5.Controls.Add(Me.Label50)
        Me.GroupBox5.Controls.Add(Me.txtNumGui_Me)
        Me.GroupBox5.Controls.Add(Me.txtPesGui_Me)
        Me.GroupBox5.Controls.Add(Me.grdCdx4)
        Me.GroupBox5.Enabled = False
        Me.GroupBox5.Location = New System.Drawing.Point(496, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(476, 143)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
    End Sub

End Class
