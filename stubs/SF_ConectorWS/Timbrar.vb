' Stand-in for the stamping provider's COM connector (SF_ConectorWS_TypeLib.Timbrar), written from the
' program's callers: timbrarCFDI and cancelar answer with the XML the callers read, stamping and cancelling
' locally (see Timbrado.vb). No provider is called.
Namespace SF_ConectorWS_TypeLib

    Public Class Timbrar

        ''' <summary>Stamps the signed CFDI in rutaXml. Root status 200, then resultados with the stamp
        ''' (status 200, or 307 when that CFDI was stamped before) or the refusal.</summary>
        Public Function timbrarCFDI(usuario As String, password As String, rutaXml As String, produccion As Boolean) As String
            Dim r = Timbrado.TimbrarXml(File.ReadAllText(rutaXml))
            Dim res = New XElement("resultados", New XElement("status", r.Status), New XElement("mensaje", r.Mensaje))
            If r.Status = 200 OrElse r.Status = 307 Then
                res.Add(New XElement("UUID", r.Uuid), New XElement("SelloSAT", r.SelloSAT), New XElement("FechaTimbrado", r.FechaTimbrado),
                        New XElement("CadenaOriginal", r.CadenaOriginal), New XElement("CertificadoSAT", r.CertificadoSAT),
                        New XElement("QRCode", r.QRCode), New XElement("CFDI", r.Cfdi))
            End If
            Return New XElement("CFDICertificacion", New XElement("status", 200), New XElement("mensaje", "Solicitud procesada"), res).ToString()
        End Function

        ''' <summary>Cancels uuids ("UUID|motivo" or "UUID|motivo|UUID relacionado") with the issuer's
        ''' certificate and key; answers inside CFDIResultadoCancelacion, one resultados per UUID.</summary>
        Public Function cancelar(usuario As String, password As String, rutaCer As String, rutaKey As String, passwordKey As String, uuids As String, produccion As Boolean) As String
            Dim cuerpo As XElement
            Dim rfc = Timbrado.RfcDeLlave(rutaCer, rutaKey, passwordKey)
            If rfc = "" Then
                cuerpo = New XElement("resultado", New XElement("status", 401), New XElement("mensaje", "El certificado o la llave privada no son válidos"))
            Else
                cuerpo = New XElement("resultado", New XElement("status", 200), New XElement("mensaje", "Solicitud de cancelación procesada"))
                Dim uuid = uuids.Split("|"c)(0).Trim()
                Dim st = Timbrado.Cancelar(uuid, rfc)
                cuerpo.Add(New XElement("resultados", New XElement("uuid", uuid), New XElement("status", st),
                    New XElement("mensaje", If(st = 200, "Comprobante cancelado", If(st = 202, "Comprobante previamente cancelado", If(st = 203, "El comprobante no corresponde al emisor", "UUID no encontrado"))))))
            End If
            Return "<CFDIResultadoCancelacion>" & cuerpo.ToString() & "</CFDIResultadoCancelacion>"
        End Function
    End Class

    Public Class TimbrarClass
        Inherits Timbrar
    End Class
End Namespace

' Some files import the connector under its interop assembly's name.
Namespace Interop.SF_ConectorWS_TypeLib
    Public Module Conector
    End Module
End Namespace
