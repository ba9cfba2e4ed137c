' Proxy for the cepSoap contract. A constructor picks the endpoint through WCF ClientBase, then
' consultaCEP forwards the organization id and the cep string over the channel and returns the
' reply text unchanged.
Namespace ServiceReferenceCEP
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class cepSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceCEP.cepSoap)
        Implements frente_caixa.ServiceReferenceCEP.cepSoap
        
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
        
        ''' <summary>
        ''' The cep string is not validated or reformatted; it goes out exactly as given. Channel
        ''' failures surface to the caller as exceptions.
        ''' </summary>
        Public Function consultaCEP(ByVal idOrganizacao As Integer, ByVal cep As String) As String Implements frente_caixa.ServiceReferenceCEP.cepSoap.consultaCEP
            Return MyBase.Channel.consultaCEP(idOrganizacao, cep)
        End Function
    End Class
End Namespace
