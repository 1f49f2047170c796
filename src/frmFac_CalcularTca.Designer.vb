<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_CalcularTca
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtImpPes As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtImpDls As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTca As System.Windows.Forms.Label
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtImpPes = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtImpDls = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTca = New System.Windows.Forms.Label()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.ErrorProv.ContainerControl = Me
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Importe en pesos"
        Me.txtImpPes.Name = "txtImpPes"
        Me.txtImpPes.Location = New System.Drawing.Point(150, 14)
        Me.txtImpPes.Size = New System.Drawing.Size(130, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.AutoSize = True
        Me.Label2.Text = "Importe en dólares"
        Me.txtImpDls.Name = "txtImpDls"
        Me.txtImpDls.Location = New System.Drawing.Point(150, 42)
        Me.txtImpDls.Size = New System.Drawing.Size(130, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(12, 73)
        Me.Label3.AutoSize = True
        Me.Label3.Text = "Tipo de cambio"
        Me.lblTca.Name = "lblTca"
        Me.lblTca.Location = New System.Drawing.Point(150, 73)
        Me.lblTca.AutoSize = True
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Location = New System.Drawing.Point(108, 118)
        Me.btnAceptar.Size = New System.Drawing.Size(80, 26)
        Me.btnAceptar.Text = "&Aceptar"
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Location = New System.Drawing.Point(200, 118)
        Me.btnCancelar.Size = New System.Drawing.Size(80, 26)
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtImpPes)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtImpDls)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblTca)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_CalcularTca"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calcular tipo de cambio"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
