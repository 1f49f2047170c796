<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_CerrarSesion
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblMensaje As System.Windows.Forms.Label
    Friend WithEvents btnSi As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMensaje = New System.Windows.Forms.Label
        Me.btnSi = New System.Windows.Forms.Button
        Me.btnNo = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblMensaje
        '
        Me.lblMensaje.Location = New System.Drawing.Point(12, 12)
        Me.lblMensaje.Name = "lblMensaje"
        Me.lblMensaje.Size = New System.Drawing.Size(272, 32)
        Me.lblMensaje.TabIndex = 0
        Me.lblMensaje.Text = "¿Cerrar la sesión del usuario?  La próxima entrada pedirá usuario y contraseña."
        '
        'btnSi
        '
        Me.btnSi.Location = New System.Drawing.Point(96, 52)
        Me.btnSi.Name = "btnSi"
        Me.btnSi.Size = New System.Drawing.Size(88, 26)
        Me.btnSi.TabIndex = 1
        Me.btnSi.Text = "&Sí"
        '
        'btnNo
        '
        Me.btnNo.Location = New System.Drawing.Point(192, 52)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(88, 26)
        Me.btnNo.TabIndex = 2
        Me.btnNo.Text = "&No"
        '
        'frmFac_CerrarSesion
        '
        Me.AcceptButton = Me.btnNo
        Me.CancelButton = Me.btnNo
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 90)
        Me.Controls.Add(Me.lblMensaje)
        Me.Controls.Add(Me.btnSi)
        Me.Controls.Add(Me.btnNo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_CerrarSesion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cerrar sesión"
        Me.ResumeLayout(False)

    End Sub

End Class
