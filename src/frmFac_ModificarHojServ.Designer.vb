<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ModificarHojServ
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
    Friend WithEvents txtFac As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCli As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblFec As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtHoj As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOrd As System.Windows.Forms.TextBox
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFac = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCli = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblFec = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtHoj = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtOrd = New System.Windows.Forms.TextBox()
        Me.btnGrabar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.ErrorProv.ContainerControl = Me
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Factura"
        Me.txtFac.Name = "txtFac"
        Me.txtFac.Location = New System.Drawing.Point(150, 14)
        Me.txtFac.Size = New System.Drawing.Size(100, 20)
        Me.txtFac.MaxLength = 10
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.AutoSize = True
        Me.Label2.Text = "Cliente"
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Location = New System.Drawing.Point(150, 45)
        Me.lblCli.AutoSize = True
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(12, 73)
        Me.Label3.AutoSize = True
        Me.Label3.Text = "Fecha"
        Me.lblFec.Name = "lblFec"
        Me.lblFec.Location = New System.Drawing.Point(150, 73)
        Me.lblFec.AutoSize = True
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(12, 101)
        Me.Label4.AutoSize = True
        Me.Label4.Text = "Hoja de servicio"
        Me.txtHoj.Name = "txtHoj"
        Me.txtHoj.Location = New System.Drawing.Point(150, 98)
        Me.txtHoj.Size = New System.Drawing.Size(200, 20)
        Me.txtHoj.MaxLength = 30
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(12, 129)
        Me.Label5.AutoSize = True
        Me.Label5.Text = "Orden de compra"
        Me.txtOrd.Name = "txtOrd"
        Me.txtOrd.Location = New System.Drawing.Point(150, 126)
        Me.txtOrd.Size = New System.Drawing.Size(200, 20)
        Me.txtOrd.MaxLength = 30
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Location = New System.Drawing.Point(238, 190)
        Me.btnGrabar.Size = New System.Drawing.Size(80, 26)
        Me.btnGrabar.Text = "&Guardar"
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Location = New System.Drawing.Point(330, 190)
        Me.btnCancelar.Size = New System.Drawing.Size(80, 26)
        Me.btnCancelar.Text = "&Cerrar"
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 230)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFac)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblCli)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblFec)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtHoj)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtOrd)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ModificarHojServ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modificar hoja de servicio y orden de compra"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
