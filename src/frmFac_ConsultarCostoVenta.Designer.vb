<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ConsultarCostoVenta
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

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents rbMes As System.Windows.Forms.RadioButton
    Friend WithEvents rbAnu As System.Windows.Forms.RadioButton
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblInvIni As System.Windows.Forms.Label
    Friend WithEvents lblCom As System.Windows.Forms.Label
    Friend WithEvents lblInvFin As System.Windows.Forms.Label
    Friend WithEvents lblTitFac As System.Windows.Forms.Label
    Friend WithEvents lblTitCtoFac As System.Windows.Forms.Label
    Friend WithEvents lblTitCto As System.Windows.Forms.Label
    Friend WithEvents txtInvIni As System.Windows.Forms.TextBox
    Friend WithEvents txtCom As System.Windows.Forms.TextBox
    Friend WithEvents txtInvFin As System.Windows.Forms.TextBox
    Friend WithEvents lblFac As System.Windows.Forms.Label
    Friend WithEvents lblCtoFac As System.Windows.Forms.Label
    Friend WithEvents lblCto As System.Windows.Forms.Label

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.rbMes = New System.Windows.Forms.RadioButton
        Me.rbAnu = New System.Windows.Forms.RadioButton
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker
        Me.lblInvIni = New System.Windows.Forms.Label
        Me.lblCom = New System.Windows.Forms.Label
        Me.lblInvFin = New System.Windows.Forms.Label
        Me.lblTitFac = New System.Windows.Forms.Label
        Me.lblTitCtoFac = New System.Windows.Forms.Label
        Me.lblTitCto = New System.Windows.Forms.Label
        Me.txtInvIni = New System.Windows.Forms.TextBox
        Me.txtCom = New System.Windows.Forms.TextBox
        Me.txtInvFin = New System.Windows.Forms.TextBox
        Me.lblFac = New System.Windows.Forms.Label
        Me.lblCtoFac = New System.Windows.Forms.Label
        Me.lblCto = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImprimirToolStripButton})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        '
        'rbMes
        '
        Me.rbMes.Checked = True
        Me.rbMes.Location = New System.Drawing.Point(16, 36)
        Me.rbMes.Name = "rbMes"
        Me.rbMes.Size = New System.Drawing.Size(80, 20)
        Me.rbMes.TabIndex = 0
        Me.rbMes.Text = "Mensual"
        '
        'rbAnu
        '
        Me.rbAnu.Location = New System.Drawing.Point(100, 36)
        Me.rbAnu.Name = "rbAnu"
        Me.rbAnu.Size = New System.Drawing.Size(80, 20)
        Me.rbAnu.TabIndex = 1
        Me.rbAnu.Text = "Anual"
        '
        'dtpFecha
        '
        Me.dtpFecha.CustomFormat = "MM/yyyy"
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFecha.Location = New System.Drawing.Point(190, 36)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(90, 20)
        Me.dtpFecha.TabIndex = 2
        '
        'lblInvIni, lblCom, lblInvFin, lblTitFac, lblTitCtoFac, lblTitCto
        '
        Me.lblInvIni.Location = New System.Drawing.Point(16, 72)
        Me.lblInvIni.Size = New System.Drawing.Size(150, 20)
        Me.lblInvIni.Text = "Inventario inicial"
        Me.lblCom.Location = New System.Drawing.Point(16, 98)
        Me.lblCom.Size = New System.Drawing.Size(150, 20)
        Me.lblCom.Text = "Compras"
        Me.lblInvFin.Location = New System.Drawing.Point(16, 124)
        Me.lblInvFin.Size = New System.Drawing.Size(150, 20)
        Me.lblInvFin.Text = "Inventario final"
        Me.lblTitCto.Location = New System.Drawing.Point(16, 150)
        Me.lblTitCto.Size = New System.Drawing.Size(150, 20)
        Me.lblTitCto.Text = "Costo de venta"
        Me.lblTitFac.Location = New System.Drawing.Point(16, 176)
        Me.lblTitFac.Size = New System.Drawing.Size(150, 20)
        Me.lblTitFac.Text = "Ventas facturadas"
        Me.lblTitCtoFac.Location = New System.Drawing.Point(16, 202)
        Me.lblTitCtoFac.Size = New System.Drawing.Size(150, 20)
        Me.lblTitCtoFac.Text = "Costo de venta facturado"
        '
        'txtInvIni, txtCom, txtInvFin
        '
        Me.txtInvIni.Location = New System.Drawing.Point(170, 70)
        Me.txtInvIni.Name = "txtInvIni"
        Me.txtInvIni.Size = New System.Drawing.Size(110, 20)
        Me.txtInvIni.TabIndex = 3
        Me.txtInvIni.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCom.Location = New System.Drawing.Point(170, 96)
        Me.txtCom.Name = "txtCom"
        Me.txtCom.Size = New System.Drawing.Size(110, 20)
        Me.txtCom.TabIndex = 4
        Me.txtCom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtInvFin.Location = New System.Drawing.Point(170, 122)
        Me.txtInvFin.Name = "txtInvFin"
        Me.txtInvFin.Size = New System.Drawing.Size(110, 20)
        Me.txtInvFin.TabIndex = 5
        Me.txtInvFin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCto, lblFac, lblCtoFac
        '
        Me.lblCto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCto.Location = New System.Drawing.Point(170, 148)
        Me.lblCto.Name = "lblCto"
        Me.lblCto.Size = New System.Drawing.Size(200, 20)
        Me.lblFac.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFac.Location = New System.Drawing.Point(170, 174)
        Me.lblFac.Name = "lblFac"
        Me.lblFac.Size = New System.Drawing.Size(200, 20)
        Me.lblCtoFac.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCtoFac.Location = New System.Drawing.Point(170, 200)
        Me.lblCtoFac.Name = "lblCtoFac"
        Me.lblCtoFac.Size = New System.Drawing.Size(200, 20)
        '
        'frmFac_ConsultarCostoVenta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 240)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.rbMes, Me.rbAnu, Me.dtpFecha, Me.lblInvIni, Me.lblCom, Me.lblInvFin, Me.lblTitCto, Me.lblTitFac, Me.lblTitCtoFac, Me.txtInvIni, Me.txtCom, Me.txtInvFin, Me.lblCto, Me.lblFac, Me.lblCtoFac})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ConsultarCostoVenta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Costo de ventas"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
