' Proxy for the comanda_pre_vendaSoap contract, with two operations. listaComanda is keyed by the
' NumeroComanda string together with organization, branch and credential strings.
' confirmaBaixaComanda is keyed by an Integer idComanda plus payment details. Both pass their
' arguments straight to the ClientBase channel and return the reply unchanged, and exceptions are
' not caught.
Namespace ServiceReferenceComanda
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class comanda_pre_vendaSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceComanda.comanda_pre_vendaSoap)
        Implements frente_caixa.ServiceReferenceComanda.comanda_pre_vendaSoap
        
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
        ''' Every argument here, including the ids, is a String, while confirmaBaixaComanda takes
        ''' Integer ids. The reply comes back as an Object for the caller to cast.
        ''' </summary>
        Public Function listaComanda(ByVal IdOrganizacao As String, ByVal idFilial As String, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal NumeroComanda As String) As Object Implements frente_caixa.ServiceReferenceComanda.comanda_pre_vendaSoap.listaComanda
            Return MyBase.Channel.listaComanda(IdOrganizacao, idFilial, usuarioWS, senhaWS, NumeroComanda)
        End Function
        
        ''' <summary>
        ''' dataPagamento is a String that the caller formats. pCupom, pIdOperadorPagamento and
        ''' pNumeroCaixaPagamento are Integers forwarded as given.
        ''' </summary>
        Public Function confirmaBaixaComanda(ByVal idComanda As Integer, ByVal dataPagamento As String, ByVal pStatusPagamentoEncomenda As String, ByVal pCupom As Integer, ByVal pTipoCupom As String, ByVal pIdOperadorPagamento As Integer, ByVal pNumeroCaixaPagamento As Integer) As String Implements frente_caixa.ServiceReferenceComanda.comanda_pre_vendaSoap.confirmaBaixaComanda
            Return MyBase.Channel.confirmaBaixaComanda(idComanda, dataPagamento, pStatusPagamentoEncomenda, pCupom, pTipoCupom, pIdOperadorPagamento, pNumeroCaixaPagamento)
        End Function
    End Class
End Namespace
