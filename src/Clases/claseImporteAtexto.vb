''' <summary>
''' Importe con letra para la factura impresa. Con Clase_DblImporte y Clase_StrMoneda ("P" pesos,
''' "D" dolares), Clase_ConvierteImporteAtexto deja en Clase_StrImporte el texto que abre el
''' parentesis, p.ej. 1234.56 "P" -> "(UN MIL DOSCIENTOS TREINTA Y CUATRO PESOS 56/100"; quien
''' llama agrega " M.N.)" o " DLLS)".
''' </summary>
Public Class claseImporteAtexto
    ''' <summary>
    ''' Amount in currency units; it is rounded to cents before any digit is read, so 0.005 counts
    ''' as one cent.
    ''' </summary>
    Public Clase_DblImporte As Double
    ''' <summary>
    ''' Only "D" selects dollars; any other value, Nothing included, produces pesos.
    ''' </summary>
    Public Clase_StrMoneda As String
    Public Clase_StrImporte As String

    ''' <summary>
    ''' Indexed directly by 0 to 29, so every value below 30 is a single word; slot 0 is empty so
    ''' round hundreds add nothing, and "UN" reads right before MIL, MILLON and the currency name.
    ''' </summary>
    Private ReadOnly strUnidades() As String = {"", "UN", "DOS", "TRES", "CUATRO", "CINCO", "SEIS", "SIETE", "OCHO", "NUEVE", "DIEZ", _
        "ONCE", "DOCE", "TRECE", "CATORCE", "QUINCE", "DIECISEIS", "DIECISIETE", "DIECIOCHO", "DIECINUEVE", "VEINTE", _
        "VEINTIUN", "VEINTIDOS", "VEINTITRES", "VEINTICUATRO", "VEINTICINCO", "VEINTISEIS", "VEINTISIETE", "VEINTIOCHO", "VEINTINUEVE"}
    ''' <summary>
    ''' Indexed by the tens digit 3 to 9; slots 0 to 2 stay empty because values under 30 come from
    ''' strUnidades.
    ''' </summary>
    Private ReadOnly strDecenas() As String = {"", "", "", "TREINTA", "CUARENTA", "CINCUENTA", "SESENTA", "SETENTA", "OCHENTA", "NOVENTA"}
    Private ReadOnly strCentenas() As String = {"", "CIENTO", "DOSCIENTOS", "TRESCIENTOS", "CUATROCIENTOS", "QUINIENTOS", "SEISCIENTOS", "SETECIENTOS", "OCHOCIENTOS", "NOVECIENTOS"}

    Public Sub Clase_ConvierteImporteAtexto()
        ' Decimal keeps the cents exact and rounds halves away from zero: 0.125 gives 0.13, where
        ' rounding to even would give 0.12.
        Dim decImp As Decimal = Math.Round(CDec(Clase_DblImporte), 2, MidpointRounding.AwayFromZero)
        Dim lngEnt As Long = CLng(Math.Truncate(decImp))
        ' For 1234.56, lngEnt is 1234 and intCen is 56; 7 cents later prints as 07.
        Dim intCen As Integer = CInt((decImp - lngEnt) * 100)
        Dim strLetra As String
        Dim strMon As String

        If lngEnt = 0 Then
            strLetra = "CERO"
        Else
            strLetra = Millones(lngEnt)
        End If
        If Clase_StrMoneda = "D" Then
            strMon = If(lngEnt = 1, "DOLAR", "DOLARES")
        Else
            strMon = If(lngEnt = 1, "PESO", "PESOS")
        End If
        ' Millones exactos: "UN MILLON DE PESOS"
        If lngEnt >= 1000000 And lngEnt Mod 1000000 = 0 Then strMon = "DE " & strMon
        Clase_StrImporte = "(" & strLetra & " " & strMon & " " & Format(intCen, "00") & "/100"
    End Sub

    Private Function Millones(ByVal lngNum As Long) As String
        Dim lngMil As Long = lngNum \ 1000000
        Dim strTxt As String = ""
        If lngMil > 0 Then
            ' Counts above one million go through Miles, so 2500000 builds "DOS MILLONES" and then
            ' "QUINIENTOS MIL".
            strTxt = If(lngMil = 1, "UN MILLON", Miles(lngMil) & " MILLONES")
        End If
        ' Trim drops the joining space when either part is empty, so exactly 1000000 gives "UN
        ' MILLON".
        Return (strTxt & " " & Miles(lngNum Mod 1000000)).Trim
    End Function

    Private Function Miles(ByVal lngNum As Long) As String
        Dim strTxt As String = ""
        ' For 1234, Centenas(1) gives "UN" plus " MIL", then Centenas(234) completes "UN MIL
        ' DOSCIENTOS TREINTA Y CUATRO".
        If lngNum \ 1000 > 0 Then strTxt = Centenas(CInt(lngNum \ 1000)) & " MIL"
        Return (strTxt & " " & Centenas(CInt(lngNum Mod 1000))).Trim
    End Function

    Private Function Centenas(ByVal intNum As Integer) As String
        Dim intDec As Integer = intNum Mod 100
        Dim strTxt As String
        ' Only exactly 100 is CIEN; 100000 arrives here as 100 and reads "CIEN MIL", while 101
        ' becomes "CIENTO UN".
        If intNum = 100 Then Return "CIEN"
        strTxt = strCentenas(intNum \ 100)
        ' Values below 30 need one lookup; 34 splits into strDecenas(3) "TREINTA" plus " Y
        ' CUATRO", and 40 gets no Y part.
        If intDec < 30 Then
            strTxt = strTxt & " " & strUnidades(intDec)
        Else
            strTxt = strTxt & " " & strDecenas(intDec \ 10)
            If intDec Mod 10 > 0 Then strTxt = strTxt & " Y " & strUnidades(intDec Mod 10)
        End If
        Return strTxt.Trim
    End Function
End Class
