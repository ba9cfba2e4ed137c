' Defines cupomFiscalItens, an XML-serializable record of one item, and cupomSoapClient, the
' client through which the program calls the cupom SOAP operations. cupomFiscalItens only holds
' data: each property reads and writes one private field, and each setter then calls
' RaisePropertyChanged with the property's own name. The XmlElement Order values fix the sequence
' of child elements in the XML. cupomSoapClient keeps no state beyond what ClientBase keeps, and
' every operation passes its arguments, unchanged and in the same order, to MyBase.Channel and
' returns the channel's result as is. The constructor a caller picks decides which endpoint
' configuration, address or binding that channel uses.
Namespace ServiceReferenceCupom
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class cupomFiscalItens
        Inherits acessaBanco
        
        ''' <summary>
        ''' These private fields back the properties below, one field per property. XmlSerializer
        ''' writes public members only, so a value reaches the XML only through its property. Unset
        ''' numeric fields stay 0 and are always written. Unset String fields stay Nothing, and
        ''' XmlSerializer leaves their elements out by default, so the receiving side sees a missing
        ''' element rather than an empty one.
        ''' </summary>
        Private idItemVendaCupomField As Integer
        
        Private idOrganizacaoField As Integer
        
        Private idFilialField As String
        
        Private idProdutoField As Integer
        
        Private idPdvField As Integer
        
        Private idOperadorField As String
        
        Private cupomFiscalField As String
        
        Private codigoBarrasField As String
        
        Private codigoNFePersonalizadoField As String
        
        Private qtdField As Decimal
        
        Private precoField As String
        
        Private tipoAliquotaImpostoField As String
        
        Private descontoField As String
        
        Private valorAliquotaImpostoField As String
        
        Private numeroCaixaField As String
        
        Private cpfCnpjField As String
        
        Private statusItemField As String
        
        Private sequenciaField As String
        
        Private nomeProdutoField As String
        
        Private siglaUnidadeVendaField As String
        
        Private precoCustoField As Decimal
        
        Private aliquotaIPIField As Double
        
        Private aliquotaIVAField As Double
        
        Private aliquotaICMSField As Double
        
        Private idCSOSNField As Integer
        
        Private nCMField As String
        
        Private cESTField As String
        
        Private idCSTICMSField As String
        
        Private idCofinsField As String
        
        Private aliquotaCOFINSField As String
        
        Private idIpiField As String
        
        Private idPisField As String
        
        Private aliquotaPISField As String
        
        Private idOrigemICMSField As Integer
        
        Private idVendedorField As Integer
        
        Private msgPadraoNFeField As String
        
        Private codigoANPField As String
        
        Private descricaoANPField As String
        
        Private nomeProdutoNotaField As String
        
        Private cFOPEstadualField As String
        
        Private cFOPInterEstadualField As String
        
        Private sequenciaUnidadeVariacaoField As Integer
        
        Private qtdUnidadeVariacaoField As Double
        
        ''' <summary>
        ''' Order runs from 0 to 42 with no gaps, one value per property, and sets the sequence in
        ''' which XmlSerializer writes and expects the elements. Once any member has an Order, every
        ''' serialized public member must have one or serialization fails. A new property therefore
        ''' needs its own value, and renumbering changes the element sequence the other side
        ''' receives.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property IdItemVendaCupom() As Integer
            Get
                Return Me.idItemVendaCupomField
            End Get
            Set
                ' Every setter stores the value before it calls RaisePropertyChanged, so a handler
                ' that reads the property back already sees the new value. No setter compares the
                ' old and new values, so assigning the same value again still raises the notice.
                ' The name is a string literal, so renaming a property means changing that literal
                ' too, or the notice keeps the old name.
                Me.idItemVendaCupomField = value
                Me.RaisePropertyChanged("IdItemVendaCupom")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property IdOrganizacao() As Integer
            Get
                Return Me.idOrganizacaoField
            End Get
            Set
                Me.idOrganizacaoField = value
                Me.RaisePropertyChanged("IdOrganizacao")
            End Set
        End Property
        
        ''' <summary>
        ''' IdFilial is a String here, but the client operations below take idFilial as an Integer.
        ''' Moving a value between the two needs an explicit conversion, which fails on text that is
        ''' not a whole number.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property IdFilial() As String
            Get
                Return Me.idFilialField
            End Get
            Set
                Me.idFilialField = value
                Me.RaisePropertyChanged("IdFilial")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property IdProduto() As Integer
            Get
                Return Me.idProdutoField
            End Get
            Set
                Me.idProdutoField = value
                Me.RaisePropertyChanged("IdProduto")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property IdPdv() As Integer
            Get
                Return Me.idPdvField
            End Get
            Set
                Me.idPdvField = value
                Me.RaisePropertyChanged("IdPdv")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property IdOperador() As String
            Get
                Return Me.idOperadorField
            End Get
            Set
                Me.idOperadorField = value
                Me.RaisePropertyChanged("IdOperador")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property CupomFiscal() As String
            Get
                Return Me.cupomFiscalField
            End Get
            Set
                Me.cupomFiscalField = value
                Me.RaisePropertyChanged("CupomFiscal")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property CodigoBarras() As String
            Get
                Return Me.codigoBarrasField
            End Get
            Set
                Me.codigoBarrasField = value
                Me.RaisePropertyChanged("CodigoBarras")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property CodigoNFePersonalizado() As String
            Get
                Return Me.codigoNFePersonalizadoField
            End Get
            Set
                Me.codigoNFePersonalizadoField = value
                Me.RaisePropertyChanged("CodigoNFePersonalizado")
            End Set
        End Property
        
        ''' <summary>
        ''' Qtd is a Decimal and keeps fractional quantities exactly. For example, 1.5 is stored and
        ''' written as 1.5 with no binary rounding, unlike the Double fields further down.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property Qtd() As Decimal
            Get
                Return Me.qtdField
            End Get
            Set
                Me.qtdField = value
                Me.RaisePropertyChanged("Qtd")
            End Set
        End Property
        
        ''' <summary>
        ''' Preco is held as text, not as a number. Nothing in the setter checks or formats it, so
        ''' the XML carries exactly the string that was stored. Code that passes it to
        ''' registraVendaItem, whose precoDoItem is a Decimal, must parse it first, and the parse
        ''' depends on the decimal separator in that text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property Preco() As String
            Get
                Return Me.precoField
            End Get
            Set
                Me.precoField = value
                Me.RaisePropertyChanged("Preco")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property TipoAliquotaImposto() As String
            Get
                Return Me.tipoAliquotaImpostoField
            End Get
            Set
                Me.tipoAliquotaImpostoField = value
                Me.RaisePropertyChanged("TipoAliquotaImposto")
            End Set
        End Property
        
        ''' <summary>
        ''' Desconto and ValorAliquotaImposto are also Strings, so they too are written unvalidated
        ''' and must be parsed before any arithmetic.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property Desconto() As String
            Get
                Return Me.descontoField
            End Get
            Set
                Me.descontoField = value
                Me.RaisePropertyChanged("Desconto")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property ValorAliquotaImposto() As String
            Get
                Return Me.valorAliquotaImpostoField
            End Get
            Set
                Me.valorAliquotaImpostoField = value
                Me.RaisePropertyChanged("ValorAliquotaImposto")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property NumeroCaixa() As String
            Get
                Return Me.numeroCaixaField
            End Get
            Set
                Me.numeroCaixaField = value
                Me.RaisePropertyChanged("NumeroCaixa")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property CpfCnpj() As String
            Get
                Return Me.cpfCnpjField
            End Get
            Set
                Me.cpfCnpjField = value
                Me.RaisePropertyChanged("CpfCnpj")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property StatusItem() As String
            Get
                Return Me.statusItemField
            End Get
            Set
                Me.statusItemField = value
                Me.RaisePropertyChanged("StatusItem")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property Sequencia() As String
            Get
                Return Me.sequenciaField
            End Get
            Set
                Me.sequenciaField = value
                Me.RaisePropertyChanged("Sequencia")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property NomeProduto() As String
            Get
                Return Me.nomeProdutoField
            End Get
            Set
                Me.nomeProdutoField = value
                Me.RaisePropertyChanged("NomeProduto")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property SiglaUnidadeVenda() As String
            Get
                Return Me.siglaUnidadeVendaField
            End Get
            Set
                Me.siglaUnidadeVendaField = value
                Me.RaisePropertyChanged("SiglaUnidadeVenda")
            End Set
        End Property
        
        ''' <summary>
        ''' PrecoCusto is a Decimal while Preco is a String, so comparing the two, for example to
        ''' find a margin, first needs Preco parsed to Decimal.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property PrecoCusto() As Decimal
            Get
                Return Me.precoCustoField
            End Get
            Set
                Me.precoCustoField = value
                Me.RaisePropertyChanged("PrecoCusto")
            End Set
        End Property
        
        ''' <summary>
        ''' AliquotaIPI, AliquotaIVA and AliquotaICMS are Doubles, while AliquotaCOFINS and
        ''' AliquotaPIS further down are Strings. Code that combines these rates has to convert the
        ''' String ones first.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property AliquotaIPI() As Double
            Get
                Return Me.aliquotaIPIField
            End Get
            Set
                Me.aliquotaIPIField = value
                Me.RaisePropertyChanged("AliquotaIPI")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property AliquotaIVA() As Double
            Get
                Return Me.aliquotaIVAField
            End Get
            Set
                Me.aliquotaIVAField = value
                Me.RaisePropertyChanged("AliquotaIVA")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=23)>  _
        Public Property AliquotaICMS() As Double
            Get
                Return Me.aliquotaICMSField
            End Get
            Set
                Me.aliquotaICMSField = value
                Me.RaisePropertyChanged("AliquotaICMS")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=24)>  _
        Public Property IdCSOSN() As Integer
            Get
                Return Me.idCSOSNField
            End Get
            Set
                Me.idCSOSNField = value
                Me.RaisePropertyChanged("IdCSOSN")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=25)>  _
        Public Property NCM() As String
            Get
                Return Me.nCMField
            End Get
            Set
                Me.nCMField = value
                Me.RaisePropertyChanged("NCM")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=26)>  _
        Public Property CEST() As String
            Get
                Return Me.cESTField
            End Get
            Set
                Me.cESTField = value
                Me.RaisePropertyChanged("CEST")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=27)>  _
        Public Property IdCSTICMS() As String
            Get
                Return Me.idCSTICMSField
            End Get
            Set
                Me.idCSTICMSField = value
                Me.RaisePropertyChanged("IdCSTICMS")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=28)>  _
        Public Property IdCofins() As String
            Get
                Return Me.idCofinsField
            End Get
            Set
                Me.idCofinsField = value
                Me.RaisePropertyChanged("IdCofins")
            End Set
        End Property
        
        ''' <summary>
        ''' AliquotaCOFINS is text, like AliquotaPIS below, so it carries whatever string was set,
        ''' including Nothing, which leaves the element out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=29)>  _
        Public Property AliquotaCOFINS() As String
            Get
                Return Me.aliquotaCOFINSField
            End Get
            Set
                Me.aliquotaCOFINSField = value
                Me.RaisePropertyChanged("AliquotaCOFINS")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=30)>  _
        Public Property IdIpi() As String
            Get
                Return Me.idIpiField
            End Get
            Set
                Me.idIpiField = value
                Me.RaisePropertyChanged("IdIpi")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=31)>  _
        Public Property IdPis() As String
            Get
                Return Me.idPisField
            End Get
            Set
                Me.idPisField = value
                Me.RaisePropertyChanged("IdPis")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=32)>  _
        Public Property AliquotaPIS() As String
            Get
                Return Me.aliquotaPISField
            End Get
            Set
                Me.aliquotaPISField = value
                Me.RaisePropertyChanged("AliquotaPIS")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=33)>  _
        Public Property IdOrigemICMS() As Integer
            Get
                Return Me.idOrigemICMSField
            End Get
            Set
                Me.idOrigemICMSField = value
                Me.RaisePropertyChanged("IdOrigemICMS")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=34)>  _
        Public Property IdVendedor() As Integer
            Get
                Return Me.idVendedorField
            End Get
            Set
                Me.idVendedorField = value
                Me.RaisePropertyChanged("IdVendedor")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=35)>  _
        Public Property MsgPadraoNFe() As String
            Get
                Return Me.msgPadraoNFeField
            End Get
            Set
                Me.msgPadraoNFeField = value
                Me.RaisePropertyChanged("MsgPadraoNFe")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=36)>  _
        Public Property CodigoANP() As String
            Get
                Return Me.codigoANPField
            End Get
            Set
                Me.codigoANPField = value
                Me.RaisePropertyChanged("CodigoANP")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=37)>  _
        Public Property DescricaoANP() As String
            Get
                Return Me.descricaoANPField
            End Get
            Set
                Me.descricaoANPField = value
                Me.RaisePropertyChanged("DescricaoANP")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=38)>  _
        Public Property NomeProdutoNota() As String
            Get
                Return Me.nomeProdutoNotaField
            End Get
            Set
                Me.nomeProdutoNotaField = value
                Me.RaisePropertyChanged("NomeProdutoNota")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=39)>  _
        Public Property CFOPEstadual() As String
            Get
                Return Me.cFOPEstadualField
            End Get
            Set
                Me.cFOPEstadualField = value
                Me.RaisePropertyChanged("CFOPEstadual")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=40)>  _
        Public Property CFOPInterEstadual() As String
            Get
                Return Me.cFOPInterEstadualField
            End Get
            Set
                Me.cFOPInterEstadualField = value
                Me.RaisePropertyChanged("CFOPInterEstadual")
            End Set
        End Property
        
        ''' <summary>
        ''' SequenciaUnidadeVariacao and QtdUnidadeVariacao are value types, so they are always
        ''' serialized. An item that never had them set still sends 0 for both.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=41)>  _
        Public Property SequenciaUnidadeVariacao() As Integer
            Get
                Return Me.sequenciaUnidadeVariacaoField
            End Get
            Set
                Me.sequenciaUnidadeVariacaoField = value
                Me.RaisePropertyChanged("SequenciaUnidadeVariacao")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=42)>  _
        Public Property QtdUnidadeVariacao() As Double
            Get
                Return Me.qtdUnidadeVariacaoField
            End Get
            Set
                Me.qtdUnidadeVariacaoField = value
                Me.RaisePropertyChanged("QtdUnidadeVariacao")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' cupomSoapClient is a WCF client built on ClientBase(Of cupomSoap). Each public function
    ''' implements the matching cupomSoap member and forwards to Channel, so this class and its
    ''' channel share one contract. DebuggerStepThrough makes the debugger step over these
    ''' pass-through members. After a communication error the channel can fault, and a faulted
    ''' ClientBase rejects every later call, so the caller needs a new instance rather than another
    ''' try on the same one.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class cupomSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceCupom.cupomSoap)
        Implements frente_caixa.ServiceReferenceCupom.cupomSoap
        
        ''' <summary>
        ''' Takes the endpoint for the cupomSoap contract from the application configuration.
        ''' ClientBase throws if the configuration has no endpoint for that contract, or more than
        ''' one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the configured endpoint element whose name matches endpointConfigurationName,
        ''' with the binding and address it declares.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the binding of the named configured endpoint but sends to remoteAddress instead of
        ''' the configured address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the previous constructor, but the address is given as an EndpointAddress object
        ''' rather than a string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file: the binding and the address both come from the caller.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Passes its 35 arguments positionally. Several neighbours share a type:
        ''' totalImpostoFederal and totalImpostoEstadual are both Decimal, and pcOrigem, ipOrigem
        ''' and macAdressOrigem are all String. Swapping two of them would still compile and would
        ''' send each value under the other's name. idFilial is an Integer and numeroCaixa a String
        ''' in this call, and dataPagamento goes out as the text the caller gives, with no
        ''' formatting applied here.
        ''' </summary>
        Public Function atualizaFormaPagamentoCupom(ByVal idFilial As Integer, ByVal idCupom As String, ByVal formaPagamento As String, ByVal valor As Decimal, ByVal idCliente As Integer, ByVal idOperador As Integer, ByVal totalCupom As Decimal, ByVal idECF As Integer, ByVal numeroCaixa As String, ByVal codigoBandeira As Integer, ByVal numeroAutorizacao As String, ByVal idOrganizacao As Integer, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal tipoCupom As String, ByVal idVendedor As Integer, ByVal desconto As Decimal, ByVal qtdParcelaFidelidade As Integer, ByVal dataPagamento As String, ByVal troco As Decimal, ByVal totalImpostoFederal As Decimal, ByVal totalImpostoEstadual As Decimal, ByVal sequenciaPagamento As Integer, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdressOrigem As String, ByVal entregaLocalDadosCliente As String, ByVal entregaLocalIdCliente As Integer, ByVal orcamentoLocal As String, ByVal orcamentoLocalID As Integer, ByVal idClientePontuacao As Integer, ByVal docClientePontuacao As String, ByVal pontuacaoUtilizada As Integer, ByVal origemCanalVenda As String, ByVal idShaPagamento As String) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.atualizaFormaPagamentoCupom
            Return MyBase.Channel.atualizaFormaPagamentoCupom(idFilial, idCupom, formaPagamento, valor, idCliente, idOperador, totalCupom, idECF, numeroCaixa, codigoBandeira, numeroAutorizacao, idOrganizacao, usuarioWS, senhaWS, tipoCupom, idVendedor, desconto, qtdParcelaFidelidade, dataPagamento, troco, totalImpostoFederal, totalImpostoEstadual, sequenciaPagamento, pcOrigem, ipOrigem, macAdressOrigem, entregaLocalDadosCliente, entregaLocalIdCliente, orcamentoLocal, orcamentoLocalID, idClientePontuacao, docClientePontuacao, pontuacaoUtilizada, origemCanalVenda, idShaPagamento)
        End Function
        
        ''' <summary>
        ''' Returns the service's String reply unchanged; this class does not interpret it.
        ''' numeroCaixa is a String in this call, while the next two operations take it as an
        ''' Integer.
        ''' </summary>
        Public Function cancelaCupomRetaguarda(ByVal idCupom As String, ByVal dataVendaDiaMesAnoCupom As String, ByVal idOrganizacao As Integer, ByVal numeroCaixa As String, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal idEmpresa As Integer, ByVal tipoCupom As String, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdressOrigem As String, ByVal idOperador As Integer, ByVal motivo As String, ByVal origemFcxCloud As Integer) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.cancelaCupomRetaguarda
            Return MyBase.Channel.cancelaCupomRetaguarda(idCupom, dataVendaDiaMesAnoCupom, idOrganizacao, numeroCaixa, usuarioWS, senhaWS, idEmpresa, tipoCupom, pcOrigem, ipOrigem, macAdressOrigem, idOperador, motivo, origemFcxCloud)
        End Function
        
        ''' <summary>
        ''' numeroCaixa is an Integer here, and qtd and preco are Doubles, whereas registraVendaItem
        ''' sends quantity and price as Decimals. A caller holding Decimal amounts converts them to
        ''' Double for this call.
        ''' </summary>
        Public Function cancelaItemCupom(ByVal idCupom As String, ByVal sequencia As Integer, ByVal codProdutoRetaguarda As Integer, ByVal dataCancelamento As String, ByVal idEmpresa As Integer, ByVal idOrganizacao As Integer, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal tipoCupom As String, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdressOrigem As String, ByVal idOperadorAutorizaCancelamento As Integer, ByVal qtd As Double, ByVal preco As Double, ByVal idOperadorMovimento As Integer, ByVal numeroCaixa As Integer) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.cancelaItemCupom
            Return MyBase.Channel.cancelaItemCupom(idCupom, sequencia, codProdutoRetaguarda, dataCancelamento, idEmpresa, idOrganizacao, usuarioWS, senhaWS, tipoCupom, pcOrigem, ipOrigem, macAdressOrigem, idOperadorAutorizaCancelamento, qtd, preco, idOperadorMovimento, numeroCaixa)
        End Function
        
        ''' <summary>
        ''' ean is a Long, so it accepts values above Integer.MaxValue (2,147,483,647), which the
        ''' Integer sku beside it cannot hold. For example, 1234567890123 fits ean but would
        ''' overflow sku. qtd and qtdVariacao are both Doubles in adjacent positions, so their order
        ''' matters.
        ''' </summary>
        Public Function cancelaItemFcxCloud(ByVal idCupom As String, ByVal sequencia As Integer, ByVal idEmpresa As Integer, ByVal idOrganizacao As Integer, ByVal numeroCaixa As Integer, ByVal tipoCupom As String, ByVal idOperador As Integer, ByVal ean As Long, ByVal sku As Integer, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal dataVenda As String, ByVal qtd As Double, ByVal qtdVariacao As Double) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.cancelaItemFcxCloud
            Return MyBase.Channel.cancelaItemFcxCloud(idCupom, sequencia, idEmpresa, idOrganizacao, numeroCaixa, tipoCupom, idOperador, ean, sku, usuarioWS, senhaWS, dataVenda, qtd, qtdVariacao)
        End Function
        
        ''' <summary>
        ''' This is the only operation here that returns a Boolean, and it takes no usuarioWS or
        ''' senhaWS arguments, unlike most of the others. The result comes straight from the
        ''' channel.
        ''' </summary>
        Public Function validaSequenciaCupomFcxCloud(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCupom As Integer, ByVal numeroCaixa As Integer, ByVal sequenciaItem As Integer) As Boolean Implements frente_caixa.ServiceReferenceCupom.cupomSoap.validaSequenciaCupomFcxCloud
            Return MyBase.Channel.validaSequenciaCupomFcxCloud(idOrganizacao, idFilial, numeroCupom, numeroCaixa, sequenciaItem)
        End Function
        
        ''' <summary>
        ''' Sends 37 positional arguments. qtdDoItem and precoDoItem are Decimals, while qtdAtacado
        ''' and precoAtacado in the same call are Doubles. AliquotaNCMFederal and
        ''' AliquotaNCMEstadual are adjacent Decimals, so keeping their order is up to the caller.
        ''' Building this call from a cupomFiscalItens means parsing its String Preco into
        ''' precoDoItem.
        ''' </summary>
        Public Function registraVendaItem(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idPdv As Integer, ByVal idOperador As Integer, ByVal numeroCupomFiscal As String, ByVal codigoBarras As String, ByVal qtdDoItem As Decimal, ByVal precoDoItem As Decimal, ByVal tipoDaAliquota As String, ByVal valorAliquota As Decimal, ByVal sequencia As Integer, ByVal dataVenda As String, ByVal codigoProdutoRetaguarda As Integer, ByVal cpfcnpj As String, ByVal numeroCaixa As String, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal tipoCupom As String, ByVal pNCM As String, ByVal AliquotaNCMFederal As Decimal, ByVal AliquotaNCMEstadual As Decimal, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdressOrigem As String, ByVal idSequenciaFilho As String, ByVal idAtributosFilho As String, ByVal configAtual As String, ByVal sequenciaVariacaoPacote As Integer, ByVal qtdUnidadePacote As Double, ByVal idClientePontuacao As Integer, ByVal docClientePontuacao As String, ByVal nomeClientePontuacao As String, ByVal pontuacaoUtilizada As Integer, ByVal qtdAtacado As Double, ByVal precoAtacado As Double, ByVal origemCanalVenda As String, ByVal idSha As String) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.registraVendaItem
            Return MyBase.Channel.registraVendaItem(idOrganizacao, idFilial, idPdv, idOperador, numeroCupomFiscal, codigoBarras, qtdDoItem, precoDoItem, tipoDaAliquota, valorAliquota, sequencia, dataVenda, codigoProdutoRetaguarda, cpfcnpj, numeroCaixa, usuarioWS, senhaWS, tipoCupom, pNCM, AliquotaNCMFederal, AliquotaNCMEstadual, pcOrigem, ipOrigem, macAdressOrigem, idSequenciaFilho, idAtributosFilho, configAtual, sequenciaVariacaoPacote, qtdUnidadePacote, idClientePontuacao, docClientePontuacao, nomeClientePontuacao, pontuacaoUtilizada, qtdAtacado, precoAtacado, origemCanalVenda, idSha)
        End Function
        
        ''' <summary>
        ''' strObjetoParcelamento is sent as the text the caller built; nothing here parses it. This
        ''' call and the V2 call below take identical parameter lists but name different service
        ''' operations, so which one the caller uses decides which operation runs.
        ''' </summary>
        Public Function insereParcelasPagamentoFidelidade(ByVal strObjetoParcelamento As String, ByVal idOrganizacao As Integer, ByVal idContaReceber As Integer, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdressOrigem As String, ByVal numeroCaixa As Integer) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.insereParcelasPagamentoFidelidade
            Return MyBase.Channel.insereParcelasPagamentoFidelidade(strObjetoParcelamento, idOrganizacao, idContaReceber, pcOrigem, ipOrigem, macAdressOrigem, numeroCaixa)
        End Function
        
        ''' <summary>
        ''' This has the same parameters as insereParcelasPagamentoFidelidade but calls the separate
        ''' V2 operation on the channel.
        ''' </summary>
        Public Function insereParcelasPagamentoFidelidadeV2(ByVal strObjetoParcelamento As String, ByVal idOrganizacao As Integer, ByVal idContaReceber As Integer, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdressOrigem As String, ByVal numeroCaixa As Integer) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.insereParcelasPagamentoFidelidadeV2
            Return MyBase.Channel.insereParcelasPagamentoFidelidadeV2(strObjetoParcelamento, idOrganizacao, idContaReceber, pcOrigem, ipOrigem, macAdressOrigem, numeroCaixa)
        End Function
        
        Public Function imprimeReciboContasReceber(ByVal idOrganizacao As Integer, ByVal idContaReceber As Integer, ByVal numeroParcela As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.imprimeReciboContasReceber
            Return MyBase.Channel.imprimeReciboContasReceber(idOrganizacao, idContaReceber, numeroParcela, usuarioWS, senhaWS)
        End Function
        
        ''' <summary>
        ''' The credential arguments are named UserWS and PassWS here, but arguments go to the
        ''' channel by position, so on this side only their order matters.
        ''' </summary>
        Public Function comprovanteTrocas(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idTrocas As Integer, ByVal UserWS As String, ByVal PassWS As String) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.comprovanteTrocas
            Return MyBase.Channel.comprovanteTrocas(idOrganizacao, idFilial, idTrocas, UserWS, PassWS)
        End Function
        
        ''' <summary>
        ''' listaCupomParaReimpressoes takes numeroCaixa before numeroCupom, while listaItensCupom
        ''' and listaFormasDePagamentosCupom take numeroCupom first. All are Integers, so a swapped
        ''' pair compiles and asks for the wrong data.
        ''' </summary>
        Public Function listaCupomParaReimpressoes(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As Integer, ByVal numeroCupom As Integer, ByVal documento As String, ByVal dataDe As String, ByVal dataAte As String, ByVal userWS As String, ByVal senhaWS As String, ByVal idCliente As Integer, ByVal tipoCupom As String) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.listaCupomParaReimpressoes
            Return MyBase.Channel.listaCupomParaReimpressoes(idOrganizacao, idFilial, numeroCaixa, numeroCupom, documento, dataDe, dataAte, userWS, senhaWS, idCliente, tipoCupom)
        End Function
        
        ''' <summary>
        ''' This takes the same parameters as the String version above, but WCF deserializes the
        ''' reply into a CupomReimpressaoCaixa array instead of returning raw text.
        ''' </summary>
        Public Function listaCupomParaReimpressoesFCXCloud(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As Integer, ByVal numeroCupom As Integer, ByVal documento As String, ByVal dataDe As String, ByVal dataAte As String, ByVal userWS As String, ByVal senhaWS As String, ByVal idCliente As Integer, ByVal tipoCupom As String) As frente_caixa.ServiceReferenceCupom.CupomReimpressaoCaixa() Implements frente_caixa.ServiceReferenceCupom.cupomSoap.listaCupomParaReimpressoesFCXCloud
            Return MyBase.Channel.listaCupomParaReimpressoesFCXCloud(idOrganizacao, idFilial, numeroCaixa, numeroCupom, documento, dataDe, dataAte, userWS, senhaWS, idCliente, tipoCupom)
        End Function
        
        ''' <summary>
        ''' Compared with listaFormasDePagamentosCupom, this call adds dataCupom as a last String
        ''' argument and is otherwise ordered the same way.
        ''' </summary>
        Public Function listaItensCupom(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCupom As Integer, ByVal numeroCaixa As Integer, ByVal tipo As String, ByVal userWS As String, ByVal senhaWS As String, ByVal dataCupom As String) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.listaItensCupom
            Return MyBase.Channel.listaItensCupom(idOrganizacao, idFilial, numeroCupom, numeroCaixa, tipo, userWS, senhaWS, dataCupom)
        End Function
        
        Public Function listaFormasDePagamentosCupom(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCupom As Integer, ByVal numeroCaixa As Integer, ByVal tipo As String, ByVal userWS As String, ByVal senhaWS As String) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.listaFormasDePagamentosCupom
            Return MyBase.Channel.listaFormasDePagamentosCupom(idOrganizacao, idFilial, numeroCupom, numeroCaixa, tipo, userWS, senhaWS)
        End Function
        
        Public Function listaItensOsCupom(ByVal idOrganizacao As Integer, ByVal idOs As Integer, ByVal userWS As String, ByVal senhaWS As String) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.listaItensOsCupom
            Return MyBase.Channel.listaItensOsCupom(idOrganizacao, idOs, userWS, senhaWS)
        End Function
        
        ''' <summary>
        ''' This takes only macAdress and no credentials, and it returns the service's String reply
        ''' unchanged.
        ''' </summary>
        Public Function downloadUltimoConfigCaixa(ByVal macAdress As String) As String Implements frente_caixa.ServiceReferenceCupom.cupomSoap.downloadUltimoConfigCaixa
            Return MyBase.Channel.downloadUltimoConfigCaixa(macAdress)
        End Function
        
        ''' <summary>
        ''' The return type is Object, so the caller has to check the runtime type of the result
        ''' before using it. The machine arguments come in the order pc, MAC, IP here, while other
        ''' operations use pcOrigem, ipOrigem, macAdressOrigem. All of them are Strings, so matching
        ''' the order is up to the caller.
        ''' </summary>
        Public Function cancelaCupomComMotivo(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idOperadorCX As Integer, ByVal numeroCupom As Integer, ByVal numeroCaixa As Integer, ByVal tipoCupom As String, ByVal dataVendaDiaMesAnoCupom As String, ByVal motivo As String, ByVal pcCancelamento As String, ByVal pcMacAddressCancelamento As String, ByVal pcIPCancelamento As String, ByVal userWS As String, ByVal passWS As String) As Object Implements frente_caixa.ServiceReferenceCupom.cupomSoap.cancelaCupomComMotivo
            Return MyBase.Channel.cancelaCupomComMotivo(idOrganizacao, idFilial, idOperadorCX, numeroCupom, numeroCaixa, tipoCupom, dataVendaDiaMesAnoCupom, motivo, pcCancelamento, pcMacAddressCancelamento, pcIPCancelamento, userWS, passWS)
        End Function
    End Class
End Namespace
