' Defines data classes that an XmlSerializer maps to and from XML elements in one shared
' namespace, so payment records of a sale, installment lines and the booklet that groups them can
' be exchanged as messages. Every public property is backed by a private field. Its setter stores
' the value and then raises PropertyChanged with the property's own name, so bound views or other
' listeners can react. finalizadorasFrenteCaixa gets that event from its base class acessaBanco,
' while parcelasCarneFidelidade and carneCrediarioFidelidade each declare their own.
' carneCrediarioFidelidade holds an array of parcelasCarneFidelidade, so the two serialize as a
' parent element with nested children, in the sequence fixed by each property's Order value.
Option Strict On
Option Explicit On


Namespace ServiceReferenceCupom
    
    ''' <summary>
    ''' XmlTypeAttribute binds the class's XML type to the namespace string it carries, and that
    ''' string must match the one the other side uses or incoming elements will not be recognised.
    ''' SerializableAttribute also allows runtime serialization of the private fields.
    ''' DebuggerStepThrough makes the debugger step over these getters and setters instead of into
    ''' them. DesignerCategory("code") makes the designer open the file as code rather than as a
    ''' component surface.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class finalizadorasFrenteCaixa
        Inherits acessaBanco
        
        ''' <summary>
        ''' One private field backs each public property, 39 in all. The XML element sequence
        ''' follows the property Order values 0 to 38, not the order of the fields here. Integers
        ''' and decimals start at zero and strings at Nothing. A fresh instance therefore writes 0
        ''' for every numeric element, and XmlSerializer leaves out string elements that are still
        ''' Nothing.
        ''' </summary>
        Private idPagamentoField As Integer
        
        Private cupomField As String
        
        Private formaPagamentoField As String
        
        ''' <summary>
        ''' ValorPago travels as text, although TotalCupom, Desconto, Troco and TotalGeral are
        ''' Decimal. Any arithmetic with it needs parsing first, and the parsed result depends on
        ''' the decimal separator used by whoever filled it in.
        ''' </summary>
        Private valorPagoField As String
        
        ''' <summary>
        ''' This date and DataRegistroBD, DataCancelamento and DataPagamentoFormatoDiaMesAno are all
        ''' kept as strings. Nothing in this class parses or checks them, so their format is
        ''' whatever the producer wrote.
        ''' </summary>
        Private dataPagamentoField As String
        
        Private idClienteField As Integer
        
        Private idOperadorField As Integer
        
        ''' <summary>
        ''' Decimal fields are written with the invariant culture, so a TotalCupom of 12.5 appears
        ''' as 12.5 in the XML whatever the machine's regional settings are.
        ''' </summary>
        Private totalCupomField As Decimal
        
        Private idPdvField As Integer
        
        Private numeroCaixaField As String
        
        ''' <summary>
        ''' An Integer element is always written, so a payment whose code was never set still
        ''' carries 0. A receiver cannot tell an unset value from a real 0.
        ''' </summary>
        Private codigoBandeiraField As Integer
        
        Private autorizacaoCartaoField As String
        
        Private tipoCupomField As String
        
        Private idOrganizacaoField As Integer
        
        Private idVendedorField As Integer
        
        Private nomeVendedorField As String
        
        Private descontoField As Decimal
        
        Private qtdParcelasField As Integer
        
        Private dataRegistroBDField As String
        
        Private trocoField As Decimal
        
        ''' <summary>
        ''' Unlike the other Id fields, IdEmpresa is a String. It is stored and compared as text,
        ''' and it is left out of the XML when it is Nothing, whereas the Integer ids are always
        ''' present.
        ''' </summary>
        Private idEmpresaField As String
        
        Private totalGeralField As Decimal
        
        Private qtdItensField As Integer
        
        Private statusCupomField As String
        
        Private motivoCancelamentoField As String
        
        Private dataCancelamentoField As String
        
        Private idContaReceberFidelidadeField As Integer
        
        Private nomeClienteField As String
        
        Private dataPagamentoFormatoDiaMesAnoField As String
        
        Private mACAdressOrigemVendaField As String
        
        Private ipOrigemVendaField As String
        
        Private dadosClienteEntregaField As String
        
        Private dadosOrcamentoLocalField As String
        
        Private dadosClienteEntregaIdClienteLocalField As Integer
        
        ''' <summary>
        ''' PercentualComissaoVendedor is the only Double in the class. A value like 2.5 round-trips
        ''' exactly, but one like 0.1 is a binary approximation, so money computed from it can
        ''' differ in the last places from amounts kept in the Decimal fields.
        ''' </summary>
        Private percentualComissaoVendedorField As Double
        
        Private idOrcamentoLocalField As Integer
        
        Private dadosClientePontuacaoField As String
        
        Private qtdCfeEmitidosField As Integer
        
        ''' <summary>
        ''' This is the last element, with Order 38. Any property added to the class needs an Order
        ''' value too, because XmlSerializer rejects a type in which some serialized members have
        ''' Order and others do not.
        ''' </summary>
        Private sequenciaPagamentoField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property IdPagamento() As Integer
            Get
                ' Getters return the stored field directly, with no computation, default
                ' substitution or validation. That holds for every property in this document.
                Return Me.idPagamentoField
            End Get
            Set
                ' The field is assigned before the event is raised, so a handler that reads
                ' IdPagamento while handling PropertyChanged already sees the new value.
                Me.idPagamentoField = value
                ' No equality check guards the event, so assigning the same value again still
                ' raises PropertyChanged. The name passed must match the property name exactly,
                ' because listeners filter on that string. If the property is renamed without
                ' changing the literal, updates stop reaching them without any error.
                Me.RaisePropertyChanged("IdPagamento")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Cupom() As String
            Get
                Return Me.cupomField
            End Get
            Set
                ' For example, setting Cupom stores the string and raises PropertyChanged once.
                ' The event carries PropertyName "Cupom" and this instance as sender, and it goes
                ' through the RaisePropertyChanged inherited from acessaBanco.
                Me.cupomField = value
                Me.RaisePropertyChanged("Cupom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property FormaPagamento() As String
            Get
                Return Me.formaPagamentoField
            End Get
            Set
                Me.formaPagamentoField = value
                Me.RaisePropertyChanged("FormaPagamento")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ValorPago() As String
            Get
                Return Me.valorPagoField
            End Get
            Set
                Me.valorPagoField = value
                Me.RaisePropertyChanged("ValorPago")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property DataPagamento() As String
            Get
                Return Me.dataPagamentoField
            End Get
            Set
                Me.dataPagamentoField = value
                Me.RaisePropertyChanged("DataPagamento")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property IdCliente() As Integer
            Get
                Return Me.idClienteField
            End Get
            Set
                Me.idClienteField = value
                Me.RaisePropertyChanged("IdCliente")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property IdOperador() As Integer
            Get
                Return Me.idOperadorField
            End Get
            Set
                Me.idOperadorField = value
                Me.RaisePropertyChanged("IdOperador")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property TotalCupom() As Decimal
            Get
                Return Me.totalCupomField
            End Get
            Set
                ' Nothing here ties TotalCupom to TotalGeral, Desconto or Troco. Each setter
                ' updates only its own field, so keeping these amounts consistent is up to the
                ' code that fills the object.
                Me.totalCupomField = value
                Me.RaisePropertyChanged("TotalCupom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property IdPdv() As Integer
            Get
                Return Me.idPdvField
            End Get
            Set
                Me.idPdvField = value
                Me.RaisePropertyChanged("IdPdv")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property NumeroCaixa() As String
            Get
                Return Me.numeroCaixaField
            End Get
            Set
                Me.numeroCaixaField = value
                Me.RaisePropertyChanged("NumeroCaixa")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property CodigoBandeira() As Integer
            Get
                Return Me.codigoBandeiraField
            End Get
            Set
                ' A setter stores any Integer it is given, with no range check. Zero, negative or
                ' very large codes are kept and serialized unchanged.
                Me.codigoBandeiraField = value
                Me.RaisePropertyChanged("CodigoBandeira")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property AutorizacaoCartao() As String
            Get
                Return Me.autorizacaoCartaoField
            End Get
            Set
                Me.autorizacaoCartaoField = value
                Me.RaisePropertyChanged("AutorizacaoCartao")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property TipoCupom() As String
            Get
                Return Me.tipoCupomField
            End Get
            Set
                Me.tipoCupomField = value
                Me.RaisePropertyChanged("TipoCupom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property IdOrganizacao() As Integer
            Get
                Return Me.idOrganizacaoField
            End Get
            Set
                Me.idOrganizacaoField = value
                Me.RaisePropertyChanged("IdOrganizacao")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property IdVendedor() As Integer
            Get
                Return Me.idVendedorField
            End Get
            Set
                Me.idVendedorField = value
                Me.RaisePropertyChanged("IdVendedor")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property NomeVendedor() As String
            Get
                Return Me.nomeVendedorField
            End Get
            Set
                Me.nomeVendedorField = value
                Me.RaisePropertyChanged("NomeVendedor")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property Desconto() As Decimal
            Get
                Return Me.descontoField
            End Get
            Set
                Me.descontoField = value
                Me.RaisePropertyChanged("Desconto")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property QtdParcelas() As Integer
            Get
                Return Me.qtdParcelasField
            End Get
            Set
                ' QtdParcelas is a plain count with no link to any installment data. This class
                ' holds no parcelasCarneFidelidade array, so nothing here checks the count against
                ' actual lines.
                Me.qtdParcelasField = value
                Me.RaisePropertyChanged("QtdParcelas")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property DataRegistroBD() As String
            Get
                Return Me.dataRegistroBDField
            End Get
            Set
                Me.dataRegistroBDField = value
                Me.RaisePropertyChanged("DataRegistroBD")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property Troco() As Decimal
            Get
                Return Me.trocoField
            End Get
            Set
                ' Setting Troco to 2.50 twice in a row raises two PropertyChanged events named
                ' "Troco". Listeners that recalculate on each event will do that work twice.
                Me.trocoField = value
                Me.RaisePropertyChanged("Troco")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property IdEmpresa() As String
            Get
                Return Me.idEmpresaField
            End Get
            Set
                Me.idEmpresaField = value
                Me.RaisePropertyChanged("IdEmpresa")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property TotalGeral() As Decimal
            Get
                Return Me.totalGeralField
            End Get
            Set
                Me.totalGeralField = value
                Me.RaisePropertyChanged("TotalGeral")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property QtdItens() As Integer
            Get
                Return Me.qtdItensField
            End Get
            Set
                Me.qtdItensField = value
                Me.RaisePropertyChanged("QtdItens")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=23)>  _
        Public Property StatusCupom() As String
            Get
                Return Me.statusCupomField
            End Get
            Set
                ' StatusCupom, MotivoCancelamento and DataCancelamento are independent strings.
                ' Setting one neither sets nor clears the others, so a status change and its
                ' reason and date must be assigned separately.
                Me.statusCupomField = value
                Me.RaisePropertyChanged("StatusCupom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=24)>  _
        Public Property MotivoCancelamento() As String
            Get
                Return Me.motivoCancelamentoField
            End Get
            Set
                Me.motivoCancelamentoField = value
                Me.RaisePropertyChanged("MotivoCancelamento")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=25)>  _
        Public Property DataCancelamento() As String
            Get
                Return Me.dataCancelamentoField
            End Get
            Set
                Me.dataCancelamentoField = value
                Me.RaisePropertyChanged("DataCancelamento")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=26)>  _
        Public Property IdContaReceberFidelidade() As Integer
            Get
                Return Me.idContaReceberFidelidadeField
            End Get
            Set
                Me.idContaReceberFidelidadeField = value
                Me.RaisePropertyChanged("IdContaReceberFidelidade")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=27)>  _
        Public Property NomeCliente() As String
            Get
                Return Me.nomeClienteField
            End Get
            Set
                Me.nomeClienteField = value
                Me.RaisePropertyChanged("NomeCliente")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=28)>  _
        Public Property DataPagamentoFormatoDiaMesAno() As String
            Get
                Return Me.dataPagamentoFormatoDiaMesAnoField
            End Get
            Set
                ' This second payment-date string is stored alongside DataPagamento, and neither
                ' setter updates the other. If one changes, the two can disagree unless the caller
                ' sets both.
                Me.dataPagamentoFormatoDiaMesAnoField = value
                Me.RaisePropertyChanged("DataPagamentoFormatoDiaMesAno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=29)>  _
        Public Property MACAdressOrigemVenda() As String
            Get
                Return Me.mACAdressOrigemVendaField
            End Get
            Set
                Me.mACAdressOrigemVendaField = value
                Me.RaisePropertyChanged("MACAdressOrigemVenda")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=30)>  _
        Public Property IpOrigemVenda() As String
            Get
                Return Me.ipOrigemVendaField
            End Get
            Set
                Me.ipOrigemVendaField = value
                Me.RaisePropertyChanged("IpOrigemVenda")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=31)>  _
        Public Property DadosClienteEntrega() As String
            Get
                Return Me.dadosClienteEntregaField
            End Get
            Set
                Me.dadosClienteEntregaField = value
                Me.RaisePropertyChanged("DadosClienteEntrega")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=32)>  _
        Public Property DadosOrcamentoLocal() As String
            Get
                Return Me.dadosOrcamentoLocalField
            End Get
            Set
                Me.dadosOrcamentoLocalField = value
                Me.RaisePropertyChanged("DadosOrcamentoLocal")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=33)>  _
        Public Property DadosClienteEntregaIdClienteLocal() As Integer
            Get
                Return Me.dadosClienteEntregaIdClienteLocalField
            End Get
            Set
                ' This Integer id is separate from the DadosClienteEntrega string. Assigning one
                ' does not change the other, and both are serialized whether or not they refer to
                ' the same client.
                Me.dadosClienteEntregaIdClienteLocalField = value
                Me.RaisePropertyChanged("DadosClienteEntregaIdClienteLocal")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=34)>  _
        Public Property PercentualComissaoVendedor() As Double
            Get
                Return Me.percentualComissaoVendedorField
            End Get
            Set
                Me.percentualComissaoVendedorField = value
                Me.RaisePropertyChanged("PercentualComissaoVendedor")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=35)>  _
        Public Property IdOrcamentoLocal() As Integer
            Get
                Return Me.idOrcamentoLocalField
            End Get
            Set
                Me.idOrcamentoLocalField = value
                Me.RaisePropertyChanged("IdOrcamentoLocal")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=36)>  _
        Public Property DadosClientePontuacao() As String
            Get
                Return Me.dadosClientePontuacaoField
            End Get
            Set
                Me.dadosClientePontuacaoField = value
                Me.RaisePropertyChanged("DadosClientePontuacao")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=37)>  _
        Public Property QtdCfeEmitidos() As Integer
            Get
                Return Me.qtdCfeEmitidosField
            End Get
            Set
                Me.qtdCfeEmitidosField = value
                Me.RaisePropertyChanged("QtdCfeEmitidos")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=38)>  _
        Public Property SequenciaPagamento() As Integer
            Get
                Return Me.sequenciaPagamentoField
            End Get
            Set
                Me.sequenciaPagamentoField = value
                ' The final setter follows the same pattern as all the others: store first, then
                ' raise the event named after the property.
                Me.RaisePropertyChanged("SequenciaPagamento")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(cupomFiscalItens)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(finalizadorasFrenteCaixa)),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class acessaBanco
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' XmlIncludeAttribute on this class lists cupomFiscalItens and finalizadorasFrenteCaixa.
        ''' The serializer then accepts those derived types where acessaBanco is declared, and
        ''' writes an xsi:type marker so the reader can rebuild the right class. The event is
        ''' declared once here and serves derived classes as well.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' A derived class cannot use RaiseEvent on an event declared in its base, so
        ''' finalizadorasFrenteCaixa's setters go through this protected method. RaiseEvent does
        ''' nothing when no handler is attached. When handlers exist, they run synchronously before
        ''' the setter returns, and an exception thrown by one propagates out of the property
        ''' assignment.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' A new PropertyChangedEventArgs is created on every call, and the name string is
            ' passed through exactly as the setter gave it.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class parcelasCarneFidelidade
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Six fields back one installment line, written in Order 0 to 5. This class inherits
        ''' Object instead of acessaBanco and has its own PropertyChanged plumbing at its end. It is
        ''' not among the XmlInclude types listed on acessaBanco.
        ''' </summary>
        Private idParcelaLocalField As Integer
        
        Private idCupomField As Integer
        
        Private numeroParcelaField As Integer
        
        ''' <summary>
        ''' ValorParcela is a Decimal, so installment amounts keep exact cents in memory and in the
        ''' XML. No check relates it to other lines or to any total.
        ''' </summary>
        Private valorParcelaField As Decimal
        
        ''' <summary>
        ''' The due date is kept as a string with no parsing. Sorting lines by this value compares
        ''' text, not dates.
        ''' </summary>
        Private vencimentoField As String
        
        Private tipoCupomField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property IdParcelaLocal() As Integer
            Get
                Return Me.idParcelaLocalField
            End Get
            Set
                ' Same store-then-notify pattern as in finalizadorasFrenteCaixa. Here the event
                ' comes from this class's own declaration below.
                Me.idParcelaLocalField = value
                Me.RaisePropertyChanged("IdParcelaLocal")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property IdCupom() As Integer
            Get
                Return Me.idCupomField
            End Get
            Set
                Me.idCupomField = value
                Me.RaisePropertyChanged("IdCupom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property NumeroParcela() As Integer
            Get
                Return Me.numeroParcelaField
            End Get
            Set
                Me.numeroParcelaField = value
                Me.RaisePropertyChanged("NumeroParcela")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ValorParcela() As Decimal
            Get
                Return Me.valorParcelaField
            End Get
            Set
                Me.valorParcelaField = value
                Me.RaisePropertyChanged("ValorParcela")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Vencimento() As String
            Get
                Return Me.vencimentoField
            End Get
            Set
                Me.vencimentoField = value
                Me.RaisePropertyChanged("Vencimento")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property TipoCupom() As String
            Get
                Return Me.tipoCupomField
            End Get
            Set
                Me.tipoCupomField = value
                Me.RaisePropertyChanged("TipoCupom")
            End Set
        End Property
        
        ''' <summary>
        ''' Each of these classes owns a separate PropertyChanged. A listener on a
        ''' carneCrediarioFidelidade does not hear changes made to its installment lines, so each
        ''' line must be subscribed to on its own.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent here only reaches handlers attached to this particular instance.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class carneCrediarioFidelidade
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Five fields back the booklet. The scalar fields are written at Order 0 to 3, followed by
        ''' the installment array at Order 4.
        ''' </summary>
        Private idCupomField As Integer
        
        Private nomeClienteField As String
        
        Private idClienteField As Integer
        
        Private dataCompraField As String
        
        ''' <summary>
        ''' The installment lines are held as an array reference. XmlArrayAttribute makes the
        ''' serializer write a ParcelasDetalhadas wrapper element with one child per entry, named
        ''' after the item type. On reading, a missing wrapper leaves the array Nothing while an
        ''' empty wrapper gives a zero-length array, so callers should check for Nothing before
        ''' looping.
        ''' </summary>
        Private parcelasDetalhadasField() As parcelasCarneFidelidade
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property IdCupom() As Integer
            Get
                Return Me.idCupomField
            End Get
            Set
                Me.idCupomField = value
                Me.RaisePropertyChanged("IdCupom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property NomeCliente() As String
            Get
                Return Me.nomeClienteField
            End Get
            Set
                Me.nomeClienteField = value
                Me.RaisePropertyChanged("NomeCliente")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property IdCliente() As Integer
            Get
                Return Me.idClienteField
            End Get
            Set
                Me.idClienteField = value
                Me.RaisePropertyChanged("IdCliente")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property DataCompra() As String
            Get
                Return Me.dataCompraField
            End Get
            Set
                Me.dataCompraField = value
                Me.RaisePropertyChanged("DataCompra")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)>  _
        Public Property ParcelasDetalhadas() As parcelasCarneFidelidade()
            Get
                ' The getter returns the same array instance it holds. A caller that changes
                ' elements through it changes this booklet's contents directly.
                Return Me.parcelasDetalhadasField
            End Get
            Set
                ' The setter keeps the array it is given rather than a copy. Replacing an element,
                ' or changing a line through that array afterwards, raises no event here; only
                ' assigning a new array does.
                Me.parcelasDetalhadasField = value
                Me.RaisePropertyChanged("ParcelasDetalhadas")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' This is the booklet's own notification, with the sender being the booklet. It fires
            ' only when one of its five properties is assigned, never when a contained installment
            ' line changes.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
