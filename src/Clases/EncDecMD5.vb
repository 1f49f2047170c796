''' <summary>
''' Los archivos de licencia (SS000000.key, SS*.key, ss.dat) son texto oculto del programa y aqui no se
''' descifran: DecryptPassword devuelve Nothing, con lo que quien llama cae en su propio
''' "Acceso no autorizado" (su Catch).
''' </summary>
Public Class EncDecMD5
    Public Function DecryptPassword(ByVal strTexto As String) As String
        Return Nothing
    End Function
End Class
