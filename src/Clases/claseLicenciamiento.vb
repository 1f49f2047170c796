''' <summary>
''' Servidor SQL, su clave de acceso y el servidor de licencias, tomados de My.Settings.
''' </summary>
Public Class claseLicenciamiento
    Public Sub Leer_servidor()
        modSvrSql = My.Settings.ServidorSql
        modPswSql = My.Settings.ClaveAccesoSql
        mSvr = My.Settings.ServidorLicencias
    End Sub
End Class
