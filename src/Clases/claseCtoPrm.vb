''' <summary>
''' Declares a public class with no members; an instance offers only what Object provides.
''' </summary>
Public Class claseCtoPrm
End Class
