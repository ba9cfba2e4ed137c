' Proxy for the cfeSoap contract, with four operations keyed by organization id and, except for
' cancellation, branch id as well. Constructors only choose which configured or explicit endpoint
' the ClientBase channel targets. Each method forwards its arguments, in the contract's order, and
' returns the reply untouched. The reply is a String, except enviaSATContadores, which returns
' Object. No errors are caught, so faults and timeouts reach the caller.
Namespace ServiceReferenceCFe
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class cfeSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceCFe.cfeSoap)
        Implements frente_caixa.ServiceReferenceCFe.cfeSoap
        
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
        ''' dataDe and dataAte are Strings, so the caller decides their format and the proxy never
        ''' checks it.
        ''' </summary>
        Public Function listaCFeSatFiscal(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal dataDe As String, ByVal dataAte As String) As String Implements frente_caixa.ServiceReferenceCFe.cfeSoap.listaCFeSatFiscal
            Return MyBase.Channel.listaCFeSatFiscal(idOrganizacao, idFilial, dataDe, dataAte)
        End Function
        
        ''' <summary>
        ''' All seventeen arguments are forwarded in the order the contract declares them. Many
        ''' neighbouring parameters share a type, String or Integer, so swapping two at a call site
        ''' still compiles but sends the wrong values. The Integer ids have no optional form, so the
        ''' caller must supply a value for each.
        ''' </summary>
        Public Function incluiCupons(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal User As String, ByVal Pass As String, ByVal strCupons As String, ByVal numeroCaixa As Integer, ByVal strRetornoEnviaVendas As String, ByVal idOs As Integer, ByVal idPedidoERP As Integer, ByVal idPedidoFilial As Integer, ByVal idOrcamentoLocal As Integer, ByVal idClienteEntregaLocal As Integer, ByVal dadosEntrega As String, ByVal dadosOrcamento As String, ByVal numeroCupomReenvio As Integer, ByVal numeroCupomReenvioTipo As String, ByVal numeroCupomReenvioData As String) As String Implements frente_caixa.ServiceReferenceCFe.cfeSoap.incluiCupons
            Return MyBase.Channel.incluiCupons(idOrganizacao, idFilial, User, Pass, strCupons, numeroCaixa, strRetornoEnviaVendas, idOs, idPedidoERP, idPedidoFilial, idOrcamentoLocal, idClienteEntregaLocal, dadosEntrega, dadosOrcamento, numeroCupomReenvio, numeroCupomReenvioTipo, numeroCupomReenvioData)
        End Function
        
        ''' <summary>
        ''' Here numeroCaixa is a String, whereas incluiCupons takes it as an Integer. Both
        ''' cancelamentoCriptografado and cancelamentoDecriptografado are sent exactly as the caller
        ''' passes them.
        ''' </summary>
        Public Function cancelaCupomWS(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idCupom As Integer, ByVal chave As String, ByVal statusSefaz As String, ByVal literalStatusSefaz As String, ByVal cancelamentoCriptografado As String, ByVal cancelamentoDecriptografado As String, ByVal assinaturaQRCode As String, ByVal numeroCaixa As String, ByVal retornoCompletoCancelamento As String, ByVal timeStamp As String) As String Implements frente_caixa.ServiceReferenceCFe.cfeSoap.cancelaCupomWS
            Return MyBase.Channel.cancelaCupomWS(idOrganizacao, idFilial, idCupom, chave, statusSefaz, literalStatusSefaz, cancelamentoCriptografado, cancelamentoDecriptografado, assinaturaQRCode, numeroCaixa, retornoCompletoCancelamento, timeStamp)
        End Function
        
        ''' <summary>
        ''' The return type is Object, so the caller must cast it or inspect its runtime type. The
        ''' accepted values of the Integer consideraEnvioJaEnviado are decided by the service, not
        ''' here.
        ''' </summary>
        Public Function enviaSATContadores(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal consideraEnvioJaEnviado As Integer, ByVal textEmail As String, ByVal chave As String) As Object Implements frente_caixa.ServiceReferenceCFe.cfeSoap.enviaSATContadores
            Return MyBase.Channel.enviaSATContadores(idOrganizacao, idFilial, dataDe, dataAte, consideraEnvioJaEnviado, textEmail, chave)
        End Function
    End Class
End Namespace
