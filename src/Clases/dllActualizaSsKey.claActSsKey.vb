Namespace dllActualizaSsKey
    ''' <summary>
    ''' Declares an empty class that is qualified by the dllActualizaSsKey namespace.
    ''' </summary>
    Public Class claActSsKey
    End Class
End Namespace
