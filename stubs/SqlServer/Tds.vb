' Stand-in for SQL Server (part of stubs/SqlServer): the TDS 7.4 wire format that System.Data.SqlClient
' speaks. Reads request messages (PRELOGIN, LOGIN7, SQL batch, RPC, ATTENTION) and writes the tokens of
' a reply (LOGINACK, ENVCHANGE, COLMETADATA, ROW, DONE..., ERROR).
Imports System.Net.Sockets

Public Enum TdsTipo
    Int = 1 : Bit : Dec : Money : Flt : Str : Fecha : Bin
End Enum

Public Class TdsColumna
    Public Nombre As String
    Public Tipo As TdsTipo
    Public Largo As Integer      ' bytes for Int/Flt, chars for Str (-1: max)
    Public Precision As Byte = 18
    Public Escala As Byte
    Public Relleno As Boolean    ' char(n): padded with spaces to n
End Class

Public Class TdsParametro
    Public Nombre As String
    Public Valor As Object       ' Long, Double, String, DateTime, Byte() or DBNull
    Public EsTexto As Boolean
    Public Tipo As String        ' declared T-SQL type of a procedure's parameter or local variable
End Class

Public Class Tds
    Private ReadOnly red As NetworkStream
    Private ReadOnly sal As New MemoryStream
    Public Shared ReadOnly Colacion As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Sub New(s As NetworkStream)
        red = s
    End Sub

    ' One whole message (all packets up to EOM): returns the packet type, Nothing when the client left.
    Public Function Leer(ByRef datos As Byte()) As Integer
        Dim ms As New MemoryStream, tipo As Integer = -1, cab(7) As Byte
        Do
            If Not LeerTodo(cab, 8) Then Return -1
            tipo = cab(0)
            Dim largo = (CInt(cab(2)) << 8 Or cab(3)) - 8
            Dim buf(largo - 1) As Byte
            If largo > 0 AndAlso Not LeerTodo(buf, largo) Then Return -1
            ms.Write(buf, 0, largo)
        Loop Until (cab(1) And 1) = 1
        datos = ms.ToArray()
        Return tipo
    End Function

    Private Function LeerTodo(buf As Byte(), n As Integer) As Boolean
        Dim i = 0
        While i < n
            Dim r = red.Read(buf, i, n - i)
            If r <= 0 Then Return False
            i += r
        End While
        Return True
    End Function

    ' Sends what was written as packets of type 4 (tabular result).
    Public Sub Enviar()
        Dim todo = sal.ToArray(), pos = 0, id As Byte = 1, paquetes As New MemoryStream
        sal.SetLength(0)
        Do
            Dim n = Math.Min(4088, todo.Length - pos)
            ' Every reply goes out as packets of at most 4088 data bytes plus the 8-byte header,
            ' with the SPID and window bytes left at zero. This ignores any packet size the client
            ' asked for at login, and SQL Server would put the session's SPID in those header
            ' bytes.
            paquetes.Write({4, CByte(If(pos + n >= todo.Length, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, 0, id, 0}, 0, 8)
            paquetes.Write(todo, pos, n)
            pos += n : id = CByte((id + 1) And 255)
        Loop While pos < todo.Length
        red.Write(paquetes.GetBuffer(), 0, CInt(paquetes.Length))
    End Sub

    Public Sub B(ParamArray v As Byte())
        sal.Write(v, 0, v.Length)
    End Sub
    Public Sub U16(v As Integer)
        B(CByte(v And 255), CByte((v >> 8) And 255))
    End Sub
    Public Sub I32(v As Integer)
        B(BitConverter.GetBytes(v))
    End Sub
    Public Sub I64(v As Long)
        B(BitConverter.GetBytes(v))
    End Sub
    Public Sub BVarChar(s As String)
        B(CByte(s.Length)) : B(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarChar(s As String)
        U16(s.Length) : B(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub Prelogin()
        ' VERSION (6 bytes), ENCRYPTION = NOT_SUP, INSTOPT, THREADID, MARS off.
        B(0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 4, 4, 0, 38, 0, 1, &HFF)
        B(9, 0, &H13, &H88, 0, 0, 2, 0, 0, 0, 0, 0, 0)
        Enviar()
    End Sub

    Public Sub EnvCambio(tipo As Byte, nuevo As String, viejo As String)
        B(&HE3) : U16(3 + 2 * (nuevo.Length + viejo.Length)) : B(tipo) : BVarChar(nuevo) : BVarChar(viejo)
    End Sub

    Public Sub LoginAck()
        B(&HE3) : U16(8) : B(7, 5) : B(Colacion) : B(0)
        Dim nombre = "Microsoft SQL Server"
        B(&HAD) : U16(1 + 4 + 1 + 2 * nombre.Length + 4) : B(1, &H74, 0, 0, 4) : BVarChar(nombre) : B(9, 0, &H13, &H88)
    End Sub

    ' Status: 1 more, 2 error, &H10 count, &H20 attention. Token FD (DONE), FE (DONEPROC), FF (DONEINPROC).
    Public Sub Done(token As Byte, estado As Integer, cmd As Integer, filas As Long)
        B(token) : U16(estado) : U16(cmd) : I64(filas)
    End Sub

    Public Sub ErrorSql(numero As Integer, clase As Byte, texto As String)
        Dim srv = "LORVATO"
        B(&HAA) : U16(4 + 1 + 1 + 2 + 2 * texto.Length + 1 + 2 * srv.Length + 1 + 4)
        ' The state is always 1, the procedure name is empty and the line number is always 1. SQL
        ' Server reports the real state, procedure and line of each error.
        I32(numero) : B(1, clase) : UsVarChar(texto) : BVarChar(srv) : B(0) : I32(1)
    End Sub

    Public Sub Metadatos(cols As List(Of TdsColumna))
        B(&H81) : U16(cols.Count)
        For Each c In cols
            I32(0) : U16(9)   ' nullable, updatable unknown
            Select Case c.Tipo
                Case TdsTipo.Int : B(&H26, CByte(c.Largo))
                Case TdsTipo.Bit : B(&H68, 1)
                ' The decimal length is always 17 here. SQL Server sends 5, 9, 13 or 17 bytes
                ' depending on the column's precision.
                Case TdsTipo.Dec : B(&H6A, 17, c.Precision, c.Escala)
                Case TdsTipo.Money : B(&H6E, 8)
                Case TdsTipo.Flt : B(&H6D, CByte(c.Largo))
                Case TdsTipo.Fecha : B(&H6F, 8)
                Case TdsTipo.Str : B(&HE7) : U16(If(c.Largo < 0 OrElse c.Largo > 4000, &HFFFF, Math.Max(2, c.Largo * 2))) : B(Colacion)
                Case TdsTipo.Bin : B(&HA5) : U16(&HFFFF)
            End Select
            BVarChar(c.Nombre)
        Next
    End Sub

    Public Sub Fila(cols As List(Of TdsColumna), valores As Object())
        B(&HD1)
        For i = 0 To cols.Count - 1
            Dim c = cols(i), v = valores(i)
            Dim plp = (c.Tipo = TdsTipo.Str AndAlso (c.Largo < 0 OrElse c.Largo > 4000)) OrElse c.Tipo = TdsTipo.Bin
            If v Is Nothing OrElse v Is DBNull.Value Then
                If plp Then
                    I64(-1)
                ElseIf c.Tipo = TdsTipo.Str Then
                    U16(&HFFFF)
                Else
                    B(0)
                End If
                Continue For
            End If
            Select Case c.Tipo
                Case TdsTipo.Int
                    B(CByte(c.Largo)) : B(BitConverter.GetBytes(CLng(v)), 0, c.Largo)
                Case TdsTipo.Bit : B(1, CByte(If(CBool(v), 1, 0)))
                Case TdsTipo.Flt
                    If c.Largo = 4 Then B(4) : B(BitConverter.GetBytes(CSng(v))) Else B(8) : B(BitConverter.GetBytes(CDbl(v)))
                Case TdsTipo.Money
                    Dim m = CLng(Math.Round(CDec(v) * 10000D))
                    B(8) : I32(CInt(m >> 32)) : B(BitConverter.GetBytes(CUInt(m And &HFFFFFFFFL)))
                Case TdsTipo.Dec
                    Dim d = Decimal.Truncate(Math.Round(CDec(v), c.Escala) * CDec(Math.Pow(10, c.Escala)))
                    Dim bits = Decimal.GetBits(d)
                    B(17, CByte(If(d < 0, 0, 1))) : I32(bits(0)) : I32(bits(1)) : I32(bits(2)) : I32(0)
                Case TdsTipo.Fecha
                    Dim f = CDate(v), dias = CInt((f.Date - New DateTime(1900, 1, 1)).TotalDays)
                    B(8) : I32(dias) : I32(CInt(Math.Round((f - f.Date).TotalMilliseconds * 0.3)))
                Case TdsTipo.Str, TdsTipo.Bin
                    Dim bytes = If(TypeOf v Is Byte(), DirectCast(v, Byte()), Encoding.Unicode.GetBytes(v.ToString()))
                    If plp Then
                        I64(bytes.Length)
                        If bytes.Length > 0 Then I32(bytes.Length) : B(bytes)
                        I32(0)
                    Else
                        U16(bytes.Length) : B(bytes)
                    End If
            End Select
        Next
    End Sub

    Private Sub B(v As Byte(), ini As Integer, n As Integer)
        sal.Write(v, ini, n)
    End Sub
End Class

' Reads the values of an RPC request (sp_executesql): ALL_HEADERS, procedure, then the parameters.
Public Class TdsLector
    Private ReadOnly d As Byte()
    Private p As Integer

    Public Sub New(datos As Byte())
        d = datos
    End Sub

    Public Function Fin() As Boolean
        Return p >= d.Length OrElse d(p) = &H80 OrElse d(p) = &HFF
    End Function
    Public Function U8() As Integer
        p += 1 : Return d(p - 1)
    End Function
    Public Function U16() As Integer
        p += 2 : Return d(p - 2) Or (CInt(d(p - 1)) << 8)
    End Function
    Public Function I32() As Integer
        p += 4 : Return BitConverter.ToInt32(d, p - 4)
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(d, p, r, 0, n) : p += n
        Return r
    End Function
    Public Function Texto(chars As Integer) As String
        p += chars * 2 : Return Encoding.Unicode.GetString(d, p - chars * 2, chars * 2)
    End Function
    Public Sub SaltarCabeceras()
        If d.Length >= 4 AndAlso BitConverter.ToInt32(d, 0) < d.Length Then p = BitConverter.ToInt32(d, 0)
    End Sub
    Public Function Resto() As String
        Return Texto((d.Length - p) \ 2)
    End Function

    ' Returns Nothing for a procedure id, else its name; id in idProc.
    Public Function Procedimiento(ByRef idProc As Integer) As String
        Dim n = U16()
        If n = &HFFFF Then idProc = U16() : U16() : Return Nothing
        Dim nombre = Texto(n)
        U16()
        Return nombre
    End Function

    Public Function Parametro() As TdsParametro
        Dim r As New TdsParametro With {.Nombre = Texto(U8())}
        U8()
        Dim tipo = U8(), largo As Integer, escala As Integer
        Select Case tipo
            Case &H26, &H68, &H6E, &H6D, &H6F, &H24 : largo = U8()
            Case &H6A, &H6C : U8() : U8() : escala = U8()
            Case &H2A, &H29, &H2B : escala = U8()
            ' The five collation bytes of a character parameter are read and thrown away. SQL
            ' Server uses them to decide how to decode the text.
            Case &HE7, &HEF, &HA7, &HAF : largo = U16() : Bytes(5) : r.EsTexto = True
            Case &HA5, &HAD : largo = U16()
            Case &H63, &H23 : I32() : Bytes(5) : r.EsTexto = True
            Case &H22 : I32()
            Case &H28
            Case Else : Throw New NotSupportedException("tipo TDS " & tipo)
        End Select
        r.Valor = Valor(tipo, largo, escala)
        Return r
    End Function

    Private Function Valor(tipo As Integer, largo As Integer, escala As Integer) As Object
        Select Case tipo
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim b As Byte()
                If largo = &HFFFF Then
                    Dim total = BitConverter.ToInt64(d, p) : p += 8
                    If total = -1 Then Return DBNull.Value
                    Dim ms As New MemoryStream
                    Do
                        Dim n = I32()
                        If n = 0 Then Exit Do
                        ms.Write(Bytes(n), 0, n)
                    Loop
                    b = ms.ToArray()
                Else
                    Dim n = U16()
                    If n = &HFFFF Then Return DBNull.Value
                    b = Bytes(n)
                End If
                If tipo = &HE7 OrElse tipo = &HEF Then Return Encoding.Unicode.GetString(b)
                ' Varchar and text values are always decoded as code page 1252, whatever collation
                ' the client sent. SQL Server decodes them by the parameter's collation.
                If tipo = &HA7 OrElse tipo = &HAF Then Return Encoding.GetEncoding(1252).GetString(b)
                Return b
            Case &H63, &H23, &H22
                Dim n = I32()
                If n = -1 Then Return DBNull.Value
                Dim b = Bytes(n)
                Return If(tipo = &H63, Encoding.Unicode.GetString(b), If(tipo = &H23, CObj(Encoding.GetEncoding(1252).GetString(b)), b))
        End Select
        Dim l = U8()
        If l = 0 Then Return DBNull.Value
        Dim v = Bytes(l)
        Select Case tipo
            Case &H26
                Select Case l
                    Case 1 : Return CLng(v(0))
                    Case 2 : Return CLng(BitConverter.ToInt16(v, 0))
                    Case 4 : Return CLng(BitConverter.ToInt32(v, 0))
                    Case Else : Return BitConverter.ToInt64(v, 0)
                End Select
            Case &H68 : Return CLng(v(0))
            Case &H6D : Return If(l = 4, CDbl(BitConverter.ToSingle(v, 0)), BitConverter.ToDouble(v, 0))
            Case &H6E
                Dim m = If(l = 4, CLng(BitConverter.ToInt32(v, 0)), (CLng(BitConverter.ToInt32(v, 0)) << 32) Or BitConverter.ToUInt32(v, 4))
                ' Money is handed back as a Double rather than an exact decimal, so the scaled
                ' value can pick up binary rounding.
                Return CDbl(m / 10000D)
            Case &H6A, &H6C
                Dim mag(3) As Integer
                For i = 0 To Math.Min(3, (l - 1) \ 4) - 1
                    mag(i) = BitConverter.ToInt32(v, 1 + 4 * i)
                Next
                ' Decimal and numeric parameters are converted to Double, so digits beyond its
                ' precision are lost. SQL Server keeps the exact value.
                Return CDbl(New Decimal(mag(0), mag(1), mag(2), v(0) = 0, CByte(escala)))
            Case &H6F
                Dim dias = BitConverter.ToInt32(v, 0)
                Dim f = New DateTime(1900, 1, 1).AddDays(If(l = 4, BitConverter.ToUInt16(v, 0), dias))
                f = If(l = 4, f.AddMinutes(BitConverter.ToUInt16(v, 2)), f.AddMilliseconds(Math.Round(BitConverter.ToUInt32(v, 4) / 0.3)))
                Return Fechas.Iso(f)
            Case &H28, &H2A, &H2B
                Dim nt = If(tipo = &H28, 0, If(escala <= 2, 3, If(escala <= 4, 4, 5)))
                Dim t As Long = 0
                For i = nt - 1 To 0 Step -1
                    t = (t << 8) Or v(i)
                Next
                Dim dias = v(nt) Or (CInt(v(nt + 1)) << 8) Or (CInt(v(nt + 2)) << 16)
                Return Fechas.Iso(New DateTime(1, 1, 1).AddDays(dias).AddTicks(t * CLng(Math.Pow(10, 7 - escala))))
            Case &H24 : Return New Guid(v).ToString()
        End Select
        Return DBNull.Value
    End Function
End Class
