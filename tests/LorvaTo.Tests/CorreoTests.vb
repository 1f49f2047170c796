Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Public Class CorreoTests
    ' SMTP sink on 127.0.0.1 for one session: answers every command and returns what it received.
    Friend Shared Function Buzon(ByRef intPuerto As Integer) As Threading.Tasks.Task(Of String)
        ' Port 0 lets the system choose a free port. It is written back through the ByRef
        ' parameter before the task starts, so the caller can set mPtoSmtp before sending.
        Dim lis As New TcpListener(IPAddress.Loopback, 0)
        lis.Start() : intPuerto = CType(lis.LocalEndpoint, IPEndPoint).Port
        Return Threading.Tasks.Task.Run(Function()
                                            ' Only one client is accepted. CRLF line endings and
                                            ' AutoFlush make each reply reach the client at once,
                                            ' because the SMTP client waits for every reply before
                                            ' it sends its next command.
                                            Using cli = lis.AcceptTcpClient(), sr As New StreamReader(cli.GetStream()), sw As New StreamWriter(cli.GetStream()) With {.NewLine = vbCrLf, .AutoFlush = True}
                                                Dim sb As New Text.StringBuilder, lin As String, bolDatos = False
                                                sw.WriteLine("220 buzon")
                                                Do
                                                    ' A closed connection ends the session just as QUIT
                                                    ' does, so the task still finishes and returns what
                                                    ' it received.
                                                    lin = sr.ReadLine() : If lin Is Nothing Then Exit Do
                                                    sb.AppendLine(lin)
                                                    ' In data mode every line is only recorded,
                                                    ' including headers and attachment content. A lone
                                                    ' "." ends the message and gets the 250 reply.
                                                    If bolDatos Then
                                                        If lin = "." Then bolDatos = False : sw.WriteLine("250 ok")
                                                    ElseIf lin.StartsWith("DATA") Then
                                                        bolDatos = True : sw.WriteLine("354 datos")
                                                    ElseIf lin.StartsWith("QUIT") Then
                                                        sw.WriteLine("221 adios") : Exit Do
                                                    Else
                                                        sw.WriteLine("250 ok")
                                                    End If
                                                Loop
                                                ' The transcript holds both the commands and the
                                                ' whole message, so the tests can search it for RCPT
                                                ' lines, headers and attachment names.
                                                lis.Stop()
                                                Return sb.ToString()
                                            End Using
                                        End Function)
    End Function

    Private Shared Function Enviar(ByVal strCopia As String, ByVal ParamArray strExt() As String) As String
        ' Each call uses its own GUID-named temp folder, so attachments from different calls never
        ' share a path.
        Dim dir = Path.Combine(Path.GetTempPath(), "lorvato-correo-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ' Each extension becomes a file named the way the program names its documents. The first
        ' file is sent as the PDF and the second, if given, as the XML, so passing only ".pdf"
        ' sends no XML.
        Dim strAdj = strExt.Select(Function(x) Path.Combine(dir, "A00000007 14-12-2026 CLIENTE DEMO" & x)).ToArray()
        For Each a In strAdj : File.WriteAllText(a, "contenido " & a) : Next
        Dim intPuerto As Integer, tarea = Buzon(intPuerto)
        mSvrSmtp = "127.0.0.1" : mPtoSmtp = intPuerto.ToString : mSegSmtp = "1"
        mDeEmi = "facturas@emisor.test" : mPswEmi = "clave"
        ' As the callers join it: client's address and copy, folio/date + subject, message, attachments.
        Assert.True(frmFac_ManEmail2.Enviar_Correo("cliente@receptor.test", strCopia, "00000007 14-12-2026 Su comprobante", "Gracias", strAdj(0), If(strAdj.Length > 1, strAdj(1), "")))
        ' The sink has ten seconds to finish its session. A false here means the sender never
        ' reached QUIT or closed the connection.
        Assert.True(tarea.Wait(10000))
        Return tarea.Result
    End Function

    <Fact>
    Public Sub ReciboSeEnviaAlClienteConPdfYXml()
        Dim correo = Enviar("copia@receptor.test", ".pdf", ".xml")
        Assert.Contains("RCPT TO:<cliente@receptor.test>", correo)
        Assert.Contains("RCPT TO:<copia@receptor.test>", correo)
        Assert.Contains("Subject: 00000007 14-12-2026 Su comprobante", correo)
        Assert.Contains("A00000007 14-12-2026 CLIENTE DEMO.pdf", correo)
        Assert.Contains("A00000007 14-12-2026 CLIENTE DEMO.xml", correo)
    End Sub

    <Fact>
    Public Sub CancelacionSeEnviaConSoloElPdf()
        Dim correo = Enviar("", ".pdf")
        Assert.Contains("RCPT TO:<cliente@receptor.test>", correo)
        ' With an empty copy address no Cc header may appear. With a single attachment, no ".xml"
        ' text may appear anywhere in the transcript.
        Assert.DoesNotContain("Cc:", correo)
        Assert.Contains("A00000007 14-12-2026 CLIENTE DEMO.pdf", correo)
        Assert.DoesNotContain(".xml", correo)
    End Sub

    ' Enviar with a chosen PDF no longer there, or a server that does not answer: the error is shown and no "Mensaje enviado".
    <Fact>
    Public Sub EnvioFallidoNoSeDaPorEnviado()
        Dim lis As New TcpListener(IPAddress.Loopback, 0)
        ' The port comes from a listener that is stopped at once, so nothing answers there and the
        ' connection fails.
        lis.Start() : mPtoSmtp = CType(lis.LocalEndpoint, IPEndPoint).Port.ToString : lis.Stop()
        mSvrSmtp = "127.0.0.1" : mSegSmtp = "1" : mDeEmi = "facturas@emisor.test" : mPswEmi = "clave"
        Using frm As New frmFac_ManEmail2
            Responder(Sub() frm.Show())
            frm.txtPara.Text = "cliente@receptor.test"
            ' Two failing cases run in turn: a PDF path built from a new GUID that no file has,
            ' and no PDF at all.
            For Each strPdf In {Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf"), ""}
                frm.lblPdf.Text = strPdf
                ' Each click must leave at least one shown message, and none of those messages may
                ' report the mail as sent.
                Dim lstMsg = Responder(Sub() frm.btnEnviar.PerformClick())
                Assert.NotEmpty(lstMsg)
                Assert.DoesNotContain(lstMsg, Function(m) m.Contains("Mensaje enviado"))
            Next
        End Using
    End Sub
End Class
