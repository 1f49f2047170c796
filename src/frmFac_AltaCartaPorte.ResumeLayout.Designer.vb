Imports System.Drawing.Color
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
imports System.Security.Cryptography
imports System.text
imports System.io
imports System.Security

Partial Public Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

    ' <summary>
    ' Required method for Designer support - do not modify
    ' the contents of this method with the code editor.
    ' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_AltaCartaPorte))
		'
		'NumExtTra
		'
		Me.NumExtTra.ReadOnly = True
		Me.NumExtTra.Width = 60
        '
        'NumIntTra
        '
        Me.NumIntTra.Format = ""
		Me.NumIntTra.FormatInfo = Nothing
		Me.NumIntTra.HeaderText = "Num Int"
		Me.NumIntTra.MappingName = "aNumInt_ft"
		Me.NumIntTra.NullText = ""
		Me.NumIntTra.ReadOnly = True
		Me.NumIntTra.Width = 60
        '
        'ColTra
        '
        Me.ColTra.Format = ""
		Me.ColTra.FormatInfo = Nothing
		Me.ColTra.HeaderText = "Col"
		Me.ColTra.MappingName = "aCol_ft"
		Me.ColTra.NullText = ""
		Me.ColTra.ReadOnly = True
		Me.ColTra.Width = 45
		'
		'CveLocTra
		'
		Me.CveLocTra.Format = ""
		Me.CveLocTra.FormatInfo = Nothing
		Me.CveLocTra.HeaderText = "Loc"
		Me.CveLocTra.MappingName = "aLoc_ft"
		Me.CveLocTra.NullText = ""
		Me.CveLocTra.ReadOnly = True
		Me.CveLocTra.Width = 45
		'
		'RefTra
		'
		Me.RefTra.Format = ""
		Me.RefTra.FormatInfo = Nothing
		Me.RefTra.HeaderText = "Referencia"
		Me.RefTra.MappingName = "aref_ft"
		Me.RefTra.NullText = ""
		Me.RefTra.ReadOnly = True
		Me.RefTra.Width = 200
        '
        'CveMunTra
        '
        Me.CveMunTra.Format = ""
		Me.CveMunTra.FormatInfo = Nothing
		Me.CveMunTra.HeaderText = "Mun"
		Me.CveMunTra.MappingName = "aMun_ft"
		Me.CveMunTra.NullText = ""
		Me.CveMunTra.ReadOnly = True
		Me.CveMunTra.Width = 45
		'
		'EdoTra
		'
		Me.EdoTra.Format = ""
		Me.EdoTra.FormatInfo = Nothing
		Me.EdoTra.HeaderText = "Edo"
		Me.EdoTra.MappingName = "aEdo_ft"
		Me.EdoTra.NullText = ""
		Me.EdoTra.ReadOnly = True
		Me.EdoTra.Width = 45
		'
		'PaiTra
		'
		Me.PaiTra.Format = ""
		Me.PaiTra.FormatInfo = Nothing
		Me.PaiTra.HeaderText = "País"
		Me.PaiTra.MappingName = "apai_ft"
		Me.PaiTra.NullText = ""
		Me.PaiTra.ReadOnly = True
		Me.PaiTra.Width = 45
		'
		'CpTra
		'
		Me.CpTra.Format = ""
		Me.CpTra.FormatInfo = Nothing
		Me.CpTra.HeaderText = "Cp"
		Me.CpTra.MappingName = "aCp_ft"
		Me.CpTra.NullText = ""
		Me.CpTra.ReadOnly = True
		Me.CpTra.Width = 60
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.txtResFisDes_ft)
        Me.GroupBox24.Controls.Add(Me.txtTipFigDes_ft)
        Me.GroupBox24.Controls.Add(Me.txtResFis_ft)
        Me.GroupBox24.Controls.Add(Me.Label22)
        Me.GroupBox24.Controls.Add(Me.txtTipFig_ft)
        Me.GroupBox24.Controls.Add(Me.Label21)
        Me.GroupBox24.Controls.Add(Me.txtRegId_ft)
        Me.GroupBox24.Controls.Add(Me.Label135)
        Me.GroupBox24.Controls.Add(Me.txtNomFig_ft)
        Me.GroupBox24.Controls.Add(Me.txtNumLic_ft)
        Me.GroupBox24.Controls.Add(Me.Label136)
        Me.GroupBox24.Controls.Add(Me.Label137)
        Me.GroupBox24.Controls.Add(Me.txtRfcFig_ft)
        Me.GroupBox24.Controls.Add(Me.Label138)
        Me.GroupBox24.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(466, 137)
        Me.GroupBox24.TabIndex = 0
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "TIPO FIGURA"
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.txtCpDes_ft)
        Me.GroupBox25.Controls.Add(Me.txtColDes_ft)
        Me.GroupBox25.Controls.Add(Me.txtEdoDes_ft)
        Me.GroupBox25.Controls.Add(Me.txtCveMun_ft)
        Me.GroupBox25.Controls.Add(Me.txtCveLoc_ft)
        Me.GroupBox25.Controls.Add(Me.txtPaiDes_ft)
        Me.GroupBox25.Controls.Add(Me.txtCp_ft)
        Me.GroupBox25.Controls.Add(Me.Label139)
        Me.GroupBox25.Controls.Add(Me.Label140)
        Me.GroupBox25.Controls.Add(Me.txtPai_ft)
        Me.GroupBox25.Controls.Add(Me.txtEdo_ft)
        Me.GroupBox25.Controls.Add(Me.txtMun_ft)
        Me.GroupBox25.Controls.Add(Me.txtRef_ft)
        Me.GroupBox25.Controls.Add(Me.Label146)
        Me.GroupBox25.Controls.Add(Me.Label147)
        Me.GroupBox25.Controls.Add(Me.Label158)
        Me.GroupBox25.Controls.Add(Me.txtLoc_ft)
        Me.GroupBox25.Controls.Add(Me.txtCol_ft)
        Me.GroupBox25.Controls.Add(Me.Label159)
        Me.GroupBox25.Controls.Add(Me.Label160)
        Me.GroupBox25.Controls.Add(Me.txtNumInt_ft)
        Me.GroupBox25.Controls.Add(Me.txtNumExt_ft)
        Me.GroupBox25.Controls.Add(Me.Label161)
        Me.GroupBox25.Controls.Add(Me.Label162)
        Me.GroupBox25.Controls.Add(Me.txtCalle_ft)
        Me.GroupBox25.Controls.Add(Me.Label163)
        Me.GroupBox25.Location = New System.Drawing.Point(510, 19)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(466, 195)
        Me.GroupBox25.TabIndex = 2
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "DOMICILIO"
        '
        'cmsPaisDom_Ub
        '
        Me.cmsPaisDom_Ub.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarPaisesToolStripMenuItem1})
		Me.cmsPaisDom_Ub.Name = "cmsPaisDom_Ub"
		Me.cmsPaisDom_Ub.Size = New System.Drawing.Size(161, 26)
		'
		'ConsultarPaisesToolStripMenuItem1
		'
		Me.ConsultarPaisesToolStripMenuItem1.Name = "ConsultarPaisesToolStripMenuItem1"
		Me.ConsultarPaisesToolStripMenuItem1.Size = New System.Drawing.Size(160, 22)
		Me.ConsultarPaisesToolStripMenuItem1.Text = "&Consultar paises"
		'
		'Label17
		'
		Me.Label17.AutoSize = True
		Me.Label17.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.Label17.Location = New System.Drawing.Point(148, 710)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(193, 13)
		Me.Label17.TabIndex = 217
		Me.Label17.Text = "@  clic derecho para consulta catálogo"
		'
		'Label44
		'
		Me.Label44.AutoSize = True
		Me.Label44.ForeColor = System.Drawing.Color.Red
		Me.Label44.Location = New System.Drawing.Point(164, 695)
		Me.Label44.Name = "Label44"
		Me.Label44.Size = New System.Drawing.Size(87, 13)
		Me.Label44.TabIndex = 218
		Me.Label44.Text = "Campo requerido"
		'
		'ErrorProv
		'
		Me.ErrorProv.ContainerControl = Me
		'
		'PicLogo
		'
		Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
		Me.PicLogo.Location = New System.Drawing.Point(14, 701)
		Me.PicLogo.Name = "PicLogo"
		Me.PicLogo.Size = New System.Drawing.Size(52, 22)
		Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PicLogo.TabIndex = 219
		Me.PicLogo.TabStop = False
		'
		'frmFac_AltaCartaPorte
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1000, 735)
		Me.ControlBox = False
		Me.Controls.Add(Me.PicLogo)
		Me.Controls.Add(Me.TabControl1)
		Me.Controls.Add(Me.Label17)
		Me.Controls.Add(Me.Label44)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmFac_AltaCartaPorte"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Sistema de Facturación - Carta porte"
		Me.cmnCp_ub.ResumeLayout(False)
		Me.cmnEstado_ub.ResumeLayout(False)
		Me.cmnMunicipio_Ub.ResumeLayout(False)
		Me.cmnLocalidad_Ub.ResumeLayout(False)
		Me.cmnColonia_ub.ResumeLayout(False)
		Me.cmnUnidadPeso.ResumeLayout(False)
		Me.cmnFraccionArancelaria.ResumeLayout(False)
		Me.cmnMoneda.ResumeLayout(False)
		Me.cmnEmbalaje.ResumeLayout(False)
		Me.cmnuMaterialPeligroso.ResumeLayout(False)
		Me.cmnuClaveUnidad_Me.ResumeLayout(False)
		Me.cmnuBienesTransp.ResumeLayout(False)
		Me.cmnCveTransporte.ResumeLayout(False)
		Me.cmnUnidadPesoMer.ResumeLayout(False)
		Me.cmnTipoPermiso.ResumeLayout(False)
		Me.CmnPlacas_Tr.ResumeLayout(False)
		Me.cmnConfigAutotransporte.ResumeLayout(False)
		Me.CmnPlacaRem_Tr.ResumeLayout(False)
		Me.cmnSubTipoRem_Tr.ResumeLayout(False)
		Me.CmnUbicacion_Ub.ResumeLayout(False)
		Me.cmsPais_Cp.ResumeLayout(False)
		Me.cmsPais_Ub.ResumeLayout(False)
		Me.cmnuEstacion_ub.ResumeLayout(False)
		Me.cmnuTipoEstacion_ub.ResumeLayout(False)
		Me.cmnuPaisDom_Ub.ResumeLayout(False)
		Me.CmnRfcFig_Ft.ResumeLayout(False)
		Me.cmnCp_ft.ResumeLayout(False)
		Me.cmnPais2_Ft.ResumeLayout(False)
		Me.cmnEstado_ft.ResumeLayout(False)
		Me.cmnColonia_ft.ResumeLayout(False)
		Me.cmnFiguraTRansporte.ResumeLayout(False)
		Me.cmnPais0_Ft.ResumeLayout(False)
		Me.cmnParteTransporte2.ResumeLayout(False)
		Me.cmnCveTransporte_Cp.ResumeLayout(False)
		Me.cmnLocalidad_Ft.ResumeLayout(False)
		Me.cmnMunicipio_Ft.ResumeLayout(False)
		Me.cmnSubTipRem2_Tr.ResumeLayout(False)
		Me.CmnPlacaRem2_Tr.ResumeLayout(False)
		Me.cmnConsultarInsumos.ResumeLayout(False)
		Me.CmnIdCCP_Cp.ResumeLayout(False)
		Me.cmnPais_Ft.ResumeLayout(False)
		Me.cmnParteTRansporte.ResumeLayout(False)
		Me.TabControl1.ResumeLayout(False)
		Me.TabCartaPorte.ResumeLayout(False)
		CType(Me.picCp, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox29.ResumeLayout(False)
		Me.GroupBox23.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.TabUbicaciones.ResumeLayout(False)
		CType(Me.picUb, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fra_Ub.ResumeLayout(False)
		Me.GroupBox26.ResumeLayout(False)
		CType(Me.grdCdx1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox4.ResumeLayout(False)
		Me.GroupBox4.PerformLayout()
		Me.TabMercancias.ResumeLayout(False)
		Me.GroupBox31.ResumeLayout(False)
		Me.GroupBox31.PerformLayout()
		Me.fra_Mer.ResumeLayout(False)
		Me.GroupBox27.ResumeLayout(False)
		Me.GroupBox8.ResumeLayout(False)
		Me.GroupBox8.PerformLayout()
		Me.GroupBox7.ResumeLayout(False)
		Me.GroupBox7.PerformLayout()
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox3.PerformLayout()
		CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox5.ResumeLayout(False)
		Me.GroupBox5.PerformLayout()
		CType(Me.grdCdx4, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox9.ResumeLayout(False)
		Me.GroupBox9.PerformLayout()
		CType(Me.grdCdx5, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox10.ResumeLayout(False)
		Me.GroupBox10.PerformLayout()
		CType(Me.grdcdx6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picMe, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabTransporte.ResumeLayout(False)
		Me.TabControl2.ResumeLayout(False)
		Me.TabPage5.ResumeLayout(False)
		Me.fra_Tr.ResumeLayout(False)
		CType(Me.picTr, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fra_Tr_2.ResumeLayout(False)
		Me.GroupBox28.ResumeLayout(False)
		Me.GroupBox6.ResumeLayout(False)
		Me.GroupBox6.PerformLayout()
		Me.GroupBox13.ResumeLayout(False)
		Me.GroupBox13.PerformLayout()
		Me.GroupBox12.ResumeLayout(False)
		Me.GroupBox12.PerformLayout()
		Me.GroupBox11.ResumeLayout(False)
		Me.GroupBox11.PerformLayout()
		Me.TabPage6.ResumeLayout(False)
		Me.GroupBox15.ResumeLayout(False)
		Me.GroupBox15.PerformLayout()
		Me.GroupBox14.ResumeLayout(False)
		Me.GroupBox14.PerformLayout()
		Me.TabPage7.ResumeLayout(False)
		Me.GroupBox16.ResumeLayout(False)
		Me.GroupBox16.PerformLayout()
		Me.TabPage8.ResumeLayout(False)
		Me.GroupBox20.ResumeLayout(False)
		Me.GroupBox20.PerformLayout()
		Me.GroupBox19.ResumeLayout(False)
		Me.GroupBox19.PerformLayout()
		Me.GroupBox18.ResumeLayout(False)
		Me.GroupBox18.PerformLayout()
		Me.GroupBox17.ResumeLayout(False)
		Me.GroupBox17.PerformLayout()
		Me.TabFiguraTransporte.ResumeLayout(False)
		CType(Me.picFt, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox30.ResumeLayout(False)
		Me.GroupBox22.ResumeLayout(False)
		Me.GroupBox21.ResumeLayout(False)
		Me.GroupBox21.PerformLayout()
		CType(Me.grdCdx3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox24.ResumeLayout(False)
		Me.GroupBox24.PerformLayout()
		Me.GroupBox25.ResumeLayout(False)
		Me.GroupBox25.PerformLayout()
		Me.cmsPaisDom_Ub.ResumeLayout(False)
		CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
