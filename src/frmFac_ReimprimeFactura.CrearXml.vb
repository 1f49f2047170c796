' Builds an invoice XML file that follows the SAT cfd/2 schema for the invoice being reprinted,
' then supplies the helpers that prepare its data and look up related records. Crear_Xml reads
' form-level fields for the header, issuer, receiver and VAT totals, and adds one Concepto for
' each row of davCdxIns, embedding the certificate loaded from mFeRutCer as base64.
' Sustituir_Blancos takes its input in strSpa and leaves its result in strR, and both Crear_Xml
' and Eliminar_BlancosIntermedios go through that shared pair. The Leer_* routines each look up
' one row by key and report the result through strDesc or decPorcIva plus a found flag.
' Actualizar_SelloDig writes mFeCadOri and mFeSelDig back to OpeDoc, Exhibe_Remisiones fills
' grdDoc with matching documents, and the toolbar button copies the selected row with
' Asigna_campos and closes the form.
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Text

Imports System.Xml
Imports System.Math

Partial Public Class frmFac_ReimprimeFactura
    Inherits System.Windows.Forms.Form

    '---------------------------------
    'Declaraciones
    '---------------------------------

    Private Sub Crear_Xml()
        'Nombre del archivo a crear 
        Dim xmlw As XmlTextWriter
        Dim myCert As X509Certificate2
        Dim rawdata As Byte()
        Dim strSelloDig As String


        ' mCli becomes part of the file name, so characters that Windows forbids in file names,
        ' plus some punctuation, are turned into spaces. The last Replace makes a single pass, so
        ' "A.-B" goes "A -B", then "A  B", then "A B", but a run of three spaces only drops to
        ' two. Any exception here is swallowed and the name is used as it stands.
        Try
            mCli = Replace(mCli, ".", " ")
            mCli = Replace(mCli, "-", " ")
            mCli = Replace(mCli, ",", " ")
            mCli = Replace(mCli, "'", " ")
            mCli = Replace(mCli, "\", " ")
            mCli = Replace(mCli, "/", " ")
            mCli = Replace(mCli, ":", " ")
            mCli = Replace(mCli, "*", " ")
            mCli = Replace(mCli, "?", " ")
            mCli = Replace(mCli, "<", " ")
            mCli = Replace(mCli, ">", " ")
            mCli = Replace(mCli, "|", " ")
            mCli = Replace(mCli, """", " ")
            mCli = Replace(mCli, "  ", " ")

        Catch ex As Exception

        End Try

        ' Left-pads the folio with zeros to 8 characters, so "123" becomes "00000123". A trimmed
        ' folio longer than 8 gives StrDup a negative count, which throws before any file is
        ' opened.
        mFac = StrDup((8 - Len(mFac.Trim)), "0") + mFac.Trim()

        ' The path is built by plain concatenation: mPathCfd, then series, padded folio, a space,
        ' date, a space, the cleaned client name and ".xml". mPathCfd must therefore already end
        ' with a directory separator.
        xmlw = New XmlTextWriter(mPathCfd & mFeSer & mFac & " " & mFec & " " & mCli & ".xml", System.Text.Encoding.UTF8)
        ' The Finally closes the writer and releases the file even when a write or the certificate
        ' load throws. The exception still reaches the caller.
        Try

        'Escribiendo el documento
        xmlw.WriteStartDocument()

        'Escribiendo el 1er elemento: comprobante
        xmlw.WriteStartElement("Comprobante")
        ' Every attribute of Comprobante must be written before its first child element (Emisor).
        ' Once child content starts, the writer cannot add attributes to the open element.
        xmlw.WriteStartAttribute("xmlns")
        xmlw.WriteValue("http://www.sat.gob.mx/cfd/2")
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("xmlns:xsi")
        xmlw.WriteValue("http://www.w3.org/2001/XMLSchema-instance")
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("xsi:schemaLocation")
        xmlw.WriteValue("http://www.sat.gob.mx/cfd/2 http://www.sat.gob.mx/sitio_internet/cfd/2/cfdv2.xsd")
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("version")
        xmlw.WriteValue("2.0")
        xmlw.WriteEndAttribute()
        ' serie is written only when mFeSer is not blank. folio is always written.
        If Len(mFeSer.Trim) > 0 Then
            xmlw.WriteStartAttribute("serie")
            xmlw.WriteValue(mFeSer)
            xmlw.WriteEndAttribute()
        End If
        xmlw.WriteStartAttribute("folio")
        xmlw.WriteValue(mFeFol)
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("fecha")
        xmlw.WriteValue(mFeFecDoc)
        xmlw.WriteEndAttribute()
        ' The sello is copied from mFeSelDig as it stands, because this method does not compute
        ' it. mFeSelDig must be filled before Crear_Xml is called.
        xmlw.WriteStartAttribute("sello")
        xmlw.WriteValue(mFeSelDig)
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("noAprobacion")
        xmlw.WriteValue(mFeNumApr)
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("anoAprobacion")
        xmlw.WriteValue(mFeAnoApr)
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("formaDePago")
        xmlw.WriteValue("PAGO EN UNA SOLA EXHIBICION")
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("noCertificado")
        xmlw.WriteValue(mFeNumCer)
        xmlw.WriteEndAttribute()
        ' Loads the certificate from the file path in mFeRutCer. GetRawCertData returns its
        ' encoded bytes, which are base64-encoded into the certificado attribute. If the file
        ' cannot be read this throws, and the Finally closes a document that is only partly
        ' written.
        myCert = New X509Certificate2(mFeRutCer)
        rawdata = myCert.GetRawCertData()
        strSelloDig = Convert.ToBase64String(rawdata)
        xmlw.WriteStartAttribute("certificado")
        xmlw.WriteValue(strSelloDig)
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("subTotal")
        ' "###.00" gives no thousands separator and exactly two decimals, so 1234.5 becomes
        ' "1234.50" and 0.5 becomes ".50", because # suppresses the leading zero. Format follows
        ' the current culture's decimal separator.
        xmlw.WriteValue(Format(decTotSub, "###.00"))
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("total")
        xmlw.WriteValue(Format(decTotTot, "###.00"))
        xmlw.WriteEndAttribute()


        xmlw.WriteStartAttribute("tipoDeComprobante")
        xmlw.WriteValue("ingreso")
        xmlw.WriteEndAttribute()

        'Datos del Emisor
        xmlw.WriteStartElement("Emisor")
        xmlw.WriteStartAttribute("rfc")
        xmlw.WriteValue(modRfcX)
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("nombre")

        xmlw.WriteValue(modNombreEmpresa)
        xmlw.WriteEndAttribute()
        'Domicilio del Emisor
        xmlw.WriteStartElement("DomicilioFiscal")
        xmlw.WriteStartAttribute("calle")
        xmlw.WriteValue(modDom)
        xmlw.WriteEndAttribute()
        ' In DomicilioFiscal, noExterior, colonia and localidad are left out when blank. calle,
        ' municipio, estado, pais and codigoPostal are always written, even when empty.
        If Len(modNum.Trim) > 0 Then
            xmlw.WriteStartAttribute("noExterior")
            xmlw.WriteValue(modNum)
            xmlw.WriteEndAttribute()
        End If

        If Len(modCol.Trim) > 0 Then
            xmlw.WriteStartAttribute("colonia")
            xmlw.WriteValue(modCol)
            xmlw.WriteEndAttribute()
        End If

        If Len(modCiu.Trim) > 0 Then
            xmlw.WriteStartAttribute("localidad")
            xmlw.WriteValue(modCiu)
            xmlw.WriteEndAttribute()
        End If

        xmlw.WriteStartAttribute("municipio")
        xmlw.WriteValue(modMun)
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("estado")
        xmlw.WriteValue(modEdo)
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("pais")
        xmlw.WriteValue(modPai)
        xmlw.WriteEndAttribute()
        xmlw.WriteStartAttribute("codigoPostal")
        xmlw.WriteValue(modCodPos)
        xmlw.WriteEndAttribute()
        ' The first WriteEndElement closes DomicilioFiscal and the second closes Emisor, so
        ' Receptor becomes a sibling of Emisor.
        xmlw.WriteEndElement()
        xmlw.WriteEndElement()

        'Datos del Cliente o Receptor
        xmlw.WriteStartElement("Receptor")
        ' In Receptor, rfc is always written and nombre only when it is not blank. Inside
        ' Domicilio only pais is unconditional.
        xmlw.WriteStartAttribute("rfc")
        xmlw.WriteValue(mCliRfcX)
        xmlw.WriteEndAttribute()

        If Len(mCliNom.Trim) > 0 Then
            xmlw.WriteStartAttribute("nombre")
            xmlw.WriteValue(mCliNom)
            xmlw.WriteEndAttribute()
        End If

        'Domicilio del que Recibe
        xmlw.WriteStartElement("Domicilio")
        If Len(mCliDom.Trim) > 0 Then
            xmlw.WriteStartAttribute("calle")
            xmlw.WriteValue(mCliDom)
            xmlw.WriteEndAttribute()
        End If

        If Len(mCliNum.Trim) > 0 Then
            xmlw.WriteStartAttribute("noExterior")
            xmlw.WriteValue(mCliNum)
            xmlw.WriteEndAttribute()
        End If

        If Len(mCliCol.Trim) > 0 Then
            xmlw.WriteStartAttribute("colonia")
            xmlw.WriteValue(mCliCol)
            xmlw.WriteEndAttribute()
        End If
        If Len(mCliCiu.Trim) > 0 Then
            xmlw.WriteStartAttribute("localidad")
            xmlw.WriteValue(mCliCiu)
            xmlw.WriteEndAttribute()
        End If

        If Len(mCliMun.Trim) > 0 Then
            xmlw.WriteStartAttribute("municipio")
            xmlw.WriteValue(mCliMun)
            xmlw.WriteEndAttribute()
        End If

        If Len(mCliEdo.Trim) > 0 Then
            xmlw.WriteStartAttribute("estado")
            xmlw.WriteValue(mCliEdo)
            xmlw.WriteEndAttribute()
        End If

        xmlw.WriteStartAttribute("pais")
        xmlw.WriteValue(mCliPai)
        xmlw.WriteEndAttribute()

        If Len(mCliCp.Trim) > 0 Then
            xmlw.WriteStartAttribute("codigoPostal")
            xmlw.WriteValue(mCliCp)
            xmlw.WriteEndAttribute()
        End If

        ' Closes Domicilio, then Receptor.
        xmlw.WriteEndElement()
        xmlw.WriteEndElement()

        'Datos de los Conceptos
        xmlw.WriteStartElement("Conceptos")

        ' Writes one Concepto per row of davCdxIns. The grid's CurrentRowIndex is moved to each
        ' row and then used as the view index, so the grid is left on the last row afterwards.
        ' Ped, Fec and Adu are indexed by intJ and must hold at least Count elements.
        For intJ = 0 To davCdxIns.Count - 1

            xmlw.WriteStartElement("Concepto")
            grdCdx.CurrentRowIndex = intJ

            strIns = Me.davCdxIns.Item(grdCdx.CurrentRowIndex)("aIns").Trim  'Clave del Instructor
            strTxt = Me.davCdxIns.Item(grdCdx.CurrentRowIndex)("aTxt").Trim  'Descripcion
            ' A missing column or null value makes .Trim throw. Ped then becomes "", and no
            ' InformacionAduanera is written for that line.
            Try
                Ped(intJ) = Me.davCdxIns.Item(grdCdx.CurrentRowIndex)("aIPed").Trim  'Numero de Pedimento
            Catch ex As Exception
                Ped(intJ) = ""
            End Try

            'Llama a Sustituir_Blancos

            strSpa = strTxt.Trim
            ' Collapses runs of spaces in the description through the shared strSpa/strR pair.
            ' strR has to be read back right after the call, before any other use of
            ' Sustituir_Blancos.
            Sustituir_Blancos()
            strTxt = strR.Trim


            ' These reads have no Try, so a null in cantidad, unidad, valor unitario or importe
            ' throws and stops the whole file.
            decCan = Me.davCdxIns.Item(grdCdx.CurrentRowIndex)("aCan") 'Cantidad
            strUni = Me.davCdxIns.Item(grdCdx.CurrentRowIndex)("aUco").Trim  'Unidad
            decUni = Me.davCdxIns.Item(grdCdx.CurrentRowIndex)("aUni") 'Valor unitario
            decExt = Me.davCdxIns.Item(grdCdx.CurrentRowIndex)("aExt") 'Sub_Total

            xmlw.WriteStartAttribute("cantidad")
            xmlw.WriteValue(Format(decCan, "###.00"))
            xmlw.WriteEndAttribute()

            If Len(strUni.Trim) > 0 Then
                xmlw.WriteStartAttribute("unidad")
                xmlw.WriteValue(strUni.Trim)
                xmlw.WriteEndAttribute()
            End If

            xmlw.WriteStartAttribute("descripcion")
            ' The instructor code and the description are joined with one space. An empty code
            ' gives a leading space: "" & " " & "CURSO" is " CURSO".
            xmlw.WriteValue(strIns.Trim & " " & strTxt.Trim)
            xmlw.WriteEndAttribute()

            xmlw.WriteStartAttribute("valorUnitario")
            xmlw.WriteValue(Format(decUni, "###.00"))
            xmlw.WriteEndAttribute()

            xmlw.WriteStartAttribute("importe")
            xmlw.WriteValue(Format(decExt, "###.00"))
            xmlw.WriteEndAttribute()

            ' The customs child is written only when a pedimento number exists. Its fecha and
            ' aduana are still written when their reads fall back to "".
            If Len(Ped(intJ)) > 0 Then
                Try
                    Fec(intJ) = Me.davCdxIns.Item(grdCdx.CurrentRowIndex)("aIFec").Trim  'Fecha
                Catch ex As Exception
                    Fec(intJ) = ""
                End Try
                Try
                    Adu(intJ) = Me.davCdxIns.Item(grdCdx.CurrentRowIndex)("aIAdu").Trim  'Aduana
                Catch ex As Exception
                    Adu(intJ) = ""
                End Try


                xmlw.WriteStartElement("InformacionAduanera")
                xmlw.WriteStartAttribute("numero")
                xmlw.WriteValue(Ped(intJ))
                xmlw.WriteEndAttribute()
                xmlw.WriteStartAttribute("fecha")
                xmlw.WriteValue(Fec(intJ))
                xmlw.WriteEndAttribute()
                xmlw.WriteStartAttribute("aduana")
                xmlw.WriteValue(Adu(intJ))
                xmlw.WriteEndAttribute()
                xmlw.WriteEndElement()
            End If
            ' Closes Concepto, which must come after its optional InformacionAduanera child.
            xmlw.WriteEndElement()
        Next

        xmlw.WriteEndElement()

        'Detalle de los Impuestos
        '*************************

        xmlw.WriteStartElement("Impuestos")
        'Monto del Impuesto Total
        xmlw.WriteStartAttribute("totalImpuestosTrasladados")
        ' decTotIva feeds both totalImpuestosTrasladados and the single Traslado importe, so the
        ' two values always match. Only one IVA transfer is ever written.
        xmlw.WriteValue(Format(decTotIva, "###.00"))
        xmlw.WriteEndAttribute()
        'Detalle de los Traslados
        xmlw.WriteStartElement("Traslados")

        xmlw.WriteStartElement("Traslado")
        'Tipo de Impuesto
        xmlw.WriteStartAttribute("impuesto")
        xmlw.WriteValue("IVA")
        xmlw.WriteEndAttribute()

        'Tasa del Impuesto
        xmlw.WriteStartAttribute("tasa")
        ' The rate uses the same format, so 16 becomes "16.00".
        xmlw.WriteValue(Format(decPiv, "###.00"))
        xmlw.WriteEndAttribute()

        'Monto del Impuesto
        xmlw.WriteStartAttribute("importe")
        xmlw.WriteValue(Format(decTotIva, "###.00"))
        xmlw.WriteEndAttribute()

        ' Closes Traslado, then Traslados, Impuestos and Comprobante. WriteEndDocument then
        ' finishes the document, and Flush pushes it to the file before the Finally closes it.
        xmlw.WriteEndElement()

        xmlw.WriteEndElement()
        xmlw.WriteEndElement()
        xmlw.WriteEndElement()
        xmlw.WriteEndDocument()
        xmlw.Flush()
        Finally
            xmlw.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Each field is copied into strSpa, passed through Sustituir_Blancos, and read back from strR.
    ''' Because that pair is shared, each read must happen before the next call.
    ''' </summary>
    Private Sub Eliminar_BlancosIntermedios()

        'Eliminar los blancos intermedios de los campos que los pueden llevar
        'Este proceso se hace con la ayuda de la rutina Sustituir_Blancos

        strSpa = mFeSer.Trim
        Sustituir_Blancos()
        mFeSer = strR.Trim

        strSpa = mFeFol.Trim
        Sustituir_Blancos()
        strFolio = strR.Trim
        ' CInt drops leading zeros, so "00123" becomes "123". An empty or non-numeric folio throws
        ' InvalidCastException.
        mFeFol = (CInt(strFolio).ToString).Trim

        strSpa = mFeFecDoc.Trim
        Sustituir_Blancos()
        mFeFecDoc = strR.Trim

        strSpa = mFeNumApr.Trim
        Sustituir_Blancos()
        mFeNumApr = strR.Trim

        strSpa = mFeAnoApr.Trim
        Sustituir_Blancos()
        mFeAnoApr = strR.Trim

        strSpa = modRfc.Trim
        Sustituir_Blancos()
        modRfc = strR.Trim
        ' After the runs are collapsed, every remaining space is removed from the RFC, so "ABC
        ' 123" becomes "ABC123".
        modRfc = modRfc.Replace(" ", "")

        strSpa = modNombreEmpresa.Trim
        Sustituir_Blancos()
        modNombreEmpresa = strR.Trim

        strSpa = modDom.Trim
        Sustituir_Blancos()
        modDom = strR.Trim

        strSpa = modNum.Trim
        Sustituir_Blancos()
        modNum = strR.Trim

        strSpa = modCol.Trim
        Sustituir_Blancos()
        modCol = strR.Trim

        strSpa = modCiu.Trim
        Sustituir_Blancos()
        modCiu = strR.Trim

        strSpa = modMun.Trim
        Sustituir_Blancos()
        modMun = strR.Trim

        strSpa = modEdo.Trim
        Sustituir_Blancos()
        modEdo = strR.Trim

        strSpa = modPai.Trim
        Sustituir_Blancos()
        modPai = strR.Trim

        strSpa = modCodPos.Trim
        Sustituir_Blancos()
        modCodPos = strR.Trim

        strSpa = mCliRfc.Trim
        Sustituir_Blancos()
        mCliRfc = strR.Trim
        ' Same removal of every space as for the issuer RFC, applied to the client RFC.
        mCliRfc = mCliRfc.Replace(" ", "")

        strSpa = mCliNom.Trim
        Sustituir_Blancos()
        mCliNom = strR.Trim

        strSpa = mCliDom.Trim
        Sustituir_Blancos()
        mCliDom = strR.Trim

        strSpa = mCliNum.Trim
        Sustituir_Blancos()
        mCliNum = strR.Trim

        strSpa = mCliCol.Trim
        Sustituir_Blancos()
        mCliCol = strR.Trim

        strSpa = mCliCiu.Trim
        Sustituir_Blancos()
        mCliCiu = strR.Trim

        strSpa = mCliMun.Trim
        Sustituir_Blancos()
        mCliMun = strR.Trim

        strSpa = mCliEdo.Trim
        Sustituir_Blancos()
        mCliEdo = strR.Trim

        strSpa = mCliPai.Trim
        Sustituir_Blancos()
        mCliPai = strR.Trim

        strSpa = mCliCp.Trim
        Sustituir_Blancos()
        mCliCp = strR.Trim

    End Sub
    ''' <summary>
    ''' Replaces runs of 5, 4, 3 and then 2 spaces, each in a single pass. For 9 spaces, the first
    ''' five become one, leaving five; the 4-pass turns that into two, and the 2-pass into one. Only
    ''' spaces are touched, and strSpa itself is modified. An empty strSpa leaves strR as "".
    ''' </summary>
    Private Sub Sustituir_Blancos()
        strR = ""
        If Len(strSpa) > 0 Then
            strSpa = strSpa.Replace("     ", " ") ' 5 espacios
            strSpa = strSpa.Replace("    ", " ") ' 4 espacios
            strSpa = strSpa.Replace("   ", " ") ' 3 espacios
            strSpa = strSpa.Replace("  ", " ")  '2 espacios
            strR = strSpa.Trim
        End If
    End Sub
    Private Sub Actualizar_SelloDig()

        'Actualizar el estado en OpeDoc

        strCompras = "UPDATE OpeDoc " & _
                    "SET OpeDoc_FeCadOri = " & PreparaStr(mFeCadOri) & _
                    " ,OpeDoc_FeSelDig = " & PreparaStr(mFeSelDig) & _
                    " WHERE OpeDoc_Cve = " & PreparaStr(strClave)

        ' The UPDATE text, with values quoted by PreparaStr, is placed in both
        ' dapCompras.UpdateCommand and strDatos before Actualiza_datos is called.
        dapCompras.UpdateCommand = New System.Data.SqlClient.SqlCommand(strCompras, cnnBDOpe)
        strDatos = strCompras

        Actualiza_datos()

    End Sub
    Private Sub Leer_CveSat()
        Try
            ' strDesc and bolExisteRegistro are reset first, so a key with no row leaves "" and
            ' False. Only the first matching row is read, and its second column (index 1) is taken
            ' as the description. A null or non-string value there still sets the flag, with
            ' strDesc left as "".
            strDesc = ""
            bolExisteRegistro = False
            strCveS = "SELECT * " & _
                            "FROM vwCatSat " & _
                            "WHERE aCve = " & PreparaStr(strCveSat)
            cmdCveS = New SqlClient.SqlCommand(strCveS, cnnBDCveSat)
            dapCveS.SelectCommand = New SqlClient.SqlCommand(strCveS, cnnBDCveSat)
            ' cnnBDCveSat must already be open, because ExecuteReader does not open the connection
            ' itself. Errors are shown in a message box and not rethrown, so callers see only the
            ' reset values.
            darCveS = cmdCveS.ExecuteReader()

            If darCveS.HasRows Then
                If darCveS.Read Then
                    Try
                        strDesc = darCveS.GetString(1).Trim
                    Catch ex As Exception
                        strDesc = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally 'Cerrando objetos
            cmdCveS.Dispose()
            dapCveS.Dispose()
            ' Closing the reader frees the connection for its next command, since a connection
            ' allows one open reader at a time.
            If darCveS IsNot Nothing Then darCveS.Close()
        End Try
    End Sub
    Private Sub Leer_UniSat()
        Try
            ' Same lookup pattern as Leer_CveSat, against vwUniSat keyed by strUniSat on
            ' cnnBDUniSat.
            strDesc = ""
            bolExisteRegistro = False
            strUniS = "SELECT * " & _
                            "FROM vwUniSat " & _
                            "WHERE aCve = " & PreparaStr(strUniSat)
            cmdUniS = New SqlClient.SqlCommand(strUniS, cnnBDUniSat)
            dapUniS.SelectCommand = New SqlClient.SqlCommand(strUniS, cnnBDUniSat)
            darUniS = cmdUniS.ExecuteReader()

            If darUniS.HasRows Then
                If darUniS.Read Then
                    Try
                        strDesc = darUniS.GetString(1).Trim
                    Catch ex As Exception
                        strDesc = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally 'Cerrando objetos
            cmdUniS.Dispose()
            dapUniS.Dispose()
            darUniS.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The rate key comes from strTabIva. If no row is found, decPorcIva stays 0 and
    ''' bolExisteIva stays False.
    ''' </summary>
    Private Sub Leer_PorcIva()
        Try
            decPorcIva = 0
            bolExisteIva = False
            strIva = "SELECT * " & _
                            "FROM OpeIva " & _
                            "WHERE OpeIva_Clave = " & PreparaStr(strTabIva)
            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader()

            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        ' The rate is read from the second column as a Decimal. If it is null or
                        ' of another type, decPorcIva stays 0 while bolExisteIva still becomes
                        ' True, which marks a row that was found but whose rate could not be read.
                        decPorcIva = darIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorcIva = 0
                    End Try
                    bolExisteIva = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally 'Cerrando objetos
            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()
        End Try
    End Sub
    Private Sub Exhibe_Remisiones()

        Try

            Try

                ' The connection string is assigned on every call just before Open, because the
                ' Finally below closes and disposes this connection.
                cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
                cnnBDOpeDoc.Open()
                ' Selects documents of type "S" with aStaRem "1" and aStaPagRem "0" for the client
                ' in mCliFac, ordered by date and then number.
                strDoc = "SELECT * " & _
                                     "FROM vwDoc " & _
                                     "WHERE aTip = " & PreparaStr("S") & _
                                     " AND aStaRem = " & PreparaStr("1") & _
                                     " AND aStaPagRem = " & PreparaStr("0") & _
                                     " AND aNum = " & PreparaStr(mCliFac) & _
                                     " ORDER BY aFec, aFac"

                dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
                dasDoc = New DataSet
                dapDoc.Fill(dasDoc, "tabDoc")
                datDoc = dasDoc.Tables("tabDoc")

                If Not (dasDoc Is Nothing) Then
                    davDoc = New DataView
                    davDoc = dasDoc.Tables("tabDoc").DefaultView
                    ' The grid binds to the table's default view, and that view stays in davDoc
                    ' for later reads such as the count below.
                    grdDoc.DataSource = davDoc

                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try

        ' Runs after the Finally. If the query failed before davDoc was replaced, the label shows
        ' the count of whatever view davDoc already held.
        lblDoc.Text = davDoc.Count.ToString

    End Sub
    Private Sub InsertarToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton1.Click
        ' CurrentRowIndex is -1 when no row is selected, and then nothing happens. Otherwise
        ' Asigna_campos runs before Close, so its copied values are in place when the form closes.
        If grdDoc.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

End Class
