Namespace dllInstServSierra
    ''' <summary>
    ''' Class with no members, placed in the dllInstServSierra namespace for naming.
    ''' </summary>
    Public Class claInstServSierra
    End Class
End Namespace
