''' <summary>
''' Declares a public class with no members; instances hold no state.
''' </summary>
Public Class claseLeerLicMacAdr
End Class
