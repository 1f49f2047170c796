<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ManEmail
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
    Friend WithEvents txtSvrSmtp As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCveSmtp As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPtoSmtp As System.Windows.Forms.TextBox
    Friend WithEvents chkSegSmtp As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDeEmi As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPswEmi As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAsuEmi As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMsgEmi As System.Windows.Forms.TextBox
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSvrSmtp = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCveSmtp = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPtoSmtp = New System.Windows.Forms.TextBox()
        Me.chkSegSmtp = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDeEmi = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPswEmi = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAsuEmi = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtMsgEmi = New System.Windows.Forms.TextBox()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.ErrorProv.ContainerControl = Me
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Servidor SMTP"
        Me.txtSvrSmtp.Name = "txtSvrSmtp"
        Me.txtSvrSmtp.Location = New System.Drawing.Point(150, 14)
        Me.txtSvrSmtp.Size = New System.Drawing.Size(310, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.AutoSize = True
        Me.Label2.Text = "Clave del servidor"
        Me.txtCveSmtp.Name = "txtCveSmtp"
        Me.txtCveSmtp.Location = New System.Drawing.Point(150, 42)
        Me.txtCveSmtp.Size = New System.Drawing.Size(150, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(12, 73)
        Me.Label3.AutoSize = True
        Me.Label3.Text = "Puerto"
        Me.txtPtoSmtp.Name = "txtPtoSmtp"
        Me.txtPtoSmtp.Location = New System.Drawing.Point(150, 70)
        Me.txtPtoSmtp.Size = New System.Drawing.Size(60, 20)
        Me.chkSegSmtp.Name = "chkSegSmtp"
        Me.chkSegSmtp.Location = New System.Drawing.Point(230, 70)
        Me.chkSegSmtp.Size = New System.Drawing.Size(200, 20)
        Me.chkSegSmtp.Text = "Conexión segura (SSL)"
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(12, 101)
        Me.Label4.AutoSize = True
        Me.Label4.Text = "Correo del emisor"
        Me.txtDeEmi.Name = "txtDeEmi"
        Me.txtDeEmi.Location = New System.Drawing.Point(150, 98)
        Me.txtDeEmi.Size = New System.Drawing.Size(310, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(12, 129)
        Me.Label5.AutoSize = True
        Me.Label5.Text = "Contraseña"
        Me.txtPswEmi.Name = "txtPswEmi"
        Me.txtPswEmi.Location = New System.Drawing.Point(150, 126)
        Me.txtPswEmi.Size = New System.Drawing.Size(200, 20)
        Me.txtPswEmi.UseSystemPasswordChar = True
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(12, 157)
        Me.Label6.AutoSize = True
        Me.Label6.Text = "Asunto"
        Me.txtAsuEmi.Name = "txtAsuEmi"
        Me.txtAsuEmi.Location = New System.Drawing.Point(150, 154)
        Me.txtAsuEmi.Size = New System.Drawing.Size(310, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(12, 185)
        Me.Label7.AutoSize = True
        Me.Label7.Text = "Mensaje"
        Me.txtMsgEmi.Name = "txtMsgEmi"
        Me.txtMsgEmi.Location = New System.Drawing.Point(150, 182)
        Me.txtMsgEmi.Size = New System.Drawing.Size(310, 150)
        Me.txtMsgEmi.Multiline = True
        Me.txtMsgEmi.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Location = New System.Drawing.Point(288, 350)
        Me.btnAceptar.Size = New System.Drawing.Size(80, 26)
        Me.btnAceptar.Text = "&Guardar"
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Location = New System.Drawing.Point(380, 350)
        Me.btnCancelar.Size = New System.Drawing.Size(80, 26)
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 390)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSvrSmtp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCveSmtp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPtoSmtp)
        Me.Controls.Add(Me.chkSegSmtp)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDeEmi)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPswEmi)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtAsuEmi)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtMsgEmi)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ManEmail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Servidor SMTP, emisor y mensaje"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
