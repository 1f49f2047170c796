Imports System.Data.SqlClient

''' <summary>
''' Acceso al sistema: la clave y la contraseña se comparan con el usuario de BDSeg..SegUsuarios.
''' </summary>
Public Class frmFac_Acceso

    ''' <summary>
    ''' The connection is reused across login attempts; Leer_Usuario sets its connection string
    ''' before each Open and closes it in its Finally block, so a second attempt can open it again.
    ''' </summary>
    Private cnnBDSEG As New SqlClient.SqlConnection
    ''' <summary>
    ''' Leer_Usuario replaces this command on each attempt, and its Finally block disposes whichever
    ''' command is current.
    ''' </summary>
    Private cmdUsu As New SqlClient.SqlCommand
    Private darUsu As SqlClient.SqlDataReader
    Private strUsu As String

    Private Sub frmFac_Acceso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starting from False means that closing the window any way other than a successful
        ' Aceptar leaves access denied.
        modAccesoAutorizado = False
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Leer_Usuario()
        ' Leer_Usuario sets modAccesoAutorizado. The form closes only when it is True; otherwise
        ' the user stays here and can retry.
        If modAccesoAutorizado Then
            Me.Close()
        Else
            Beep()
            MessageBox.Show("Usuario o contraseña inválidos.", "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' After a failed attempt the password is cleared but the typed key is kept.
            txtPassword.Text = ""
            txtClave.Focus()
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        modAccesoAutorizado = False
        Me.Close()
    End Sub

    Private Sub Leer_Usuario()
        ' This is reset on every attempt, so a failed attempt or an exception never leaves an
        ' earlier True in place.
        modAccesoAutorizado = False
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strUsu = "SELECT SegUsuarios_Nombre, SegUsuarios_Password FROM SegUsuarios WHERE SegUsuarios_Clave = @Clave"
            cmdUsu = New SqlClient.SqlCommand(strUsu, cnnBDSEG)
            ' The key is trimmed before the lookup. The typed password is compared untrimmed
            ' against the trimmed stored one, so leading or trailing spaces in the typed password
            ' make it fail.
            cmdUsu.Parameters.AddWithValue("@Clave", txtClave.Text.Trim)
            darUsu = cmdUsu.ExecuteReader
            ' La contraseña se compara aquí y no en el WHERE, para distinguir mayúsculas y minúsculas.
            If darUsu.Read AndAlso darUsu.GetString(1).Trim = txtPassword.Text Then
                ' The login key and name are written to both pairs of globals, the ...Acceso pair
                ' and the plain pair, with the same values.
                modClaveUsuarioAcceso = txtClave.Text.Trim
                modNombreUsuarioAcceso = darUsu.GetString(0).Trim
                modClaveUsuario = modClaveUsuarioAcceso
                modNombreUsuario = modNombreUsuarioAcceso
                modAccesoAutorizado = True
            End If
            darUsu.Close()
        Catch ex As Exception
            ' On any database error the message is shown and modAccesoAutorizado stays False, so
            ' btnAceptar_Click then also reports invalid credentials.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdUsu.Dispose()
            cnnBDSEG.Close()
        End Try
    End Sub

End Class
