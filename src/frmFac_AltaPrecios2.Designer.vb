<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_AltaPrecios2
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Cve As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltGpo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuAltSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAsigIns As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuUpc As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConUpc As System.Windows.Forms.MenuItem
    Friend WithEvents fraInsumo As System.Windows.Forms.GroupBox
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents txtPre As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents DataGridTextBoxColumnNoActiveCell1 As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumnNoActiveCell2 As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdCdx As clase_DataGrid
    Friend WithEvents Clav As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcio As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Insumo As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescIns As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Costo As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Precio As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Diferencia As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblIns As System.Windows.Forms.Label
    Friend WithEvents lblPorc As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblDif As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCto As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTca As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUni As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtDes As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSigno As System.Windows.Forms.ComboBox
    Friend WithEvents lblPorcentaje As System.Windows.Forms.Label
    Friend WithEvents cmbPorCto As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents grdCdx2 As clase_DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbPre As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents lblPor As System.Windows.Forms.Label
    Friend WithEvents txtPorc As System.Windows.Forms.TextBox
    Friend WithEvents chkPorVta As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ACtualizarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Porc As LorvaTo.DataGridTextBoxColumnNoActiveCell

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_AltaPrecios2))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New clase_DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Insumo = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.DescIns = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.Unidad = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.Precio = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.Costo = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.Diferencia = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.Porc = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.fraInsumo = New System.Windows.Forms.GroupBox
        Me.txtUni = New ControlTextBoxString.clase_TextBoxString
        Me.txtDes = New ControlTextBoxString.clase_TextBoxString
        Me.txtCto = New System.Windows.Forms.TextBox
        Me.lblPorc = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblDif = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblIns = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtPre = New System.Windows.Forms.TextBox
        Me.cmnuAlm = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.mnuAsigIns = New System.Windows.Forms.MenuItem
        Me.cmnuUpc = New System.Windows.Forms.ContextMenu
        Me.mnuConUpc = New System.Windows.Forms.MenuItem
        Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
        Me.cmnuGpo = New System.Windows.Forms.MenuItem
        Me.mnuAltGpo = New System.Windows.Forms.MenuItem
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuAltSel = New System.Windows.Forms.MenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.txtTca = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbSigno = New System.Windows.Forms.ComboBox
        Me.lblPorcentaje = New System.Windows.Forms.Label
        Me.cmbPorCto = New System.Windows.Forms.ComboBox
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbPre = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtNom = New System.Windows.Forms.TextBox
        Me.txtPorc = New System.Windows.Forms.TextBox
        Me.lblPor = New System.Windows.Forms.Label
        Me.chkPorVta = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdCdx2 = New clase_DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumnNoActiveCell1 = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumnNoActiveCell2 = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.Clav = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.Descripcio = New LorvaTo.DataGridTextBoxColumnNoActiveCell
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ACtualizarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraInsumo.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Controls.Add(Me.fraInsumo)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(885, 535)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "Insumos"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 73)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(869, 452)
        Me.grdCdx.TabIndex = 153
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Insumo, Me.DescIns, Me.Unidad, Me.Precio, Me.Costo, Me.Diferencia, Me.Porc})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Insumo
        '
        Me.Insumo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Insumo.Format = ""
        Me.Insumo.FormatInfo = Nothing
        Me.Insumo.HeaderText = "Insumo"
        Me.Insumo.MappingName = "aIns"
        Me.Insumo.NullText = ""
        Me.Insumo.ReadOnly = True
        Me.Insumo.Width = 50
        '
        'DescIns
        '
        Me.DescIns.Format = ""
        Me.DescIns.FormatInfo = Nothing
        Me.DescIns.HeaderText = "Descripción"
        Me.DescIns.MappingName = "aDes"
        Me.DescIns.NullText = ""
        Me.DescIns.ReadOnly = True
        Me.DescIns.Width = 392
        '
        'Unidad
        '
        Me.Unidad.Format = ""
        Me.Unidad.FormatInfo = Nothing
        Me.Unidad.HeaderText = "Unidad"
        Me.Unidad.MappingName = "aUni"
        Me.Unidad.NullText = ""
        Me.Unidad.ReadOnly = True
        Me.Unidad.Width = 60
        '
        'Precio
        '
        Me.Precio.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Precio.Format = "#,##0.00"
        Me.Precio.FormatInfo = Nothing
        Me.Precio.HeaderText = "Precio  ."
        Me.Precio.MappingName = "aVta"
        Me.Precio.NullText = ""
        Me.Precio.ReadOnly = True
        Me.Precio.Width = 85
        '
        'Costo
        '
        Me.Costo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Costo.Format = "#,##0.00"
        Me.Costo.FormatInfo = Nothing
        Me.Costo.HeaderText = "Costo  ."
        Me.Costo.MappingName = "aCto"
        Me.Costo.NullText = ""
        Me.Costo.ReadOnly = True
        Me.Costo.Width = 85
        '
        'Diferencia
        '
        Me.Diferencia.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Diferencia.Format = "#,##0.00"
        Me.Diferencia.FormatInfo = Nothing
        Me.Diferencia.HeaderText = "Diferencia  ."
        Me.Diferencia.MappingName = "aDif"
        Me.Diferencia.NullText = ""
        Me.Diferencia.ReadOnly = True
        Me.Diferencia.Width = 85
        '
        'Porc
        '
        Me.Porc.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Porc.Format = "##0.0"
        Me.Porc.FormatInfo = Nothing
        Me.Porc.HeaderText = "%Porc  ."
        Me.Porc.MappingName = "aPor"
        Me.Porc.NullText = ""
        Me.Porc.ReadOnly = True
        Me.Porc.Width = 55
        '
        'fraInsumo
        '
        Me.fraInsumo.Controls.Add(Me.txtUni)
        Me.fraInsumo.Controls.Add(Me.txtDes)
        Me.fraInsumo.Controls.Add(Me.txtCto)
        Me.fraInsumo.Controls.Add(Me.lblPorc)
        Me.fraInsumo.Controls.Add(Me.Label12)
        Me.fraInsumo.Controls.Add(Me.lblDif)
        Me.fraInsumo.Controls.Add(Me.Label3)
        Me.fraInsumo.Controls.Add(Me.Label6)
        Me.fraInsumo.Controls.Add(Me.Label4)
        Me.fraInsumo.Controls.Add(Me.lblIns)
        Me.fraInsumo.Controls.Add(Me.Label5)
        Me.fraInsumo.Controls.Add(Me.Label2)
        Me.fraInsumo.Controls.Add(Me.Label20)
        Me.fraInsumo.Controls.Add(Me.txtPre)
        Me.fraInsumo.Location = New System.Drawing.Point(6, 19)
        Me.fraInsumo.Name = "fraInsumo"
        Me.fraInsumo.Size = New System.Drawing.Size(871, 48)
        Me.fraInsumo.TabIndex = 1
        Me.fraInsumo.TabStop = False
        '
        'txtUni
        '
        Me.txtUni.Location = New System.Drawing.Point(498, 24)
        Me.txtUni.MaxLength = 80
        Me.txtUni.Name = "txtUni"
        Me.txtUni.Size = New System.Drawing.Size(63, 20)
        Me.txtUni.TabIndex = 1
        Me.txtUni.Text = "PZA"
        Me.ToolTip1.SetToolTip(Me.txtUni, "Unidad")
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(64, 25)
        Me.txtDes.MaxLength = 80
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(434, 20)
        Me.txtDes.TabIndex = 0
        Me.txtDes.Text = "IMPRESORA"
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción del insumo")
        '
        'txtCto
        '
        Me.txtCto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCto.Location = New System.Drawing.Point(645, 24)
        Me.txtCto.MaxLength = 14
        Me.txtCto.Name = "txtCto"
        Me.txtCto.Size = New System.Drawing.Size(84, 20)
        Me.txtCto.TabIndex = 3
        Me.txtCto.Text = "99,999,999.99"
        Me.txtCto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCto, "Costo")
        '
        'lblPorc
        '
        Me.lblPorc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPorc.Location = New System.Drawing.Point(811, 24)
        Me.lblPorc.Name = "lblPorc"
        Me.lblPorc.Size = New System.Drawing.Size(48, 20)
        Me.lblPorc.TabIndex = 151
        Me.lblPorc.Text = "999.9"
        Me.lblPorc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPorc, "Pocentaje")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(811, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 16)
        Me.Label12.TabIndex = 150
        Me.Label12.Text = "%Costo"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label12, "Pocentaje de costo")
        '
        'lblDif
        '
        Me.lblDif.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDif.Location = New System.Drawing.Point(729, 24)
        Me.lblDif.Name = "lblDif"
        Me.lblDif.Size = New System.Drawing.Size(84, 20)
        Me.lblDif.TabIndex = 149
        Me.lblDif.Text = "99,999,999.99"
        Me.lblDif.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDif, "Diferencia")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(729, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 16)
        Me.Label3.TabIndex = 148
        Me.Label3.Text = "Diferencia"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label3, "Diferencia")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(645, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 16)
        Me.Label6.TabIndex = 147
        Me.Label6.Text = "Costo"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label6, "Costo")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(498, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 16)
        Me.Label4.TabIndex = 143
        Me.Label4.Text = "Unidad"
        Me.ToolTip1.SetToolTip(Me.Label4, "Unidad")
        '
        'lblIns
        '
        Me.lblIns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIns.Location = New System.Drawing.Point(8, 24)
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(56, 20)
        Me.lblIns.TabIndex = 142
        Me.lblIns.Text = "100025"
        Me.lblIns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblIns, "Clave del insumo")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label5, "Clave del insumo")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(64, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(434, 16)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Descripción del insumo"
        Me.ToolTip1.SetToolTip(Me.Label2, "Descripción del insumo")
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Location = New System.Drawing.Point(561, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(84, 16)
        Me.Label20.TabIndex = 141
        Me.Label20.Text = "Lista"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label20, "Precio de Venta")
        '
        'txtPre
        '
        Me.txtPre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPre.Location = New System.Drawing.Point(561, 24)
        Me.txtPre.MaxLength = 14
        Me.txtPre.Name = "txtPre"
        Me.txtPre.Size = New System.Drawing.Size(84, 20)
        Me.txtPre.TabIndex = 2
        Me.txtPre.Text = "99,999,999.99"
        Me.txtPre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre, "Precio de Venta")
        '
        'cmnuAlm
        '
        Me.cmnuAlm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAlm})
        '
        'mnuConAlm
        '
        Me.mnuConAlm.Index = 0
        Me.mnuConAlm.Text = "&Consultar almacenes"
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns, Me.mnuAsigIns})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
        '
        'mnuAsigIns
        '
        Me.mnuAsigIns.Index = 1
        Me.mnuAsigIns.Text = "&Asignar número de insumo"
        '
        'cmnuUpc
        '
        Me.cmnuUpc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConUpc})
        '
        'mnuConUpc
        '
        Me.mnuConUpc.Index = 0
        Me.mnuConUpc.Text = "&Consultar insumos"
        '
        'cmnuConGpo
        '
        Me.cmnuConGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuGpo, Me.mnuAltGpo})
        '
        'cmnuGpo
        '
        Me.cmnuGpo.Index = 0
        Me.cmnuGpo.Text = "&Consultar grupos"
        '
        'mnuAltGpo
        '
        Me.mnuAltGpo.Index = 1
        Me.mnuAltGpo.Text = "&Alta de grupos"
        '
        'cmnuIva
        '
        Me.cmnuIva.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIva})
        '
        'mnuConIva
        '
        Me.mnuConIva.Index = 0
        Me.mnuConIva.Text = "&Consultar tablas de iva"
        '
        'cmnuSel
        '
        Me.cmnuSel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltSel})
        '
        'mnuAltSel
        '
        Me.mnuAltSel.Index = 0
        Me.mnuAltSel.Text = "&Alta de selección"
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
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "")
        Me.imlToolBar.Images.SetKeyName(17, "")
        Me.imlToolBar.Images.SetKeyName(18, "")
        Me.imlToolBar.Images.SetKeyName(19, "")
        Me.imlToolBar.Images.SetKeyName(20, "PRINT.BMP")
        Me.imlToolBar.Images.SetKeyName(21, "Print.png")
        Me.imlToolBar.Images.SetKeyName(22, "Update.png")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(387, 630)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(80, 16)
        Me.lblNomMes.TabIndex = 48
        Me.lblNomMes.Text = "Noviembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(16, 589)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 104
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'txtTca
        '
        Me.txtTca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTca.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txtTca.Location = New System.Drawing.Point(6, 24)
        Me.txtTca.MaxLength = 14
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(68, 20)
        Me.txtTca.TabIndex = 148
        Me.txtTca.Text = "999,999.9999"
        Me.txtTca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTca, "Tipo de cambio del dia")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 149
        Me.Label1.Text = "Tipo cambio"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Costo")
        '
        'cmbSigno
        '
        Me.cmbSigno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSigno.ItemHeight = 13
        Me.cmbSigno.Items.AddRange(New Object() {"", ">", "<", "=", ">=", "<="})
        Me.cmbSigno.Location = New System.Drawing.Point(8, 24)
        Me.cmbSigno.Name = "cmbSigno"
        Me.cmbSigno.Size = New System.Drawing.Size(40, 21)
        Me.cmbSigno.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbSigno, "Signo de comparación")
        '
        'lblPorcentaje
        '
        Me.lblPorcentaje.Location = New System.Drawing.Point(8, 8)
        Me.lblPorcentaje.Name = "lblPorcentaje"
        Me.lblPorcentaje.Size = New System.Drawing.Size(80, 16)
        Me.lblPorcentaje.TabIndex = 150
        Me.lblPorcentaje.Text = "% Venta"
        Me.lblPorcentaje.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblPorcentaje, "Filtrar por márgenes de costo.  ")
        '
        'cmbPorCto
        '
        Me.cmbPorCto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPorCto.ItemHeight = 13
        Me.cmbPorCto.Location = New System.Drawing.Point(48, 24)
        Me.cmbPorCto.Name = "cmbPorCto"
        Me.cmbPorCto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPorCto.Size = New System.Drawing.Size(40, 21)
        Me.cmbPorCto.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbPorCto, "Porcentaje de costo")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuConGpo
        Me.txtGpo.Location = New System.Drawing.Point(78, 26)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(78, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 69
        Me.Label8.Text = "Gpo"
        Me.ToolTip1.SetToolTip(Me.Label8, "Grupo")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 650)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(898, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 159
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 151
        Me.Label7.Text = "Precio"
        Me.ToolTip1.SetToolTip(Me.Label7, "Precio")
        '
        'cmbPre
        '
        Me.cmbPre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPre.Items.AddRange(New Object() {"Lista", "Reventa", "Especial"})
        Me.cmbPre.Location = New System.Drawing.Point(6, 25)
        Me.cmbPre.Name = "cmbPre"
        Me.cmbPre.Size = New System.Drawing.Size(72, 21)
        Me.cmbPre.TabIndex = 152
        Me.ToolTip1.SetToolTip(Me.cmbPre, "Tipo de precio")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(88, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(109, 16)
        Me.Label9.TabIndex = 151
        Me.Label9.Text = "Descripción"
        Me.ToolTip1.SetToolTip(Me.Label9, "Descripción del insumo")
        '
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(88, 24)
        Me.txtNom.MaxLength = 80
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(109, 20)
        Me.txtNom.TabIndex = 152
        Me.ToolTip1.SetToolTip(Me.txtNom, "Descripción del insumo")
        '
        'txtPorc
        '
        Me.txtPorc.Location = New System.Drawing.Point(110, 26)
        Me.txtPorc.MaxLength = 6
        Me.txtPorc.Name = "txtPorc"
        Me.txtPorc.Size = New System.Drawing.Size(43, 20)
        Me.txtPorc.TabIndex = 153
        Me.txtPorc.Text = "999.99"
        Me.txtPorc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorc, "Porcentaje de costo")
        '
        'lblPor
        '
        Me.lblPor.Location = New System.Drawing.Point(110, 10)
        Me.lblPor.Name = "lblPor"
        Me.lblPor.Size = New System.Drawing.Size(43, 16)
        Me.lblPor.TabIndex = 154
        Me.lblPor.Text = "% "
        Me.lblPor.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPor, "Porcentaje de costo")
        '
        'chkPorVta
        '
        Me.chkPorVta.AutoSize = True
        Me.chkPorVta.Location = New System.Drawing.Point(589, 587)
        Me.chkPorVta.Name = "chkPorVta"
        Me.chkPorVta.Size = New System.Drawing.Size(50, 17)
        Me.chkPorVta.TabIndex = 161
        Me.chkPorVta.Text = "%Vta"
        Me.ToolTip1.SetToolTip(Me.chkPorVta, "Porcentaje de venta")
        Me.chkPorVta.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtTca)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(83, 600)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(80, 48)
        Me.GroupBox2.TabIndex = 156
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtNom)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.cmbSigno)
        Me.GroupBox3.Controls.Add(Me.lblPorcentaje)
        Me.GroupBox3.Controls.Add(Me.cmbPorCto)
        Me.GroupBox3.Location = New System.Drawing.Point(169, 600)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(203, 48)
        Me.GroupBox3.TabIndex = 157
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblPor)
        Me.GroupBox4.Controls.Add(Me.txtPorc)
        Me.GroupBox4.Controls.Add(Me.cmbPre)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.txtGpo)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(479, 600)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(168, 48)
        Me.GroupBox4.TabIndex = 158
        Me.GroupBox4.TabStop = False
        '
        'grdCdx2
        '
        Me.grdCdx2.DataMember = ""
        Me.grdCdx2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx2.Location = New System.Drawing.Point(54, 589)
        Me.grdCdx2.Name = "grdCdx2"
        Me.grdCdx2.Size = New System.Drawing.Size(10, 19)
        Me.grdCdx2.TabIndex = 160
        Me.grdCdx2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.grdCdx2.Visible = False
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx2
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabCdx2"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'DataGridTextBoxColumnNoActiveCell1
        '
        Me.DataGridTextBoxColumnNoActiveCell1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DataGridTextBoxColumnNoActiveCell1.Format = ""
        Me.DataGridTextBoxColumnNoActiveCell1.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell1.HeaderText = "Clave"
        Me.DataGridTextBoxColumnNoActiveCell1.MappingName = "aCve"
        Me.DataGridTextBoxColumnNoActiveCell1.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell1.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell1.Width = 40
        '
        'DataGridTextBoxColumnNoActiveCell2
        '
        Me.DataGridTextBoxColumnNoActiveCell2.Format = ""
        Me.DataGridTextBoxColumnNoActiveCell2.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell2.HeaderText = "        Descripción "
        Me.DataGridTextBoxColumnNoActiveCell2.MappingName = "aDes"
        Me.DataGridTextBoxColumnNoActiveCell2.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell2.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell2.Width = 192
        '
        'Clav
        '
        Me.Clav.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clav.Format = ""
        Me.Clav.FormatInfo = Nothing
        Me.Clav.HeaderText = "Clave"
        Me.Clav.MappingName = "aCve"
        Me.Clav.NullText = ""
        Me.Clav.ReadOnly = True
        Me.Clav.Width = 40
        '
        'Descripcio
        '
        Me.Descripcio.Format = ""
        Me.Descripcio.FormatInfo = Nothing
        Me.Descripcio.HeaderText = "        Descripción "
        Me.Descripcio.MappingName = "aDes"
        Me.Descripcio.NullText = ""
        Me.Descripcio.ReadOnly = True
        Me.Descripcio.Width = 192
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(653, 604)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 155
        Me.PictureBox1.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.ACtualizarToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(898, 44)
        Me.ToolStrip1.TabIndex = 179
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ACtualizarToolStripButton
        '
        Me.ACtualizarToolStripButton.Image = CType(resources.GetObject("ACtualizarToolStripButton.Image"), System.Drawing.Image)
        Me.ACtualizarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ACtualizarToolStripButton.Name = "ACtualizarToolStripButton"
        Me.ACtualizarToolStripButton.Size = New System.Drawing.Size(49, 41)
        Me.ACtualizarToolStripButton.Text = "&Precios"
        Me.ACtualizarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ACtualizarToolStripButton.ToolTipText = "Actualizar precios de venta"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(14, 622)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 180
        Me.PicLogo.TabStop = False
        '
        'frmFac_AltaPrecios2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(898, 666)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.chkPorVta)
        Me.Controls.Add(Me.grdCdx2)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblNomMes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_AltaPrecios2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Alta de Precios"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraInsumo.ResumeLayout(False)
        Me.fraInsumo.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
