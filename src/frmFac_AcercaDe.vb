''' <summary>
''' Fills its labels on load with the assembly version, the license key held in modClaveLicencia and
''' the company name, and closes when Aceptar is pressed.
''' </summary>
Public Class frmFac_AcercaDe

    Private Sub frmFac_AcercaDe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersion.Text = "Versión " & My.Application.Info.Version.ToString
        lblLicencia.Text = "Licencia: " & modClaveLicencia
        lblEmpresa.Text = modNombreEmpresa
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub

End Class
