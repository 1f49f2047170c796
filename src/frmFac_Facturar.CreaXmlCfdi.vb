' Builds an unsigned CFDI 4.0 voucher as XML from the form's controls, the line view davCdx and
' many form-level fields, and can add a Carta Porte 3.1 complement. It then saves the result as
' CFDINoTimbrado.xml. One XmlWriter streams elements into a StringWriter in schema order: header,
' global information, related voucher, issuer, receiver, one Concepto per davCdx row with its
' taxes, document tax totals, then the transport complement built from mdavCdx1 to mdavCdx6. While
' the concepts are written, per-rate bases and taxes build up in shared fields, and display text
' is written back into davCdx rows. Afterwards the text is loaded into CFDICompleto, where
' SubTotal and Total are overwritten with the recomputed sums before saving.
Imports System.Xml
Imports System.IO
Imports System.Text
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads its inputs from controls and shared fields, so those must be filled before the call.
    ''' Besides the saved file, it leaves results in shared fields such as decTotal, decTotIva,
    ''' decIva8, decIva16, decSubSum and mFechaHoraSalidaLlegada, and in davCdx display columns.
    ''' </summary>
    Public Sub CreaCFDI40_XMLWriter()

        ' Currency comes from the radio button first and the transfer branch below then overrides
        ' it, so the order of these two blocks matters.
        If radD.Checked = True Then
            mMoneda = "USD"
        Else
            mMoneda = "MXN"
        End If

        ' Index 6 of cmbTipoFac is the transfer case. Later checks of the same index drop
        ' FormaPago, TipoCambio, MetodoPago and every tax node, and zero the amounts. For any
        ' other index strTipoDeComprobante keeps whatever value it already holds.
        If (cmbTipoFac.SelectedIndex = 6) Then
            strTipoDeComprobante = "T"
            mTipoDeComprobante = "T  Trasladoo"
            mMoneda = "XXX"
        End If

        ' Label text that cannot be parsed falls back to zero instead of stopping. The value is
        ' then rounded to cents, e.g. "1234.567" becomes 1234.57. Conversion follows the current
        ' culture.
        Try
            decSubtotal = CType(lblSub.Text, Decimal)
        Catch ex As Exception
            decSubtotal = 0D
        End Try
        decSubtotal = Math.Round(decSubtotal, 2)

        Try
            decTotIva = CType(txtIva.Text, Decimal)
        Catch ex As Exception
            decTotIva = 0D
        End Try
        decTotIva = Math.Round(decTotIva, 2)

        ' Calcular_Retenciones runs with decTotSub set to the subtotal. Its results are read back
        ' from decTotRetIsr and decTotRetIva, rounded to four places and kept in mTotIsrRet and
        ' mTotIvaRet, which every retention node below uses.
        decTotSub = decSubtotal
        decPiv = decPorIva

        Calcular_Retenciones()
        decTotRetIsr = Math.Round(decTotRetIsr, 4)
        decTotRetIva = Math.Round(decTotRetIva, 4)

        mTotIsrRet = decTotRetIsr
        mTotIvaRet = decTotRetIva

        ' Provisional total: a subtotal of 1000 with IVA 160 and no retentions gives 1160. It
        ' feeds the header's Total, which for non-transfer vouchers is replaced after the XML is
        ' reloaded.
        decTotTot = decSubtotal + decTotIva - mTotIsrRet - mTotIvaRet

        Try
            Dim CFDI_NIVEL_CP As String, CFDI_NIVEL_CP_NS As String

            Dim CFDI_NIVEL_CFDI As String, CFDI_NIVEL_CFDI_NS As String

            Dim strClaveAux As String

            ' decTotal restarts here for the running sum in the concept loop. decTotSub is set
            ' again inside the loop before each retention calculation.
            decTotal = 0D
            decTotSub = 0D

            ' Prefix and namespace of the Carta Porte 3.1 complement; the writer declares this
            ' namespace on the first element that uses it.
            CFDI_NIVEL_CP = "cartaporte31"
            CFDI_NIVEL_CP_NS = "http://www.sat.gob.mx/CartaPorte31"

            Dim sw As StringWriter
            sw = New StringWriter()

            ' The cfdi prefix with the CFDI 4.0 namespace is used for the voucher's own elements,
            ' and the root is later looked up by this same namespace.
            CFDI_NIVEL_CFDI = "cfdi"
            CFDI_NIVEL_CFDI_NS = "http://www.sat.gob.mx/cfd/4"

            Dim xmls As XmlWriter
            Dim settings As XmlWriterSettings = New XmlWriterSettings()
            settings.Indent = True ' Hace que el XML resultante esté "indentado".
            settings.IndentChars = ("    ") ' cuatro espacios en blanco.
            settings.Encoding = System.Text.Encoding.UTF8 'Codificación UTF8. 
            Dim fechaCreado As Date = Date.Now ' Aquí coloqué el nombre fechaCreado a la variable que guarda la fecha y hora actuales.

            Dim Fecha3 As String = fechaCreado.ToString("s") ' formateada en segundo, a tipo cadena, estándar ISO


            ' The whole document is built in memory in sw; nothing reaches disk until
            ' CFDICompleto.Save at the end.
            xmls = XmlWriter.Create(sw, settings)
            ' The XML declaration is emitted by hand as a processing instruction, so it has to be
            ' the first thing written.
            xmls.WriteProcessingInstruction("xml", "version='1.0' encoding='UTF-8'")

            xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Comprobante", CFDI_NIVEL_CFDI_NS)

            ' schemaLocation names both the CFDI 4.0 and the Carta Porte 3.1 schemas, even when no
            ' complement is added.
            xmls.WriteAttributeString("xsi", "schemaLocation", "http://www.w3.org/2001/XMLSchema-instance", "http://www.sat.gob.mx/cfd/4 http://www.sat.gob.mx/sitio_internet/cfd/4/cfdv40.xsd http://www.sat.gob.mx/CartaPorte31 http://www.sat.gob.mx/sitio_internet/cfd/CartaPorte/CartaPorte31.xsd")

            xmls.WriteAttributeString("Version", "4.0")
            ' Fecha is taken from mFeFecDoc, not from the current clock.
            xmls.WriteAttributeString("Fecha", mFeFecDoc)
            ' CInt turns the folio into a number, which is then written back as text, so leading
            ' zeros are lost: "0042" becomes "42". A non-numeric folio throws and jumps to the
            ' empty Catch, which ends generation.
            xmls.WriteAttributeString("Folio", CInt(mFeFol))
            xmls.WriteAttributeString("Serie", mFeSer)
            ' Sello, Certificado and NoCertificado are written as empty strings; nothing in this
            ' method fills them.
            xmls.WriteAttributeString("Sello", "")
            xmls.WriteAttributeString("Certificado", "")
            ' FormaPago is omitted for types T, N and P. For any other type it is the first two
            ' characters of the chosen item, so those items must start with the code.
            Select Case strTipoDeComprobante
                Case "T"
                Case "N"
                Case "P"
                Case Else
                    xmls.WriteAttributeString("FormaPago", Mid(cmbForPag.SelectedItem, 1, 2))
            End Select
            xmls.WriteAttributeString("Moneda", mMoneda)
            ' TipoCambio is omitted for transfers and fixed at "1" for MXN. Otherwise it comes
            ' from txtTca with six decimals, e.g. "17.5" becomes "17.500000". Non-numeric text
            ' makes CDec throw.
            If (cmbTipoFac.SelectedIndex <> 6) Then
                Select Case mMoneda
                    Case "MXN"
                        xmls.WriteAttributeString("TipoCambio", "1")
                    Case Else
                        xmls.WriteAttributeString("TipoCambio", Format(CDec(txtTca.Text), "###0.000000"))
                End Select
            End If
            xmls.WriteAttributeString("NoCertificado", "")
            xmls.WriteAttributeString("TipoDeComprobante", strTipoDeComprobante)

            ' MetodoPago is the first three characters of the chosen item; it and
            ' CondicionesDePago are left out for transfers.
            If (cmbTipoFac.SelectedIndex <> 6) Then
                xmls.WriteAttributeString("MetodoPago", Mid(cmbMetPag.SelectedItem, 1, 3))
                xmls.WriteAttributeString("CondicionesDePago", strNomCc)
            End If

            xmls.WriteAttributeString("LugarExpedicion", modCodPos)
            xmls.WriteAttributeString("Exportacion", "01")

            ' A positive document discount is rounded to four places and written with two.
            ' Otherwise Descuento is still emitted, as an empty attribute.
            If mdecDsc > 0 Then
                mdecDsc = Math.Round(mdecDsc, 4)
                xmls.WriteAttributeString("Descuento", mdecDsc.ToString("##0.00"))
            Else
                xmls.WriteAttributeString("Descuento", "")
            End If
            ' These header amounts are provisional: after the reload, SubTotal and Total are
            ' overwritten with the sums from the concept loop. Here SubTotal adds the discount
            ' back, e.g. net 950 plus discount 50 gives 1000.
            If (cmbTipoFac.SelectedIndex = 6) Then
                xmls.WriteAttributeString("SubTotal", 0.ToString("##0"))
                xmls.WriteAttributeString("Total", 0.ToString("##0"))
            Else
                xmls.WriteAttributeString("SubTotal", (decSubtotal + CDec(mdecDsc)).ToString("##0.00"))
                xmls.WriteAttributeString("Total", decTotTot.ToString("##0.00"))
            End If

            ' InformacionGlobal is added only for a voucher that is not a credit note and whose
            ' client name is exactly "PUBLICO EN GENERAL". The comparison is case-sensitive and
            ' runs before periods and commas are stripped from the name. Month and year come from
            ' the clock, so March gives Meses "03".
            If (Not mBolNotaDeCredito And mCliNom = "PUBLICO EN GENERAL") Then
                strMesX = CStr(Format(Now.Month, "00"))
                strAnoX = Now.Year.ToString()

                xmls.WriteStartElement(CFDI_NIVEL_CFDI, "InformacionGlobal", CFDI_NIVEL_CFDI_NS)

                xmls.WriteAttributeString("Periodicidad", "01")
                xmls.WriteAttributeString("Meses", strMesX)
                xmls.WriteAttributeString("Año", strAnoX)

                xmls.WriteEndElement()
            End If

            ' When txtFacCxc has text, a block with a single related voucher is written. The
            ' relation type is the first two characters of the chosen item and the UUID comes from
            ' mUuidRel.
            If txtFacCxc.Text <> "" Then
                xmls.WriteStartElement(CFDI_NIVEL_CFDI, "CfdiRelacionados", CFDI_NIVEL_CFDI_NS)

                xmls.WriteAttributeString("TipoRelacion", Mid(cmbTipRel.SelectedItem, 1, 2))

                xmls.WriteStartElement(CFDI_NIVEL_CFDI, "CfdiRelacionado", CFDI_NIVEL_CFDI_NS)
                xmls.WriteAttributeString("UUID", mUuidRel)
                xmls.WriteEndElement()

                xmls.WriteEndElement()
            End If


            xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Emisor", CFDI_NIVEL_CFDI_NS)
            xmls.WriteAttributeString("Rfc", modRfc) 'Registro Federal de Contribuyente del Emisor
            ' Stripping periods changes the shared modNombreEmpresa in place, so the change lasts
            ' after this call. The issuer's Nombre written next is mNomEmpXml.
            If chkNo.Checked = False Then
                modNombreEmpresa = modNombreEmpresa.Replace(".", "")
            End If
            xmls.WriteAttributeString("Nombre", mNomEmpXml) 'Nombre o razón social del emisor
            xmls.WriteAttributeString("RegimenFiscal", mRegFisEmp) 'Clave del Régimen fiscal en que tributa el emisor                                                
            xmls.WriteEndElement() 'Etiqueta de cierre

            xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Receptor", CFDI_NIVEL_CFDI_NS)
            xmls.WriteAttributeString("Rfc", mCliRfc)  'Clave del RFC del receptor / Cliente / Proveedor
            ' Unless chkNo is checked, periods and commas are removed from mCliNom itself, so
            ' later code sees the stripped name.
            If chkNo.Checked = False Then
                mCliNom = mCliNom.Replace(".", "")
                mCliNom = mCliNom.Replace(",", "")
            End If

            ' A 12-character RFC, the length used for legal entities, can route the name through
            ' Asignar_NomEmpXml. The name goes in through strNombreEmpresa and the result is read
            ' back from strNomEmpXml with trailing spaces trimmed. Other RFCs, or a checked chkNo,
            ' keep mCliNom as it is.
            If Len(mCliRfc) = 12 Then
                mNomCliXml = mCliNom
                If chkNo.Checked = False Then
                    strNombreEmpresa = mCliNom
                    Asignar_NomEmpXml()
                    mNomCliXml = strNomEmpXml.TrimEnd
                End If
            Else
                mNomCliXml = mCliNom
            End If

            xmls.WriteAttributeString("Nombre", mNomCliXml) 'Nombre o razón social  Cliente/Proveedor

            Try
                ' UsoCFDI is the first four characters of the selected item, trimmed, so "ABC -
                ' text" gives "ABC". Any error during the conversion leaves the code empty.
                strClaveAux = Mid(CStr(cmbUsoCfdi.SelectedItem), 1, 4)
                strClaveAux = strClaveAux.Trim
            Catch ex As Exception
                strClaveAux = ""
            End Try
            xmls.WriteAttributeString("UsoCFDI", strClaveAux) 'Uso dado al elemento, partida, servicio o concepto.

            xmls.WriteAttributeString("DomicilioFiscalReceptor", mCliCp)
            ' Only the first three characters of mRegFis are written as the receiver's tax regime.
            xmls.WriteAttributeString("RegimenFiscalReceptor", Mid(mRegFis, 1, 3))

            xmls.WriteEndElement() 'Etiqueta de cierre

            xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Conceptos", CFDI_NIVEL_CFDI_NS)

            ' The IVA and total sums restart because the loop adds to them once per concept.
            decTotIva = 0
            decTotal = 0

            ' Both connections use the same connection string and stay open through the whole
            ' loop, in which Leer_CveSat and Leer_UniSat run for each row. They are closed and
            ' disposed right after it.
            cnnBDCveSat.ConnectionString = modstrcnnBDOpe
            cnnBDCveSat.Open()

            cnnBDUniSat.ConnectionString = modstrcnnBDOpe
            cnnBDUniSat.Open()

            ' These accumulators are fields shared with the rest of the form, so they are reset on
            ' each call; otherwise amounts from an earlier invoice would be added in.
            bolIvaCero = False
            decUltIva = 0
            decUltPorIva = 0
            decSubSum = 0
            decIvaSum = 0
            decDscSum = 0
            decIva8 = 0D
            decIva16 = 0D
            decExtBas0 = 0D
            decExtBas8 = 0D
            decExtBas16 = 0D

            ' One Concepto is written per davCdx row. Moving the grid's current row to intJ is
            ' what makes davCdx.Item(grdCdx.CurrentRowIndex) read row intJ, so the grid must show
            ' the same rows in the same order as the view.
            For intJ = 0 To davCdx.Count - 1
                grdCdx.CurrentRowIndex = intJ

                ' Each column read is wrapped so a null or unconvertible cell falls back to empty
                ' text or zero instead of aborting; only aTiv falls back to "1".
                Try
                    strClave = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aIns"), String)
                Catch ex As Exception
                    strClave = ""
                End Try

                Try
                    strCveSat = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aCveSat"), String)
                Catch ex As Exception
                    strCveSat = ""
                End Try

                Try
                    strDescripcion = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aTxt"), String)
                Catch ex As Exception
                    strDescripcion = ""
                End Try
                ' Periods are removed from each concept description before it is written.
                strDescripcion = strDescripcion.Replace(".", "")

                Try
                    decCan = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aCan"), Decimal)
                Catch ex As Exception
                    decCan = 0D
                End Try

                Try
                    strUni = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aUco"), String)
                Catch ex As Exception
                    strUni = ""
                End Try

                Try
                    strUniSat = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aUniSat"), String)
                Catch ex As Exception
                    strUniSat = ""
                End Try

                Try
                    strCtaPred = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aCtaPred"), String)
                Catch ex As Exception
                    strCtaPred = ""
                End Try

                Try
                    decUni = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aUni"), Decimal)
                Catch ex As Exception
                    decUni = 0D
                End Try

                Try
                    decExt = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aExt"), Decimal)
                Catch ex As Exception
                    decExt = 0D
                End Try

                Try
                    strTiv = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aTiv"), String)
                Catch ex As Exception
                    strTiv = "1"
                End Try

                Try
                    decDsc = CType(davCdx.Item(grdCdx.CurrentRowIndex)("aPorDsc"), Decimal)
                Catch ex As Exception
                    decDsc = 0D
                End Try
                ' The stored percentage becomes an amount, and the line value is recomputed from
                ' quantity and price instead of being taken from aExt. Quantity 10, price 50 and 5
                ' % give decDsc = 10 × (250 / 100) = 25 and decExt = 500.
                decDsc = decCan * ((decUni * decDsc) / 100)
                decExt = decCan * decUni

                ' decSubSum adds gross line values before discount; after the writer closes, it
                ' becomes the SubTotal attribute.
                decSubSum = decSubSum + decExt

                ' Where the rate comes from depends on the characters at positions 107 and 3 of
                ' modVecFac and on strZonFro. When a lookup runs, strTabIva is set to the row's
                ' aTiv, Leer_PorIva is called and decPorIva is read back as the rate. Otherwise
                ' decPiv keeps the value it already has.
                If Mid(modVecFac, 107, 1) = "1" Then

                    If strZonFro = "1" Then
                        strTabIva = strTiv
                        Leer_PorIva()
                        decIva = (decExt * decPorIva) / 100

                        decPiv = decPorIva

                        If decPiv > 0 Then
                            decUltPorIva = decPiv
                        End If
                    Else
                        If Mid(modVecFac, 3, 1) = "1" Then
                            strTabIva = strTiv
                            Leer_PorIva()
                            decIva = (decExt * decPorIva) / 100
                            decPiv = decPorIva

                            If decPiv > 0 Then
                                decUltPorIva = decPiv
                            End If
                        Else
                            decUltPorIva = decPiv
                        End If
                    End If
                Else
                    If Mid(modVecFac, 3, 1) = "1" Then
                        strTabIva = strTiv
                        Leer_PorIva()
                        decIva = (decExt * decPorIva) / 100
                        decPiv = decPorIva

                        If decPiv > 0 Then
                            decUltPorIva = decPiv
                        End If
                    Else
                        decUltPorIva = decPiv
                    End If
                End If

                ' The IVA actually used is computed on the discounted amount at the chosen rate:
                ' (500 − 25) × 16 / 100 = 76. It replaces any value computed in the branches
                ' above.
                decIva = ((decExt - decDsc) * decPiv) / 100

                decIvaSum = decIvaSum + decIva

                ' Only rates of exactly 8 and 16 are bucketed, and these buckets become the
                ' summary Traslado nodes and TotalImpuestosTrasladados. A row at any other nonzero
                ' rate adds to neither bucket.
                Select Case decPiv
                    Case 8
                        decIva8 = decIva8 + decIva
                        decExtBas8 = decExtBas8 + decExt - decDsc
                    Case 16
                        decIva16 = decIva16 + decIva
                        decExtBas16 = decExtBas16 + decExt - decDsc
                End Select

                ' intUltIva and decUltIva keep the index and tax of the last row that had a
                ' nonzero rate.
                If decPiv <> 0 Then
                    intUltIva = intJ
                    decUltIva = decIva
                End If

                ' Any row whose IVA is zero raises bolIvaCero and adds its net base to decExtBas0,
                ' which produces the 0 % summary Traslado. This happens whether the rate is zero
                ' or the net amount is.
                If decIva = 0 Then
                    bolIvaCero = True
                    decExtBas0 = decExtBas0 + decExt - decDsc
                End If

                decTotIva = decTotIva + decIva

                ' Calcular_Retenciones is rerun per row with decTotSub reset to the whole-document
                ' subtotal, so each pass yields document-level retentions.
                decTotSub = decSubtotal
                Calcular_Retenciones()
                decTotRetIsr = Math.Round(decTotRetIsr, 4)
                decTotRetIva = Math.Round(decTotRetIva, 4)

                ' This running decTotal is replaced after the writer closes, for transfer and
                ' regular vouchers alike.
                decTotal = decTotal + decExt + decIva - decDsc - decTotRetIsr - decTotRetIva

                xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Concepto", CFDI_NIVEL_CFDI_NS)

                xmls.WriteAttributeString("ClaveProdServ", strCveSat) 'Clave del producto o servicio proporcionado por el receptor.
                xmls.WriteAttributeString("NoIdentificacion", strClave) 'Clave del producto o servicio proporcionado por el receptor.
                ' Cantidad has four decimals and ValorUnitario and Importe have six, so quantity
                ' 10 gives "10.0000".
                xmls.WriteAttributeString("Cantidad", Format(decCan, "##0.0000").ToString)
                'Clave de la unidad(catálogo: c_ClaveUnidad).
                xmls.WriteAttributeString("ClaveUnidad", strUniSat)
                xmls.WriteAttributeString("Unidad", strUni) 'Unidad de medida propia de la operación del emisor.
                xmls.WriteAttributeString("Descripcion", strDescripcion) 'en un ejemplo SAT sale "No.de serie" por eso va en la misma descripción

                xmls.WriteAttributeString("ValorUnitario", decUni.ToString("##0.000000")) 'ValorUnitario del producto.

                xmls.WriteAttributeString("Importe", decExt.ToString("##0.000000")) 'Importe total de los bienes y/o servicios sin descuentos, impuestos trasladados y con impuestos retenidos.

                If decDsc > 0 Then
                    xmls.WriteAttributeString("Descuento", decDsc.ToString("##0.000000")) 'Se registra el descuento del concepto.
                End If

                ' ObjetoImp is "01" for transfers, which get no Impuestos node, and "02" for every
                ' other type.
                If (cmbTipoFac.SelectedIndex = 6) Then
                    xmls.WriteAttributeString("ObjetoImp", "01")
                Else
                    xmls.WriteAttributeString("ObjetoImp", "02")
                End If
                If (cmbTipoFac.SelectedIndex <> 6) Then

                    ' Concept-level taxes hold one Traslado on the net base. Traslados is closed
                    ' after it, but Impuestos stays open until the retention block has been
                    ' written, so these ends must stay balanced with the one that follows the
                    ' retentions.
                    xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Impuestos", CFDI_NIVEL_CFDI_NS)
                    xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Traslados", CFDI_NIVEL_CFDI_NS)
                    xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Traslado", CFDI_NIVEL_CFDI_NS)
                    xmls.WriteAttributeString("Base", (decExt - decDsc).ToString("##0.000000"))
                    xmls.WriteAttributeString("Impuesto", "002") 'Código de impuesto
                    xmls.WriteAttributeString("TipoFactor", "Tasa") 'Tipo de Factor
                    ' The rate is written as a fraction with six decimals: 16 becomes "0.160000".
                    xmls.WriteAttributeString("TasaOCuota", Format(decPiv / 100, "0.000000").ToString)
                    xmls.WriteAttributeString("Importe", Format(decIva, "##0.000000").ToString) 'Importe del impuesto.
                    xmls.WriteEndElement()
                    xmls.WriteEndElement()


                    'Retenciones--------------------------------------------------------------------
                    Select Case cmbTipoFac.SelectedIndex
                        ' Type 0 never gets concept-level retentions.
                        Case 0 'F Ventas Fruta

                        Case 1, 2
                            ' Types 1 and 2 add retentions only when a document-level ISR or IVA
                            ' retention exists. Each Retencion uses the whole decSubtotal as Base
                            ' and the document totals mTotIsrRet or mTotIvaRet as Importe, so
                            ' every concept repeats the same figures. decPisr is the ISR
                            ' percentage as a fraction; decPiva multiplies the IVA rate fraction
                            ' by mdecPorRetIva. Both are rounded to six places.
                            If mTotIsrRet = 0 And mTotIvaRet = 0 Then
                                'nada
                            Else
                                xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Retenciones", CFDI_NIVEL_CFDI_NS)
                                decPisr = mdecPorRetIsr / 100
                                decPiva = (decPiv / 100) * mdecPorRetIva
                                decPisr = Math.Round(decPisr, 6)
                                decPiva = Math.Round(decPiva, 6)
                                If mTotIsrRet > 0 Then
                                    xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Retencion", CFDI_NIVEL_CFDI_NS)
                                    xmls.WriteAttributeString("Base", Format(decSubtotal, "##0.0000").ToString)
                                    xmls.WriteAttributeString("Impuesto", "001")
                                    xmls.WriteAttributeString("TipoFactor", "Tasa")
                                    xmls.WriteAttributeString("TasaOCuota", decPisr.ToString("#0.000000"))
                                    xmls.WriteAttributeString("Importe", mTotIsrRet.ToString("##0.0000"))
                                    xmls.WriteEndElement()
                                End If
                                If mTotIvaRet > 0 Then
                                    xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Retencion", CFDI_NIVEL_CFDI_NS)
                                    xmls.WriteAttributeString("Base", Format(decSubtotal, "##0.0000").ToString)
                                    xmls.WriteAttributeString("Impuesto", "002")
                                    xmls.WriteAttributeString("TipoFactor", "Tasa")
                                    xmls.WriteAttributeString("TasaOCuota", decPiva.ToString("#0.000000"))
                                    xmls.WriteAttributeString("Importe", mTotIvaRet.ToString("##0.0000"))
                                    xmls.WriteEndElement()
                                End If
                                xmls.WriteEndElement()
                            End If

                        ' Types 3, 4 and 5 write only an IVA retention. Its rate is mdecPorDes
                        ' scaled by the IVA fraction, mdecPorRecRes or mdecPorFle, then divided by
                        ' 100 and rounded to six places. With decPiv 16 and mdecPorDes 50 this
                        ' gives 0.16 × 50 = 8, then 0.08.
                        Case 3, 4, 5
                            Select Case cmbTipoFac.SelectedIndex
                                Case 3
                                    decPiva = ((decPiv / 100) * mdecPorDes)
                                Case 4
                                    decPiva = mdecPorRecRes
                                Case 5
                                    decPiva = mdecPorFle
                            End Select
                            decPiva = decPiva / 100
                            decPiva = Math.Round(decPiva, 6)
                            If mTotIvaRet = 0 Then
                                'nada
                            Else
                                xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Retenciones", CFDI_NIVEL_CFDI_NS)
                                If mTotIvaRet > 0 Then
                                    xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Retencion", CFDI_NIVEL_CFDI_NS)
                                    xmls.WriteAttributeString("Base", Format(decSubtotal, "##0.0000").ToString)
                                    xmls.WriteAttributeString("Impuesto", "002")
                                    xmls.WriteAttributeString("TipoFactor", "Tasa")
                                    xmls.WriteAttributeString("TasaOCuota", decPiva.ToString("#0.000000"))
                                    xmls.WriteAttributeString("Importe", mTotIvaRet.ToString("##0.0000"))
                                    xmls.WriteEndElement()
                                End If
                                xmls.WriteEndElement()
                            End If
                    End Select

                    ' Closes the concept's Impuestos. InformacionAduanera and CuentaPredial follow
                    ' as later children of Concepto, the order the CFDI 4.0 schema requires.
                    xmls.WriteEndElement()

                    ' Ped(intJ) holds this row's customs numbers joined by strDelim. Each piece is
                    ' cut into 2, 2, 4 and 7 characters separated by two spaces, so
                    ' "123456789012345" becomes "12  34  5678  9012345".
                    If Len(Ped(intJ)) > 0 Then
                        Dim arrSplitresult() As String

                        arrSplitresult = Split(Ped(intJ), strDelim)

                        For intK = 0 To arrSplitresult.Length - 1
                            xmls.WriteStartElement(CFDI_NIVEL_CFDI, "InformacionAduanera", CFDI_NIVEL_CFDI_NS)
                            strPedimento = arrSplitresult(intK)
                            strPedimento = Mid(strPedimento, 1, 2) + "  " + Mid(strPedimento, 3, 2) + "  " + Mid(strPedimento, 5, 4) + "  " + Mid(strPedimento, 9, 7)
                            xmls.WriteAttributeString("NumeroPedimento", strPedimento)
                            xmls.WriteEndElement()
                        Next
                    End If

                    Select Case cmbTipoFac.SelectedIndex
                        Case 0 'F Ventas Fruta

                        ' Only type 2 carries a CuentaPredial, and only when the row's aCtaPred is
                        ' not empty.
                        Case 2
                            If strCtaPred <> "" Then
                                xmls.WriteStartElement(CFDI_NIVEL_CFDI, "CuentaPredial", CFDI_NIVEL_CFDI_NS)
                                xmls.WriteAttributeString("Numero", strCtaPred)
                                xmls.WriteEndElement()
                            End If

                        Case 3 'Factura Servicio Chatarra

                        Case 4 'Factura Recolecion Residuos

                        Case 5 'Factura Maquila
                    End Select

                    xmls.WriteEndElement()
                Else
                    ' A transfer row just closes its Concepto, with no taxes, customs numbers or
                    ' property account.
                    xmls.WriteEndElement()

                End If

                'display en captura de notas
                ' ------------------ Inicio Descripcion CveSat- strCveSat----------------
                If cmbTipoFac.SelectedIndex <> 6 Then
                    ' Display text is written back into davCdx. strDesc is read right after
                    ' Leer_CveSat and again right after Leer_UniSat, so each description must be
                    ' taken before the next lookup. The Impuesto label is 01 when the row's IVA is
                    ' zero and 02 otherwise.
                    Leer_CveSat()
                    davCdx.Item(intJ)("aDesCveSat") = "Clave producto: " + strCveSat + "  " + strDesc

                    Leer_UniSat()
                    If decIva = 0 Then
                        davCdx.Item(intJ)("aDesUniSat") = "Clave unidad: " + strUniSat + "  " + strDesc + "     Impuesto: 01"
                    Else
                        davCdx.Item(intJ)("aDesUniSat") = "Clave unidad: " + strUniSat + "  " + strDesc + "     Impuesto: 02"
                    End If

                    ' ------------------ Fin Descripcion UniSat- strUniSat----------------
                    davCdx.Item(intJ)("aTraslados") = "Impuestos Trasladados:"
                    ' The Base shown here is the gross line value with two decimals, while the XML
                    ' uses the discounted base.
                    davCdx.Item(intJ)("aBase") = "Base: " + Format(decExt, "##0.00").ToString()
                    davCdx.Item(intJ)("aTipoFactor") = "Tipo de factor:  Tasa"

                    Select Case (cmbTipoFac.SelectedIndex)

                        Case 0
                            ' Type 0 stores labelled text, and adds the discount only when there
                            ' is one.
                            davCdx.Item(intJ)("aTasaOCuota") = "Tasa/Cuota:  " + Format(decPiv / 100, "0.000000").ToString()  '16,00% -> .16   ;   8,00% -> .08
                            davCdx.Item(intJ)("aImpuesto") = "Impuesto:  002  IVA"
                            davCdx.Item(intJ)("aImporte") = "Importe:  " + Format(decIva, "##0.00").ToString()

                            davCdx.Item(intJ)("aImporte") = "Importe:  " + Format(decIva, "##0.00").ToString()

                            If decDsc > 0 Then
                                davCdx.Item(intJ)("aDesDsc") = "Descuento:  " + Format(decDsc, "##0.00").ToString()
                            End If

                        Case 1, 2, 3, 4, 5
                            ' Types 1 to 5 store bare values plus the retention rates and the
                            ' document retention totals. decPisr and decPiva hold whatever was
                            ' last computed, which may come from an earlier row or call when no
                            ' retention node was written.
                            davCdx.Item(intJ)("aTasaOCuota") = Format(decPiv / 100, "0.000000").ToString()
                            davCdx.Item(intJ)("aImpuesto") = "002  IVA"
                            davCdx.Item(intJ)("aImporte") = Format(decIva, "##0.00").ToString()

                            davCdx.Item(intJ)("aIsrTasaCuota") = decPisr
                            davCdx.Item(intJ)("aIvaTasaCuota") = decPiva
                            davCdx.Item(intJ)("aIsrRet") = mTotIsrRet
                            davCdx.Item(intJ)("aIvaRet") = mTotIvaRet

                    End Select
                End If

            Next

            cnnBDCveSat.Close()
            cnnBDCveSat.Dispose()

            cnnBDUniSat.Close()
            cnnBDUniSat.Dispose()

            ' Closes Conceptos before the document-level Impuestos opens.
            xmls.WriteEndElement()

            If cmbTipoFac.SelectedIndex <> 6 Then
                ' The 8 % and 16 % buckets are rounded to cents before they are added, and that
                ' sum becomes TotalImpuestosTrasladados. Math.Round sends halves to the even
                ' digit, so 12.345 gives 12.34.
                decIva8 = Math.Round(decIva8, 2)
                decIva16 = Math.Round(decIva16, 2)
                decTotIva = decIva8 + decIva16

                ' Attributes of Impuestos must be written before its first child. That is why
                ' TotalImpuestosTrasladados comes here and TotalImpuestosRetenidos is written
                ' ahead of the Retenciones element.
                xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Impuestos", CFDI_NIVEL_CFDI_NS)
                xmls.WriteAttributeString("TotalImpuestosTrasladados", decTotIva.ToString("##0.00"))
                If mTotIsrRet = 0 And mTotIvaRet = 0 Then
                    'nada
                Else
                    ' Summary retentions are written only for types 1 to 5 and only when a
                    ' retention is nonzero; each Retencion carries the total ISR or IVA retained
                    ' with two decimals. Retenciones comes before Traslados, as the schema orders
                    ' them.
                    Select Case cmbTipoFac.SelectedIndex
                        Case 1, 2, 3, 4, 5

                            xmls.WriteAttributeString("TotalImpuestosRetenidos", (CDec(mTotIsrRet) + CDec(mTotIvaRet)).ToString("##0.00"))

                            xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Retenciones", CFDI_NIVEL_CFDI_NS)
                            If mTotIsrRet > 0 Then
                                xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Retencion", CFDI_NIVEL_CFDI_NS)
                                xmls.WriteAttributeString("Impuesto", "001")
                                xmls.WriteAttributeString("Importe", Format(mTotIsrRet, "##0.00").ToString())
                                xmls.WriteEndElement()
                            End If
                            If mTotIvaRet > 0 Then
                                xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Retencion", CFDI_NIVEL_CFDI_NS)
                                xmls.WriteAttributeString("Impuesto", "002")
                                xmls.WriteAttributeString("Importe", Format(mTotIvaRet, "##0.00").ToString())
                                xmls.WriteEndElement()
                            End If
                            xmls.WriteEndElement()

                    End Select
                End If
                xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Traslados", CFDI_NIVEL_CFDI_NS)

                ' COMPROBANTE 8 % IVA 
                ' COMPROBANTE 16 % IVA 
                If decTotIva > 0 Then
                    ' A per-rate summary Traslado is written only when the total tax and that
                    ' rate's bucket are both positive. Base and Importe are the sums from the
                    ' loop, so bases of 475 and 300 at 16 % give Base 775.00.
                    If decIva8 > 0 Then
                        xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Traslado", CFDI_NIVEL_CFDI_NS)
                        xmls.WriteAttributeString("Base", decExtBas8.ToString("##0.00"))
                        xmls.WriteAttributeString("Impuesto", "002")
                        xmls.WriteAttributeString("Importe", decIva8.ToString("##0.00"))
                        xmls.WriteAttributeString("TipoFactor", "Tasa")
                        xmls.WriteAttributeString("TasaOCuota", Format(0.08, "0.000000").ToString())
                        xmls.WriteEndElement()
                    End If

                    If decIva16 > 0 Then
                        xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Traslado", CFDI_NIVEL_CFDI_NS)
                        xmls.WriteAttributeString("Base", decExtBas16.ToString("##0.00"))
                        xmls.WriteAttributeString("Impuesto", "002")
                        xmls.WriteAttributeString("Importe", decIva16.ToString("##0.00"))
                        xmls.WriteAttributeString("TipoFactor", "Tasa")
                        xmls.WriteAttributeString("TasaOCuota", Format(0.16, "0.000000").ToString())
                        xmls.WriteEndElement()
                    End If

                End If

                ' COMPROBANTE 0% IVA 
                If bolIvaCero = True Then
                    ' A 0 % Traslado appears when any concept had zero IVA. In the rate expression
                    ' the string "0" is converted to a number, divided by 100 and formatted as
                    ' "0.000000".
                    xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Traslado", CFDI_NIVEL_CFDI_NS)
                    xmls.WriteAttributeString("Base", decExtBas0.ToString("##0.00"))
                    xmls.WriteAttributeString("Impuesto", "002")
                    xmls.WriteAttributeString("Importe", 0.ToString("##0.00"))
                    xmls.WriteAttributeString("TipoFactor", "Tasa")
                    xmls.WriteAttributeString("TasaOCuota", Format(0.ToString() / 100, "0.000000").ToString())
                    xmls.WriteEndElement()
                End If

                ' decBasS and decIvaS keep cent-rounded sums of bases and taxes in shared fields.
                ' Each base is rounded by formatting it to two decimals and parsing it back.
                decBasS = CType(Format(decExtBas0, "##0.00").ToString(), Decimal) + CType(Format(decExtBas8, "##0.00").ToString(), Decimal) + CType(Format(decExtBas16, "##0.00").ToString(), Decimal)
                decIvaS = CType(Math.Round(decIva8, 2), Decimal) + CType(Math.Round(decIva16, 2), Decimal)


                ' The first end closes Traslados and the second closes the document-level
                ' Impuestos.
                xmls.WriteEndElement()  ''Etiqueta de cierre

                xmls.WriteEndElement() 'Etiqueta de cierre
            End If


            ' The Carta Porte complement is added only when chkCarPor is checked. Its data come
            ' from the views mdavCdx1 to mdavCdx6 and the _cp, _me and _tr fields.
            If chkCarPor.Checked Then '--------------------------------Carta Porte
                xmls.WriteStartElement(CFDI_NIVEL_CFDI, "Complemento", CFDI_NIVEL_CFDI_NS)

                xmls.WriteStartElement(CFDI_NIVEL_CP, "CartaPorte", CFDI_NIVEL_CP_NS)
                xmls.WriteAttributeString("Version", "3.1")
                xmls.WriteAttributeString("TranspInternac", mTraInt_cp)

                xmls.WriteAttributeString("TotalDistRec", mdecDistRec_cp)
                xmls.WriteAttributeString("IdCCP", mIdCCP_cp)

                ' Entry or exit direction, country and route are written only when TranspInternac
                ' is not exactly "No".
                If mTraInt_cp <> "No" Then
                    xmls.WriteAttributeString("EntradaSalidaMerc", mEntSal_cp)
                    xmls.WriteAttributeString("PaisOrigenDestino", mCvePai_cp)
                    xmls.WriteAttributeString("ViaEntradaSalida", mViaEntSal_cp)
                End If

                If mdavCdx1.Count > 0 Then
                    xmls.WriteStartElement(CFDI_NIVEL_CP, "Ubicaciones", CFDI_NIVEL_CP_NS)
                    For intI = 0 To mdavCdx1.Count - 1
                        xmls.WriteStartElement(CFDI_NIVEL_CP, "Ubicacion", CFDI_NIVEL_CP_NS)
                        ' Location type 0 gets the prefix "OR" and type 1 gets "DE", placed before
                        ' the row's id, so type 0 with id "000001" gives "OR000001".
                        ' CantidadTransporta later builds the same prefixed ids, so the two must
                        ' stay in step.
                        intUbi_ub = CType(mdavCdx1(intI)("aTipUbi_ub"), Integer)
                        strUbi_ub = CType(mdavCdx1(intI)("aIdeUbi_ub"), String)
                        Select Case intUbi_ub
                            Case 0
                                strUbi_ub = "OR"
                            Case 1
                                strUbi_ub = "DE"

                        End Select
                        xmls.WriteAttributeString("TipoUbicacion", CType(mdavCdx1(intI)("aTipUbiDes_ub"), String))
                        xmls.WriteAttributeString("IDUbicacion", strUbi_ub & mdavCdx1(intI)("aIdeUbi_ub"))

                        xmls.WriteAttributeString("RFCRemitenteDestinatario", CType(mdavCdx1(intI)("aRfcDes_ub"), String))
                        xmls.WriteAttributeString("NombreRemitenteDestinatario", CType(mdavCdx1(intI)("aNomDes_ub"), String))
                        ' When the RFC is the generic foreign one, XEXX010101000, the foreign tax
                        ' registration and the station details are added.
                        If mdavCdx1(intI)("aRfcDes_ub") = "XEXX010101000" Then
                            xmls.WriteAttributeString("NumRegIdTrib", CType(mdavCdx1(intI)("aIdTrib_ub"), String))
                            xmls.WriteAttributeString("ResidenciaFiscal", CType(mdavCdx1(intI)("aResFis_ub"), String))
                            xmls.WriteAttributeString("NumEstacion", CType(mdavCdx1(intI)("aNumEst_ub"), String))
                            xmls.WriteAttributeString("NombreEstacion", CType(mdavCdx1(intI)("aNomEst_ub"), String))
                            xmls.WriteAttributeString("NavegacionTrafico", CType(mdavCdx1(intI)("aNavTra_ub"), String))
                            xmls.WriteAttributeString("TipoEstacion", CType(mdavCdx1(intI)("aTipEst_ub"), String))
                        End If
                        xmls.WriteAttributeString("FechaHoraSalidaLlegada", CType(mdavCdx1(intI)("aFecEs_ub"), String))
                        ' An origin row's date is kept in mFechaHoraSalidaLlegada; with several
                        ' origins the last one wins.
                        If intUbi_ub = 0 Then
                            mFechaHoraSalidaLlegada = mdavCdx1(intI)("aFecEs_ub")
                        End If

                        ' DistanciaRecorrida is written only for destination rows.
                        If intUbi_ub = 1 Then
                            xmls.WriteAttributeString("DistanciaRecorrida", CType(mdavCdx1(intI)("aDisRec_ub"), String))
                        End If

                        xmls.WriteStartElement(CFDI_NIVEL_CP, "Domicilio", CFDI_NIVEL_CP_NS)
                        xmls.WriteAttributeString("Calle", CType(mdavCdx1(intI)("aCalle_ub"), String))
                        xmls.WriteAttributeString("NumeroExterior", CType(mdavCdx1(intI)("aNumExt_ub"), String))

                        ' NumeroInterior is skipped when it is empty.
                        If Not mdavCdx1(intI)("aNumInt_ub") = "" Then
                            xmls.WriteAttributeString("NumeroInterior", CType(mdavCdx1(intI)("aNumInt_ub"), String))
                        End If
                        xmls.WriteAttributeString("Colonia", CType(mdavCdx1(intI)("aCol_ub"), String))
                        xmls.WriteAttributeString("Localidad", CType(mdavCdx1(intI)("aLoc_ub"), String))

                        xmls.WriteAttributeString("Referencia", CType(mdavCdx1(intI)("aRef_ub"), String))
                        xmls.WriteAttributeString("Municipio", CType(mdavCdx1(intI)("aMun_ub"), String))
                        xmls.WriteAttributeString("Estado", CType(mdavCdx1(intI)("aEdo_ub"), String))
                        xmls.WriteAttributeString("Pais", CType(mdavCdx1(intI)("aPai_ub"), String))
                        xmls.WriteAttributeString("CodigoPostal", CType(mdavCdx1(intI)("aCodPos_ub"), String))
                        xmls.WriteEndElement()

                        xmls.WriteEndElement()

                    Next intI
                    xmls.WriteEndElement()
                End If

                If mdavCdx2.Count > 0 Then
                    xmls.WriteStartElement(CFDI_NIVEL_CP, "Mercancias", CFDI_NIVEL_CP_NS)
                    ' These totals come from shared fields, not from adding up the goods rows
                    ' here.
                    xmls.WriteAttributeString("PesoBrutoTotal", mdecPesBru_me.ToString("#0.00"))
                    xmls.WriteAttributeString("UnidadPeso", mUniPes_me)

                    xmls.WriteAttributeString("PesoNetoTotal", mdecPesNet_me.ToString("#0.00"))

                    xmls.WriteAttributeString("NumTotalMercancias", mdecTotMer_me.ToString("#0"))

                    xmls.WriteAttributeString("CargoPorTasacion", mdecImpTas_me.ToString("#0.00"))

                    ' intII becomes 1 when any goods row is hazardous, and that later adds the
                    ' environmental insurance attributes to Seguros.
                    intII = 0

                    'Mercancia 
                    For intI = 0 To mdavCdx2.Count - 1
                        ' A row whose aIns_me cannot be read as text is skipped entirely. strInsX
                        ' links the row to its guides, quantities and details in the filtered
                        ' views below.
                        Try
                            strInsX = CType(mdavCdx2(intI)("aIns_me"), String)
                        Catch ex As Exception
                            Continue For
                        End Try

                        xmls.WriteStartElement(CFDI_NIVEL_CP, "Mercancia", CFDI_NIVEL_CP_NS)
                        xmls.WriteAttributeString("BienesTransp", CType(mdavCdx2(intI)("aCvePro_me"), String))
                        ' When mViaEntSal_cp is "04", the product key is written again as
                        ' ClaveSTCC.
                        If mViaEntSal_cp = "04" Then
                            xmls.WriteAttributeString("ClaveSTCC", CType(mdavCdx2(intI)("aCvePro_me"), String))
                        End If
                        xmls.WriteAttributeString("Descripcion", CType(mdavCdx2(intI)("aDesMer_me"), String))

                        xmls.WriteAttributeString("Cantidad", CType(mdavCdx2(intI)("aCanMer_me"), String))
                        xmls.WriteAttributeString("ClaveUnidad", CType(mdavCdx2(intI)("aCveUni_me"), String))

                        xmls.WriteAttributeString("Unidad", CType(mdavCdx2(intI)("aUniMer_me"), String))
                        xmls.WriteAttributeString("Dimensiones", CType(mdavCdx2(intI)("aDim_me"), String))
                        intMp = CType(mdavCdx2(intI)("aMatPel_me"), Integer)

                        ' MaterialPeligroso is written only when aMatPel_me is positive. The
                        ' description "No" is copied as it is. "Si" is written with its accent, as
                        ' "Sí", together with the hazardous key and packaging. Any other text
                        ' writes no hazardous attribute.
                        If intMp > 0 Then
                            strMp = CType(mdavCdx2(intI)("aMatPelDes_me"), String)

                            Select Case strMp
                                Case "No"
                                    xmls.WriteAttributeString("MaterialPeligroso", CType(mdavCdx2(intI)("aMatPelDes_me"), String))
                                Case "Si"
                                    Dim strSiAux As String
                                    strSiAux = "Sí"
                                    xmls.WriteAttributeString("MaterialPeligroso", strSiAux)

                                    xmls.WriteAttributeString("CveMaterialPeligroso", CType(mdavCdx2(intI)("aCveMpe_me"), String))
                                    xmls.WriteAttributeString("Embalaje", CType(mdavCdx2(intI)("aCveEmb_me"), String))
                                    xmls.WriteAttributeString("DescripEmbalaje", CType(mdavCdx2(intI)("aDesEmb_me"), String))
                                    intII = 1
                            End Select
                        End If

                        xmls.WriteAttributeString("PesoEnKg", CType(mdavCdx2(intI)("aPesKgm_me"), String))
                        xmls.WriteAttributeString("ValorMercancia", CType(mdavCdx2(intI)("aValMer_me"), String))
                        xmls.WriteAttributeString("Moneda", CType(mdavCdx2(intI)("aMonMer_me"), String))

                        ' The tariff fraction and the foreign-trade UUID are written only for
                        ' international transport.
                        If mTraInt_cp <> "No" Then
                            xmls.WriteAttributeString("FraccionArancelaria", CType(mdavCdx2(intI)("aFraAra_me"), String))
                            xmls.WriteAttributeString("UUIDComercioExt", CType(mdavCdx2(intI)("aUuid_me"), String))

                            ' aPedImp_me holds customs numbers separated by semicolons. At most 12
                            ' are written, stopping at the first empty piece or the end of the
                            ' array, so "A;B;" writes A and B.
                            If Not mdavCdx2(intI)("aPedImp_me") = "" Then
                                strLinea = CType(mdavCdx2(intI)("aPedImp_me"), String)
                                Dim arrSplitresult() As String
                                arrSplitresult = Split(strLinea, ";")

                                For intJ = 0 To 11
                                    Try
                                        strPed = arrSplitresult(intJ)
                                    Catch ex As Exception
                                        strPed = ""
                                    End Try
                                    If strPed = "" Then
                                        Exit For
                                    End If

                                    xmls.WriteStartElement(CFDI_NIVEL_CP, "DocumentacionAduanera", CFDI_NIVEL_CP_NS)
                                    xmls.WriteAttributeString("TipoDocumento", "01")
                                    xmls.WriteAttributeString("NumPedimento", strPed)
                                    xmls.WriteEndElement()
                                Next
                            End If
                        End If

                        ' For transfer vouchers, guides are written only if some concept row has
                        ' one of the two keys listed. They come from mdavCdx4, filtered to this
                        ' goods row.
                        If strTipoDeComprobante = "T" Then
                            bolExiste = False
                            For intJ = 0 To davCdx.Count - 1
                                Try
                                    strCveSat = CType(davCdx(intJ)("aCveSat"), String)
                                Catch ex As Exception
                                    strCveSat = ""
                                End Try

                                Select Case strCveSat
                                    Case "31181701", "24112700"
                                        bolExiste = True
                                        Exit For
                                End Select
                            Next

                            If bolExiste = True Then
                                ' The filter is cleared and then set to this row's key, and the
                                ' view stays filtered after the method returns. strInsX goes
                                ' through PreparaStr before it enters the filter expression.
                                mdavCdx4.RowFilter = ""
                                mdavCdx4.RowFilter = "aInsGi_me = " & PreparaStr(strInsX)

                                For intJ = 0 To mdavCdx4.Count - 1
                                    xmls.WriteStartElement(CFDI_NIVEL_CP, "GuiasIdentificacion", CFDI_NIVEL_CP_NS)
                                    xmls.WriteAttributeString("NumeroGuiaIdentificacion", CType(mdavCdx4(intJ)("aNumGui_me"), String))
                                    xmls.WriteAttributeString("DescripGuiaIdentificacion", CType(mdavCdx4(intJ)("aDesGui_me"), String))

                                    xmls.WriteAttributeString("PesoGuiaIdentificacion", CType(mdavCdx4(intJ)("aPesGui_me"), String))

                                    xmls.WriteEndElement()
                                Next
                            End If
                        End If

                        mdavCdx5.RowFilter = ""
                        mdavCdx5.RowFilter = "aInsCt_me = " & PreparaStr(strInsX)
                        ' Each CantidadTransporta refers to locations by the same OR and DE
                        ' prefixed ids written on the Ubicacion nodes.
                        For intJ = 0 To mdavCdx5.Count - 1
                            xmls.WriteStartElement(CFDI_NIVEL_CP, "CantidadTransporta", CFDI_NIVEL_CP_NS)
                            xmls.WriteAttributeString("Cantidad", CType(mdavCdx5(intJ)("aCanTra_me"), String))
                            xmls.WriteAttributeString("IDOrigen", "OR" & mdavCdx5(intJ)("aIdOri_me"))
                            xmls.WriteAttributeString("IDDestino", "DE" & mdavCdx5(intJ)("aIdDes_me"))
                            xmls.WriteEndElement()
                        Next

                        ' Detailed weights from mdavCdx6 are written only when mViaEntSal_cp is
                        ' "02".
                        If mViaEntSal_cp = "02" Then
                            mdavCdx6.RowFilter = ""
                            mdavCdx6.RowFilter = "aInsDm_me = " & PreparaStr(strInsX)

                            For intJ = 0 To mdavCdx6.Count - 1
                                xmls.WriteStartElement(CFDI_NIVEL_CP, "DetalleMercancia", CFDI_NIVEL_CP_NS)
                                xmls.WriteAttributeString("UnidadPesoMerc", CType(mdavCdx6(intJ)("aUniPesMer_me"), String))
                                xmls.WriteAttributeString("PesoBruto", CType(mdavCdx6(intJ)("aPesBruMer_me"), String))
                                xmls.WriteAttributeString("PesoNeto", CType(mdavCdx6(intJ)("aPesNetMer_me"), String))
                                xmls.WriteAttributeString("PesoTara", CType(mdavCdx6(intJ)("aPesTarMer_me"), String))
                                xmls.WriteAttributeString("NumPiezas", CType(mdavCdx6(intJ)("aNumPieMer_me"), String))
                                xmls.WriteEndElement()
                            Next
                        End If

                        xmls.WriteEndElement()
                    Next intI

                    ' Autotransporte sits inside Mercancias, so it is written only when mdavCdx2
                    ' has at least one row.
                    xmls.WriteStartElement(CFDI_NIVEL_CP, "Autotransporte", CFDI_NIVEL_CP_NS)

                    xmls.WriteAttributeString("PermSCT", mTipPerSct_tr)
                    xmls.WriteAttributeString("NumPermisoSCT", mNumPerSct_tr)
                    xmls.WriteStartElement(CFDI_NIVEL_CP, "IdentificacionVehicular", CFDI_NIVEL_CP_NS)
                    xmls.WriteAttributeString("ConfigVehicular", mCnfVeh_tr)
                    xmls.WriteAttributeString("PlacaVM", mPlaVeh_tr)
                    xmls.WriteAttributeString("AnioModeloVM", mAnoVeh_tr)
                    xmls.WriteAttributeString("PesoBrutoVehicular", mdecPesoBrutVehicular_tr.ToString("#0.00"))
                    xmls.WriteEndElement()
                    xmls.WriteStartElement(CFDI_NIVEL_CP, "Seguros", CFDI_NIVEL_CP_NS)
                    xmls.WriteAttributeString("AseguraRespCivil", mAsegRes_tr)
                    xmls.WriteAttributeString("PolizaRespCivil", mPolRes)
                    ' The environmental insurer and policy are added only when a hazardous goods
                    ' row set intII.
                    If intII = 1 Then
                        xmls.WriteAttributeString("AseguraMedAmbiente", mAseMed_tr)
                        xmls.WriteAttributeString("PolizaMedAmbiente", mPolMed_tr)
                    End If

                    xmls.WriteAttributeString("AseguraCarga", mAseCar_tr)
                    xmls.WriteAttributeString("PolizaCarga", mPolCar_tr)
                    xmls.WriteAttributeString("PrimaSeguro", CStr(mdecPriSeg_tr))
                    xmls.WriteEndElement()

                    ' Trailers are written when mChkRemolq_Tr is "1", and the second trailer only
                    ' when mSubTip2_tr is not empty.
                    If mChkRemolq_Tr = "1" Then
                        xmls.WriteStartElement(CFDI_NIVEL_CP, "Remolques", CFDI_NIVEL_CP_NS)
                        xmls.WriteStartElement(CFDI_NIVEL_CP, "Remolque", CFDI_NIVEL_CP_NS)
                        xmls.WriteAttributeString("SubTipoRem", mSubTip_tr)
                        xmls.WriteAttributeString("Placa", mPlaRem_tr)
                        xmls.WriteEndElement() ' < !--Remolque--> 

                        If mSubTip2_tr <> "" Then
                            xmls.WriteStartElement(CFDI_NIVEL_CP, "Remolque", CFDI_NIVEL_CP_NS)
                            xmls.WriteAttributeString("SubTipoRem", mSubTip2_tr)
                            xmls.WriteAttributeString("Placa", mPlaRem2_tr)
                            xmls.WriteEndElement() ' < !--Remolque--> 
                        End If
                        xmls.WriteEndElement() ''' < !--Remolques--> 
                    End If

                    xmls.WriteEndElement() '< !--Autotransporte--> 
                    xmls.WriteEndElement() '< !-- </cartaporte31:Mercancias>--> 
                End If

                ' Transport figures come from mdavCdx3. An empty RFC adds the foreign registration
                ' and residence, and types "02" and "03" add a PartesTransporte block.
                If mdavCdx3.Count > 0 Then
                    xmls.WriteStartElement(CFDI_NIVEL_CP, "FiguraTransporte", CFDI_NIVEL_CP_NS)

                    For intI = 0 To mdavCdx3.Count - 1
                        xmls.WriteStartElement(CFDI_NIVEL_CP, "TiposFigura", CFDI_NIVEL_CP_NS)
                        xmls.WriteAttributeString("TipoFigura", CType(mdavCdx3(intI)("aTipFig_ft"), String))

                        xmls.WriteAttributeString("RFCFigura", CType(mdavCdx3(intI)("aRfcFig_ft"), String))
                        xmls.WriteAttributeString("NumLicencia", CType(mdavCdx3(intI)("aNumLic_ft"), String))
                        xmls.WriteAttributeString("NombreFigura", CType(mdavCdx3(intI)("aNomFig_ft"), String))

                        If mdavCdx3(intI)("aRfcFig_ft") = "" Then
                            xmls.WriteAttributeString("NumRegIdTribFigura", CType(mdavCdx3(intI)("aRegId_ft"), String))
                            xmls.WriteAttributeString("ResidenciaFiscalFigura", CType(mdavCdx3(intI)("aResId_ft"), String))
                        End If

                        If mdavCdx3(intI)("aTipFig_ft") = "02" Or mdavCdx3(intI)("aTipFig_ft") = "03" Then

                            xmls.WriteStartElement(CFDI_NIVEL_CP, "PartesTransporte", CFDI_NIVEL_CP_NS)

                            xmls.WriteStartElement(CFDI_NIVEL_CP, "ParteTransporte", CFDI_NIVEL_CP_NS)
                            xmls.WriteAttributeString("ParteTransporte", CType(mdavCdx3(intI)("aParTra_ft"), String))
                            xmls.WriteEndElement()
                            xmls.WriteEndElement()
                        End If

                        ' Inicio Ubicaciones Figura de transporte--------------------------------------------------------
                        xmls.WriteStartElement(CFDI_NIVEL_CP, "Domicilio", CFDI_NIVEL_CP_NS)
                        ' Unlike the Ubicacion address, this one writes NumeroInterior even when
                        ' it is empty.
                        xmls.WriteAttributeString("Calle", CType(mdavCdx3(intI)("aCalle_ft"), String))
                        xmls.WriteAttributeString("NumeroExterior", CType(mdavCdx3(intI)("aNumExt_ft"), String))
                        xmls.WriteAttributeString("NumeroInterior", CType(mdavCdx3(intI)("aNumInt_ft"), String))
                        xmls.WriteAttributeString("Colonia", CType(mdavCdx3(intI)("aCol_ft"), String))
                        xmls.WriteAttributeString("Localidad", CType(mdavCdx3(intI)("aLoc_ft"), String))
                        xmls.WriteAttributeString("Referencia", CType(mdavCdx3(intI)("aRef_ft"), String))
                        xmls.WriteAttributeString("Municipio", CType(mdavCdx3(intI)("aMun_ft"), String))
                        xmls.WriteAttributeString("Estado", CType(mdavCdx3(intI)("aEdo_ft"), String))
                        xmls.WriteAttributeString("Pais", CType(mdavCdx3(intI)("aPai_ft"), String))
                        xmls.WriteAttributeString("CodigoPostal", CType(mdavCdx3(intI)("aCp_ft"), String))

                        xmls.WriteEndElement()

                        xmls.WriteEndElement()
                    Next intI

                    xmls.WriteEndElement()
                End If

                ' Closes CartaPorte and then Complemento.
                xmls.WriteEndElement()
                xmls.WriteEndElement()

            End If      'end If chkCarPor.Checked

            ' The writer must be flushed and closed before sw.ToString, so that all buffered
            ' output is in the text.
            xmls.WriteEndElement() 'finaliza el nodo Comprobante 
            xmls.WriteEndDocument()
            xmls.Flush()
            xmls.Close()

            ' The finished text is parsed into CFDICompleto, which is edited and saved below. With
            ' PreserveWhitespace off, Save indents the output.
            CFDICompleto.LoadXml(sw.ToString)
            CFDICompleto.PreserveWhitespace = False

            Dim document As System.Xml.XmlDocument
            Dim attributeCollection As System.Xml.XmlAttributeCollection

            ' decTotIva is made equal to the cent-rounded 8 % plus 16 % buckets. For non-transfer
            ' vouchers it already matches; for transfers it replaces the unrounded loop sum.
            decIvaSum = decIva8 + decIva16

            If decTotIva <> decIvaSum Then
                decTotIva = decIvaSum
            End If

            ' For transfers, decTotal keeps subtotal plus IVA for later use while the XML amounts
            ' are forced to "0". The root is found by local name within the CFDI namespace.
            If cmbTipoFac.SelectedIndex = 6 Then
                decTotal = decSubtotal + decTotIva

                document = CFDICompleto
                attributeCollection = document.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes
                attributeCollection.ItemOf("SubTotal").Value = 0.ToString("##0")

                document = CFDICompleto
                attributeCollection = document.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes
                attributeCollection.ItemOf("Total").Value = 0.ToString("##0")
            Else

                ' decSubSum is rounded to cents by formatting it and parsing it back, so 1234.567
                ' becomes 1234.57.
                Try
                    decSubSum = CType(decSubSum.ToString("##0.00"), Decimal)
                Catch ex As Exception
                End Try

                ' The final total is the gross subtotal plus rounded IVA, minus the document
                ' discount and both retentions: 500 + 76 − 25 − 0 − 0 = 551. This value and
                ' decSubSum overwrite the provisional header attributes.
                decTotal = decSubSum + decTotIva - mdecDsc - mTotIsrRet - mTotIvaRet

                document = CFDICompleto
                attributeCollection = document.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes
                attributeCollection.ItemOf("SubTotal").Value = (decSubSum.ToString("##0.00"))

                document = CFDICompleto
                attributeCollection = document.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes
                attributeCollection.ItemOf("Total").Value = (decTotal.ToString("##0.00"))
            End If

        Catch ES As Exception

        End Try

        ' Save runs outside the Try, so it also runs after an error in the block. If that error
        ' came before LoadXml, CFDICompleto still holds its earlier contents. mPathCfd is joined
        ' directly to the file name, so it must end with a separator.
        CFDICompleto.Save(mPathCfd & "CFDINoTimbrado.xml")
    End Sub
End Class
