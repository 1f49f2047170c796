Namespace dllActualizaBDCxc
    ''' <summary>
    ''' Class with no members, placed inside the dllActualizaBDCxc namespace for naming.
    ''' </summary>
    Public Class claActBDCxc
    End Class
End Namespace
