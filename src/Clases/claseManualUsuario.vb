''' <summary>
''' Abre el manual en PDF (modManualSis) de la carpeta modPathMan del servidor de documentacion
''' (mstrUrl) con el programa que el sistema tenga para el.
''' </summary>
Public Class claseManualUsuario
    Public Sub Proc_ManualUsuario()
        Process.Start(mstrUrl & modPathMan & modManualSis)
    End Sub
End Class
