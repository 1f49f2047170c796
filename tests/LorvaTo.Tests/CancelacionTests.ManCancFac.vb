Imports System.IO

' Compiled once frmFac_ManCancFac is in the build (it waits for Enviar_Email; see LorvaTo.Tests.vbproj).
Partial Public Class CancelacionTests
    ''' <summary>Stamps a signed CFDI 3.2 of the test certificate's RFC with the stamping stand-in, as Facturar does; returns its UUID.</summary>
    Private Shared Function Timbrar(ByVal strFol As String) As String
        ' The certificate attribute carries the test .cer file as Base64, and the folio is the
        ' invoice number without leading zeros, e.g. 125 for 00000125.
        Dim doc As New Xml.XmlDocument
        doc.LoadXml("<cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/3"" version=""3.2"" folio=""" & strFol & """ fecha=""2026-03-02T10:00:00"" subTotal=""1000.00"" total=""1160.00"" certificado=""" &
                    Convert.ToBase64String(File.ReadAllBytes(CertificadoPrueba.RutaCer)) & """><cfdi:Emisor rfc=""EKU9003173C9""/><cfdi:Receptor rfc=""XAXX010101000""/></cfdi:Comprobante>")
        ' The cadena is taken before sello exists, then signed with the test key and password, so
        ' the seal never covers itself.
        doc.DocumentElement.SetAttribute("sello", LorvaTo.CFD.CryptoCFD.Cifrar(CertificadoPrueba.RutaKey, New Text.StringBuilder(CertificadoPrueba.Password), SF_ConectorWSLocal.Timbrado.CadenaOriginal(doc)))
        Dim strXml = Path.GetTempFileName() : doc.Save(strXml)
        ' The provider's reply is read as XML; First throws when it holds no UUID, which fails the
        ' calling test.
        Return XDocument.Parse(New SF_ConectorWS_TypeLib.Timbrar().timbrarCFDI("", "", strXml, False)).Descendants("UUID").First().Value
    End Function

    ''' <summary>Cancels invoice strFac in frmFac_ManCancFac, CFDI stamped with Solución Factible (flags 56 and 64), answering Yes.</summary>
    Private Shared Function Cancelar(ByVal strFac As String) As List(Of String)
        ' 55 zeros, a 1, 7 zeros, a 1 and 60 zeros: 124 characters with 1 only at positions 56 and
        ' 64.
        modVecFac = StrDup(55, "0") & "1" & StrDup(7, "0") & "1" & StrDup(60, "0")
        modStaCnxCxc = "1" : mNumPac = 0 : mUsuPac = "usuario" : mPswPac = "clave"
        Using frm As New frmFac_ManCancFac
            frm.Show()
            frm.txtFactura.Text = strFac
            ' The listed invoice is clicked (its row selected) before the cancel; searched again afterwards, it no longer lists.
            frm.grdDoc.CurrentRowIndex = 0 : GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.grdDoc, {EventArgs.Empty})
            ' Assigning to the function's name sets its result while the method goes on; every
            ' message text, success or refusal alike, is returned.
            Cancelar = Responder(Sub() frm.BorrarToolStripButton.PerformClick(), "Yes")
            ' Clearing first makes the next assignment a change, since setting Text to its current
            ' value raises no TextChanged.
            frm.txtFactura.Text = "" : frm.txtFactura.Text = strFac
        End Using
    End Function

    <Fact>
    Public Sub CancellingAStampedInvoiceMarksItCancelledReversesItsReceivableAndWatermarksItsPdf()
        Conectar()
        Facturar("CANC-1", "00000125", Timbrar("125"))
        ' The issued PDF; the watermark image is the one shipped where the code looks for it (%programfiles%\Soluciones NORTE\Facturación\Logos).
        Dim strDir = Path.Combine(Path.GetTempPath(), "canc" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strDir)
        ' %programfiles% points at the ProgramFiles folder under the test assembly's directory,
        ' where the Logos folder with the watermark image lies.
        Environment.SetEnvironmentVariable("programfiles", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ProgramFiles"))
        mPathPdf = strDir & "/"
        ' Named as series A, the eight-digit number, the date 20260302 written as 02-03-2026 and
        ' the client name Facturar saved.
        Using fs As New FileStream(mPathPdf & "A00000125 02-03-2026 CLIENTE UNO SA.pdf", FileMode.Create)
            Dim pdf As New iTextSharp.text.Document : iTextSharp.text.pdf.PdfWriter.GetInstance(pdf, fs) : pdf.Open() : pdf.Add(New iTextSharp.text.Paragraph("Factura 125")) : pdf.Close()
        End Using
        Assert.Contains(Cancelar("00000125"), Function(m) m.Contains("Factura cancelada con exito."))
        ' Rows of type X are left out, so the row read is the document itself, which cancelling
        ' makes type Z.
        Assert.Equal("Z", Ejecutar(modstrcnnBDOpe, "SELECT OpeDoc_Tip FROM OpeDoc WHERE OpeDoc_Cve = 'CANC-1' AND OpeDoc_Tip <> 'X'").Rows(0)(0))
        Assert.Equal(0, Ejecutar(modstrcnnBDCxc, "SELECT * FROM CxcDoc WHERE CxcDoc_Doc = '00000125'").Rows.Count)
        Assert.Equal(0, Ejecutar(modstrcnnBDCxc, "SELECT * FROM CxcCdx WHERE CxcCdx_Doc = '00000125'").Rows.Count)
        Assert.False(File.Exists(mPathPdf & "A00000125 02-03-2026 CLIENTE UNO SA.pdf"))
        ' The watermarked copy adds C after the number; Do is the PDF operator that draws an
        ' XObject such as an image, absent from the text-only original.
        Dim rea As New iTextSharp.text.pdf.PdfReader(mPathPdf & "A00000125C 02-03-2026 CLIENTE UNO SA.pdf")
        Assert.Contains(" Do", Text.Encoding.ASCII.GetString(rea.GetPageContent(1)))
    End Sub

    <Fact>
    Public Sub CancellingAnInvoiceWhoseWatermarkFailsKeepsItsPdf()
        Conectar()
        Facturar("CANC-3", "00000128", Timbrar("128"))
        ' No Logos folder under this %programfiles%: the watermark step throws, and the issued PDF must stay.
        Dim strDir = Path.Combine(Path.GetTempPath(), "canc" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strDir)
        ' An empty temporary folder as %programfiles% means no Logos folder, so the watermark step
        ' throws.
        Environment.SetEnvironmentVariable("programfiles", strDir)
        mPathPdf = strDir & "/"
        Using fs As New FileStream(mPathPdf & "A00000128 02-03-2026 CLIENTE UNO SA.pdf", FileMode.Create)
            Dim pdf As New iTextSharp.text.Document : iTextSharp.text.pdf.PdfWriter.GetInstance(pdf, fs) : pdf.Open() : pdf.Add(New iTextSharp.text.Paragraph("Factura 128")) : pdf.Close()
        End Using
        Assert.Contains(Cancelar("00000128"), Function(m) m.Contains("Factura cancelada con exito."))
        Assert.True(File.Exists(mPathPdf & "A00000128 02-03-2026 CLIENTE UNO SA.pdf"))
    End Sub

    <Fact>
    Public Sub CancellingAnInvoiceAlreadyCancelledAtTheProviderIsRefused()
        Conectar()
        Dim strUuid = Timbrar("126")
        Facturar("CANC-2", "00000126", strUuid)
        ' Cancelled at the provider first, so the form's request meets a CFDI already cancelled.
        SF_ConectorWSLocal.Timbrado.Cancelar(strUuid, "EKU9003173C9")
        Assert.Contains(Cancelar("00000126"), Function(m) m.Contains("*** La factura no fué cancelada ***") AndAlso m.Contains("previamente cancelado"))
        ' A refused cancel leaves the document as type F with its receivable in place.
        Assert.Equal("F", Ejecutar(modstrcnnBDOpe, "SELECT OpeDoc_Tip FROM OpeDoc WHERE OpeDoc_Cve = 'CANC-2'").Rows(0)(0))
        Assert.Equal(1, Ejecutar(modstrcnnBDCxc, "SELECT * FROM CxcDoc WHERE CxcDoc_Doc = '00000126'").Rows.Count)
    End Sub
End Class
