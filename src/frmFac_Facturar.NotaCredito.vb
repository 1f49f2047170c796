Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Mail
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Xsl
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports ControlTextBoxEntero.TextBoxEntero
Imports ControlTextBoxDecimal.TextBoxDecimal
Imports ControlTextBoxString.TextBoxString
Imports ControlTextBoxStringNup.TextBoxStringNup
Imports Intf_SAT2
Imports Facturacion
Imports InstServSierra
Imports dllActualizaDatos
Imports dllActualizaSsDat
Imports dllActualizaSsKey
Imports System.Xml.Schema
Imports System.Web.Services
Imports System.ServiceModel
Imports System.Runtime.InteropServices.Marshal


Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    Sub Firma()
        Try
            Dim writerStream = New System.IO.MemoryStream()
            Dim writer As New XmlTextWriter(writerStream, UTF8withoutBOM)
            doc.Save(writer)

            'prepara el certificado
            Dim cer As New X509Certificates.X509Certificate2(certificadoSello, claveCertSello)

            'GetSerialNumberString, no tiene guiones y los necesitamos
            Dim noCertStr As String = cer.GetSerialNumberString()

            'obtenemos el numero del SAT
            Dim nc As String = ""
            Dim nci As Short
            ' GetSerialNumberString returns two hex digits per byte. Taking the character at
            ' zero-based indexes 1, 3, 5… keeps the second digit of each byte. For example,
            ' "33303031" becomes "3001". This gives the certificate number only when every serial
            ' byte is an ASCII digit (hex 30 to 39). Valida repeats the same loop, and both must
            ' stay identical or the comparison there fails.
            For nci = 1 To noCertStr.Length Step 2
                nc = nc + noCertStr.Chars(nci)
            Next

            Dim certb64 As String = Convert.ToBase64String(cer.Export(X509Certificates.X509ContentType.Cert))

            'En memoria convertimos el XML, generamos la Cadena Original, firmamos y tenemos el sello
            Dim xslt As XslCompiledTransform

            Dim md As New System.IO.MemoryStream
            Dim mwriter As New XmlTextWriter(md, UTF8withoutBOM)

            xslt = New XslCompiledTransform()
            xslt.Load(xsltCadenaoriginal)

            writerStream.Position = 0
            Dim xpathReader As New XPathDocument(writerStream)
            xslt.Transform(xpathReader, mwriter)

            Dim sha1 As SHA1CryptoServiceProvider = New SHA1CryptoServiceProvider()
            Dim rsa As RSACryptoServiceProvider

            md.Position = 0
            Dim catena As String = System.Text.Encoding.UTF8.GetString(md.ToArray())
            ' XmlTextWriter escapes text, so these replacements turn entities back into literal
            ' characters. The bytes signed must equal the original chain. Valida applies the same
            ' sequence, and any change here must be made there too or every seal fails
            ' verification.
            catena = Replace(catena, "&amp;", "&")
            catena = Replace(catena, "&quot;", """")
            catena = Replace(catena, "&lt;", "<")
            catena = Replace(catena, "&gt;", ">")
            catena = Replace(catena, "&apos;", "'")
            md = New IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(catena))
            ' cer.PrivateKey is only present when certificadoSello holds the key as well as the
            ' certificate. Without it, the signing call below throws and control goes to the
            ' Catch.
            rsa = CType(cer.PrivateKey, RSACryptoServiceProvider)

            Dim selloDigital As String = Convert.ToBase64String(rsa.SignData(md.ToArray(), sha1))

            'finalmente escribimos los datos del comprobante y del certificado
            doc.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes.GetNamedItem("noCertificado").Value = nc
            doc.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes.GetNamedItem("certificado").Value = certb64
            doc.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes.GetNamedItem("sello").Value = selloDigital
            mFeSelDig = selloDigital

        Catch ex As Exception
            ' Errors are not rethrown. The caller must check strMsgTim, and mFeSelDig keeps its
            ' previous value.
            strMsgTim = ex.ToString
        End Try
    End Sub

    Function Valida() As Boolean

        Dim validacion As Boolean = True
        Dim noCertStr As String
        Dim nc As String
        Dim nci As Short

        'validacion del esquema
        Dim eventHandler As New System.Xml.Schema.ValidationEventHandler(AddressOf ValidationEventHandler)
        doc.Schemas.Add("http://www.sat.gob.mx/cfd/3", esquemaCFDv4)
        doc.Validate(eventHandler)
        ' validSchema is only ever set to False here, never back to True. It must be reset before
        ' each call, or one failed validation fails every later one.
        If validSchema = False Then Return False 'si no hay esquema ni busca más
        Dim writerStream = New System.IO.MemoryStream()
        Dim writer As New XmlTextWriter(writerStream, UTF8withoutBOM)
        doc.Save(writer)

        'obtenemos los atributos del cfdi para hacer verificaciones
        Dim atributos = doc.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes

        ' Create an X509 object 
        Dim cer As X509Certificate2
        Try
            ' The certificate is rebuilt from the base64 attribute. If the text is not valid
            ' base64 or not a certificate, the method returns False with the exception text.
            cer = New X509Certificates.X509Certificate2(Convert.FromBase64String(atributos.GetNamedItem("certificado").Value))
        Catch ex As Exception
            strMsgTim = ex.ToString
            Return False
        End Try

        'verificamos que el certificado tenga llave privada porque no deberia
        If cer.HasPrivateKey = True Then
            strMsgTim = "ERROR El certificado contiene una llave privada"
            validacion = False
        End If

        'obtenemos el serial, le iremos quitando los duplicados y lo comparamos con el del cfdi
        nc = ""
        noCertStr = cer.GetSerialNumberString()

        For nci = 1 To noCertStr.Length Step 2
            nc = nc + noCertStr.Chars(nci)
        Next

        If nc = atributos.GetNamedItem("noCertificado").Value Then
        Else
            strMsgTim = String.Format("NO coincide el numero de certificado {0} {1} ", nc, atributos.GetNamedItem("noCertificado").Value.ToString)
            validacion = False
        End If

        Dim xslt As XslCompiledTransform

        Dim md As New System.IO.MemoryStream
        Dim mwriter As New XmlTextWriter(md, UTF8withoutBOM)

        xslt = New XslCompiledTransform()
        xslt.Load(xsltCadenaoriginal)

        writerStream.Position = 0
        Dim xpathReader As New XPathDocument(writerStream)
        xslt.Transform(xpathReader, mwriter)

        Dim sha1 As SHA1CryptoServiceProvider = New SHA1CryptoServiceProvider()
        Dim rsa As RSACryptoServiceProvider

        md.Position = 0
        Dim catena As String = System.Text.Encoding.UTF8.GetString(md.ToArray())
        catena = Replace(catena, "&amp;", "&")
        catena = Replace(catena, "&quot;", """")
        catena = Replace(catena, "&lt;", "<")
        catena = Replace(catena, "&gt;", ">")
        catena = Replace(catena, "&apos;", "'")
        md = New IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(catena))
        ' Verification uses only the public key embedded in the document, not the signing file.
        rsa = CType(cer.PublicKey.Key, RSACryptoServiceProvider)

        'VerifyData(Buffer(), HashAlgorithm, Byte())
        'VerifyData verifica el buffer (ms.toArray) primero lo genera y lo verifica
        If rsa.VerifyData(md.ToArray(), sha1, Convert.FromBase64String(atributos.GetNamedItem("sello").Value)) Then
        Else
            strMsgTim = "ERROR El Sello es invalido"
            validacion = False
        End If

        ' All checks run even after a failure, so strMsgTim holds the message of the last one that
        ' failed.
        Return validacion
    End Function

    Sub Integra()
        'integramos la parte del timbre en el xml original y la simplificamos
        'todo esto se va convertir en el documento final
        Dim complemento As XmlNode = doc.DocumentElement("Complemento", "http://www.sat.gob.mx/cfd/3")
        ' ImportNode is required because tim's root belongs to another XmlDocument. Importing it
        ' deep copies all descendants.
        Dim node As XmlNode = doc.ImportNode(tim.DocumentElement, True)
        complemento.AppendChild(node)

        WriteXmlDoc(doc)
    End Sub

    Sub WriteXmlDoc(ByVal xml As XmlDocument)
        ' Write the Xml to a string using an XmlTextWriter.

        Dim ms = New System.IO.MemoryStream()
        Dim writer As New XmlTextWriter(ms, UTF8withoutBOM)
        xml.Save(writer)
        archxml = UTF8withoutBOM.GetString(ms.ToArray())
    End Sub

    Private Sub Nombre_ArchivoXml()
        Call Asignar_mCli()
        ' Parts are joined with no separator between mPathCfd, mFeSer and mFac, so mPathCfd must
        ' already end with a path separator.
        strDocXml = mPathCfd & mFeSer & mFac & " " & mFec & " " & mCli & ".xml"
    End Sub

    ' Handle the ValidationEventHandle event.
    Sub ValidationEventHandler(ByVal sender As Object, ByVal e As System.Xml.Schema.ValidationEventArgs)
        Select Case e.Severity
            Case XmlSeverityType.Error
                strMsgTim = "Error: {0}" + e.Message.ToString
            Case XmlSeverityType.Warning
                strMsgTim = "Warning: {0}" + e.Message.ToString
        End Select
        ' Warnings also mark the document invalid, not only errors.
        validSchema = False
    End Sub


    ''' <summary>
    ''' Agrega una imagen (jpg, png, gif, bmp, etc.) como marca de agua a un PDF 
    ''' </summary>
    ''' <param name="sourceFile">Archivo de origen que contiene el documento PDF y sin la marca de agua</param>
    ''' <param name="outputFile">Archivo de destino donde se guardará el documento PDF con la marca de agua</param>
    ''' <param name="watermarkImage">Archivo de imagen a utilizar como marca de agua</param>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, ByVal outputFile As String, ByVal watermarkImage As String)

        Dim reader As iTextSharp.text.pdf.PdfReader = Nothing
        Dim stamper As iTextSharp.text.pdf.PdfStamper = Nothing
        Dim image As iTextSharp.text.Image = Nothing
        Dim cb As iTextSharp.text.pdf.PdfContentByte = Nothing
        Dim pagerectsize As iTextSharp.text.Rectangle = Nothing
        Dim numberOfPages As Integer = 0
        Dim fs As FileStream = Nothing
        Try
            'Se crea una instancia de la clase PdfReader con el archivo de origen
            reader = New iTextSharp.text.pdf.PdfReader(sourceFile)

            'Se obtiene el tamaño del documento PDF (se asume que todas las páginas tienen el mismo tamaño)
            pagerectsize = reader.GetPageSizeWithRotation(1)

            'Se crea una instancia de la clase PdfStamper con el archivo de destino
            fs = New FileStream(outputFile, FileMode.Create)
            stamper = New iTextSharp.text.pdf.PdfStamper(reader, fs)

            'Se crea una imagen del tipo iTextSharp.text.Image con la imagen JPG o PNG
            image = iTextSharp.text.Image.GetInstance(watermarkImage)
            Dim x, y As Single

            ' The image is shrunk only when it is larger than the page and is never enlarged. For
            ' example, on a 612x792 page a 400x300 image gets x = 106, y = 246.
            If image.Width > pagerectsize.Width OrElse image.Height > pagerectsize.Height Then
                'Se ajusta el tamaño de la imagen al tamaño del documento
                image.ScaleToFit(pagerectsize.Width, pagerectsize.Height)
                x = (pagerectsize.Width - image.ScaledWidth) / 2.0F
                y = (pagerectsize.Height - image.ScaledHeight) / 2.0F
            Else
                x = (pagerectsize.Width - image.Width) / 2.0F
                y = (pagerectsize.Height - image.Height) / 2.0F
            End If

            'Se centra la imagen
            image.SetAbsolutePosition(x, y)
            'Se obtiene el numero total de paginas del documento
            numberOfPages = reader.NumberOfPages
            'Se agrega la marca de agua en cada página
            For i As Integer = 1 To numberOfPages
                'Se obtiene el contenido del fondo
                cb = stamper.GetOverContent(i)
                'Se agrega la imagen
                cb.AddImage(image)
            Next

            'Se cierra el stamper
            stamper.Close()

            'Se cierra el reader
            reader.Close()

        Catch ex As Exception
            If stamper IsNot Nothing Then
                Try
                    stamper.Close()
                Catch
                End Try
            End If
            If fs IsNot Nothing Then fs.Dispose()
            If reader IsNot Nothing Then reader.Close()
            Throw ex
        End Try
    End Sub

    Private Sub Crear_PolizaContab_CuentasNC()
        Carga_FormatoGrid2()

        'Se requiere que este proceso calcule el tipo de cambio aunque despues modifica y calcula subtotal, iva y total
        Call Tipo_de_Cambio()
        bolNuevoCdx = True
        modConcContab = ""

        '2011
        Call Asignar_StrCon()

        'Inicia el proceso para crear el catalogo de cuentas de la Nota de Credito
        strRef = ""

        'Abona a cliente
        If radP.Checked = True Then
            strCta = strCtaCli
            strNom = strNomCli
        Else
            strCta = strCtaCli2
            strNom = strNomCli2
        End If

        decDeb = 0
        Try
            ' Text that does not convert becomes 0 rather than stopping the entry.
            decHab = CDec(lblTot.Text)
        Catch ex As Exception
            decHab = 0
        End Try
        decCliPol = decHab
        Registra_EnGrid2()
        decTot = decHab


        'Cargo a Ventas
        strCta = modCtaVta
        strNom = modCtaVtaNom
        decHab = 0
        Try
            If radP.Checked = True Then
                decDeb = CDec(lblSub.Text)
            Else
                ' When radP is not checked, amounts are multiplied by decTca. The client line
                ' above takes lblTot as it stands.
                decDeb = CDec(lblSub.Text) * decTca
            End If
        Catch ex As Exception
            decDeb = 0
        End Try
        ' Rounding each line to 2 decimals is what makes the adjustment below necessary.
        decDeb = Math.Round(decDeb, 2)
        decVtaPol = decDeb
        Registra_EnGrid2()
        decSub = decDeb

        'Cargo a IVA
        strCta = modCtaIvaF
        strNom = modNomCtaIvaF
        decHab = 0
        Try
            If radP.Checked = True Then
                decDeb = CDec(txtIva.Text)
            Else
                decDeb = CDec(txtIva.Text) * decTca
            End If
        Catch ex As Exception
            decDeb = 0
        End Try
        decDeb = Math.Round(decDeb, 2)
        decIvaPol = decDeb

        'Ajuste por IVA
        If radD.Checked = False Then
            ' The entry is balanced by forcing IVA to total minus sales. For example, total
            ' 116.00, sales 100.00 and computed IVA 15.99 give IVA 16.00.
            If decCliPol <> (decVtaPol + decIvaPol) Then
                decDeb = decCliPol - decVtaPol
                decIvaPol = decDeb
            End If
        End If
        Registra_EnGrid2()

        If radD.Checked = True Then
            'Calculo de la Diferencia Cambiaria
            decDeb = 0
            ' With radD checked, the imbalance instead goes to a separate line. For example, sales
            ' 2000.00, IVA 320.00 and client 2300.00 give a credit of 20.00 to the client account.
            decComPol = decVtaPol + decIvaPol - decCliPol
            decDif = decComPol
            Try
                decHab = decDif
            Catch ex As Exception
                decHab = 0
            End Try
            If radP.Checked = True Then
                strCta = strCtaCli
                strNom = strNomCli
            Else
                strCta = strCtaCli2
                strNom = strNomCli2
            End If
            decComPol = decDeb
            Registra_EnGrid2()
        End If

        Call Calcula_total2()
    End Sub

    Private Sub Crear_PolizaContab_TablaNC()
        Carga_FormatoGrid2()

        'Se requiere que este proceso calcule el tipo de cambio aunque despues modifica y calcula subtotal, iva y total
        Call Tipo_de_Cambio()
        bolNuevoCdx = True
        modConcContab = ""

        '2011
        Call Asignar_StrCon()

        'Inicia el proceso para crear el catalogo de cuentas de la Nota de Credito
        strRef = ""

        'Abona a Clientes
        strCta = strCtaCli
        strNom = strNomCli
        decDeb = 0
        Try
            decHab = CDec(lblTot.Text)
        Catch ex As Exception
            decHab = 0
        End Try
        decCliPol = decHab
        Registra_EnGrid2()
        decTot = decHab

        'Carga a Ventas
        decVtaPol = 0
        ' The count comes from davTri but rows are read from dasTri by index, so the view and the
        ' table must have the same rows in the same order.
        For intSel = 0 To davTri.Count - 1
            Try
                dr6 = dasTri.Tables("tabTri").Rows(intSel)
                ' Zero-amount rows add no line. Any failure inside a row skips that row and the
                ' loop continues.
                If CDec(dr6("aImp")) = 0 Then
                Else
                    Try
                        strCta = CStr(dr6("aCta").Trim)
                    Catch ex As Exception
                        strCta = ""
                    End Try
                    strNom = CStr(dr6("aNom"))
                    decHab = 0
                    Try
                        If radP.Checked = True Then
                            decDeb = CDec(dr6("aImp"))
                        Else
                            decDeb = dr6("aImp") * decTca
                        End If
                    Catch ex As Exception
                        decDeb = 0
                    End Try
                    decDeb = Math.Round(decDeb, 2)
                    ' decVtaPol sums the rounded lines so the IVA adjustment compares like with
                    ' like.
                    decVtaPol = decVtaPol + decDeb
                    Registra_EnGrid2()
                End If

            Catch ex As Exception
            End Try

        Next intSel

        'cargo a IVA
        strCta = strCta2
        strNom = strDesCta2
        decHab = 0
        Try
            If radP.Checked = True Then
                decDeb = CDec(txtIva.Text)
            Else
                decDeb = CDec(txtIva.Text) * decTca
            End If
        Catch ex As Exception
            decDeb = 0
        End Try
        decDeb = Math.Round(decDeb, 2)
        decIvaPol = decDeb

        'Ajuste por IVA
        If radD.Checked = False Then
            If decCliPol <> (decVtaPol + decIvaPol) Then
                decDeb = decCliPol - decVtaPol
                decIvaPol = decDeb
            End If
        End If
        Registra_EnGrid2()
        decSub = 0
        If radD.Checked = True Then
            'Diferencia Cambiaria
            strCta = strCtaCli2
            strNom = strNomCli2
            decDeb = 0
            decComPol = decVtaPol + decIvaPol - decCliPol
            decDif = decComPol
            Try
                decHab = decDif
            Catch ex As Exception
                decHab = 0
            End Try
            decComPol = decDeb
            Registra_EnGrid2()
        End If
        Call Calcula_total2()
    End Sub

    Private Sub Crear_PolizaContab_TablaInsNC()
        Carga_FormatoGrid2()

        'Se requiere que este proceso calcule el tipo de cambio aunque despues modifica y calcula subtotal, iva y total
        Call Tipo_de_Cambio()
        bolNuevoCdx = True
        modConcContab = ""

        '2011
        Call Asignar_StrCon()

        'Inicia el proceso para crear el catalogo de cuentas de la Nota de Credito
        strRef = ""

        'Abona a Clientes
        strCta = strCtaCli
        strNom = strNomCli
        decDeb = 0
        Try
            decHab = CDec(lblTot.Text)
        Catch ex As Exception
            decHab = 0
        End Try
        decCliPol = decHab
        Registra_EnGrid2()
        decTot = decHab

        'Carga a Ventas
        decVtaPol = 0
        For intSel = 0 To davCdx.Count - 1
            Try
                dr6 = dasCdx.Tables("tblCdx").Rows(intSel)
                If CDec(dr6("aExt")) = 0 Then
                Else
                    ' The account for each line comes from the row's aIns through Leer_InsCnt, not
                    ' from the row itself.
                    strInsCnt = CStr(dr6("aIns"))
                    Call Leer_InsCnt()
                    strCta = strCtaCntVta
                    strNom = strNomCtaCntVta
                    decHab = 0
                    Try
                        If radP.Checked = True Then
                            decDeb = CDec(dr6("aExt"))
                        Else
                            decDeb = CDec(dr6("aExt") * decTca)
                        End If
                    Catch ex As Exception
                        decDeb = 0
                    End Try
                    decDeb = Math.Round(decDeb, 2)
                    decVtaPol = decVtaPol + decDeb
                    Registra_EnGrid2()
                End If
            Catch ex As Exception
            End Try

        Next intSel

        'cargo a IVA
        strCta = strCta2
        strNom = strDesCta2
        decHab = 0
        Try
            If radP.Checked = True Then
                decDeb = CDec(txtIva.Text)
            Else
                decDeb = CDec(txtIva.Text) * decTca
            End If
        Catch ex As Exception
            decDeb = 0
        End Try
        decDeb = Math.Round(decDeb, 2)
        decIvaPol = decDeb

        'Ajuste por IVA
        If radD.Checked = False Then
            If decCliPol <> (decVtaPol + decIvaPol) Then
                decDeb = decCliPol - decVtaPol
                decIvaPol = decDeb
            End If
        End If
        Registra_EnGrid2()
        decSub = 0
        If radD.Checked = True Then
            'Diferencia Cambiaria
            strCta = strCtaCli2
            strNom = strNomCli2
            decDeb = 0
            decComPol = decVtaPol + decIvaPol - decCliPol
            decDif = decComPol
            Try
                decHab = decDif
            Catch ex As Exception
                decHab = 0
            End Try
            decComPol = decDeb
            Registra_EnGrid2()
        End If
        Call Calcula_total2()
    End Sub

    Private Sub Grabar_DocCxcNC()
        modTipCxc = "010"
        strClaveCxc = txtFacCxc.Text.Trim & "01"
        strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd").ToString
        ' With positive intDias, the due date is that many days after the document date.
        If intDias > 0 Then 'CLIENTES DE EVENTO 15 DIAS MAS QUE EXPEDICION
            datVen = dtpFec.Value.AddDays(intDias)
        Else
            datVen = dtpFec.Value
        End If
        strFechaG2 = Format(datVen.Date, "yyyyMMdd").ToString
        If radD.Checked = True Then
            ' The stored total is converted with decTca and rounded. Grabar_CdxCxcNC divides it
            ' back to print the dollar amount. For example, 100 at 20.50 is stored as 2050.00.
            decTotTot = decTotTot * decTca
            decTotTot = Math.Round(decTotTot, 2)
        End If

        Call Grabar_CdxCxcNC()
    End Sub

    Private Sub Grabar_CdxCxcNC()
        If radD.Checked = True Then
            strDescripcion = "N/" & txtFac.Text.Trim & "/01 " & (decTotTot / decTca).ToString.Trim & " Dlls  "
        Else
            strDescripcion = "N/" & txtFac.Text.Trim & "/01"
        End If

        ' Mid is 1-based, so this reads the 68th character of modVecFac.
        If ((Mid(modVecFac, 68, 1)) = "1") Then 'CONCEPTO 2, AGREGA NOMBRE DEL EQUIPO (CONCEPTO)
            strDescripcion = strDescripcion & "  " & txtDesCxc.Text.Trim
        End If

        ' The description is cut to 150 characters after the optional concept text is appended.
        If (Len(strDescripcion) > 150) Then
            strDescripcion = Mid(strDescripcion, 1, 150)
        End If

        Call Asignar_NomTemp()

        Try
            ' The INSERT has no column list, so these 16 values must follow the table's column
            ' order exactly.
            strCdx = "INSERT INTO CxcCdx VALUES (" & PreparaStr(strClaveCxc) & "," & PreparaStr((txtFacCxc.Text.Trim)) & "," & PreparaStr("01") & "," & PreparaStr(txtCli.Text.Trim) & "," & PreparaStr(strNomTemp) & "," & PreparaStr("1") & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(decTotTot)) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strFechaG2) & "," & PreparaStr(strDescripcion) & "," & PreparaStr(CStr(CDec(txtTca.Text))) & "," & PreparaStr(modTipCxc) & "," & PreparaStr(strClavePol) & "," & PreparaStr("") & "," & PreparaStr(CStr(0)) & ")"

            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDCxc)
            strDatos = strCdx
            Call Actualiza_datosCxc()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' dapCdx is disposed whether or not the insert succeeded.
            dapCdx.Dispose()
        End Try
    End Sub

    Private Sub Asignar_NomTemp()
        Try
            If (Len(lblCli.Text.Trim) > 0) Then
                ' The client name is capped at 80 characters.
                strNomTemp = Mid(lblCli.Text.Trim, 1, 80)
            Else
                strNomTemp = lblCli.Text.Trim
            End If

        Catch ex As Exception
            strNomTemp = ""
        End Try
    End Sub

    Private Sub Asigna_TituloFactura_NotaCredito()
        If mBolNotaDeCredito = False Then
            picFactura.Visible = True
            picNotVta.Visible = False
            picNotaCred.Visible = False
            picNotaCredito.Visible = False
            ' The flag at position 96 selects single-letter document types. Otherwise the full
            ' words are used. The displayed text is the same either way.
            If Mid(modVecFac, 96, 1) = "1" Then
                strTipoDeComprobante = "I"
                mTipoDeComprobante = "I  Ingreso"
                ' Index 6 of cmbTipoFac switches the type to T and the currency to XXX.
                If cmbTipoFac.SelectedIndex = 6 Then
                    strTipoDeComprobante = "T"
                    mTipoDeComprobante = "T  Trasladoo"
                    mMoneda = "XXX"
                End If
            Else
                strTipoDeComprobante = "ingreso"
                mTipoDeComprobante = "I  Ingreso"
            End If
            txtFacCxc.Text = ""
            txtFacCxc.Visible = True
        Else
            picFactura.Visible = False
            picNotVta.Visible = False
            picNotaCred.Visible = True
            picFacturar.Visible = False
            If Mid(modVecFac, 96, 1) = "1" Then
                strTipoDeComprobante = "E"
                mTipoDeComprobante = "E  Egreso"
            Else
                strTipoDeComprobante = "egreso"
                mTipoDeComprobante = "E  Egreso"
            End If
            txtFacCxc.Text = ""
            txtFacCxc.Visible = True
        End If
    End Sub

End Class
