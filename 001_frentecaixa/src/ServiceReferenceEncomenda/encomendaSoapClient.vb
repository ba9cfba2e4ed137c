' Defines encomendaSoapClient, a WCF client over the encomendaSoap contract. Each of its
' operations passes its arguments unchanged, in the same order, to MyBase.Channel and returns the
' channel's result. Its constructors match those of ClientBase and take the endpoint from
' configuration, from a configured name plus an address, or from a binding and address given in
' code.
Namespace ServiceReferenceEncomenda
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class encomendaSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceEncomenda.encomendaSoap)
        Implements frente_caixa.ServiceReferenceEncomenda.encomendaSoap
        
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
        ''' The organisation id is a String in this call, in adicionaItensPagoEncomendaPosPaga and
        ''' in confirmaRetiradaIntes, but an Integer in the last two operations, so callers convert
        ''' it as each call needs. This call and adicionaItensPagoEncomendaPosPaga return Object,
        ''' which leaves the caller to check the runtime type.
        ''' </summary>
        Public Function listaItensEncomenda(ByVal pIdOrganizacao As String, ByVal pIdEncomenda As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As Object Implements frente_caixa.ServiceReferenceEncomenda.encomendaSoap.listaItensEncomenda
            Return MyBase.Channel.listaItensEncomenda(pIdOrganizacao, pIdEncomenda, usuarioWS, senhaWS)
        End Function
        
        ''' <summary>
        ''' strItens is sent as the caller's text without parsing or checking here.
        ''' </summary>
        Public Function adicionaItensPagoEncomendaPosPaga(ByVal pIdOrganizacao As String, ByVal strItens As String, ByVal usuarioWS As String, ByVal senhaWS As String) As Object Implements frente_caixa.ServiceReferenceEncomenda.encomendaSoap.adicionaItensPagoEncomendaPosPaga
            Return MyBase.Channel.adicionaItensPagoEncomendaPosPaga(pIdOrganizacao, strItens, usuarioWS, senhaWS)
        End Function
        
        ''' <summary>
        ''' idFilial comes last, after the credentials, and idOperadoCx sits between strItens and
        ''' usuarioWS. Because arguments reach the channel by position, a caller must keep exactly
        ''' this order.
        ''' </summary>
        Public Function confirmaRetiradaIntes(ByVal pIdOrganizacao As String, ByVal strItens As String, ByVal idOperadoCx As Integer, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal idFilial As Integer) As String Implements frente_caixa.ServiceReferenceEncomenda.encomendaSoap.confirmaRetiradaIntes
            Return MyBase.Channel.confirmaRetiradaIntes(pIdOrganizacao, strItens, idOperadoCx, usuarioWS, senhaWS, idFilial)
        End Function
        
        Public Function imprimiSegundaViaEncomenda(ByVal idOrganizacao As Integer, ByVal idEncomenda As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As String Implements frente_caixa.ServiceReferenceEncomenda.encomendaSoap.imprimiSegundaViaEncomenda
            Return MyBase.Channel.imprimiSegundaViaEncomenda(idOrganizacao, idEncomenda, usuarioWS, senhaWS)
        End Function
        
        Public Function listaHistoricoEntregasEncomenda(ByVal idOrganizacao As Integer, ByVal idEncomenda As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As String Implements frente_caixa.ServiceReferenceEncomenda.encomendaSoap.listaHistoricoEntregasEncomenda
            Return MyBase.Channel.listaHistoricoEntregasEncomenda(idOrganizacao, idEncomenda, usuarioWS, senhaWS)
        End Function
    End Class
    
End Namespace
