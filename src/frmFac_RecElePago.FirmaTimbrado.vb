' Builds, seals, checks and stamps an XML receipt held in the form-level document CFDICompleto,
' and also prepares tax figures, bank fields and combo lists for the form. remueveBlancos40 strips
' empty attributes but keeps Sello, NoCertificado and Certificado. FirmaCFDIComplementoPagos40
' later writes values into those three attributes, so it fails if they are gone.
' ValidaCFDIComplementoPagos40 repeats the signing steps with the embedded public certificate to
' confirm the seal, and TimbraCFDI40 sends the saved file to the stamping service and copies its
' answer into CFDITimbrado and several m* fields. Results are reported through the shared flags
' okValida, bolTimbrar and validSchema, and through XML and image files written under mPathCfdRe.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Xml.Serialization
Imports SF_ConectorWS_TypeLib
Imports System.Text
Imports System.Xml.Schema
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Xml.Xsl
Imports System.Net.Mail
Imports System.Drawing.Imaging
Imports ZXing
Imports ZXing.Common
Imports ZXing.QrCode
Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form

#Region " CFDI 4.0"
    Private Sub Calcular_PagOri()
        'Calcula el Pago Original
        Try
            ' A missing column or an unconvertible value drops into the Catch and yields 0, so the
            ' division below still runs.
            decPagOri = davCdx(intI).Item("aPagOri")
        Catch ex As Exception
            decPagOri = 0
        End Try
        ' Takes the tax out of the stored amount using whatever decPorIva holds now, e.g. 116 with
        ' decPorIva 16 gives 116 / 1.16 = 100; Validar_DecPorIva is what narrows that rate to 16
        ' or 8.
        decPagOri = decPagOri / (1 + (decPorIva / 100))
    End Sub
    Private Sub Validar_DecPorIva()
        ' Only rows whose aAplIva is above zero are touched; otherwise decPorIva keeps its current
        ' value.
        If davCdx(intI).Item("aAplIva") > 0 Then
            ' Any rate above 15 becomes 16 and anything else, including 0 or 10, becomes 8, so
            ' afterwards the rate is either 16 or 8.
            If decPorIva > 15 Then
                decPorIva = 16
            Else
                decPorIva = 8
            End If
        End If
    End Sub
    Private Sub Asignar_Campos()
        '**************************************************
        Try
            ' Each text box is read in its own Try so that a failure on one leaves an empty string
            ' in that field only, and the other four are still copied.
            mCliRfc = txtRfcBcoEmi.Text.Trim
        Catch ex As Exception
            mCliRfc = ""
        End Try
        '*************************************************
        Try
            mBcoEmi = txtNomBcoEmi.Text.Trim
        Catch ex As Exception
            mBcoEmi = ""
        End Try
        '*************************************************
        Try
            mCtaEmi = txtCtaBcoEmi.Text.Trim
        Catch ex As Exception
            mCtaEmi = ""
        End Try
        '*************************************************
        Try
            mRfcEmp = txtRfcBcoRec.Text.Trim
        Catch ex As Exception
            mRfcEmp = ""
        End Try
        '*************************************************
        Try
            mCtaEmp = txtCtaBcoRec.Text.Trim
        Catch ex As Exception
            mCtaEmp = ""
        End Try
        '*************************************************

    End Sub
    Public Sub FirmaCFDIComplementoPagos40()
        Try
            ' The Exportable flag is required because the SHA256 step further down exports the
            ' private key parameters into a second provider; without it that inner Try fails.
            Dim cert As New X509Certificate2(certificadoSello, claveCertSello, X509KeyStorageFlags.Exportable)
            Dim serial As String
            'convirtiendo el número de serie del certificado formato BIG-INTEGER a HEX_STRING 
            Dim hexSerial As String = ""
            serial = cert.GetSerialNumberString()
            Dim i As Int16
            ' GetSerialNumberString gives two hex characters per byte, and the loop keeps the
            ' zero-based characters 1, 3, 5 and so on, which is the second character of each pair;
            ' for example "3330" gives "30".
            For i = 1 To serial.Length Step 1
                If i Mod 2 = 1 Then
                    hexSerial += serial(i)
                End If
            Next
            'Asignando el noCertificado y el certificado en el cfdi
            CFDICompleto.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4").Item(0).Attributes("NoCertificado").Value = hexSerial
            ' Certificado receives the Base64 of the public certificate only, and NoCertificado
            ' and Certificado are set before the document is serialized, so the transform below
            ' reads the updated values.
            Dim certificadoB64 As String = Convert.ToBase64String(cert.Export(X509ContentType.Cert))
            CFDICompleto.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4").Item(0).Attributes("Certificado").Value = certificadoB64
            'generando la cadena original *************************************** 
            Dim msCadOri As MemoryStream = New MemoryStream()
            Dim xmlTXTWCadOri As XmlTextWriter = New XmlTextWriter(msCadOri, UTF8withoutBOM)
            CFDICompleto.Save(xmlTXTWCadOri)
            Dim msFirma As MemoryStream = New MemoryStream()
            Dim xmlTXTW As XmlTextWriter = New XmlTextWriter(msFirma, UTF8withoutBOM)
            Dim trasformador As XslCompiledTransform = New XslCompiledTransform()
            trasformador.Load(xsltCadenaoriginal)
            ' The serialized document is read back from the start of the stream; without resetting
            ' Position the XPathDocument would start at the end and read nothing.
            msCadOri.Position = 0
            Dim xmlFuente As XPathDocument = New XPathDocument(msCadOri)
            trasformador.Transform(xmlFuente, xmlTXTW)
            Dim sha1 As SHA1CryptoServiceProvider = New SHA1CryptoServiceProvider()
            msFirma.Position = 0
            Dim key As RSACryptoServiceProvider = cert.PrivateKey
            Dim cadenaRet As String
            Dim cadenaOriginal As String
            Dim firma As String
            'convertir el contenido sin BOM ***************************************
            cadenaRet = Encoding.UTF8.GetString(msFirma.ToArray())
            cadenaRet = Replace(cadenaRet, "&amp;", "&")
            cadenaRet = Replace(cadenaRet, "&lt;", "<")
            cadenaRet = Replace(cadenaRet, "&gt;", ">")
            cadenaRet = Replace(cadenaRet, "&quot;", Chr(34))
            cadenaRet = Replace(cadenaRet, "&apos;", Chr(39))
            cadenaOriginal = cadenaRet
            msFirma = New MemoryStream(Encoding.UTF8.GetBytes(cadenaRet))
            ' This SHA1 signature is only the fallback value: the block below replaces firma with
            ' a SHA256 signature, and if that block throws, the SHA1 value is written to Sello and
            ' mFeSelDig is left unchanged.
            firma = Convert.ToBase64String(key.SignData(msFirma.ToArray(), sha1))
            'creando el sello SHA256 ************************************************
            Try
                Dim pLlavePrivada As RSACryptoServiceProvider
                Dim bBufer() As Byte
                Dim pFirmador As RSACryptoServiceProvider
                Dim bFirma() As Byte
                Dim fSello As String
                fSello = String.Empty
                pLlavePrivada = cert.PrivateKey
                pFirmador = New RSACryptoServiceProvider
                ' Copies the full private parameters into a fresh provider, which then signs the
                ' same UTF-8 bytes of the recomputed string with SHA256.
                pFirmador.ImportParameters(pLlavePrivada.ExportParameters(True))
                bBufer = Encoding.UTF8.GetBytes(cadenaOriginal)
                bFirma = pFirmador.SignData(bBufer, "SHA256")
                fSello = Convert.ToBase64String(bFirma)
                firma = fSello
                mFeSelDig = firma
            Catch ex As Exception
            End Try
            '******************************************************************************
            'asignar el valor del sello cfdi*****************************
            CFDICompleto.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4").Item(0).Attributes("Sello").Value = firma
            ' okValida is set before the file is saved; if the save throws, the outer Catch sets
            ' it back to False.
            okValida = True
            '*********************************************************************
            CFDICompleto.Save(mPathCfdRe & "CFDINoTimbrado.xml")
        Catch ex As Exception
            okValida = False
        End Try
    End Sub
    ''' <summary>
    ''' Runs all checks without returning early and returns True only if every one passes. A
    ''' Certificado that is not valid Base64 returns False at once. A missing Comprobante element or
    ''' NoCertificado attribute throws out of the function, because those reads are outside any Try.
    ''' </summary>
    Public Function ValidaCFDIComplementoPagos40() As Boolean
        Dim Validado As Boolean = True
        Dim msCadOri As MemoryStream = New MemoryStream()
        Dim xmlTXTWCadOri As XmlTextWriter = New XmlTextWriter(msCadOri, UTF8withoutBOM)
        ' The string that gets verified is built from this snapshot of the document, taken before
        ' any attribute is read.
        CFDICompleto.Save(xmlTXTWCadOri)
        Dim xmlAttrCollection As XmlAttributeCollection
        xmlAttrCollection = CFDICompleto.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4").Item(0).Attributes
        Dim certFromB64 As X509Certificate2
        Try
            certFromB64 = New X509Certificate2(Convert.FromBase64String(xmlAttrCollection("Certificado").Value))
        Catch ex As Exception
            Return False
        End Try
        ' The embedded certificate must hold only a public key; one that carries a private key
        ' fails the check.
        If certFromB64.HasPrivateKey Then
            Validado = False
        End If
        Dim serial As String
        'convirtiendo el número de serie del certificado formato BIG-INTEGER a HEX_STRING 
        Dim hexSerial As String = ""
        serial = certFromB64.GetSerialNumberString()
        Dim i As Int16
        ' Same serial conversion as in signing, so the rebuilt number must equal the stored
        ' NoCertificado text exactly.
        For i = 1 To serial.Length Step 1
            If i Mod 2 = 1 Then
                hexSerial += serial(i)
            End If
        Next
        If hexSerial = xmlAttrCollection("NoCertificado").Value Then
        Else
            Validado = False
        End If
        'generando la cadena original ***********************************************
        Dim msFirma As MemoryStream = New MemoryStream()
        Dim xmlTXTW As XmlTextWriter = New XmlTextWriter(msFirma, UTF8withoutBOM)
        Dim trasformador As XslCompiledTransform = New XslCompiledTransform()
        trasformador.Load(xsltCadenaoriginal)
        msCadOri.Position = 0
        Dim xmlFuente As XPathDocument = New XPathDocument(msCadOri)
        trasformador.Transform(xmlFuente, xmlTXTW)
        Dim sha1 As SHA1CryptoServiceProvider = New SHA1CryptoServiceProvider()
        msFirma.Position = 0
        Dim cadenaOriginal As String
        'convertir el contenido sin BOM ***********************************************
        cadenaOriginal = Encoding.UTF8.GetString(msFirma.ToArray())
        cadenaOriginal = Replace(cadenaOriginal, "&amp;", "&")
        cadenaOriginal = Replace(cadenaOriginal, "&lt;", "<")
        cadenaOriginal = Replace(cadenaOriginal, "&gt;", ">")
        cadenaOriginal = Replace(cadenaOriginal, "&quot;", Chr(34))
        cadenaOriginal = Replace(cadenaOriginal, "&apos;", Chr(39))
        msFirma = New MemoryStream(Encoding.UTF8.GetBytes(cadenaOriginal))
        'VerificarSello SHA256**************************************************
        Try
            Dim key As RSACryptoServiceProvider
            Dim sign1 As Boolean
            Dim bBufer() As Byte
            Dim buffer() As Byte
            ' Verifies the receipt's Sello attribute against the recomputed string with the public
            ' key of the embedded certificate. Any exception here clears Validado.
            Dim cert As X509Certificate2 = certFromB64

            key = cert.PublicKey.Key
            Dim rsa As New RSACryptoServiceProvider
            Dim firma As String
            rsa.ImportParameters(key.ExportParameters(False))
            bBufer = Encoding.UTF8.GetBytes(cadenaOriginal)
            firma = xmlAttrCollection("Sello").Value
            buffer = Convert.FromBase64String(firma)
            ' Checks Sello against the SHA256 hash of the rebuilt string using the public key, so
            ' a seal made by the SHA1 fallback in signing does not verify here.
            sign1 = rsa.VerifyData(bBufer, "SHA256", buffer)

            If sign1 = False Then
                Validado = False
            End If
        Catch ex As Exception
            Validado = False
        End Try
        Return Validado
    End Function
    ''' <summary>
    ''' Both severities are handled alike: any schema error or warning clears validSchema, and
    ''' nothing here sets it back to True.
    ''' </summary>
    Public Sub ValidationEventHandler(ByVal sender As Object, ByVal e As ValidationEventArgs)
        Select Case e.Severity
            Case XmlSeverityType.Error
            Case XmlSeverityType.Warning
        End Select
        validSchema = False
    End Sub
    Public Sub TimbraCFDI40()
        Dim xmlString As String
        Dim timbrador As Timbrar = New TimbrarClass
        Try
            '*********MODIFICADO PARA CFDI4.0***********************
            CFDICompleto.Save(mPathCfdRe & "CFDINoTimbrado.xml")
            '*******************************************************
            xmlString = timbrador.timbrarCFDI(CertificadoPac, ClaveCertPac, mPathCfdRe & "CFDINoTimbrado.xml", mStaFac)
            ' The raw service reply is kept in strMsgError whether or not stamping succeeds, and
            ' respuestaCFDISF.xml stores it before any status is checked.
            strMsgError = xmlString.ToString
            CFDITimbrado.LoadXml(xmlString)
            CFDITimbrado.PreserveWhitespace = False
            CFDITimbrado.Save(mPathCfdRe & "respuestaCFDISF.xml")
            intStatus = 0
            ' The reply must contain at least two status elements: the first must be 200 and the
            ' second 200 or 307. A missing element makes Item return Nothing and ends in the outer
            ' Catch with bolTimbrar False.
            If CFDITimbrado.GetElementsByTagName("status").Item(0).InnerText = 200 Then
                If CFDITimbrado.GetElementsByTagName("status").Item(1).InnerText = 200 Or CFDITimbrado.GetElementsByTagName("status").Item(1).InnerText = 307 Then
                    Try
                        ' intStatus keeps the second status code, 200 or 307, and is 0 when the
                        ' other branches run.
                        intStatus = CFDITimbrado.GetElementsByTagName("status").Item(1).InnerText
                    Catch ex As Exception
                        intStatus = 0
                    End Try
                    'GUARDAR IMAGEN QRCODE
                    Dim bBufer() As Byte = Convert.FromBase64String(CFDITimbrado.GetElementsByTagName("QRCode").Item(0).InnerText)
                    Dim msImagen As New MemoryStream(bBufer, 0, bBufer.Length)
                    Dim qrPathSave As String = mPathCfdRe & "QRcfdi.jpg"
                    Using imagen As Image = Image.FromStream(msImagen)
                        imagen.Save(qrPathSave, ImageFormat.Jpeg)
                    End Using
                    Try
                        File.WriteAllBytes(mPathCfdRe & "QRcfdiBytes.png", bBufer)
                    Catch ex As Exception
                    End Try

                    'LEER QRCODE
                    Dim bBufer2() As Byte = Convert.FromBase64String(CFDITimbrado.GetElementsByTagName("QRCode").Item(0).InnerText)
                    Dim msImagen2 As New MemoryStream(bBufer2, 0, bBufer2.Length)
                    Dim result(1) As String
                    Dim reader As New BarcodeReader()
                    Dim resultado As Result
                    Using TB As Bitmap = New Bitmap(msImagen2)
                        ' Decode returns Nothing when no code is found; the next line then throws
                        ' and the outer Catch reports failure through bolTimbrar.
                        resultado = reader.Decode(TB)
                    End Using
                    result(0) = resultado.Text
                    mQrcode = resultado.ToString
                    mUuid = CFDITimbrado.GetElementsByTagName("UUID").Item(0).InnerText
                    mSelloSat = CFDITimbrado.GetElementsByTagName("SelloSAT").Item(0).InnerText
                    mFeCadOri = CFDITimbrado.GetElementsByTagName("CadenaOriginal").Item(0).InnerText
                    mCadOriCerSat = mFeCadOri
                    mFecCert = CFDITimbrado.GetElementsByTagName("FechaTimbrado").Item(0).InnerText
                    mCertSat = CFDITimbrado.GetElementsByTagName("CertificadoSAT").Item(0).InnerText
                    ' bolTimbrar becomes True before the stamped XML is extracted; if loading that
                    ' text fails, the Catch sets it back to False.
                    bolTimbrar = True
                    'GRABAR XML TIMBRADO***********************************
                    CFDITimbrado.LoadXml(CFDITimbrado.GetElementsByTagName("CFDI").Item(0).InnerText)
                    CFDITimbrado.Save(mPathCfdRe & "CFDITimbrado.xml")

                Else
                    bolTimbrar = False
                    ' An error or rejection status only beeps and clears bolTimbrar; the reply
                    ' stays readable in strMsgError and respuestaCFDISF.xml.
                    Beep()
                End If
            Else
                Beep()
                bolTimbrar = False
            End If
        Catch ex As Exception
            bolTimbrar = False
        End Try
    End Sub
    Public Sub remueveBlancos40()
        ' The document goes through XDocument so attributes can be removed with LINQ to XML, and
        ' is then loaded back into CFDICompleto.
        Dim xDoc As XDocument = XDocument.Load(CFDICompleto.CreateNavigator().ReadSubtree())
        Dim root As XElement = xDoc.Root
        root = RemoveAllemptys40(xDoc.Root, True)
        ' Loading from the root element's reader brings in only the element tree and no
        ' declaration, so one with UTF-8 is inserted in front of the root.
        CFDICompleto.Load(root.CreateReader())
        'REMOVEMOS EL ENCODING UTF-16 PARA PODER VALIDAR SCHEMA Y FIRMA
        Dim xmlDecl As XmlDeclaration = CFDICompleto.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        Dim root2 As XmlElement = CFDICompleto.DocumentElement
        CFDICompleto.InsertBefore(xmlDecl, root2)
        CFDICompleto.PreserveWhitespace = False
    End Sub
    Private Function RemoveAllemptys40(ByVal el As XElement, Optional ByVal includeChildNodes As Boolean = False) As XElement
        ' Untyped locals, resolved at run time, hold XAttribute objects.
        Dim xna, xnext
        ' Walks from the last attribute backwards and saves PreviousAttribute before removing,
        ' because a removed attribute no longer links to its neighbours.
        xna = el.LastAttribute
        While Not (xna Is Nothing)
            xnext = xna.PreviousAttribute
            ' Empty Sello, NoCertificado and Certificado are kept, compared case-insensitively by
            ' full name, because signing later writes into those attributes and fails if they are
            ' absent.
            If xna.Value = "" AndAlso xna.Name.ToString().ToUpper <> "SELLO" AndAlso xna.Name.ToString().ToUpper() <> "NOCERTIFICADO" AndAlso xna.Name.ToString().ToUpper() <> "CERTIFICADO" Then
                xna.Remove()
            End If
            xna = xnext
        End While
        If includeChildNodes Then
            ' Descendants already covers every depth, so each child is processed with
            ' includeChildNodes False and each element is handled exactly once.
            For Each elc As Object In el.Descendants
                RemoveAllemptys40(CType(elc, XElement))
            Next
        End If
        Return el
    End Function
    Public Function IsConnectionAvailable() As Boolean
        ' Initialize the return value to False.
        Dim returnValue As Boolean = False
        ' Declare the URL to use.
        Dim url As New System.Uri(My.Settings.UrlBuzonFiscal)
        ' Declare and set the WebRequest.
        Dim request As System.Net.WebRequest
        ' A malformed UrlBuzonFiscal setting throws out of the function, because the Uri and the
        ' request are created outside the Try.
        request = System.Net.WebRequest.Create(url)
        Try
            ' Make the call to the URL.
            Dim response As System.Net.WebResponse
            ' Any failure here, such as no network, a timeout or an HTTP error status, shows the
            ' full exception text in a message box and returns False.
            response = request.GetResponse()
            response.Close()
            ' Clean up.
            request = Nothing
            ' Change the return value to True because 
            ' the call succeeded.
            returnValue = True
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            ' Clean up.
            request = Nothing
            ' The call failed - change the return value 
            ' to False.
            returnValue = False
        End Try
        Return returnValue
    End Function
    Private Sub Carga_Combos()
        ' Each entry starts with its catalog code followed by a description. cmbForPag is not
        ' cleared first, so every call adds another full set of entries.
        cmbForPag.Items.Add("01 Efectivo")
        cmbForPag.Items.Add("02 Cheque nominativo")
        cmbForPag.Items.Add("03 Transferencia electrónica de fondos")
        cmbForPag.Items.Add("04 Tarjeta de crédito")
        cmbForPag.Items.Add("05 Monedero electrónico")
        cmbForPag.Items.Add("06 Dinero electrónico")
        cmbForPag.Items.Add("08 Vales de despensa")
        cmbForPag.Items.Add("12 Dación en pago")
        cmbForPag.Items.Add("13 Pago por subrogación")
        cmbForPag.Items.Add("14 Pago por consignación")
        cmbForPag.Items.Add("15 Condonación")
        cmbForPag.Items.Add("17 Compensación")
        cmbForPag.Items.Add("23 Novación")
        cmbForPag.Items.Add("24 Confusión")
        cmbForPag.Items.Add("25 Remisión de deuda")
        cmbForPag.Items.Add("26 Prescripción o caducidad")
        cmbForPag.Items.Add("27 A satisfacción del acreedor")
        cmbForPag.Items.Add("28 Tarjeta de débito")
        cmbForPag.Items.Add("29 Tarjeta de servicios")
        cmbForPag.Items.Add("30 Aplicacion de anticipos")
        ' cmbRegFis, unlike cmbForPag, is emptied before filling, so repeated calls rebuild its
        ' list instead of growing it.
        cmbRegFis.Items.Clear()
        cmbRegFis.Items.Add("601 General de Ley Personas Morales")
        cmbRegFis.Items.Add("603 Personas Morales con Fines no Lucrativos")
        cmbRegFis.Items.Add("605 Sueldos y Salarios e Ingresos Asimilables a Salarios")
        cmbRegFis.Items.Add("606 Arrendamiento")
        cmbRegFis.Items.Add("607 Régimen de Enajenacion o Adquisición de Bienes")
        cmbRegFis.Items.Add("608 Demás ingresos")
        cmbRegFis.Items.Add("609 Consolidación")
        cmbRegFis.Items.Add("610 Residentes en el Extranjero sin Establecimiento Permanente en México")
        cmbRegFis.Items.Add("611 Ingresos por Dividendos (socios y accionistas)")
        cmbRegFis.Items.Add("612 Personas Físicas con Actividades Empresariales y Profesionales")
        cmbRegFis.Items.Add("614 Ingresos por intereses")
        cmbRegFis.Items.Add("615 Régimen de los ingresos por obtencion de premios")
        cmbRegFis.Items.Add("616 Sin obligaciones fiscales")
        cmbRegFis.Items.Add("620 Sociedades Cooperativas de Producción que optan por diferir sus ingresos")
        cmbRegFis.Items.Add("621 Incorporación Fiscal")
        cmbRegFis.Items.Add("622 Actividades Agrícolas, Ganaderas, Silvícolas y Pequeras")
        cmbRegFis.Items.Add("623 Opcional para Grupos de Sociedades")
        cmbRegFis.Items.Add("624 Coordinados")
        cmbRegFis.Items.Add("625 Régimen de las Actividades Empresariales con ingresos a través de Plataformas Tecnológicas")
        cmbRegFis.Items.Add("626 Régimen Simplificado de Confianza")
        ' The regime combo is made visible after it has been filled.
        cmbRegFis.Visible = True
    End Sub
#End Region

End Class
