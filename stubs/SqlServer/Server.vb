' Stand-in for SQL Server, which can't run here. LorvaTo keeps System.Data.SqlClient unchanged and talks
' TDS to this program on 127.0.0.1; the work is done by SQLite (Mono.Data.Sqlite), one file per catalog
' (<data>/<Catalog>.sqlite), created from its script <schema>/<Prefix>.sql when first used.
' Handles: PRELOGIN (no encryption), LOGIN7 with the sa password, SQL batches, RPC sp_executesql with
' parameters, ATTENTION; the T-SQL the program sends (see Translate.vb); USE, CREATE/DROP DATABASE,
' sp_attach_db/sp_detach_db, sp_password, DBCC (no-op), master..sysprocesses (empty); SQL Server error
' numbers (208, 207, 2627, 102 ...). The licence catalogs (BDAut, Lic*) and tables are refused always.
' Stored procedures: CREATE/DROP PROCEDURE (kept in the catalog's table TSPROC: name, parameter list,
' body), run by EXEC[UTE] name arg, ... / @p = arg and by RPC name, the body with its parameters bound to
' their declared types, DECLARE/SET/SELECT @v = ..., IF/ELSE; its statements answer with DONEINPROC.
' Not handled: transactions through SqlTransaction (the program uses none), MARS, encryption, OUTPUT
' parameters, RETURN. sp_attach_db takes the named data file as the catalog and sp_detach_db closes one (master.sqlite's
' sysdatabases keeps both), so the year-end close copies a catalog's file and attaches the copy under the new name.
' Usage: mono SqlServer.exe [--port 1433] --password <sa> [--data <folder>] [--schema <folder>] [--create <Catalog>]
Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading

Public Module Server
    Public Clave As String = ""
    Public Datos As String = "data"
    Public Guiones As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../src/BD")
    Private ReadOnly Candado As New Object

    Public Function Main(args As String()) As Integer
        Dim puerto = 1433, crear As String = Nothing
        For i = 0 To args.Length - 2
            Select Case args(i)
                Case "--port" : puerto = CInt(args(i + 1))
                Case "--password" : Clave = args(i + 1)
                Case "--data" : Datos = args(i + 1)
                Case "--schema" : Guiones = args(i + 1)
                Case "--create" : crear = args(i + 1)
            End Select
        Next
        ' --stdin: ends when standard input closes, i.e. when the process that started it has gone.
        If args.Contains("--stdin") Then
            Call New Thread(Sub()
                                Console.In.ReadToEnd()
                                Environment.Exit(0)
                            End Sub) With {.IsBackground = True}.Start()
        End If
        Directory.CreateDirectory(Datos)
        For Each f In {GetType(ColTSCI), GetType(ColTSDATE), GetType(FnLike), GetType(FnLen), GetType(FnGetDate), GetType(FnMonth),
                       GetType(FnYear), GetType(FnDay), GetType(FnDateDiff), GetType(FnDateAdd), GetType(FnLeft),
                       GetType(FnConvert), GetType(FnDbName), GetType(FnTipo), GetType(FnSinAcento)}
            SqliteFunction.RegisterFunction(f)
        Next
        If crear IsNot Nothing Then
            Try
                Console.WriteLine(Asegurar(crear))
                Return 0
            Catch ex As SqlError
                Console.Error.WriteLine(ex.Message)
                Return 1
            End Try
        End If
        ' Only the loopback address is listened on, so only programs on the same machine can
        ' connect, unlike SQL Server, which can accept connections from other hosts.
        Dim oyente As New TcpListener(IPAddress.Loopback, puerto)
        oyente.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1," & puerto & ", data in " & Path.GetFullPath(Datos))
        Do
            Dim cliente = oyente.AcceptTcpClient()
            Dim hilo As New Thread(Sub() Call New Sesion(cliente).Atender()) With {.IsBackground = True}
            hilo.Start()
        Loop
    End Function

    ' The catalog's file, created from its script (the prefix before the first "_") when missing.
    Public Function Asegurar(catalogo As String) As String
        ' Catalogs whose names begin with "Lic", and BDAut, are refused with error 4060 whether or
        ' not their file exists, unlike SQL Server, which opens any database that exists.
        If catalogo.StartsWith("Lic", StringComparison.OrdinalIgnoreCase) OrElse catalogo.Equals("BDAut", StringComparison.OrdinalIgnoreCase) Then Throw New SqlError(4060, "Cannot open database """ & catalogo & """ requested by the login. The login failed.")
        SyncLock Candado
            Dim archivo = Archivo_(catalogo)
            If File.Exists(archivo) Then Return archivo
            If archivo = "" Then Throw New SqlError(4060, "Cannot open database """ & catalogo & """ requested by the login. The login failed.")
            Dim guion = If(Directory.Exists(Guiones), Directory.GetFiles(Guiones, "*.sql").FirstOrDefault(
                Function(g) Path.GetFileNameWithoutExtension(g).Equals(catalogo.Split("_"c)(0), StringComparison.OrdinalIgnoreCase)), Nothing)
            If guion Is Nothing AndAlso Not catalogo.Equals("master", StringComparison.OrdinalIgnoreCase) Then
                Throw New SqlError(4060, "Cannot open database """ & catalogo & """ requested by the login. The login failed.")
            End If
            Dim temporal = archivo & ".tmp"
            File.Delete(temporal)
            Using s As New Sesion(Nothing)
                s.Abrir(temporal, catalogo)
                If guion IsNot Nothing Then
                    For Each lote In Regex.Split(File.ReadAllText(guion), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                        s.Lote(lote, False)
                    Next
                End If
            End Using
            File.Move(temporal, archivo)
            Return archivo
        End SyncLock
    End Function

    ' The catalog's file: the one sp_attach_db named ("" once detached, as in master..sysdatabases), else <data>/<Catalog>.sqlite.
    Public Function Archivo_(catalogo As String) As String
        If Not catalogo.Equals("master", StringComparison.OrdinalIgnoreCase) Then
            Dim adjunto = Registro("SELECT IFNULL(filename, '') FROM sysdatabases WHERE name = @n", catalogo, Nothing)
            If adjunto IsNot Nothing Then Return CStr(adjunto)
        End If
        Dim existente = Directory.GetFiles(Datos, "*.sqlite").FirstOrDefault(Function(f) Path.GetFileNameWithoutExtension(f).Equals(catalogo, StringComparison.OrdinalIgnoreCase))
        Return If(existente, Path.Combine(Datos, catalogo & ".sqlite"))
    End Function

    ' master's sysdatabases (name, filename): catalogs attached from a named file, or detached (filename NULL).
    Public Function Registro(sql As String, nombre As String, archivo As String) As Object
        SyncLock Candado
            Using c As New SqliteConnection("Data Source=" & Path.Combine(Datos, "master.sqlite")), cmd As New SqliteCommand("PRAGMA busy_timeout = 10000; CREATE TABLE IF NOT EXISTS sysdatabases (name TEXT PRIMARY KEY COLLATE NOCASE, filename TEXT)", c)
                c.Open()
                cmd.ExecuteNonQuery() : cmd.CommandText = sql
                cmd.Parameters.Add(New SqliteParameter("@n", nombre)) : cmd.Parameters.Add(New SqliteParameter("@f", archivo))
                Return cmd.ExecuteScalar()
            End Using
        End SyncLock
    End Function

    ' A Windows file name as the program sends it: backslashes as "/", the file's name matched case-insensitively.
    Public Function Fisico(ruta As String) As String
        Dim f = Path.GetFullPath(ruta.Replace("\"c, "/"c)), carpeta = Path.GetDirectoryName(f)
        If Not Directory.Exists(carpeta) Then Return Nothing
        Return Directory.GetFiles(carpeta).FirstOrDefault(Function(x) Path.GetFileName(x).Equals(Path.GetFileName(f), StringComparison.OrdinalIgnoreCase))
    End Function

    ' Any value as a date (stored text in any literal form, or a DateTime).
    Public Function AFecha(v As Object, ByRef f As DateTime) As Boolean
        If TypeOf v Is DateTime Then f = CDate(v) : Return True
        If TypeOf v Is String Then Return Fechas.Leer(CStr(v), f) OrElse DateTime.TryParse(CStr(v), CultureInfo.InvariantCulture, DateTimeStyles.None, f)
        Return False
    End Function
End Module

Public Class Sesion
    Implements IEsquema, IDisposable
    Private ReadOnly tds As Tds
    Private ReadOnly cliente As TcpClient
    Private cn As SqliteConnection
    Private catalogoActual As String = "master"
    Private ReadOnly adjuntos As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private tipos As Dictionary(Of String, String)
    Private vistas As Dictionary(Of String, List(Of Tok))
    Private parametros As New Dictionary(Of String, TdsParametro)(StringComparer.OrdinalIgnoreCase)
    Private enRpc As Boolean
    Private enProc As Integer

    Public Sub New(c As TcpClient)
        cliente = c
        If c IsNot Nothing Then c.NoDelay = True : tds = New Tds(c.GetStream())
    End Sub

    Public Sub Atender()
        Try
            Dim d As Byte() = Nothing
            Do
                Select Case tds.Leer(d)
                    Case &H12 : tds.Prelogin()
                    Case &H10 : If Not Login(d) Then Exit Do
                    Case &H1
                        Dim l As New TdsLector(d) : l.SaltarCabeceras()
                        parametros.Clear() : enRpc = False
                        Lote(l.Resto(), True) : tds.Enviar()
                    Case &H3 : Rpc(d) : tds.Enviar()
                    ' The attention acknowledgement (DONE with status 0x20) is sent at once.
                    ' Nothing is interrupted, because a session reads its next packet only after
                    ' the previous batch has run to its end, unlike SQL Server, which cancels the
                    ' running batch.
                    Case &H6 : tds.Done(&HFD, &H20, 0, 0) : tds.Enviar()
                    Case &HE : tds.Done(&HFD, 0, 0, 0) : tds.Enviar()
                    Case Else : Exit Do
                End Select
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine(ex)
        Finally
            Dispose()
        End Try
    End Sub

    Private Function Login(d As Byte()) As Boolean
        Dim campo = Function(o As Integer) Encoding.Unicode.GetString(d, d(o) Or (CInt(d(o + 1)) << 8), 2 * (d(o + 2) Or (CInt(d(o + 3)) << 8)))
        Dim pw = Encoding.Unicode.GetBytes(campo(44))
        For i = 0 To pw.Length - 1
            Dim b = pw(i) Xor &HA5
            pw(i) = CByte(((b << 4) And &HF0) Or (b >> 4))
        Next
        Dim usuario = campo(40), catalogo = campo(68)
        If catalogo = "" Then catalogo = "master"
        ' Only the login sa is accepted, checked against the single password given with
        ' --password, unlike SQL Server, which keeps many logins, each with its own password.
        If Not usuario.Equals("sa", StringComparison.OrdinalIgnoreCase) OrElse Encoding.Unicode.GetString(pw) <> Server.Clave Then
            tds.ErrorSql(18456, 14, "Login failed for user '" & usuario & "'.")
            tds.Done(&HFD, 2, 0, 0) : tds.Enviar()
            Return False
        End If
        Try
            Abrir(Asegurar(catalogo), catalogo)
        Catch ex As SqlError
            tds.ErrorSql(ex.Numero, 11, ex.Message) : tds.ErrorSql(18456, 14, "Login failed for user 'sa'.")
            tds.Done(&HFD, 2, 0, 0) : tds.Enviar()
            Return False
        End Try
        tds.EnvCambio(1, catalogoActual, "master")
        tds.LoginAck()
        tds.Done(&HFD, 0, 0, 0) : tds.Enviar()
        Return True
    End Function

    Public Sub Abrir(archivo As String, catalogo As String)
        cn?.Dispose()
        adjuntos.Clear() : tipos = Nothing
        cn = New SqliteConnection("Data Source=" & archivo)
        cn.Open()
        catalogoActual = catalogo
        Dim vistas = "PRAGMA busy_timeout = 10000;" &
            "CREATE TEMP VIEW TSMAESTRO AS SELECT rowid AS rowid, * FROM main.sqlite_master WHERE tbl_name <> 'TSPROC';" &
            "CREATE TEMP VIEW SYS_OBJECTS AS SELECT rowid AS object_id, name, CASE type WHEN 'table' THEN 'U' ELSE 'V' END AS type FROM main.sqlite_master WHERE type IN ('table','view');" &
            "CREATE TEMP VIEW SYS_TABLES AS SELECT object_id, name FROM SYS_OBJECTS WHERE type = 'U';" &
            "CREATE TEMP VIEW SYS_INDEXES AS SELECT t.rowid AS object_id, i.name AS name FROM main.sqlite_master i JOIN main.sqlite_master t ON t.name = i.tbl_name AND t.type = 'table' WHERE i.type = 'index';" &
            "CREATE TEMP VIEW SYS_COLUMNS AS SELECT t.rowid AS object_id, c.name AS name, c.cid + 1 AS column_id FROM main.sqlite_master t JOIN pragma_table_info(t.name) c WHERE t.type IN ('table','view');" &
            "CREATE TEMP VIEW INFORMATION_SCHEMA_TABLES AS SELECT '@c' AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME, CASE type WHEN 'table' THEN 'BASE TABLE' ELSE 'VIEW' END AS TABLE_TYPE FROM main.sqlite_master WHERE type IN ('table','view');" &
            "CREATE TEMP VIEW INFORMATION_SCHEMA_COLUMNS AS SELECT '@c' AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, t.name AS TABLE_NAME, c.name AS COLUMN_NAME, c.cid + 1 AS ORDINAL_POSITION, c.dflt_value AS COLUMN_DEFAULT, " &
            "CASE c.""notnull"" WHEN 1 THEN 'NO' ELSE 'YES' END AS IS_NULLABLE, TSTIPO(c.type) AS DATA_TYPE, NULL AS CHARACTER_MAXIMUM_LENGTH, NULL AS CHARACTER_OCTET_LENGTH, NULL AS NUMERIC_PRECISION, NULL AS NUMERIC_PRECISION_RADIX, " &
            "NULL AS NUMERIC_SCALE, NULL AS DATETIME_PRECISION, NULL AS CHARACTER_SET_CATALOG, NULL AS CHARACTER_SET_SCHEMA, NULL AS CHARACTER_SET_NAME, NULL AS COLLATION_CATALOG FROM main.sqlite_master t JOIN pragma_table_info(t.name) c WHERE t.type IN ('table','view');" &
            "CREATE TEMP VIEW sysprocesses AS SELECT 0 AS spid, '' AS loginame, '' AS hostname, '' AS cmd, 0 AS dbid WHERE 0;"
        vistas = vistas.Replace("FROM main.sqlite_master t", "FROM TSMAESTRO t").Replace("JOIN main.sqlite_master t", "JOIN TSMAESTRO t").Replace("FROM main.sqlite_master WHERE type IN", "FROM TSMAESTRO WHERE type IN")
        Using cmd As New SqliteCommand(vistas.Replace("@c", catalogo.Replace("'", "''")), cn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        cn?.Dispose() : cn = Nothing
        cliente?.Close()
    End Sub

    Private Sub Rpc(d As Byte())
        Dim l As New TdsLector(d), id = 0
        l.SaltarCabeceras()
        Dim nombre = l.Procedimiento(id)
        Dim lista As New List(Of TdsParametro)
        parametros.Clear() : enRpc = True
        Try
            While Not l.Fin()
                lista.Add(l.Parametro())
            End While
        Catch ex As NotSupportedException
            tds.ErrorSql(8016, 16, "The incoming RPC has a parameter of a type this stand-in doesn't read: " & ex.Message)
            Fin(True) : Return
        End Try
        If id = 10 OrElse String.Equals(nombre, "sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            For Each p In lista.Skip(2)
                parametros(p.Nombre) = p
            Next
            Lote(CStr(lista(0).Valor), True)
        ElseIf String.Equals(nombre, "sp_reset_connection", StringComparison.OrdinalIgnoreCase) Then
            ' Only a DONE is answered; the current catalog, the attached catalogs and the cached
            ' types stay as they were, unlike SQL Server, where sp_reset_connection returns the
            ' session to its state just after login.
            Fin(False)
        Else
            Dim conError = False
            Try
                Procedimiento(nombre, lista)
            Catch ex As SqlError
                conError = Falla(ex.Numero, ex.Message)
            Catch ex As SqliteException
                conError = Falla(ex)
            End Try
            Fin(conError)
        End If
    End Sub

    Private Sub Fin(conError As Boolean)
        If tds Is Nothing Then Return
        If enRpc Then
            tds.B(&H79) : tds.I32(If(conError, 1, 0))
            tds.Done(&HFE, If(conError, 2, 0), 0, 0)
        Else
            tds.Done(&HFD, If(conError, 2, 0), 0, 0)
        End If
    End Sub

    ' A batch: its statements one by one; the first error ends it (ERROR token, SqlException in the client).
    Public Sub Lote(sql As String, ultimo As Boolean)
        Dim conError = False
        Try
            Dim toks = Translate.Lexico(sql)
            If toks.Count > 2 AndAlso toks(0).Es("CREATE") AndAlso toks(1).Es("PROC", "PROCEDURE") Then
                CrearProc(toks)
            Else
                Lista(Translate.Analizar(toks))
            End If
        Catch ex As SqlError
            conError = Falla(ex.Numero, ex.Message)
        Catch ex As SqliteException
            conError = Falla(ex)
        Catch ex As Exception When TypeOf ex IsNot IOException
            conError = Falla(50000, ex.Message)
        End Try
        If ultimo Then Fin(conError)
    End Sub

    Private Function Falla(numero As Integer, texto As String) As Boolean
        If tds Is Nothing Then Console.Error.WriteLine("error " & numero & ": " & texto) Else tds.ErrorSql(numero, 16, texto)
        Return True
    End Function

    Private Function Falla(ex As SqliteException) As Boolean
        Dim m = ex.Message.Replace(vbCr, " ").Replace(vbLf, " "), x As Match
        x = Regex.Match(m, "no such table: (?:\w+\.)?(\S+)")
        If x.Success Then Return Falla(208, "Invalid object name '" & x.Groups(1).Value & "'.")
        x = Regex.Match(m, "no such column: (\S+)")
        If x.Success Then Return Falla(207, "Invalid column name '" & x.Groups(1).Value & "'.")
        If m.Contains("UNIQUE constraint failed") Then Return Falla(2627, "Violation of PRIMARY KEY constraint. Cannot insert duplicate key. (" & m & ")")
        If m.Contains("NOT NULL constraint failed") Then Return Falla(515, "Cannot insert the value NULL into column. (" & m & ")")
        If m.Contains("duplicate column name") Then Return Falla(2705, "Column names in each table must be unique. (" & m & ")")
        If m.Contains("already exists") Then Return Falla(2714, "There is already an object with that name in the database. (" & m & ")")
        If m.Contains("no such view") OrElse m.Contains("no such index") Then Return Falla(3701, "Cannot drop the object, because it does not exist. (" & m & ")")
        x = Regex.Match(m, "near ""([^""]*)"": syntax error")
        If x.Success Then Return Falla(102, "Incorrect syntax near '" & x.Groups(1).Value & "'.")
        Return Falla(50000, m)
    End Function

    Private Sub Lista(l As List(Of Sentencia))
        For Each s In l
            If s.Cond IsNot Nothing Then
                Dim cond = Translate.Traducir(s.Cond, Me)(0)
                Using cmd = Comando("SELECT CASE WHEN " & cond & " THEN 1 ELSE 0 END")
                    Lista(If(CLng(cmd.ExecuteScalar()) = 1, s.Entonces, s.SiNo))
                End Using
            ElseIf s.Toks.Count > 0 Then
                Una(s.Toks)
            End If
        Next
    End Sub

    Private Sub Una(t As List(Of Tok))
        Dim palabra = t(0).Txt.ToUpperInvariant(), segunda = If(t.Count > 1, t(1).Txt.ToUpperInvariant(), "")
        Select Case palabra
            Case "USE"
                Dim anterior = catalogoActual
                Abrir(Asegurar(t(1).Txt), t(1).Txt)
                tds?.EnvCambio(1, catalogoActual, anterior)
                Hecho(0, -1) : Return
            Case "DECLARE"
                For Each p In Comas(t.Skip(1))
                    Dim v = Declarada(p), k = p.FindIndex(Function(x) x.Txt = "=")
                    v.Valor = If(k > 0, Convertir(Escalar(p.Skip(k + 1).ToList()), v.Tipo), DBNull.Value)
                    parametros(v.Nombre) = v
                Next
                Hecho(0, -1) : Return
            Case "SET"
                If segunda.StartsWith("@") AndAlso t.Count > 3 AndAlso t(2).Txt = "=" Then Variable(t(1).Txt).Valor = Convertir(Escalar(t.Skip(3).ToList()), Variable(t(1).Txt).Tipo)
                Hecho(0, -1) : Return
            ' These do nothing but report DONE: PRINT sends no message, DBCC runs no check and
            ' RETURN does not end the batch or procedure, unlike SQL Server.
            Case "PRINT", "DBCC", "RETURN"
                Hecho(0, -1) : Return
            Case "BEGIN", "COMMIT", "ROLLBACK"
                Try
                    ' SQLite's error for a COMMIT or ROLLBACK with no open transaction, or a
                    ' nested BEGIN, is swallowed here, unlike SQL Server, which raises an error
                    ' for a COMMIT with no matching BEGIN TRANSACTION.
                    Using c = Comando(palabra) : c.ExecuteNonQuery() : End Using
                Catch ex As SqliteException   ' no transaction open, or one already open
                End Try
                Hecho(0, -1) : Return
            Case "EXEC", "EXECUTE"
                Dim k = If(t.Count > 3 AndAlso t(2).Txt = ".", 3, 1), args As New List(Of TdsParametro)
                For Each p In Comas(t.Skip(k + 1))
                    Dim nombre = If(p.Count > 2 AndAlso p(0).Tipo = "p"c AndAlso p(1).Txt = "=", p(0).Txt, "")
                    Dim v = p.Skip(If(nombre = "", 0, 2)).ToList()
                    args.Add(New TdsParametro With {.Nombre = nombre, .Valor = If(v.Count = 1 AndAlso v(0).Tipo = "w"c AndAlso Not v(0).Es("NULL"), v(0).Txt, Escalar(v))})
                Next
                Procedimiento(t(k).Txt, args) : Hecho(0, -1) : Return
            Case "SELECT"
                If segunda.StartsWith("@") AndAlso t.Count > 2 AndAlso t(2).Txt = "=" Then Asignar(t) : Hecho(0, -1) : Return
        End Select
        If palabra = "DROP" AndAlso (segunda = "PROC" OrElse segunda = "PROCEDURE") Then
            Dim nombre = t(If(t.Count > 4 AndAlso t(3).Txt = ".", 4, 2)).Txt
            If Cuerpo(nombre) Is Nothing Then Throw New SqlError(3701, "Cannot drop the procedure '" & nombre & "', because it does not exist or you do not have permission.")
            Using c As New SqliteCommand("DELETE FROM TSPROC WHERE TSProc_Nom = @tsnom", cn)
                c.Parameters.Add(New SqliteParameter("@tsnom", nombre)) : c.ExecuteNonQuery()
            End Using
            Hecho(0, -1) : Return
        End If
        ' CREATE DATABASE only makes an empty SQLite file, without running the catalog's script
        ' (Asegurar does that on first use when no file exists). Any file or size options after
        ' the name are ignored, unlike SQL Server.
        If segunda = "DATABASE" AndAlso (palabra = "CREATE" OrElse palabra = "DROP") Then
            Dim archivo = Archivo_(t(2).Txt), existe = File.Exists(archivo)
            If palabra = "CREATE" AndAlso existe Then Throw New SqlError(1801, "Database '" & t(2).Txt & "' already exists.")
            If palabra = "DROP" AndAlso Not existe Then Throw New SqlError(3701, "Cannot drop the database '" & t(2).Txt & "', because it does not exist.")
            If palabra = "CREATE" Then
                Using c As New SqliteConnection("Data Source=" & archivo) : c.Open() : End Using
            Else
                ' The file is deleted without checking other sessions that still have this catalog
                ' open, unlike SQL Server, which refuses to drop a database in use.
                SqliteConnection.ClearAllPools() : File.Delete(archivo)
            End If
            Hecho(0, -1) : Return
        End If
        Dim sqls = Translate.Traducir(t, Me)
        For Each x In sqls
            Ejecutar(x, palabra)
        Next
        If palabra = "CREATE" OrElse palabra = "ALTER" OrElse palabra = "DROP" Then tipos = Nothing
        If sqls.Count = 0 Then Hecho(0, -1)
    End Sub

    Private Sub Procedimiento(nombre As String, args As List(Of TdsParametro))
        Select Case nombre.ToLowerInvariant()
            Case "sp_password"
                ' Only the old and new passwords are read, and they are checked against the one
                ' server password; a login name given as a third argument is ignored, unlike SQL
                ' Server's sp_password, which changes the password of the named login.
                If Not String.Equals(If(args(0).Valor Is DBNull.Value, "", CStr(args(0).Valor)), Server.Clave) Then
                    Throw New SqlError(15211, "Old (current) password incorrect for user. The password was not changed.")
                End If
                Server.Clave = CStr(args(1).Valor)
            Case "sp_attach_db"      ' the named data file becomes the catalog; a missing log file is made anew
                Dim catalogo = CStr(args(0).Valor), archivo = If(args.Count > 1, Fisico(CStr(args(1).Valor)), Nothing)
                If File.Exists(Archivo_(catalogo)) Then Throw New SqlError(1801, "Database '" & catalogo & "' already exists. Choose a different database name.")
                If archivo Is Nothing Then Throw New SqlError(5120, "Unable to open the physical file """ & If(args.Count > 1, CStr(args(1).Valor), "") & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
                If args.Count > 2 AndAlso Fisico(CStr(args(2).Valor)) Is Nothing Then File.WriteAllBytes(CStr(args(2).Valor).Replace("\"c, "/"c), {})
                Registro("INSERT OR REPLACE INTO sysdatabases VALUES (@n, @f)", catalogo, archivo)
            Case "sp_detach_db"      ' the catalog is closed and no longer known; its file stays for copying
                If Not File.Exists(Archivo_(CStr(args(0).Valor))) Then Throw New SqlError(15010, "The database '" & CStr(args(0).Valor) & "' does not exist.")
                ' Pooled connections are cleared, but sessions that have the catalog open are not
                ' checked, unlike SQL Server, which refuses to detach a database in use.
                SqliteConnection.ClearAllPools()
                Registro("INSERT OR REPLACE INTO sysdatabases VALUES (@n, NULL)", CStr(args(0).Valor), Nothing)
            Case Else : Propio(nombre, args)
        End Select
    End Sub

    ' ---- the catalog's own procedures ----
    Private Sub CrearProc(t As List(Of Tok))
        Dim i = If(t.Count > 4 AndAlso t(3).Txt = ".", 4, 2), a = t.FindIndex(i, Function(x) x.Es("AS"))
        If a < 0 Then Throw New SqlError(102, "Incorrect syntax near '" & t(i).Txt & "'.")
        Dim lista = t.Skip(i + 1).Take(a - i - 1).ToList()
        If lista.Count > 0 AndAlso lista(0).Txt = "(" Then lista = lista.Skip(1).Take(lista.Count - 2).ToList()
        If Cuerpo(t(i).Txt) IsNot Nothing Then Throw New SqlError(2714, "There is already an object named '" & t(i).Txt & "' in the database.")
        Using c As New SqliteCommand("CREATE TABLE IF NOT EXISTS TSPROC (TSProc_Nom TEXT PRIMARY KEY COLLATE NOCASE, TSProc_Par TEXT, TSProc_Cuerpo TEXT);" &
                                     "INSERT INTO TSPROC VALUES (@tsnom, @tspar, @tscue)", cn)
            c.Parameters.Add(New SqliteParameter("@tsnom", t(i).Txt))
            c.Parameters.Add(New SqliteParameter("@tspar", Texto(lista)))
            c.Parameters.Add(New SqliteParameter("@tscue", Texto(t.Skip(a + 1))))
            c.ExecuteNonQuery()
        End Using
        Hecho(0, -1)
    End Sub

    ' The stored parameter list and body of a procedure, or Nothing.
    Private Function Cuerpo(nombre As String) As String()
        Using c As New SqliteCommand("SELECT name FROM main.sqlite_master WHERE name = 'TSPROC'", cn)
            If c.ExecuteScalar() Is Nothing Then Return Nothing
        End Using
        Using c As New SqliteCommand("SELECT TSProc_Par, TSProc_Cuerpo FROM TSPROC WHERE TSProc_Nom = @tsnom", cn)
            c.Parameters.Add(New SqliteParameter("@tsnom", nombre))
            Using rd = c.ExecuteReader()
                If rd.Read() Then Return {rd.GetString(0), rd.GetString(1)}
            End Using
        End Using
        Return Nothing
    End Function

    ' "@name type[(n[, m])] ..." -> a variable of that type.
    Private Shared Function Declarada(d As List(Of Tok)) As TdsParametro
        Dim k = If(d.Count > 2 AndAlso d(2).Txt = "(", Translate.Cierre(d, 2) + 1, 2)
        Dim v As New TdsParametro With {.Nombre = d(0).Txt, .Tipo = Texto(d.Skip(1).Take(k - 1)), .Valor = DBNull.Value}
        v.EsTexto = {"char", "varchar", "nchar", "nvarchar", "text"}.Contains(Regex.Match(v.Tipo.ToLowerInvariant(), "^\w*").Value)
        Return v
    End Function

    ' Runs the body with its parameters (by position, by @name, or their defaults) as its variables.
    Private Sub Propio(nombre As String, args As List(Of TdsParametro))
        Dim p = Cuerpo(nombre)
        If p Is Nothing Then Throw New SqlError(2812, "Could not find stored procedure '" & nombre & "'.")
        Dim vars As New Dictionary(Of String, TdsParametro)(StringComparer.OrdinalIgnoreCase), n = 0
        Dim posicionales = args.Where(Function(a) String.IsNullOrEmpty(a.Nombre)).ToList()
        For Each d In Comas(Translate.Lexico(p(0)))
            Dim v = Declarada(d), k = d.FindIndex(Function(x) x.Txt = "=")
            Dim dado = args.FirstOrDefault(Function(a) String.Equals(a.Nombre, v.Nombre, StringComparison.OrdinalIgnoreCase))
            If dado Is Nothing AndAlso n < posicionales.Count Then dado = posicionales(n)
            n += 1
            If dado IsNot Nothing Then
                v.Valor = Convertir(dado.Valor, v.Tipo)
            ElseIf k > 0 Then
                v.Valor = Convertir(Escalar(d.Skip(k + 1).TakeWhile(Function(x) Not x.Es("OUTPUT", "OUT")).ToList()), v.Tipo)
            Else
                Throw New SqlError(201, "Procedure or function '" & nombre & "' expects parameter '" & v.Nombre & "', which was not supplied.")
            End If
            vars(v.Nombre) = v
        Next
        If posicionales.Count > n Then Throw New SqlError(8144, "Procedure or function " & nombre & " has too many arguments specified.")
        Dim antes = parametros
        parametros = vars : enProc += 1
        Try
            Lista(Translate.Analizar(Translate.Lexico(p(1))))
        Finally
            parametros = antes : enProc -= 1
        End Try
    End Sub

    Private Function Variable(nombre As String) As TdsParametro
        Dim v As TdsParametro = Nothing
        If parametros.TryGetValue(nombre, v) Then Return v
        Throw New SqlError(137, "Must declare the scalar variable """ & nombre & """.")
    End Function

    ' The value of a T-SQL expression (with the session's variables).
    Private Function Escalar(e As List(Of Tok)) As Object
        Dim t = New List(Of Tok) From {New Tok("w"c, "SELECT")}
        t.AddRange(e)
        Using c = Comando(Translate.Traducir(t, Me)(0))
            Dim r = c.ExecuteScalar()
            Return If(r Is Nothing, DBNull.Value, r)
        End Using
    End Function

    ' SELECT @a = expr, @b = expr FROM ...: the variables take the values of the last row (none: unchanged).
    Private Sub Asignar(t As List(Of Tok))
        Dim fin = t.FindIndex(Function(x) x.Es("FROM")), destinos As New List(Of TdsParametro)
        Dim s = New List(Of Tok) From {t(0)}
        For Each p In Comas(t.Skip(1).Take(If(fin < 0, t.Count, fin) - 1))
            destinos.Add(Variable(p(0).Txt))
            If s.Count > 1 Then s.Add(New Tok("o"c, ","))
            s.AddRange(p.Skip(2))
        Next
        If fin > 0 Then s.AddRange(t.Skip(fin))
        Using c = Comando(Translate.Traducir(s, Me)(0)), rd = c.ExecuteReader()
            While rd.Read()
                For i = 0 To destinos.Count - 1
                    destinos(i).Valor = Convertir(rd.GetValue(i), destinos(i).Tipo)
                Next
            End While
        End Using
    End Sub

    ' A value as the declared type takes it (SQL Server's implicit conversion).
    Private Shared Function Convertir(v As Object, tipo As String) As Object
        If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
        Dim m = Regex.Match(tipo.ToLowerInvariant(), "^(\w+)\s*(?:\(\s*(\d+))?"), f As DateTime, d As Double
        Dim texto = If(TypeOf v Is DateTime, Fechas.Iso(CDate(v)), Convert.ToString(v, CultureInfo.InvariantCulture))
        Select Case m.Groups(1).Value
            Case "int", "smallint", "tinyint", "bigint", "bit", "decimal", "numeric", "money", "smallmoney", "float", "real"
                If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
                If Not Double.TryParse(texto.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
                    Throw New SqlError(8114, "Error converting data type varchar to " & m.Groups(1).Value & ".")
                End If
                ' A numeric string is truncated toward zero and its range is not checked (for
                ' example "1.9" as int gives 1, and 300 as tinyint stays 300), unlike SQL Server,
                ' which fails the first conversion and raises an overflow error for the second.
                If m.Groups(1).Value.Contains("int") OrElse m.Groups(1).Value = "bit" Then Return CLng(Math.Truncate(d))
                Return d
            Case "datetime", "smalldatetime", "date", "datetime2"
                If Not AFecha(v, f) Then Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
                Return Fechas.Iso(f)
            Case "char", "varchar", "nchar", "nvarchar"
                Dim n = If(m.Groups(2).Success, CInt(m.Groups(2).Value), 1)
                Return If(texto.Length > n, texto.Substring(0, n), texto)
            Case Else : Return v
        End Select
    End Function

    ' Splits tokens at their top-level commas.
    Private Shared Function Comas(t As IEnumerable(Of Tok)) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok)), actual As New List(Of Tok), prof = 0
        For Each x In t
            If x.Txt = "(" Then prof += 1
            If x.Txt = ")" Then prof -= 1
            If prof = 0 AndAlso x.Txt = "," Then r.Add(actual) : actual = New List(Of Tok) : Continue For
            actual.Add(x)
        Next
        If actual.Count > 0 Then r.Add(actual)
        Return r
    End Function

    Private Function Comando(sql As String) As SqliteCommand
        Dim c As New SqliteCommand(sql, cn)
        For Each m As Match In Regex.Matches(sql, "@\w+")
            If parametros.ContainsKey(m.Value) AndAlso Not c.Parameters.Contains(m.Value) Then c.Parameters.Add(New SqliteParameter(m.Value, parametros(m.Value).Valor))
        Next
        Return c
    End Function

    Private Sub Hecho(estado As Integer, filas As Long, Optional cmd As Integer = 0)
        If tds Is Nothing Then Return
        tds.Done(If(enRpc OrElse enProc > 0, &HFF, &HFD), 1 Or estado Or If(filas >= 0, &H10, 0), cmd, Math.Max(filas, 0))
    End Sub

    Private Sub Ejecutar(sql As String, palabra As String)
        Using c = Comando(sql), rd = c.ExecuteReader()
            If rd.FieldCount = 0 Then
                rd.Close()
                Hecho(0, If(palabra = "INSERT" OrElse palabra = "UPDATE" OrElse palabra = "DELETE" OrElse palabra = "TRUNCATE", rd.RecordsAffected, -1))
                Return
            End If
            Dim n = rd.FieldCount, filas As New List(Of Object()), decl(n - 1) As String
            For i = 0 To n - 1
                decl(i) = rd.GetDataTypeName(i)
            Next
            While rd.Read()
                Dim v(n - 1) As Object
                For i = 0 To n - 1
                    v(i) = rd.GetValue(i)
                Next
                filas.Add(v)
            End While
            If tds Is Nothing Then Return
            Dim cols As New List(Of TdsColumna), locales As New Dictionary(Of String, List(Of Tok))(StringComparer.OrdinalIgnoreCase)
            Resultados.ListaSelect(Translate.Lexico(sql), locales)
            For i = 0 To n - 1
                Dim k = i
                Dim nombre = rd.GetName(k)   ' an expression with no alias has no name, as in SQL Server
                Dim expr As List(Of Tok) = Nothing
                If decl(k) = "" AndAlso Not locales.TryGetValue(nombre, expr) Then expr = Vista(nombre)
                Dim col = If(expr Is Nothing, Nothing, Resultados.Estatico(expr, Me, 0))
                If col Is Nothing Then col = Resultados.Columna("", decl(k), filas.Select(Function(f) f(k)))
                col.Nombre = If(nombre.IndexOfAny("()'+*/".ToCharArray()) >= 0, "", nombre)
                cols.Add(col)
            Next
            tds.Metadatos(cols)
            For Each f In filas
                For i = 0 To n - 1
                    f(i) = Resultados.Valor(f(i), cols(i))
                Next
                tds.Fila(cols, f)
            Next
            Hecho(0, filas.Count, &HC1)
        End Using
    End Sub

    ' ---- IEsquema ----
    Public ReadOnly Property Catalogo As String Implements IEsquema.Catalogo
        Get
            Return catalogoActual
        End Get
    End Property

    Public Function Esquema(nombre As String) As String Implements IEsquema.Esquema
        If nombre.Equals(catalogoActual, StringComparison.OrdinalIgnoreCase) Then Return "main"
        If Not adjuntos.ContainsKey(nombre) Then
            Dim archivo = Asegurar(nombre)
            Using c As New SqliteCommand("ATTACH DATABASE @f AS """ & nombre & """", cn)
                c.Parameters.Add(New SqliteParameter("@f", archivo))
                c.ExecuteNonQuery()
            End Using
            adjuntos(nombre) = archivo
        End If
        Return nombre
    End Function

    Public Function TipoColumna(col As String) As String Implements IEsquema.TipoColumna
        Return Regex.Match(Declarado(col).ToLowerInvariant(), "^\w*").Value
    End Function

    ' Declared types of the catalog's columns, and the expressions of the views' columns (by alias).
    Public Function Declarado(col As String) As String
        If tipos Is Nothing Then
            tipos = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            vistas = New Dictionary(Of String, List(Of Tok))(StringComparer.OrdinalIgnoreCase)
            Using c As New SqliteCommand("SELECT c.name, c.type, t.sql FROM main.sqlite_master t JOIN pragma_table_info(t.name) c WHERE t.type IN ('table', 'view') ORDER BY t.type", cn), rd = c.ExecuteReader()
                While rd.Read()
                    If Not tipos.ContainsKey(rd.GetString(0)) AndAlso rd.GetString(1) <> "" Then tipos(rd.GetString(0)) = rd.GetString(1)
                    If rd.GetString(1) = "" AndAlso Not vistas.ContainsKey(rd.GetString(0)) Then
                        Resultados.ListaSelect(Translate.Lexico(rd.GetString(2)), vistas)
                    End If
                End While
            End Using
        End If
        Dim r As String = Nothing
        Return If(tipos.TryGetValue(col, r), r, "")
    End Function

    Public Function Vista(alias_ As String) As List(Of Tok)
        Declarado("")
        Dim r As List(Of Tok) = Nothing
        Return If(vistas.TryGetValue(alias_, r), r, Nothing)
    End Function

    Public Function Columnas(tabla As String) As List(Of String) Implements IEsquema.Columnas
        Dim r As New List(Of String)
        Using c As New SqliteCommand("SELECT name FROM pragma_table_info(@t) WHERE NOT (pk = 1 AND type = 'INTEGER')", cn)
            c.Parameters.Add(New SqliteParameter("@t", tabla))
            Using rd = c.ExecuteReader()
                While rd.Read() : r.Add(rd.GetString(0)) : End While
            End Using
        End Using
        Return r
    End Function

    Public Function ParamTexto(nombre As String) As Boolean Implements IEsquema.ParamTexto
        Dim p As TdsParametro = Nothing
        Return parametros.TryGetValue(nombre, p) AndAlso p.EsTexto
    End Function
End Class

' Result columns: the TDS type from the declared type of the column, or from the values of an expression.
Public Module Resultados
    Public Function Columna(nombre As String, decl As String, valores As IEnumerable(Of Object)) As TdsColumna
        Dim c As New TdsColumna With {.Nombre = nombre}
        Dim m = Regex.Match(If(decl, "").ToLowerInvariant(), "^\s*(\w+)[^(]*(?:\(\s*(-?\d+)\s*(?:,\s*(\d+))?\s*\))?")
        Dim b = m.Groups(1).Value, a1 = If(m.Groups(2).Success, CInt(m.Groups(2).Value), 0)
        Select Case b
            Case "int", "integer" : c.Tipo = TdsTipo.Int : c.Largo = 4
            Case "smallint" : c.Tipo = TdsTipo.Int : c.Largo = 2
            Case "tinyint" : c.Tipo = TdsTipo.Int : c.Largo = 1
            Case "bigint" : c.Tipo = TdsTipo.Int : c.Largo = 8
            Case "bit" : c.Tipo = TdsTipo.Bit
            Case "decimal", "numeric"
                c.Tipo = TdsTipo.Dec : c.Precision = CByte(If(a1 > 0, a1, 18))
                c.Escala = CByte(If(m.Groups(3).Success, CInt(m.Groups(3).Value), 0))
            Case "money", "smallmoney" : c.Tipo = TdsTipo.Money
            Case "float" : c.Tipo = TdsTipo.Flt : c.Largo = 8
            Case "real" : c.Tipo = TdsTipo.Flt : c.Largo = 4
            Case "char", "nchar" : c.Tipo = TdsTipo.Str : c.Largo = If(a1 > 0, a1, 1) : c.Relleno = True
            Case "varchar", "nvarchar", "sysname" : c.Tipo = TdsTipo.Str : c.Largo = If(a1 = 0, 1, a1)
            Case "text", "ntext", "xml", "uniqueidentifier", "time" : c.Tipo = TdsTipo.Str : c.Largo = -1
            Case "datetime", "smalldatetime", "date", "datetime2" : c.Tipo = TdsTipo.Fecha
            Case "image", "varbinary", "binary", "timestamp" : c.Tipo = TdsTipo.Bin
            Case Else : Inferir(c, valores)
        End Select
        Return c
    End Function

    ' "SELECT [DISTINCT] expr AS alias, t.col, ..." of the outermost SELECT: alias -> expression.
    Public Sub ListaSelect(t As List(Of Tok), r As Dictionary(Of String, List(Of Tok)))
        Dim i = t.FindIndex(Function(x) x.Es("SELECT"))
        If i < 0 Then Return
        i += 1
        If i < t.Count AndAlso t(i).Es("DISTINCT", "ALL") Then i += 1
        Dim item As New List(Of Tok), prof = 0
        While i <= t.Count
            Dim x = If(i < t.Count, t(i), Nothing)
            If x IsNot Nothing AndAlso x.Txt = "(" Then prof += 1
            If x IsNot Nothing AndAlso x.Txt = ")" Then prof -= 1
            If x Is Nothing OrElse (prof = 0 AndAlso (x.Txt = "," OrElse x.Es("FROM"))) Then
                Dim n = item.Count
                If n >= 3 AndAlso item(n - 2).Es("AS") Then
                    r(item(n - 1).Txt) = item.Take(n - 2).ToList()
                ElseIf n > 0 AndAlso item(n - 1).EsNombre() AndAlso (n = 1 OrElse item(n - 2).Txt = ".") Then
                    r(item(n - 1).Txt) = item
                End If
                If x Is Nothing OrElse x.Es("FROM") Then Exit While
                item = New List(Of Tok)
            Else
                item.Add(x)
            End If
            i += 1
        End While
    End Sub

    ' The type SQL Server would give an expression: literals, columns, aggregates, functions, arithmetic.
    Public Function Estatico(e As List(Of Tok), s As Sesion, prof As Integer) As TdsColumna
        If e.Count = 0 OrElse prof > 4 Then Return Nothing
        Dim x = e(0)
        If e.Count = 1 OrElse (e.Count = 3 AndAlso e(1).Txt = ".") Then
            x = e(e.Count - 1)
            If x.Tipo = "n"c Then
                ' A literal such as 1.25 gets precision 18 and a scale equal to its decimal digits
                ' (here 2), unlike SQL Server, which gives it a precision equal to its digit
                ' count, numeric(3,2).
                If Not x.Txt.Contains(".") Then Return New TdsColumna With {.Tipo = TdsTipo.Int, .Largo = 4}
                Return New TdsColumna With {.Tipo = TdsTipo.Dec, .Precision = 18, .Escala = CByte(x.Txt.Length - x.Txt.IndexOf("."c) - 1)}
            End If
            ' A string literal is typed with a length of 4000, unlike SQL Server, which gives it
            ' the literal's own length.
            If x.Tipo = "s"c Then Return New TdsColumna With {.Tipo = TdsTipo.Str, .Largo = 4000}
            If Not x.EsNombre() Then Return Nothing
            Dim d = s.Declarado(x.Txt)
            If d <> "" Then Return Columna("", d, {})
            Dim v = s.Vista(x.Txt)
            Return If(v Is Nothing OrElse v Is e, Nothing, Estatico(v, s, prof + 1))
        End If
        If x.Tipo = "w"c AndAlso e(1).Txt = "(" AndAlso Translate.Cierre(e, 1) = e.Count - 1 Then
            Dim dentro = e.Skip(2).Take(e.Count - 3).TakeWhile(Function(z) z.Txt <> ",").ToList()
            Select Case x.Txt.ToUpperInvariant()
                Case "COUNT", "MONTH", "YEAR", "DAY", "DATEDIFF", "LEN" : Return New TdsColumna With {.Tipo = TdsTipo.Int, .Largo = 4}
                Case "GETDATE", "DATEADD" : Return New TdsColumna With {.Tipo = TdsTipo.Fecha}
                Case "TSCONVERT" : Return Columna("", e(2).Txt, {})
                Case "SUM", "MAX", "MIN", "AVG", "IFNULL", "ROUND", "ABS"
                    Dim c = Estatico(dentro, s, prof + 1)
                    If c IsNot Nothing AndAlso c.Tipo = TdsTipo.Dec AndAlso x.Txt.ToUpperInvariant() = "SUM" Then c.Precision = 38
                    Return c
                ' Any other function is sent as a string column of length 4000, unlike SQL Server,
                ' which gives each function its own result type.
                Case Else : Return New TdsColumna With {.Tipo = TdsTipo.Str, .Largo = 4000}
            End Select
        End If
        ' arithmetic: the widest operand type
        Dim r As TdsColumna = Nothing
        For k = 0 To e.Count - 1
            If e(k).Txt = "||" Then Return New TdsColumna With {.Tipo = TdsTipo.Str, .Largo = 4000}
            If Not (e(k).Tipo = "n"c OrElse e(k).EsNombre()) OrElse (k + 1 < e.Count AndAlso (e(k + 1).Txt = "." OrElse e(k + 1).Txt = "(")) Then Continue For
            Dim c = Estatico(New List(Of Tok) From {e(k)}, s, prof + 1)
            If c Is Nothing OrElse c.Tipo = TdsTipo.Fecha Then Return c
            If c.Tipo = TdsTipo.Str Then Return New TdsColumna With {.Tipo = TdsTipo.Str, .Largo = 4000}
            If r Is Nothing OrElse c.Tipo = TdsTipo.Flt OrElse (c.Tipo <> TdsTipo.Int AndAlso r.Tipo = TdsTipo.Int) Then
                r = c
            ElseIf r.Tipo = TdsTipo.Dec AndAlso c.Tipo = TdsTipo.Dec Then
                r = New TdsColumna With {.Tipo = TdsTipo.Dec, .Precision = 38, .Escala = CByte(Math.Min(6, If(e.Any(Function(z) z.Txt = "*"), r.Escala + c.Escala, Math.Max(r.Escala, c.Escala))))}
            End If
        Next
        ' Arithmetic on a money operand is sent as decimal(38,4), unlike SQL Server, where money
        ' with money stays money.
        If r IsNot Nothing AndAlso r.Tipo = TdsTipo.Money Then r = New TdsColumna With {.Tipo = TdsTipo.Dec, .Precision = 38, .Escala = 4}
        Return r
    End Function

    Private Sub Inferir(c As TdsColumna, valores As IEnumerable(Of Object))
        Dim v = valores.Where(Function(x) x IsNot Nothing AndAlso x IsNot DBNull.Value).ToList()
        Dim f As DateTime
        c.Tipo = TdsTipo.Str : c.Largo = 4000
        If v.Count = 0 Then Return
        If v.All(Function(x) TypeOf x Is Long OrElse TypeOf x Is Integer) Then
            c.Tipo = TdsTipo.Int
            c.Largo = If(v.All(Function(x) CLng(x) >= Integer.MinValue AndAlso CLng(x) <= Integer.MaxValue), 4, 8)
        ElseIf v.All(Function(x) TypeOf x Is Long OrElse TypeOf x Is Integer OrElse TypeOf x Is Double OrElse TypeOf x Is Decimal) Then
            c.Tipo = TdsTipo.Dec : c.Precision = 38
            c.Escala = CByte(Math.Max(2, v.Max(Function(x) Decimales(Math.Round(CDec(x), 6)))))
        ElseIf v.All(Function(x) TypeOf x Is Byte()) Then
            c.Tipo = TdsTipo.Bin
        ElseIf v.All(Function(x) TypeOf x Is DateTime OrElse (TypeOf x Is String AndAlso CStr(x).Trim() <> "" AndAlso Fechas.Leer(CStr(x), f))) Then
            c.Tipo = TdsTipo.Fecha
        ElseIf v.Any(Function(x) x.ToString().Length > 4000) Then
            c.Largo = -1
        End If
    End Sub

    Private Function Decimales(d As Decimal) As Integer
        Dim s = d.ToString(CultureInfo.InvariantCulture).TrimEnd("0"c)
        Return If(s.Contains("."), s.Length - s.IndexOf("."c) - 1, 0)
    End Function

    ' A stored value as the column's type (Nothing when it can't be read as that type).
    Public Function Valor(v As Object, c As TdsColumna) As Object
        If v Is Nothing OrElse v Is DBNull.Value Then Return Nothing
        Dim d As Double, f As DateTime
        Select Case c.Tipo
            Case TdsTipo.Int, TdsTipo.Bit, TdsTipo.Dec, TdsTipo.Money, TdsTipo.Flt
                If TypeOf v Is String Then
                    If Not Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return Nothing
                    v = d
                ElseIf TypeOf v Is Boolean Then
                    v = If(CBool(v), 1, 0)
                ElseIf TypeOf v Is Byte() OrElse TypeOf v Is DateTime Then
                    Return Nothing
                End If
                If c.Tipo = TdsTipo.Int Then Return CLng(Math.Truncate(CDec(v)))
                If c.Tipo = TdsTipo.Bit Then Return CDbl(v) <> 0
                If c.Tipo = TdsTipo.Flt Then Return CDbl(v)
                Return CDec(v)
            Case TdsTipo.Fecha
                Return If(AFecha(v, f), CObj(f), Nothing)
            Case TdsTipo.Bin
                Return If(TypeOf v Is Byte(), v, Encoding.Unicode.GetBytes(v.ToString()))
            Case Else
                Dim s = If(TypeOf v Is DateTime, Fechas.Iso(CDate(v)), If(TypeOf v Is Double, CDbl(v).ToString("R", CultureInfo.InvariantCulture),
                        If(TypeOf v Is Byte(), Encoding.Unicode.GetString(DirectCast(v, Byte())), Convert.ToString(v, CultureInfo.InvariantCulture))))
                Return If(c.Relleno AndAlso s.Length < c.Largo, s.PadRight(c.Largo), s)
        End Select
    End Function
End Module
