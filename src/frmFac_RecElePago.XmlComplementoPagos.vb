Imports LorvaTo.dllFacturacion.IFacturacion
Imports System.Xml
Imports Ionic.Zip
Imports System.Web
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Text
Imports LorvaTo.FacturasGlobales

Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Output is built in strict document order, because an XmlWriter attribute always lands on the
    ''' element that is currently open; every attribute of an element must be written before its
    ''' first child element starts.
    ''' </summary>
    Sub CreaCFDIComplementoPagos40_XMLWriter()
        Dim decImpPag As Decimal
        Dim decTcaFac As Decimal
        Dim decImpPagTot As Decimal

        Dim w As StringWriter
        Dim foja As XmlWriter
        Dim cfdi, cfdi_url As String
        Dim fecha As String
        Dim settings As XmlWriterSettings

        ' Called outside the Try, so an exception raised here is not caught by the handler at the
        ' end of this method.
        Genera_Folio()

        ' Any exception from here to the save is reported by the handler below, and no file is
        ' written.
        Try

            'Escribir XML cfdi 4.0
            w = New StringWriter
            ' The prefix and namespace are held in variables because they are reassigned once the
            ' Pagos complement starts.
            cfdi = "cfdi"
            cfdi_url = "http://www.sat.gob.mx/cfd/4"

            settings = New XmlWriterSettings
            settings.Indent = True
            settings.IndentChars = "    "
            settings.Encoding = System.Text.Encoding.UTF8

            ' The "s" format gives a local timestamp with seconds and no offset; the same text
            ' goes to mFeFecDoc and to the Fecha attribute.
            fecha = Date.Now.ToString("s")
            mFeFecDoc = fecha

            foja = XmlWriter.Create(w, settings)

            foja.WriteProcessingInstruction("xml", "version='1.0' encoding='UTF-8'")
            foja.WriteStartElement(cfdi, "Comprobante", cfdi_url)
            ' Lists the schemas for both the CFDI 4.0 root and the Pagos 2.0 complement, since the
            ' document mixes the two namespaces.
            foja.WriteAttributeString("xsi", "schemaLocation", "http://www.w3.org/2001/XMLSchema-instance", "http://www.sat.gob.mx/cfd/4 http://www.sat.gob.mx/sitio_internet/cfd/4/cfdv40.xsd http://www.sat.gob.mx/Pagos20 http://www.sat.gob.mx/sitio_internet/cfd/Pagos/Pagos20.xsd")
            foja.WriteAttributeString("Version", "4.0")
            foja.WriteAttributeString("Fecha", mFeFecDoc)
            foja.WriteAttributeString("Folio", intFolio)
            foja.WriteAttributeString("Serie", mFeSer)
            ' A payment receipt carries no amounts of its own, so the currency is "XXX" and Total
            ' and SubTotal are zero.
            foja.WriteAttributeString("Moneda", "XXX")
            foja.WriteAttributeString("TipoDeComprobante", "P")
            foja.WriteAttributeString("LugarExpedicion", modCodPos)
            foja.WriteAttributeString("Exportacion", "01")
            foja.WriteAttributeString("Total", 0)
            foja.WriteAttributeString("SubTotal", 0)
            ' The certificate number, seal and certificate are written empty; this method fills in
            ' no signing data.
            foja.WriteAttributeString("NoCertificado", "")
            foja.WriteAttributeString("Sello", "")
            foja.WriteAttributeString("Certificado", "")

            'Emisor */
            foja.WriteStartElement(cfdi, "Emisor", cfdi_url)
            foja.WriteAttributeString("Rfc", modRfc)
            foja.WriteAttributeString("Nombre", mNomEmpXml)
            foja.WriteAttributeString("RegimenFiscal", mRegFisEmp)
            foja.WriteEndElement()

            'receptor */
            foja.WriteStartElement(cfdi, "Receptor", cfdi_url)
            foja.WriteAttributeString("Rfc", mCliRfcXml)
            ' A 12-character RFC belongs to a legal entity. Its name goes through
            ' Asignar_NomEmpXml, which is fed by strNombreEmpresa and read back from strNomEmpXml;
            ' any other length uses the client name as stored.
            If Len(mCliRfcXml) = 12 Then
                strNombreEmpresa = mCliNom
                Asignar_NomEmpXml()
                mNomCliXml = strNomEmpXml.TrimEnd()
            Else
                mNomCliXml = mCliNom
            End If
            foja.WriteAttributeString("Nombre", mNomCliXml)
            foja.WriteAttributeString("UsoCFDI", "CP01")
            foja.WriteAttributeString("DomicilioFiscalReceptor", mCliCp)
            ' Only the first three characters of the selected item are used, so the combo entries
            ' must begin with the regime code.
            foja.WriteAttributeString("RegimenFiscalReceptor", Mid(cmbRegFis.SelectedItem, 1, 3))
            foja.WriteEndElement()

            'Conceptos */
            foja.WriteStartElement(cfdi, "Conceptos", cfdi_url)
            ' One fixed concept with zero value and ObjetoImp "01", as a payment receipt requires.
            foja.WriteStartElement(cfdi, "Concepto", cfdi_url)
            foja.WriteAttributeString("ClaveProdServ", "84111506")
            foja.WriteAttributeString("Cantidad", "1")
            foja.WriteAttributeString("ClaveUnidad", "ACT")
            foja.WriteAttributeString("Descripcion", "Pago")
            foja.WriteAttributeString("ValorUnitario", "0")
            foja.WriteAttributeString("Importe", "0")
            foja.WriteAttributeString("ObjetoImp", "01")
            foja.WriteEndElement()
            foja.WriteEndElement()

            'Complemento de pago
            foja.WriteStartElement(cfdi, "Complemento", cfdi_url)
            ' From here on, every element, including Pagos, Totales, Pago and all their children,
            ' is written in the Pagos20 namespace with the pago20 prefix.
            cfdi = "pago20"
            cfdi_url = "http://www.sat.gob.mx/Pagos20"
            foja.WriteStartElement(cfdi, "Pagos", cfdi_url)

            Try
                ' An unparsable label yields a total of 0 rather than aborting the document.
                decTotPag = CDec(lblTotPag.Text)
            Catch ex As Exception
                decTotPag = 0
            End Try

            ' Written before Totales is opened, so it stays on Pagos.
            foja.WriteAttributeString("Version", "2.0")

            'totales de complemtno
            foja.WriteStartElement(cfdi, "Totales", cfdi_url)

            Try
                decTca = CDec(txtTca.Text)
                ' Rounds the rate to six decimals by formatting and re-parsing in the same
                ' culture, e.g. 17.1234567 becomes 17.123457; unparsable text falls back to 1.
                decTca = CDec(Format(decTca, "##0.000000").ToString)
            Catch ex As Exception
                decTca = 1
            End Try

            ' A zero rate is replaced by 1, so the multiplications by decTca below never wipe out
            ' amounts.
            If decTca = 0 Then decTca = 1

            ' For USD payments the total is converted to national currency, e.g. 1000 at a rate of
            ' 17.5 gives 17500.
            If Mid(cmbMon.SelectedItem, 1, 3) = "USD" Then
                decTotPag = decTotPag * decTca
            End If

            'aqui comienza lo nuevo
            'iva objetode imp 01
            If mTipFac = "0" Then
                decIva0 = 0
                decIva8 = 0
                decIva16 = 0
                decSub0 = 0
                decSub8 = 0
                decSub16 = 0

                ' The IVA rate of each row is inferred from the amounts: aAplIva / (base -
                ' aAplIva) * 100, with base 116 and IVA 16 giving 16 / 100 * 100 = 16. Any
                ' exception, such as a missing column or a non-numeric value, falls back to 16.
                For intI = 0 To davCdx.Count - 1
                    'se analisa que el ajuste relacionado no traiga iva
                    'monto de pago ajustado-pago aplicado/pago aplicado
                    Select Case cmbMon.SelectedIndex
                        Case 0
                            'monto de pago
                            Try
                                decPorIva = (davCdx(intI).Item("aAplIva") / (davCdx(intI).Item("aPagOri") - davCdx(intI).Item("aAplIva"))) * 100
                                If ChkMetodo2.Checked = False Then
                                    ' When ChkMetodo2 is checked the rate is left unrounded, e.g.
                                    ' 15.98, and then falls into the Case Else bucket below with
                                    ' that exact rate.
                                    decPorIva = Math.Round(decPorIva, 0)
                                End If
                            Catch ex As Exception
                                decPorIva = 16
                            End Try
                        Case 1
                            'Monto de pago/tipo de cambio de pago
                            Try
                                ' Read for the USD branch with a fallback of 1; the rate itself is
                                ' derived from aCdxPag rather than aPagOri.
                                decTcaPag = CDec(davCdx(intI).Item("aTcaPag"))
                            Catch ex As Exception
                                decTcaPag = 1
                            End Try

                            Try
                                decPorIva = (davCdx(intI).Item("aAplIva") / (davCdx(intI).Item("aCdxPag") - davCdx(intI).Item("aAplIva"))) * 100
                                If ChkMetodo2.Checked = False Then
                                    decPorIva = Math.Round(decPorIva, 0)
                                End If
                            Catch ex As Exception
                                decPorIva = 16
                            End Try
                    End Select

                    ' Runs after the rate is derived and before it chooses a bucket, so any change
                    ' it makes to decPorIva decides the bucket.
                    Validar_DecPorIva()

                    Select Case cmbMon.SelectedIndex
                        Case 0
                            ' Exactly 0 adds the raw aPagOri to the zero-rate base, and exactly 8
                            ' uses the 8% bucket. Every other value, including 16 and unrounded
                            ' rates, goes to the 16% bucket. Calcular_PagOri is called first and
                            ' decPagOri is read after it.
                            Select Case decPorIva
                                Case 0
                                    decSub0 = decSub0 + davCdx(intI).Item("aPagOri")
                                    decIva0 = 0
                                Case 8
                                    Calcular_PagOri()
                                    decSub8 = decSub8 + decPagOri
                                    decIva8 = decIva8 + (decPagOri * (decPorIva / 100))
                                Case Else
                                    Calcular_PagOri()
                                    decSub16 = decSub16 + decPagOri
                                    decIva16 = decIva16 + (decPagOri * (decPorIva / 100))
                            End Select
                        ' Same bucketing as the peso branch; the conversion by decTca happens only
                        ' when the totals are written.
                        Case 1
                            'pago original * tipo de pago
                            Select Case decPorIva
                                Case 0
                                    decSub0 = decSub0 + davCdx(intI).Item("aPagOri")
                                    decIva0 = 0
                                Case 8
                                    Calcular_PagOri()
                                    decSub8 = decSub8 + decPagOri
                                    decIva8 = decIva8 + (decPagOri * (decPorIva / 100))
                                Case Else
                                    Calcular_PagOri()
                                    decSub16 = decSub16 + decPagOri
                                    decIva16 = decIva16 + (decPagOri * (decPorIva / 100))
                            End Select
                    End Select
                Next
            End If
            'aqui termina lo nuevo

            foja.WriteAttributeString("MontoTotalPagos", Format(decTotPag, "##0.00"))
            If mTipFac = "0" Then
                Select Case cmbMon.SelectedIndex
                    Case 0
                        ' Only buckets with a positive base are emitted, so a rate that never
                        ' occurs, or that sums to zero, produces no attributes.
                        If decSub0 > 0 Then
                            foja.WriteAttributeString("TotalTrasladosBaseIVA0", Format(decSub0, "##0.00"))
                            foja.WriteAttributeString("TotalTrasladosImpuestoIVA0", Format(0, "##0.00"))
                        End If
                        If decSub8 > 0 Then
                            foja.WriteAttributeString("TotalTrasladosBaseIVA8", Format(decSub8, "##0.00"))
                            foja.WriteAttributeString("TotalTrasladosImpuestoIVA8", Format(decIva8, "##0.00"))
                        End If
                        If decSub16 > 0 Then
                            foja.WriteAttributeString("TotalTrasladosBaseIVA16", Format(decSub16, "##0.00"))
                            foja.WriteAttributeString("TotalTrasladosImpuestoIVA16", Format(decIva16, "##0.00"))
                        End If
                    Case 1
                        'agregado*decTca
                        If decSub0 > 0 Then
                            ' For the second currency index the bases and taxes are converted by
                            ' decTca, e.g. a 16% base of 100 at 17.5 is written as 1750.00.
                            ' ImpuestosP later writes the same buckets unconverted.
                            foja.WriteAttributeString("TotalTrasladosBaseIVA0", Format(decSub0 * decTca, "##0.00"))
                            foja.WriteAttributeString("TotalTrasladosImpuestoIVA0", Format(0, "##0.00"))
                        End If
                        If decSub8 > 0 Then
                            foja.WriteAttributeString("TotalTrasladosBaseIVA8", Format(decSub8 * decTca, "##0.00"))
                            foja.WriteAttributeString("TotalTrasladosImpuestoIVA8", Format(decIva8 * decTca, "##0.00"))
                        End If
                        If decSub16 > 0 Then
                            foja.WriteAttributeString("TotalTrasladosBaseIVA16", Format(decSub16 * decTca, "##0.00"))
                            foja.WriteAttributeString("TotalTrasladosImpuestoIVA16", Format(decIva16 * decTca, "##0.00"))
                        End If
                End Select
            End If

            ' Closes Totales; Pago becomes its sibling.
            foja.WriteEndElement()

            'pago
            foja.WriteStartElement(cfdi, "Pago", cfdi_url)
            ' The default is stored back into mstrHor, so it persists for later calls on this
            ' form.
            If mstrHor = "" Then mstrHor = "12:00:00"
            'se pone hora de pago
            If Mid(cmbForPag.SelectedItem, 1, 2) = "03" Then
                ' Only payment form "03" uses the stored hour; all others are stamped at noon. The
                ' digits of mstrHor pass into the format string as literal text.
                strFechaPag = Format(dtpFecPag.Value.Date, "yyyy-MM-ddT" + mstrHor).ToString
            Else
                strFechaPag = Format(dtpFecPag.Value.Date, "yyyy-MM-ddT12:00:00").ToString
            End If

            foja.WriteAttributeString("FechaPago", strFechaPag)
            foja.WriteAttributeString("FormaDePagoP", Mid(cmbForPag.SelectedItem, 1, 2))

            If Mid(cmbMon.SelectedItem, 1, 3) = "USD" Then
                ' USD payments carry the six-decimal rate already rounded above; any other
                ' currency gets 1.
                foja.WriteAttributeString("TipoCambioP", Format(decTca, "##0.000000").ToString)
            Else
                foja.WriteAttributeString("TipoCambioP", "1")
            End If

            ' Sums what each related document receives, expressed in the payment currency, into
            ' Monto. decImpPagTot starts at 0, and a row that cannot be read adds 0.
            For intI = 0 To davCdx.Count - 1
                Try
                    decImpPag = davCdx(intI).Item("aCdxPag")
                    decTcaFac = davCdx(intI).Item("aTcaFac")
                Catch ex As Exception
                    decImpPag = 0
                    decTcaFac = 0
                End Try

                Select Case Mid(cmbMon.SelectedItem, 1, 3)
                    Case "MXN"
                        Select Case strTipMon
                            Case "0" 'pesos a dolares
                            Case "1" 'pesos a dolares
                                'el monto de pago en pesos se convierte a dolares y solo va el monto en dolares
                                Try
                                    ' A peso payment against a row with strTipMon "1" is divided
                                    ' by the invoice rate, e.g. 1750 / 17.5 = 100, rounded to two
                                    ' decimals unless ChkMetodo2 is checked. A zero rate throws
                                    ' inside the Try and adds 0.
                                    decImpPag = decImpPag / decTcaFac
                                    If ChkMetodo2.Checked = False Then
                                        decImpPag = Math.Round(decImpPag, 2)
                                    End If
                                Catch ex As Exception
                                    decImpPag = 0
                                End Try
                        End Select
                    Case "USD"
                        'se quedan los datos asi
                        Select Case strTipMon
                            Case "0" 'pesos a dolares
                                ' For strTipMon "0" with a USD payment, the division has no local
                                ' Try, so a zero invoice rate throws to the outer handler and no
                                ' file is saved.
                                decImpPag = decImpPag / decTcaFac
                            Case "1" 'pesos a dolares
                        End Select
                End Select

                'Importe del pagoM
                decImpPagTot += decImpPag
            Next intI

            ' MonedaP and Monto still belong to Pago, because no DoctoRelacionado has been opened
            ' yet.
            foja.WriteAttributeString("MonedaP", Mid(cmbMon.SelectedItem, 1, 3))
            foja.WriteAttributeString("Monto", Format(decImpPagTot, "##0.00").ToString)
            foja.WriteAttributeString("NumOperacion", txtNumOpe.Text)

            Try
                mstrCon = txtCon.Text.Trim
            Catch ex As Exception
                mstrCon = ""
            End Try

            ' The payment form code decides which bank attributes go on Pago. The codes listed
            ' without a body, and any unlisted code, write none.
            Select Case Mid(cmbForPag.SelectedItem, 1, 2)
                Case "01"
                Case "08"
                Case "12"
                Case "13"
                Case "14"
                Case "15"
                Case "17"
                Case "23"
                Case "24"
                Case "25"
                Case "26"
                Case "27"
                Case "30"
                Case "02", "04", "28", "29"
                    ' Asignar_Campos is expected to fill the bank fields read by the next five
                    ' writes, including the foreign bank name.
                    Asignar_Campos()

                    foja.WriteAttributeString("RfcEmisorCtaOrd", mRfcBcoEmi)
                    foja.WriteAttributeString("NomBancoOrdExt", mBcoEmi)
                    foja.WriteAttributeString("CtaOrdenante", mCtaEmi)
                    foja.WriteAttributeString("RfcEmisorCtaBen", mRfcBcoRec)
                    foja.WriteAttributeString("CtaBeneficiario", mCtaEmp)
                Case "03"
                    Asignar_Campos()
                    foja.WriteAttributeString("RfcEmisorCtaOrd", mRfcBcoEmi)
                    foja.WriteAttributeString("NomBancoOrdExt", mBcoEmi)
                    foja.WriteAttributeString("CtaOrdenante", mCtaEmi)
                    foja.WriteAttributeString("RfcEmisorCtaBen", mRfcBcoRec)
                    foja.WriteAttributeString("CtaBeneficiario", mCtaEmp)

                    ' The payment chain attributes are added only when the second chain type is
                    ' selected; the certificate, chain and seal are copied verbatim from their
                    ' text boxes.
                    If cmbTipCadPag.SelectedIndex = 1 Then
                        foja.WriteAttributeString("TipoCadPago", "01")
                        foja.WriteAttributeString("CertPago", txtCerPag.Text)
                        foja.WriteAttributeString("CadPago", txtCadPag.Text)
                        foja.WriteAttributeString("SelloPago", txtSelPag.Text)
                    End If
                Case "05"
                    Try
                        ' Form "05" reads both the ordering and beneficiary sides straight from
                        ' the text boxes, without Asignar_Campos and without a bank name.
                        mRfcBcoEmi = txtRfcBcoEmi.Text.Trim
                    Catch ex As Exception
                        mRfcBcoEmi = ""
                    End Try

                    Try
                        mCtaEmi = txtCtaBcoEmi.Text.Trim
                    Catch ex As Exception
                        mCtaEmi = ""
                    End Try

                    Try
                        mRfcBcoRec = txtRfcBcoRec.Text.Trim
                    Catch ex As Exception
                        mRfcBcoRec = ""
                    End Try

                    Try
                        mCtaEmp = txtCtaBcoRec.Text.Trim
                    Catch ex As Exception
                        mCtaEmp = ""
                    End Try

                    foja.WriteAttributeString("RfcEmisorCtaOrd", mRfcBcoEmi)
                    foja.WriteAttributeString("CtaOrdenante", mCtaEmi)
                    foja.WriteAttributeString("RfcEmisorCtaBen", mRfcBcoRec)
                    foja.WriteAttributeString("CtaBeneficiario", mCtaEmp)
                Case "06"

                    ' Form "06" writes only the ordering RFC and account.
                    Try
                        mRfcBcoEmi = txtRfcBcoEmi.Text.Trim
                    Catch ex As Exception
                        mRfcBcoEmi = ""
                    End Try

                    Try
                        mCtaEmi = txtCtaBcoEmi.Text.Trim
                    Catch ex As Exception
                        mCtaEmi = ""
                    End Try

                    foja.WriteAttributeString("RfcEmisorCtaOrd", mRfcBcoEmi)
                    foja.WriteAttributeString("CtaOrdenante", mCtaEmi)
            End Select

            ' Writes one DoctoRelacionado per row, in the same order as the two totalling loops
            ' above.
            For intI = 0 To davCdx.Count - 1
                foja.WriteStartElement(cfdi, "DoctoRelacionado", cfdi_url)
                foja.WriteAttributeString("IdDocumento", davCdx(intI).Item("aUuidFac"))
                foja.WriteAttributeString("Serie", davCdx(intI).Item("aSerFac"))
                foja.WriteAttributeString("Folio", davCdx(intI).Item("aFac"))
                foja.WriteAttributeString("MonedaDR", davCdx(intI).Item("aMonFac"))
                strMonPag = davCdx(intI).Item("aMonFac")
                ' The equivalence is the invoice's rate with ten decimals only when the invoice
                ' currency and the payment currency index differ: an MXN invoice with index 1, or
                ' a non-MXN invoice with index 0. Otherwise it is "1".
                Select Case strMonPag
                    Case "MXN"
                        If cmbMon.SelectedIndex = 1 Then
                            'Dólares
                            foja.WriteAttributeString("EquivalenciaDR", Format(davCdx(intI).Item("aTcaFac"), "##0.0000000000").ToString)
                        Else
                            'Pesos
                            foja.WriteAttributeString("EquivalenciaDR", "1")
                        End If
                    Case Else
                        'pesos
                        If cmbMon.SelectedIndex = 0 Then
                            foja.WriteAttributeString("EquivalenciaDR", Format(davCdx(intI).Item("aTcaFac"), "##0.0000000000").ToString)
                        Else
                            'dolares
                            foja.WriteAttributeString("EquivalenciaDR", "1")
                        End If
                End Select

                foja.WriteAttributeString("NumParcialidad", davCdx(intI).Item("aNumPar"))
                foja.WriteAttributeString("ImpSaldoAnt", davCdx(intI).Item("aSalAnt"))

                foja.WriteAttributeString("ImpPagado", davCdx(intI).Item("aCdxPag"))
                ' Amounts are written with default string conversion, not a fixed format; the
                ' unpaid balance is aSalAnt minus aCdxPag, e.g. 1160 - 580 = 580.
                foja.WriteAttributeString("ImpSaldoInsoluto", davCdx(intI).Item("aSalAnt") - davCdx(intI).Item("aCdxPag"))

                'impuestos a nivel documento relacionado
                If mTipFac = "0" Then
                    ' Must be written before ImpuestosDR opens, so it stays on DoctoRelacionado.
                    foja.WriteAttributeString("ObjetoImpDR", "02")
                    foja.WriteStartElement(cfdi, "ImpuestosDR", cfdi_url)
                    foja.WriteStartElement(cfdi, "TrasladosDR", cfdi_url)
                    foja.WriteStartElement(cfdi, "TrasladoDR", cfdi_url)

                    Select Case cmbMon.SelectedIndex
                        Case 0
                            'monto de pago
                            Try
                                decPorIva = (davCdx(intI).Item("aAplIva") / (davCdx(intI).Item("aPagOri") - davCdx(intI).Item("aAplIva"))) * 100
                                ' Here the rate is always rounded, whatever ChkMetodo2 says, so
                                ' with that box checked the per-document rate can differ from the
                                ' one used for the buckets.
                                decPorIva = Math.Round(decPorIva, 0)
                            Catch ex As Exception
                                decPorIva = 16
                            End Try

                        Case 1
                            'Monto de pago/tipo de cambio de pago
                            Try
                                decPorIva = (davCdx(intI).Item("aAplIva") / (davCdx(intI).Item("aCdxPag") - davCdx(intI).Item("aAplIva"))) * 100
                                decPorIva = Math.Round(decPorIva, 0)
                            Catch ex As Exception
                                decPorIva = 16
                            End Try
                    End Select

                    Validar_DecPorIva()

                    Select Case strMonPag
                        Case "MXN"
                            ' Backs the base out of the gross amount, e.g. 580 / 1.16 = 500 with
                            ' tax 500 * 0.16 = 80. The other branch takes the tax as gross minus
                            ' base, so any rounding remainder falls into the tax.
                            decBasDr = CDec(davCdx(intI).Item("aCdxPag"))
                            decBasDr = decBasDr / (1 + (decPorIva / 100))
                            decImpDr = decBasDr * (decPorIva / 100)
                        Case Else
                            decBasDr = CDec(davCdx(intI).Item("aCdxPag") / (1 + (decPorIva / 100)))
                            decImpDr = CDec(davCdx(intI).Item("aCdxPag") - decBasDr)
                    End Select


                    ' Document-level tax values use six decimals, unlike the two used in Totales.
                    foja.WriteAttributeString("BaseDR", Format(decBasDr, "##0.000000"))
                    foja.WriteAttributeString("ImporteDR", Format(decImpDr, "##0.000000"))
                    foja.WriteAttributeString("TasaOCuotaDR", Format((decPorIva / 100), "##0.000000"))
                    foja.WriteAttributeString("ImpuestoDR", "002")
                    foja.WriteAttributeString("TipoFactorDR", "Tasa")
                    ' Closes TrasladoDR, TrasladosDR and ImpuestosDR in that order, leaving
                    ' DoctoRelacionado open for the close below.
                    foja.WriteEndElement()
                    foja.WriteEndElement()
                    foja.WriteEndElement()
                Else
                    foja.WriteAttributeString("ObjetoImpDR", "01")
                End If

                foja.WriteEndElement()
            Next intI
            ' Repeats the first-pass buckets per payment, with six decimals and fixed rates of 0,
            ' 0.08 and 0.16. The 16% entry uses the fixed rate even when unrounded rates were
            ' summed into it.
            If mTipFac = "0" Then
                foja.WriteStartElement(cfdi, "ImpuestosP", cfdi_url)
                foja.WriteStartElement(cfdi, "TrasladosP", cfdi_url)
                If decSub0 > 0 Then
                    foja.WriteStartElement(cfdi, "TrasladoP", cfdi_url)
                    foja.WriteAttributeString("BaseP", Format(decSub0, "##0.000000"))
                    foja.WriteAttributeString("ImporteP", Format(0, "##0.000000"))
                    foja.WriteAttributeString("ImpuestoP", "002")
                    foja.WriteAttributeString("TasaOCuotaP", Format(0, "##0.000000"))
                    foja.WriteAttributeString("TipoFactorP", "Tasa")
                    foja.WriteEndElement()
                End If
                If decSub8 > 0 Then
                    foja.WriteStartElement(cfdi, "TrasladoP", cfdi_url)
                    foja.WriteAttributeString("BaseP", Format(decSub8, "##0.000000"))
                    foja.WriteAttributeString("ImporteP", Format(decIva8, "##0.000000"))
                    foja.WriteAttributeString("ImpuestoP", "002")
                    foja.WriteAttributeString("TasaOCuotaP", Format(0.08, "##0.000000"))
                    foja.WriteAttributeString("TipoFactorP", "Tasa")
                    foja.WriteEndElement()
                End If
                If decSub16 > 0 Then
                    foja.WriteStartElement(cfdi, "TrasladoP", cfdi_url)
                    foja.WriteAttributeString("BaseP", Format(decSub16, "##0.000000"))
                    foja.WriteAttributeString("ImporteP", Format(decIva16, "##0.000000"))
                    foja.WriteAttributeString("ImpuestoP", "002")
                    foja.WriteAttributeString("TasaOCuotaP", Format(0.16, "##0.000000"))
                    foja.WriteAttributeString("TipoFactorP", "Tasa")
                    foja.WriteEndElement()
                End If
                foja.WriteEndElement()
                foja.WriteEndElement()
            End If

            ' Closes Pago, Pagos, Complemento and Comprobante; WriteEndDocument then closes
            ' anything still open.
            foja.WriteEndElement()
            foja.WriteEndElement()
            foja.WriteEndElement()
            foja.WriteEndElement()
            foja.WriteEndDocument()
            foja.Flush()
            foja.Close()

            ' Loading drops the writer's indentation. With PreserveWhitespace False,
            ' XmlDocument.Save indents the output again.
            CFDICompleto.LoadXml(w.ToString)
            CFDICompleto.PreserveWhitespace = False
            ' mPathCfdRe must already end with a path separator, and each run overwrites the same
            ' file name.
            CFDICompleto.Save(mPathCfdRe & "CFDINoTimbrado.xml")
        Catch ex As Exception
            ' Only the message is shown and the method returns normally, so any file saved by an
            ' earlier run stays in place.
            MessageBox.Show(ex.Message)

        End Try

    End Sub

End Class
