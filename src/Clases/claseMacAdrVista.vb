''' <summary>
''' Segunda lectura de direcciones MAC (Windows Vista en adelante): todas las interfaces, activas o no.
''' </summary>
Public Class claseMacAdrVista
    Inherits claseMacAdr

    Public Sub Licencia_MacAdrVista()
        Llenar_MacAdr(False)
    End Sub
End Class
