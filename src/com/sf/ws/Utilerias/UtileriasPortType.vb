' Declares the WCF client contract for a remote SOAP service, with one operation per remote call,
' each taking a single request object and returning a single response object. A proxy built from
' this interface serializes the request with XmlSerializer and puts the operation's urn value in
' the SOAP Action header. It then deserializes the reply into the matching response class. No
' state is shared between operations and the interface enforces no call order, so any sequencing
' is the caller's job. Option Strict Off permits implicit narrowing conversions and late binding
' in this source.
Option Strict Off
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.Xml.Serialization


Namespace com.sf.ws.Utilerias
    
    ''' <summary>
    ''' The Namespace value is the XML namespace used for the contract's messages and has to agree
    ''' with the service. ConfigurationName is the exact string an endpoint's contract attribute in
    ''' the application configuration must carry, so changing either side alone leaves that endpoint
    ''' unresolved.
    ''' </summary>
    <System.ServiceModel.ServiceContractAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", ConfigurationName:="com.sf.ws.Utilerias.UtileriasPortType"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Interface UtileriasPortType
        
        ''' <summary>
        ''' Every operation follows this pattern: the outgoing SOAP header carries Action
        ''' "urn:getTimbres", which the service dispatches on, and "urn:getTimbresResponse" is the
        ''' action expected on the reply. XmlSerializerFormat makes XmlSerializer, not
        ''' DataContractSerializer, handle the message classes, so their XML serialization
        ''' attributes decide the wire shape. Editing either string breaks the match with the
        ''' server.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:getTimbres", ReplyAction:="urn:getTimbresResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function getTimbres(ByVal request As LorvaTo.com.sf.ws.Utilerias.getTimbresRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.getTimbresResponse
        
        ''' <summary>
        ''' The attribute order differs from the previous operation but has no effect, because both
        ''' attributes are applied the same way in either order.
        ''' </summary>
        <System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.OperationContractAttribute(Action:="urn:buscar", ReplyAction:="urn:buscarResponse")>  _
        Function buscar(ByVal request As LorvaTo.com.sf.ws.Utilerias.buscarRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.buscarResponse
        
        ''' <summary>
        ''' The request argument is the whole message. Sending an extra value therefore means
        ''' changing agregarContratoRequest rather than this signature, because the service receives
        ''' only what that class serializes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:agregarContrato", ReplyAction:="urn:agregarContratoResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function agregarContrato(ByVal request As LorvaTo.com.sf.ws.Utilerias.agregarContratoRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.agregarContratoResponse
        
        <System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.OperationContractAttribute(Action:="urn:agregarContratoTipo", ReplyAction:="urn:agregarContratoTipoResponse")>  _
        Function agregarContratoTipo(ByVal request As LorvaTo.com.sf.ws.Utilerias.agregarContratoTipoRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.agregarContratoTipoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:generarPDF", ReplyAction:="urn:generarPDFResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function generarPDF(ByVal request As LorvaTo.com.sf.ws.Utilerias.generarPDFRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.generarPDFResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:obtenerPDF", ReplyAction:="urn:obtenerPDFResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function obtenerPDF(ByVal request As LorvaTo.com.sf.ws.Utilerias.obtenerPDFRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.obtenerPDFResponse
        
        ''' <summary>
        ''' getEstatusCFDIBase64 and getEstatusCFDI further down are separate operations with their
        ''' own actions and message classes, so a request or response object built for one cannot be
        ''' passed to or read from the other.
        ''' </summary>
        <System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.OperationContractAttribute(Action:="urn:getEstatusCFDIBase64", ReplyAction:="urn:getEstatusCFDIBase64Response")>  _
        Function getEstatusCFDIBase64(ByVal request As LorvaTo.com.sf.ws.Utilerias.getEstatusCFDIBase64Request) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.getEstatusCFDIBase64Response
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:agregarEmisor", ReplyAction:="urn:agregarEmisorResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function agregarEmisor(ByVal request As LorvaTo.com.sf.ws.Utilerias.agregarEmisorRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.agregarEmisorResponse
        
        ''' <summary>
        ''' Unlike every other operation here, getFecha's return type has no MessageParameter named
        ''' "return". Whatever naming that attribute applies to the other return values is absent
        ''' here, and copying this declaration as a template for a new operation would drop it.
        ''' </summary>
        <System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.OperationContractAttribute(Action:="urn:getFecha", ReplyAction:="urn:getFechaResponse")>  _
        Function getFecha(ByVal request As LorvaTo.com.sf.ws.Utilerias.getFechaRequest) As LorvaTo.com.sf.ws.Utilerias.getFechaResponse
        
        <System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.OperationContractAttribute(Action:="urn:agregarEmisorBase64", ReplyAction:="urn:agregarEmisorBase64Response")>  _
        Function agregarEmisorBase64(ByVal request As LorvaTo.com.sf.ws.Utilerias.agregarEmisorBase64Request) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.agregarEmisorBase64Response
        
        <System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.OperationContractAttribute(Action:="urn:getFoliosImplementacion", ReplyAction:="urn:getFoliosImplementacionResponse")>  _
        Function getFoliosImplementacion(ByVal request As LorvaTo.com.sf.ws.Utilerias.getFoliosImplementacionRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.getFoliosImplementacionResponse
        
        <System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.OperationContractAttribute(Action:="urn:generarManifiesto", ReplyAction:="urn:generarManifiestoResponse")>  _
        Function generarManifiesto(ByVal request As LorvaTo.com.sf.ws.Utilerias.generarManifiestoRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.generarManifiestoResponse
        
        ''' <summary>
        ''' None of these operations declares a FaultContract. A SOAP fault from the service
        ''' therefore reaches the caller as an untyped FaultException thrown from the proxy call,
        ''' and the fault detail has to be read from the exception.
        ''' </summary>
        <System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.OperationContractAttribute(Action:="urn:registraFirmaManifiesto", ReplyAction:="urn:registraFirmaManifiestoResponse")>  _
        Function registraFirmaManifiesto(ByVal request As LorvaTo.com.sf.ws.Utilerias.registraFirmaManifiestoRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.registraFirmaManifiestoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:getFechaCorte", ReplyAction:="urn:getFechaCorteResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function getFechaCorte(ByVal request As LorvaTo.com.sf.ws.Utilerias.getFechaCorteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.getFechaCorteResponse
        
        ''' <summary>
        ''' Every method here is synchronous. ping, like the rest, blocks the calling thread until
        ''' the reply arrives, or until the binding's send timeout raises an exception.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:ping", ReplyAction:="urn:pingResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function ping(ByVal request As LorvaTo.com.sf.ws.Utilerias.pingRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.pingResponse
        
        <System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.OperationContractAttribute(Action:="urn:consultaAcuseRecepcion", ReplyAction:="urn:consultaAcuseRecepcionResponse")>  _
        Function consultaAcuseRecepcion(ByVal request As LorvaTo.com.sf.ws.Utilerias.consultaAcuseRecepcionRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.consultaAcuseRecepcionResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:eliminaContratosEmisor", ReplyAction:="urn:eliminaContratosEmisorResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function eliminaContratosEmisor(ByVal request As LorvaTo.com.sf.ws.Utilerias.eliminaContratosEmisorRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.eliminaContratosEmisorResponse
        
        <System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.OperationContractAttribute(Action:="urn:getTimbresImplementacion", ReplyAction:="urn:getTimbresImplementacionResponse")>  _
        Function getTimbresImplementacion(ByVal request As LorvaTo.com.sf.ws.Utilerias.getTimbresImplementacionRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.getTimbresImplementacionResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:getEstatusCFDI", ReplyAction:="urn:getEstatusCFDIResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function getEstatusCFDI(ByVal request As LorvaTo.com.sf.ws.Utilerias.getEstatusCFDIRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.getEstatusCFDIResponse
        
        ''' <summary>
        ''' Each signature names its message types through the full LorvaTo.com.sf.ws.Utilerias
        ''' prefix. If those classes move to another namespace, every declaration here must be
        ''' updated to match.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="urn:enviar", ReplyAction:="urn:enviarResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function enviar(ByVal request As LorvaTo.com.sf.ws.Utilerias.enviarRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.enviarResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:agregarUsuario", ReplyAction:="urn:agregarUsuarioResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function agregarUsuario(ByVal request As LorvaTo.com.sf.ws.Utilerias.agregarUsuarioRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.agregarUsuarioResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="urn:getFoliosEmisor", ReplyAction:="urn:getFoliosEmisorResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function getFoliosEmisor(ByVal request As LorvaTo.com.sf.ws.Utilerias.getFoliosEmisorRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.getFoliosEmisorResponse
        
        ''' <summary>
        ''' A new operation needs an OperationContract whose Action string matches the service
        ''' exactly and XmlSerializerFormat like its neighbours. It also needs request and response
        ''' classes in the same namespace as the other message types.
        ''' </summary>
        <System.ServiceModel.XmlSerializerFormatAttribute(),  _
         System.ServiceModel.OperationContractAttribute(Action:="urn:agregarEmisorFirmaFiel", ReplyAction:="urn:agregarEmisorFirmaFielResponse")>  _
        Function agregarEmisorFirmaFiel(ByVal request As LorvaTo.com.sf.ws.Utilerias.agregarEmisorFirmaFielRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> LorvaTo.com.sf.ws.Utilerias.agregarEmisorFirmaFielResponse
    End Interface
End Namespace
