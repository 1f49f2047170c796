' Stand-in stamping service (shared by the SF_ConectorWS and Buzón Fiscal stand-ins): checks the issuer's
' seal of a CFDI 4.0 or 3.2 over its cadena original, stamps it with a TimbreFiscalDigital 1.1 / 1.0 signed by a test
' key the stand-in makes with openssl at first use (in %TEMP%/SF_ConectorWS, never a product key), keeps
' a register of stamped UUIDs there, and cancels from it.
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text

Namespace SF_ConectorWSLocal

    Public Class TimbreResultado
        Public Status As Integer
        Public Mensaje, Uuid, FechaTimbrado, RfcProvCertif, SelloCFD, NoCertificadoSAT, SelloSAT As String
        Public CadenaOriginal, CertificadoSAT, QRCode, Cfdi As String
    End Class

    Public NotInheritable Class Timbrado
        Const NsCfdi = "http://www.sat.gob.mx/cfd/4", NsCfdi32 = "http://www.sat.gob.mx/cfd/3", NsTfd = "http://www.sat.gob.mx/TimbreFiscalDigital"
        Const RfcPac = "AAA010101AAA", ClavePfx = "timbrado"
        Public Shared ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "SF_ConectorWS")
        Private Shared ReadOnly Candado As New Object()

        ' Attribute order of the CFDI 4.0 nodes in the cadena original (Anexo 20); nodes of other complements keep document order.
        Private Shared ReadOnly Orden As New Dictionary(Of String, String()) From {
            {"Comprobante", {"Version", "Serie", "Folio", "Fecha", "FormaPago", "NoCertificado", "CondicionesDePago", "SubTotal", "Descuento", "Moneda", "TipoCambio", "Total", "TipoDeComprobante", "Exportacion", "MetodoPago", "LugarExpedicion", "Confirmacion"}},
            {"InformacionGlobal", {"Periodicidad", "Meses", "Año"}},
            {"CfdiRelacionados", {"TipoRelacion"}}, {"CfdiRelacionado", {"UUID"}},
            {"Emisor", {"Rfc", "Nombre", "RegimenFiscal", "FacAtrAdquirente"}},
            {"Receptor", {"Rfc", "Nombre", "DomicilioFiscalReceptor", "ResidenciaFiscal", "NumRegIdTrib", "RegimenFiscalReceptor", "UsoCFDI"}},
            {"Concepto", {"ClaveProdServ", "NoIdentificacion", "Cantidad", "ClaveUnidad", "Unidad", "Descripcion", "ValorUnitario", "Importe", "Descuento", "ObjetoImp"}},
            {"Traslado", {"Base", "Impuesto", "TipoFactor", "TasaOCuota", "Importe"}},
            {"Retencion", {"Base", "Impuesto", "TipoFactor", "TasaOCuota", "Importe"}},
            {"ACuentaTerceros", {"RfcACuentaTerceros", "NombreACuentaTerceros", "RegimenFiscalACuentaTerceros", "DomicilioFiscalACuentaTerceros"}},
            {"InformacionAduanera", {"NumeroPedimento"}}, {"CuentaPredial", {"Numero"}},
            {"Parte", {"ClaveProdServ", "NoIdentificacion", "Cantidad", "Unidad", "Descripcion", "ValorUnitario", "Importe"}},
            {"Impuestos", {}}, {"Conceptos", {}}, {"Traslados", {}}, {"Retenciones", {}}, {"Complemento", {}}, {"ComplementoConcepto", {}}}
        ' The same for the Pagos 2.0 and Carta Porte 3.1 complements the program writes.
        Private Shared ReadOnly OrdenComplementos As New Dictionary(Of String, String()) From {
            {"Pagos", {"Version"}},
            {"Totales", {"TotalRetencionesIVA", "TotalRetencionesISR", "TotalRetencionesIEPS", "TotalTrasladosBaseIVA16", "TotalTrasladosImpuestoIVA16", "TotalTrasladosBaseIVA8", "TotalTrasladosImpuestoIVA8", "TotalTrasladosBaseIVA0", "TotalTrasladosImpuestoIVA0", "TotalTrasladosBaseIVAExento", "MontoTotalPagos"}},
            {"Pago", {"FechaPago", "FormaDePagoP", "MonedaP", "TipoCambioP", "Monto", "NumOperacion", "RfcEmisorCtaOrd", "NomBancoOrdExt", "CtaOrdenante", "RfcEmisorCtaBen", "CtaBeneficiario", "TipoCadPago", "CertPago", "CadPago", "SelloPago"}},
            {"DoctoRelacionado", {"IdDocumento", "Serie", "Folio", "MonedaDR", "EquivalenciaDR", "NumParcialidad", "ImpSaldoAnt", "ImpPagado", "ImpSaldoInsoluto", "ObjetoImpDR"}},
            {"RetencionDR", {"BaseDR", "ImpuestoDR", "TipoFactorDR", "TasaOCuotaDR", "ImporteDR"}},
            {"TrasladoDR", {"BaseDR", "ImpuestoDR", "TipoFactorDR", "TasaOCuotaDR", "ImporteDR"}}, {"RetencionP", {"ImpuestoP", "ImporteP"}},
            {"TrasladoP", {"BaseP", "ImpuestoP", "TipoFactorP", "TasaOCuotaP", "ImporteP"}},
            {"CartaPorte", {"Version", "IdCCP", "TranspInternac", "EntradaSalidaMerc", "PaisOrigenDestino", "ViaEntradaSalida", "TotalDistRec", "RegistroISTMO", "UbicacionPoloOrigen", "UbicacionPoloDestino"}},
            {"RegimenAduaneroCCP", {"RegimenAduanero"}},
            {"Ubicacion", {"TipoUbicacion", "IDUbicacion", "RFCRemitenteDestinatario", "NombreRemitenteDestinatario", "NumRegIdTrib", "ResidenciaFiscal", "NumEstacion", "NombreEstacion", "NavegacionTrafico", "FechaHoraSalidaLlegada", "TipoEstacion", "DistanciaRecorrida"}},
            {"Domicilio", {"Calle", "NumeroExterior", "NumeroInterior", "Colonia", "Localidad", "Referencia", "Municipio", "Estado", "Pais", "CodigoPostal"}},
            {"Mercancias", {"PesoBrutoTotal", "UnidadPeso", "PesoNetoTotal", "NumTotalMercancias", "CargoPorTasacion", "LogisticaInversaRecoleccionDevolucion"}},
            {"Mercancia", {"BienesTransp", "ClaveSTCC", "Descripcion", "Cantidad", "ClaveUnidad", "Unidad", "Dimensiones", "MaterialPeligroso", "CveMaterialPeligroso", "Embalaje", "DescripEmbalaje", "SectorCOFEPRIS", "NombreIngredienteActivo", "NomQuimico", "DenominacionGenericaProd", "DenominacionDistintivaProd", "Fabricante", "FechaCaducidad", "LoteMedicamento", "FormaFarmaceutica", "CondicionesEspTransp", "RegistroSanitarioFolioAutorizacion", "PermisoImportacion", "FolioImpoVUCEM", "NumCAS", "RazonSocialEmpImp", "NumRegSanPlagCOFEPRIS", "DatosFabricante", "DatosFormulador", "DatosMaquilador", "UsoAutorizado", "PesoEnKg", "ValorMercancia", "Moneda", "FraccionArancelaria", "UUIDComercioExt", "TipoMateria", "DescripcionMateria"}},
            {"DocumentacionAduanera", {"TipoDocumento", "NumPedimento", "IdentDocAduanero", "RFCImpo"}},
            {"GuiasIdentificacion", {"NumeroGuiaIdentificacion", "DescripGuiaIdentificacion", "PesoGuiaIdentificacion"}},
            {"CantidadTransporta", {"Cantidad", "IDOrigen", "IDDestino", "CvesTransporte"}},
            {"DetalleMercancia", {"UnidadPesoMerc", "PesoBruto", "PesoNeto", "PesoTara", "NumPiezas"}}, {"Autotransporte", {"PermSCT", "NumPermisoSCT"}},
            {"IdentificacionVehicular", {"ConfigVehicular", "PesoBrutoVehicular", "PlacaVM", "AnioModeloVM"}},
            {"Seguros", {"AseguraRespCivil", "PolizaRespCivil", "AseguraMedAmbiente", "PolizaMedAmbiente", "AseguraCarga", "PolizaCarga", "PrimaSeguro"}},
            {"Remolque", {"SubTipoRem", "Placa"}},
            {"TiposFigura", {"TipoFigura", "RFCFigura", "NumLicencia", "NombreFigura", "NumRegIdTribFigura", "ResidenciaFiscalFigura"}},
            {"PartesTransporte", {"ParteTransporte"}}}
        Private Shared ReadOnly Domicilio As String() = {"calle", "noExterior", "noInterior", "colonia", "localidad", "referencia", "municipio", "estado", "pais", "codigoPostal"}
        ' The same for CFDI 3.2 (namespace cfd/3).
        Private Shared ReadOnly Orden32 As New Dictionary(Of String, String()) From {
            {"Comprobante", {"version", "serie", "folio", "fecha", "tipoDeComprobante", "formaDePago", "condicionesDePago", "subTotal", "descuento", "TipoCambio", "Moneda", "total", "metodoDePago", "LugarExpedicion", "NumCtaPago", "FolioFiscalOrig", "SerieFolioFiscalOrig", "FechaFolioFiscalOrig", "MontoFolioFiscalOrig"}},
            {"Emisor", {"rfc", "nombre"}}, {"Receptor", {"rfc", "nombre"}}, {"DomicilioFiscal", Domicilio}, {"ExpedidoEn", Domicilio}, {"Domicilio", Domicilio},
            {"RegimenFiscal", {"Regimen"}}, {"Concepto", {"cantidad", "unidad", "noIdentificacion", "descripcion", "valorUnitario", "importe"}},
            {"InformacionAduanera", {"numero", "fecha", "aduana"}}, {"CuentaPredial", {"numero"}}, {"Retencion", {"impuesto", "importe"}}, {"Traslado", {"impuesto", "tasa", "importe"}},
            {"Impuestos", {}}, {"Conceptos", {}}, {"Traslados", {}}, {"Retenciones", {}}, {"Complemento", {}}, {"ComplementoConcepto", {}}}

        Public Shared Function CadenaOriginal(doc As XmlDocument) As String
            Dim v As New List(Of String)
            Agregar(doc.DocumentElement, v)
            Return "||" & String.Join("|", v) & "||"
        End Function

        Private Shared Sub Agregar(e As XmlElement, v As List(Of String))
            If e.NamespaceURI = NsTfd OrElse e.LocalName = "Addenda" Then Return
            Dim tabla = If(e.NamespaceURI = NsCfdi, Orden, If(e.NamespaceURI = NsCfdi32, Orden32, If(e.NamespaceURI = "http://www.sat.gob.mx/Pagos20" OrElse e.NamespaceURI = "http://www.sat.gob.mx/CartaPorte31", OrdenComplementos, Nothing)))
            If tabla IsNot Nothing AndAlso e.LocalName = "Impuestos" AndAlso e.ParentNode.LocalName = "Comprobante" Then
                For Each r As XmlElement In e.GetElementsByTagName("Retencion", e.NamespaceURI) : Agregar(r, v) : Next
                Valor(e, If(tabla Is Orden, "T", "t") & "otalImpuestosRetenidos", v)
                For Each t As XmlElement In e.GetElementsByTagName("Traslado", e.NamespaceURI) : Agregar(t, v) : Next
                Valor(e, If(tabla Is Orden, "T", "t") & "otalImpuestosTrasladados", v)
                Return
            End If
            If tabla IsNot Nothing AndAlso tabla.ContainsKey(e.LocalName) Then
                For Each a In tabla(e.LocalName) : Valor(e, a, v) : Next
            Else
                For Each a As XmlAttribute In e.Attributes
                    If a.Prefix <> "xmlns" AndAlso a.Name <> "xmlns" AndAlso a.NamespaceURI <> "http://www.w3.org/2001/XMLSchema-instance" Then Valor(e, a.Name, v)
                Next
            End If
            For Each h In e.ChildNodes.OfType(Of XmlElement)() : Agregar(h, v) : Next
        End Sub

        Private Shared Sub Valor(e As XmlElement, nombre As String, v As List(Of String))
            If e.HasAttribute(nombre) Then v.Add(String.Join(" ", e.GetAttribute(nombre).Split({" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)))
        End Sub

        ''' <summary>Stamps a signed CFDI 4.0 (TimbreFiscalDigital 1.1) or 3.2 (1.0): 200 stamped, 307 stamped
        ''' before (the earlier stamp), 301 not such a CFDI, 302 seal that does not verify with its certificate.</summary>
        Public Shared Function TimbrarXml(xml As String) As TimbreResultado
            Dim doc As New XmlDocument
            Try
                doc.LoadXml(xml)
            Catch ex As XmlException
                Return New TimbreResultado With {.Status = 301, .Mensaje = "XML mal formado: " & ex.Message}
            End Try
            Dim c = doc.DocumentElement
            Dim v4 = c.NamespaceURI = NsCfdi AndAlso c.GetAttribute("Version") = "4.0"
            ' Only the root element's namespace and version are checked, with no validation
            ' against the Anexo 20 schemas as a real stamping provider does, and version 3.2 is
            ' still stamped here although the SAT no longer accepts it.
            If c.LocalName <> "Comprobante" OrElse Not (v4 OrElse (c.NamespaceURI = NsCfdi32 AndAlso c.GetAttribute("version") = "3.2")) Then
                Return New TimbreResultado With {.Status = 301, .Mensaje = "El documento no es un CFDI 4.0 ni 3.2"}
            End If
            Dim hash = If(v4, "SHA256", "SHA1")
            Dim sello = Atr(c, "Sello")
            Try
                ' Any certificate whose key verifies the seal is accepted; its issuer, its
                ' validity period and its match with the Emisor RFC or NoCertificado are not
                ' checked, though SAT stamping requires a current certificate issued to the
                ' issuer.
                Dim cert As New X509Certificate2(Convert.FromBase64String(Atr(c, "Certificado")))
                Dim rsa = CType(cert.PublicKey.Key, RSACryptoServiceProvider)
                If Not rsa.VerifyData(Encoding.UTF8.GetBytes(CadenaOriginal(doc)), hash, Convert.FromBase64String(sello)) Then Throw New CryptographicException()
            Catch ex As Exception
                Return New TimbreResultado With {.Status = 302, .Mensaje = "Sello del emisor no válido"}
            End Try
            SyncLock Candado
                Dim huella = Convert.ToBase64String(SHA1.Create().ComputeHash(Encoding.ASCII.GetBytes(sello)))
                Dim previo = Registro().FirstOrDefault(Function(r) r(2) = huella)
                If previo IsNot Nothing Then
                    Dim r = Resultado(File.ReadAllText(Path.Combine(Carpeta, previo(0) & ".xml")))
                    r.Status = 307 : r.Mensaje = "El comprobante fue timbrado previamente"
                    Return r
                End If
                Dim sat = CertificadoPac()
                Dim uuid = Guid.NewGuid().ToString().ToUpperInvariant()
                Dim tfd = doc.CreateElement("tfd", "TimbreFiscalDigital", NsTfd)
                tfd.SetAttribute("schemaLocation", "http://www.w3.org/2001/XMLSchema-instance", NsTfd & If(v4, " http://www.sat.gob.mx/sitio_internet/cfd/TimbreFiscalDigital/TimbreFiscalDigitalv11.xsd", " http://www.sat.gob.mx/sitio_internet/TimbreFiscalDigital/TimbreFiscalDigital.xsd"))
                Dim campos = If(v4, {"Version", "1.1", "UUID", uuid, "FechaTimbrado", "", "RfcProvCertif", RfcPac, "SelloCFD", sello, "NoCertificadoSAT", ""},
                                    {"version", "1.0", "UUID", uuid, "FechaTimbrado", "", "selloCFD", sello, "noCertificadoSAT", ""})
                ' FechaTimbrado comes from this machine's clock, and the comprobante's own Fecha
                ' is never compared with it, whereas the SAT limits how long after issue a CFDI
                ' may be stamped.
                campos(5) = Date.Now.ToString("yyyy-MM-ddTHH:mm:ss") : campos(campos.Length - 1) = NoCertificado(sat)
                For i = 0 To campos.Length - 1 Step 2 : tfd.SetAttribute(campos(i), campos(i + 1)) : Next
                Dim csp As New RSACryptoServiceProvider()
                csp.ImportParameters(CType(sat.PrivateKey, RSA).ExportParameters(True))
                tfd.SetAttribute(If(v4, "SelloSAT", "selloSAT"), Convert.ToBase64String(csp.SignData(Encoding.UTF8.GetBytes(CadenaTimbre(tfd)), hash)))
                Dim comp = Hijo(c, "Complemento")
                If comp Is Nothing Then
                    comp = doc.CreateElement("cfdi", "Complemento", c.NamespaceURI)
                    Dim adenda = Hijo(c, "Addenda")
                    If adenda Is Nothing Then c.AppendChild(comp) Else c.InsertBefore(comp, adenda)
                End If
                comp.AppendChild(tfd)
                Directory.CreateDirectory(Carpeta)
                File.WriteAllText(Path.Combine(Carpeta, uuid & ".xml"), doc.OuterXml)
                File.AppendAllLines(Path.Combine(Carpeta, "timbrados.txt"), {uuid & "|" & Atr(Hijo(c, "Emisor"), "Rfc") & "|" & huella & "|V"})
                Dim res = Resultado(doc.OuterXml)
                res.Status = 200 : res.Mensaje = "Comprobante timbrado satisfactoriamente"
                Return res
            End SyncLock
        End Function

        ''' <summary>An attribute under its CFDI 4.0 name or its 3.2 spelling (first letter lower case).</summary>
        Private Shared Function Atr(e As XmlElement, nombre As String) As String
            Return If(e.HasAttribute(nombre), e.GetAttribute(nombre), e.GetAttribute(Char.ToLowerInvariant(nombre(0)) & nombre.Substring(1)))
        End Function

        Private Shared Function Hijo(c As XmlElement, nombre As String) As XmlElement
            Return CType(c.GetElementsByTagName(nombre, c.NamespaceURI)(0), XmlElement)
        End Function

        Private Shared Function CadenaTimbre(tfd As XmlElement) As String
            Dim campos = If(tfd.HasAttribute("Version"), {"Version", "UUID", "FechaTimbrado", "RfcProvCertif", "Leyenda", "SelloCFD", "NoCertificadoSAT"}, {"version", "UUID", "FechaTimbrado", "selloCFD", "noCertificadoSAT"})
            Return "||" & String.Join("|", campos.Where(Function(a) tfd.HasAttribute(a)).Select(Function(a) tfd.GetAttribute(a))) & "||"
        End Function

        ''' <summary>The stamp data of a stamped CFDI, with the QR code of the SAT's verification address.</summary>
        Private Shared Function Resultado(cfdi As String) As TimbreResultado
            Dim doc As New XmlDocument
            doc.LoadXml(cfdi)
            Dim tfd = CType(doc.GetElementsByTagName("TimbreFiscalDigital", NsTfd)(0), XmlElement)
            Dim c = doc.DocumentElement
            Dim r As New TimbreResultado With {.Uuid = tfd.GetAttribute("UUID"), .FechaTimbrado = tfd.GetAttribute("FechaTimbrado"), .RfcProvCertif = tfd.GetAttribute("RfcProvCertif"),
                .SelloCFD = Atr(tfd, "SelloCFD"), .NoCertificadoSAT = Atr(tfd, "NoCertificadoSAT"), .SelloSAT = Atr(tfd, "SelloSAT"),
                .CadenaOriginal = CadenaTimbre(tfd), .CertificadoSAT = Convert.ToBase64String(CertificadoPac().Export(X509ContentType.Cert)), .Cfdi = cfdi}
            Dim texto = "https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx?id=" & r.Uuid & "&re=" & Atr(Hijo(c, "Emisor"), "Rfc") &
                "&rr=" & Atr(Hijo(c, "Receptor"), "Rfc") & "&tt=" & Atr(c, "Total") & "&fe=" & Right(r.SelloCFD, 8)
            Dim escritor As New ZXing.BarcodeWriter With {.Format = ZXing.BarcodeFormat.QR_CODE, .Options = New ZXing.Common.EncodingOptions With {.Width = 300, .Height = 300, .Margin = 1}}
            Using bmp = escritor.Write(texto), ms As New MemoryStream()
                bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                r.QRCode = Convert.ToBase64String(ms.ToArray())
            End Using
            Return r
        End Function

        ''' <summary>Cancels a stamped UUID of the issuer rfc: 200 cancelled, 202 cancelled before,
        ''' 203 issued by another RFC, 205 not stamped here.</summary>
        Public Shared Function Cancelar(uuid As String, rfc As String) As Integer
            ' Cancellation takes effect at once and takes no reason code, whereas under the SAT's
            ' rules a 4.0 cancellation carries a reason and some cancellations need the receiver's
            ' acceptance.
            SyncLock Candado
                Dim lineas = Registro()
                Dim i = lineas.FindIndex(Function(r) String.Equals(r(0), uuid, StringComparison.OrdinalIgnoreCase))
                If i < 0 Then Return 205
                If Not String.Equals(lineas(i)(1), rfc, StringComparison.OrdinalIgnoreCase) Then Return 203
                If lineas(i)(3) = "C" Then Return 202
                lineas(i)(3) = "C"
                File.WriteAllLines(Path.Combine(Carpeta, "timbrados.txt"), lineas.Select(Function(r) String.Join("|", r)))
                Return 200
            End SyncLock
        End Function

        Private Shared Function Registro() As List(Of String())
            Dim f = Path.Combine(Carpeta, "timbrados.txt")
            If Not File.Exists(f) Then Return New List(Of String())
            Return File.ReadAllLines(f).Where(Function(l) l <> "").Select(Function(l) l.Split("|"c)).ToList()
        End Function

        ''' <summary>The RFC of the certificate when the key opens with its password and belongs to that
        ''' certificate; "" otherwise.</summary>
        Public Shared Function RfcDeLlave(rutaCer As String, rutaKey As String, passwordKey As String) As String
            Try
                Dim cert As New X509Certificate2(rutaCer)
                Dim pubCer = Openssl("x509 -inform DER -in """ & rutaCer & """ -pubkey -noout", Nothing)
                Dim pubKey = Openssl("pkey -inform DER -in """ & rutaKey & """ -passin env:CLAVE_LLAVE -pubout", passwordKey)
                If pubKey = "" OrElse pubKey <> pubCer Then Return ""
                Dim m = RegularExpressions.Regex.Match(cert.Subject, "(?:2\.5\.4\.45|x500UniqueIdentifier)=""?([A-Z&Ñ0-9]{12,13})")
                Return If(m.Success, m.Groups(1).Value, "")
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>The stand-in's own stamping certificate and key, made with openssl at first use.</summary>
        Private Shared Function CertificadoPac() As X509Certificate2
            Dim pfx = Path.Combine(Carpeta, "pac.pfx")
            SyncLock Candado
                If Not File.Exists(pfx) Then
                    Directory.CreateDirectory(Carpeta)
                    Dim serie = String.Concat("30001000000500000001".Select(Function(ch) Hex(AscW(ch))))
                    Openssl("req -x509 -newkey rsa:2048 -nodes -days 3650 -set_serial 0x" & serie & " -subj ""/CN=PAC DE PRUEBA/x500UniqueIdentifier=" & RfcPac & """ -keyout """ & Path.Combine(Carpeta, "pac.pem") & """ -out """ & Path.Combine(Carpeta, "pac.crt") & """", Nothing)
                    Openssl("pkcs12 -export -in """ & Path.Combine(Carpeta, "pac.crt") & """ -inkey """ & Path.Combine(Carpeta, "pac.pem") & """ -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 -passout pass:" & ClavePfx & " -out """ & pfx & """", Nothing)
                End If
                Return New X509Certificate2(pfx, ClavePfx, X509KeyStorageFlags.Exportable)
            End SyncLock
        End Function

        Private Shared Function NoCertificado(cert As X509Certificate2) As String
            Dim s = cert.GetSerialNumberString()
            Return String.Concat(Enumerable.Range(0, s.Length \ 2).Select(Function(i) s(2 * i + 1)))
        End Function

        Private Shared Function Openssl(argumentos As String, clave As String) As String
            Dim psi As New ProcessStartInfo("openssl", argumentos) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
            If clave IsNot Nothing Then psi.EnvironmentVariables("CLAVE_LLAVE") = clave
            Using p = Process.Start(psi)
                Dim salida = p.StandardOutput.ReadToEnd()
                p.StandardError.ReadToEnd()
                p.WaitForExit()
                Return If(p.ExitCode = 0, salida, "")
            End Using
        End Function
    End Class
End Namespace
