' Stand-in for the Buzón Fiscal stamping web service that src/Web References/BuzonFiscal (TimbradoCFDI.timbradoCFD)
' calls: an HttpListener on 127.0.0.1 (port from the command line, default 8085) that takes the SOAP request,
' stamps the CFDI in Documento/Archivo with the shared stamping stand-in (stubs/SF_ConectorWS) and answers the
' TimbreFiscalDigital, or a SOAP fault with the refusal's status and message; a GET answers 200.
Imports SF_ConectorWSLocal

Module Programa
    Const Soap = "http://schemas.xmlsoap.org/soap/envelope/", TimbradoNs = "urn:LorvaTo:BuzonFiscal:TimbradoCFD"

    Sub Main(args As String())
        Dim oyente As New Net.HttpListener()
        oyente.Prefixes.Add("http://127.0.0.1:" & If(args.Length > 0, args(0), "8085") & "/")
        oyente.Start()
        Console.WriteLine("Buzón Fiscal (stand-in) en " & oyente.Prefixes.First())
        Do
            Dim ctx = oyente.GetContext()
            If ctx.Request.HttpMethod = "GET" Then ' the service's page, as the program's connection check asks it
                ctx.Response.StatusCode = 200 : ctx.Response.Close() : Continue Do
            End If
            Dim respuesta As String, codigo = 200
            Try
                Dim peticion As New XmlDocument
                Using lector As New IO.StreamReader(ctx.Request.InputStream)
                    peticion.LoadXml(lector.ReadToEnd())
                End Using
                Dim archivo = Convert.FromBase64String(peticion.GetElementsByTagName("Archivo", TimbradoNs)(0).InnerText)
                Dim r = Timbrado.TimbrarXml(New Text.UTF8Encoding(False).GetString(archivo).TrimStart(ChrW(&HFEFF)))
                If r.Status = 200 OrElse r.Status = 307 Then
                    Dim tfd = New XElement(XName.Get("TimbreFiscalDigital", "http://www.sat.gob.mx/TimbreFiscalDigital"),
                        New XAttribute("version", "1.0"), New XAttribute("UUID", r.Uuid), New XAttribute("FechaTimbrado", r.FechaTimbrado),
                        New XAttribute("selloCFD", r.SelloCFD), New XAttribute("noCertificadoSAT", r.NoCertificadoSAT), New XAttribute("selloSAT", r.SelloSAT))
                    respuesta = Sobre(tfd)
                Else
                    codigo = 500 : respuesta = Falla(r.Status & " - " & r.Mensaje)
                End If
            Catch ex As Exception
                codigo = 500 : respuesta = Falla(ex.Message)
            End Try
            Dim bytes = New Text.UTF8Encoding(False).GetBytes(respuesta)
            ctx.Response.StatusCode = codigo
            ctx.Response.ContentType = "text/xml; charset=utf-8"
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.Close()
        Loop
    End Sub

    Private Function Sobre(cuerpo As XElement) As String
        Return New XElement(XName.Get("Envelope", Soap), New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(XName.Get("Body", Soap), cuerpo)).ToString(SaveOptions.DisableFormatting)
    End Function

    Private Function Falla(texto As String) As String
        Return Sobre(New XElement(XName.Get("Fault", Soap), New XElement("faultcode", "soap:Server"), New XElement("faultstring", texto), New XElement("detail")))
    End Function
End Module
