' Stand-in for SQL Server (part of stubs/SqlServer): turns the T-SQL the program sends into SQLite SQL.
' Splits a batch into statements (IF [NOT] EXISTS ... BEGIN ... END ELSE ...), rewrites names ([x], dbo.,
' Catalog..Table, sys.*, INFORMATION_SCHEMA.*), functions (TOP, ISNULL, LEN, CONVERT/CAST, DATEDIFF,
' OBJECT_ID, SCOPE_IDENTITY ...), + on strings, date literals, joins nested in another's right side
' (a JOIN b JOIN c ON x ON y, put in parentheses), SELECT ... INTO table, and the DDL (CREATE TABLE/INDEX/VIEW,
' ALTER TABLE ADD) with column types that keep the declared T-SQL type for the result metadata.
Imports System.Globalization
Imports System.Text.RegularExpressions

Public Class SqlError
    Inherits Exception
    Public Numero As Integer
    Public Sub New(num As Integer, texto As String)
        MyBase.New(texto)
        Numero = num
    End Sub
End Class

Public Class Tok
    Public Tipo As Char   ' w word, q [quoted] name, s 'string', n number, p @param, o operator
    Public Txt As String
    Public Sub New(t As Char, x As String)
        Tipo = t : Txt = x
    End Sub
    Public Function Es(ParamArray palabras As String()) As Boolean
        Return Tipo = "w"c AndAlso palabras.Any(Function(p) String.Equals(p, Txt, StringComparison.OrdinalIgnoreCase))
    End Function
    Public Function EsNombre() As Boolean
        Return Tipo = "w"c OrElse Tipo = "q"c
    End Function
    Public Overrides Function ToString() As String
        Select Case Tipo
            Case "q"c : Return """" & Txt.Replace("""", """""") & """"
            Case "s"c : Return "'" & Txt.Replace("'", "''") & "'"
            Case Else : Return Txt
        End Select
    End Function
End Class

Public Class Sentencia
    Public Toks As List(Of Tok)
    Public Cond As List(Of Tok)                   ' set for IF
    Public Entonces, SiNo As New List(Of Sentencia)
End Class

' What the translator needs to know of the session's catalog.
Public Interface IEsquema
    Function TipoColumna(col As String) As String         ' declared base type ("char", "datetime"...) or ""
    Function Columnas(tabla As String) As List(Of String)
    Function Esquema(catalogo As String) As String        ' schema name of an attached catalog
    ReadOnly Property Catalogo As String
    Function ParamTexto(nombre As String) As Boolean
End Interface

Public Module Translate
    Private ReadOnly Inicios As String() = {"SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "ALTER", "DROP", "IF", "BEGIN",
        "EXEC", "EXECUTE", "DBCC", "USE", "TRUNCATE", "SET", "DECLARE", "COMMIT", "ROLLBACK", "PRINT", "RETURN"}
    Private ReadOnly FuncTexto As String() = {"RTRIM", "LTRIM", "SUBSTRING", "SUBSTR", "TSLEFT", "UPPER", "LOWER", "REPLACE", "STR"}
    Private ReadOnly TiposTexto As String() = {"char", "varchar", "nchar", "nvarchar", "text", "ntext"}

    Public Function Lexico(sql As String) As List(Of Tok)
        Dim r As New List(Of Tok), i = 0, n = sql.Length
        While i < n
            Dim c = sql(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                While i < n AndAlso sql(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim f = sql.IndexOf("*/", i + 2)
                i = If(f < 0, n, f + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                Dim sb As New StringBuilder : i += 1
                While i < n
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then sb.Append("'"c) : i += 2 : Continue While
                        Exit While
                    End If
                    sb.Append(sql(i)) : i += 1
                End While
                i += 1 : r.Add(New Tok("s"c, sb.ToString()))
            ElseIf c = "["c OrElse c = """"c Then
                Dim cierre = If(c = "["c, "]"c, """"c), f = sql.IndexOf(cierre, i + 1)
                If f < 0 Then f = n
                r.Add(New Tok("q"c, sql.Substring(i + 1, f - i - 1))) : i = f + 1
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                Dim j = i
                While j < n AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c) : j += 1 : End While
                r.Add(New Tok("n"c, sql.Substring(i, j - i))) : i = j
            ElseIf c = "@"c OrElse Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                Dim j = i + 1
                While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse "_@#$".IndexOf(sql(j)) >= 0) : j += 1 : End While
                r.Add(New Tok(If(c = "@"c, "p"c, "w"c), sql.Substring(i, j - i))) : i = j
            Else
                Dim dos = If(i + 1 < n, sql.Substring(i, 2), "")
                If {"<>", "<=", ">=", "!=", "||"}.Contains(dos) Then
                    r.Add(New Tok("o"c, dos)) : i += 2
                Else
                    r.Add(New Tok("o"c, c.ToString())) : i += 1
                End If
            End If
        End While
        Return r
    End Function

    Public Function Texto(t As IEnumerable(Of Tok)) As String
        Return String.Join(" ", t.Select(Function(x) x.ToString()))
    End Function

    ' ---- batch -> statements ----
    Public Function Analizar(toks As List(Of Tok)) As List(Of Sentencia)
        Dim i = 0
        Return Bloque(toks, i, False)
    End Function

    Private Function Bloque(t As List(Of Tok), ByRef i As Integer, hastaEnd As Boolean) As List(Of Sentencia)
        Dim r As New List(Of Sentencia)
        While i < t.Count
            If t(i).Txt = ";" Then
                i += 1
            ElseIf t(i).Es("END") AndAlso hastaEnd Then
                i += 1 : Exit While
            ElseIf t(i).Es("ELSE") Then
                Exit While
            Else
                r.AddRange(Una(t, i))
            End If
        End While
        Return r
    End Function

    Private Function Una(t As List(Of Tok), ByRef i As Integer) As List(Of Sentencia)
        While i < t.Count AndAlso t(i).Txt = ";" : i += 1 : End While
        If i >= t.Count Then Return New List(Of Sentencia)
        If t(i).Es("BEGIN") AndAlso Not (i + 1 < t.Count AndAlso t(i + 1).Es("TRAN", "TRANSACTION")) Then
            i += 1 : Return Bloque(t, i, True)
        End If
        Dim s As New Sentencia
        If t(i).Es("IF") Then
            i += 1 : s.Cond = Tramo(t, i, True)
            s.Entonces = Una(t, i)
            While i < t.Count AndAlso t(i).Txt = ";" : i += 1 : End While
            If i < t.Count AndAlso t(i).Es("ELSE") Then i += 1 : s.SiNo = Una(t, i)
        Else
            s.Toks = Tramo(t, i, False)
        End If
        Return New List(Of Sentencia) From {s}
    End Function

    ' Tokens of one statement (or of an IF condition) up to where the next statement starts.
    Private Function Tramo(t As List(Of Tok), ByRef i As Integer, esCond As Boolean) As List(Of Tok)
        Dim r As New List(Of Tok), prof = 0, casos = 0
        Dim primera = If(esCond, "", t(i).Txt.ToUpperInvariant())
        While i < t.Count
            Dim x = t(i)
            If prof = 0 AndAlso r.Count > 0 Then
                If x.Txt = ";" Then Exit While
                If casos = 0 AndAlso x.Es("END", "ELSE") Then Exit While
                If x.Tipo = "w"c AndAlso Inicios.Contains(x.Txt.ToUpperInvariant()) AndAlso Not Sigue(primera, x, r) Then Exit While
            End If
            If x.Txt = "(" Then prof += 1
            If x.Txt = ")" Then prof -= 1
            If x.Es("CASE") Then casos += 1
            If x.Es("END") AndAlso casos > 0 Then casos -= 1
            r.Add(x) : i += 1
        End While
        Return r
    End Function

    ' Whether keyword x goes on the statement r (INSERT ... SELECT, CREATE VIEW ... AS SELECT, UPDATE ... SET).
    Private Function Sigue(primera As String, x As Tok, r As List(Of Tok)) As Boolean
        Dim u = x.Txt.ToUpperInvariant(), previo = r(r.Count - 1)
        If u = "SELECT" Then
            Return (primera = "INSERT" AndAlso Not r.Any(Function(z) z.Es("VALUES"))) OrElse previo.Es("AS", "UNION", "ALL", "EXCEPT", "INTERSECT")
        End If
        If u = "SET" Then Return primera = "UPDATE"
        If u = "ALTER" OrElse u = "DROP" Then Return primera = "ALTER"
        Return False
    End Function

    ' ---- one statement -> SQLite statements ----
    Public Function Traducir(t0 As List(Of Tok), e As IEsquema) As List(Of String)
        Dim t = New List(Of Tok)(t0)
        For Each x In t
            If x.EsNombre() AndAlso (x.Txt.StartsWith("AutLic", StringComparison.OrdinalIgnoreCase) OrElse x.Txt.StartsWith("AutUso", StringComparison.OrdinalIgnoreCase)) Then
                Throw New SqlError(208, "Invalid object name '" & x.Txt & "'.")
            End If
        Next
        Nombres(t, e)
        Uniones(t)
        If t(0).Es("SELECT") Then
            ' SELECT ... INTO tabla FROM ...: a new table from the query
            Dim k = t.FindIndex(Function(x) x.Es("INTO", "FROM"))
            If k > 0 AndAlso t(k).Es("INTO") Then
                t.InsertRange(0, {New Tok("w"c, "CREATE"), New Tok("w"c, "TABLE"), t(k + 1), New Tok("w"c, "AS")})
                t.RemoveRange(k + 4, 2)
            End If
        End If
        If t.Count > 1 AndAlso t(0).Es("CREATE") AndAlso t(1).Es("TABLE") AndAlso Not (t.Count > 3 AndAlso t(3).Es("AS")) Then Return New List(Of String) From {CrearTabla(t, e)}
        If t.Count > 2 AndAlso t(0).Es("ALTER") AndAlso t(1).Es("TABLE") Then Return AlterarTabla(t, e)
        If t.Count > 1 AndAlso t(0).Es("CREATE") AndAlso t.Any(Function(x) x.Es("INDEX")) Then Return New List(Of String) From {CrearIndice(t)}
        If t.Count > 2 AndAlso t(0).Es("DROP") AndAlso t(1).Es("INDEX") Then
            Return New List(Of String) From {"DROP INDEX " & t(If(t.Count > 4 AndAlso t(3).Txt = ".", 4, 2)).ToString()}
        End If
        If t(0).Es("TRUNCATE") Then t.RemoveAt(1) : t(0) = New Tok("w"c, "DELETE") : t.Insert(1, New Tok("w"c, "FROM"))
        If t(0).Es("DELETE") AndAlso t.Count > 1 AndAlso Not t(1).Es("FROM") Then t.Insert(1, New Tok("w"c, "FROM"))
        If t(0).Es("INSERT") AndAlso t.Count > 1 AndAlso Not t(1).Es("INTO") Then t.Insert(1, New Tok("w"c, "INTO"))
        If t(0).Es("INSERT") AndAlso t.Count > 3 AndAlso t(3).Es("VALUES", "SELECT") Then
            ' with no column list the values go to every column but the IDENTITY one
            Dim lista = New List(Of Tok) From {New Tok("o"c, "(")}
            For Each c In e.Columnas(t(2).Txt)
                lista.Add(New Tok("q"c, c)) : lista.Add(New Tok("o"c, ","))
            Next
            If lista.Count = 1 Then Throw New SqlError(208, "Invalid object name '" & t(2).Txt & "'.")
            lista(lista.Count - 1) = New Tok("o"c, ")")
            t.InsertRange(3, lista)
        End If
        Expresion(t, e)
        If t(0).Es("INSERT") Then FechasInsert(t, e)
        Return New List(Of String) From {Texto(t)}
    End Function

    ' FROM a JOIN b JOIN c ON x ON y (a join nested in the right side of another): SQLite wants it in parentheses.
    Private ReadOnly NoAlias As String() = {"ON", "WHERE", "INNER", "LEFT", "RIGHT", "FULL", "JOIN", "CROSS", "OUTER", "GROUP", "ORDER", "HAVING", "UNION", "WITH", "SET"}

    Private Sub Uniones(t As List(Of Tok))
        Dim i = 0
        While i < t.Count
            If t(i).Es("FROM") Then
                Dim k = i + 1
                Fuente(t, k, False)
            End If
            i += 1
        End While
    End Sub

    Private Function EsUnion(t As List(Of Tok), k As Integer) As Boolean
        Return k < t.Count AndAlso t(k).Es("JOIN", "INNER", "LEFT", "RIGHT", "FULL", "CROSS") AndAlso Not (k + 1 < t.Count AndAlso t(k + 1).Txt = "(")
    End Function

    ' A table source from k (a name or a (subquery), its alias, its joins); leaves k after it.
    Private Sub Fuente(t As List(Of Tok), ByRef k As Integer, derecha As Boolean)
        Dim ini = k, anidada = False
        If k >= t.Count Then Return
        If t(k).Txt = "(" Then k = Cierre(t, k) + 1 Else k += 1
        While k + 1 < t.Count AndAlso t(k).Txt = "." : k += 2 : End While
        If k < t.Count AndAlso t(k).Es("AS") Then k += 1
        If k < t.Count AndAlso t(k).EsNombre() AndAlso Not t(k).Es(NoAlias) Then k += 1
        While EsUnion(t, k)
            While k < t.Count AndAlso Not t(k).Es("JOIN") : k += 1 : End While
            k += 1
            Fuente(t, k, True)
            If k < t.Count AndAlso t(k).Es("ON") Then
                k += 1
                While k < t.Count AndAlso Not (EsUnion(t, k) OrElse t(k).Es("ON", "WHERE", "GROUP", "ORDER", "HAVING", "UNION") OrElse t(k).Txt = ")" OrElse t(k).Txt = ";")
                    If t(k).Txt = "(" Then k = Cierre(t, k)
                    k += 1
                End While
            End If
            anidada = derecha
        End While
        If anidada Then t.Insert(k, New Tok("o"c, ")")) : t.Insert(ini, New Tok("o"c, "(")) : k += 2
    End Sub

    ' [x] names, dbo., Catalog..Table, Catalog.dbo.Table, sys.x, INFORMATION_SCHEMA.x.
    Private Sub Nombres(t As List(Of Tok), e As IEsquema)
        Dim i = 0
        While i < t.Count
            Dim j = 0
            If i + 3 < t.Count AndAlso t(i).EsNombre() AndAlso t(i + 1).Txt = "." Then
                If t(i + 2).Txt = "." AndAlso t(i + 3).EsNombre() Then j = i + 3
                If i + 4 < t.Count AndAlso t(i + 2).Txt.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso t(i + 3).Txt = "." AndAlso t(i + 4).EsNombre() Then j = i + 4
            End If
            If j > 0 Then
                If t(j).Txt.Equals("sysprocesses", StringComparison.OrdinalIgnoreCase) Then
                    t.RemoveRange(i, j - i)
                Else
                    t(i) = New Tok("q"c, e.Esquema(t(i).Txt)) : t.RemoveRange(i + 2, j - i - 2)
                End If
            ElseIf i + 1 < t.Count AndAlso t(i).EsNombre() AndAlso t(i + 1).Txt = "." AndAlso (i = 0 OrElse t(i - 1).Txt <> ".") Then
                Dim u = t(i).Txt.ToUpperInvariant()
                If u = "DBO" Then
                    t.RemoveRange(i, 2) : Continue While
                ElseIf (u = "SYS" OrElse u = "INFORMATION_SCHEMA") AndAlso i + 2 < t.Count Then
                    t(i) = New Tok("q"c, u & "_" & t(i + 2).Txt.ToUpperInvariant()) : t.RemoveRange(i + 1, 2)
                End If
            End If
            i += 1
        End While
    End Sub

    ' Functions, TOP, + on strings, dates compared with literals.
    Private Sub Expresion(t As List(Of Tok), e As IEsquema)
        Dim i = 0
        While i < t.Count
            Dim x = t(i), sig = If(i + 1 < t.Count, t(i + 1), New Tok("o"c, ""))
            If x.Es("TOP") AndAlso i > 0 AndAlso t(i - 1).Es("SELECT", "DISTINCT", "ALL") Then
                Dim n As String, k = i + 1
                If sig.Txt = "(" Then n = t(i + 2).ToString() : k = i + 4 Else n = sig.Txt : k = i + 2
                If k < t.Count AndAlso t(k).Es("PERCENT") Then k += 1 : n = Nothing
                t.RemoveRange(i, k - i)
                If n IsNot Nothing Then
                    Dim prof = 0, f = i
                    While f < t.Count AndAlso Not (prof = 0 AndAlso t(f).Txt = ")") AndAlso Not (prof = 0 AndAlso t(f).Txt = ";")
                        If t(f).Txt = "(" Then prof += 1
                        If t(f).Txt = ")" Then prof -= 1
                        f += 1
                    End While
                    t.InsertRange(f, {New Tok("w"c, "LIMIT"), New Tok("n"c, n)})
                End If
                Continue While
            End If
            If x.Tipo = "w"c AndAlso sig.Txt = "(" Then
                Select Case x.Txt.ToUpperInvariant()
                    Case "ISNULL" : t(i) = New Tok("w"c, "ifnull")
                    Case "LEFT" : t(i) = New Tok("w"c, "TSLEFT")
                    Case "SCOPE_IDENTITY" : t(i) = New Tok("w"c, "last_insert_rowid")
                    Case "MONTH", "YEAR", "DAY"
                        ' SQL Server converts a quoted number compared with the int result: MONTH(x) = '3'
                        Dim f = Cierre(t, i + 1)
                        If f + 2 < t.Count AndAlso {"=", "<>", "<", ">", "<=", ">="}.Contains(t(f + 1).Txt) AndAlso t(f + 2).Tipo = "s"c AndAlso Integer.TryParse(t(f + 2).Txt, 0) Then t(f + 2) = New Tok("n"c, CInt(t(f + 2).Txt).ToString())
                    Case "DATEDIFF", "DATEADD"
                        If i + 2 < t.Count AndAlso t(i + 2).Tipo = "w"c Then t(i + 2) = New Tok("s"c, t(i + 2).Txt.ToLowerInvariant())
                    Case "DB_NAME"
                        If i + 2 < t.Count AndAlso t(i + 2).Txt = ")" Then t(i) = New Tok("s"c, e.Catalogo) : t.RemoveRange(i + 1, 2)
                    Case "OBJECT_ID"
                        t.RemoveAt(i)
                        t.InsertRange(i + 1, Lexico("SELECT object_id FROM SYS_OBJECTS WHERE name ="))
                        Dim a = t.FindIndex(i + 1, Function(z) z.Tipo = "s"c)
                        If a > 0 Then t(a) = New Tok("s"c, Regex.Replace(t(a).Txt.Replace("[", "").Replace("]", ""), "^dbo\.", "", RegexOptions.IgnoreCase))
                    Case "CONVERT"
                        Dim k = i + 3
                        If t(k).Txt = "(" Then k = Cierre(t, k) + 1
                        Dim tipo = String.Concat(t.Skip(i + 2).Take(k - i - 2).Select(Function(z) z.Txt))
                        t(i) = New Tok("w"c, "TSCONVERT")
                        t.RemoveRange(i + 2, k - i - 2)
                        t.Insert(i + 2, New Tok("s"c, tipo.ToLowerInvariant()))
                    Case "CAST"
                        Dim f = Cierre(t, i + 1), k = f - 1
                        While k > i AndAlso Not t(k).Es("AS") : k -= 1 : End While
                        Dim tipo = String.Concat(t.Skip(k + 1).Take(f - k - 1).Select(Function(z) z.Txt))
                        t.RemoveRange(k, f - k)
                        t(i) = New Tok("w"c, "TSCONVERT")
                        t.InsertRange(i + 2, {New Tok("s"c, tipo.ToLowerInvariant()), New Tok("o"c, ",")})
                End Select
            ElseIf x.Tipo = "p"c AndAlso x.Txt.Equals("@@IDENTITY", StringComparison.OrdinalIgnoreCase) Then
                t(i) = New Tok("w"c, "last_insert_rowid()")
            ElseIf x.Es("COLLATE") Then
                ' a Greek code page (CP1253) drops the accents of Spanish text: the code uses it for that
                If sig.Txt.Contains("1253") AndAlso i > 0 AndAlso t(i - 1).EsNombre() Then
                    Dim k = i - 1
                    While k >= 2 AndAlso t(k - 1).Txt = "." : k -= 2 : End While
                    t(i) = New Tok("o"c, ")") : t.RemoveAt(i + 1)
                    t.InsertRange(k, {New Tok("w"c, "TSSINACENTO"), New Tok("o"c, "(")})
                    i += 2
                Else
                    t.RemoveRange(i, 2) : Continue While
                End If
            End If
            i += 1
        End While
        ' second pass: + on strings, date literals
        For i = 0 To t.Count - 1
            If t(i).Txt = "+" AndAlso t(i).Tipo = "o"c AndAlso i > 0 AndAlso i + 1 < t.Count AndAlso (TextoIzq(t, i - 1, e) OrElse TextoDer(t, i + 1, e)) Then
                t(i) = New Tok("o"c, "||")
            End If
            If t(i).Tipo = "s"c AndAlso i >= 2 Then
                Dim op = t(i - 1).Txt
                If {"=", "<", ">", "<=", ">=", "<>", "!="}.Contains(op) AndAlso EsFecha(t, i - 2, e) Then t(i) = LiteralFecha(t(i))
                If t(i - 1).Es("BETWEEN") AndAlso EsFecha(t, i - 2, e) Then t(i) = LiteralFecha(t(i))
                If t(i - 1).Es("AND") AndAlso i >= 4 AndAlso t(i - 3).Es("BETWEEN") AndAlso EsFecha(t, i - 4, e) Then t(i) = LiteralFecha(t(i))
            End If
            If t(i).Tipo = "s"c AndAlso i + 2 < t.Count AndAlso {"=", "<", ">", "<=", ">="}.Contains(t(i + 1).Txt) AndAlso EsFecha(t, i + 2, e) Then t(i) = LiteralFecha(t(i))
        Next
        ' an expression compared with text: case- and trailing-space-insensitive, as under SQL Server's collation
        For i = t.Count - 1 To 2 Step -1
            If t(i).Tipo = "s"c AndAlso {"=", "<", ">", "<=", ">=", "<>", "!="}.Contains(t(i - 1).Txt) AndAlso Not EsFecha(t, i - 2, e) Then
                t.InsertRange(i + 1, {New Tok("w"c, "COLLATE"), New Tok("w"c, "TSCI")})
            End If
        Next
    End Sub

    Public Function Cierre(t As List(Of Tok), abre As Integer) As Integer
        Dim prof = 0
        For k = abre To t.Count - 1
            If t(k).Txt = "(" Then prof += 1
            If t(k).Txt = ")" Then prof -= 1 : If prof = 0 Then Return k
        Next
        Return t.Count - 1
    End Function

    Private Function EsFecha(t As List(Of Tok), i As Integer, e As IEsquema) As Boolean
        Return t(i).EsNombre() AndAlso {"datetime", "smalldatetime", "date", "datetime2"}.Contains(e.TipoColumna(t(i).Txt))
    End Function

    Private Function LiteralFecha(x As Tok) As Tok
        Dim f As DateTime
        If Not Fechas.Leer(x.Txt, f) Then Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
        Return New Tok("s"c, Fechas.Iso(f))
    End Function

    Private Function TextoIzq(t As List(Of Tok), i As Integer, e As IEsquema) As Boolean
        Dim x = t(i)
        If x.Tipo = "s"c Then Return True
        If x.Tipo = "p"c Then Return e.ParamTexto(x.Txt)
        If x.EsNombre() Then Return TiposTexto.Contains(e.TipoColumna(x.Txt))
        If x.Txt = ")" Then
            Dim prof = 0
            For k = i To 0 Step -1
                If t(k).Txt = ")" Then prof += 1
                If t(k).Txt = "(" Then prof -= 1 : If prof = 0 Then Return k > 0 AndAlso FuncionTexto(t, k - 1, e)
            Next
        End If
        Return False
    End Function

    Private Function TextoDer(t As List(Of Tok), i As Integer, e As IEsquema) As Boolean
        Dim x = t(i)
        If x.Tipo = "s"c Then Return True
        If x.Tipo = "p"c Then Return e.ParamTexto(x.Txt)
        If x.EsNombre() AndAlso i + 1 < t.Count AndAlso t(i + 1).Txt = "(" Then Return FuncionTexto(t, i, e)
        If x.EsNombre() Then
            While i + 2 < t.Count AndAlso t(i + 1).Txt = "." : i += 2 : End While
            Return TiposTexto.Contains(e.TipoColumna(t(i).Txt))
        End If
        Return False
    End Function

    Private Function FuncionTexto(t As List(Of Tok), k As Integer, e As IEsquema) As Boolean
        Dim u = t(k).Txt.ToUpperInvariant()
        If FuncTexto.Contains(u) Then Return True
        If u = "TSCONVERT" AndAlso k + 2 < t.Count Then Return TiposTexto.Contains(Regex.Match(t(k + 2).Txt, "^\w*").Value)
        If u = "IFNULL" AndAlso k + 2 < t.Count Then Return TextoDer(t, k + 2, e)
        Return False
    End Function

    ' INSERT INTO t (cols) VALUES (...): literals going into date columns are stored as yyyy-MM-dd HH:mm:ss.fff.
    Private Sub FechasInsert(t As List(Of Tok), e As IEsquema)
        Dim v = t.FindIndex(Function(x) x.Es("VALUES"))
        If v < 0 Then Return
        Dim cols As New List(Of String)
        For k = 4 To v - 1
            If t(k).EsNombre() Then cols.Add(t(k).Txt)
        Next
        Dim pos = 0, prof = 0
        For k = v + 1 To t.Count - 1
            If t(k).Txt = "(" Then prof += 1 : If prof = 1 Then pos = 0
            If t(k).Txt = ")" Then prof -= 1
            If prof = 1 AndAlso t(k).Txt = "," Then pos += 1
            If prof = 1 AndAlso t(k).Tipo = "s"c AndAlso pos < cols.Count AndAlso (t(k + 1).Txt = "," OrElse t(k + 1).Txt = ")") AndAlso
               (t(k - 1).Txt = "," OrElse t(k - 1).Txt = "(") AndAlso EsFecha(New List(Of Tok) From {New Tok("w"c, cols(pos))}, 0, e) Then t(k) = LiteralFecha(t(k))
        Next
    End Sub

    ' ---- DDL ----
    Public Function TipoSqlite(tipo As String, args As String) As String
        Dim b = tipo.ToLowerInvariant()
        Dim a = If(args = "", "", "(" & args.Replace("max", "-1").Replace("MAX", "-1").Replace(" ", "") & ")")
        Select Case b
            Case "char", "varchar", "nchar", "nvarchar", "text", "ntext", "sysname" : Return b & a & " COLLATE TSCI"
            Case "datetime", "smalldatetime", "date", "datetime2" : Return b & " TEXT COLLATE TSDATE"
            Case "decimal", "numeric", "money", "smallmoney" : Return b & " REAL" & a
            Case "bit" : Return "bit INT"
            Case "image", "varbinary", "binary", "timestamp" : Return b & " BLOB" & a
            Case "uniqueidentifier", "time", "xml" : Return b & " TEXT"
            Case Else : Return b & a
        End Select
    End Function

    ' Splits "(a, b (1,2), c)" at its top-level commas; i at "(".
    Private Function Partes(t As List(Of Tok), i As Integer, ByRef fin As Integer) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok)) From {New List(Of Tok)}, prof = 0
        For k = i To t.Count - 1
            If t(k).Txt = "(" Then prof += 1 : If prof = 1 Then Continue For
            If t(k).Txt = ")" Then prof -= 1 : If prof = 0 Then fin = k : Exit For
            If prof = 1 AndAlso t(k).Txt = "," Then r.Add(New List(Of Tok)) : Continue For
            r(r.Count - 1).Add(t(k))
        Next
        Return r
    End Function

    ' "name type(args) rest..." -> SQLite column definition; identidad when IDENTITY.
    Private Function Columna(p As List(Of Tok), e As IEsquema, ByRef identidad As Boolean, ByRef pk As Boolean) As String
        Dim k = 2, args = ""
        If p.Count > 2 AndAlso p(2).Txt = "(" Then
            Dim f = Cierre(p, 2)
            args = String.Join(",", p.Skip(3).Take(f - 3).Where(Function(z) z.Txt <> ",").Select(Function(z) z.Txt))
            k = f + 1
        End If
        Dim resto As New List(Of Tok)
        While k < p.Count
            If p(k).Es("IDENTITY") Then
                identidad = True : k += 1
                If k < p.Count AndAlso p(k).Txt = "(" Then k = Cierre(p, k) + 1
                Continue While
            End If
            If p(k).Es("PRIMARY") Then pk = True : k += 2 : Continue While
            If p(k).Es("CLUSTERED", "NONCLUSTERED", "ROWGUIDCOL") Then k += 1 : Continue While
            If p(k).Es("CONSTRAINT") Then k += 2 : Continue While
            If p(k).Es("COLLATE") Then k += 2 : Continue While
            resto.Add(p(k)) : k += 1
        End While
        Expresion(resto, e)
        Dim tipo = If(identidad, "INTEGER PRIMARY KEY", TipoSqlite(p(1).Txt, args))
        Return p(0).ToString() & " " & tipo & " " & Texto(resto)
    End Function

    Private Function CrearTabla(t As List(Of Tok), e As IEsquema) As String
        Dim fin = 0, items = Partes(t, 3, fin), defs As New List(Of String), restricciones As New List(Of List(Of Tok))
        Dim hayIdentidad = False, pkColumna As String = Nothing
        For Each p In items
            If p.Count = 0 Then Continue For
            If p(0).Es("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK") Then restricciones.Add(p) : Continue For
            Dim ident = False, pk = False
            Dim d = Columna(p, e, ident, pk)
            If ident Then hayIdentidad = True
            If pk AndAlso Not ident Then pkColumna = p(0).ToString()
            defs.Add(d)
        Next
        If pkColumna IsNot Nothing Then defs.Add(If(hayIdentidad, "UNIQUE (", "PRIMARY KEY (") & pkColumna & ")")
        For Each p In restricciones
            If p(0).Es("CONSTRAINT") Then p.RemoveRange(0, 2)
            If Not p(0).Es("PRIMARY", "UNIQUE") Then Continue For
            Dim a = p.FindIndex(Function(z) z.Txt = "("), f = Cierre(p, a)
            Dim cols = p.Skip(a + 1).Take(f - a - 1).Where(Function(z) Not z.Es("ASC", "DESC")).ToList()
            If hayIdentidad AndAlso p(0).Es("PRIMARY") Then
                ' the IDENTITY column is SQLite's INTEGER PRIMARY KEY: a key of that column alone goes, another one stays unique
                If cols.Count = 1 AndAlso defs.Any(Function(d) d.StartsWith(cols(0).ToString() & " INTEGER PRIMARY KEY", StringComparison.OrdinalIgnoreCase)) Then Continue For
                defs.Add("UNIQUE (" & Texto(cols) & ")")
            Else
                defs.Add(If(p(0).Es("PRIMARY"), "PRIMARY KEY (", "UNIQUE (") & Texto(cols) & ")")
            End If
        Next
        Return "CREATE TABLE " & t(2).ToString() & " (" & String.Join(", ", defs) & ")"
    End Function

    Private Function AlterarTabla(t As List(Of Tok), e As IEsquema) As List(Of String)
        Dim r As New List(Of String), tabla = t(2).ToString()
        If t(3).Es("ADD") AndAlso t.Count > 4 AndAlso Not t(4).Es("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "DEFAULT") Then
            Dim lista = New List(Of Tok) From {New Tok("o"c, "(")}
            lista.AddRange(t.Skip(4)) : lista.Add(New Tok("o"c, ")"))
            Dim fin = 0
            For Each p In Partes(lista, 0, fin)
                If p.Count > 0 AndAlso p(0).Es("COLUMN") Then p.RemoveAt(0)
                r.Add("ALTER TABLE " & tabla & " ADD COLUMN " & Columna(p, e, False, False))
            Next
        ElseIf t(3).Es("DROP") AndAlso t.Count > 5 AndAlso t(4).Es("COLUMN") Then
            r.Add("ALTER TABLE " & tabla & " DROP COLUMN " & t(5).ToString())
        ElseIf t(3).Es("ALTER") AndAlso t.Count > 5 Then
            ' SQLite keeps no lengths: changing a column's size changes nothing, but the column must exist
            If e.Columnas(t(2).Txt).Count = 0 Then Throw New SqlError(4902, "Cannot find the object """ & t(2).Txt & """.")
        End If
        Return r
    End Function

    Private Function CrearIndice(t As List(Of Tok)) As String
        Dim r = t.Where(Function(z) Not z.Es("CLUSTERED", "NONCLUSTERED")).ToList()
        Dim a = r.FindIndex(Function(z) z.Txt = "("), f = Cierre(r, a)
        Return Texto(r.Take(f + 1))
    End Function
End Module

' Dates: read in the literal forms SQL Server (us_english) reads, stored as yyyy-MM-dd HH:mm:ss.fff.
Public Module Fechas
    Private ReadOnly Formas As String() = {"yyyyMMdd", "yyyyMMdd HH:mm", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm:ss.fff",
        "yyyy-MM-dd", "yyyy-MM-dd HH:mm", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.f", "yyyy-MM-dd HH:mm:ss.ff", "yyyy-MM-dd HH:mm:ss.fff",
        "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.fff", "yyyy/MM/dd", "yyyy/MM/dd HH:mm:ss",
        "M/d/yyyy", "M/d/yyyy H:mm", "M/d/yyyy H:mm:ss", "M/d/yyyy h:mm:ss tt", "M-d-yyyy", "M.d.yyyy", "MMM d yyyy", "MMM d yyyy h:mmtt"}

    Public Function Leer(s As String, ByRef f As DateTime) As Boolean
        If s.Trim() = "" Then f = New DateTime(1900, 1, 1) : Return True
        Return DateTime.TryParseExact(s.Trim(), Formas, CultureInfo.InvariantCulture, DateTimeStyles.AllowInnerWhite, f)
    End Function

    Public Function Iso(f As DateTime) As String
        Return f.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
    End Function
End Module

' T-SQL behaviour inside SQLite: comparisons (collations TSCI and TSDATE), LIKE, and the functions.
<SqliteFunction(Name:="TSCI", FuncType:=FunctionType.Collation)>
Public Class ColTSCI
    Inherits SqliteFunction
    Public Overrides Function Compare(a As String, b As String) As Integer
        Return CultureInfo.InvariantCulture.CompareInfo.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), CompareOptions.IgnoreCase Or CompareOptions.IgnoreWidth)
    End Function
End Class

<SqliteFunction(Name:="TSDATE", FuncType:=FunctionType.Collation)>
Public Class ColTSDATE
    Inherits SqliteFunction
    Public Overrides Function Compare(a As String, b As String) As Integer
        Dim fa, fb As DateTime
        If Fechas.Leer(a, fa) AndAlso Fechas.Leer(b, fb) Then Return fa.CompareTo(fb)
        Return String.CompareOrdinal(a, b)
    End Function
End Class

<SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class FnLike
    Inherits SqliteFunction
    Private Shared ReadOnly Cache As New Dictionary(Of String, Regex)
    Public Overrides Function Invoke(a As Object()) As Object
        If a(0) Is DBNull.Value OrElse a(1) Is DBNull.Value Then Return DBNull.Value
        Dim patron = CStr(a(0)), rx As Regex = Nothing
        SyncLock Cache
            If Not Cache.TryGetValue(patron, rx) Then
                Dim sb As New StringBuilder("^"), i = 0
                While i < patron.Length
                    Dim c = patron(i)
                    If c = "%"c Then
                        sb.Append(".*")
                    ElseIf c = "_"c Then
                        sb.Append(".")
                    ElseIf c = "["c AndAlso patron.IndexOf("]"c, i + 1) > i + 1 Then
                        Dim f = patron.IndexOf("]"c, i + 1), dentro = patron.Substring(i + 1, f - i - 1)
                        sb.Append("[" & If(dentro.StartsWith("^"), "^" & Regex.Escape(dentro.Substring(1)), Regex.Escape(dentro)).Replace("\-", "-") & "]")
                        i = f
                    Else
                        sb.Append(Regex.Escape(c.ToString()))
                    End If
                    i += 1
                End While
                rx = New Regex(sb.Append("$").ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)
                Cache(patron) = rx
            End If
        End SyncLock
        Return If(rx.IsMatch(Convert.ToString(a(1), CultureInfo.InvariantCulture).TrimEnd(" "c)), 1L, 0L)
    End Function
End Class

<SqliteFunction(Name:="LEN", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnLen
    Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Return If(a(0) Is DBNull.Value, DBNull.Value, CObj(CLng(Convert.ToString(a(0), CultureInfo.InvariantCulture).TrimEnd(" "c).Length)))
    End Function
End Class

<SqliteFunction(Name:="GETDATE", Arguments:=0, FuncType:=FunctionType.Scalar)>
Public Class FnGetDate
    Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Return Fechas.Iso(DateTime.Now)
    End Function
End Class

Public MustInherit Class FnParteFecha
    Inherits SqliteFunction
    Protected MustOverride Function Parte(f As DateTime) As Integer
    Public Overrides Function Invoke(a As Object()) As Object
        Dim f As DateTime
        Return If(Server.AFecha(a(0), f), CObj(CLng(Parte(f))), DBNull.Value)
    End Function
End Class

<SqliteFunction(Name:="MONTH", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnMonth
    Inherits FnParteFecha
    Protected Overrides Function Parte(f As DateTime) As Integer
        Return f.Month
    End Function
End Class

<SqliteFunction(Name:="YEAR", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnYear
    Inherits FnParteFecha
    Protected Overrides Function Parte(f As DateTime) As Integer
        Return f.Year
    End Function
End Class

<SqliteFunction(Name:="DAY", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnDay
    Inherits FnParteFecha
    Protected Overrides Function Parte(f As DateTime) As Integer
        Return f.Day
    End Function
End Class

<SqliteFunction(Name:="DATEDIFF", Arguments:=3, FuncType:=FunctionType.Scalar)>
Public Class FnDateDiff
    Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Dim x, y As DateTime
        If Not Server.AFecha(a(1), x) OrElse Not Server.AFecha(a(2), y) Then Return DBNull.Value
        Select Case CStr(a(0))
            Case "year", "yy", "yyyy" : Return CLng(y.Year - x.Year)
            Case "month", "mm", "m" : Return CLng((y.Year - x.Year) * 12 + y.Month - x.Month)
            Case "hour", "hh" : Return CLng((y.Date.AddHours(y.Hour) - x.Date.AddHours(x.Hour)).TotalHours)
            Case "minute", "mi", "n" : Return CLng(Math.Floor(y.Subtract(x).TotalMinutes))
            Case "second", "ss", "s" : Return CLng(Math.Floor(y.Subtract(x).TotalSeconds))
            Case Else : Return CLng((y.Date - x.Date).TotalDays)
        End Select
    End Function
End Class

<SqliteFunction(Name:="DATEADD", Arguments:=3, FuncType:=FunctionType.Scalar)>
Public Class FnDateAdd
    Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Dim f As DateTime, n = CInt(Convert.ToDouble(a(1), CultureInfo.InvariantCulture))
        If Not Server.AFecha(a(2), f) Then Return DBNull.Value
        Select Case CStr(a(0))
            Case "year", "yy", "yyyy" : f = f.AddYears(n)
            Case "month", "mm", "m" : f = f.AddMonths(n)
            Case "hour", "hh" : f = f.AddHours(n)
            Case "minute", "mi", "n" : f = f.AddMinutes(n)
            Case "second", "ss", "s" : f = f.AddSeconds(n)
            Case Else : f = f.AddDays(n)
        End Select
        Return Fechas.Iso(f)
    End Function
End Class


<SqliteFunction(Name:="TSLEFT", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class FnLeft
    Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If a(0) Is DBNull.Value Then Return DBNull.Value
        Dim s = Convert.ToString(a(0), CultureInfo.InvariantCulture)
        Return s.Substring(0, Math.Min(s.Length, CInt(a(1))))
    End Function
End Class


' CONVERT(type, value[, style]) and CAST(value AS type).
<SqliteFunction(Name:="TSCONVERT", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Public Class FnConvert
    Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Dim tipo = Regex.Match(CStr(a(0)), "^\w*").Value, v = a(1), f As DateTime, d As Double
        If v Is DBNull.Value Then Return v
        Select Case tipo
            Case "int", "smallint", "tinyint", "bigint", "bit"
                If Not Double.TryParse(Convert.ToString(v, CultureInfo.InvariantCulture).Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Throw New SqlError(245, "Conversion failed when converting the varchar value '" & Convert.ToString(v) & "' to data type " & tipo & ".")
                Return CLng(Math.Truncate(d))
            Case "decimal", "numeric", "money", "float", "real", "smallmoney"
                Return Convert.ToDouble(If(TypeOf v Is String, CStr(v).Trim(), v), CultureInfo.InvariantCulture)
            Case "datetime", "smalldatetime", "date", "datetime2"
                If Not Server.AFecha(v, f) Then Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
                Return Fechas.Iso(If(tipo = "date", f.Date, f))
            Case "image", "varbinary", "binary"
                Return If(TypeOf v Is Byte(), v, Encoding.Unicode.GetBytes(v.ToString()))
            Case Else
                If a.Length > 2 AndAlso TypeOf v Is String AndAlso Fechas.Leer(CStr(v), f) Then
                    Select Case CLng(a(2))
                        Case 103 : Return f.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                        Case 112 : Return f.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
                        Case 101 : Return f.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture)
                        Case 108 : Return f.ToString("HH:mm:ss", CultureInfo.InvariantCulture)
                        Case Else : Return f.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                    End Select
                End If
                Return If(TypeOf v Is Double, CDbl(v).ToString(CultureInfo.InvariantCulture), Convert.ToString(v, CultureInfo.InvariantCulture))
        End Select
    End Function
End Class

<SqliteFunction(Name:="DB_NAME", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnDbName
    Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Return DBNull.Value
    End Function
End Class

' The T-SQL base type ("decimal") of a declared SQLite column type ("decimal REAL(18,2)").
<SqliteFunction(Name:="TSTIPO", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnTipo
    Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        Return Regex.Match(Convert.ToString(a(0)).ToLowerInvariant(), "^\w*").Value
    End Function
End Class

<SqliteFunction(Name:="TSSINACENTO", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class FnSinAcento
    Inherits SqliteFunction
    Public Overrides Function Invoke(a As Object()) As Object
        If a(0) Is DBNull.Value Then Return DBNull.Value
        Dim d = Convert.ToString(a(0), CultureInfo.InvariantCulture).Normalize(NormalizationForm.FormD)
        Return New String(d.Where(Function(c) CharUnicodeInfo.GetUnicodeCategory(c) <> UnicodeCategory.NonSpacingMark).ToArray()).Normalize(NormalizationForm.FormC)
    End Function
End Class
