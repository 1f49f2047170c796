' Defines the request and response message contracts for a set of SOAP operations that share one
' XML namespace. Most requests carry a user name and password ahead of their own arguments, and
' each response wraps a single return value. When a proxy sends a request, its public fields
' become child elements of a wrapper named after the operation, in ascending Order, and the
' reply's wrapper is read back into the response's return field. The classes hold no logic and
' share no state: the full constructors only copy arguments into fields, and the empty
' constructors let the serializer create instances before filling them.
Option Strict Off
Option Explicit On


Namespace com.sf.ws.Utilerias
    
    ''' <summary>
    ''' Request body for the agregarContratoTipo operation. With IsWrapped true, the five fields are
    ''' written as children of an agregarContratoTipo element in the service namespace, sorted by
    ''' Order 0 to 4. The wrapper name and namespace must match what the service expects, or the
    ''' body will not be recognized as this operation.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarContratoTipo", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarContratoTipoRequest
        
        ''' <summary>
        ''' Order 0 makes the user name the first child of the wrapper. IsNullable true means a
        ''' Nothing value is still written, as an empty element marked xsi:nil, instead of being
        ''' left out, so every request sends the same set of elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        ''' <summary>
        ''' The password goes at position 1 as ordinary element text, in the same nullable form as
        ''' the user name. No field in this class transforms it before sending.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        ''' <summary>
        ''' The issuer identifier is sent at position 2. It is a plain nullable string, and its
        ''' format is not checked here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public rfcEmisor As String
        
        ''' <summary>
        ''' folios is a Long with no XmlElement attribute, so it has no nil form and is always
        ''' written. A request built with the empty constructor that never sets it sends 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3)>  _
        Public folios As Long
        
        ''' <summary>
        ''' tipoContrato is an Integer with the same rule as folios: it is always sent, and it
        ''' defaults to 0 when the empty constructor is used and the field is left unset.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4)>  _
        Public tipoContrato As Integer
        
        ''' <summary>
        ''' The parameterless constructor lets the serializer create the object and then assign
        ''' fields from the message. A caller who uses it must set each field, or the strings go out
        ''' as nil and the numbers as 0.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies each argument into the field of the same name, with no validation. For example,
        ''' New(u, p, r, 10, 2) sends folios 10 at position 3 and tipoContrato 2 at position 4, and
        ''' a Nothing string becomes a nil element.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal folios As Long, ByVal tipoContrato As Integer)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.rfcEmisor = rfcEmisor
            Me.folios = folios
            Me.tipoContrato = tipoContrato
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for agregarContratoTipo. The agregarContratoTipoResponse wrapper is unwrapped and its
    ''' one child becomes the return field, whose element name comes from the bracket-escaped field
    ''' name.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarContratoTipoResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarContratoTipoResponse
        
        ''' <summary>
        ''' Holds the Response object from the reply. Because IsNullable is true, a nil element
        ''' arrives as Nothing, so check for it before reading members. The agregarEmisor,
        ''' agregarEmisorBase64 and registraFirmaManifiesto replies return this same type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As Response
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Lets a caller or a test build a reply directly. The constructor only stores the
        ''' reference it is given.
        ''' </summary>
        Public Sub New(ByVal [return] As Response)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for generarPDF: credentials, a uuid string, a list of CampoPersonalizado items and a
    ''' Boolean, sent at Order 0 to 4 inside a generarPDF wrapper. Its reply type,
    ''' generarPDFResponse, also holds a ResponsePDF, like obtenerPDFResponse.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="generarPDF", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class generarPDFRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        ''' <summary>
        ''' The uuid is an ordinary nullable string at position 2. This class does not check its
        ''' shape, so an empty or malformed value is sent unchanged.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public uuid As String
        
        ''' <summary>
        ''' Naming the element camposPersonalizados on an array makes each item a separate sibling
        ''' element directly under the wrapper, with no enclosing list element. For example, an
        ''' array of three items yields three consecutive camposPersonalizados elements at position
        ''' 3.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute("camposPersonalizados", IsNullable:=true)>  _
        Public camposPersonalizados() As CampoPersonalizado
        
        ''' <summary>
        ''' This Boolean has no nil form, so it is always written. It is False when the empty
        ''' constructor is used and the field is never set.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4)>  _
        Public usarDisenoPersonalizado As Boolean
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the array reference rather than a copy. Changes a caller makes to the same array
        ''' before the message is serialized will show up in what is sent.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal camposPersonalizados() As CampoPersonalizado, ByVal usarDisenoPersonalizado As Boolean)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.uuid = uuid
            Me.camposPersonalizados = camposPersonalizados
            Me.usarDisenoPersonalizado = usarDisenoPersonalizado
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for generarPDF. Its single return field is filled from the generarPDFResponse wrapper.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="generarPDFResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class generarPDFResponse
        
        ''' <summary>
        ''' Holds the ResponsePDF from the reply, or Nothing when the element is nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponsePDF
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As ResponsePDF)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for obtenerPDF. It has the same first four members as generarPDFRequest, in the same
    ''' order, but its fifth member, at Order 4, is the Long idDiseno instead of a Boolean.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="obtenerPDF", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class obtenerPDFRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public uuid As String
        
        ''' <summary>
        ''' Same repeated-element layout as in generarPDFRequest: each array item becomes its own
        ''' camposPersonalizados element at position 3.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute("camposPersonalizados", IsNullable:=true)>  _
        Public camposPersonalizados() As CampoPersonalizado
        
        ''' <summary>
        ''' idDiseno is a Long and is always written. It goes out as 0 if the empty constructor is
        ''' used and the field is not assigned.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4)>  _
        Public idDiseno As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies the five arguments in order. The array is stored by reference, as in the other
        ''' request constructors.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal camposPersonalizados() As CampoPersonalizado, ByVal idDiseno As Long)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.uuid = uuid
            Me.camposPersonalizados = camposPersonalizados
            Me.idDiseno = idDiseno
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for obtenerPDF. Its return field has the same ResponsePDF type as generarPDFResponse,
    ''' so both operations can be handled the same way on the receiving side.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="obtenerPDFResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class obtenerPDFResponse
        
        ''' <summary>
        ''' Holds the ResponsePDF from the reply. IsNullable true means it can be Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponsePDF
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As ResponsePDF)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for getEstatusCFDIBase64: credentials plus one document string, in the
    ''' getEstatusCFDIBase64 wrapper at Order 0 to 2.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getEstatusCFDIBase64", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getEstatusCFDIBase64Request
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        ''' <summary>
        ''' cfdiBase64 is a String with no DataType, so it is sent exactly as given, as element
        ''' text. Whatever encoding the caller applied is the only encoding the service receives,
        ''' and this class neither checks nor changes it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public cfdiBase64 As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns the three strings in parameter order. Passing Nothing for any of them produces a
        ''' nil element, not an error.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal cfdiBase64 As String)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.cfdiBase64 = cfdiBase64
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for getEstatusCFDIBase64. It is the only response in this namespace whose return is a
    ''' CFDIResultadoCertificacion.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getEstatusCFDIBase64Response", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getEstatusCFDIBase64Response
        
        ''' <summary>
        ''' Holds the CFDIResultadoCertificacion from the reply, or Nothing when the element is nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As CFDIResultadoCertificacion
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As CFDIResultadoCertificacion)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for agregarEmisor: credentials, identifier, two names, a binary manifiesto and its
    ''' extension, sent at Order 0 to 6. agregarEmisorBase64Request carries the same data, except
    ''' that the manifest is supplied as text.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarEmisor", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarEmisorRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public rfc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public razonSocial As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public nombreComercial As String
        
        ''' <summary>
        ''' DataType base64Binary makes the serializer turn these bytes into base64 text on the wire
        ''' and back into bytes when reading. For example, the bytes 1, 2, 3 are written as AQID, so
        ''' callers pass raw bytes here, not encoded text.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public manifiesto() As Byte
        
        ''' <summary>
        ''' The extension string is sent next to the manifest bytes at position 6. Nothing here
        ''' checks that it matches the content of the bytes.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public extensionManifiesto As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the byte array reference, not a copy. If the caller changes the same array before
        ''' sending, the changed bytes are what get encoded.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfc As String, ByVal razonSocial As String, ByVal nombreComercial As String, ByVal manifiesto() As Byte, ByVal extensionManifiesto As String)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.rfc = rfc
            Me.razonSocial = razonSocial
            Me.nombreComercial = nombreComercial
            Me.manifiesto = manifiesto
            Me.extensionManifiesto = extensionManifiesto
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for agregarEmisor. It uses the shared Response type.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarEmisorResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarEmisorResponse
        
        ''' <summary>
        ''' Holds the Response from the reply, or Nothing when the element is nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As Response
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As Response)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for getFecha. IsWrapped is false and there are no members, so the message body is
    ''' empty. The wrapper and namespace settings of the other requests do not apply here.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class getFechaRequest
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for getFecha. Its return field is read from a getFechaResponse wrapper, even though
    ''' the matching request is unwrapped.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFechaResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getFechaResponse
        
        ''' <summary>
        ''' A nullable Date combined with IsNullable true lets a nil element map to Nothing instead
        ''' of a default date. Check HasValue before reading Value, or an empty reply will throw.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As System.Nullable(Of Date)
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Accepts a Nullable(Of Date), so both a date and Nothing can be stored.
        ''' </summary>
        Public Sub New(ByVal [return] As System.Nullable(Of Date))
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for agregarEmisorBase64. It has the same fields and order as agregarEmisorRequest,
    ''' except that the manifest at position 5 is a String rather than a byte array.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarEmisorBase64", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarEmisorBase64Request
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public rfc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public razonSocial As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public nombreComercial As String
        
        ''' <summary>
        ''' manifiestoBase64 is a plain String with no DataType, so the serializer does no base64
        ''' conversion. The caller must supply already encoded text, unlike the manifiesto byte
        ''' field of agregarEmisorRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public manifiestoBase64 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public extensionManifiesto As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies the seven strings in order. None is checked, so the service sees exactly what was
        ''' passed.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfc As String, ByVal razonSocial As String, ByVal nombreComercial As String, ByVal manifiestoBase64 As String, ByVal extensionManifiesto As String)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.rfc = rfc
            Me.razonSocial = razonSocial
            Me.nombreComercial = nombreComercial
            Me.manifiestoBase64 = manifiestoBase64
            Me.extensionManifiesto = extensionManifiesto
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for agregarEmisorBase64. It uses the shared Response type.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarEmisorBase64Response", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarEmisorBase64Response
        
        ''' <summary>
        ''' Holds the Response from the reply, or Nothing when the element is nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As Response
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As Response)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for getFoliosImplementacion: credentials plus a contract type, with no issuer
    ''' identifier, in a getFoliosImplementacion wrapper.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFoliosImplementacion", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getFoliosImplementacionRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        ''' <summary>
        ''' tipoContrato is an Integer with no nil form. It is always sent and defaults to 0, as in
        ''' agregarContratoTipoRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2)>  _
        Public tipoContrato As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal tipoContrato As Integer)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.tipoContrato = tipoContrato
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for getFoliosImplementacion. Its return field is a ResponseTimbres, the only use of
    ''' that type in this namespace.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFoliosImplementacionResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getFoliosImplementacionResponse
        
        ''' <summary>
        ''' Holds the ResponseTimbres from the reply, or Nothing when the element is nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseTimbres
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As ResponseTimbres)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for generarManifiesto. Instead of flat issuer fields, it passes one Emisor object,
    ''' which is serialized as a nested element at position 2 with its own child elements.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="generarManifiesto", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class generarManifiestoRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        ''' <summary>
        ''' Holds the Emisor object. IsNullable true means a Nothing value is sent as a nil element
        ''' rather than an empty object.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public emisor As Emisor
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the Emisor reference as given. Later changes to that object before sending are
        ''' reflected in the message.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal emisor As Emisor)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.emisor = emisor
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for generarManifiesto. Its return field is a ResponseManifiesto.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="generarManifiestoResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class generarManifiestoResponse
        
        ''' <summary>
        ''' Holds the ResponseManifiesto from the reply, or Nothing when the element is nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseManifiesto
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As ResponseManifiesto)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for registraFirmaManifiesto: credentials, an identifier and two binary members, at
    ''' Order 0 to 4.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="registraFirmaManifiesto", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class registraFirmaManifiestoRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public rfc As String
        
        ''' <summary>
        ''' certificadoFIEL is written as base64 text by the serializer because of DataType
        ''' base64Binary. Pass the raw certificate bytes, not encoded text.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public certificadoFIEL() As Byte
        
        ''' <summary>
        ''' firma uses the same base64Binary handling as certificadoFIEL and follows it at position
        ''' 4, so the two byte arrays keep a fixed order on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public firma() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores both byte arrays by reference. Neither is copied or checked for length, so an
        ''' empty array is sent as an empty element.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfc As String, ByVal certificadoFIEL() As Byte, ByVal firma() As Byte)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.rfc = rfc
            Me.certificadoFIEL = certificadoFIEL
            Me.firma = firma
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for registraFirmaManifiesto. It uses the shared Response type.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="registraFirmaManifiestoResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class registraFirmaManifiestoResponse
        
        ''' <summary>
        ''' Holds the Response from the reply, or Nothing when the element is nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As Response
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As Response)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for getFechaCorte. It carries only the two credential strings, at Order 0 and 1.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFechaCorte", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getFechaCorteRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal usuario As String, ByVal password As String)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for getFechaCorte. Unlike getFechaResponse, its return is a ResponseFecha object
    ''' rather than a nullable Date.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFechaCorteResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getFechaCorteResponse
        
        ''' <summary>
        ''' Holds the ResponseFecha from the reply, or Nothing when the element is nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseFecha
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As ResponseFecha)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for ping. It has a single string member and no credentials, wrapped in a ping
    ''' element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ping", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class pingRequest
        
        ''' <summary>
        ''' A nullable string at position 0, and the only body member of this request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public q As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal q As String)
            MyBase.New
            Me.q = q
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for ping. Its return is a plain String, not an object.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pingResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class pingResponse
        
        ''' <summary>
        ''' A nil element arrives as Nothing, and an empty element as an empty string, so callers
        ''' should handle both.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for consultaAcuseRecepcion: credentials and a uuid at Order 0 to 2, the same first
    ''' three members as generarPDFRequest.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="consultaAcuseRecepcion", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class consultaAcuseRecepcionRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        ''' <summary>
        ''' The uuid is sent at position 2 as an ordinary nullable string, with no format check
        ''' here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public uuid As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns the three strings in parameter order. Nothing values become nil elements.
        ''' </summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal uuid As String)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.uuid = uuid
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for consultaAcuseRecepcion. Its return field is an AcuseRecepcion.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="consultaAcuseRecepcionResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class consultaAcuseRecepcionResponse
        
        ''' <summary>
        ''' Holds the AcuseRecepcion from the reply, or Nothing when the element is nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As AcuseRecepcion
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As AcuseRecepcion)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
End Namespace
