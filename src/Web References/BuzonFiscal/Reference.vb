Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

'''<summary>Web-service proxy of the Buzón Fiscal stamping service (timbradoCFD), document/literal SOAP.
'''Its address is the UrlBuzonFiscal setting.</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="TimbradoCFDISoapBinding", [Namespace]:=TimbradoCFDI.Ns)>  _
Partial Public Class TimbradoCFDI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

    ''' <summary>
    ''' Namespace URI shared by the SOAP binding and by every request type; the reply element uses
    ''' the SAT TimbreFiscalDigital namespace instead.
    ''' </summary>
    Public Const Ns As String = "urn:LorvaTo:BuzonFiscal:TimbradoCFD"

    ''' <summary>
    ''' Url is read from the UrlBuzonFiscal setting when the proxy is constructed; assigning Url
    ''' afterwards changes only this instance.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.Url = Global.LorvaTo.My.MySettings.Default.UrlBuzonFiscal
    End Sub

    ''' <summary>
    ''' Literal use with bare parameters makes the RequestTimbradoCFD element itself the SOAP body,
    ''' with no wrapper named after the operation; "timbradoCFD" is the SOAP action.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("timbradoCFD", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
    Public Function timbradoCFD(<XmlElementAttribute([Namespace]:=TimbradoCFDI.Ns)> ByVal RequestTimbradoCFD As RequestTimbradoCFDType) As <XmlElementAttribute("TimbreFiscalDigital", [Namespace]:="http://www.sat.gob.mx/TimbreFiscalDigital")> TimbreFiscalDigital
        ' Invoke serializes the request, posts it synchronously to Url and deserializes the reply;
        ' a SOAP fault or a network failure surfaces here as an exception.
        Dim results() As Object = Me.Invoke("timbradoCFD", New Object() {RequestTimbradoCFD})
        ' The reply has a single part, the stamp element, so the first slot is taken and cast.
        Return CType(results(0), TimbreFiscalDigital)
    End Function
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(), XmlTypeAttribute([Namespace]:=TimbradoCFDI.Ns)>  _
Partial Public Class RequestTimbradoCFDType
    Public Property InfoBasica As InfoBasicaType
    Public Property Documento As DocumentoType
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(), XmlTypeAttribute([Namespace]:=TimbradoCFDI.Ns)>  _
Partial Public Class InfoBasicaType
    ''' <summary>
    ''' Both RFC values are sent as attributes of InfoBasica rather than as child elements.
    ''' </summary>
    <XmlAttributeAttribute()> Public Property RfcEmisor As String
    <XmlAttributeAttribute()> Public Property RfcReceptor As String
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(), XmlTypeAttribute([Namespace]:=TimbradoCFDI.Ns)>  _
Partial Public Class DocumentoType
    ''' <summary>
    ''' The document bytes travel as base64 text; the serializer encodes them on sending and decodes
    ''' them on reading.
    ''' </summary>
    <XmlElementAttribute(DataType:="base64Binary")> Public Property Archivo As Byte()
    ''' <summary>
    ''' The enum has only the value XML, so every request declares its document as XML.
    ''' </summary>
    <XmlAttributeAttribute()> Public Property Tipo As DocumentoTypeTipo
    <XmlAttributeAttribute()> Public Property Version As String
End Class

''' <summary>
''' As an anonymous type, the enum is the inline type of the Tipo attribute rather than a named XML
''' type.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"), System.SerializableAttribute(),  _
 XmlTypeAttribute(AnonymousType:=True, [Namespace]:=TimbradoCFDI.Ns)>  _
Public Enum DocumentoTypeTipo
    XML
End Enum

'''<summary>The stamp returned, as the SAT's TimbreFiscalDigital 1.0 element.</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"), System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(), XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sat.gob.mx/TimbreFiscalDigital"),  _
 XmlRootAttribute([Namespace]:="http://www.sat.gob.mx/TimbreFiscalDigital", IsNullable:=False)>  _
Partial Public Class TimbreFiscalDigital
    <XmlAttributeAttribute()> Public Property version As String
    <XmlAttributeAttribute()> Public Property UUID As String
    ''' <summary>
    ''' Filled from an xs:dateTime attribute and converted to a Date when the reply is read.
    ''' </summary>
    <XmlAttributeAttribute()> Public Property FechaTimbrado As Date
    <XmlAttributeAttribute()> Public Property selloCFD As String
    <XmlAttributeAttribute()> Public Property noCertificadoSAT As String
    <XmlAttributeAttribute()> Public Property selloSAT As String
End Class
