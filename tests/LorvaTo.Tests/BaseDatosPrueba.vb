Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Starts the SQL Server stand-in (stubs/SqlServer) once for the test run, on a free port with a new data
''' folder, and sets the Module1 connection values as the program's start sets them (Define_conexion and
''' the year chosen in frmFac_AnoOperacion).
''' </summary>
Friend Module BaseDatosPrueba
    Private prcServidor As Process
    Private strServidor As String

    Friend Sub Conectar(Optional ByVal strAno As String = "2026")
        If prcServidor Is Nothing Then
            Dim strRaiz = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))
            Dim lsnPuerto As New TcpListener(IPAddress.Loopback, 0)
            lsnPuerto.Start() : Dim intPuerto = CType(lsnPuerto.LocalEndpoint, IPEndPoint).Port : lsnPuerto.Stop()
            Dim strDatos = Path.Combine(Path.GetTempPath(), "LorvaToPruebas" & intPuerto)
            If Directory.Exists(strDatos) Then Directory.Delete(strDatos, True) ' catalogs left by an earlier run on that port
            Dim inf As New ProcessStartInfo("mono", String.Join(" ", """" & Path.Combine(strRaiz, "stubs", "SqlServer", "bin", "Debug", "net48", "SqlServer.exe") & """",
                "--port", intPuerto, "--password", "Prueba.1", "--data", """" & strDatos & """", "--schema", """" & Path.Combine(strRaiz, "src", "BD") & """", "--stdin"))
            ' The stand-in ends when its standard input closes, that is when the test run ends.
            inf.UseShellExecute = False : inf.RedirectStandardInput = True : inf.RedirectStandardOutput = True : inf.RedirectStandardError = True
            prcServidor = Process.Start(inf)
            prcServidor.BeginOutputReadLine() : prcServidor.BeginErrorReadLine()
            For intI = 1 To 100
                Try
                    Using cli As New TcpClient("127.0.0.1", intPuerto)
                    End Using
                    Exit For
                Catch ex As SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
            strServidor = "127.0.0.1," & intPuerto
        End If
        modSvrSql = strServidor : modPswSql = "Prueba.1"
        ' Each test class works in per-year catalogs of its own (the licence key part of their names), so
        ' what one class saves (parameters, period, the start's Verifica_Version) does not reach another.
        Dim typPrueba = New StackFrame(1).GetMethod().DeclaringType
        Do While typPrueba.DeclaringType IsNot Nothing : typPrueba = typPrueba.DeclaringType : Loop
        modClaveLicencia = typPrueba.Name
        Dim strBase = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog="
        modstrBDSEG = "BDSeg" : modstrCnnBDSEG = strBase & modstrBDSEG & ";POOLING=FALSE"
        modstrBDPol = "BDPol" : modstrcnnBDPol = strBase & modstrBDPol & ";POOLING=FALSE"
        modAno = strAno
        modstrBDOpe = "BDOpe_" & modClaveLicencia & "_" & strAno : modstrcnnBDOpe = strBase & modstrBDOpe & ";POOLING=FALSE"
        modstrBDCxc = "BDCxc_" & modClaveLicencia & "_" & strAno : modstrcnnBDCxc = strBase & modstrBDCxc & ";POOLING=FALSE"
        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & strAno : modstrcnnBDCnt = strBase & modstrBDCnt & ";POOLING=FALSE"
    End Sub

    ''' <summary>Runs one statement with parameters on a catalog's connection string.</summary>
    Friend Function Ejecutar(ByVal strCnn As String, ByVal strSql As String, ParamArray valores() As Object) As DataTable
        Using cnn As New SqlClient.SqlConnection(strCnn), dap As New SqlClient.SqlDataAdapter(strSql, cnn)
            For intI = 0 To valores.Length - 1
                dap.SelectCommand.Parameters.AddWithValue("@p" & intI, valores(intI))
            Next
            Dim dat As New DataTable
            dap.Fill(dat)
            Return dat
        End Using
    End Function
End Module

''' <summary>
''' Runs an action while atender is handed each visible form whenever the UI thread waits for input (Application.Idle:
''' under Mono it is raised in a dialog's modal loop once the dialog is mapped and active, never while it is being shown).
''' One handler is not re-entered; a nested call's handler answers the dialogs the outer one's work opens.
''' A quit message Mono leaves in the queue (seen after a form was closed and disposed while it was being shown) would
''' end the next dialog's modal loop before it is answered: DoEvents takes it out first.
''' </summary>
Friend Module MensajesPrueba
    Friend Sub Atender(ByVal accion As Action, ByVal atender As Action(Of Form))
        Dim bolDentro = False
        Dim hnd As EventHandler = Sub()
                                      If bolDentro Then Return
                                      bolDentro = True
                                      Try
                                          Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList().ForEach(atender)
                                      Finally
                                          bolDentro = False
                                      End Try
                                  End Sub
        Application.DoEvents()
        AddHandler Application.Idle, hnd
        Try
            accion()
        Finally
            RemoveHandler Application.Idle, hnd
        End Try
    End Sub

    ''' <summary>Runs an action that may show message boxes: each one is answered (its strBoton button clicked when it has one,
    ''' else closed) and its text returned once, so a test reads what the program told the user.</summary>
    Friend Function Responder(ByVal accion As Action, Optional ByVal strBoton As String = Nothing) As List(Of String)
        Dim lstTextos As New List(Of String), vistos As New HashSet(Of Form)
        Atender(accion, Sub(frm)
                            If frm.GetType().Name <> "MessageBoxForm" Then Return
                            If vistos.Add(frm) Then lstTextos.Add(String.Join(" ", frm.Controls.Cast(Of Control).Select(Function(c) c.Text)) & " " & CStr(frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(frm)))
                            Dim btn = frm.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = strBoton)
                            If btn Is Nothing Then frm.Close() Else btn.PerformClick()
                        End Sub)
        Return lstTextos
    End Function
End Module
