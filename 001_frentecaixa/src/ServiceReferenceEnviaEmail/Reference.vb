' Defines the request and response messages for the enviarEmailFcxCloud operation and the
' enviar_emailSoapClient that sends them. The caller supplies five values plus a jagged array of
' strings, either already packed in an enviarEmailFcxCloudRequest or loose. The loose overloads
' pack them into a request and send it through the interface member that wraps the channel. The
' synchronous path returns only the response's single String, while the asynchronous path returns
' the task for the whole response object.
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace ServiceReferenceEnviaEmail
    
    ''' <summary>
    ''' IsWrapped True places the six body members inside one wrapper element named by WrapperName,
    ''' in Order 0 to 5. EditorBrowsable Advanced keeps the type out of default IntelliSense lists.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="enviarEmailFcxCloud", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class enviarEmailFcxCloudRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public nomeDe As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public para() As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=2)>  _
        Public responderPara As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=3)>  _
        Public assunto As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=4)>  _
        Public textMsg As String
        
        ''' <summary>
        ''' When this message is serialized with XmlSerializer, the attribute without NestingLevel
        ''' names each outer item ArrayOfString, one element per inner array, and the NestingLevel 1
        ''' attribute applies to the strings inside it. For example, two inner arrays of two strings
        ''' each become two ArrayOfString elements, each holding two string elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=5),  _
         System.Xml.Serialization.XmlArrayItemAttribute("ArrayOfString"),  _
         System.Xml.Serialization.XmlArrayItemAttribute(NestingLevel:=1)>  _
        Public arquivos()() As String
        
        ''' <summary>
        ''' Leaves every member Nothing. The client overloads below create the request this way and
        ''' then set all six members.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The array arguments are stored by reference, so a caller that changes para or arquivos
        ''' after this call also changes what the request sends.
        ''' </summary>
        Public Sub New(ByVal nomeDe As String, ByVal para() As String, ByVal responderPara As String, ByVal assunto As String, ByVal textMsg As String, ByVal arquivos()() As String)
            MyBase.New
            Me.nomeDe = nomeDe
            Me.para = para
            Me.responderPara = responderPara
            Me.assunto = assunto
            Me.textMsg = textMsg
            Me.arquivos = arquivos
        End Sub
    End Class
    
    ''' <summary>
    ''' The response wraps a single String member, which the synchronous client overload unwraps and
    ''' returns.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="enviarEmailFcxCloudResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class enviarEmailFcxCloudResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public enviarEmailFcxCloudResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal enviarEmailFcxCloudResult As String)
            MyBase.New
            Me.enviarEmailFcxCloudResult = enviarEmailFcxCloudResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Each operation appears twice on this client: once taking the request object, which
    ''' implements the contract member and is hidden from default IntelliSense, and once taking the
    ''' six values directly.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class enviar_emailSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceEnviaEmail.enviar_emailSoap)
        Implements frente_caixa.ServiceReferenceEnviaEmail.enviar_emailSoap
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function enviarEmailFcxCloud(ByVal request As frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudRequest) As frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudResponse Implements frente_caixa.ServiceReferenceEnviaEmail.enviar_emailSoap.enviarEmailFcxCloud
            Return MyBase.Channel.enviarEmailFcxCloud(request)
        End Function
        
        ''' <summary>
        ''' Builds the request member by member, then calls through the enviar_emailSoap interface
        ''' cast, which reaches the request overload above and so MyBase.Channel. Only
        ''' enviarEmailFcxCloudResult is returned, so the caller never sees the response object, and
        ''' an exception from the channel passes straight through.
        ''' </summary>
        Public Function enviarEmailFcxCloud(ByVal nomeDe As String, ByVal para() As String, ByVal responderPara As String, ByVal assunto As String, ByVal textMsg As String, ByVal arquivos()() As String) As String
            Dim inValue As frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudRequest = New frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudRequest()
            inValue.nomeDe = nomeDe
            inValue.para = para
            inValue.responderPara = responderPara
            inValue.assunto = assunto
            inValue.textMsg = textMsg
            inValue.arquivos = arquivos
            Dim retVal As frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudResponse = CType(Me,frente_caixa.ServiceReferenceEnviaEmail.enviar_emailSoap).enviarEmailFcxCloud(inValue)
            Return retVal.enviarEmailFcxCloudResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function enviarEmailFcxCloudAsync(ByVal request As frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudRequest) As System.Threading.Tasks.Task(Of frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudResponse) Implements frente_caixa.ServiceReferenceEnviaEmail.enviar_emailSoap.enviarEmailFcxCloudAsync
            Return MyBase.Channel.enviarEmailFcxCloudAsync(request)
        End Function
        
        ''' <summary>
        ''' Unlike the synchronous overload, this returns the channel's Task for the whole response.
        ''' After awaiting it, the caller reads enviarEmailFcxCloudResult itself. The request is
        ''' built before the call, so the arrays are captured by reference at that point.
        ''' </summary>
        Public Function enviarEmailFcxCloudAsync(ByVal nomeDe As String, ByVal para() As String, ByVal responderPara As String, ByVal assunto As String, ByVal textMsg As String, ByVal arquivos()() As String) As System.Threading.Tasks.Task(Of frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudResponse)
            Dim inValue As frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudRequest = New frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudRequest()
            inValue.nomeDe = nomeDe
            inValue.para = para
            inValue.responderPara = responderPara
            inValue.assunto = assunto
            inValue.textMsg = textMsg
            inValue.arquivos = arquivos
            Return CType(Me,frente_caixa.ServiceReferenceEnviaEmail.enviar_emailSoap).enviarEmailFcxCloudAsync(inValue)
        End Function
    End Class
End Namespace
