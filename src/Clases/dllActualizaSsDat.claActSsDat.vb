Namespace dllActualizaSsDat
    ''' <summary>
    ''' Memberless class, reachable by name only through the dllActualizaSsDat namespace.
    ''' </summary>
    Public Class claActSsDat
    End Class
End Namespace
