Imports System.Reflection

Public Class SharedTests
    <Fact>
    Public Sub PreparaStrQuotesAndGivesNullForBlank()
        ' The input is trimmed, its inner quote doubled and the result wrapped in quotes: " l'eau
        ' " gives 'l''eau', ready to splice into SQL.
        Assert.Equal("'l''eau'", PreparaStr(" l'eau "))
        ' A value that is only whitespace becomes the bare keyword NULL, without quotes.
        Assert.Equal("NULL", PreparaStr("  "))
    End Sub

    <Fact>
    Public Sub ImporteAtextoWritesPesosAndDollars()
        Dim claImpTxt As New claseImporteAtexto
        claImpTxt.Clase_DblImporte = 1234.56
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()
        ' The text opens with "(" and ends with the cents as NN/100, with no closing parenthesis.
        Assert.Equal("(UN MIL DOSCIENTOS TREINTA Y CUATRO PESOS 56/100", claImpTxt.Clase_StrImporte)
        claImpTxt.Clase_DblImporte = 2000121.0
        claImpTxt.Clase_StrMoneda = "D"
        claImpTxt.Clase_ConvierteImporteAtexto()
        ' Two million uses the plural MILLONES, and 121 is written VEINTIUN before the currency
        ' word.
        Assert.Equal("(DOS MILLONES CIENTO VEINTIUN DOLARES 00/100", claImpTxt.Clase_StrImporte)
    End Sub

    <Fact>
    Public Sub RedondeoRoundsHalfAwayFromZero()
        ' 2.345 goes to 2.35 and −2.345 to −2.35, so the midpoint moves away from zero. Decimal's
        ' default banker's rounding would give 2.34.
        Assert.Equal(2.35D, New claseRedondeo().Redondeo(2.345D, 2))
        Assert.Equal(-2.35D, New claseRedondeo().Redondeo(-2.345D, 2))
    End Sub

    Private Shared Function Tecla(ByVal txt As TextBox, ByVal chrTecla As Char) As Boolean
        Dim e As New KeyPressEventArgs(chrTecla)
        ' OnKeyPress is protected, so it is reached by reflection, and the call still dispatches
        ' to a subclass override. Handled = True means the key was refused.
        GetType(TextBox).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(txt, New Object() {e})
        Return e.Handled
    End Function

    <Fact>
    Public Sub NumericBoxesRefuseLetters()
        Dim txtEnt As New ControlTextBoxEntero.clase_TextBoxEntero
        Dim txtDec As New ControlTextBoxDecimal.clase_TextBoxDecimal
        Assert.True(Tecla(txtEnt, "a"c))
        Assert.True(Tecla(txtEnt, "."c))
        Assert.False(Tecla(txtEnt, "7"c))
        Assert.True(Tecla(txtDec, "x"c))
        Assert.False(Tecla(txtDec, "."c))
        ' Backspace (ChrW(8)) must get through, or digits could not be erased.
        Assert.False(Tecla(txtDec, ChrW(8)))
    End Sub

    <Fact>
    Public Sub LicenceTextIsNotDecoded()
        ' The callers do DecryptPassword(line).ToString(): Nothing sends them to their "Acceso no autorizado" Catch.
        Assert.Null(New EncDecMD5().DecryptPassword("3F9A0C7D21E4B8"))
    End Sub
End Class
