''' <summary>
''' Memberless public class; an instance provides only the behavior of Object.
''' </summary>
Public Class claseVersionAutorizada
End Class
