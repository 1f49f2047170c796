Partial Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_AltaCartaPorte))

        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.Red
        Me.Label21.Location = New System.Drawing.Point(6, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(155, 18)
        Me.Label21.TabIndex = 13
        Me.Label21.Text = "Tipo de figura transporte   @"
        Me.ToolTip1.SetToolTip(Me.Label21, "Clave de la figura de transporte")
        '
        'txtTipFig_ft
        '
        Me.txtTipFig_ft.ContextMenuStrip = Me.cmnFiguraTRansporte
        Me.txtTipFig_ft.Location = New System.Drawing.Point(161, 16)
        Me.txtTipFig_ft.MaxLength = 5
        Me.txtTipFig_ft.Name = "txtTipFig_ft"
        Me.txtTipFig_ft.ReadOnly = True
        Me.txtTipFig_ft.Size = New System.Drawing.Size(20, 20)
        Me.txtTipFig_ft.TabIndex = 0
        Me.txtTipFig_ft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtTipFig_ft, "Clic derecho. Clave de la figura de transporte")
        '
        'cmnFiguraTRansporte
        '
        Me.cmnFiguraTRansporte.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem15})
        Me.cmnFiguraTRansporte.Name = "cmsPais_Ub"
        Me.cmnFiguraTRansporte.Size = New System.Drawing.Size(217, 26)
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(216, 22)
        Me.ToolStripMenuItem15.Text = "&Consultar figura transporte"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(6, 106)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(155, 18)
        Me.Label22.TabIndex = 15
        Me.Label22.Text = "País de residencia   @"
        Me.ToolTip1.SetToolTip(Me.Label22, "Clave del pais de residencia.")
        '
        'txtResFis_ft
        '
        Me.txtResFis_ft.ContextMenuStrip = Me.cmnPais0_Ft
        Me.txtResFis_ft.Location = New System.Drawing.Point(161, 106)
        Me.txtResFis_ft.MaxLength = 5
        Me.txtResFis_ft.Name = "txtResFis_ft"
        Me.txtResFis_ft.ReadOnly = True
        Me.txtResFis_ft.Size = New System.Drawing.Size(39, 20)
        Me.txtResFis_ft.TabIndex = 5
        Me.txtResFis_ft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtResFis_ft, "Clic derecho. Clave del pais de residencia.")
        '
        'cmnPais0_Ft
        '
        Me.cmnPais0_Ft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem24})
        Me.cmnPais0_Ft.Name = "cmsPais_Ub"
        Me.cmnPais0_Ft.Size = New System.Drawing.Size(150, 26)
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(149, 22)
        Me.ToolStripMenuItem24.Text = "&Consultar país"
        '
        'txtParTra_ft
        '
        Me.txtParTra_ft.ContextMenuStrip = Me.cmnParteTransporte2
        Me.txtParTra_ft.Location = New System.Drawing.Point(161, 16)
        Me.txtParTra_ft.MaxLength = 5
        Me.txtParTra_ft.Name = "txtParTra_ft"
        Me.txtParTra_ft.ReadOnly = True
        Me.txtParTra_ft.Size = New System.Drawing.Size(48, 20)
        Me.txtParTra_ft.TabIndex = 6
        Me.txtParTra_ft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtParTra_ft, "Clic derecho. Clave de la parte del transporte de la cual el emisor no es dueño.")
        '
        'cmnParteTransporte2
        '
        Me.cmnParteTransporte2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem18})
        Me.cmnParteTransporte2.Name = "cmsPais_Ub"
        Me.cmnParteTransporte2.Size = New System.Drawing.Size(213, 26)
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(212, 22)
        Me.ToolStripMenuItem18.Text = "&Consultar parte transporte"
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(6, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(155, 18)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "Parte transporte   @"
        Me.ToolTip1.SetToolTip(Me.Label18, "Clic derecho. Clave de la parte del transporte de la cual el emisor no es dueño.")
        '
        'txtViaEnt_Cp
        '
        Me.txtViaEnt_Cp.ContextMenuStrip = Me.cmnCveTransporte_Cp
        Me.txtViaEnt_Cp.Location = New System.Drawing.Point(127, 97)
        Me.txtViaEnt_Cp.MaxLength = 2
        Me.txtViaEnt_Cp.Name = "txtViaEnt_Cp"
        Me.txtViaEnt_Cp.ReadOnly = True
        Me.txtViaEnt_Cp.Size = New System.Drawing.Size(22, 20)
        Me.txtViaEnt_Cp.TabIndex = 5
        Me.txtViaEnt_Cp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtViaEnt_Cp, "Clic derecho. Consultar vía de ingreso o salida.")
        '
        'cmnCveTransporte_Cp
        '
        Me.cmnCveTransporte_Cp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem20})
        Me.cmnCveTransporte_Cp.Name = "cmsPais_Ub"
        Me.cmnCveTransporte_Cp.Size = New System.Drawing.Size(213, 26)
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(212, 22)
        Me.ToolStripMenuItem20.Text = "&Consultar clave transporte"
        '
        'txtTipEstDes_Ub
        '
        Me.txtTipEstDes_Ub.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtTipEstDes_Ub.Location = New System.Drawing.Point(184, 179)
        Me.txtTipEstDes_Ub.MaxLength = 20
        Me.txtTipEstDes_Ub.Name = "txtTipEstDes_Ub"
        Me.txtTipEstDes_Ub.ReadOnly = True
        Me.txtTipEstDes_Ub.Size = New System.Drawing.Size(272, 20)
        Me.txtTipEstDes_Ub.TabIndex = 205
        Me.ToolTip1.SetToolTip(Me.txtTipEstDes_Ub, "Nombre de estación.")
        Me.txtTipEstDes_Ub.Visible = False
        '
        'txtLocDes_Ub
        '
        Me.txtLocDes_Ub.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLocDes_Ub.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtLocDes_Ub.Location = New System.Drawing.Point(246, 79)
        Me.txtLocDes_Ub.MaxLength = 150
        Me.txtLocDes_Ub.Name = "txtLocDes_Ub"
        Me.txtLocDes_Ub.ReadOnly = True
        Me.txtLocDes_Ub.Size = New System.Drawing.Size(209, 13)
        Me.txtLocDes_Ub.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtLocDes_Ub, "Nombre de localidad.")
        Me.txtLocDes_Ub.Visible = False
        '
        'txtPaiDes_Ub
        '
        Me.txtPaiDes_Ub.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPaiDes_Ub.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtPaiDes_Ub.Location = New System.Drawing.Point(200, 155)
        Me.txtPaiDes_Ub.MaxLength = 20
        Me.txtPaiDes_Ub.Name = "txtPaiDes_Ub"
        Me.txtPaiDes_Ub.ReadOnly = True
        Me.txtPaiDes_Ub.Size = New System.Drawing.Size(255, 13)
        Me.txtPaiDes_Ub.TabIndex = 207
        Me.ToolTip1.SetToolTip(Me.txtPaiDes_Ub, "Nombre de pais.")
        Me.txtPaiDes_Ub.Visible = False
        '
        'txtMunDes_Ub
        '
        Me.txtMunDes_Ub.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMunDes_Ub.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtMunDes_Ub.Location = New System.Drawing.Point(246, 119)
        Me.txtMunDes_Ub.MaxLength = 20
        Me.txtMunDes_Ub.Name = "txtMunDes_Ub"
        Me.txtMunDes_Ub.ReadOnly = True
        Me.txtMunDes_Ub.Size = New System.Drawing.Size(209, 13)
        Me.txtMunDes_Ub.TabIndex = 205
        Me.ToolTip1.SetToolTip(Me.txtMunDes_Ub, "Nombre de municipio")
        Me.txtMunDes_Ub.Visible = False
        '
        'txtViaEntDes_Cp
        '
        Me.txtViaEntDes_Cp.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtViaEntDes_Cp.Location = New System.Drawing.Point(149, 97)
        Me.txtViaEntDes_Cp.MaxLength = 20
        Me.txtViaEntDes_Cp.Name = "txtViaEntDes_Cp"
        Me.txtViaEntDes_Cp.ReadOnly = True
        Me.txtViaEntDes_Cp.Size = New System.Drawing.Size(212, 20)
        Me.txtViaEntDes_Cp.TabIndex = 185
        Me.ToolTip1.SetToolTip(Me.txtViaEntDes_Cp, "Nombre de entrada o salida.")
        Me.txtViaEntDes_Cp.Visible = False
        '
        'txtDesPai_Cp
        '
        Me.txtDesPai_Cp.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtDesPai_Cp.Location = New System.Drawing.Point(167, 139)
        Me.txtDesPai_Cp.MaxLength = 20
        Me.txtDesPai_Cp.Name = "txtDesPai_Cp"
        Me.txtDesPai_Cp.ReadOnly = True
        Me.txtDesPai_Cp.Size = New System.Drawing.Size(194, 20)
        Me.txtDesPai_Cp.TabIndex = 184
        Me.ToolTip1.SetToolTip(Me.txtDesPai_Cp, "Nombre de pais.")
        Me.txtDesPai_Cp.Visible = False
        '
        'txtCanMer_Me
        '
        Me.txtCanMer_Me.Enabled = False
        Me.txtCanMer_Me.Location = New System.Drawing.Point(162, 73)
        Me.txtCanMer_Me.MaxLength = 18
        Me.txtCanMer_Me.Name = "txtCanMer_Me"
        Me.txtCanMer_Me.Size = New System.Drawing.Size(70, 20)
        Me.txtCanMer_Me.TabIndex = 3
        Me.txtCanMer_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCanMer_Me, "Cantidad de los bienes y/o mercancias")
        '
        'txtPesNetMer_Me
        '
        Me.txtPesNetMer_Me.Location = New System.Drawing.Point(246, 32)
        Me.txtPesNetMer_Me.MaxLength = 18
        Me.txtPesNetMer_Me.Name = "txtPesNetMer_Me"
        Me.txtPesNetMer_Me.Size = New System.Drawing.Size(86, 20)
        Me.txtPesNetMer_Me.TabIndex = 2
        Me.txtPesNetMer_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPesNetMer_Me, "Peso neto de los bienes.")
        '
        'txtUniPesDes_Me
        '
        Me.txtUniPesDes_Me.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtUniPesDes_Me.Location = New System.Drawing.Point(155, 56)
        Me.txtUniPesDes_Me.MaxLength = 20
        Me.txtUniPesDes_Me.Name = "txtUniPesDes_Me"
        Me.txtUniPesDes_Me.ReadOnly = True
        Me.txtUniPesDes_Me.Size = New System.Drawing.Size(211, 20)
        Me.txtUniPesDes_Me.TabIndex = 204
        Me.ToolTip1.SetToolTip(Me.txtUniPesDes_Me, "Descripción de la unidad de medida")
        Me.txtUniPesDes_Me.Visible = False
        '
        'txtBieTraDes_Me
        '
        Me.txtBieTraDes_Me.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtBieTraDes_Me.Location = New System.Drawing.Point(231, 19)
        Me.txtBieTraDes_Me.MaxLength = 20
        Me.txtBieTraDes_Me.Name = "txtBieTraDes_Me"
        Me.txtBieTraDes_Me.ReadOnly = True
        Me.txtBieTraDes_Me.Size = New System.Drawing.Size(239, 20)
        Me.txtBieTraDes_Me.TabIndex = 205
        Me.ToolTip1.SetToolTip(Me.txtBieTraDes_Me, "Descripción del producto")
        Me.txtBieTraDes_Me.Visible = False
        '
        'txtCveMpeDes_Me
        '
        Me.txtCveMpeDes_Me.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtCveMpeDes_Me.Location = New System.Drawing.Point(212, 148)
        Me.txtCveMpeDes_Me.MaxLength = 20
        Me.txtCveMpeDes_Me.Name = "txtCveMpeDes_Me"
        Me.txtCveMpeDes_Me.ReadOnly = True
        Me.txtCveMpeDes_Me.Size = New System.Drawing.Size(258, 20)
        Me.txtCveMpeDes_Me.TabIndex = 206
        Me.ToolTip1.SetToolTip(Me.txtCveMpeDes_Me, "Descripción del tipo de material peligroso")
        Me.txtCveMpeDes_Me.Visible = False
        '
        'txtMonMerDes_Me
        '
        Me.txtMonMerDes_Me.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtMonMerDes_Me.Location = New System.Drawing.Point(202, 202)
        Me.txtMonMerDes_Me.MaxLength = 20
        Me.txtMonMerDes_Me.Name = "txtMonMerDes_Me"
        Me.txtMonMerDes_Me.ReadOnly = True
        Me.txtMonMerDes_Me.Size = New System.Drawing.Size(268, 20)
        Me.txtMonMerDes_Me.TabIndex = 207
        Me.ToolTip1.SetToolTip(Me.txtMonMerDes_Me, "Descripción de moneda")
        Me.txtMonMerDes_Me.Visible = False
        '
        'txtCveTraDes_Me
        '
        Me.txtCveTraDes_Me.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtCveTraDes_Me.Location = New System.Drawing.Point(368, 34)
        Me.txtCveTraDes_Me.MaxLength = 20
        Me.txtCveTraDes_Me.Name = "txtCveTraDes_Me"
        Me.txtCveTraDes_Me.ReadOnly = True
        Me.txtCveTraDes_Me.Size = New System.Drawing.Size(101, 20)
        Me.txtCveTraDes_Me.TabIndex = 206
        Me.ToolTip1.SetToolTip(Me.txtCveTraDes_Me, "Descripción del medio de transporte")
        Me.txtCveTraDes_Me.Visible = False
        '
        'txtUniPesMerDes_Me
        '
        Me.txtUniPesMerDes_Me.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtUniPesMerDes_Me.Location = New System.Drawing.Point(50, 32)
        Me.txtUniPesMerDes_Me.MaxLength = 20
        Me.txtUniPesMerDes_Me.Name = "txtUniPesMerDes_Me"
        Me.txtUniPesMerDes_Me.ReadOnly = True
        Me.txtUniPesMerDes_Me.Size = New System.Drawing.Size(111, 20)
        Me.txtUniPesMerDes_Me.TabIndex = 207
        Me.ToolTip1.SetToolTip(Me.txtUniPesMerDes_Me, "Descripción de la unidad de medida de peso de los bienes.")
        Me.txtUniPesMerDes_Me.Visible = False
        '
        'txtDesResFis_Ub
        '
        Me.txtDesResFis_Ub.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtDesResFis_Ub.Location = New System.Drawing.Point(200, 100)
        Me.txtDesResFis_Ub.MaxLength = 20
        Me.txtDesResFis_Ub.Name = "txtDesResFis_Ub"
        Me.txtDesResFis_Ub.ReadOnly = True
        Me.txtDesResFis_Ub.Size = New System.Drawing.Size(256, 20)
        Me.txtDesResFis_Ub.TabIndex = 203
        Me.ToolTip1.SetToolTip(Me.txtDesResFis_Ub, "Nombre de pais.")
        Me.txtDesResFis_Ub.Visible = False
        '
        'txtPerSctDes_Tr
        '
        Me.txtPerSctDes_Tr.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtPerSctDes_Tr.Location = New System.Drawing.Point(222, 25)
        Me.txtPerSctDes_Tr.MaxLength = 20
        Me.txtPerSctDes_Tr.Name = "txtPerSctDes_Tr"
        Me.txtPerSctDes_Tr.ReadOnly = True
        Me.txtPerSctDes_Tr.Size = New System.Drawing.Size(235, 20)
        Me.txtPerSctDes_Tr.TabIndex = 205
        Me.ToolTip1.SetToolTip(Me.txtPerSctDes_Tr, "Descripción del tipo de permiso proporcionado por la SCT por el autotransporte uti" & _
        "lizado.")
        Me.txtPerSctDes_Tr.Visible = False
        '
        'txtConVehDes_Tr
        '
        Me.txtConVehDes_Tr.Location = New System.Drawing.Point(232, 47)
        Me.txtConVehDes_Tr.MaxLength = 20
        Me.txtConVehDes_Tr.Name = "txtConVehDes_Tr"
        Me.txtConVehDes_Tr.ReadOnly = True
        Me.txtConVehDes_Tr.Size = New System.Drawing.Size(225, 20)
        Me.txtConVehDes_Tr.TabIndex = 206
        Me.ToolTip1.SetToolTip(Me.txtConVehDes_Tr, "Descripción de nomenclatura del autotransporte")
        Me.txtConVehDes_Tr.Visible = False
        '
        'txtSubTipDes_Tr
        '
        Me.txtSubTipDes_Tr.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtSubTipDes_Tr.Location = New System.Drawing.Point(232, 40)
        Me.txtSubTipDes_Tr.MaxLength = 20
        Me.txtSubTipDes_Tr.Name = "txtSubTipDes_Tr"
        Me.txtSubTipDes_Tr.ReadOnly = True
        Me.txtSubTipDes_Tr.Size = New System.Drawing.Size(225, 20)
        Me.txtSubTipDes_Tr.TabIndex = 207
        Me.ToolTip1.SetToolTip(Me.txtSubTipDes_Tr, "Descripción del subtipo de remolque 1 o semirremolque.")
        Me.txtSubTipDes_Tr.Visible = False
        '
        'txtTipFigDes_ft
        '
        Me.txtTipFigDes_ft.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtTipFigDes_ft.Location = New System.Drawing.Point(181, 16)
        Me.txtTipFigDes_ft.MaxLength = 20
        Me.txtTipFigDes_ft.Name = "txtTipFigDes_ft"
        Me.txtTipFigDes_ft.ReadOnly = True
        Me.txtTipFigDes_ft.Size = New System.Drawing.Size(275, 20)
        Me.txtTipFigDes_ft.TabIndex = 206
        Me.ToolTip1.SetToolTip(Me.txtTipFigDes_ft, "Descripción de la figura de transporte")
        Me.txtTipFigDes_ft.Visible = False
        '
        'txtResFisDes_ft
        '
        Me.txtResFisDes_ft.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtResFisDes_ft.Location = New System.Drawing.Point(200, 106)
        Me.txtResFisDes_ft.MaxLength = 20
        Me.txtResFisDes_ft.Name = "txtResFisDes_ft"
        Me.txtResFisDes_ft.ReadOnly = True
        Me.txtResFisDes_ft.Size = New System.Drawing.Size(256, 20)
        Me.txtResFisDes_ft.TabIndex = 207
        Me.ToolTip1.SetToolTip(Me.txtResFisDes_ft, "Descripción del país.")
        Me.txtResFisDes_ft.Visible = False
        '
        'txtPaiDes_ft
        '
        Me.txtPaiDes_ft.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtPaiDes_ft.Location = New System.Drawing.Point(200, 151)
        Me.txtPaiDes_ft.MaxLength = 20
        Me.txtPaiDes_ft.Name = "txtPaiDes_ft"
        Me.txtPaiDes_ft.ReadOnly = True
        Me.txtPaiDes_ft.Size = New System.Drawing.Size(256, 20)
        Me.txtPaiDes_ft.TabIndex = 208
        Me.ToolTip1.SetToolTip(Me.txtPaiDes_ft, "Nombre del país.")
        Me.txtPaiDes_ft.Visible = False
        '
        'txtParTraDes_ft
        '
        Me.txtParTraDes_ft.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtParTraDes_ft.Location = New System.Drawing.Point(209, 16)
        Me.txtParTraDes_ft.MaxLength = 20
        Me.txtParTraDes_ft.Name = "txtParTraDes_ft"
        Me.txtParTraDes_ft.ReadOnly = True
        Me.txtParTraDes_ft.Size = New System.Drawing.Size(247, 20)
        Me.txtParTraDes_ft.TabIndex = 208
        Me.ToolTip1.SetToolTip(Me.txtParTraDes_ft, "Descripción de la parte del transporte de la cual el emisor no es dueño.")
        Me.txtParTraDes_ft.Visible = False
        '
        'txtCveLoc_ft
        '
        Me.txtCveLoc_ft.ContextMenuStrip = Me.cmnLocalidad_Ft
        Me.txtCveLoc_ft.Location = New System.Drawing.Point(161, 79)
        Me.txtCveLoc_ft.MaxLength = 150
        Me.txtCveLoc_ft.Name = "txtCveLoc_ft"
        Me.txtCveLoc_ft.Size = New System.Drawing.Size(85, 20)
        Me.txtCveLoc_ft.TabIndex = 209
        Me.ToolTip1.SetToolTip(Me.txtCveLoc_ft, "Cilic derecho. Ciudad o población del domicilio de origen o destino")
        '
        'cmnLocalidad_Ft
        '
        Me.cmnLocalidad_Ft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem25})
        Me.cmnLocalidad_Ft.Name = "cmsPais_Ub"
        Me.cmnLocalidad_Ft.Size = New System.Drawing.Size(188, 26)
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(187, 22)
        Me.ToolStripMenuItem25.Text = "&Consultar localidades"
        '
        'txtCveMun_ft
        '
        Me.txtCveMun_ft.ContextMenuStrip = Me.cmnMunicipio_Ft
        Me.txtCveMun_ft.Location = New System.Drawing.Point(161, 115)
        Me.txtCveMun_ft.MaxLength = 150
        Me.txtCveMun_ft.Name = "txtCveMun_ft"
        Me.txtCveMun_ft.Size = New System.Drawing.Size(85, 20)
        Me.txtCveMun_ft.TabIndex = 210
        Me.ToolTip1.SetToolTip(Me.txtCveMun_ft, "Clic derecho. Municipio o alcaldía")
        '
        'cmnMunicipio_Ft
        '
        Me.cmnMunicipio_Ft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem26})
        Me.cmnMunicipio_Ft.Name = "cmsPais_Ub"
        Me.cmnMunicipio_Ft.Size = New System.Drawing.Size(188, 26)
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(187, 22)
        Me.ToolStripMenuItem26.Text = "&Consultar municipios"
        '
        'txtFraAraDes_Me
        '
        Me.txtFraAraDes_Me.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtFraAraDes_Me.Location = New System.Drawing.Point(229, 220)
        Me.txtFraAraDes_Me.MaxLength = 20
        Me.txtFraAraDes_Me.Name = "txtFraAraDes_Me"
        Me.txtFraAraDes_Me.ReadOnly = True
        Me.txtFraAraDes_Me.Size = New System.Drawing.Size(241, 20)
        Me.txtFraAraDes_Me.TabIndex = 208
        Me.ToolTip1.SetToolTip(Me.txtFraAraDes_Me, "Descripción de fracción arancelaria.")
        Me.txtFraAraDes_Me.Visible = False
        '
        'txtEdoDes_Ub
        '
        Me.txtEdoDes_Ub.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtEdoDes_Ub.Location = New System.Drawing.Point(200, 137)
        Me.txtEdoDes_Ub.MaxLength = 20
        Me.txtEdoDes_Ub.Name = "txtEdoDes_Ub"
        Me.txtEdoDes_Ub.ReadOnly = True
        Me.txtEdoDes_Ub.Size = New System.Drawing.Size(255, 20)
        Me.txtEdoDes_Ub.TabIndex = 208
        Me.ToolTip1.SetToolTip(Me.txtEdoDes_Ub, "Nombre de estado")
        Me.txtEdoDes_Ub.Visible = False
        '
        'txtEdoDes_ft
        '
        Me.txtEdoDes_ft.Location = New System.Drawing.Point(200, 133)
        Me.txtEdoDes_ft.MaxLength = 120
        Me.txtEdoDes_ft.Name = "txtEdoDes_ft"
        Me.txtEdoDes_ft.ReadOnly = True
        Me.txtEdoDes_ft.Size = New System.Drawing.Size(256, 20)
        Me.txtEdoDes_ft.TabIndex = 211
        Me.ToolTip1.SetToolTip(Me.txtEdoDes_ft, "Nombre de estado.")
        '
        'txtColDes_ft
        '
        Me.txtColDes_ft.Location = New System.Drawing.Point(231, 61)
        Me.txtColDes_ft.MaxLength = 120
        Me.txtColDes_ft.Name = "txtColDes_ft"
        Me.txtColDes_ft.ReadOnly = True
        Me.txtColDes_ft.Size = New System.Drawing.Size(225, 20)
        Me.txtColDes_ft.TabIndex = 212
        Me.ToolTip1.SetToolTip(Me.txtColDes_ft, "Nombre de colonia.")
        '
        'txtCpDes_ft
        '
        Me.txtCpDes_ft.Location = New System.Drawing.Point(200, 169)
        Me.txtCpDes_ft.MaxLength = 120
        Me.txtCpDes_ft.Name = "txtCpDes_ft"
        Me.txtCpDes_ft.ReadOnly = True
        Me.txtCpDes_ft.Size = New System.Drawing.Size(256, 20)
        Me.txtCpDes_ft.TabIndex = 213
        Me.ToolTip1.SetToolTip(Me.txtCpDes_ft, "Nombre de colonia.")
        '
        'txtCodPosDes_Ub
        '
        Me.txtCodPosDes_Ub.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodPosDes_Ub.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtCodPosDes_Ub.Location = New System.Drawing.Point(200, 175)
        Me.txtCodPosDes_Ub.MaxLength = 20
        Me.txtCodPosDes_Ub.Name = "txtCodPosDes_Ub"
        Me.txtCodPosDes_Ub.ReadOnly = True
        Me.txtCodPosDes_Ub.Size = New System.Drawing.Size(255, 13)
        Me.txtCodPosDes_Ub.TabIndex = 209
        Me.ToolTip1.SetToolTip(Me.txtCodPosDes_Ub, "Nombre de colonia.")
        Me.txtCodPosDes_Ub.Visible = False
        '
        'txtColDes_Ub
        '
        Me.txtColDes_Ub.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtColDes_Ub.Location = New System.Drawing.Point(246, 61)
        Me.txtColDes_Ub.MaxLength = 150
        Me.txtColDes_Ub.Name = "txtColDes_Ub"
        Me.txtColDes_Ub.ReadOnly = True
        Me.txtColDes_Ub.Size = New System.Drawing.Size(209, 20)
        Me.txtColDes_Ub.TabIndex = 210
        Me.ToolTip1.SetToolTip(Me.txtColDes_Ub, "Nombre de colonia.")
        Me.txtColDes_Ub.Visible = False
        '
        'TxtTipUbi_ubi
        '
        Me.TxtTipUbi_ubi.Location = New System.Drawing.Point(388, 26)
        Me.TxtTipUbi_ubi.MaxLength = 8
        Me.TxtTipUbi_ubi.Name = "TxtTipUbi_ubi"
        Me.TxtTipUbi_ubi.ReadOnly = True
        Me.TxtTipUbi_ubi.Size = New System.Drawing.Size(24, 20)
        Me.TxtTipUbi_ubi.TabIndex = 301
        Me.TxtTipUbi_ubi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TxtTipUbi_ubi, "Identificador de ubicación. Ejem DE000125.")
        '
        'Label50
        '
        Me.Label50.ForeColor = System.Drawing.Color.Red
        Me.Label50.Location = New System.Drawing.Point(10, 20)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(139, 16)
        Me.Label50.TabIndex = 209
        Me.Label50.Text = "Numero de guía"
        Me.ToolTip1.SetToolTip(Me.Label50, "Número de guía de cada paquete")
        '
        'Label58
        '
        Me.Label58.ForeColor = System.Drawing.Color.Red
        Me.Label58.Location = New System.Drawing.Point(149, 20)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(204, 16)
        Me.Label58.TabIndex = 210
        Me.Label58.Text = "Descripción "
        Me.ToolTip1.SetToolTip(Me.Label58, "Descripción del contenido del paquete o carga.")
        '
        'Label59
        '
        Me.Label59.ForeColor = System.Drawing.Color.Red
        Me.Label59.Location = New System.Drawing.Point(353, 20)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(112, 16)
        Me.Label59.TabIndex = 211
        Me.Label59.Text = "Peso"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label59, "Peso del paquete o carga en kilogramos")
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(10, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 16)
        Me.Label9.TabIndex = 210
        Me.Label9.Text = "Cantidad"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label9, "Númer de bienes que se trasladan")
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(96, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(125, 16)
        Me.Label10.TabIndex = 211
        Me.Label10.Text = "Origen"
        Me.ToolTip1.SetToolTip(Me.Label10, "Origen de los bienes.")
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(221, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(125, 16)
        Me.Label11.TabIndex = 212
        Me.Label11.Text = "Destino"
        Me.ToolTip1.SetToolTip(Me.Label11, "Destino de los bienes.")
        '
        'Label60
        '
        Me.Label60.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label60.Location = New System.Drawing.Point(344, 16)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(125, 16)
        Me.Label60.TabIndex = 306
        Me.Label60.Text = "Clave Transporte   @"
        Me.ToolTip1.SetToolTip(Me.Label60, "Clave con  la que se identifica el medio de transporte")
        '
        'Label61
        '
        Me.Label61.ForeColor = System.Drawing.Color.Red
        Me.Label61.Location = New System.Drawing.Point(10, 16)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(151, 16)
        Me.Label61.TabIndex = 211
        Me.Label61.Text = "Unidad de peso @"
        Me.ToolTip1.SetToolTip(Me.Label61, "Clave de unidad peso de mercancía")
        '
        'Label63
        '
        Me.Label63.ForeColor = System.Drawing.Color.Red
        Me.Label63.Location = New System.Drawing.Point(160, 16)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(86, 16)
        Me.Label63.TabIndex = 212
        Me.Label63.Text = "Peso Bruto"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label63, "Númer de bienes que se trasladan")
        '
        'Label66
        '
        Me.Label66.ForeColor = System.Drawing.Color.Red
        Me.Label66.Location = New System.Drawing.Point(246, 16)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(86, 16)
        Me.Label66.TabIndex = 213
        Me.Label66.Text = "Peso Neto"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label66, "Númer de bienes que se trasladan")
        '
        'Label67
        '
        Me.Label67.ForeColor = System.Drawing.Color.Red
        Me.Label67.Location = New System.Drawing.Point(332, 16)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(86, 16)
        Me.Label67.TabIndex = 214
        Me.Label67.Text = "Peso Tara"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label67, "Númer de bienes que se trasladan")
        '
        'Label68
        '
        Me.Label68.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label68.Location = New System.Drawing.Point(418, 16)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(51, 16)
        Me.Label68.TabIndex = 215
        Me.Label68.Text = "Piezas"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label68, "Número de piezas de los bienes")
        '
        'Label36
        '
        Me.Label36.ForeColor = System.Drawing.Color.Red
        Me.Label36.Location = New System.Drawing.Point(6, 76)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(155, 18)
        Me.Label36.TabIndex = 208
        Me.Label36.Text = "Tipo de remolque 2   @"
        Me.ToolTip1.SetToolTip(Me.Label36, "Clave del subtipo de remolque 2 o semirremolque.")
        '
        'Label38
        '
        Me.Label38.ForeColor = System.Drawing.Color.Red
        Me.Label38.Location = New System.Drawing.Point(6, 94)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(155, 18)
        Me.Label38.TabIndex = 209
        Me.Label38.Text = "Placas remolque 2"
        Me.ToolTip1.SetToolTip(Me.Label38, "Placa vehicular sin espacios ni guione.")
        '
        'txtSubTip2_Tr
        '
        Me.txtSubTip2_Tr.ContextMenuStrip = Me.cmnSubTipRem2_Tr
        Me.txtSubTip2_Tr.Location = New System.Drawing.Point(162, 76)
        Me.txtSubTip2_Tr.Name = "txtSubTip2_Tr"
        Me.txtSubTip2_Tr.ReadOnly = True
        Me.txtSubTip2_Tr.Size = New System.Drawing.Size(70, 20)
        Me.txtSubTip2_Tr.TabIndex = 210
        Me.txtSubTip2_Tr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSubTip2_Tr, "Clic derecho. Clave del subtipo de remolque 2 o semirremolque.")
        '
        'cmnSubTipRem2_Tr
        '
        Me.cmnSubTipRem2_Tr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem32})
        Me.cmnSubTipRem2_Tr.Name = "cmsPais_Ub"
        Me.cmnSubTipRem2_Tr.Size = New System.Drawing.Size(242, 26)
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem32.Text = "&Consultar sub tipo de remolque"
        '
        'txtSubTipDes2_Tr
        '
        Me.txtSubTipDes2_Tr.ContextMenuStrip = Me.cmsPais_Cp
        Me.txtSubTipDes2_Tr.Location = New System.Drawing.Point(232, 76)
        Me.txtSubTipDes2_Tr.MaxLength = 20
        Me.txtSubTipDes2_Tr.Name = "txtSubTipDes2_Tr"
        Me.txtSubTipDes2_Tr.ReadOnly = True
        Me.txtSubTipDes2_Tr.Size = New System.Drawing.Size(225, 20)
        Me.txtSubTipDes2_Tr.TabIndex = 211
        Me.ToolTip1.SetToolTip(Me.txtSubTipDes2_Tr, "Descripción del subtipo de remolque 2 o semirremolque.")
        Me.txtSubTipDes2_Tr.Visible = False
        '
        'txtPlaRem2_Tr
        '
        Me.txtPlaRem2_Tr.ContextMenuStrip = Me.CmnPlacaRem2_Tr
        Me.txtPlaRem2_Tr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlaRem2_Tr.Location = New System.Drawing.Point(162, 94)
        Me.txtPlaRem2_Tr.MaxLength = 10
        Me.txtPlaRem2_Tr.Name = "txtPlaRem2_Tr"
        Me.txtPlaRem2_Tr.Size = New System.Drawing.Size(70, 20)
        Me.txtPlaRem2_Tr.TabIndex = 212
        Me.ToolTip1.SetToolTip(Me.txtPlaRem2_Tr, "Placa vehicular sin espacios ni guione.")
        '
        'CmnPlacaRem2_Tr
        '
        Me.CmnPlacaRem2_Tr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem40})
        Me.CmnPlacaRem2_Tr.Name = "cmsPais_Ub"
        Me.CmnPlacaRem2_Tr.Size = New System.Drawing.Size(240, 26)
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(239, 22)
        Me.ToolStripMenuItem40.Text = "&Consultar Remolques por Placa"
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Blue
        Me.Label43.Location = New System.Drawing.Point(8, 8)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(56, 16)
        Me.Label43.TabIndex = 93
        Me.Label43.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label43, "Clave del insumo o básico")
        '
        'txtIns
        '
        Me.txtIns.ContextMenuStrip = Me.cmnConsultarInsumos
        Me.txtIns.Location = New System.Drawing.Point(24, 24)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.ReadOnly = True
        Me.txtIns.Size = New System.Drawing.Size(40, 20)
        Me.txtIns.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos")
        '
        'cmnConsultarInsumos
        '
        Me.cmnConsultarInsumos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem33})
        Me.cmnConsultarInsumos.Name = "cmsPais_Ub"
        Me.cmnConsultarInsumos.Size = New System.Drawing.Size(174, 26)
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(173, 22)
        Me.ToolStripMenuItem33.Text = "&Consultar insumos"
        '
        'txtTipIns
        '
        Me.txtTipIns.ContextMenuStrip = Me.cmnConsultarInsumos
        Me.txtTipIns.Location = New System.Drawing.Point(8, 24)
        Me.txtTipIns.MaxLength = 1
        Me.txtTipIns.Name = "txtTipIns"
        Me.txtTipIns.ReadOnly = True
        Me.txtTipIns.Size = New System.Drawing.Size(16, 20)
        Me.txtTipIns.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTipIns, "Tipo de insumo. Clic derecho para consultar insumos")
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(64, 8)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(405, 16)
        Me.Label62.TabIndex = 94
        Me.Label62.Text = "Descripción del insumo"
        Me.ToolTip1.SetToolTip(Me.Label62, "Descripción del insumo o básico")
        '
        'lblIns
        '
        Me.lblIns.Location = New System.Drawing.Point(64, 24)
        Me.lblIns.MaxLength = 250
        Me.lblIns.Name = "lblIns"
        Me.lblIns.ReadOnly = True
        Me.lblIns.Size = New System.Drawing.Size(405, 20)
        Me.lblIns.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.lblIns, "Clic derecho para consultar pedimentos")
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label5.Location = New System.Drawing.Point(6, 137)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(155, 18)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Prima de seguro"
        Me.ToolTip1.SetToolTip(Me.Label5, "Prima del seguro")
        '
        'txtPesoBrutoVeh_Tr
        '
        Me.txtPesoBrutoVeh_Tr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPesoBrutoVeh_Tr.Location = New System.Drawing.Point(162, 102)
        Me.txtPesoBrutoVeh_Tr.MaxLength = 20
        Me.txtPesoBrutoVeh_Tr.Name = "txtPesoBrutoVeh_Tr"
        Me.txtPesoBrutoVeh_Tr.Size = New System.Drawing.Size(70, 20)
        Me.txtPesoBrutoVeh_Tr.TabIndex = 207
        Me.ToolTip1.SetToolTip(Me.txtPesoBrutoVeh_Tr, "Peso bruto del vehiculo, este se le sumaran automaticamente el peso de las mercanc" & _
        "ias.")
        '
        'Label41
        '
        Me.Label41.ForeColor = System.Drawing.Color.Red
        Me.Label41.Location = New System.Drawing.Point(6, 102)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(155, 18)
        Me.Label41.TabIndex = 208
        Me.Label41.Text = "Peso Bruto Vehicular"
        Me.ToolTip1.SetToolTip(Me.Label41, "Caracteres alfanuméricos de la placa sin espacios ni guiones.")
        '
        'txtIdCCP_cp
        '
        Me.txtIdCCP_cp.Location = New System.Drawing.Point(71, 37)
        Me.txtIdCCP_cp.MaxLength = 13
        Me.txtIdCCP_cp.Name = "txtIdCCP_cp"
        Me.txtIdCCP_cp.ReadOnly = True
        Me.txtIdCCP_cp.Size = New System.Drawing.Size(255, 20)
        Me.txtIdCCP_cp.TabIndex = 186
        Me.ToolTip1.SetToolTip(Me.txtIdCCP_cp, "RFC del remitente o destinatario")
        '
        'Label69
        '
        Me.Label69.ForeColor = System.Drawing.Color.Red
        Me.Label69.Location = New System.Drawing.Point(6, 38)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(63, 18)
        Me.Label69.TabIndex = 187
        Me.Label69.Text = "IdCCP  @"
        Me.ToolTip1.SetToolTip(Me.Label69, "RFC del remitente o destinatario")
        '
        'txtDescrp_Tr
        '
        Me.txtDescrp_Tr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescrp_Tr.Location = New System.Drawing.Point(162, 28)
        Me.txtDescrp_Tr.MaxLength = 80
        Me.txtDescrp_Tr.Name = "txtDescrp_Tr"
        Me.txtDescrp_Tr.Size = New System.Drawing.Size(295, 20)
        Me.txtDescrp_Tr.TabIndex = 209
        Me.ToolTip1.SetToolTip(Me.txtDescrp_Tr, "Caracteres alfanuméricos de la placa sin espacios ni guiones.")
        '
        'Label70
        '
        Me.Label70.ForeColor = System.Drawing.Color.Red
        Me.Label70.Location = New System.Drawing.Point(6, 28)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(155, 18)
        Me.Label70.TabIndex = 210
        Me.Label70.Text = "Descripcion"
        Me.ToolTip1.SetToolTip(Me.Label70, "Identificador del vehiculo.")
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(6, 22)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(155, 18)
        Me.Label71.TabIndex = 213
        Me.Label71.Text = "Usa Remolque"
        Me.ToolTip1.SetToolTip(Me.Label71, "Material peligroso. No / Si")
        '
        'txtPlaRemDes_Tr
        '
        Me.txtPlaRemDes_Tr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlaRemDes_Tr.Location = New System.Drawing.Point(232, 58)
        Me.txtPlaRemDes_Tr.MaxLength = 80
        Me.txtPlaRemDes_Tr.Name = "txtPlaRemDes_Tr"
        Me.txtPlaRemDes_Tr.Size = New System.Drawing.Size(224, 20)
        Me.txtPlaRemDes_Tr.TabIndex = 215
        Me.ToolTip1.SetToolTip(Me.txtPlaRemDes_Tr, "Placa vehicular sin espacios ni guione.")
        '
        'txtPlaRemDes2_Tr
        '
        Me.txtPlaRemDes2_Tr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlaRemDes2_Tr.Location = New System.Drawing.Point(232, 94)
        Me.txtPlaRemDes2_Tr.MaxLength = 80
        Me.txtPlaRemDes2_Tr.Name = "txtPlaRemDes2_Tr"
        Me.txtPlaRemDes2_Tr.Size = New System.Drawing.Size(224, 20)
        Me.txtPlaRemDes2_Tr.TabIndex = 216
        Me.ToolTip1.SetToolTip(Me.txtPlaRemDes2_Tr, "Placa vehicular sin espacios ni guione.")
        '
        'btnCan_Cp
        '
        Me.btnCan_Cp.BackgroundImage = CType(resources.GetObject("btnCan_Cp.BackgroundImage"), System.Drawing.Image)
        Me.btnCan_Cp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCan_Cp.Image = CType(resources.GetObject("btnCan_Cp.Image"), System.Drawing.Image)
        Me.btnCan_Cp.Location = New System.Drawing.Point(6, 10)
        Me.btnCan_Cp.Name = "btnCan_Cp"
        Me.btnCan_Cp.Size = New System.Drawing.Size(30, 30)
        Me.btnCan_Cp.TabIndex = 175
        Me.ToolTip1.SetToolTip(Me.btnCan_Cp, "Inicializar Carta Porte")
        Me.btnCan_Cp.UseVisualStyleBackColor = True
        '
        'btnDer_Cp
        '
        Me.btnDer_Cp.BackColor = System.Drawing.SystemColors.Control
        Me.btnDer_Cp.BackgroundImage = CType(resources.GetObject("btnDer_Cp.BackgroundImage"), System.Drawing.Image)
        Me.btnDer_Cp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDer_Cp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDer_Cp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDer_Cp.Location = New System.Drawing.Point(6, 10)
        Me.btnDer_Cp.Name = "btnDer_Cp"
        Me.btnDer_Cp.Size = New System.Drawing.Size(60, 30)
        Me.btnDer_Cp.TabIndex = 212
        Me.ToolTip1.SetToolTip(Me.btnDer_Cp, "Siguiente")
        Me.btnDer_Cp.UseVisualStyleBackColor = False
        '
        'btnCan_Ub
        '
        Me.btnCan_Ub.BackgroundImage = CType(resources.GetObject("btnCan_Ub.BackgroundImage"), System.Drawing.Image)
        Me.btnCan_Ub.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCan_Ub.Image = CType(resources.GetObject("btnCan_Ub.Image"), System.Drawing.Image)
        Me.btnCan_Ub.Location = New System.Drawing.Point(78, 10)
        Me.btnCan_Ub.Name = "btnCan_Ub"
        Me.btnCan_Ub.Size = New System.Drawing.Size(30, 30)
        Me.btnCan_Ub.TabIndex = 175
        Me.ToolTip1.SetToolTip(Me.btnCan_Ub, "Inicializar ubicaciones")
        Me.btnCan_Ub.UseVisualStyleBackColor = True
        '
        'btnBor_Ub
        '
        Me.btnBor_Ub.BackColor = System.Drawing.SystemColors.Control
        Me.btnBor_Ub.BackgroundImage = CType(resources.GetObject("btnBor_Ub.BackgroundImage"), System.Drawing.Image)
        Me.btnBor_Ub.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBor_Ub.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBor_Ub.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBor_Ub.Image = CType(resources.GetObject("btnBor_Ub.Image"), System.Drawing.Image)
        Me.btnBor_Ub.Location = New System.Drawing.Point(42, 10)
        Me.btnBor_Ub.Name = "btnBor_Ub"
        Me.btnBor_Ub.Size = New System.Drawing.Size(30, 30)
        Me.btnBor_Ub.TabIndex = 212
        Me.ToolTip1.SetToolTip(Me.btnBor_Ub, "Eliminar del grid")
        Me.btnBor_Ub.UseVisualStyleBackColor = False
        '
        'btbGra_Ub
        '
        Me.btbGra_Ub.BackColor = System.Drawing.SystemColors.Control
        Me.btbGra_Ub.BackgroundImage = CType(resources.GetObject("btbGra_Ub.BackgroundImage"), System.Drawing.Image)
        Me.btbGra_Ub.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btbGra_Ub.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btbGra_Ub.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btbGra_Ub.ForeColor = System.Drawing.Color.White
        Me.btbGra_Ub.Image = CType(resources.GetObject("btbGra_Ub.Image"), System.Drawing.Image)
        Me.btbGra_Ub.Location = New System.Drawing.Point(6, 10)
        Me.btbGra_Ub.Name = "btbGra_Ub"
        Me.btbGra_Ub.Size = New System.Drawing.Size(30, 30)
        Me.btbGra_Ub.TabIndex = 213
        Me.ToolTip1.SetToolTip(Me.btbGra_Ub, "Registrar en grid")
        Me.btbGra_Ub.UseVisualStyleBackColor = False
        '
        'btnDer_Ub
        '
        Me.btnDer_Ub.BackColor = System.Drawing.SystemColors.Control
        Me.btnDer_Ub.BackgroundImage = CType(resources.GetObject("btnDer_Ub.BackgroundImage"), System.Drawing.Image)
        Me.btnDer_Ub.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDer_Ub.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDer_Ub.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDer_Ub.Location = New System.Drawing.Point(72, 10)
        Me.btnDer_Ub.Name = "btnDer_Ub"
        Me.btnDer_Ub.Size = New System.Drawing.Size(60, 30)
        Me.btnDer_Ub.TabIndex = 212
        Me.ToolTip1.SetToolTip(Me.btnDer_Ub, "Siguiente")
        Me.btnDer_Ub.UseVisualStyleBackColor = False
        '
        'btnIzq_Ub
        '
        Me.btnIzq_Ub.BackColor = System.Drawing.SystemColors.Control
        Me.btnIzq_Ub.BackgroundImage = CType(resources.GetObject("btnIzq_Ub.BackgroundImage"), System.Drawing.Image)
        Me.btnIzq_Ub.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnIzq_Ub.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnIzq_Ub.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIzq_Ub.ForeColor = System.Drawing.Color.White
        Me.btnIzq_Ub.Location = New System.Drawing.Point(6, 10)
        Me.btnIzq_Ub.Name = "btnIzq_Ub"
        Me.btnIzq_Ub.Size = New System.Drawing.Size(60, 30)
        Me.btnIzq_Ub.TabIndex = 213
        Me.ToolTip1.SetToolTip(Me.btnIzq_Ub, "Anterior")
        Me.btnIzq_Ub.UseVisualStyleBackColor = False
        '
        'btnCan_mer
        '
        Me.btnCan_mer.BackgroundImage = CType(resources.GetObject("btnCan_mer.BackgroundImage"), System.Drawing.Image)
        Me.btnCan_mer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCan_mer.Image = CType(resources.GetObject("btnCan_mer.Image"), System.Drawing.Image)
        Me.btnCan_mer.Location = New System.Drawing.Point(78, 10)
        Me.btnCan_mer.Name = "btnCan_mer"
        Me.btnCan_mer.Size = New System.Drawing.Size(30, 30)
        Me.btnCan_mer.TabIndex = 175
        Me.ToolTip1.SetToolTip(Me.btnCan_mer, "Inicializar mercancias")
        Me.btnCan_mer.UseVisualStyleBackColor = True
        '
        'btnGra_Me
        '
        Me.btnGra_Me.BackColor = System.Drawing.SystemColors.Control
        Me.btnGra_Me.BackgroundImage = CType(resources.GetObject("btnGra_Me.BackgroundImage"), System.Drawing.Image)
        Me.btnGra_Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGra_Me.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGra_Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGra_Me.ForeColor = System.Drawing.Color.White
        Me.btnGra_Me.Image = CType(resources.GetObject("btnGra_Me.Image"), System.Drawing.Image)
        Me.btnGra_Me.Location = New System.Drawing.Point(6, 10)
        Me.btnGra_Me.Name = "btnGra_Me"
        Me.btnGra_Me.Size = New System.Drawing.Size(30, 30)
        Me.btnGra_Me.TabIndex = 213
        Me.ToolTip1.SetToolTip(Me.btnGra_Me, "Registrar en grid")
        Me.btnGra_Me.UseVisualStyleBackColor = False
        '
        'btnBor_Me
        '
        Me.btnBor_Me.BackColor = System.Drawing.SystemColors.Control
        Me.btnBor_Me.BackgroundImage = CType(resources.GetObject("btnBor_Me.BackgroundImage"), System.Drawing.Image)
        Me.btnBor_Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBor_Me.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBor_Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBor_Me.Image = CType(resources.GetObject("btnBor_Me.Image"), System.Drawing.Image)
        Me.btnBor_Me.Location = New System.Drawing.Point(42, 10)
        Me.btnBor_Me.Name = "btnBor_Me"
        Me.btnBor_Me.Size = New System.Drawing.Size(30, 30)
        Me.btnBor_Me.TabIndex = 212
        Me.ToolTip1.SetToolTip(Me.btnBor_Me, "Eliminar del grid")
        Me.btnBor_Me.UseVisualStyleBackColor = False
        '
        'btnDer_Me
        '
        Me.btnDer_Me.BackColor = System.Drawing.SystemColors.Control
        Me.btnDer_Me.BackgroundImage = CType(resources.GetObject("btnDer_Me.BackgroundImage"), System.Drawing.Image)
        Me.btnDer_Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDer_Me.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDer_Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDer_Me.Location = New System.Drawing.Point(72, 10)
        Me.btnDer_Me.Name = "btnDer_Me"
        Me.btnDer_Me.Size = New System.Drawing.Size(60, 30)
        Me.btnDer_Me.TabIndex = 212
        Me.ToolTip1.SetToolTip(Me.btnDer_Me, "Siguiente")
        Me.btnDer_Me.UseVisualStyleBackColor = False
        '
        'btnIzq_Me
        '
        Me.btnIzq_Me.BackColor = System.Drawing.SystemColors.Control
        Me.btnIzq_Me.BackgroundImage = CType(resources.GetObject("btnIzq_Me.BackgroundImage"), System.Drawing.Image)
        Me.btnIzq_Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnIzq_Me.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnIzq_Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIzq_Me.ForeColor = System.Drawing.Color.White
        Me.btnIzq_Me.Location = New System.Drawing.Point(6, 10)
        Me.btnIzq_Me.Name = "btnIzq_Me"
        Me.btnIzq_Me.Size = New System.Drawing.Size(60, 30)
        Me.btnIzq_Me.TabIndex = 213
        Me.ToolTip1.SetToolTip(Me.btnIzq_Me, "Anterior")
        Me.btnIzq_Me.UseVisualStyleBackColor = False
        '
        'btnBgi_me
        '
        Me.btnBgi_me.BackColor = System.Drawing.SystemColors.Control
        Me.btnBgi_me.BackgroundImage = CType(resources.GetObject("btnBgi_me.BackgroundImage"), System.Drawing.Image)
        Me.btnBgi_me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBgi_me.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    End Sub

End Class
