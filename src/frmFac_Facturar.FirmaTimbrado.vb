' Signs, validates and stamps CFDI 4.0 invoices held in the form-level XmlDocument CFDICompleto,
' and reads catalog descriptions from SQL Server views. FirmaCFDI40 fills the certificate number
' and certificate attributes, builds the original string with an XSLT, signs it and writes the
' Sello attribute. Valida40 checks that same document against the schema, its embedded certificate
' and its seal. TimbraCFDI40 saves the unsigned file, passes its path to an external connector and
' unpacks the stamped response into CFDITimbrado and form fields. Results and errors travel
' through shared fields such as bolTimbrar, strErr and strMsgTim, which the two loggers write out
' as they stand.
Imports System.Data.SqlClient
Imports System.Xml
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml.XPath
Imports System.Xml.Xsl
Imports System.Xml.Schema

Imports System.Threading.Thread
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing

Imports System.Web.Services
Imports System.Web.Services.Protocols

Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports CrystalDecisions.Windows.Forms

Imports System.Net.Mail
Imports System.Net

Imports CtrlEntero
Imports CtrlDecimal

Imports System.Security.Cryptography.X509Certificates
Imports ZXing


Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills NoCertificado, Certificado and Sello on the Comprobante element in the CFDI 4.0
    ''' namespace, then saves CFDINoTimbrado.xml under mPathCfd. bolTimbrar reports the outcome:
    ''' True after the save, False if any step throws. The three attributes must already exist,
    ''' because their Value is assigned directly.
    ''' </summary>
    Public Sub FirmaCFDI40()

        Try

            Dim serial As String
            Dim rfc As String

            Dim X509Cert As X509Certificate2
            ' Exportable is needed further down, where the private key parameters are exported
            ' into a second RSA provider for the SHA-256 signature.
            X509Cert = New X509Certificate2(certificadoSello, claveCertSello, X509KeyStorageFlags.Exportable)

            Dim strNoCertPac As String
            Dim strCertPac As String

            strNoCertPac = ""

            ' GetSerialNumberString gives hex digits, and the loop keeps those at the zero-based
            ' odd positions, which is the second digit of each pair. For example, "3330" keeps
            ' serial(1)="3" and serial(3)="0", giving "30".
            serial = X509Cert.GetSerialNumberString()
            For i As Int16 = 1 To serial.Length
                If (i Mod 2) = 1 Then
                    strNoCertPac = strNoCertPac & serial(i)

                End If
            Next i
            CFDICompleto.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes("NoCertificado").Value = strNoCertPac

            ' Only the public certificate is exported, as DER encoded in Base64, so the document
            ' carries no private key. Valida40 rejects a certificate that has one.
            strCertPac = Convert.ToBase64String(X509Cert.Export(X509ContentType.Cert))

            CFDICompleto.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes("Certificado").Value = strCertPac

            Dim msCFD As MemoryStream
            Dim xtwCFD As XmlTextWriter
            msCFD = New MemoryStream()
            ' The document is serialized without a BOM so that the XSLT reads the same bytes that
            ' will be sent.
            xtwCFD = New XmlTextWriter(msCFD, UTF8withoutBOM)

            CFDICompleto.Save(xtwCFD)

            Dim msCadOri As MemoryStream
            Dim xtwCadOri As XmlTextWriter

            msCadOri = New MemoryStream()
            xtwCadOri = New XmlTextWriter(msCadOri, UTF8withoutBOM)

            Dim xslt As XslCompiledTransform
            xslt = New XslCompiledTransform()
            ' The stylesheet at xsltCadenaoriginal produces the original string, which is the text
            ' that gets signed and later verified.
            xslt.Load(xsltCadenaoriginal)

            ' The stream is rewound because Save left its position at the end. Otherwise the
            ' XPathDocument would read nothing.
            msCFD.Position = 0

            Dim xpath As XPathDocument
            xpath = New XPathDocument(msCFD)
            xslt.Transform(xpath, xtwCadOri)

            Dim SHAasigna As SHA1CryptoServiceProvider
            SHAasigna = New SHA1CryptoServiceProvider()

            Dim strSelloEmisor As String
            Dim cadena As String

            msCadOri.Position = 0
            Dim Key As RSACryptoServiceProvider
            Key = X509Cert.PrivateKey()

            cadena = System.Text.Encoding.UTF8.GetString(msCadOri.ToArray)

            ' Entity references that the XML writer may have put in the transform output are
            ' turned back into literal characters, so the signed bytes match the plain text of the
            ' original string.
            cadena = Replace(cadena, "&amp;", "&")
            cadena = Replace(cadena, "&lt;", "<")
            cadena = Replace(cadena, "&gt;", ">")
            cadena = Replace(cadena, "&quot;", """")
            cadena = Replace(cadena, "&apos;", "'")

            ' This first seal uses SHA1 and stays in effect only if the SHA-256 block below
            ' throws.
            msCadOri = New MemoryStream(System.Text.Encoding.UTF8.GetBytes(cadena))
            'firma la cadena original 
            strSelloEmisor = Convert.ToBase64String(Key.SignData(msCadOri.ToArray, SHAasigna))

            '===============================================================
            Try
                'Solo para el cambio del 2022


                Dim SelloCad As String = String.Empty


                Dim csp As RSACryptoServiceProvider = X509Cert.PrivateKey


                ' The key is copied into a new provider through ExportParameters(True), which
                ' depends on the Exportable flag above. The SHA-256 seal from this copy replaces
                ' the SHA1 one.
                Dim csp2 As New RSACryptoServiceProvider()
                csp2.ImportParameters(csp.ExportParameters(True))

                Dim cadOrig As Byte() = System.Text.Encoding.UTF8.GetBytes(cadena)

                Dim ByteSignature As Byte() = csp2.SignData(cadOrig, "SHA256")
                SelloCad = Convert.ToBase64String(ByteSignature)


                'NO QUITAR ESTE MAPEO PORQUE EL MODULE1.mFeSelDig TIENE EL SELLO QUE SI SE USO EN ESE MOMENTO PARA CONSTRUIR EL QR
                '29/10/2022
                strSelloEmisor = SelloCad
                ' mFeSelDig keeps the seal actually written into the document, so code that builds
                ' the QR afterwards uses the same value.
                mFeSelDig = strSelloEmisor
                'Fin cambios por cambio del 2022 de sellos
            Catch ex As Exception

            End Try
            '===============================================================

            CFDICompleto.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes("Sello").Value = strSelloEmisor

            ' This is set before the file save, but a failed save still reaches the outer Catch
            ' and resets it to False.
            bolTimbrar = True

            CFDICompleto.Save(mPathCfd + "CFDINoTimbrado.xml")

        Catch ex As Exception
            ' Every failure, such as a wrong certificate password, a missing attribute or a bad
            ' stylesheet, ends here silently with only bolTimbrar cleared.
            bolTimbrar = False
        End Try

    End Sub

    ''' <summary>
    ''' Returns False at once on a schema failure or an unreadable Certificado. The other checks
    ''' (private key present, NoCertificado mismatch, seal not verifying) only clear the result, so
    ''' all of them still run.
    ''' </summary>
    Public Function Valida40() As Boolean


        Valida40 = True
        ' validSchema is reset before Validate. The early return below depends on it being False
        ' after validation, and the only code that can change it here is the
        ' ValidationEventHandler passed to Validate.
        validSchema = True

        Dim ev As System.Xml.Schema.ValidationEventHandler = New System.Xml.Schema.ValidationEventHandler(AddressOf ValidationEventHandler)
        ' Adding the schema on every call puts it into the document's schema set each time
        ' Valida40 runs.
        CFDICompleto.Schemas.Add("http://www.sat.gob.mx/cfd/4", esquemaCFDv4)
        CFDICompleto.Validate(ev)
        If validSchema Then
        Else
            Return False
        End If


        Dim msdtD As MemoryStream
        msdtD = New MemoryStream()
        Dim xtwdtD As XmlTextWriter
        xtwdtD = New XmlTextWriter(msdtD, UTF8withoutBOM)


        CFDICompleto.Save(xtwdtD)

        Dim nodos As XmlAttributeCollection

        Dim certVigente As X509Certificate2
        Dim serial As String

        nodos = CFDICompleto.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes

        Try
            ' The certificate is rebuilt from the Base64 text in the document, not from the
            ' configured file, so what gets checked is what the document declares.
            certVigente = New X509Certificate2(Convert.FromBase64String(nodos("Certificado").Value))
        Catch ex As Exception
            Return False
        End Try
        ' A certificate embedded in the document must not carry a private key.
        If certVigente.HasPrivateKey Then
            'la llave privada debe aplicar sólo en los archivos cer y key
            Valida40 = False
        End If

        Dim strNoCertPac As String
        strNoCertPac = ""

        serial = certVigente.GetSerialNumberString()
        For i As Int16 = 1 To serial.Length
            If (i Mod 2) = 1 Then
                strNoCertPac = strNoCertPac & serial(i)

            End If
        Next i


        ' The same odd-position extraction used in FirmaCFDI40 is applied, so a document signed
        ' there matches here. For example, serial "3330" must match NoCertificado "30".
        If strNoCertPac = nodos("NoCertificado").Value Then

        Else
            Valida40 = False

        End If

        Dim msCFD As MemoryStream
        Dim xtwCFD As XmlTextWriter
        msCFD = New MemoryStream()
        xtwCFD = New XmlTextWriter(msCFD, UTF8withoutBOM)

        Dim xslt As XslCompiledTransform

        xslt = New XslCompiledTransform()
        xslt.Load(xsltCadenaoriginal)
        msdtD.Position = 0
        Dim xpath As XPathDocument
        xpath = New XPathDocument(msdtD)
        ' The original string is regenerated from the current document with the same stylesheet
        ' and the same entity restoration, so it equals the string signed in FirmaCFDI40 as long
        ' as the document has not changed.
        xslt.Transform(xpath, xtwCFD)
        Dim SHAasigna As SHA1CryptoServiceProvider

        SHAasigna = New SHA1CryptoServiceProvider()

        Dim cadena As String


        msCFD.Position = 0

        cadena = System.Text.Encoding.UTF8.GetString(msCFD.ToArray)

        cadena = Replace(cadena, "&amp;", "&")
        cadena = Replace(cadena, "&lt;", "<")
        cadena = Replace(cadena, "&gt;", ">")
        cadena = Replace(cadena, "&quot;", """")
        cadena = Replace(cadena, "&apos;", "'")
        msCFD = New MemoryStream(System.Text.Encoding.UTF8.GetBytes(cadena))

        'Solo para el cambio del 2022
        'VERIFICAR SI EL SELLO ES CORRECTO
        Try


            ' Signs the rebuilt string with the configured key, then verifies the document's Sello
            ' with the document's certificate. Any
            ' exception here is ignored and leaves the result as set so far.
            Dim X509Cert As X509Certificate2
            X509Cert = New X509Certificate2(certificadoSello, claveCertSello, X509KeyStorageFlags.Exportable)


            Dim SelloCad As String

            Dim csp As RSACryptoServiceProvider = X509Cert.PrivateKey

            Dim csp2 As New RSACryptoServiceProvider()
            csp2.ImportParameters(csp.ExportParameters(True))

            Dim cadOrig As Byte() = System.Text.Encoding.UTF8.GetBytes(cadena)
            Dim ByteSignature As Byte() = csp2.SignData(cadOrig, "SHA256")

            SelloCad = Convert.ToBase64String(ByteSignature)
            'LINEA PARA VERIFICAR SI ES CORRECTO EL SELLO AL MOMENTO DE VALIDAR EL ESQUEMA
            Dim SelloDoc As Byte() = Convert.FromBase64String(nodos("Sello").Value)
            Dim cspDoc As RSACryptoServiceProvider = certVigente.PublicKey.Key
            ' Verification uses the document certificate's public key with SHA-256, so a seal left
            ' over from the SHA1 fallback in FirmaCFDI40 would not verify.
            Dim bolish As Boolean = cspDoc.VerifyData(cadOrig, "SHA256", SelloDoc)
            If (bolish) Then

            Else
                Valida40 = False

            End If
        Catch ex As Exception

        End Try
        'Fin solo para el cambio del 2022

    End Function



    ''' <summary>
    ''' Saves the current document, sends it for stamping and parses the reply. A reply is accepted
    ''' only if the first status element is 200 and the second is 200 or 307. On success the QR
    ''' image, UUID, seals, dates, certificate and stamped XML are stored in form fields and files,
    ''' and bolTimbrar is True. Each failure is logged, mostly with bolTimbrar False.
    ''' </summary>
    Public Sub TimbraCFDI40()

        Dim strCfdiTimbrado As String
        Dim objTimbrar As New SF_ConectorWS_TypeLib.Timbrar

        Try
            ' strErr marks how far the process got, and Grabar_ErrLog writes it next to the
            ' message. For example, "09B" means the QR bytes were decoded but not yet turned into
            ' an image.
            strErr = "06"


            CFDICompleto.Save(mPathCfd + "CFDINoTimbrado.xml")

            ' The connector receives a file path rather than XML text, so the save above must come
            ' first.
            strCfdiTimbrado = objTimbrar.timbrarCFDI(mUsuPac, ClaveCertPac, mPathCfd + "CFDINoTimbrado.xml", mStaFac)
            strMsgError = strCfdiTimbrado.ToString

            ' The reply is expected to be XML containing status, mensaje, QRCode, UUID and similar
            ' elements. Text that is not XML throws and goes to the outer Catch.
            CFDITimbrado.LoadXml(strCfdiTimbrado)
            CFDITimbrado.PreserveWhitespace = False
            strErr = "07"
            strErr9 = ""


            intStatus = 0
            ' InnerText is a string compared with the number 200, so Visual Basic converts it. A
            ' non-numeric status throws and is caught by the outer handler.
            If CFDITimbrado.GetElementsByTagName("status")(0).InnerText = 200 Then
                strErr = "08"

                ' The second status element is the result of the stamping itself. Both 200 and 307
                ' count as success, and intStatus records which one it was.
                If CFDITimbrado.GetElementsByTagName("status")(1).InnerText = 200 Or CFDITimbrado.GetElementsByTagName("status")(1).InnerText = 307 Then
                    Try
                        intStatus = CFDITimbrado.GetElementsByTagName("status")(1).InnerText
                    Catch ex As Exception
                        intStatus = 0
                    End Try

                    '>>>> Facturación
                    '15062022

                    Try
                        Try
                            '                    Transformar código QRCode - Nuevo en CFDI4.0
                            Dim rawImg As Byte() 'Convertimos de base64 a arreglo de bytes
                            Dim oImgSF As System.Drawing.Image
                            Dim bmpImg As String
                            Dim msi As MemoryStream

                            strErr = "09"
                            ' The first QRCode element is Base64 image data. It is written to
                            ' modPathBmp + modQrCodeBmp in JPEG format, whatever the file name
                            ' says. A failure is only logged and the process continues.
                            rawImg = Convert.FromBase64String(CFDITimbrado.GetElementsByTagName("QRCode")(0).InnerText)
                            strErr = "09A"

                            msi = New MemoryStream(rawImg, 0, rawImg.Length)
                            strErr = "09B"
                            oImgSF = System.Drawing.Image.FromStream(msi)
                            strErr = "09C"

                            bmpImg = modPathBmp + modQrCodeBmp
                            strErr = "09D"
                            oImgSF.Save(bmpImg, System.Drawing.Imaging.ImageFormat.Jpeg)
                            oImgSF.Dispose()
                            msi.Dispose()
                        Catch ex As Exception
                            strMsgTim = "Convierte Base64 a QRCode.bmp - " & ex.Message.ToString
                            Call Grabar_ErrLog()
                        End Try

                        Dim oBarCodeResult As Object = Nothing
                        Dim rawImgQRCode As Byte() 'Convertimos de base64 a arreglo de bytes
                        Try
                            Dim msi As MemoryStream
                            Dim oBmp1 As Bitmap

                            '< si requiere leer QRCode
                            strErr = "09E"
                            ' The same Base64 is decoded again and read with ZXing's BarcodeReader
                            ' to recover the QR text. If decoding fails, or Decode finds nothing,
                            ' oBarCodeResult stays Nothing and mQrcode keeps its earlier value.
                            rawImgQRCode = Convert.FromBase64String(CFDITimbrado.GetElementsByTagName("QRCode")(0).InnerText)
                            strErr = "09F"
                            msi = New MemoryStream(rawImgQRCode, 0, rawImgQRCode.Length)
                            strErr = "09G"
                            Dim rxsEye(1) As String
                            strErr = "09H"
                            Dim _BarcodeReader As BarcodeReader = New BarcodeReader
                            strErr = "09I"
                            oBmp1 = New Bitmap(msi)
                            strErr = "09J"
                            oBarCodeResult = _BarcodeReader.Decode(oBmp1)
                            oBmp1.Dispose()
                            msi.Dispose()
                            '>

                        Catch ex As Exception
                            strMsgTim = "Lee datos de QR SolFact - " & ex.Message.ToString
                            Call Grabar_ErrLog()
                        End Try
                        '<<<<

                        Try

                            strErr = "9A"
                            If Not IsNothing(oBarCodeResult) Then
                                mQrcode = oBarCodeResult.ToString
                            End If
                            strErr = "9B"
                            mUuid = CFDITimbrado.GetElementsByTagName("UUID")(0).InnerText
                            strErr = "9C"
                            mSelloSat = CFDITimbrado.GetElementsByTagName("SelloSAT")(0).InnerText
                            strErr = "9D"
                            mFecCert = CFDITimbrado.GetElementsByTagName("FechaTimbrado")(0).InnerText
                            strErr = "9E"
                            mFeCadOri = CFDITimbrado.GetElementsByTagName("CadenaOriginal")(0).InnerText
                            strErr = "9F"
                            mCadOriCerSat = mFeCadOri
                            strErr = "9G"
                            mCertSat = CFDITimbrado.GetElementsByTagName("CertificadoSAT")(0).InnerText
                            strErr = "9H"
                            ' The CFDI element holds the stamped invoice as escaped text, so its
                            ' InnerText is loaded as a new document, replacing the whole reply in
                            ' CFDITimbrado.
                            CFDITimbrado.LoadXml(CFDITimbrado.GetElementsByTagName("CFDI")(0).InnerText)
                            strErr = "9I"
                            CFDITimbrado.Save(mPathCfd + "CFDITimbrado.xml")
                        Catch ex As Exception
                            ' A missing element here ends the method with only strErr9 set.
                            ' bolTimbrar is not changed and nothing is logged, while strErr still
                            ' shows the last step reached.
                            strErr9 = ex.Message.ToString
                            Exit Sub
                        End Try

                        '>>>>
                        '<----(1.1.9.6)--
                        Try
                            'HORA DE SALIDA Y LLEGADA
                            Dim strQrCde As String

                            ' A second QR is built from the transport identifier, the
                            ' departure/arrival time and the stamping date. Its failure is logged
                            ' and does not stop the method.
                            strQrCde = "https://verificacfdi.facturaelectronica.sat.gob.mx/verificaccp/default.aspx?"
                            strQrCde = strQrCde & "&IdCCP=" & mIdCCP_cp
                            strQrCde = strQrCde & "&FechaOrig=" & mFechaHoraSalidaLlegada
                            strQrCde = strQrCde & "&FechaTimb=" & mFecCert
                            Call Crear_QrImage(strQrCde, modPathBmp + mQrCodeCartaPorteBmp)
                        Catch ex As Exception
                            strMsgTim = "Crear QRCode CartaPorte 3.0 - " & ex.Message.ToString
                            Call Grabar_ErrLog()
                        End Try
                        ' bolTimbrar becomes True even if either QR step failed, because those
                        ' steps are only logged.
                        bolTimbrar = True
                    Catch ex As Exception
                        strMsgTim = ex.Message.ToString
                        bolTimbrar = False
                        Call Grabar_ErrLog()
                        Exit Sub
                    End Try
                Else
                    strMsgTim = "ERROR EN DATOS AL TIMBRAR..."
                    bolTimbrar = False
                    Try
                        ' In this branch the error details come from the second status and mensaje
                        ' elements. If they are missing, the log line carries only the generic
                        ' message.
                        strMsgError = CFDITimbrado.GetElementsByTagName("status")(1).InnerText _
                                  & " - " & CFDITimbrado.GetElementsByTagName("mensaje")(1).InnerText
                    Catch ex As Exception
                        strMsgError = ""
                    End Try
                    strMsgTim = strMsgTim & "   " & strMsgError
                    Call Grabar_ErrLog()
                    Beep()
                    Exit Sub
                End If
            Else
                strMsgTim = "ERROR EN DATOS AL TIMBRAR..."
                bolTimbrar = False
                Try
                    ' Here the first status element failed, so its own status and mensaje are
                    ' logged.
                    strMsgError = CFDITimbrado.GetElementsByTagName("status")(0).InnerText _
                              & " - " & CFDITimbrado.GetElementsByTagName("mensaje")(0).InnerText
                Catch ex As Exception
                    strMsgError = ""
                End Try
                strMsgTim = strMsgTim & "   " & strMsgError
                Call Grabar_ErrLog()
                Beep()
                Exit Sub
            End If


        Catch ex As Exception
            strMsgTim = ex.Message.ToString
            bolTimbrar = False
            Call Grabar_ErrLog()
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Appends one line to ErrorTimbrado.log with the step code, the folio padded to eight digits
    ''' (123 becomes "00000123"), the current time in upper case and strMsgTim. Any I/O error is
    ''' swallowed so that logging never interrupts stamping.
    ''' </summary>
    Private Sub Grabar_ErrLog()

        Dim strArchivo As StreamWriter

        Try
            ' Setting strFolio here also changes the shared field seen by the rest of the form.
            strFolio = intFolio.ToString.PadLeft(8, "0"c)
            strArchivo = My.Computer.FileSystem.OpenTextFileWriter("c:\SierraDocs\ErrorTimbrado.log", True)
            strArchivo.WriteLine("Error:" & strErr & "  Folio:" & strFolio & "  " & Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgTim)
            strArchivo.Close()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Appends the folio, strMsgError and strErr9 to ErrorTimbrado.Msg. Errors are swallowed the
    ''' same way as in Grabar_ErrLog.
    ''' </summary>
    Private Sub Grabar_ErrLogMsg()

        Dim strArchivo As StreamWriter

        Try
            strFolio = intFolio.ToString.PadLeft(8, "0"c)
            strArchivo = My.Computer.FileSystem.OpenTextFileWriter("c:\SierraDocs\ErrorTimbrado.Msg", True)
            strArchivo.WriteLine("Folio:" & strFolio & "  " & strMsgError & "   " & strErr9)
            strArchivo.Close()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Round-trips CFDICompleto through LINQ to XML to drop empty attributes, then reloads it. Any
    ''' exception leaves the document as it was before Load, or partly replaced if Load itself
    ''' fails.
    ''' </summary>
    Public Sub remueveBlancos40()
        Try
            ' ReadSubtree on the document navigator copies the whole tree into a separate
            ' XDocument, so edits there do not touch CFDICompleto until it is reloaded.
            Dim xdoc As XDocument = XDocument.Load(CFDICompleto.CreateNavigator().ReadSubtree())

            ' Elimina los atributos vacíos del elemento raíz y de sus descendientes
            Dim rootel As XElement = xdoc.Root
            rootel = RemoveAllemptys40(xdoc.Root, True)
            ' Load replaces the entire content of CFDICompleto, including any XML declaration,
            ' which is why one is inserted again afterwards.
            CFDICompleto.Load(rootel.CreateReader())

            ' The declaration names UTF-8 to match the BOM-less UTF-8 writers used when the
            ' document is saved for signing.
            Dim declaration As XmlDeclaration = CFDICompleto.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
            Dim root As XmlElement = CFDICompleto.DocumentElement
            CFDICompleto.InsertBefore(declaration, root)
            CFDICompleto.PreserveWhitespace = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes empty attributes from el and, when includeChildNodes is True, from every descendant.
    ''' Sello, NoCertificado and Certificado are kept even when empty, because FirmaCFDI40 assigns
    ''' their Value and needs them to exist.
    ''' </summary>
    Private Function RemoveAllemptys40(el As XElement, Optional includeChildNodes As Boolean = False) As XElement
        ' The walk goes backward from the last attribute, and the previous attribute is captured
        ' before Remove, since a removed attribute is detached and can no longer lead to its
        ' neighbor.
        Dim VBAtt As Object = el.LastAttribute
        Dim NxtAtt As Object

        ' Attributes
        While VBAtt IsNot Nothing
            NxtAtt = VBAtt.PreviousAttribute
            ' The name comparison is upper-case and uses the full XName text, so a namespaced
            ' attribute with one of these local names would not match.
            If VBAtt.Value = "" Then
                ' ignora los siguientes atributos, porque si se vacían el xml no se timbra
                If VBAtt.Name.ToString.ToUpper <> "SELLO" AndAlso VBAtt.Name.ToString.ToUpper <> "NOCERTIFICADO" AndAlso VBAtt.Name.ToString.ToUpper <> "CERTIFICADO" Then
                    VBAtt.Remove()
                End If

            End If

            VBAtt = NxtAtt
        End While

        Dim vbNode As Object
        ' Children
        If includeChildNodes = True Then
            ' Descendants already covers every level, so each child is called with
            ' includeChildNodes False to avoid visiting the same nodes again.
            For Each vbNode In el.Descendants
                RemoveAllemptys40(vbNode)
            Next
        End If

        Return el
    End Function

    ''' <summary>
    ''' Any response from the configured URL counts as connected. Any exception, including error
    ''' status codes, which GetResponse raises as WebException, shows a message and returns False.
    ''' </summary>
    Public Function IsConnectionAvailable() As Boolean

        ' Check if connection to the internet is available

        ' Returns:
        ' True - connection to the internet is available
        ' False - connection to the internet is not available

        ' investigate connection in a Try...Catch block.
        Dim objWebReq As System.Net.WebRequest
        Dim objResp As System.Net.WebResponse
        Dim uriAddress As Uri

        ' create Uri object
        uriAddress = New Uri(My.Settings.UrlBuzonFiscal)

        ' create webrequest object
        objWebReq = System.Net.WebRequest.Create(uriAddress)

        Try
            ' get response from the internet
            objResp = objWebReq.GetResponse

            ' close object
            objResp.Close()

            ' destroy object
            objWebReq = Nothing

            ' return success
            IsConnectionAvailable = True
        Catch Exceptions As Exception
            MessageBox.Show("Error en conexión.  No hay internet.")

            ' destroy object
            objWebReq = Nothing

            ' return failure
            IsConnectionAvailable = False
        End Try

    End Function

    ''' <summary>
    ''' Writes cadena plus a line break to FILE_NAME. ow is passed as the StreamWriter append flag,
    ''' so True appends and False overwrites. Failures are ignored.
    ''' </summary>
    Public Sub graba_xmlString(ByVal FILE_NAME As String, _
           ByVal cadena As String, ByVal ow As Boolean)

        Try

            Dim xFile As System.IO.StreamWriter = _
            New System.IO.StreamWriter(FILE_NAME, ow)
            xFile.WriteLine(cadena)
            xFile.Close()

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Looks up strCveSat in vwCatSat. strDesc receives the trimmed second column of the first
    ''' matching row, and bolExisteRegistro is set to True. With no match both stay cleared. A
    ''' Nothing key is sent as an empty string.
    ''' </summary>
    Private Sub Leer_CveSat()

        Try

            strDesc = ""

            bolExisteRegistro = False

            strCveS = "SELECT * FROM vwCatSat WHERE aCve = @aCve"

            cmdCveS = New SqlClient.SqlCommand(strCveS, cnnBDCveSat)
            cmdCveS.Parameters.AddWithValue("@aCve", If(strCveSat, String.Empty))
            dapCveS.SelectCommand = New SqlClient.SqlCommand(strCveS, cnnBDCveSat)
            dapCveS.SelectCommand.Parameters.AddWithValue("@aCve", If(strCveSat, String.Empty))

            darCveS = cmdCveS.ExecuteReader()

            If darCveS.HasRows Then
                While darCveS.Read
                    Try
                        ' A NULL or non-string second column makes strDesc empty, but the row
                        ' still counts as found.
                        strDesc = darCveS.GetString(1).Trim
                    Catch ex As Exception
                        strDesc = ""
                    End Try
                    bolExisteRegistro = True
                    ' Exit Sub inside the Try still runs Finally, so the reader is closed after
                    ' the first row.
                    Exit Sub
                End While
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            ' The command, the adapter and the reader are released on every path. The connection
            ' stays open for the caller.
            cmdCveS.Dispose()
            dapCveS.Dispose()
            If darCveS IsNot Nothing Then darCveS.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Works the same way as Leer_CveSat, but looks up strUniSat in vwUniSat on cnnBDUniSat, with
    ''' the same results in strDesc and bolExisteRegistro.
    ''' </summary>
    Private Sub Leer_UniSat()

        Try

            strDesc = ""

            bolExisteRegistro = False

            strUniS = "SELECT * FROM vwUniSat WHERE aCve = @aCve"

            cmdUniS = New SqlClient.SqlCommand(strUniS, cnnBDUniSat)
            cmdUniS.Parameters.AddWithValue("@aCve", If(strUniSat, String.Empty))
            dapUniS.SelectCommand = New SqlClient.SqlCommand(strUniS, cnnBDUniSat)
            dapUniS.SelectCommand.Parameters.AddWithValue("@aCve", If(strUniSat, String.Empty))

            darUniS = cmdUniS.ExecuteReader()

            If darUniS.HasRows Then
                While darUniS.Read
                    Try
                        strDesc = darUniS.GetString(1).Trim
                    Catch ex As Exception
                        strDesc = ""
                    End Try
                    bolExisteRegistro = True
                    Exit Sub
                End While
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            cmdUniS.Dispose()
            dapUniS.Dispose()
            If darUniS IsNot Nothing Then darUniS.Close()
        End Try

    End Sub

End Class
