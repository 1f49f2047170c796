<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ManInformacion
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents txtInf As System.Windows.Forms.TextBox
    Friend WithEvents btnCerrar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtInf = New System.Windows.Forms.TextBox()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.txtInf.Name = "txtInf"
        Me.txtInf.Location = New System.Drawing.Point(12, 12)
        Me.txtInf.Size = New System.Drawing.Size(496, 270)
        Me.txtInf.Multiline = True
        Me.txtInf.ReadOnly = True
        Me.txtInf.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Location = New System.Drawing.Point(428, 292)
        Me.btnCerrar.Size = New System.Drawing.Size(80, 26)
        Me.btnCerrar.Text = "&Cerrar"
        Me.btnCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 330)
        Me.Controls.Add(Me.txtInf)
        Me.Controls.Add(Me.btnCerrar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ManInformacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cierre anual: información"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
