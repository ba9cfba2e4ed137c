' Proxy for the clientesSoap contract, with thirteen operations. Each forwards its arguments
' unchanged to the ClientBase channel and returns the reply typed as String, Integer or Object,
' depending on the operation. Nothing here builds or parses the JSON strings some calls take, so
' callers build those inputs and interpret the outputs. Eight calls carry a userWS plus passWS or
' senhaWS pair as message parameters. pagaVariasContasReceber,
' adicionaPagamentoParcialContaReceber and the last three list methods take no credentials.
' Constructors only choose the endpoint, from configuration or from an explicit binding and
' address.
Namespace ServiceReferenceClientes
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class clientesSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceClientes.clientesSoap)
        Implements frente_caixa.ServiceReferenceClientes.clientesSoap
        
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
        ''' All ten arguments are always sent; there is no overload that omits the nomeCliente,
        ''' cpfCnpj or idCliente filters. valorCompra is a Double, and
        ''' buscaClienteLiberadoParaCompraFidelidade is an Integer.
        ''' </summary>
        Public Function listaClientesPDV(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As Integer, ByVal userWS As String, ByVal passWS As String, ByVal nomeCliente As String, ByVal cpfCnpj As String, ByVal idCliente As Integer, ByVal valorCompra As Double, ByVal buscaClienteLiberadoParaCompraFidelidade As Integer) As String Implements frente_caixa.ServiceReferenceClientes.clientesSoap.listaClientesPDV
            Return MyBase.Channel.listaClientesPDV(idOrganizacao, idFilial, numeroCaixa, userWS, passWS, nomeCliente, cpfCnpj, idCliente, valorCompra, buscaClienteLiberadoParaCompraFidelidade)
        End Function
        
        ''' <summary>
        ''' Only the ids and the credential pair are sent, and the String reply is returned
        ''' unchanged.
        ''' </summary>
        Public Function listaCadastroClientesEntregaFrenteCaixa(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal userWS As String, ByVal passWS As String) As String Implements frente_caixa.ServiceReferenceClientes.clientesSoap.listaCadastroClientesEntregaFrenteCaixa
            Return MyBase.Channel.listaCadastroClientesEntregaFrenteCaixa(idOrganizacao, idFilial, userWS, passWS)
        End Function
        
        ''' <summary>
        ''' Six of the thirteen arguments are date Strings in three pairs. The payment pair is named
        ''' dataPagamentoDe and dataPagamentoAte, and it comes after statusPagamento, not next to
        ''' the other two pairs, which makes it easy to misplace at a call site. The result is an
        ''' Object.
        ''' </summary>
        Public Function listaContaReceberParaPagamentoCaixa(ByVal idOrganizacao As Integer, ByVal idConta As Integer, ByVal idCliente As Integer, ByVal dataDeLancamento As String, ByVal dataAteLancamento As String, ByVal dataDeVencimento As String, ByVal dataAteVencimento As String, ByVal userWS As String, ByVal passWS As String, ByVal statusPagamento As String, ByVal dataPagamentoDe As String, ByVal dataPagamentoAte As String, ByVal idTroca As Integer) As Object Implements frente_caixa.ServiceReferenceClientes.clientesSoap.listaContaReceberParaPagamentoCaixa
            Return MyBase.Channel.listaContaReceberParaPagamentoCaixa(idOrganizacao, idConta, idCliente, dataDeLancamento, dataAteLancamento, dataDeVencimento, dataAteVencimento, userWS, passWS, statusPagamento, dataPagamentoDe, dataPagamentoAte, idTroca)
        End Function
        
        Public Function listaFormasPagamentoFilial(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal userWS As String, ByVal passWS As String) As String Implements frente_caixa.ServiceReferenceClientes.clientesSoap.listaFormasPagamentoFilial
            Return MyBase.Channel.listaFormasPagamentoFilial(idOrganizacao, idFilial, userWS, passWS)
        End Function
        
        ''' <summary>
        ''' jurosCalculado and multaCalculada are Doubles worked out by the caller and sent as they
        ''' are. This proxy does no recalculation.
        ''' </summary>
        Public Function pagaContaReceber(ByVal idOrganizacao As Integer, ByVal idConta As Integer, ByVal idContaParcela As Integer, ByVal numeroParcela As Integer, ByVal idFormaPagamentoFilial As Integer, ByVal cx As Integer, ByVal idOperador As Integer, ByVal userWS As String, ByVal passWS As String, ByVal jurosCalculado As Double, ByVal multaCalculada As Double) As String Implements frente_caixa.ServiceReferenceClientes.clientesSoap.pagaContaReceber
            Return MyBase.Channel.pagaContaReceber(idOrganizacao, idConta, idContaParcela, numeroParcela, idFormaPagamentoFilial, cx, idOperador, userWS, passWS, jurosCalculado, multaCalculada)
        End Function
        
        ''' <summary>
        ''' Takes only the organization id and a JSON string built by the caller, and returns an
        ''' Object.
        ''' </summary>
        Public Function pagaVariasContasReceber(ByVal idOrganizacao As Integer, ByVal jsonContas As String) As Object Implements frente_caixa.ServiceReferenceClientes.clientesSoap.pagaVariasContasReceber
            Return MyBase.Channel.pagaVariasContasReceber(idOrganizacao, jsonContas)
        End Function
        
        ''' <summary>
        ''' insereEditaCliente returns a String.
        ''' </summary>
        Public Function insereEditaCliente(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal strDadosJson As String, ByVal userWS As String, ByVal passWS As String) As String Implements frente_caixa.ServiceReferenceClientes.clientesSoap.insereEditaCliente
            Return MyBase.Channel.insereEditaCliente(idOrganizacao, idFilial, strDadosJson, userWS, passWS)
        End Function
        
        ''' <summary>
        ''' Takes the same arguments as insereEditaCliente but returns an Integer, so the two cannot
        ''' replace each other where a specific result type is expected.
        ''' </summary>
        Public Function insereEditaClienteFcxCloud(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal strDadosJson As String, ByVal userWS As String, ByVal passWS As String) As Integer Implements frente_caixa.ServiceReferenceClientes.clientesSoap.insereEditaClienteFcxCloud
            Return MyBase.Channel.insereEditaClienteFcxCloud(idOrganizacao, idFilial, strDadosJson, userWS, passWS)
        End Function
        
        ''' <summary>
        ''' valor is a Double. Unlike pagaContaReceber, this call carries no userWS or passWS pair.
        ''' </summary>
        Public Function adicionaPagamentoParcialContaReceber(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal valor As Double, ByVal idOperador As Integer, ByVal numeroCaixaRecebimento As Integer, ByVal numeroParcela As Integer, ByVal idContaReceber As Integer, ByVal idContaParcelaReceber As Integer, ByVal idFormaPagamentoFilial As Integer) As String Implements frente_caixa.ServiceReferenceClientes.clientesSoap.adicionaPagamentoParcialContaReceber
            Return MyBase.Channel.adicionaPagamentoParcialContaReceber(idOrganizacao, idFilial, valor, idOperador, numeroCaixaRecebimento, numeroParcela, idContaReceber, idContaParcelaReceber, idFormaPagamentoFilial)
        End Function
        
        ''' <summary>
        ''' The password parameter is named senhaWS here rather than passWS. The Integer result is
        ''' returned unchanged.
        ''' </summary>
        Public Function insereUtilizacaoPontuacaoCliente(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal userWS As String, ByVal senhaWS As String, ByVal strJSON As String) As Integer Implements frente_caixa.ServiceReferenceClientes.clientesSoap.insereUtilizacaoPontuacaoCliente
            Return MyBase.Channel.insereUtilizacaoPontuacaoCliente(idOrganizacao, idFilial, userWS, senhaWS, strJSON)
        End Function
        
        ''' <summary>
        ''' Takes no arguments. The three list calls that end the class all return Object for the
        ''' caller to cast.
        ''' </summary>
        Public Function listaUFIBGE() As Object Implements frente_caixa.ServiceReferenceClientes.clientesSoap.listaUFIBGE
            Return MyBase.Channel.listaUFIBGE()
        End Function
        
        ''' <summary>
        ''' The uf string is forwarded as given, without any check.
        ''' </summary>
        Public Function listaCidadesIBGE(ByVal uf As String) As Object Implements frente_caixa.ServiceReferenceClientes.clientesSoap.listaCidadesIBGE
            Return MyBase.Channel.listaCidadesIBGE(uf)
        End Function
        
        ''' <summary>
        ''' The bank code is an Integer, so any leading zeros of a textual code are not sent.
        ''' </summary>
        Public Function listaBancosFebraban(ByVal codigoFebrabanBanco As Integer) As Object Implements frente_caixa.ServiceReferenceClientes.clientesSoap.listaBancosFebraban
            Return MyBase.Channel.listaBancosFebraban(codigoFebrabanBanco)
        End Function
    End Class
End Namespace
