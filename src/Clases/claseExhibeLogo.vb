''' <summary>
''' Logotipo del sistema para las formas: clase_ExhibeLogo lee la imagen de modLogoSierra y la deja en
''' clase_imgLogo; si el archivo no se puede leer, clase_imgLogo queda en Nothing.
''' </summary>
Public Class claseExhibeLogo
    Public clase_imgLogo As Image

    Public Sub clase_ExhibeLogo()
        clase_imgLogo = Leer_Imagen(modLogoSierra)
    End Sub

    ''' <summary>Lee la imagen a memoria para no dejar el archivo bloqueado; Nothing si no se puede leer.</summary>
    Friend Shared Function Leer_Imagen(ByVal strArchivo As String) As Image
        Try
            Return Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(strArchivo)))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class
