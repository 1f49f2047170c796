''' <summary>
''' Declares a public class with an empty body and no members.
''' </summary>
Public Class claseValidarFormatoFecha
End Class
