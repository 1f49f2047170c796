<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_CatCtaDesMay
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBus As System.Windows.Forms.TextBox
    Friend WithEvents grdCta As System.Windows.Forms.DataGridView
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBus = New System.Windows.Forms.TextBox()
        Me.grdCta = New System.Windows.Forms.DataGridView()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Buscar"
        Me.txtBus.Name = "txtBus"
        Me.txtBus.Location = New System.Drawing.Point(80, 14)
        Me.txtBus.Size = New System.Drawing.Size(300, 20)
        Me.grdCta.Name = "grdCta"
        Me.grdCta.Location = New System.Drawing.Point(12, 44)
        Me.grdCta.Size = New System.Drawing.Size(536, 370)
        Me.grdCta.AllowUserToAddRows = False
        Me.grdCta.AllowUserToDeleteRows = False
        Me.grdCta.ReadOnly = True
        Me.grdCta.MultiSelect = False
        Me.grdCta.RowHeadersVisible = False
        Me.grdCta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCta.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Location = New System.Drawing.Point(376, 424)
        Me.btnAceptar.Size = New System.Drawing.Size(80, 26)
        Me.btnAceptar.Text = "&Aceptar"
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Location = New System.Drawing.Point(468, 424)
        Me.btnCancelar.Size = New System.Drawing.Size(80, 26)
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 460)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBus)
        Me.Controls.Add(Me.grdCta)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_CatCtaDesMay"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Catálogo de cuentas contables"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
