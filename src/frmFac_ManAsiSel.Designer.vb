<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFac_ManAsiSel
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdIns As System.Windows.Forms.DataGridView
    Friend WithEvents grdGpo As System.Windows.Forms.DataGridView
    Friend WithEvents lblTotIns As System.Windows.Forms.Label
    Friend WithEvents lblTotGpo As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdIns = New System.Windows.Forms.DataGridView()
        Me.grdGpo = New System.Windows.Forms.DataGridView()
        Me.lblTotIns = New System.Windows.Forms.Label()
        Me.lblTotGpo = New System.Windows.Forms.Label()
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        Me.GroupBox1.Controls.Add(Me.grdIns)
        Me.GroupBox1.Controls.Add(Me.lblTotIns)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(470, 440)
        Me.GroupBox1.Text = "Insumos"
        Me.GroupBox2.Controls.Add(Me.grdGpo)
        Me.GroupBox2.Controls.Add(Me.lblTotGpo)
        Me.GroupBox2.Location = New System.Drawing.Point(494, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(330, 440)
        Me.GroupBox2.Text = "Selecciones (clic para asignar)"
        For Each grd As System.Windows.Forms.DataGridView In New System.Windows.Forms.DataGridView() {Me.grdIns, Me.grdGpo}
            grd.AllowUserToAddRows = False
            grd.AllowUserToDeleteRows = False
            grd.ReadOnly = True
            grd.MultiSelect = False
            grd.RowHeadersVisible = False
            grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            grd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
            grd.Location = New System.Drawing.Point(8, 20)
        Next
        Me.grdIns.Name = "grdIns"
        Me.grdIns.Size = New System.Drawing.Size(454, 390)
        Me.grdGpo.Name = "grdGpo"
        Me.grdGpo.Size = New System.Drawing.Size(314, 390)
        Me.lblTotIns.AutoSize = True
        Me.lblTotIns.Location = New System.Drawing.Point(8, 416)
        Me.lblTotIns.Name = "lblTotIns"
        Me.lblTotGpo.AutoSize = True
        Me.lblTotGpo.Location = New System.Drawing.Point(8, 416)
        Me.lblTotGpo.Name = "lblTotGpo"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(836, 464)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ManAsiSel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Asignar selecciones a insumos"
        CType(Me.grdIns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
End Class
