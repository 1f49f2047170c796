Namespace com.sf.ws.Utilerias
    
    ''' <summary>
    ''' Request message for eliminaContratosEmisor. With IsWrapped true, the three body members are
    ''' written inside one element named by WrapperName in WrapperNamespace. The service operation
    ''' is matched on that exact name and namespace, so changing either string stops the call from
    ''' matching. DebuggerStepThrough makes the debugger step over these members instead of into
    ''' them. Regenerating the service reference replaces this whole file, so hand edits here do not
    ''' last.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="eliminaContratosEmisor", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class eliminaContratosEmisorRequest
        
        '''<summary>
        '''La posición del elemento usuario en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<summary>
        '''La posición del elemento password en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<summary>
        '''La posición del elemento parametros en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public parametros As ParametrosEliminarContrato
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="eliminaContratosEmisorRequest"/>.
        '''</summary>
        Public Sub New()
            ' The parameterless constructor lets the serializer create an empty instance and set
            ' the public fields afterwards.
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="eliminaContratosEmisorRequest"/>.
        '''</summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal parametros As ParametrosEliminarContrato)
            ' Body elements appear in the sequence of their Order values: usuario (0), password
            ' (1), parametros (2). The order of these assignments does not affect the wire format,
            ' but changing an Order value changes the element sequence.
            MyBase.New
            ' Every request in this file sends usuario and password as its first two body
            ' elements. Because IsNullable is true, a Nothing value is sent as an element marked
            ' xsi:nil rather than being left out.
            Me.usuario = usuario
            Me.password = password
            ' No check is made here, so a parametros of Nothing goes out as a nil element.
            Me.parametros = parametros
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply wrapper for eliminaContratosEmisor. The incoming body must hold an
    ''' eliminaContratosEmisorResponse element in the same namespace, or the reply is not mapped to
    ''' this class.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="eliminaContratosEmisorResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class eliminaContratosEmisorResponse
        
        '''<summary>
        '''La posición del elemento return en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseContratosEmisores
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="eliminaContratosEmisorResponse"/>.
        '''</summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="eliminaContratosEmisorResponse"/>.
        '''</summary>
        Public Sub New(ByVal [return] As ResponseContratosEmisores)
            MyBase.New
            ' return is a VB keyword, so the field name is bracketed, while the element name on
            ' the wire stays plain "return". A nil or absent return element leaves this field
            ' Nothing, so it must be checked before its members are read.
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' getTimbresImplementacion takes only the account login, so its body holds just usuario and
    ''' password at Order 0 and 1.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getTimbresImplementacion", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getTimbresImplementacionRequest
        
        '''<summary>
        '''La posición del elemento usuario en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<summary>
        '''La posición del elemento password en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="getTimbresImplementacionRequest"/>.
        '''</summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="getTimbresImplementacionRequest"/>.
        '''</summary>
        Public Sub New(ByVal usuario As String, ByVal password As String)
            MyBase.New
            Me.usuario = usuario
            ' Nothing here trims or checks the values. An empty string is sent as an empty
            ' element, which differs from Nothing, which is sent as nil.
            Me.password = password
        End Sub
    End Class
    
    ''' <summary>
    ''' The same ResponseTimbres type is also returned by getFoliosEmisor, so a change to that type
    ''' affects both replies.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getTimbresImplementacionResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getTimbresImplementacionResponse
        
        '''<summary>
        '''La posición del elemento return en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseTimbres
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="getTimbresImplementacionResponse"/>.
        '''</summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="getTimbresImplementacionResponse"/>.
        '''</summary>
        Public Sub New(ByVal [return] As ResponseTimbres)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' getEstatusCFDI sends the invoice content itself, not its uuid, as the third body element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getEstatusCFDI", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getEstatusCFDIRequest
        
        '''<summary>
        '''La posición del elemento usuario en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<summary>
        '''La posición del elemento password en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<summary>
        '''La posición del elemento cfdi en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public cfdi() As Byte
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="getEstatusCFDIRequest"/>.
        '''</summary>
        Public Sub New()
            ' Without arguments, cfdi stays Nothing and goes out as a nil element.
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="getEstatusCFDIRequest"/>.
        '''</summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal cfdi() As Byte)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            ' cfdi is declared base64Binary, so its bytes are base64-encoded into element text and
            ' the payload grows by about a third: 3,000 bytes become 4,000 characters. The array
            ' is held by reference, so changing its contents after this assignment and before the
            ' call changes what is sent.
            Me.cfdi = cfdi
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply wrapper for getEstatusCFDI, carrying a CFDIResultadoCertificacion that is Nothing when
    ''' the reply's return element is nil or absent.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getEstatusCFDIResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getEstatusCFDIResponse
        
        '''<summary>
        '''La posición del elemento return en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As CFDIResultadoCertificacion
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="getEstatusCFDIResponse"/>.
        '''</summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="getEstatusCFDIResponse"/>.
        '''</summary>
        Public Sub New(ByVal [return] As CFDIResultadoCertificacion)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' enviar has nine body members at Order 0 to 8. The Order value, not the position of the field
    ''' in the class, decides the element sequence.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="enviar", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class enviarRequest
        
        '''<summary>
        '''La posición del elemento usuario en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<summary>
        '''La posición del elemento password en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<summary>
        '''La posición del elemento uuid en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public uuid As String
        
        '''<summary>
        '''La posición del elemento enviarPDF en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3)>  _
        Public enviarPDF As Boolean
        
        '''<summary>
        '''La posición del elemento asunto en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public asunto As String
        
        '''<summary>
        '''La posición del elemento cuerpo en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public cuerpo As String
        
        '''<summary>
        '''La posición del elemento email en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public email As String
        
        '''<summary>
        '''La posición del elemento camposPersonalizados en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=7),  _
         System.Xml.Serialization.XmlElementAttribute("camposPersonalizados", IsNullable:=true)>  _
        Public camposPersonalizados() As CampoPersonalizado
        
        '''<summary>
        '''La posición del elemento usarDisenoPersonalizado en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=8)>  _
        Public usarDisenoPersonalizado As Boolean
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="enviarRequest"/>.
        '''</summary>
        Public Sub New()
            ' Without arguments, both Boolean fields are False, and the strings and the array are
            ' Nothing.
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="enviarRequest"/>.
        '''</summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal uuid As String, ByVal enviarPDF As Boolean, ByVal asunto As String, ByVal cuerpo As String, ByVal email As String, ByVal camposPersonalizados() As CampoPersonalizado, ByVal usarDisenoPersonalizado As Boolean)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.uuid = uuid
            ' enviarPDF and usarDisenoPersonalizado are Boolean value types with no IsNullable, so
            ' they are always written; leaving one unset sends False.
            Me.enviarPDF = enviarPDF
            Me.asunto = asunto
            Me.cuerpo = cuerpo
            Me.email = email
            ' Each CampoPersonalizado item becomes its own camposPersonalizados element directly
            ' inside the wrapper, with no enclosing list element. An empty array writes no such
            ' elements.
            Me.camposPersonalizados = camposPersonalizados
            Me.usarDisenoPersonalizado = usarDisenoPersonalizado
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply wrapper for enviar, carrying a ResponseEnvio.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="enviarResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class enviarResponse
        
        '''<summary>
        '''La posición del elemento return en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseEnvio
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="enviarResponse"/>.
        '''</summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="enviarResponse"/>.
        '''</summary>
        Public Sub New(ByVal [return] As ResponseEnvio)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' agregarUsuario carries two sets of credentials. usuario and password at Order 0 and 1 are
    ''' the calling account's login, while emailUsuario and passwordUsuario at Order 3 and 4 belong
    ''' to the user being added. Swapping them sends the wrong pair in each position.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarUsuario", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarUsuarioRequest
        
        '''<summary>
        '''La posición del elemento usuario en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<summary>
        '''La posición del elemento password en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<summary>
        '''La posición del elemento rfcEmisor en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public rfcEmisor As String
        
        '''<summary>
        '''La posición del elemento emailUsuario en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public emailUsuario As String
        
        '''<summary>
        '''La posición del elemento passwordUsuario en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public passwordUsuario As String
        
        '''<summary>
        '''La posición del elemento admin en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=5)>  _
        Public admin As Boolean
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="agregarUsuarioRequest"/>.
        '''</summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="agregarUsuarioRequest"/>.
        '''</summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal emailUsuario As String, ByVal passwordUsuario As String, ByVal admin As Boolean)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.rfcEmisor = rfcEmisor
            Me.emailUsuario = emailUsuario
            Me.passwordUsuario = passwordUsuario
            ' admin is a Boolean with no IsNullable, so it is always sent; the parameterless
            ' constructor leaves it False.
            Me.admin = admin
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply wrapper for agregarUsuario. It uses the general Response type, which
    ''' agregarEmisorFirmaFiel also returns.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarUsuarioResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarUsuarioResponse
        
        '''<summary>
        '''La posición del elemento return en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As Response
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="agregarUsuarioResponse"/>.
        '''</summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="agregarUsuarioResponse"/>.
        '''</summary>
        Public Sub New(ByVal [return] As Response)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' getFoliosEmisor adds rfcEmisor and tipoContrato after the login pair, at Order 2 and 3.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFoliosEmisor", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getFoliosEmisorRequest
        
        '''<summary>
        '''La posición del elemento usuario en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<summary>
        '''La posición del elemento password en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<summary>
        '''La posición del elemento rfcEmisor en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public rfcEmisor As String
        
        '''<summary>
        '''La posición del elemento tipoContrato en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=3)>  _
        Public tipoContrato As Integer
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="getFoliosEmisorRequest"/>.
        '''</summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="getFoliosEmisorRequest"/>.
        '''</summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal rfcEmisor As String, ByVal tipoContrato As Integer)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            Me.rfcEmisor = rfcEmisor
            ' tipoContrato is an Integer value type with no IsNullable, so it is always sent; if
            ' left unset it goes out as 0.
            Me.tipoContrato = tipoContrato
        End Sub
    End Class
    
    ''' <summary>
    ''' This reply reuses ResponseTimbres, the same type as getTimbresImplementacionResponse, under
    ''' its own wrapper name.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getFoliosEmisorResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class getFoliosEmisorResponse
        
        '''<summary>
        '''La posición del elemento return en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As ResponseTimbres
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="getFoliosEmisorResponse"/>.
        '''</summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="getFoliosEmisorResponse"/>.
        '''</summary>
        Public Sub New(ByVal [return] As ResponseTimbres)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' agregarEmisorFirmaFiel carries the issuer as one Emisor object at Order 2, after the login
    ''' pair.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarEmisorFirmaFiel", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarEmisorFirmaFielRequest
        
        '''<summary>
        '''La posición del elemento usuario en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public usuario As String
        
        '''<summary>
        '''La posición del elemento password en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public password As String
        
        '''<summary>
        '''La posición del elemento emisor en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public emisor As Emisor
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="agregarEmisorFirmaFielRequest"/>.
        '''</summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="agregarEmisorFirmaFielRequest"/>.
        '''</summary>
        Public Sub New(ByVal usuario As String, ByVal password As String, ByVal emisor As Emisor)
            MyBase.New
            Me.usuario = usuario
            Me.password = password
            ' No check is made here, so an emisor of Nothing is sent as a nil element.
            Me.emisor = emisor
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply wrapper for agregarEmisorFirmaFiel, using the general Response type.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="agregarEmisorFirmaFielResponse", WrapperNamespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", IsWrapped:=true)>  _
    Public Class agregarEmisorFirmaFielResponse
        
        '''<summary>
        '''La posición del elemento return en el mensaje SOAP.
        '''</summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://utilerias.timbrado.ws.cfdi.solucionfactible.com", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public [return] As Response
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="agregarEmisorFirmaFielResponse"/>.
        '''</summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''Inicializa una nueva instancia de la clase <see cref="agregarEmisorFirmaFielResponse"/>.
        '''</summary>
        Public Sub New(ByVal [return] As Response)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
End Namespace
