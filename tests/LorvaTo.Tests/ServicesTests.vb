Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

''' <summary>A CSD-like test certificate made with openssl into a temp folder at test time (.cer DER,
''' .key PKCS#8 DER encrypted, .pfx), never a product key.</summary>
Public Class CertificadoPrueba
    ''' <summary>
    ''' The one password for both the encrypted csd.key and csd.pfx; tests hand it to Cifrar and to
    ''' the forms' sealing fields.
    ''' </summary>
    Public Const Password As String = "12345678a"
    ''' <summary>
    ''' A Shared ReadOnly initializer, so Crear runs once, on first use of the class, and every test
    ''' shares one folder and certificate. If openssl fails there, the error surfaces as a type
    ''' initialization failure on that first access.
    ''' </summary>
    Public Shared ReadOnly Carpeta As String = Crear()
    ''' <summary>
    ''' Only a path, but reading it touches Carpeta first, so the file exists before a caller opens
    ''' it.
    ''' </summary>
    Public Shared ReadOnly Property RutaCer As String
        Get
            Return Path.Combine(Carpeta, "csd.cer")
        End Get
    End Property
    Public Shared ReadOnly Property RutaKey As String
        Get
            Return Path.Combine(Carpeta, "csd.key")
        End Get
    End Property

    Private Shared Function Crear() As String
        ' A new GUID-named folder each time the class initializes, so no file from an earlier run
        ' is reused.
        Dim dir = Path.Combine(Path.GetTempPath(), "lorvato-csd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ' The four commands depend on their order, since each later one reads k.pem or c.pem from
        ' the first. The first makes a self-signed certificate and an unencrypted key (-nodes),
        ' with the RFC in x500UniqueIdentifier and serialNumber. The second converts the
        ' certificate to DER as the .cer. The third wraps the key as 3DES-encrypted PKCS#8 DER
        ' under Password. The fourth bundles both into a .pfx with SHA1/3DES algorithms.
        For Each args In {"req -x509 -set_serial 0x3330303031303030303030353030303033343136 -newkey rsa:2048 -nodes -keyout k.pem -out c.pem -days 30 -subj /CN=EMPRESA_PRUEBA/x500UniqueIdentifier=EKU9003173C9/serialNumber=EKU9003173C9",
                          "x509 -in c.pem -outform DER -out csd.cer",
                          "pkcs8 -topk8 -in k.pem -outform DER -out csd.key -v2 des3 -passout pass:" & Password,
                          "pkcs12 -export -in c.pem -inkey k.pem -out csd.pfx -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 -passout pass:" & Password}
            ' Bare file names resolve in WorkingDirectory. openssl must be found on the PATH, and
            ' UseShellExecute must be False for stderr to be redirected.
            Dim p = Process.Start(New ProcessStartInfo("openssl", args) With {.WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardError = True})
            ' Draining stderr before WaitForExit keeps the child from blocking on a full pipe; the
            ' text itself is discarded.
            p.StandardError.ReadToEnd() : p.WaitForExit()
            ' A nonzero exit stops at the failing command, which is named in the message, and no
            ' later step runs.
            If p.ExitCode <> 0 Then Throw New InvalidOperationException("openssl " & args)
        Next
        Return dir
    End Function
End Class

Public Class ServicesTests
    <Fact>
    Public Sub CifrarSignsCadenaWithEncryptedKey()
        ' The "ñ" makes the UTF-8 bytes differ from a single-byte encoding. Verification below
        ' hashes UTF-8, so it passes only if Cifrar signed exactly those bytes.
        Dim cadena = "||4.0|A|1|2024-01-01T00:00:00|ñ||"
        Dim sello = LorvaTo.CFD.CryptoCFD.Cifrar(CertificadoPrueba.RutaKey, New System.Text.StringBuilder(CertificadoPrueba.Password), cadena)
        ' The public key comes from the DER .cer. On .NET Framework, PublicKey.Key for an RSA
        ' certificate is an RSACryptoServiceProvider, hence the cast.
        Dim rsa = CType(New X509Certificate2(CertificadoPrueba.RutaCer).PublicKey.Key, RSACryptoServiceProvider)
        ' VerifyData with "SHA1" checks a PKCS#1 v1.5 signature over the SHA-1 hash of the chain;
        ' the seal arrives Base64-encoded.
        Assert.True(rsa.VerifyData(System.Text.Encoding.UTF8.GetBytes(cadena), "SHA1", Convert.FromBase64String(sello)))
    End Sub

    <Fact>
    Public Sub CifrarWithWrongPasswordGivesEmptySello()
        ' A wrong password is expected to yield an empty seal rather than an exception.
        Assert.Equal("", LorvaTo.CFD.CryptoCFD.Cifrar(CertificadoPrueba.RutaKey, New System.Text.StringBuilder("otra"), "||a||"))
    End Sub

    ''' <summary>Seals a CFDI 4.0 with the form's own routine and the XSLT shipped where the form looks for it
    ''' (%programfiles% + strDirSie + strDirCfdi + "40\cadenaoriginal_4_0.xslt"), then stamps the saved file with the
    ''' connector; returns the connector's answer and the file.</summary>
    Private Shared Function SellarYTimbrar(frm As Form, strXml As String, strArchivo As String, firmar As Action) As Tuple(Of XDocument, String)
        ' The XSLT is shipped under the test output's ProgramFiles folder. The variable is
        ' process-wide, so this overrides any value an earlier test set.
        Dim strPF = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ProgramFiles")
        Environment.SetEnvironmentVariable("programfiles", strPF)
        ' Finds public or non-public instance fields, whichever way the form declares them. An
        ' unknown name returns Nothing, and the SetValue on it then throws.
        Dim campo = Function(n As String) frm.GetType().GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(strXml)
        ' These four fields must all be set before firmar runs: the XML to seal, the .pfx, its
        ' password and the XSLT path.
        campo("CFDICompleto").SetValue(frm, doc)
        campo("certificadoSello").SetValue(frm, Path.Combine(CertificadoPrueba.Carpeta, "csd.pfx"))
        campo("claveCertSello").SetValue(frm, CertificadoPrueba.Password)
        campo("xsltCadenaoriginal").SetValue(frm, Environment.GetEnvironmentVariable("programfiles") & campo("strDirSie").GetValue(frm) & campo("strDirCfdi").GetValue(frm) & "40\cadenaoriginal_4_0.xslt")
        Dim strRuta = Path.Combine(CertificadoPrueba.Carpeta, strArchivo)
        ' Deleting first guarantees that the file handed to the connector was written by this
        ' firmar call. Both sealing tests share the folder and the name CFDINoTimbrado.xml.
        File.Delete(strRuta)
        firmar()
        ' The connector's answer is XML text and is parsed here. The path is returned too, so a
        ' caller can alter the sealed file and submit it again.
        Return Tuple.Create(XDocument.Parse(New SF_ConectorWS_TypeLib.Timbrar().timbrarCFDI("", "", strRuta, False)), strRuta)
    End Function

    <Fact>
    Public Sub FirmaCFDI40SealsAnInvoiceTheProviderStamps()
        ' The form writes its sealed file under mPathCfd, which must end in a separator because
        ' names are appended to it. Pointing it at the certificate folder is what lets
        ' SellarYTimbrar find CFDINoTimbrado.xml there.
        mPathCfd = CertificadoPrueba.Carpeta & "/"
        Using frm As New frmFac_Facturar
            ' The amounts agree with each other: 1000 subtotal + 160 VAT at 16% − 106.67 retention
            ' at 10.6667% = 1053.33 total. The carta porte 3.1 complement travels in the same
            ' sealed document.
            Dim r = SellarYTimbrar(frm, "<cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" xmlns:cartaporte31=""http://www.sat.gob.mx/CartaPorte31"" Version=""4.0"" Fecha=""2026-03-02T10:00:00"" Folio=""15"" Serie=""A"" Sello="""" Certificado="""" FormaPago=""03"" Moneda=""MXN"" TipoCambio=""1"" NoCertificado="""" TipoDeComprobante=""I"" MetodoPago=""PUE"" CondicionesDePago=""Contado"" LugarExpedicion=""64000"" Exportacion=""01"" SubTotal=""1000.00"" Total=""1053.33"">" &
                "<cfdi:Emisor Rfc=""EKU9003173C9"" Nombre=""ESCUELA KEMPER URGATE"" RegimenFiscal=""601""/><cfdi:Receptor Rfc=""XAXX010101000"" Nombre=""PUBLICO  EN GENERAL"" UsoCFDI=""G03"" DomicilioFiscalReceptor=""64000"" RegimenFiscalReceptor=""616""/>" &
                "<cfdi:Conceptos><cfdi:Concepto ClaveProdServ=""78101800"" NoIdentificacion=""FLE01"" Cantidad=""1.0000"" ClaveUnidad=""E48"" Unidad=""SERV"" Descripcion=""Flete  Monterrey &amp; Saltillo"" ValorUnitario=""1000.000000"" Importe=""1000.000000"" ObjetoImp=""02"">" &
                "<cfdi:Impuestos><cfdi:Traslados><cfdi:Traslado Base=""1000.000000"" Impuesto=""002"" TipoFactor=""Tasa"" TasaOCuota=""0.160000"" Importe=""160.000000""/></cfdi:Traslados><cfdi:Retenciones><cfdi:Retencion Base=""1000.0000"" Impuesto=""002"" TipoFactor=""Tasa"" TasaOCuota=""0.106667"" Importe=""106.6700""/></cfdi:Retenciones></cfdi:Impuestos></cfdi:Concepto></cfdi:Conceptos>" &
                "<cfdi:Impuestos TotalImpuestosTrasladados=""160.00"" TotalImpuestosRetenidos=""106.67""><cfdi:Retenciones><cfdi:Retencion Impuesto=""002"" Importe=""106.67""/></cfdi:Retenciones><cfdi:Traslados><cfdi:Traslado Base=""1000.00"" Impuesto=""002"" Importe=""160.00"" TipoFactor=""Tasa"" TasaOCuota=""0.160000""/></cfdi:Traslados></cfdi:Impuestos>" &
                "<cfdi:Complemento><cartaporte31:CartaPorte Version=""3.1"" TranspInternac=""No"" TotalDistRec=""85"" IdCCP=""CCCBCD94-870A-4332-A52A-A52AA52AA52A""><cartaporte31:Ubicaciones>" &
                "<cartaporte31:Ubicacion TipoUbicacion=""Origen"" IDUbicacion=""OR000001"" RFCRemitenteDestinatario=""EKU9003173C9"" FechaHoraSalidaLlegada=""2026-03-02T11:00:00""><cartaporte31:Domicilio Municipio=""039"" Estado=""NLE"" Pais=""MEX"" CodigoPostal=""64000""/></cartaporte31:Ubicacion>" &
                "<cartaporte31:Ubicacion TipoUbicacion=""Destino"" IDUbicacion=""DE000002"" RFCRemitenteDestinatario=""XAXX010101000"" FechaHoraSalidaLlegada=""2026-03-02T13:00:00"" DistanciaRecorrida=""85""><cartaporte31:Domicilio Estado=""COA"" Pais=""MEX"" CodigoPostal=""25000""/></cartaporte31:Ubicacion></cartaporte31:Ubicaciones>" &
                "<cartaporte31:Mercancias PesoBrutoTotal=""500.00"" UnidadPeso=""KGM"" NumTotalMercancias=""1""><cartaporte31:Mercancia BienesTransp=""31161500"" Descripcion=""Tornillos"" Cantidad=""10"" ClaveUnidad=""XBX"" PesoEnKg=""500"" ValorMercancia=""9000"" Moneda=""MXN""><cartaporte31:CantidadTransporta Cantidad=""10"" IDOrigen=""OR000001"" IDDestino=""DE000002""/></cartaporte31:Mercancia>" &
                "<cartaporte31:Autotransporte PermSCT=""TPAF01"" NumPermisoSCT=""0X2XTXZ0X5X0X3X2X1X0""><cartaporte31:IdentificacionVehicular ConfigVehicular=""C2"" PlacaVM=""501AAA"" AnioModeloVM=""2020"" PesoBrutoVehicular=""8.5""/><cartaporte31:Seguros AseguraRespCivil=""SW Seguros"" PolizaRespCivil=""123456789""/></cartaporte31:Autotransporte></cartaporte31:Mercancias>" &
                "<cartaporte31:FiguraTransporte><cartaporte31:TiposFigura TipoFigura=""01"" RFCFigura=""VAAM130719H60"" NumLicencia=""a234567890"" NombreFigura=""Juan Perez""/></cartaporte31:FiguraTransporte></cartaporte31:CartaPorte></cfdi:Complemento></cfdi:Comprobante>",
                "CFDINoTimbrado.xml", AddressOf frm.FirmaCFDI40)
            ' The test expects exactly two status elements in the answer, both 200.
            Assert.Equal({"200", "200"}, r.Item1.Descendants("status").Select(Function(x) x.Value).ToArray())
            ' A UUID in its 8-4-4-4-12 text form is 36 characters long.
            Assert.Equal(36, r.Item1.Descendants("UUID").First().Value.Length)
            ' The same file with its total changed no longer matches its seal.
            File.WriteAllText(r.Item2, File.ReadAllText(r.Item2).Replace("Total=""1053.33""", "Total=""1053.34"""))
            ' Only the second status element is checked, so the answer must hold at least two. A
            ' 302 there is what the test takes as a seal mismatch.
            Assert.Equal("302", XDocument.Parse(New SF_ConectorWS_TypeLib.Timbrar().timbrarCFDI("", "", r.Item2, False)).Descendants("status")(1).Value)
        End Using
    End Sub

    <Fact>
    Public Sub FirmaCFDIComplementoPagos40SealsAReceiptTheProviderStamps()
        ' The receipt form writes under mPathCfdRe, which is set here just as mPathCfd is for
        ' invoices.
        mPathCfdRe = CertificadoPrueba.Carpeta & "/"
        Using frm As New frmFac_RecElePago
            ' A type P receipt carries currency XXX and zero totals; the amounts sit in the
            ' complement. 580 paid = 500 base + 80 VAT at 16%, and a previous balance of 1160 −
            ' 580 paid leaves 580 outstanding on installment 1.
            Dim r = SellarYTimbrar(frm, "<cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" xmlns:pago20=""http://www.sat.gob.mx/Pagos20"" Version=""4.0"" Fecha=""2026-03-09T10:00:00"" Folio=""7"" Serie=""P"" Moneda=""XXX"" TipoDeComprobante=""P"" LugarExpedicion=""64000"" Exportacion=""01"" Total=""0"" SubTotal=""0"" NoCertificado="""" Sello="""" Certificado="""">" &
                "<cfdi:Emisor Rfc=""EKU9003173C9"" Nombre=""ESCUELA KEMPER URGATE"" RegimenFiscal=""601""/><cfdi:Receptor Rfc=""XAXX010101000"" Nombre=""CLIENTE"" UsoCFDI=""CP01"" DomicilioFiscalReceptor=""64000"" RegimenFiscalReceptor=""616""/>" &
                "<cfdi:Conceptos><cfdi:Concepto ClaveProdServ=""84111506"" Cantidad=""1"" ClaveUnidad=""ACT"" Descripcion=""Pago"" ValorUnitario=""0"" Importe=""0"" ObjetoImp=""01""/></cfdi:Conceptos>" &
                "<cfdi:Complemento><pago20:Pagos Version=""2.0""><pago20:Totales MontoTotalPagos=""580.00"" TotalTrasladosBaseIVA16=""500.00"" TotalTrasladosImpuestoIVA16=""80.00""/>" &
                "<pago20:Pago FechaPago=""2026-03-09T12:00:00"" FormaDePagoP=""03"" TipoCambioP=""1"" MonedaP=""MXN"" Monto=""580.00"" NumOperacion=""1""><pago20:DoctoRelacionado IdDocumento=""0F4C2A3B-1D2E-4F5A-8B9C-0D1E2F3A4B5C"" Serie=""A"" Folio=""15"" MonedaDR=""MXN"" EquivalenciaDR=""1"" NumParcialidad=""1"" ImpSaldoAnt=""1160"" ImpPagado=""580"" ImpSaldoInsoluto=""580"" ObjetoImpDR=""02"">" &
                "<pago20:ImpuestosDR><pago20:TrasladosDR><pago20:TrasladoDR BaseDR=""500.000000"" ImporteDR=""80.000000"" TasaOCuotaDR=""0.160000"" ImpuestoDR=""002"" TipoFactorDR=""Tasa""/></pago20:TrasladosDR></pago20:ImpuestosDR></pago20:DoctoRelacionado>" &
                "<pago20:ImpuestosP><pago20:TrasladosP><pago20:TrasladoP BaseP=""500.000000"" ImporteP=""80.000000"" ImpuestoP=""002"" TasaOCuotaP=""0.160000"" TipoFactorP=""Tasa""/></pago20:TrasladosP></pago20:ImpuestosP></pago20:Pago></pago20:Pagos></cfdi:Complemento></cfdi:Comprobante>",
                "CFDINoTimbrado.xml", AddressOf frm.FirmaCFDIComplementoPagos40)
            Assert.Equal({"200", "200"}, r.Item1.Descendants("status").Select(Function(x) x.Value).ToArray())
            ' Same checks as for the invoice: two 200 statuses and a 36-character UUID.
            Assert.Equal(36, r.Item1.Descendants("UUID").First().Value.Length)
        End Using
    End Sub
End Class
