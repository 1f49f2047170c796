Partial Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_AltaCartaPorte))
        Me.ToolTip1.SetToolTip(Me.txtNumTot_Me, "Número total de los bienes o mercancías.")
        Me.txtCarTas_Me.Location = New System.Drawing.Point(276, 35)
        Me.txtCarTas_Me.MaxLength = 18
        Me.txtCarTas_Me.Name = "txtCarTas_Me"
        Me.txtCarTas_Me.Size = New System.Drawing.Size(90, 20)
        Me.txtCarTas_Me.TabIndex = 3
        Me.txtCarTas_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCarTas_Me, "Importe pagado por la tasación de los bienes o mercancías.")
        Me.txtPesNet_Me.Location = New System.Drawing.Point(96, 35)
        Me.txtPesNet_Me.MaxLength = 18
        Me.txtPesNet_Me.Name = "txtPesNet_Me"
        Me.txtPesNet_Me.Size = New System.Drawing.Size(90, 20)
        Me.txtPesNet_Me.TabIndex = 1
        Me.txtPesNet_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPesNet_Me, "Suma de los valores registrados en el atributo ""PesoNeto"" del nodo ""DetalleMercance" & _
                "ia"" ")
        Me.txtUniPes_Me.ContextMenuStrip = Me.cmnUnidadPeso
        Me.txtUniPes_Me.Location = New System.Drawing.Point(115, 56)
        Me.txtUniPes_Me.MaxLength = 18
        Me.txtUniPes_Me.Name = "txtUniPes_Me"
        Me.txtUniPes_Me.ReadOnly = True
        Me.txtUniPes_Me.Size = New System.Drawing.Size(40, 20)
        Me.txtUniPes_Me.TabIndex = 4
        Me.txtUniPes_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtUniPes_Me, "Clic derecho. Clave de la unidad de medida")
        Me.cmnUnidadPeso.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4})
        Me.cmnUnidadPeso.Name = "cmsPais_Ub"
        Me.cmnUnidadPeso.Size = New System.Drawing.Size(224, 26)
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(223, 22)
        Me.ToolStripMenuItem4.Text = "&Consultar clave unidad peso"
        Me.txtPesBru_Me.Enabled = False
        Me.txtPesBru_Me.Location = New System.Drawing.Point(6, 35)
        Me.txtPesBru_Me.MaxLength = 18
        Me.txtPesBru_Me.Name = "txtPesBru_Me"
        Me.txtPesBru_Me.Size = New System.Drawing.Size(90, 20)
        Me.txtPesBru_Me.TabIndex = 0
        Me.txtPesBru_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPesBru_Me, "Peso bruto total de los bienes.")
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label42.ForeColor = System.Drawing.Color.Red
        Me.Label42.Location = New System.Drawing.Point(6, 56)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(109, 18)
        Me.Label42.TabIndex = 5
        Me.Label42.Text = "UnidadPeso   @"
        Me.ToolTip1.SetToolTip(Me.Label42, "Clave de la unidad ")
        Me.Label55.Location = New System.Drawing.Point(6, 238)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(155, 18)
        Me.Label55.TabIndex = 36
        Me.Label55.Text = "Folio fiscal UUID Com Ext"
        Me.ToolTip1.SetToolTip(Me.Label55, "Folio fiscal UUID.")
        Me.txtUuiCom_Me.Location = New System.Drawing.Point(162, 238)
        Me.txtUuiCom_Me.MaxLength = 36
        Me.txtUuiCom_Me.Name = "txtUuiCom_Me"
        Me.txtUuiCom_Me.Size = New System.Drawing.Size(308, 20)
        Me.txtUuiCom_Me.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtUuiCom_Me, "Folio fiscal UUID.")
        Me.txtFraAra_Me.ContextMenuStrip = Me.cmnFraccionArancelaria
        Me.txtFraAra_Me.Location = New System.Drawing.Point(162, 220)
        Me.txtFraAra_Me.MaxLength = 8
        Me.txtFraAra_Me.Name = "txtFraAra_Me"
        Me.txtFraAra_Me.Size = New System.Drawing.Size(67, 20)
        Me.txtFraAra_Me.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txtFraAra_Me, "Clic derecho. Fracción arancelaria.")
        Me.cmnFraccionArancelaria.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9})
        Me.cmnFraccionArancelaria.Name = "cmsPais_Ub"
        Me.cmnFraccionArancelaria.Size = New System.Drawing.Size(232, 26)
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(231, 22)
        Me.ToolStripMenuItem9.Text = "&Consultar fracción arancelaria"
        Me.txtMonMer_Me.ContextMenuStrip = Me.cmnMoneda
        Me.txtMonMer_Me.Location = New System.Drawing.Point(162, 202)
        Me.txtMonMer_Me.MaxLength = 15
        Me.txtMonMer_Me.Name = "txtMonMer_Me"
        Me.txtMonMer_Me.ReadOnly = True
        Me.txtMonMer_Me.Size = New System.Drawing.Size(40, 20)
        Me.txtMonMer_Me.TabIndex = 11
        Me.txtMonMer_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtMonMer_Me, "Clic derecho. Clave de moneda")
        Me.cmnMoneda.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem8})
        Me.cmnMoneda.Name = "cmsPais_Ub"
        Me.cmnMoneda.Size = New System.Drawing.Size(203, 26)
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem8.Text = "&Consultar clave moneda"
        Me.txtValMer_Me.Location = New System.Drawing.Point(380, 184)
        Me.txtValMer_Me.MaxLength = 18
        Me.txtValMer_Me.Name = "txtValMer_Me"
        Me.txtValMer_Me.Size = New System.Drawing.Size(90, 20)
        Me.txtValMer_Me.TabIndex = 10
        Me.txtValMer_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtValMer_Me, "Valor de los bienes y/o mercancias")
        Me.txtPesKgm_Me.Location = New System.Drawing.Point(162, 184)
        Me.txtPesKgm_Me.MaxLength = 18
        Me.txtPesKgm_Me.Name = "txtPesKgm_Me"
        Me.txtPesKgm_Me.Size = New System.Drawing.Size(90, 20)
        Me.txtPesKgm_Me.TabIndex = 9
        Me.txtPesKgm_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPesKgm_Me, "Peso estimado en kilogramos")
        Me.txtEmbMerDes_me.Location = New System.Drawing.Point(212, 166)
        Me.txtEmbMerDes_me.MaxLength = 100
        Me.txtEmbMerDes_me.Name = "txtEmbMerDes_me"
        Me.txtEmbMerDes_me.ReadOnly = True
        Me.txtEmbMerDes_me.Size = New System.Drawing.Size(258, 20)
        Me.txtEmbMerDes_me.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.txtEmbMerDes_me, "Descripción del embalaje.")
        Me.txtEmbMer_me.ContextMenuStrip = Me.cmnEmbalaje
        Me.txtEmbMer_me.Location = New System.Drawing.Point(162, 166)
        Me.txtEmbMer_me.MaxLength = 20
        Me.txtEmbMer_me.Name = "txtEmbMer_me"
        Me.txtEmbMer_me.ReadOnly = True
        Me.txtEmbMer_me.Size = New System.Drawing.Size(50, 20)
        Me.txtEmbMer_me.TabIndex = 8
        Me.txtEmbMer_me.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtEmbMer_me, "Clic derecho. Clave del tipo de embalaje.")
        Me.cmnEmbalaje.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem7})
        Me.cmnEmbalaje.Name = "cmsPais_Ub"
        Me.cmnEmbalaje.Size = New System.Drawing.Size(223, 26)
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItem7.Text = "&Consultar clave de embalaje"
        Me.Label54.Location = New System.Drawing.Point(6, 220)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(155, 18)
        Me.Label54.TabIndex = 28
        Me.Label54.Text = "Fraccion Arancelaria   @"
        Me.ToolTip1.SetToolTip(Me.Label54, "Fracción arancelaria.")
        Me.Label53.ForeColor = System.Drawing.Color.Red
        Me.Label53.Location = New System.Drawing.Point(6, 202)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(155, 18)
        Me.Label53.TabIndex = 27
        Me.Label53.Text = "Clave de moneda   @"
        Me.ToolTip1.SetToolTip(Me.Label53, "Clave de moneda")
        Me.Label52.Location = New System.Drawing.Point(275, 184)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(105, 18)
        Me.Label52.TabIndex = 26
        Me.Label52.Text = "ValorMercancia"
        Me.ToolTip1.SetToolTip(Me.Label52, "Valor de los bienes y/o mercancias")
        Me.Label51.ForeColor = System.Drawing.Color.Red
        Me.Label51.Location = New System.Drawing.Point(6, 184)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(155, 18)
        Me.Label51.TabIndex = 25
        Me.Label51.Text = "Peso en Kilogramos"
        Me.ToolTip1.SetToolTip(Me.Label51, "Peso estimado en kilogramos")
        Me.Label49.Location = New System.Drawing.Point(6, 166)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(155, 18)
        Me.Label49.TabIndex = 23
        Me.Label49.Text = "Tipo de embalaje   @"
        Me.ToolTip1.SetToolTip(Me.Label49, "Clave del tipo de embalaje.")
        Me.Label37.Location = New System.Drawing.Point(6, 148)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(155, 18)
        Me.Label37.TabIndex = 22
        Me.Label37.Text = "Clave material peligroso  @"
        Me.ToolTip1.SetToolTip(Me.Label37, "Clic derecho. Clave del tipo de material peligroso")
        Me.txtCveMpe_Me.ContextMenuStrip = Me.cmnuMaterialPeligroso
        Me.txtCveMpe_Me.Location = New System.Drawing.Point(162, 148)
        Me.txtCveMpe_Me.MaxLength = 20
        Me.txtCveMpe_Me.Name = "txtCveMpe_Me"
        Me.txtCveMpe_Me.ReadOnly = True
        Me.txtCveMpe_Me.Size = New System.Drawing.Size(50, 20)
        Me.txtCveMpe_Me.TabIndex = 7
        Me.txtCveMpe_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCveMpe_Me, "Clic derecho. Clave del tipo de material peligroso")
        Me.cmnuMaterialPeligroso.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem6})
        Me.cmnuMaterialPeligroso.Name = "cmsPais_Ub"
        Me.cmnuMaterialPeligroso.Size = New System.Drawing.Size(270, 26)
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(269, 22)
        Me.ToolStripMenuItem6.Text = "&Consultar clave de material peligroso"
        Me.txtDimMer_Me.Location = New System.Drawing.Point(162, 109)
        Me.txtDimMer_Me.MaxLength = 150
        Me.txtDimMer_Me.Name = "txtDimMer_Me"
        Me.txtDimMer_Me.Size = New System.Drawing.Size(308, 20)
        Me.txtDimMer_Me.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtDimMer_Me, "Medidas del empaque")
        Me.TxtUniMer_Me.Location = New System.Drawing.Point(202, 91)
        Me.TxtUniMer_Me.MaxLength = 20
        Me.TxtUniMer_Me.Name = "TxtUniMer_Me"
        Me.TxtUniMer_Me.ReadOnly = True
        Me.TxtUniMer_Me.Size = New System.Drawing.Size(268, 20)
        Me.TxtUniMer_Me.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.TxtUniMer_Me, "Descripción de unidad de medida.")
        Me.Label39.Location = New System.Drawing.Point(6, 127)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(155, 21)
        Me.Label39.TabIndex = 16
        Me.Label39.Text = "Material peligroso"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label39, "Material peligroso. No / Si")
        Me.Label40.Location = New System.Drawing.Point(6, 109)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(155, 18)
        Me.Label40.TabIndex = 15
        Me.Label40.Text = "Dimensiones"
        Me.ToolTip1.SetToolTip(Me.Label40, "Medidas del empaque")
        Me.txtCveUni_Me.ContextMenuStrip = Me.cmnuClaveUnidad_Me
        Me.txtCveUni_Me.Location = New System.Drawing.Point(162, 91)
        Me.txtCveUni_Me.MaxLength = 15
        Me.txtCveUni_Me.Name = "txtCveUni_Me"
        Me.txtCveUni_Me.ReadOnly = True
        Me.txtCveUni_Me.Size = New System.Drawing.Size(40, 20)
        Me.txtCveUni_Me.TabIndex = 4
        Me.txtCveUni_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCveUni_Me, "Clic derecho. Clave de unidad de medida")
        Me.cmnuClaveUnidad_Me.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem23})
        Me.cmnuClaveUnidad_Me.Name = "cmsPais_Ub"
        Me.cmnuClaveUnidad_Me.Size = New System.Drawing.Size(166, 26)
        Me.ToolTip1.SetToolTip(Me.cmnuClaveUnidad_Me, "Clic derecho. Unidad de medida.")
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(165, 22)
        Me.ToolStripMenuItem23.Text = "&Consultar unidad"
        Me.Label45.ForeColor = System.Drawing.Color.Red
        Me.Label45.Location = New System.Drawing.Point(6, 91)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(155, 18)
        Me.Label45.TabIndex = 11
        Me.Label45.Text = "Clave de Unidad   @"
        Me.ToolTip1.SetToolTip(Me.Label45, "Clave de unidad de medida")
        Me.Label46.ForeColor = System.Drawing.Color.Red
        Me.Label46.Location = New System.Drawing.Point(6, 73)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(155, 18)
        Me.Label46.TabIndex = 10
        Me.Label46.Text = "Cantidad"
        Me.ToolTip1.SetToolTip(Me.Label46, "Cantidad de los bienes y/o mercancias")
        Me.TxtDesMer_Me.Location = New System.Drawing.Point(162, 55)
        Me.TxtDesMer_Me.MaxLength = 254
        Me.TxtDesMer_Me.Name = "TxtDesMer_Me"
        Me.TxtDesMer_Me.Size = New System.Drawing.Size(308, 20)
        Me.TxtDesMer_Me.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.TxtDesMer_Me, "Caracteristicas de los medios de los bienes y/o mercancias.")
        Me.txtCveStc_Me.Location = New System.Drawing.Point(162, 37)
        Me.txtCveStc_Me.MaxLength = 7
        Me.txtCveStc_Me.Name = "txtCveStc_Me"
        Me.txtCveStc_Me.Size = New System.Drawing.Size(70, 20)
        Me.txtCveStc_Me.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCveStc_Me, "Clave del producto de la SCTT ferroviario.")
        Me.Label47.ForeColor = System.Drawing.Color.Red
        Me.Label47.Location = New System.Drawing.Point(6, 55)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(155, 18)
        Me.Label47.TabIndex = 5
        Me.Label47.Text = "Descripción de la mercancía"
        Me.ToolTip1.SetToolTip(Me.Label47, "Caracteristicas de los medios de los bienes y/o mercancias.")
        Me.Label48.Location = New System.Drawing.Point(6, 37)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(155, 18)
        Me.Label48.TabIndex = 4
        Me.Label48.Text = "Clave de STCC  "
        Me.ToolTip1.SetToolTip(Me.Label48, "Clave del producto de la SCTT ferroviario.")
        Me.txtBieTra_Me.ContextMenuStrip = Me.cmnuBienesTransp
        Me.txtBieTra_Me.Location = New System.Drawing.Point(162, 19)
        Me.txtBieTra_Me.MaxLength = 100
        Me.txtBieTra_Me.Name = "txtBieTra_Me"
        Me.txtBieTra_Me.ReadOnly = True
        Me.txtBieTra_Me.Size = New System.Drawing.Size(70, 20)
        Me.txtBieTra_Me.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtBieTra_Me, "Clic derecho. Clave del producto")
        Me.cmnuBienesTransp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5})
        Me.cmnuBienesTransp.Name = "cmsPais_Ub"
        Me.cmnuBienesTransp.Size = New System.Drawing.Size(227, 26)
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(226, 22)
        Me.ToolStripMenuItem5.Text = "&Consultar clave del producto"
        Me.Label56.ForeColor = System.Drawing.Color.Red
        Me.Label56.Location = New System.Drawing.Point(6, 19)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(155, 18)
        Me.Label56.TabIndex = 2
        Me.Label56.Text = "Clave del producto   @"
        Me.ToolTip1.SetToolTip(Me.Label56, "Clave del producto")
        Me.txtNumPed_Me.Location = New System.Drawing.Point(162, 15)
        Me.txtNumPed_Me.MaxLength = 254
        Me.txtNumPed_Me.Name = "txtNumPed_Me"
        Me.txtNumPed_Me.Size = New System.Drawing.Size(303, 20)
        Me.txtNumPed_Me.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNumPed_Me, "Número de pedimento. Ejem: 10 47 3807 8003832. Separados por ;")
        Me.Label57.ForeColor = System.Drawing.Color.Red
        Me.Label57.Location = New System.Drawing.Point(6, 15)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(155, 18)
        Me.Label57.TabIndex = 2
        Me.Label57.Text = "Pedimento de importación"
        Me.ToolTip1.SetToolTip(Me.Label57, "Atributo Número de pedimento.")
        Me.txtCveTra_Me.ContextMenuStrip = Me.cmnCveTransporte
        Me.txtCveTra_Me.Location = New System.Drawing.Point(344, 34)
        Me.txtCveTra_Me.MaxLength = 2
        Me.txtCveTra_Me.Name = "txtCveTra_Me"
        Me.txtCveTra_Me.ReadOnly = True
        Me.txtCveTra_Me.Size = New System.Drawing.Size(24, 20)
        Me.txtCveTra_Me.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCveTra_Me, "Clave con  la que se identifica el medio de transporte")
        Me.cmnCveTransporte.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem10})
        Me.cmnCveTransporte.Name = "cmsPais_Ub"
        Me.cmnCveTransporte.Size = New System.Drawing.Size(213, 26)
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(212, 22)
        Me.ToolStripMenuItem10.Text = "&Consultar clave transporte"
        Me.txtIdDes_Me.Location = New System.Drawing.Point(221, 35)
        Me.txtIdDes_Me.MaxLength = 10
        Me.txtIdDes_Me.Name = "txtIdDes_Me"
        Me.txtIdDes_Me.Size = New System.Drawing.Size(44, 20)
        Me.txtIdDes_Me.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtIdDes_Me, "Destino de los bienes.")
        Me.txtIdOri_Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdOri_Me.Location = New System.Drawing.Point(96, 35)
        Me.txtIdOri_Me.MaxLength = 10
        Me.txtIdOri_Me.Name = "txtIdOri_Me"
        Me.txtIdOri_Me.Size = New System.Drawing.Size(44, 20)
        Me.txtIdOri_Me.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIdOri_Me, "Origen de los bienes.")
        Me.txtCanTra_Me.Location = New System.Drawing.Point(10, 35)
        Me.txtCanTra_Me.MaxLength = 18
        Me.txtCanTra_Me.Name = "txtCanTra_Me"
        Me.txtCanTra_Me.Size = New System.Drawing.Size(86, 20)
        Me.txtCanTra_Me.TabIndex = 0
        Me.txtCanTra_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCanTra_Me, "Númer de bienes que se trasladan")
        Me.txtPesTarMer_Me.Location = New System.Drawing.Point(332, 32)
        Me.txtPesTarMer_Me.MaxLength = 18
        Me.txtPesTarMer_Me.Name = "txtPesTarMer_Me"
        Me.txtPesTarMer_Me.Size = New System.Drawing.Size(86, 20)
        Me.txtPesTarMer_Me.TabIndex = 3
        Me.txtPesTarMer_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPesTarMer_Me, "Peso bruto menos peso neto de los bienes")
        Me.txtNumPieMer_Me.Location = New System.Drawing.Point(418, 32)
        Me.txtNumPieMer_Me.MaxLength = 18
        Me.txtNumPieMer_Me.Name = "txtNumPieMer_Me"
        Me.txtNumPieMer_Me.Size = New System.Drawing.Size(47, 20)
        Me.txtNumPieMer_Me.TabIndex = 4
        Me.txtNumPieMer_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtNumPieMer_Me, "Número de piezas de los bienes")
        Me.txtPesBruMer_Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPesBruMer_Me.Location = New System.Drawing.Point(160, 32)
        Me.txtPesBruMer_Me.MaxLength = 18
        Me.txtPesBruMer_Me.Name = "txtPesBruMer_Me"
        Me.txtPesBruMer_Me.Size = New System.Drawing.Size(86, 20)
        Me.txtPesBruMer_Me.TabIndex = 1
        Me.txtPesBruMer_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPesBruMer_Me, "Peso bruto de los bienes.")
        Me.txtUniPesMer_Me.ContextMenuStrip = Me.cmnUnidadPesoMer
        Me.txtUniPesMer_Me.Location = New System.Drawing.Point(10, 32)
        Me.txtUniPesMer_Me.MaxLength = 20
        Me.txtUniPesMer_Me.Name = "txtUniPesMer_Me"
        Me.txtUniPesMer_Me.Size = New System.Drawing.Size(40, 20)
        Me.txtUniPesMer_Me.TabIndex = 0
        Me.txtUniPesMer_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtUniPesMer_Me, "Clic derecho. Clave de la unidad de medida de peso de los bienes.")
        Me.cmnUnidadPesoMer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem11})
        Me.cmnUnidadPesoMer.Name = "cmsPais_Ub"
        Me.cmnUnidadPesoMer.Size = New System.Drawing.Size(224, 26)
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(223, 22)
        Me.ToolStripMenuItem11.Text = "&Consultar clave unidad peso"
        Me.txtNumPerSct_Tr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumPerSct_Tr.Location = New System.Drawing.Point(162, 43)
        Me.txtNumPerSct_Tr.MaxLength = 50
        Me.txtNumPerSct_Tr.Name = "txtNumPerSct_Tr"
        Me.txtNumPerSct_Tr.Size = New System.Drawing.Size(168, 20)
        Me.txtNumPerSct_Tr.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtNumPerSct_Tr, "Número de permiso otorgado por la SCT correspondiente al autotransporte utilizado.")
        Me.Label64.ForeColor = System.Drawing.Color.Red
        Me.Label64.Location = New System.Drawing.Point(6, 43)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(155, 18)
        Me.Label64.TabIndex = 4
        Me.Label64.Text = "Número de permiso SCT"
        Me.ToolTip1.SetToolTip(Me.Label64, "Número de permiso otorgado por la SCT correspondiente al autotransporte utilizado" & _
                ".")
        Me.txtPerSct_Tr.ContextMenuStrip = Me.cmnTipoPermiso
        Me.txtPerSct_Tr.Location = New System.Drawing.Point(162, 25)
        Me.txtPerSct_Tr.MaxLength = 20
        Me.txtPerSct_Tr.Name = "txtPerSct_Tr"
        Me.txtPerSct_Tr.ReadOnly = True
        Me.txtPerSct_Tr.Size = New System.Drawing.Size(60, 20)
        Me.txtPerSct_Tr.TabIndex = 0
        Me.txtPerSct_Tr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPerSct_Tr, "Clave del tipo de permiso proporcionado por la SCT por el autotransporte utilizado" & _
                ".")
        Me.cmnTipoPermiso.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem12})
        Me.cmnTipoPermiso.Name = "cmsPais_Ub"
        Me.cmnTipoPermiso.Size = New System.Drawing.Size(196, 26)
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(195, 22)
        Me.ToolStripMenuItem12.Text = "&Consultar tipo permiso"
        Me.Label65.ForeColor = System.Drawing.Color.Red
        Me.Label65.Location = New System.Drawing.Point(6, 25)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(155, 18)
        Me.Label65.TabIndex = 2
        Me.Label65.Text = "Tipo de permiso SCT   @"
        Me.ToolTip1.SetToolTip(Me.Label65, "Clic derecho. Clave del tipo de permiso proporcionado por la SCT por el autotrans" & _
                "porte utilizado.")
        Me.txtPlaVeh_Tr.ContextMenuStrip = Me.CmnPlacas_Tr
        Me.txtPlaVeh_Tr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlaVeh_Tr.Location = New System.Drawing.Point(162, 65)
        Me.txtPlaVeh_Tr.MaxLength = 20
        Me.txtPlaVeh_Tr.Name = "txtPlaVeh_Tr"
        Me.txtPlaVeh_Tr.Size = New System.Drawing.Size(70, 20)
        Me.txtPlaVeh_Tr.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtPlaVeh_Tr, "Caracteres alfanuméricos de la placa sin espacios ni guiones.")
        Me.CmnPlacas_Tr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem38})
        Me.CmnPlacas_Tr.Name = "cmsPais_Ub"
        Me.CmnPlacas_Tr.Size = New System.Drawing.Size(231, 26)
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Size = New System.Drawing.Size(230, 22)
        Me.ToolStripMenuItem38.Text = "&Consultar Vehiculos por Placa"
        Me.Label76.ForeColor = System.Drawing.Color.Red
        Me.Label76.Location = New System.Drawing.Point(6, 83)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(155, 18)
        Me.Label76.TabIndex = 5
        Me.Label76.Text = "Año modelo"
        Me.ToolTip1.SetToolTip(Me.Label76, "Año del autotranporte")
        Me.txtPlaVm_tra.ForeColor = System.Drawing.Color.Blue
        Me.txtPlaVm_tra.Location = New System.Drawing.Point(6, 65)
        Me.txtPlaVm_tra.Name = "txtPlaVm_tra"
        Me.txtPlaVm_tra.Size = New System.Drawing.Size(155, 18)
        Me.txtPlaVm_tra.TabIndex = 4
        Me.txtPlaVm_tra.Text = "Placas  @"
        Me.ToolTip1.SetToolTip(Me.txtPlaVm_tra, "Caracteres alfanuméricos de la placa sin espacios ni guiones.")
        Me.txtConVeh_Tr.ContextMenuStrip = Me.cmnConfigAutotransporte
        Me.txtConVeh_Tr.Location = New System.Drawing.Point(162, 47)
        Me.txtConVeh_Tr.MaxLength = 20
        Me.txtConVeh_Tr.Name = "txtConVeh_Tr"
        Me.txtConVeh_Tr.ReadOnly = True
        Me.txtConVeh_Tr.Size = New System.Drawing.Size(70, 20)
        Me.txtConVeh_Tr.TabIndex = 0
        Me.txtConVeh_Tr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtConVeh_Tr, "Clic derecho. Clave de nomenclatura del autotransporte")
        Me.cmnConfigAutotransporte.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem13})
        Me.cmnConfigAutotransporte.Name = "cmsPais_Ub"
        Me.cmnConfigAutotransporte.Size = New System.Drawing.Size(207, 26)
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(206, 22)
        Me.ToolStripMenuItem13.Text = "&Consultar autotransporte"
        Me.Label78.ForeColor = System.Drawing.Color.Red
        Me.Label78.Location = New System.Drawing.Point(6, 47)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(155, 18)
        Me.Label78.TabIndex = 2
        Me.Label78.Text = "Clave de autotransporte   @"
        Me.ToolTip1.SetToolTip(Me.Label78, "Clave de nomenclatura del autotransporte")
        Me.txtPlaRem_Tr.ContextMenuStrip = Me.CmnPlacaRem_Tr
        Me.txtPlaRem_Tr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlaRem_Tr.Location = New System.Drawing.Point(162, 58)
        Me.txtPlaRem_Tr.MaxLength = 10
        Me.txtPlaRem_Tr.Name = "txtPlaRem_Tr"
        Me.txtPlaRem_Tr.Size = New System.Drawing.Size(70, 20)
        Me.txtPlaRem_Tr.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtPlaRem_Tr, "Placa vehicular sin espacios ni guione.")
        Me.CmnPlacaRem_Tr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem39})
        Me.CmnPlacaRem_Tr.Name = "cmsPais_Ub"
        Me.CmnPlacaRem_Tr.Size = New System.Drawing.Size(240, 26)
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Size = New System.Drawing.Size(239, 22)
        Me.ToolStripMenuItem39.Text = "&Consultar Remolques por Placa"
        Me.Label79.ForeColor = System.Drawing.Color.Red
        Me.Label79.Location = New System.Drawing.Point(6, 58)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(155, 18)
        Me.Label79.TabIndex = 4
        Me.Label79.Text = "Placas remolque 1"
        Me.ToolTip1.SetToolTip(Me.Label79, "Placa vehicular sin espacios ni guione.")
        Me.txtSubTip_Tr.ContextMenuStrip = Me.cmnSubTipoRem_Tr
        Me.txtSubTip_Tr.Location = New System.Drawing.Point(162, 40)
        Me.txtSubTip_Tr.Name = "txtSubTip_Tr"
        Me.txtSubTip_Tr.ReadOnly = True
        Me.txtSubTip_Tr.Size = New System.Drawing.Size(70, 20)
        Me.txtSubTip_Tr.TabIndex = 0
        Me.txtSubTip_Tr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSubTip_Tr, "Clic derecho. Clave del subtipo de remolque 1 o semirremolque.")
        Me.cmnSubTipoRem_Tr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem14})
        Me.cmnSubTipoRem_Tr.Name = "cmsPais_Ub"
        Me.cmnSubTipoRem_Tr.Size = New System.Drawing.Size(242, 26)
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem14.Text = "&Consultar sub tipo de remolque"
        Me.Label80.ForeColor = System.Drawing.Color.Red
        Me.Label80.Location = New System.Drawing.Point(6, 40)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(155, 18)
        Me.Label80.TabIndex = 2
        Me.Label80.Text = "Tipo de remolque 1   @"
        Me.ToolTip1.SetToolTip(Me.Label80, "Clave del subtipo de remolque 1 o semirremolque.")
        Me.TextBox93.Location = New System.Drawing.Point(162, 78)
        Me.TextBox93.Name = "TextBox93"
        Me.TextBox93.Size = New System.Drawing.Size(70, 20)
        Me.TextBox93.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.TextBox93, "Atributo opcional para registrar el número de póliza asignado por la aseguradora " & _
                "para la protección e indemnización por responsabilidad civil de la embarcación.")
        Me.TextBox92.Location = New System.Drawing.Point(162, 383)
        Me.TextBox92.Name = "TextBox92"
        Me.TextBox92.Size = New System.Drawing.Size(70, 20)
        Me.TextBox92.TabIndex = 45
        Me.ToolTip1.SetToolTip(Me.TextBox92, "Atributo opcional para expresar el número de conocimiento de embarque que identif" & _
                "ica el traslado de los bienes o mercancías.")
        Me.TextBox91.Location = New System.Drawing.Point(162, 364)
        Me.TextBox91.Name = "TextBox91"
        Me.TextBox91.Size = New System.Drawing.Size(70, 20)
        Me.TextBox91.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.TextBox91, "Atributo opcional para expresar el número del viaje con el que se identifica el t" & _
                "raslado de los bienes o mercancías en el buque o embarcación.")
        Me.TextBox90.Location = New System.Drawing.Point(162, 348)
        Me.TextBox90.Name = "TextBox90"
        Me.TextBox90.Size = New System.Drawing.Size(70, 20)
        Me.TextBox90.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.TextBox90, "Atributo requerido para expresar el número de registro de autorización como agent" & _
                "e naviero consignatario emitido por la SCT.")
        Me.TextBox89.Location = New System.Drawing.Point(162, 330)
        Me.TextBox89.Name = "TextBox89"
        Me.TextBox89.Size = New System.Drawing.Size(70, 20)
        Me.TextBox89.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.TextBox89, "Atributo requerido para registrar el nombre del agente naviero autorizado para ge" & _
                "stionar el traslado de los bienes o mercancías vía marítima.")
        Me.Label94.Location = New System.Drawing.Point(6, 79)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(155, 18)
        Me.Label94.TabIndex = 41
        Me.Label94.Text = "NumPolizaSeguro"
        Me.ToolTip1.SetToolTip(Me.Label94, "Atributo opcional para registrar el número de póliza asignado por la aseguradora " & _
                "para la protección e indemnización por responsabilidad civil de la embarcación.")
        Me.Label93.Location = New System.Drawing.Point(6, 385)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(155, 18)
        Me.Label93.TabIndex = 40
        Me.Label93.Text = "NumConocEmarc"
        Me.ToolTip1.SetToolTip(Me.Label93, "Atributo opcional para expresar el número de conocimiento de embarque que identif" & _
                "ica el traslado de los bienes o mercancías.")
        Me.Label92.Location = New System.Drawing.Point(6, 367)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(155, 18)
        Me.Label92.TabIndex = 39
        Me.Label92.Text = "NumViaje"
        Me.ToolTip1.SetToolTip(Me.Label92, "Atributo opcional para expresar el número del viaje con el que se identifica el t" & _
                "raslado de los bienes o mercancías en el buque o embarcación.")
        Me.Label91.ForeColor = System.Drawing.Color.Red
        Me.Label91.Location = New System.Drawing.Point(6, 349)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(155, 18)
        Me.Label91.TabIndex = 38
        Me.Label91.Text = "NumAutorizacionNaviero"
        Me.ToolTip1.SetToolTip(Me.Label91, "Atributo requerido para expresar el número de registro de autorización como agent" & _
                "e naviero consignatario emitido por la SCT.")
        Me.Label90.ForeColor = System.Drawing.Color.Red
        Me.Label90.Location = New System.Drawing.Point(6, 331)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(155, 18)
        Me.Label90.TabIndex = 37
        Me.Label90.Text = "NombreAgenteNaviero"
        Me.ToolTip1.SetToolTip(Me.Label90, "Atributo requerido para registrar el nombre del agente naviero autorizado para ge" & _
                "stionar el traslado de los bienes o mercancías vía marítima.")
        Me.Label81.Location = New System.Drawing.Point(6, 313)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(155, 18)
        Me.Label81.TabIndex = 36
        Me.Label81.Text = "LineaNaviera"
        Me.ToolTip1.SetToolTip(Me.Label81, "Atributo opcional para expresar el nombre de la línea naviera autorizada de gesti" & _
                "onar el traslado de los bienes o mercancías vía marítima.")
        Me.TextBox79.Location = New System.Drawing.Point(162, 312)
        Me.TextBox79.Name = "TextBox79"
        Me.TextBox79.Size = New System.Drawing.Size(70, 20)
        Me.TextBox79.TabIndex = 35
        Me.ToolTip1.SetToolTip(Me.TextBox79, "Atributo opcional para expresar el nombre de la línea naviera autorizada de gesti" & _
                "onar el traslado de los bienes o mercancías vía marítima.")
        Me.TextBox80.Location = New System.Drawing.Point(162, 295)
        Me.TextBox80.Name = "TextBox80"
        Me.TextBox80.Size = New System.Drawing.Size(70, 20)
        Me.TextBox80.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.TextBox80, "Atributo opcional para registrar la longitud del calado, definida en pies, con la" & _
                " que cuenta la embarcación o buque en el que se transportan los bienes o mercanc" & _
                "ías.")
        Me.TextBox81.Location = New System.Drawing.Point(162, 276)
        Me.TextBox81.Name = "TextBox81"
        Me.TextBox81.Size = New System.Drawing.Size(70, 20)
        Me.TextBox81.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.TextBox81, "Atributo opcional para registrar la longitud de manga, definida en pies, con la q" & _
                "ue cuenta la embarcación o buque en el que se transportan los bienes o mercancía" & _
                "s.")
        Me.TextBox82.Location = New System.Drawing.Point(162, 259)
        Me.TextBox82.Name = "TextBox82"
        Me.TextBox82.Size = New System.Drawing.Size(70, 20)
        Me.TextBox82.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.TextBox82, "Atributo opcional para registrar la longitud de eslora, definida en pies, con la " & _
                "que cuenta la embarcación o buque en el que se transportan los bienes o mercancí" & _
                "as.")
        Me.TextBox83.Location = New System.Drawing.Point(162, 240)
        Me.TextBox83.Name = "TextBox83"
        Me.TextBox83.Size = New System.Drawing.Size(70, 20)
        Me.TextBox83.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.TextBox83, "Atributo requerido para registrar el número del certificado emitido por la ITC pa" & _
                "ra la embarcación o buque que transporta los bienes o mercancías.")
        Me.TextBox84.Location = New System.Drawing.Point(162, 222)
        Me.TextBox84.Name = "TextBox84"
        Me.TextBox84.Size = New System.Drawing.Size(70, 20)
        Me.TextBox84.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.TextBox84, "Atributo requerido para especificar el tipo de carga bajo el cual se tipifican lo" & _
                "s bienes o mercancías que se transportan en la embarcación.")
        Me.TextBox85.Location = New System.Drawing.Point(162, 204)
        Me.TextBox85.Name = "TextBox85"
        Me.TextBox85.Size = New System.Drawing.Size(70, 20)
        Me.TextBox85.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.TextBox85, resources.GetString("TextBox85.ToolTip"))
        Me.Label82.Location = New System.Drawing.Point(6, 295)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(155, 18)
        Me.Label82.TabIndex = 28
        Me.Label82.Text = "Calado"
        Me.ToolTip1.SetToolTip(Me.Label82, "Atributo opcional para registrar la longitud del calado, definida en pies, con la" & _
                " que cuenta la embarcación o buque en el que se transportan los bienes o mercanc" & _
                "ías.")
        Me.Label83.Location = New System.Drawing.Point(6, 277)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(155, 18)
        Me.Label83.TabIndex = 27
        Me.Label83.Text = "Manga"
        Me.ToolTip1.SetToolTip(Me.Label83, "Atributo opcional para registrar la longitud de manga, definida en pies, con la q" & _
                "ue cuenta la embarcación o buque en el que se transportan los bienes o mercancía" & _
                "s.")
        Me.Label84.Location = New System.Drawing.Point(6, 259)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(155, 18)
        Me.Label84.TabIndex = 26
        Me.Label84.Text = "Eslora"
        Me.ToolTip1.SetToolTip(Me.Label84, "Atributo opcional para registrar la longitud de eslora, definida en pies, con la " & _
                "que cuenta la embarcación o buque en el que se transportan los bienes o mercancí" & _
                "as.")
        Me.Label85.ForeColor = System.Drawing.Color.Red
        Me.Label85.Location = New System.Drawing.Point(6, 241)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(155, 18)
        Me.Label85.TabIndex = 25
        Me.Label85.Text = "NumCertITC"
        Me.ToolTip1.SetToolTip(Me.Label85, "Atributo requerido para registrar el número del certificado emitido por la ITC pa" & _
                "ra la embarcación o buque que transporta los bienes o mercancías.")
        Me.Label86.ForeColor = System.Drawing.Color.Red
        Me.Label86.Location = New System.Drawing.Point(6, 223)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(155, 18)
        Me.Label86.TabIndex = 24
        Me.Label86.Text = "TipoCarga"
        Me.ToolTip1.SetToolTip(Me.Label86, "Atributo requerido para especificar el tipo de carga bajo el cual se tipifican lo" & _
                "s bienes o mercancías que se transportan en la embarcación.")
        Me.Label87.ForeColor = System.Drawing.Color.Red
        Me.Label87.Location = New System.Drawing.Point(6, 205)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(155, 18)
        Me.Label87.TabIndex = 23
        Me.Label87.Text = "UnidadesDeArqBruto"
        Me.ToolTip1.SetToolTip(Me.Label87, resources.GetString("Label87.ToolTip"))
        Me.Label88.ForeColor = System.Drawing.Color.Red
        Me.Label88.Location = New System.Drawing.Point(6, 187)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(155, 18)
        Me.Label88.TabIndex = 22
        Me.Label88.Text = "NacionalidadEmbarc"
        Me.ToolTip1.SetToolTip(Me.Label88, "Atributo requerido para expresar el país correspondiente a la nacionalidad de la " & _
                "embarcación que transporta los bienes o mercancías.")
        Me.TextBox86.Location = New System.Drawing.Point(162, 186)
        Me.TextBox86.Name = "TextBox86"
        Me.TextBox86.Size = New System.Drawing.Size(70, 20)
        Me.TextBox86.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.TextBox86, "Atributo requerido para expresar el país correspondiente a la nacionalidad de la " & _
                "embarcación que transporta los bienes o mercancías.")
        Me.TextBox87.Location = New System.Drawing.Point(162, 168)
        Me.TextBox87.Name = "TextBox87"
        Me.TextBox87.Size = New System.Drawing.Size(70, 20)
        Me.TextBox87.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.TextBox87, "Atributo opcional para expresar el nombre de la embarcación en la que se transpor" & _
                "tan los bienes o mercancías.")
        Me.TextBox88.Location = New System.Drawing.Point(162, 150)
        Me.TextBox88.Name = "TextBox88"
        Me.TextBox88.Size = New System.Drawing.Size(70, 20)
        Me.TextBox88.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.TextBox88, "Atributo opcional para expresar el año de la embarcación en la que se transportan" & _
                " los bienes o mercancías.")
        Me.TextBox94.Location = New System.Drawing.Point(162, 132)
        Me.TextBox94.Name = "TextBox94"
        Me.TextBox94.Size = New System.Drawing.Size(70, 20)
        Me.TextBox94.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.TextBox94, "Atributo requerido para registrar el número de identificación asignado por la Org" & _
                "anización Marítima Internacional a la embarcación encargada de transportar los b" & _
                "ienes o mercancías.")
        Me.Label89.Location = New System.Drawing.Point(6, 169)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(155, 18)
        Me.Label89.TabIndex = 16
        Me.Label89.Text = "NombreEmbarc"
        Me.ToolTip1.SetToolTip(Me.Label89, "Atributo opcional para expresar el nombre de la embarcación en la que se transpor" & _
                "tan los bienes o mercancías.")
        Me.Label95.ForeColor = System.Drawing.Color.Red
        Me.Label95.Location = New System.Drawing.Point(6, 151)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(155, 18)
        Me.Label95.TabIndex = 15
        Me.Label95.Text = "AnioEmbarcacion"
        Me.ToolTip1.SetToolTip(Me.Label95, "Atributo opcional para expresar el año de la embarcación en la que se transportan" & _
                " los bienes o mercancías.")
        Me.Label96.ForeColor = System.Drawing.Color.Red
        Me.Label96.Location = New System.Drawing.Point(6, 133)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(155, 18)
        Me.Label96.TabIndex = 14
        Me.Label96.Text = "NumeroOMI"
        Me.ToolTip1.SetToolTip(Me.Label96, "Atributo requerido para registrar el número de identificación asignado por la Org" & _
                "anización Marítima Internacional a la embarcación encargada de transportar los b" & _
                "ienes o mercancías.")
        Me.TextBox95.Location = New System.Drawing.Point(162, 114)
        Me.TextBox95.Name = "TextBox95"
        Me.TextBox95.Size = New System.Drawing.Size(70, 20)
        Me.TextBox95.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.TextBox95, "Atributo requerido para registrar el número de la matrícula o registro de la embarcación que es utiliza" &
                "da para transportar los bienes o mercancías." & Global.Microsoft.VisualBasic.ChrW(9))
        Me.TextBox96.Location = New System.Drawing.Point(162, 96)
        Me.TextBox96.Name = "TextBox96"
        Me.TextBox96.Size = New System.Drawing.Size(70, 20)
        Me.TextBox96.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.TextBox96, "Atributo requerido para registrar la clave de identificación del transporte del t" & _
                "ipo de embarcación que es utilizado para trasladar los bienes o mercancías.")
        Me.Label97.ForeColor = System.Drawing.Color.Red
        Me.Label97.Location = New System.Drawing.Point(6, 115)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(155, 18)
    End Sub
End Class
