' Declares the WCF client contract for sending e-mail. It offers one operation in two forms that
' share the same SOAP action: a blocking call and a Task-returning call that can be awaited. Both
' take a single request object and return a single response object instead of separate parameters.
Option Strict On
Option Explicit On


Namespace ServiceReferenceEnviaEmail
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceEnviaEmail.enviar_emailSoap")>  _
    Public Interface enviar_emailSoap
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/enviarEmailFcxCloud", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function enviarEmailFcxCloud(ByVal request As frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudRequest) As frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/enviarEmailFcxCloud", ReplyAction:="*")>  _
        Function enviarEmailFcxCloudAsync(ByVal request As frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudRequest) As System.Threading.Tasks.Task(Of frente_caixa.ServiceReferenceEnviaEmail.enviarEmailFcxCloudResponse)
        
    End Interface
    
End Namespace
