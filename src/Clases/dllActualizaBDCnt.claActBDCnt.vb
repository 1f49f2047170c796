Namespace dllActualizaBDCnt
    ''' <summary>
    ''' Memberless class; its full type name is qualified by the dllActualizaBDCnt namespace.
    ''' </summary>
    Public Class claActBDCnt
    End Class
End Namespace
