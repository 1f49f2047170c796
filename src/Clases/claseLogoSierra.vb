''' <summary>
''' Logotipo chico (modLogoChico) e icono de la aplicacion para las formas. clase_ExhibeLogo los carga;
''' lo que no se pueda leer queda en Nothing.
''' </summary>
Public Class claseLogoSierra
    Public clase_picLogo1c As Image
    Public clase_icon As Icon

    Public Sub clase_ExhibeLogo()
        clase_picLogo1c = claseExhibeLogo.Leer_Imagen(modLogoChico)
        Try
            clase_icon = Icon.ExtractAssociatedIcon(Application.ExecutablePath)
        Catch ex As Exception
            clase_icon = Nothing
        End Try
    End Sub
End Class
