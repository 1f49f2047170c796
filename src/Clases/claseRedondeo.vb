''' <summary>
''' Redondeo comercial: la mitad se redondea hacia arriba (lejos de cero), 2.345 -> 2.35,
''' y no al par como Math.Round por omision.
''' </summary>
Public Class claseRedondeo
    Public Function Redondeo(ByVal decValor As Decimal, ByVal intDecimales As Integer) As Decimal
        Return Math.Round(decValor, intDecimales, MidpointRounding.AwayFromZero)
    End Function
End Class
