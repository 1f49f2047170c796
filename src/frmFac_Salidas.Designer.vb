<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_Salidas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_Salidas))
        Me.fraSalidas = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.dtpFecSal2 = New System.Windows.Forms.DateTimePicker
        Me.dtpFecSal1 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblDocs = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.GenerarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.fraSalidas.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraSalidas
        '
        Me.fraSalidas.Controls.Add(Me.Label20)
        Me.fraSalidas.Controls.Add(Me.Label19)
        Me.fraSalidas.Controls.Add(Me.dtpFecSal2)
        Me.fraSalidas.Controls.Add(Me.dtpFecSal1)
        Me.fraSalidas.Location = New System.Drawing.Point(13, 63)
        Me.fraSalidas.Name = "fraSalidas"
        Me.fraSalidas.Size = New System.Drawing.Size(187, 51)
        Me.fraSalidas.TabIndex = 159
        Me.fraSalidas.TabStop = False
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(93, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(88, 16)
        Me.Label20.TabIndex = 100
        Me.Label20.Text = "Fecha A"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(5, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 16)
        Me.Label19.TabIndex = 99
        Me.Label19.Text = "Fecha De"
        '
        'dtpFecSal2
        '
        Me.dtpFecSal2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFecSal2.Location = New System.Drawing.Point(93, 24)
        Me.dtpFecSal2.Name = "dtpFecSal2"
        Me.dtpFecSal2.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecSal2.TabIndex = 4
        '
        'dtpFecSal1
        '
        Me.dtpFecSal1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFecSal1.Location = New System.Drawing.Point(5, 24)
        Me.dtpFecSal1.Name = "dtpFecSal1"
        Me.dtpFecSal1.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecSal1.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(199, 13)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Generar factura de remisiones con fecha"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "UPDATE.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Update.png")
        '
        'lblDocs
        '
        Me.lblDocs.AutoSize = True
        Me.lblDocs.Location = New System.Drawing.Point(18, 117)
        Me.lblDocs.Name = "lblDocs"
        Me.lblDocs.Size = New System.Drawing.Size(86, 13)
        Me.lblDocs.TabIndex = 162
        Me.lblDocs.Text = "999 documentos"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(18, 157)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 250
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.GenerarToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(219, 44)
        Me.ToolStrip1.TabIndex = 251
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'GenerarToolStripButton1
        '
        Me.GenerarToolStripButton1.Image = CType(resources.GetObject("GenerarToolStripButton1.Image"), System.Drawing.Image)
        Me.GenerarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GenerarToolStripButton1.Name = "GenerarToolStripButton1"
        Me.GenerarToolStripButton1.Size = New System.Drawing.Size(43, 41)
        Me.GenerarToolStripButton1.Text = "&Iniciar"
        Me.GenerarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GenerarToolStripButton1.ToolTipText = "Generar facturas"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'frmFac_Salidas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(219, 192)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblDocs)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.fraSalidas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_Salidas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Generar factura de remisiones"
        Me.fraSalidas.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fraSalidas As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents dtpFecSal2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFecSal1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblDocs As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GenerarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
End Class
