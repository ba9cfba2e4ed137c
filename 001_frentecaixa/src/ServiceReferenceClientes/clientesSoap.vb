' Declares the WCF client contract for the customer service used at the register. It covers
' customer lookup and registration, receivables listing and payment, branch payment methods, point
' usage and reference lists of states, cities and banks. Each operation is a synchronous SOAP
' request-reply call whose action is named after the method, and its messages are built with
' XmlSerializer. An implementation comes from a channel or client set up under the
' ConfigurationName below. Where an operation takes a user and password, they travel as ordinary
' string parameters on every call.
Option Strict On
Option Explicit On


Namespace ServiceReferenceClientes
    
    ''' <summary>
    ''' WCF looks up this contract's endpoint in the application configuration by the
    ''' ConfigurationName string. Renaming the interface leaves the lookup intact, but changing this
    ''' string breaks it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceClientes.clientesSoap")>  _
    Public Interface clientesSoap
        
        ''' <summary>
        ''' ReplyAction "*" lets the client accept a reply with any action header.
        ''' XmlSerializerFormat with SupportFaults sends both the messages and SOAP faults through
        ''' XmlSerializer. Parameter names become element names on the wire, so renaming or
        ''' reordering them changes what the service receives.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaClientesPDV", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaClientesPDV(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As Integer, ByVal userWS As String, ByVal passWS As String, ByVal nomeCliente As String, ByVal cpfCnpj As String, ByVal idCliente As Integer, ByVal valorCompra As Double, ByVal buscaClienteLiberadoParaCompraFidelidade As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaCadastroClientesEntregaFrenteCaixa", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaCadastroClientesEntregaFrenteCaixa(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal userWS As String, ByVal passWS As String) As String
        
        ''' <summary>
        ''' Returns Object rather than a typed result, so with Option Strict on callers must cast it
        ''' explicitly and check its runtime type first. All date bounds are plain Strings, and
        ''' their format is decided by the service rather than this contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaContaReceberParaPagamentoCaixa", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaContaReceberParaPagamentoCaixa(ByVal idOrganizacao As Integer, ByVal idConta As Integer, ByVal idCliente As Integer, ByVal dataDeLancamento As String, ByVal dataAteLancamento As String, ByVal dataDeVencimento As String, ByVal dataAteVencimento As String, ByVal userWS As String, ByVal passWS As String, ByVal statusPagamento As String, ByVal dataPagamentoDe As String, ByVal dataPagamentoAte As String, ByVal idTroca As Integer) As Object
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaFormasPagamentoFilial", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaFormasPagamentoFilial(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal userWS As String, ByVal passWS As String) As String
        
        ''' <summary>
        ''' Settles one installment, identified by account, installment id and installment number.
        ''' Interest and fine arrive as Double values the caller has already worked out.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/pagaContaReceber", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pagaContaReceber(ByVal idOrganizacao As Integer, ByVal idConta As Integer, ByVal idContaParcela As Integer, ByVal numeroParcela As Integer, ByVal idFormaPagamentoFilial As Integer, ByVal cx As Integer, ByVal idOperador As Integer, ByVal userWS As String, ByVal passWS As String, ByVal jurosCalculado As Double, ByVal multaCalculada As Double) As String
        
        ''' <summary>
        ''' Takes the whole batch of accounts as one string plus the organization id. It returns
        ''' Object, so the same explicit-cast rule applies.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/pagaVariasContasReceber", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pagaVariasContasReceber(ByVal idOrganizacao As Integer, ByVal jsonContas As String) As Object
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/insereEditaCliente", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insereEditaCliente(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal strDadosJson As String, ByVal userWS As String, ByVal passWS As String) As String
        
        ''' <summary>
        ''' Has the same inputs as insereEditaCliente, but the reply is an Integer instead of a
        ''' String, so the two are not interchangeable at call sites.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/insereEditaClienteFcxCloud", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insereEditaClienteFcxCloud(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal strDadosJson As String, ByVal userWS As String, ByVal passWS As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/adicionaPagamentoParcialContaReceber", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function adicionaPagamentoParcialContaReceber(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal valor As Double, ByVal idOperador As Integer, ByVal numeroCaixaRecebimento As Integer, ByVal numeroParcela As Integer, ByVal idContaReceber As Integer, ByVal idContaParcelaReceber As Integer, ByVal idFormaPagamentoFilial As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/insereUtilizacaoPontuacaoCliente", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insereUtilizacaoPontuacaoCliente(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal userWS As String, ByVal senhaWS As String, ByVal strJSON As String) As Integer
        
        ''' <summary>
        ''' Takes no arguments. The city list below is filtered by a UF string, and the bank list by
        ''' an Integer code.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaUFIBGE", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaUFIBGE() As Object
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaCidadesIBGE", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaCidadesIBGE(ByVal uf As String) As Object
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaBancosFebraban", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaBancosFebraban(ByVal codigoFebrabanBanco As Integer) As Object
        
    End Interface
    
End Namespace
