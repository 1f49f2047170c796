Namespace dllActualizaBDOpe
    ''' <summary>
    ''' Declares an empty class whose type name sits under dllActualizaBDOpe.
    ''' </summary>
    Public Class claActBDOpe
    End Class
End Namespace
