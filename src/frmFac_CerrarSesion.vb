''' <summary>
''' Se pregunta al cerrar el menú: mCerSes = 1 cierra la sesión (se borra User.dat), 0 la conserva.
''' </summary>
Public Class frmFac_CerrarSesion

    Private Sub frmFac_CerrarSesion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mCerSes = 0
    End Sub

    Private Sub btnSi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSi.Click
        mCerSes = 1
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        mCerSes = 0
        Me.Close()
    End Sub

End Class
