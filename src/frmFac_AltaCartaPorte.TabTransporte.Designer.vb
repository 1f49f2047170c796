Partial Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LorvaTo.frmFac_AltaCartaPorte))
        '
        'GroupBox5
        '
        Me.GroupBox5.Text = "GUIAS DE IDENTIFICACION"
        '
        'lblReg_me_gi
        '
        Me.lblReg_me_gi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg_me_gi.Location = New System.Drawing.Point(440, 106)
        Me.lblReg_me_gi.Name = "lblReg_me_gi"
        Me.lblReg_me_gi.Size = New System.Drawing.Size(25, 16)
        Me.lblReg_me_gi.TabIndex = 222
        Me.lblReg_me_gi.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'grdCdx4
        '
        Me.grdCdx4.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx4.CaptionVisible = False
        Me.grdCdx4.DataMember = ""
        Me.grdCdx4.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx4.Location = New System.Drawing.Point(10, 57)
        Me.grdCdx4.Name = "grdCdx4"
        Me.grdCdx4.ReadOnly = True
        Me.grdCdx4.Size = New System.Drawing.Size(429, 80)
        Me.grdCdx4.TabIndex = 219
        Me.grdCdx4.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle4})
        '
        'DataGridTableStyle4
        '
        Me.DataGridTableStyle4.AllowSorting = False
        Me.DataGridTableStyle4.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle4.DataGrid = Me.grdCdx4
        Me.DataGridTableStyle4.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.NumGui_me, Me.DesGui_me, Me.PesGui_me})
        Me.DataGridTableStyle4.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle4.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle4.MappingName = "tabCdx4"
        Me.DataGridTableStyle4.ReadOnly = True
        Me.DataGridTableStyle4.RowHeadersVisible = False
        '
        'NumGui_me
        '
        Me.NumGui_me.Format = ""
        Me.NumGui_me.FormatInfo = Nothing
        Me.NumGui_me.HeaderText = "Guia"
        Me.NumGui_me.MappingName = "aNumGui_me"
        Me.NumGui_me.NullText = ""
        Me.NumGui_me.ReadOnly = True
        Me.NumGui_me.Width = 75
        '
        'DesGui_me
        '
        Me.DesGui_me.Format = ""
        Me.DesGui_me.FormatInfo = Nothing
        Me.DesGui_me.HeaderText = "Descripción"
        Me.DesGui_me.MappingName = "aDesGui_me"
        Me.DesGui_me.NullText = ""
        Me.DesGui_me.ReadOnly = True
        Me.DesGui_me.Width = 215
        '
        'PesGui_me
        '
        Me.PesGui_me.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PesGui_me.Format = "#0.00"
        Me.PesGui_me.FormatInfo = Nothing
        Me.PesGui_me.HeaderText = "Peso  ."
        Me.PesGui_me.MappingName = "aPesGui_me"
        Me.PesGui_me.NullText = ""
        Me.PesGui_me.ReadOnly = True
        Me.PesGui_me.Width = 80
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.lblReg_me_ct)
        Me.GroupBox9.Controls.Add(Me.btnBct_me)
        Me.GroupBox9.Controls.Add(Me.btnGct_me)
        Me.GroupBox9.Controls.Add(Me.grdCdx5)
        Me.GroupBox9.Controls.Add(Me.Label60)
        Me.GroupBox9.Controls.Add(Me.Label11)
        Me.GroupBox9.Controls.Add(Me.Label10)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.txtCanTra_Me)
        Me.GroupBox9.Controls.Add(Me.txtIdOri_Me)
        Me.GroupBox9.Controls.Add(Me.cmbIdOri)
        Me.GroupBox9.Controls.Add(Me.txtIdDes_Me)
        Me.GroupBox9.Controls.Add(Me.cmbIdDes)
        Me.GroupBox9.Controls.Add(Me.txtCveTra_Me)
        Me.GroupBox9.Controls.Add(Me.txtCveTraDes_Me)
        Me.GroupBox9.Enabled = False
        Me.GroupBox9.Location = New System.Drawing.Point(496, 161)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(474, 143)
        Me.GroupBox9.TabIndex = 5
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "CANTIDAD QUE SE TRANSPORTA"
        '
        'lblReg_me_ct
        '
        Me.lblReg_me_ct.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg_me_ct.Location = New System.Drawing.Point(440, 109)
        Me.lblReg_me_ct.Name = "lblReg_me_ct"
        Me.lblReg_me_ct.Size = New System.Drawing.Size(25, 16)
        Me.lblReg_me_ct.TabIndex = 310
        Me.lblReg_me_ct.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'grdCdx5
        '
        Me.grdCdx5.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx5.CaptionVisible = False
        Me.grdCdx5.DataMember = ""
        Me.grdCdx5.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx5.Location = New System.Drawing.Point(10, 56)
        Me.grdCdx5.Name = "grdCdx5"
        Me.grdCdx5.ReadOnly = True
        Me.grdCdx5.Size = New System.Drawing.Size(429, 80)
        Me.grdCdx5.TabIndex = 307
        Me.grdCdx5.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle5})
        '
        'DataGridTableStyle5
        '
        Me.DataGridTableStyle5.AllowSorting = False
        Me.DataGridTableStyle5.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle5.DataGrid = Me.grdCdx5
        Me.DataGridTableStyle5.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CanTra_me, Me.IdOri_me, Me.IdDes_me, Me.CveTra_me})
        Me.DataGridTableStyle5.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle5.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle5.MappingName = "TabCdx5"
        Me.DataGridTableStyle5.ReadOnly = True
        Me.DataGridTableStyle5.RowHeadersVisible = False
        '
        'CanTra_me
        '
        Me.CanTra_me.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CanTra_me.Format = "#0"
        Me.CanTra_me.FormatInfo = Nothing
        Me.CanTra_me.HeaderText = "Cantidad  ."
        Me.CanTra_me.MappingName = "aCanTra_me"
        Me.CanTra_me.NullText = ""
        Me.CanTra_me.ReadOnly = True
        Me.CanTra_me.Width = 75
        '
        'IdOri_me
        '
        Me.IdOri_me.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.IdOri_me.Format = ""
        Me.IdOri_me.FormatInfo = Nothing
        Me.IdOri_me.HeaderText = "Id Origen"
        Me.IdOri_me.MappingName = "aIdOri_me"
        Me.IdOri_me.NullText = ""
        Me.IdOri_me.ReadOnly = True
        Me.IdOri_me.Width = 85
        '
        'IdDes_me
        '
        Me.IdDes_me.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.IdDes_me.Format = ""
        Me.IdDes_me.FormatInfo = Nothing
        Me.IdDes_me.HeaderText = "Id Destino"
        Me.IdDes_me.MappingName = "aIdDes_me"
        Me.IdDes_me.NullText = ""
        Me.IdDes_me.ReadOnly = True
        Me.IdDes_me.Width = 85
        '
        'CveTra_me
        '
        Me.CveTra_me.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CveTra_me.Format = ""
        Me.CveTra_me.FormatInfo = Nothing
        Me.CveTra_me.HeaderText = "Cve Transporte"
        Me.CveTra_me.MappingName = "aCveTra_me"
        Me.CveTra_me.NullText = ""
        Me.CveTra_me.ReadOnly = True
        Me.CveTra_me.Width = 130
        '
        'cmbIdOri
        '
        Me.cmbIdOri.AccessibleDescription = "cmbIdDes"
        Me.cmbIdOri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIdOri.FormattingEnabled = True
        Me.cmbIdOri.Items.AddRange(New Object() {""})
        Me.cmbIdOri.Location = New System.Drawing.Point(140, 35)
        Me.cmbIdOri.Name = "cmbIdOri"
        Me.cmbIdOri.Size = New System.Drawing.Size(81, 21)
        Me.cmbIdOri.TabIndex = 304
        '
        'cmbIdDes
        '
        Me.cmbIdDes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIdDes.FormattingEnabled = True
        Me.cmbIdDes.Items.AddRange(New Object() {""})
        Me.cmbIdDes.Location = New System.Drawing.Point(265, 34)
        Me.cmbIdDes.Name = "cmbIdDes"
        Me.cmbIdDes.Size = New System.Drawing.Size(81, 21)
        Me.cmbIdDes.TabIndex = 305
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.lblReg_me_dm)
        Me.GroupBox10.Controls.Add(Me.btnBdm_me)
        Me.GroupBox10.Controls.Add(Me.btnGdm_me)
        Me.GroupBox10.Controls.Add(Me.grdcdx6)
        Me.GroupBox10.Controls.Add(Me.txtNumPieMer_Me)
        Me.GroupBox10.Controls.Add(Me.Label68)
        Me.GroupBox10.Controls.Add(Me.Label67)
        Me.GroupBox10.Controls.Add(Me.Label66)
        Me.GroupBox10.Controls.Add(Me.Label63)
        Me.GroupBox10.Controls.Add(Me.Label61)
        Me.GroupBox10.Controls.Add(Me.txtUniPesMer_Me)
        Me.GroupBox10.Controls.Add(Me.txtUniPesMerDes_Me)
        Me.GroupBox10.Controls.Add(Me.txtPesTarMer_Me)
        Me.GroupBox10.Controls.Add(Me.txtPesNetMer_Me)
        Me.GroupBox10.Controls.Add(Me.txtPesBruMer_Me)
        Me.GroupBox10.Enabled = False
        Me.GroupBox10.Location = New System.Drawing.Point(496, 315)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(474, 143)
        Me.GroupBox10.TabIndex = 6
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "DETALLE MERCANCIA"
        '
        'lblReg_me_dm
        '
        Me.lblReg_me_dm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg_me_dm.Location = New System.Drawing.Point(440, 106)
        Me.lblReg_me_dm.Name = "lblReg_me_dm"
        Me.lblReg_me_dm.Size = New System.Drawing.Size(25, 16)
        Me.lblReg_me_dm.TabIndex = 311
        Me.lblReg_me_dm.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'grdcdx6
        '
        Me.grdcdx6.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdcdx6.CaptionVisible = False
        Me.grdcdx6.DataMember = ""
        Me.grdcdx6.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdcdx6.Location = New System.Drawing.Point(10, 54)
        Me.grdcdx6.Name = "grdcdx6"
        Me.grdcdx6.ReadOnly = True
        Me.grdcdx6.Size = New System.Drawing.Size(429, 80)
        Me.grdcdx6.TabIndex = 216
        Me.grdcdx6.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle6})
        '
        'DataGridTableStyle6
        '
        Me.DataGridTableStyle6.AllowSorting = False
        Me.DataGridTableStyle6.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle6.DataGrid = Me.grdcdx6
        Me.DataGridTableStyle6.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.UniPesMer_me, Me.PesBruMer_me, Me.PesNetMer_me, Me.PesTarMer_me, Me.NumPieMer_me})
        Me.DataGridTableStyle6.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle6.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle6.MappingName = "tabCdx6"
        Me.DataGridTableStyle6.ReadOnly = True
        Me.DataGridTableStyle6.RowHeadersVisible = False
        '
        'UniPesMer_me
        '
        Me.UniPesMer_me.Format = ""
        Me.UniPesMer_me.FormatInfo = Nothing
        Me.UniPesMer_me.HeaderText = "Unidad"
        Me.UniPesMer_me.MappingName = "aUniPesMer_me"
        Me.UniPesMer_me.NullText = ""
        Me.UniPesMer_me.ReadOnly = True
        Me.UniPesMer_me.Width = 70
        '
        'PesBruMer_me
        '
        Me.PesBruMer_me.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PesBruMer_me.Format = "#0.00"
        Me.PesBruMer_me.FormatInfo = Nothing
        Me.PesBruMer_me.HeaderText = "Peso bruto  ."
        Me.PesBruMer_me.MappingName = "aPesBruMer_me"
        Me.PesBruMer_me.NullText = ""
        Me.PesBruMer_me.ReadOnly = True
        Me.PesBruMer_me.Width = 75
        '
        'PesNetMer_me
        '
        Me.PesNetMer_me.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PesNetMer_me.Format = "#0.00"
        Me.PesNetMer_me.FormatInfo = Nothing
        Me.PesNetMer_me.HeaderText = "Peso neto  ."
        Me.PesNetMer_me.MappingName = "aPesNetMer_me"
        Me.PesNetMer_me.NullText = ""
        Me.PesNetMer_me.ReadOnly = True
        Me.PesNetMer_me.Width = 75
        '
        'PesTarMer_me
        '
        Me.PesTarMer_me.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PesTarMer_me.Format = "#0.00"
        Me.PesTarMer_me.FormatInfo = Nothing
        Me.PesTarMer_me.HeaderText = "Peso tara  ."
        Me.PesTarMer_me.MappingName = "aPesTarMer_me"
        Me.PesTarMer_me.NullText = ""
        Me.PesTarMer_me.ReadOnly = True
        Me.PesTarMer_me.Width = 75
        '
        'NumPieMer_me
        '
        Me.NumPieMer_me.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumPieMer_me.Format = ""
        Me.NumPieMer_me.FormatInfo = Nothing
        Me.NumPieMer_me.HeaderText = "Piezas"
        Me.NumPieMer_me.MappingName = "aNumPiemer_me"
        Me.NumPieMer_me.NullText = ""
        Me.NumPieMer_me.ReadOnly = True
        Me.NumPieMer_me.Width = 75
        '
        'picMe
        '
        Me.picMe.BackgroundImage = CType(resources.GetObject("picMe.BackgroundImage"), System.Drawing.Image)
        Me.picMe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picMe.Location = New System.Drawing.Point(711, 618)
        Me.picMe.Name = "picMe"
        Me.picMe.Size = New System.Drawing.Size(16, 14)
        Me.picMe.TabIndex = 221
        Me.picMe.TabStop = False
        '
        'TabTransporte
        '
        Me.TabTransporte.Controls.Add(Me.TabControl2)
        Me.TabTransporte.Location = New System.Drawing.Point(4, 25)
        Me.TabTransporte.Name = "TabTransporte"
        Me.TabTransporte.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTransporte.Size = New System.Drawing.Size(984, 644)
        Me.TabTransporte.TabIndex = 2
        Me.TabTransporte.Text = "Transporte"
        Me.TabTransporte.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage8)
        Me.TabControl2.Location = New System.Drawing.Point(6, 6)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(929, 613)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage5.Controls.Add(Me.fra_Tr)
        Me.TabPage5.Controls.Add(Me.picTr)
        Me.TabPage5.Controls.Add(Me.fra_Tr_2)
        Me.TabPage5.Controls.Add(Me.GroupBox28)
        Me.TabPage5.Controls.Add(Me.GroupBox6)
        Me.TabPage5.Controls.Add(Me.GroupBox13)
        Me.TabPage5.Controls.Add(Me.GroupBox12)
        Me.TabPage5.Controls.Add(Me.GroupBox11)
        Me.TabPage5.Location = New System.Drawing.Point(4, 4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(921, 587)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Autotransporte"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'fra_Tr
        '
        Me.fra_Tr.Controls.Add(Me.btnCan_tr)
        Me.fra_Tr.Controls.Add(Me.btnBor_tr)
        Me.fra_Tr.Controls.Add(Me.btnGra_tr)
        Me.fra_Tr.Location = New System.Drawing.Point(12, 531)
        Me.fra_Tr.Name = "fra_Tr"
        Me.fra_Tr.Size = New System.Drawing.Size(114, 46)
        Me.fra_Tr.TabIndex = 225
        Me.fra_Tr.TabStop = False
        '
        'picTr
        '
        Me.picTr.BackgroundImage = CType(resources.GetObject("picTr.BackgroundImage"), System.Drawing.Image)
        Me.picTr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picTr.Location = New System.Drawing.Point(635, 558)
        Me.picTr.Name = "picTr"
        Me.picTr.Size = New System.Drawing.Size(16, 14)
        Me.picTr.TabIndex = 224
        Me.picTr.TabStop = False
        '
        'fra_Tr_2
        '
        Me.fra_Tr_2.Controls.Add(Me.btnCan_Tr_2)
        Me.fra_Tr_2.Location = New System.Drawing.Point(437, 531)
        Me.fra_Tr_2.Name = "fra_Tr_2"
        Me.fra_Tr_2.Size = New System.Drawing.Size(43, 46)
        Me.fra_Tr_2.TabIndex = 218
        Me.fra_Tr_2.TabStop = False
        Me.fra_Tr_2.Visible = False
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.btnCp_Tr)
        Me.GroupBox28.Controls.Add(Me.btnDer_Tr)
        Me.GroupBox28.Controls.Add(Me.btnIzq_tr)
        Me.GroupBox28.Location = New System.Drawing.Point(686, 532)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(225, 45)
        Me.GroupBox28.TabIndex = 215
        Me.GroupBox28.TabStop = False
        '
        'btnCp_Tr
        '
        Me.btnCp_Tr.BackgroundImage = CType(resources.GetObject("btnCp_Tr.BackgroundImage"), System.Drawing.Image)
        Me.btnCp_Tr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCp_Tr.Location = New System.Drawing.Point(138, 10)
        Me.btnCp_Tr.Name = "btnCp_Tr"
        Me.btnCp_Tr.Size = New System.Drawing.Size(80, 30)
        Me.btnCp_Tr.TabIndex = 175
        Me.btnCp_Tr.Text = "Carta Porte"
        Me.btnCp_Tr.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtPriSeg_Tr)
        Me.GroupBox6.Controls.Add(Me.txtPolCar_Tr)
        Me.GroupBox6.Controls.Add(Me.txtAseCar_Tr)
        Me.GroupBox6.Controls.Add(Me.txtPolMed_Tr)
        Me.GroupBox6.Controls.Add(Me.txtAseMed_Tr)
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.txtPolRes_Tr)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.txtAseRes_Tr)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 234)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(474, 173)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "SEGUROS"
        '
        'txtPriSeg_Tr
        '
        Me.txtPriSeg_Tr.Location = New System.Drawing.Point(162, 137)
        Me.txtPriSeg_Tr.MaxLength = 18
        Me.txtPriSeg_Tr.Name = "txtPriSeg_Tr"
        Me.txtPriSeg_Tr.Size = New System.Drawing.Size(90, 20)
        Me.txtPriSeg_Tr.TabIndex = 6
        Me.txtPriSeg_Tr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.txtPlaRem_Tr)
        Me.GroupBox13.Controls.Add(Me.txtPlaRemDes2_Tr)
        Me.GroupBox13.Controls.Add(Me.txtPlaRemDes_Tr)
        Me.GroupBox13.Controls.Add(Me.ChkRemolq_Tr)
        Me.GroupBox13.Controls.Add(Me.Label71)
        Me.GroupBox13.Controls.Add(Me.txtPlaRem2_Tr)
        Me.GroupBox13.Controls.Add(Me.txtSubTipDes2_Tr)
        Me.GroupBox13.Controls.Add(Me.txtSubTip2_Tr)
        Me.GroupBox13.Controls.Add(Me.Label38)
        Me.GroupBox13.Controls.Add(Me.Label36)
        Me.GroupBox13.Controls.Add(Me.txtSubTipDes_Tr)
        Me.GroupBox13.Controls.Add(Me.Label79)
        Me.GroupBox13.Controls.Add(Me.txtSubTip_Tr)
        Me.GroupBox13.Controls.Add(Me.Label80)
        Me.GroupBox13.Location = New System.Drawing.Point(12, 407)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(474, 122)
        Me.GroupBox13.TabIndex = 3
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "REMOLQUE"
        '
        'ChkRemolq_Tr
        '
        Me.ChkRemolq_Tr.AutoSize = True
        Me.ChkRemolq_Tr.Location = New System.Drawing.Point(164, 24)
        Me.ChkRemolq_Tr.Name = "ChkRemolq_Tr"
        Me.ChkRemolq_Tr.Size = New System.Drawing.Size(15, 14)
        Me.ChkRemolq_Tr.TabIndex = 214
        Me.ChkRemolq_Tr.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.txtDescrp_Tr)
        Me.GroupBox12.Controls.Add(Me.Label70)
        Me.GroupBox12.Controls.Add(Me.txtPesoBrutoVeh_Tr)
        Me.GroupBox12.Controls.Add(Me.Label41)
        Me.GroupBox12.Controls.Add(Me.txtConVehDes_Tr)
        Me.GroupBox12.Controls.Add(Me.cmbAno_Tr)
        Me.GroupBox12.Controls.Add(Me.txtPlaVeh_Tr)
        Me.GroupBox12.Controls.Add(Me.Label76)
        Me.GroupBox12.Controls.Add(Me.txtPlaVm_tra)
        Me.GroupBox12.Controls.Add(Me.txtConVeh_Tr)
        Me.GroupBox12.Controls.Add(Me.Label78)
        Me.GroupBox12.Location = New System.Drawing.Point(12, 91)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(474, 143)
        Me.GroupBox12.TabIndex = 1
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "IDENTIFICACION VEHICULAR"
        '
        'cmbAno_Tr
        '
        Me.cmbAno_Tr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAno_Tr.FormattingEnabled = True
        Me.cmbAno_Tr.Location = New System.Drawing.Point(162, 83)
        Me.cmbAno_Tr.Name = "cmbAno_Tr"
        Me.cmbAno_Tr.Size = New System.Drawing.Size(51, 21)
        Me.cmbAno_Tr.TabIndex = 2
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtPerSctDes_Tr)
        Me.GroupBox11.Controls.Add(Me.txtNumPerSct_Tr)
        Me.GroupBox11.Controls.Add(Me.Label64)
        Me.GroupBox11.Controls.Add(Me.txtPerSct_Tr)
        Me.GroupBox11.Controls.Add(Me.Label65)
        Me.GroupBox11.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(474, 79)
        Me.GroupBox11.TabIndex = 0
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "AUTOTRANSPORTE FEDERAL"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox15)
        Me.TabPage6.Controls.Add(Me.GroupBox14)
        Me.TabPage6.Location = New System.Drawing.Point(4, 4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(921, 587)
        Me.TabPage6.TabIndex = 1
        Me.TabPage6.Text = "Marítimo"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.TextBox100)
        Me.GroupBox15.Controls.Add(Me.Label102)
        Me.GroupBox15.Controls.Add(Me.TextBox101)
        Me.GroupBox15.Controls.Add(Me.Label103)
        Me.GroupBox15.Controls.Add(Me.TextBox102)
        Me.GroupBox15.Controls.Add(Me.Label104)
        Me.GroupBox15.Enabled = False
        Me.GroupBox15.Location = New System.Drawing.Point(6, 425)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(474, 93)
        Me.GroupBox15.TabIndex = 190
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "CONTENEDOR MARITIMO"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.TextBox93)
        Me.GroupBox14.Controls.Add(Me.TextBox92)
        Me.GroupBox14.Controls.Add(Me.TextBox91)
        Me.GroupBox14.Controls.Add(Me.TextBox90)
        Me.GroupBox14.Controls.Add(Me.TextBox89)
        Me.GroupBox14.Controls.Add(Me.Label94)
        Me.GroupBox14.Controls.Add(Me.Label93)
        Me.GroupBox14.Controls.Add(Me.Label92)
        Me.GroupBox14.Controls.Add(Me.Label91)
        Me.GroupBox14.Controls.Add(Me.Label90)
        Me.GroupBox14.Controls.Add(Me.Label81)
        Me.GroupBox14.Controls.Add(Me.TextBox79)
        Me.GroupBox14.Controls.Add(Me.TextBox80)
        Me.GroupBox14.Controls.Add(Me.TextBox81)
        Me.GroupBox14.Controls.Add(Me.TextBox82)
        Me.GroupBox14.Controls.Add(Me.TextBox83)
        Me.GroupBox14.Controls.Add(Me.TextBox84)
        Me.GroupBox14.Controls.Add(Me.TextBox85)
        Me.GroupBox14.Controls.Add(Me.Label82)
        Me.GroupBox14.Controls.Add(Me.Label83)
        Me.GroupBox14.Controls.Add(Me.Label84)
        Me.GroupBox14.Controls.Add(Me.Label85)
        Me.GroupBox14.Controls.Add(Me.Label86)
        Me.GroupBox14.Controls.Add(Me.Label87)
        Me.GroupBox14.Controls.Add(Me.Label88)
        Me.GroupBox14.Controls.Add(Me.TextBox86)
        Me.GroupBox14.Controls.Add(Me.TextBox87)
        Me.GroupBox14.Controls.Add(Me.TextBox88)
        Me.GroupBox14.Controls.Add(Me.TextBox94)
        Me.GroupBox14.Controls.Add(Me.Label89)
        Me.GroupBox14.Controls.Add(Me.Label95)
        Me.GroupBox14.Controls.Add(Me.Label96)
        Me.GroupBox14.Controls.Add(Me.TextBox95)
        Me.GroupBox14.Controls.Add(Me.TextBox96)
        Me.GroupBox14.Controls.Add(Me.Label97)
        Me.GroupBox14.Controls.Add(Me.Label98)
        Me.GroupBox14.Controls.Add(Me.TextBox97)
        Me.GroupBox14.Controls.Add(Me.TextBox98)
        Me.GroupBox14.Controls.Add(Me.Label99)
        Me.GroupBox14.Controls.Add(Me.Label100)
        Me.GroupBox14.Controls.Add(Me.TextBox99)
        Me.GroupBox14.Controls.Add(Me.Label101)
        Me.GroupBox14.Enabled = False
        Me.GroupBox14.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(474, 413)
        Me.GroupBox14.TabIndex = 189
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "TRANSPORTE MARITIMO"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox16)
        Me.TabPage7.Location = New System.Drawing.Point(4, 4)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(921, 587)
        Me.TabPage7.TabIndex = 2
        Me.TabPage7.Text = "Aéreo"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label105)
        Me.GroupBox16.Controls.Add(Me.TextBox103)
        Me.GroupBox16.Controls.Add(Me.TextBox104)
        Me.GroupBox16.Controls.Add(Me.TextBox105)
        Me.GroupBox16.Controls.Add(Me.TextBox106)
        Me.GroupBox16.Controls.Add(Me.TextBox107)
        Me.GroupBox16.Controls.Add(Me.TextBox108)
        Me.GroupBox16.Controls.Add(Me.TextBox109)
        Me.GroupBox16.Controls.Add(Me.Label106)
        Me.GroupBox16.Controls.Add(Me.Label107)
        Me.GroupBox16.Controls.Add(Me.Label108)
        Me.GroupBox16.Controls.Add(Me.Label109)
        Me.GroupBox16.Controls.Add(Me.Label110)
        Me.GroupBox16.Controls.Add(Me.Label111)
        Me.GroupBox16.Controls.Add(Me.Label112)
        Me.GroupBox16.Controls.Add(Me.TextBox110)
        Me.GroupBox16.Controls.Add(Me.TextBox111)
        Me.GroupBox16.Controls.Add(Me.TextBox112)
        Me.GroupBox16.Controls.Add(Me.TextBox113)
        Me.GroupBox16.Controls.Add(Me.Label113)
        Me.GroupBox16.Controls.Add(Me.Label114)
        Me.GroupBox16.Controls.Add(Me.Label115)
        Me.GroupBox16.Controls.Add(Me.TextBox114)
        Me.GroupBox16.Controls.Add(Me.TextBox115)
        Me.GroupBox16.Controls.Add(Me.Label116)
        Me.GroupBox16.Controls.Add(Me.Label117)
        Me.GroupBox16.Controls.Add(Me.TextBox116)
        Me.GroupBox16.Controls.Add(Me.TextBox117)
        Me.GroupBox16.Controls.Add(Me.Label118)
        Me.GroupBox16.Controls.Add(Me.Label119)
        Me.GroupBox16.Controls.Add(Me.TextBox118)
        Me.GroupBox16.Controls.Add(Me.Label120)
        Me.GroupBox16.Enabled = False
        Me.GroupBox16.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(209, 324)
        Me.GroupBox16.TabIndex = 191
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "TRANSPORTE AEREO"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.GroupBox20)
        Me.TabPage8.Controls.Add(Me.GroupBox19)
        Me.TabPage8.Controls.Add(Me.GroupBox18)
        Me.TabPage8.Controls.Add(Me.GroupBox17)
        Me.TabPage8.Location = New System.Drawing.Point(4, 4)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(921, 587)
        Me.TabPage8.TabIndex = 3
        Me.TabPage8.Text = "Ferroviario"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.TextBox129)
        Me.GroupBox20.Controls.Add(Me.TextBox130)
        Me.GroupBox20.Controls.Add(Me.Label131)
        Me.GroupBox20.Controls.Add(Me.Label132)
        Me.GroupBox20.Controls.Add(Me.TextBox131)
        Me.GroupBox20.Controls.Add(Me.Label133)
        Me.GroupBox20.Enabled = False
        Me.GroupBox20.Location = New System.Drawing.Point(6, 314)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(209, 89)
        Me.GroupBox20.TabIndex = 195
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "CONTENEDOR FERROVIARIO"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.TextBox125)
        Me.GroupBox19.Controls.Add(Me.Label127)
        Me.GroupBox19.Controls.Add(Me.TextBox126)
        Me.GroupBox19.Controls.Add(Me.TextBox127)
        Me.GroupBox19.Controls.Add(Me.Label128)
        Me.GroupBox19.Controls.Add(Me.Label129)
        Me.GroupBox19.Controls.Add(Me.TextBox128)
        Me.GroupBox19.Controls.Add(Me.Label130)
        Me.GroupBox19.Enabled = False
        Me.GroupBox19.Location = New System.Drawing.Point(6, 204)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(209, 104)
        Me.GroupBox19.TabIndex = 194
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "CARRO"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.TextBox123)
        Me.GroupBox18.Controls.Add(Me.Label125)
        Me.GroupBox18.Controls.Add(Me.TextBox124)
        Me.GroupBox18.Controls.Add(Me.Label126)
        Me.GroupBox18.Enabled = False
        Me.GroupBox18.Location = New System.Drawing.Point(6, 123)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(209, 75)
        Me.GroupBox18.TabIndex = 193
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "DERECHOS DE PASO"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.TextBox119)
        Me.GroupBox17.Controls.Add(Me.Label121)
        Me.GroupBox17.Controls.Add(Me.TextBox120)
        Me.GroupBox17.Controls.Add(Me.TextBox121)
        Me.GroupBox17.Controls.Add(Me.Label122)
        Me.GroupBox17.Controls.Add(Me.Label123)
        Me.GroupBox17.Controls.Add(Me.TextBox122)
        Me.GroupBox17.Controls.Add(Me.Label124)
        Me.GroupBox17.Enabled = False
        Me.GroupBox17.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(209, 111)
        Me.GroupBox17.TabIndex = 192
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "TRANSPORTE FERROVIARIO"
        '
        'TabFiguraTransporte
        '
        Me.TabFiguraTransporte.Controls.Add(Me.picFt)
        Me.TabFiguraTransporte.Controls.Add(Me.lblReg_Ft)
        Me.TabFiguraTransporte.Controls.Add(Me.GroupBox30)
        Me.TabFiguraTransporte.Controls.Add(Me.GroupBox22)
        Me.TabFiguraTransporte.Controls.Add(Me.GroupBox21)
        Me.TabFiguraTransporte.Controls.Add(Me.grdCdx3)
        Me.TabFiguraTransporte.Controls.Add(Me.GroupBox24)
        Me.TabFiguraTransporte.Controls.Add(Me.GroupBox25)
        Me.TabFiguraTransporte.Location = New System.Drawing.Point(4, 25)
        Me.TabFiguraTransporte.Name = "TabFiguraTransporte"
        Me.TabFiguraTransporte.Padding = New System.Windows.Forms.Padding(3)
        Me.TabFiguraTransporte.Size = New System.Drawing.Size(984, 644)
        Me.TabFiguraTransporte.TabIndex = 3
        Me.TabFiguraTransporte.Text = "Figura transporte"
        Me.TabFiguraTransporte.UseVisualStyleBackColor = True
        '
        'picFt
        '
        Me.picFt.BackgroundImage = CType(resources.GetObject("picFt.BackgroundImage"), System.Drawing.Image)
        Me.picFt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFt.Location = New System.Drawing.Point(711, 623)
        Me.picFt.Name = "picFt"
        Me.picFt.Size = New System.Drawing.Size(16, 14)
        Me.picFt.TabIndex = 222
        Me.picFt.TabStop = False
        '
        'lblReg_Ft
        '
        Me.lblReg_Ft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg_Ft.Location = New System.Drawing.Point(660, 593)
        Me.lblReg_Ft.Name = "lblReg_Ft"
        Me.lblReg_Ft.Size = New System.Drawing.Size(67, 16)
        Me.lblReg_Ft.TabIndex = 219
        Me.lblReg_Ft.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.btnCan_ft)
        Me.GroupBox30.Controls.Add(Me.btnBor_ft)
        Me.GroupBox30.Controls.Add(Me.btnGra_ft)
        Me.GroupBox30.Location = New System.Drawing.Point(6, 591)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(114, 46)
        Me.GroupBox30.TabIndex = 218
        Me.GroupBox30.TabStop = False
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.Cp_Ft)
        Me.GroupBox22.Controls.Add(Me.btnIzq_Ft)
        Me.GroupBox22.Location = New System.Drawing.Point(811, 592)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(160, 45)
        Me.GroupBox22.TabIndex = 214
        Me.GroupBox22.TabStop = False
        '
        'Cp_Ft
        '
        Me.Cp_Ft.BackgroundImage = CType(resources.GetObject("Cp_Ft.BackgroundImage"), System.Drawing.Image)
        Me.Cp_Ft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Cp_Ft.Location = New System.Drawing.Point(72, 10)
        Me.Cp_Ft.Name = "Cp_Ft"
        Me.Cp_Ft.Size = New System.Drawing.Size(80, 30)
        Me.Cp_Ft.TabIndex = 175
        Me.Cp_Ft.Text = "Carta Porte"
        Me.Cp_Ft.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.txtParTraDes_ft)
        Me.GroupBox21.Controls.Add(Me.txtParTra_ft)
        Me.GroupBox21.Controls.Add(Me.Label18)
        Me.GroupBox21.Location = New System.Drawing.Point(6, 160)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(466, 54)
        Me.GroupBox21.TabIndex = 1
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "PARTES TRANSPORTE"
        '
        'grdCdx3
        '
        Me.grdCdx3.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx3.CaptionVisible = False
        Me.grdCdx3.DataMember = ""
        Me.grdCdx3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx3.Location = New System.Drawing.Point(6, 220)
        Me.grdCdx3.Name = "grdCdx3"
        Me.grdCdx3.ReadOnly = True
        Me.grdCdx3.Size = New System.Drawing.Size(970, 370)
        Me.grdCdx3.TabIndex = 210
        Me.grdCdx3.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.AllowSorting = False
        Me.DataGridTableStyle3.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle3.DataGrid = Me.grdCdx3
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.TipFig, Me.RfcFig, Me.NumLic, Me.NomFig, Me.RegId, Me.ResId, Me.ParTra, Me.CalleTra, Me.NumExtTra, Me.NumIntTra, Me.ColTra, Me.CveLocTra, Me.RefTra, Me.CveMunTra, Me.EdoTra, Me.PaiTra, Me.CpTra})
        Me.DataGridTableStyle3.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle3.MappingName = "tabCdx3"
        Me.DataGridTableStyle3.ReadOnly = True
        Me.DataGridTableStyle3.RowHeadersVisible = False
        '
        'TipFig
        '
        Me.TipFig.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TipFig.Format = ""
        Me.TipFig.FormatInfo = Nothing
        Me.TipFig.HeaderText = "Tipo figura"
        Me.TipFig.MappingName = "aTipFig_ft"
        Me.TipFig.NullText = ""
        Me.TipFig.ReadOnly = True
        Me.TipFig.Width = 75
        '
        'RfcFig
        '
        Me.RfcFig.Format = ""
        Me.RfcFig.FormatInfo = Nothing
        Me.RfcFig.HeaderText = "Rfc"
        Me.RfcFig.MappingName = "aRfcFig_ft"
        Me.RfcFig.NullText = ""
        Me.RfcFig.ReadOnly = True
        Me.RfcFig.Width = 105
        '
        'NumLic
        '
        Me.NumLic.Format = ""
        Me.NumLic.FormatInfo = Nothing
        Me.NumLic.HeaderText = "Licencia"
        Me.NumLic.MappingName = "aNumLic_ft"
        Me.NumLic.NullText = ""
        Me.NumLic.ReadOnly = True
        Me.NumLic.Width = 65
        '
        'NomFig
        '
        Me.NomFig.Format = ""
        Me.NomFig.FormatInfo = Nothing
        Me.NomFig.HeaderText = "Nombre"
        Me.NomFig.MappingName = "aNomFig_ft"
        Me.NomFig.NullText = ""
        Me.NomFig.ReadOnly = True
        Me.NomFig.Width = 250
        '
        'RegId
        '
        Me.RegId.Format = ""
        Me.RegId.FormatInfo = Nothing
        Me.RegId.HeaderText = "Id fiscal"
        Me.RegId.MappingName = "aRegId_ft"
        Me.RegId.NullText = ""
        Me.RegId.ReadOnly = True
        Me.RegId.Width = 75
        '
        'ResId
        '
        Me.ResId.Format = ""
        Me.ResId.FormatInfo = Nothing
        Me.ResId.HeaderText = "País"
        Me.ResId.MappingName = "aResid_ft"
        Me.ResId.NullText = ""
        Me.ResId.ReadOnly = True
        Me.ResId.Width = 45
        '
        'ParTra
        '
        Me.ParTra.Format = ""
        Me.ParTra.FormatInfo = Nothing
        Me.ParTra.HeaderText = "Parte transp"
        Me.ParTra.MappingName = "aParTra_ft"
        Me.ParTra.NullText = ""
        Me.ParTra.ReadOnly = True
        Me.ParTra.Width = 75
        '
        'CalleTra
        '
        Me.CalleTra.Format = ""
        Me.CalleTra.FormatInfo = Nothing
        Me.CalleTra.HeaderText = "Calle"
        Me.CalleTra.MappingName = "aCalle_ft"
        Me.CalleTra.NullText = ""
        Me.CalleTra.ReadOnly = True
        Me.CalleTra.Width = 250
        '
        'NumExtTra
        '
        Me.NumExtTra.Format = ""
        Me.NumExtTra.FormatInfo = Nothing
        Me.NumExtTra.HeaderText = "Num Ext"
        Me.NumExtTra.MappingName = "aNumExt_ft"
        Me.NumExtTra.NullText = ""
    End Sub

End Class
