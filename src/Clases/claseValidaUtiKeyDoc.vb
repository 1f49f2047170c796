''' <summary>
''' Public class with no fields, properties or methods declared in it.
''' </summary>
Public Class claseValidaUtiKeyDoc
End Class
