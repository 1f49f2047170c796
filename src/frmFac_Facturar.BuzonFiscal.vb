Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports itextsharp.text.pdf
Imports System.Xml
Imports System.Net.Mail
Imports LorvaTo.SF_ConectorWS_TypeLib
Imports System.Security
Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Registers invoice lines by UPC code, computes a customer's credit balances, fills rows with
    ''' a QR image, and builds, signs and stamps a CFDI 3.2 XML invoice. Pressing Enter in txtUpc
    ''' runs Existe_Upc, which fills the type and item boxes from the database; Registra_Upc then
    ''' checks quantity and price and records the line. For invoicing, BuzonFiscal runs Crea to fill
    ''' the shared doc from a template, then Firma and Valida. It saves the unstamped file, sends it
    ''' through TimbraBf, and after a successful stamp runs Integra and Variables and saves again.
    ''' Every routine passes data through form-level fields such as doc, tim, strDocXml, strMsgTim,
    ''' decCan and decUni, so the order of calls matters.
    ''' </summary>
    Private Sub txtUpc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUpc.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The query is left in strUpc for Existe_Upc, which reports through bolExisteUpc and
            ' strNomIns rather than a return value.
            strUpc = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(txtUpc.Text)
            Existe_Upc()
            If bolExisteUpc Then
                ' An item name that starts with an asterisk marks the item as not authorized, so
                ' it is rejected and never registered.
                If Mid(strNomIns, 1, 1) = "*" Then
                    Beep()
                    MessageBox.Show("Insumo no autorizado...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Registra_Upc()
                End If
            Else
                MessageBox.Show("No existe el código upc", "Status...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtUpc.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The item key is the one-character type followed by the item code; Leer_Ins loads that item
    ''' before quantity and price are checked.
    ''' </summary>
    Private Sub Registra_Upc()
        strClaveIns = txtTipIns.Text & txtIns.Text
        Leer_Ins()
        Try
            decCan = txtCan.Text
        Catch ex As Exception
            ' Quantity text that is empty or not numeric fails the conversion and becomes 0, which
            ' the next step turns into 1, so an empty box is shown as "1.0000".
            decCan = 0
        End Try
        If decCan = 0 Then
            decCan = 1
        End If
        txtCan.Text = Format(decCan, "##0.0000").ToString
        ErrorProv.SetError(txtCan, "")
        Try
            decUni = txtUni.Text
        Catch ex As Exception
            decUni = 0
        End Try
        ' Tipo_de_Cambio refreshes decTca first; when chkDls is checked the unit price is
        ' multiplied by it, e.g. 10 × 17.5 = 175.
        Tipo_de_Cambio()
        If chkDls.Checked Then
            decUni *= decTca
        End If
        ' The 16th character of modVecFac acts as a setting: when it is "0", a zero price stops
        ' the method before anything is registered and leaves focus on the price box.
        If Mid(Module1.modVecFac, 16, 1) = "0" AndAlso decUni = 0 Then
            ErrorProv.SetError(txtUni, "No se permite registrar precios en cero.")
            txtUni.Focus()
            Exit Sub
        Else
            ErrorProv.SetError(txtUni, "")
        End If
        ' The tax rate is set before Proceso_Registrar records the line, and Exhibe_FacEle runs
        ' only after the line is registered.
        Definir_DecIvaIns()
        Proceso_Registrar()
        bolPos = True
        Exhibe_FacEle()
    End Sub
    ''' <summary>
    ''' Column 0 of the result is the item key and column 1 is the name; the key is split so that
    ''' "A1234" gives type "A" and code "1234". A name that cannot be read as a string becomes
    ''' empty. Any error is shown and leaves bolExisteUpc False; the connection is closed and
    ''' disposed on every path.
    ''' </summary>
    Private Sub Existe_Upc()
        Try
            strNomIns = ""
            bolExisteUpc = False
            cnnBDOpeUpc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeUpc.Open()
            cmdUpc = New SqlClient.SqlCommand(strUpc, cnnBDOpeUpc)
            dapUpc.SelectCommand = New SqlClient.SqlCommand(strUpc, cnnBDOpeUpc)
            darUpc = cmdUpc.ExecuteReader
            If darUpc.HasRows Then
                If darUpc.Read Then
                    Try
                        strNomIns = darUpc.GetString(1).Trim
                    Catch ex As Exception
                        strNomIns = ""
                    End Try
                    strClave = darUpc.GetString(0).Trim
                    txtTipIns.Text = Mid(strClave, 1, 1)
                    txtIns.Text = Mid(strClave, 2)
                    bolExisteUpc = True
                    ' On a match the UPC box is cleared and hidden, so the next scan needs chkUpc
                    ' toggled or the box shown again.
                    txtUpc.Text = ""
                    txtUpc.Visible = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdUpc IsNot Nothing Then cmdUpc.Dispose()
            dapUpc.Dispose()
            If darUpc IsNot Nothing Then darUpc.Close()
            cnnBDOpeUpc.Close()
            cnnBDOpeUpc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Switches between scanning by UPC and typing the type and code by hand; the quantity box is
    ''' editable only in UPC mode.
    ''' </summary>
    Private Sub chkUpc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUpc.CheckedChanged
        If chkUpc.Checked Then
            txtTipIns.Enabled = False
            txtIns.Enabled = False
            txtUpc.Visible = True
            txtCan.Enabled = True
            txtUpc.Focus()
        Else
            txtTipIns.Enabled = True
            txtIns.Enabled = True
            txtCan.Enabled = False
            txtUpc.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Balance is the sum of debits minus the sum of credits for the client, and the available
    ''' amount is the credit limit minus that balance, floored at zero. For example, limit 10000,
    ''' debits 7000 and credits 2000 give a balance of 5000 and 5000 available; a balance of 12000
    ''' gives 0 available.
    ''' </summary>
    Private Sub Exhibe_SaldoDisponible()
        cnnBDCxc.ConnectionString = modstrcnnBDCxc
        cnnBDCxc.Open()
        strSum = "SELECT SUM(CxcCdx_Deb) FROM CxcCdx WHERE CxcCdx_Cli = " & PreparaStr(txtCli.Text)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxc)
        Try
            ' A client with no movements makes SUM return null, which fails the conversion and is
            ' treated as zero.
            decCar = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCar = 0
        End Try
        strSum = "SELECT SUM(CxcCdx_Hab) FROM CxcCdx WHERE CxcCdx_Cli = " & PreparaStr(txtCli.Text)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxc)
        Try
            decAbo = cmdSum.ExecuteScalar
        Catch ex As Exception
            decAbo = 0
        End Try
        decSaldo = decCar - decAbo
        decSalDisp = decLimCre - decSaldo
        If decSalDisp < 0 Then decSalDisp = 0
        '-- Saldo vencido
        strSum = "SELECT SUM(CxcCdx_Deb) FROM CxcCdx WHERE CxcCdx_Cli = " & PreparaStr(txtCli.Text) & " AND CxcCdx_Ven <= " & PreparaStr(Today.Date)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxc)
        Try
            decCar = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCar = 0
        End Try
        strSum = "SELECT SUM(CxcCdx_Hab) FROM CxcCdx WHERE CxcCdx_Cli = " & PreparaStr(txtCli.Text) & " AND CxcCdx_Ven <= " & PreparaStr(Today.Date)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxc)
        Try
            decAbo = cmdSum.ExecuteScalar
        Catch ex As Exception
            decAbo = 0
        End Try
        decSaldoVenc = decCar - decAbo
        cnnBDCxc.Close()
        cnnBDCxc.Dispose()
    End Sub
    ''' <summary>
    ''' Shows the figures last computed by Exhibe_SaldoDisponible, but only when staCnxCxc is "1".
    ''' </summary>
    Private Sub ConsultarSaldoActualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarSaldoActualToolStripMenuItem.Click
        Beep()
        If staCnxCxc = "1" Then
            MessageBox.Show("Información de Saldo al " & Today.Date.ToShortDateString & vbCr & vbCr _
                & "Límite de crédito Autorizado:  " & Format(decLimCre, "#,##0.00") & vbCr _
                & "Saldo actual:  " & Format(decSaldo, "#,##0.00") & vbCr _
                & "Saldo vencido:  " & Format(decSaldoVenc, "#,##0.00") & vbCr & vbCr _
                & "Saldo disponible:  " & Format(decSalDisp, "#,##0.00") _
                , "Información...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("No hay conexión a Cuentas por Cobrar", "Información no disponible...",
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' For each row of davCdxIns, reads a whole image file into the row's aJpg column. The Carta
    ''' Porte QR file is used when chkCarPor is checked, and a fixed fallback image is used when the
    ''' chosen file does not exist. Errors while reading are swallowed, so such a row keeps its
    ''' previous aJpg value.
    ''' </summary>
    Private Sub Cargar_Imagen()
        cnnBDOpeImg.ConnectionString = modstrcnnBDOpe
        cnnBDOpeImg.Open()
        For intI = 0 To davCdxIns.Count - 1
            Try
                dr1 = dasCdxIns.Tables("tabCdxIns").Rows(intI)
            Catch ex As Exception
            End Try
            Try
                Dim strPat As String = modPathBmp & modQrCodeBmp
                If chkCarPor.Checked Then
                    strPat = modPathBmp & mQrCodeCartaPorteBmp
                End If
                If File.Exists(strPat) Then
                    fs = New FileStream(strPat, FileMode.Open)
                Else
                    fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open)
                End If
                br = New BinaryReader(fs)
                Dim im(fs.Length) As Byte
                im = br.ReadBytes(Convert.ToInt32(fs.Length))
                dr1.Item("aJpg") = im
            Catch ex As Exception
            Finally
                If br IsNot Nothing Then br.Close()
                If fs IsNot Nothing Then fs.Close()
            End Try
        Next
        cnnBDOpeImg.Close()
        cnnBDOpeImg.Dispose()
    End Sub
    ''' <summary>
    ''' bolErrorTimbrar starts True and is cleared only after both the SAT certificate number and
    ''' the stamp date are read from the file at strDocXml. A missing file or element leaves it
    ''' True, with the exception text in strMsgTim.
    ''' </summary>
    Private Sub Leer_FechaSf()
        bolErrorTimbrar = True
        Dim a_strNomXml As String = strDocXml
        '-- Crear una instancia del Objeto para archivos xml
        Dim objXmlDocument As New XmlDocument()
        ' With no resolver, loading the document does not fetch external DTDs or entities.
        objXmlDocument.XmlResolver = Nothing
        Try
            objXmlDocument.Load(a_strNomXml)
            mCertSat = objXmlDocument.GetElementsByTagName("tfd:TimbreFiscalDigital").Item(0).Attributes("noCertificadoSAT").Value
            mFecCert = objXmlDocument.GetElementsByTagName("tfd:TimbreFiscalDigital").Item(0).Attributes("FechaTimbrado").Value
            bolErrorTimbrar = False
        Catch ex As Exception
            strMsgTim = ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Sets a fixed emitter RFC and derives the signing key file by changing the certificate
    ''' extension, so "sello.cer" becomes "sello.pfx".
    ''' </summary>
    Private Sub BuzonFiscal()
        modRfc = "XAXX010101000"

        'archivos:
        certificadoSello = Replace(mFeRutCer, ".cer", ".pfx")
        claveCertSello = mFeSelPsw

        CertificadoPac = mUsuPac.Trim
        ClaveCertPac = mPswPac.Trim

        ' The template and the original-string XSLT are read from the same folder, built from
        ' strPF, strDirSie and strDirCfdi.
        cfdiBase = strPF & strDirSie & strDirCfdi & "\" & "cfdi-base.xml"
        xsltCadenaoriginal = strPF & strDirSie & strDirCfdi & "\" & "cadenaoriginal_3_2.xslt"
        esquemaCFDv4 = "http://www.sat.gob.mx/sitio_internet/cfd/3/cfdv3.xsd"

        ' Crea must fill doc before Firma signs it. The unstamped file is saved only if Valida
        ' passes, and Integra, Variables and the final save run only if TimbraBf returns True.
        Crea()
        Firma()
        If Valida() Then
            GrabaXmlBuzFis()
            If TimbraBf() Then
                Integra()
                Variables()
                GrabaXmlBuzFisTim()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the whole serialized doc with the emitter and receiver RFCs to the web service,
    ''' authenticating with the client certificate built from CertificadoPac and ClaveCertPac. On
    ''' success the returned stamp is serialized into tim and True is returned. Any exception stores
    ''' its text in strMsgTim, and the function then falls through to its default result, False.
    ''' </summary>
    Function TimbraBf() As Boolean
        Dim cert2 As System.Security.Cryptography.X509Certificates.X509Certificate2
        Dim obj_request As RequestTimbradoCFDType
        Dim tim_btf As TimbradoCFDI
        Dim result As TimbreFiscalDigital

        Dim ser As Xml.Serialization.XmlSerializer

        Try
            obj_request = New RequestTimbradoCFDType
            tim_btf = New TimbradoCFDI()
            cert2 = New System.Security.Cryptography.X509Certificates.X509Certificate2(CertificadoPac, ClaveCertPac)
            '•	Llenado de parámetros de entrada
            '---Consumo de base de TimbradoV3
            obj_request.InfoBasica = New InfoBasicaType
            obj_request.InfoBasica.RfcEmisor = modRfc

            ' The receiver RFC is read back from the document Crea built, so Crea must run first.
            obj_request.InfoBasica.RfcReceptor = doc.GetElementsByTagName("Receptor", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes("rfc").Value

            Dim msa As New MemoryStream
            Dim xwa As New XmlTextWriter(msa, UTF8withoutBOM)

            doc.Save(xwa)
            msa.Position = 0

            obj_request.Documento = New DocumentoType
            obj_request.Documento.Archivo = msa.ToArray
            obj_request.Documento.Tipo = DocumentoTypeTipo.XML
            obj_request.Documento.Version = "3.0"

            tim_btf.Url = My.Settings.UrlBuzonFiscal

            tim_btf.ClientCertificates.Add(cert2)

            ' Sets the allowed TLS versions for the whole process before the call, which also
            ' affects any later connection it makes.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12 Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls

            Try
                result = tim_btf.timbradoCFD(obj_request)
            Catch ex As Exception
                ' A failed service call returns False at once, and strMsgTim keeps the full
                ' exception text for the caller.
                strMsgTim = ex.ToString
                Return False
            End Try

            Dim msr As New MemoryStream
            Dim xwr As New XmlTextWriter(msr, UTF8withoutBOM)

            ' The response object is serialized in the TimbreFiscalDigital namespace so that tim
            ' holds it as an XML document.
            ser = New System.Xml.Serialization.XmlSerializer(result.GetType, "http://www.sat.gob.mx/TimbreFiscalDigital")
            ser.Serialize(xwr, result)
            msr.Position = 0

            'a partir del resultado hay que cargar la cadena tfd:TimbreFiscalDigital  en el cfdi
            tim.Load(msr)
            Return True
        Catch ex As Exception
            strMsgTim = ex.ToString
        End Try
    End Function

    ''' <summary>
    ''' Reads UUID, stamp date, SAT certificate number and seals from the first TimbreFiscalDigital
    ''' element found by name in doc, so Integra must already have placed it there. The date is
    ''' normalized to yyyy-MM-ddTHH:mm:ss.
    ''' </summary>
    Sub Variables()
        mUuid = doc.GetElementsByTagName("TimbreFiscalDigital").Item(0).Attributes("UUID").Value.ToString
        mCadOriCerSat = doc.GetElementsByTagName("TimbreFiscalDigital").Item(0).Attributes("selloCFD").Value.ToString
        mSelloSat = doc.GetElementsByTagName("TimbreFiscalDigital").Item(0).Attributes("selloSAT").Value.ToString
        mFecCert = doc.GetElementsByTagName("TimbreFiscalDigital").Item(0).Attributes("FechaTimbrado").Value.ToString
        mFecCert = Format(CDate(mFecCert), "yyyy-MM-ddTHH:mm:ss").ToString
        mCertSat = doc.GetElementsByTagName("TimbreFiscalDigital").Item(0).Attributes("noCertificadoSAT").Value.ToString

        ' Builds the pipe-delimited string "||1.0|<UUID>|<date>|<seal>|<certificate>||", using
        ' strSelloCfd as the seal; it replaces the value read into mCadOriCerSat above.
        strLinea = ""
        strLinea &= "||"
        strLinea &= "1.0|"
        strLinea &= mUuid & "|"
        strLinea &= mFecCert & "|"
        strLinea &= strSelloCfd & "|"
        strLinea &= mCertSat & "||"

        mCadOriCerSat = strLinea
    End Sub

    ''' <summary>
    ''' Nombre_ArchivoXml sets strDocXml before the save, and bolTimbrar is set only when the
    ''' stamped file is written without error.
    ''' </summary>
    Sub GrabaXmlBuzFisTim()
        Nombre_ArchivoXml()
        Try
            doc.PreserveWhitespace = False
            doc.Save(strDocXml)
            Beep()
            bolTimbrar = True
        Catch ex As Exception
            strMsgTim = ex.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Saves the signed but unstamped document under the name from Nombre_ArchivoXml; a failure is
    ''' recorded only in strMsgTim and does not stop stamping.
    ''' </summary>
    Sub GrabaXmlBuzFis()
        Nombre_ArchivoXml()
        Try
            doc.PreserveWhitespace = False
            doc.Save(strDocXml)
        Catch ex As Exception
            strMsgTim = ex.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Loads the template and overwrites attributes of elements it already holds in the CFDI 3
    ''' namespace, always taking the first match. A template missing any of these elements or
    ''' attributes makes the method throw.
    ''' </summary>
    Sub Crea()
        doc.XmlResolver = Nothing
        doc.Load(cfdiBase)
        Dim atributos As System.Xml.XmlAttributeCollection
        Dim atributo As System.Xml.XmlAttribute
        Dim root As XmlNode
        Dim nodeList As System.Xml.XmlNodeList
        Dim element As System.Xml.XmlElement
        Dim rnd As System.Random = New System.Random()
        Dim Rand As Integer = rnd.Next(1, 10000)

        'GENERALES DEL COMPROBANTE
        atributos = doc.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes

        atributos("fecha").Value = mFeFecDoc
        atributos("condicionesDePago").Value = strNomCc
        atributos("tipoDeComprobante").Value = strTipoDeComprobante
        atributos("formaDePago").Value = mForPag
        atributos("metodoDePago").Value = mMetPagDes
        atributos("version").Value = "3.2"
        'GUARDAR LUGAR DE EXPEDICION
        atributos("LugarExpedicion").Value = mLugExp
        'Numero de Cta del Pago
        atributos("NumCtaPago").Value = mCtaPag
        ' The exchange rate in txtTca is written with four decimals, so 17.5 becomes "17.5000";
        ' text that is not numeric throws here.
        atributos("TipoCambio").Value = Format(CDec(txtTca.Text), "###.0000")
        If radP.Checked = True Then
            atributos("Moneda").Value = "MXP"
        Else
            atributos("Moneda").Value = "USD"
        End If
        atributos("serie").Value = mFeSer
        ' CInt drops leading zeros, so folio "00123" is written as "123".
        atributos("folio").Value = CStr(CInt(mFeFol))

        'EMISOR
        atributos = doc.GetElementsByTagName("Emisor", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes
        atributos("rfc").Value = modRfc
        atributos("nombre").Value = modNombreEmpresa

        'DOMICILIO_FISCAL EMISOR
        atributos = doc.GetElementsByTagName("DomicilioFiscal", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes
        atributos("codigoPostal").Value = modCodPos
        atributos("pais").Value = modPai
        atributos("estado").Value = modEdo
        atributos("municipio").Value = modMun
        atributos("localidad").Value = modCiu
        atributos("colonia").Value = modCol
        atributos("noExterior").Value = modNum
        atributos("calle").Value = modDom

        'EXPEDIDO_EN
        atributos = doc.GetElementsByTagName("ExpedidoEn", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes
        atributos("codigoPostal").Value = mCpExe
        atributos("pais").Value = mPaiExe
        atributos("estado").Value = mEdoExe
        atributos("municipio").Value = mMunExe
        atributos("colonia").Value = mColExe
        atributos("noExterior").Value = mNumExe
        atributos("calle").Value = mDomExe

        'REGIMEN
        atributos = doc.GetElementsByTagName("RegimenFiscal", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes
        atributos("Regimen").Value = mRegFisEmp

        'RECEPTOR
        atributos = doc.GetElementsByTagName("Receptor", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes
        atributos("rfc").Value = mCliRfc
        atributos("nombre").Value = mCliNom

        'DOMICILIO_RECEPCION_CFD  DE CLIENTE
        atributos = doc.GetElementsByTagName("Domicilio", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes
        atributos("codigoPostal").Value = mCliCp
        atributos("pais").Value = mCliPai
        atributos("estado").Value = mCliEdo
        atributos("municipio").Value = mCliMun
        atributos("localidad").Value = mCliCiu
        atributos("colonia").Value = mCliCol
        atributos("noExterior").Value = mCliNum

        nodeList = doc.GetElementsByTagName("Domicilio", "http://www.sat.gob.mx/cfd/3")
        atributos = nodeList(0).Attributes
        Dim ndoo As XmlNode
        ' The street attribute may be absent from the template, so it is created when missing and
        ' overwritten otherwise.
        If atributos("calle") Is Nothing Then
            atributo = doc.CreateAttribute("calle")
            atributo.Value = mCliDom
            atributos.Append(atributo)
        Else
            atributos("calle").Value = mCliDom
        End If

        ''CONCEPTOS DE LA VENTA
        Dim totalAdValorem As Decimal = 0

        root = doc.GetElementsByTagName("Conceptos", "http://www.sat.gob.mx/cfd/3").Item(0)

        ' Adds one Concepto per row of davCdx, moving the grid's current row along. The
        ' description is the item code, a space, and the text after Sustituir_Blancos, which reads
        ' strSpa and leaves its result in strR.
        For intJ = 0 To davCdx.Count - 1
            element = doc.CreateElement("cfdi", "Concepto", "http://www.sat.gob.mx/cfd/3")
            grdCdx.CurrentRowIndex = intJ
            strIns = davCdx(grdCdx.CurrentRowIndex).Item("aIns").Trim
            strTxt = davCdx(grdCdx.CurrentRowIndex).Item("aTxt").Trim
            strSpa = strTxt.Trim
            Sustituir_Blancos()
            strTxt = strR.Trim
            decCan = davCdx(grdCdx.CurrentRowIndex).Item("aCan")
            strUni = davCdx(grdCdx.CurrentRowIndex).Item("aUco").Trim
            decUni = davCdx(grdCdx.CurrentRowIndex).Item("aUni")
            decExt = davCdx(grdCdx.CurrentRowIndex).Item("aExt")

            atributo = doc.CreateAttribute("cantidad")
            ' The "###.00" format gives "2.50" for 2.5 but ".50" for 0.5, since the integer digits
            ' are optional.
            atributo.Value = Format(decCan, "###.00").ToString
            element.Attributes.Append(atributo)

            ' The unidad attribute is written only when the row has a unit.
            If Len(strUni.Trim) > 0 Then
                atributo = doc.CreateAttribute("unidad")
                atributo.Value = strUni.Trim
                element.Attributes.Append(atributo)
            End If

            atributo = doc.CreateAttribute("descripcion")
            atributo.Value = strIns.Trim & " " & strTxt.Trim
            element.Attributes.Append(atributo)

            atributo = doc.CreateAttribute("valorUnitario")
            atributo.Value = Format(decUni, "###.00").ToString
            element.Attributes.Append(atributo)

            atributo = doc.CreateAttribute("importe")
            atributo.Value = Format(decExt, "###.00").ToString
            element.Attributes.Append(atributo)

            root.AppendChild(element)

            ' Customs data comes from Ped, Fec and Adu, indexed by line and split by strDelim; the
            ' k-th part of each forms one InformacionAduanera, so Fec and Adu need at least as
            ' many parts as Ped.
            If Len(Ped(intJ)) > 0 Then
                ' Item(intJ) counts every Concepto in the document, so it is the element just
                ' appended only when the template holds no Concepto of its own.
                ndoo = doc.GetElementsByTagName("Concepto", "http://www.sat.gob.mx/cfd/3").Item(intJ)

                Dim aIns() As String = Split(Ped(intJ), strDelim)
                Dim aFec() As String = Split(Fec(intJ), strDelim)
                Dim aAdu() As String = Split(Adu(intJ), strDelim)
                For intK = 0 To aIns.Length - 1
                    element = doc.CreateElement("cfdi", "InformacionAduanera", "http://www.sat.gob.mx/cfd/3")

                    atributo = doc.CreateAttribute("numero")
                    atributo.Value = aIns(intK)
                    element.Attributes.Append(atributo)
                    atributo = doc.CreateAttribute("fecha")
                    atributo.Value = aFec(intK)
                    element.Attributes.Append(atributo)
                    atributo = doc.CreateAttribute("aduana")
                    atributo.Value = aAdu(intK)
                    element.Attributes.Append(atributo)

                    ndoo.AppendChild(element)
                Next

            End If

        Next
        'TOTALES
        atributos = doc.GetElementsByTagName("Impuestos", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes

        atributos("totalImpuestosTrasladados").Value = Format(decTotIva, "###.00").ToString
        ' Retained taxes are the ISR and IVA retentions added together, e.g. 100.00 + 106.67 gives
        ' "206.67".
        atributos("totalImpuestosRetenidos").Value = Format(mdecRetIsr + mdecRetIva, "###.00").ToString

        'Retenciones
        atributos = doc.GetElementsByTagName("Retencion", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes
        atributos("impuesto").Value = "ISR"
        atributos("importe").Value = Format(mdecRetIsr, "###.00").ToString
        atributos = doc.GetElementsByTagName("Retencion", "http://www.sat.gob.mx/cfd/3").Item(1).Attributes
        atributos("impuesto").Value = "IVA"
        atributos("importe").Value = Format(mdecRetIva, "###.00").ToString

        'Traslados IVA
        atributos = doc.GetElementsByTagName("Traslado", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes
        atributos("impuesto").Value = "IVA"
        atributos("importe").Value = Format(decTotIva, "###.00").ToString
        ' chkIva chooses which rate field is written: decPorDeIva when it is checked, otherwise
        ' decPiv.
        If chkIva.Checked Then
            atributos("tasa").Value = Format(decPorDeIva, "###.00").ToString
        Else
            atributos("tasa").Value = Format(decPiv, "###.00").ToString
        End If
        'Totales de la factura TOTALES
        atributos = doc.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/3").Item(0).Attributes

        atributos("subTotal").Value = Format(decTotSub, "###.00").ToString
        atributos("total").Value = Format(decTotTot, "###.00").ToString
    End Sub

End Class
