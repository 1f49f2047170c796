''' <summary>
''' Public class without any members; creating one stores nothing at all.
''' </summary>
Public Class claseLeerSSkey
End Class
