''' <summary>
''' Declares a memberless public class; an instance carries no data or behavior.
''' </summary>
Public Class claseLicsServidor
End Class
