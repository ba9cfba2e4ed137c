' Declares the WCF client contract for sale receipts. It covers registering items and payment
' lines, cancelling whole receipts or single items, checking an item sequence, installment plans,
' receipt and exchange printouts, reprint listings and downloading the register's latest
' configuration. Every operation is a synchronous SOAP request-reply formatted with XmlSerializer,
' reached through the endpoint configured under the ConfigurationName below. Several calls carry
' the origin machine name, IP and MAC address alongside the business data. Most replies are
' Strings; one is a Boolean, one is Object and one is a typed array.
Option Strict On
Option Explicit On


Namespace ServiceReferenceCupom
    
    ''' <summary>
    ''' The configuration entry for the endpoint is found by this exact ConfigurationName string,
    ''' not by the interface name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceCupom.cupomSoap")>  _
    Public Interface cupomSoap
        
        ''' <summary>
        ''' Sends one payment line together with receipt totals, customer, delivery, quote and point
        ''' data in a single call. Amounts such as valor, totalCupom, desconto, troco and the tax
        ''' totals are Decimal, so cents are sent without binary floating-point rounding.
        ''' numeroCaixa is a String here, while several other operations in this contract take it as
        ''' Integer, so callers convert per operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/atualizaFormaPagamentoCupom", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function atualizaFormaPagamentoCupom(ByVal idFilial As Integer, ByVal idCupom As String, ByVal formaPagamento As String, ByVal valor As Decimal, ByVal idCliente As Integer, ByVal idOperador As Integer, ByVal totalCupom As Decimal, ByVal idECF As Integer, ByVal numeroCaixa As String, ByVal codigoBandeira As Integer, ByVal numeroAutorizacao As String, ByVal idOrganizacao As Integer, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal tipoCupom As String, ByVal idVendedor As Integer, ByVal desconto As Decimal, ByVal qtdParcelaFidelidade As Integer, ByVal dataPagamento As String, ByVal troco As Decimal, ByVal totalImpostoFederal As Decimal, ByVal totalImpostoEstadual As Decimal, ByVal sequenciaPagamento As Integer, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdressOrigem As String, ByVal entregaLocalDadosCliente As String, ByVal entregaLocalIdCliente As Integer, ByVal orcamentoLocal As String, ByVal orcamentoLocalID As Integer, ByVal idClientePontuacao As Integer, ByVal docClientePontuacao As String, ByVal pontuacaoUtilizada As Integer, ByVal origemCanalVenda As String, ByVal idShaPagamento As String) As String
        
        ''' <summary>
        ''' Cancels a whole receipt identified by the String idCupom and the sale date, passing
        ''' origemFcxCloud as an Integer. cancelaCupomComMotivo at the end identifies the receipt by
        ''' Integer number and register instead.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/cancelaCupomRetaguarda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function cancelaCupomRetaguarda(ByVal idCupom As String, ByVal dataVendaDiaMesAnoCupom As String, ByVal idOrganizacao As Integer, ByVal numeroCaixa As String, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal idEmpresa As Integer, ByVal tipoCupom As String, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdressOrigem As String, ByVal idOperador As Integer, ByVal motivo As String, ByVal origemFcxCloud As Integer) As String
        
        ''' <summary>
        ''' Identifies the item by receipt, sequencia and product code. It records two operators:
        ''' the one authorizing the cancellation and the one on the movement.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/cancelaItemCupom", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function cancelaItemCupom(ByVal idCupom As String, ByVal sequencia As Integer, ByVal codProdutoRetaguarda As Integer, ByVal dataCancelamento As String, ByVal idEmpresa As Integer, ByVal idOrganizacao As Integer, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal tipoCupom As String, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdressOrigem As String, ByVal idOperadorAutorizaCancelamento As Integer, ByVal qtd As Double, ByVal preco As Double, ByVal idOperadorMovimento As Integer, ByVal numeroCaixa As Integer) As String
        
        ''' <summary>
        ''' Identifies the item by ean and sku rather than a product code, and sends both qtd and
        ''' qtdVariacao. ean is Long because a 13-digit barcode exceeds Integer's maximum of
        ''' 2,147,483,647.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/cancelaItemFcxCloud", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function cancelaItemFcxCloud(ByVal idCupom As String, ByVal sequencia As Integer, ByVal idEmpresa As Integer, ByVal idOrganizacao As Integer, ByVal numeroCaixa As Integer, ByVal tipoCupom As String, ByVal idOperador As Integer, ByVal ean As Long, ByVal sku As Integer, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal dataVenda As String, ByVal qtd As Double, ByVal qtdVariacao As Double) As String
        
        ''' <summary>
        ''' The only operation here whose reply is a Boolean. It takes organization, branch, receipt
        ''' number, register and item sequence, all as Integers.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/validaSequenciaCupomFcxCloud", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function validaSequenciaCupomFcxCloud(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCupom As Integer, ByVal numeroCaixa As Integer, ByVal sequenciaItem As Integer) As Boolean
        
        ''' <summary>
        ''' Sends one sold item with quantity, price and tax rates as Decimal, and wholesale
        ''' quantity and price as Double. codigoBarras and numeroCupomFiscal are Strings, so leading
        ''' zeros are kept. With thirty-seven parameters passed positionally, a call must follow
        ''' this exact order.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/registraVendaItem", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function registraVendaItem(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idPdv As Integer, ByVal idOperador As Integer, ByVal numeroCupomFiscal As String, ByVal codigoBarras As String, ByVal qtdDoItem As Decimal, ByVal precoDoItem As Decimal, ByVal tipoDaAliquota As String, ByVal valorAliquota As Decimal, ByVal sequencia As Integer, ByVal dataVenda As String, ByVal codigoProdutoRetaguarda As Integer, ByVal cpfcnpj As String, ByVal numeroCaixa As String, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal tipoCupom As String, ByVal pNCM As String, ByVal AliquotaNCMFederal As Decimal, ByVal AliquotaNCMEstadual As Decimal, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdressOrigem As String, ByVal idSequenciaFilho As String, ByVal idAtributosFilho As String, ByVal configAtual As String, ByVal sequenciaVariacaoPacote As Integer, ByVal qtdUnidadePacote As Double, ByVal idClientePontuacao As Integer, ByVal docClientePontuacao As String, ByVal nomeClientePontuacao As String, ByVal pontuacaoUtilizada As Integer, ByVal qtdAtacado As Double, ByVal precoAtacado As Double, ByVal origemCanalVenda As String, ByVal idSha As String) As String
        
        ''' <summary>
        ''' The installment plan arrives as one string tied to idContaReceber.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/insereParcelasPagamentoFidelidade", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insereParcelasPagamentoFidelidade(ByVal strObjetoParcelamento As String, ByVal idOrganizacao As Integer, ByVal idContaReceber As Integer, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdressOrigem As String, ByVal numeroCaixa As Integer) As String
        
        ''' <summary>
        ''' Has exactly the same parameters as insereParcelasPagamentoFidelidade and differs only in
        ''' its action name. Switching between them changes only the method called, and any
        ''' difference in behaviour lies with the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/insereParcelasPagamentoFidelidadeV2", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insereParcelasPagamentoFidelidadeV2(ByVal strObjetoParcelamento As String, ByVal idOrganizacao As Integer, ByVal idContaReceber As Integer, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdressOrigem As String, ByVal numeroCaixa As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/imprimeReciboContasReceber", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function imprimeReciboContasReceber(ByVal idOrganizacao As Integer, ByVal idContaReceber As Integer, ByVal numeroParcela As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/comprovanteTrocas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function comprovanteTrocas(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idTrocas As Integer, ByVal UserWS As String, ByVal PassWS As String) As String
        
        ''' <summary>
        ''' Takes the same eleven parameters as listaCupomParaReimpressoesFCXCloud below, but
        ''' returns a String, while that one returns typed CupomReimpressaoCaixa records.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaCupomParaReimpressoes", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaCupomParaReimpressoes(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As Integer, ByVal numeroCupom As Integer, ByVal documento As String, ByVal dataDe As String, ByVal dataAte As String, ByVal userWS As String, ByVal senhaWS As String, ByVal idCliente As Integer, ByVal tipoCupom As String) As String
        
        ''' <summary>
        ''' ServiceKnownType registers acessaBanco with the serializer for this operation's
        ''' messages. The reply is read into an array of CupomReimpressaoCaixa, so callers should
        ''' allow for an empty array and for Nothing.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaCupomParaReimpressoesFCXCloud", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(acessaBanco))>  _
        Function listaCupomParaReimpressoesFCXCloud(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As Integer, ByVal numeroCupom As Integer, ByVal documento As String, ByVal dataDe As String, ByVal dataAte As String, ByVal userWS As String, ByVal senhaWS As String, ByVal idCliente As Integer, ByVal tipoCupom As String) As CupomReimpressaoCaixa()
        
        ''' <summary>
        ''' Unlike listaFormasDePagamentosCupom below, this one also takes dataCupom, so the receipt
        ''' is looked up by number, register, type and date.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaItensCupom", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(acessaBanco))>  _
        Function listaItensCupom(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCupom As Integer, ByVal numeroCaixa As Integer, ByVal tipo As String, ByVal userWS As String, ByVal senhaWS As String, ByVal dataCupom As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaFormasDePagamentosCupom", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(acessaBanco))>  _
        Function listaFormasDePagamentosCupom(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCupom As Integer, ByVal numeroCaixa As Integer, ByVal tipo As String, ByVal userWS As String, ByVal senhaWS As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaItensOsCupom", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(acessaBanco))>  _
        Function listaItensOsCupom(ByVal idOrganizacao As Integer, ByVal idOs As Integer, ByVal userWS As String, ByVal senhaWS As String) As String
        
        ''' <summary>
        ''' The MAC address string is the only key sent for this download.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/downloadUltimoConfigCaixa", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(acessaBanco))>  _
        Function downloadUltimoConfigCaixa(ByVal macAdress As String) As String
        
        ''' <summary>
        ''' The reply is Object, so with Option Strict on the caller must cast it explicitly. The
        ''' receipt is identified by Integer number and register, together with the sale date
        ''' string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/cancelaCupomComMotivo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(acessaBanco))>  _
        Function cancelaCupomComMotivo(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idOperadorCX As Integer, ByVal numeroCupom As Integer, ByVal numeroCaixa As Integer, ByVal tipoCupom As String, ByVal dataVendaDiaMesAnoCupom As String, ByVal motivo As String, ByVal pcCancelamento As String, ByVal pcMacAddressCancelamento As String, ByVal pcIPCancelamento As String, ByVal userWS As String, ByVal passWS As String) As Object
        
    End Interface
    
End Namespace
