' Holds one coupon record in the XML form exchanged with a SOAP service. It has scalar header
' values, three arrays of finalizadorasFrenteCaixa, cupomFiscalItens and carneCrediarioFidelidade
' entries, and three opaque Dados* strings. When XML is deserialized into it, the serializer sets
' each property in the sequence fixed by Order 0 to 22, and every setter stores the value and then
' raises PropertyChanged. The arrays are held by reference, so changing an element inside one
' raises no event; only assigning a new array does.
Namespace ServiceReferenceCupom
    
    ''' <summary>
    ''' XmlType puts the type in the XML namespace named there. Element names equal the property
    ''' names, so renaming a property changes the XML it reads and writes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CupomReimpressaoCaixa
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields default to Nothing for Strings and arrays and to 0 for numbers. They keep
        ''' those defaults for any element the XML lacks.
        ''' </summary>
        Private numeroCupomField As String
        
        ''' <summary>
        ''' Valor, Troco and Desconto are Doubles, which are binary floating point, so a value such
        ''' as 0.1 is not held exactly and sums can differ slightly in their last digits.
        ''' </summary>
        Private valorField As Double
        
        Private dataField As String
        
        Private operadorField As String
        
        Private documentoField As String
        
        Private qtdCfeEmitidosField As Integer
        
        Private nomeVendedorField As String
        
        Private finalizadorasCupomField() As finalizadorasFrenteCaixa
        
        Private itensCupomField() As cupomFiscalItens
        
        Private carneCrediarioFidelidadeField() As carneCrediarioFidelidade
        
        Private trocoField As Double
        
        Private idOperadorField As Integer
        
        Private nomeClienteFidelidadeField As String
        
        Private codigoClienteFidelidadeField As String
        
        Private descontoField As Double
        
        Private numeroCaixaField As Integer
        
        ''' <summary>
        ''' IdFilial is a String in this type, while NumeroCaixa and IdOperador are Integers, so
        ''' callers convert branch ids that come from Integer sources.
        ''' </summary>
        Private idFilialField As String
        
        Private tipoCupomField As String
        
        Private idOrcamentoLocalField As Integer
        
        Private dadosClienteEntregaIdClienteLocalField As Integer
        
        Private dadosOrcamentoLocalField As String
        
        Private dadosClienteEntregaField As String
        
        Private dadosClientePontuacaoField As String
        
        ''' <summary>
        ''' The Order values run from 0 to 22. Once any member carries Order, XmlSerializer requires
        ''' every serialized member to carry one, so a new property takes Order 23.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property NumeroCupom() As String
            Get
                Return Me.numeroCupomField
            End Get
            Set
                Me.numeroCupomField = value
                Me.RaisePropertyChanged("NumeroCupom")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Valor() As Double
            Get
                Return Me.valorField
            End Get
            Set
                Me.valorField = value
                Me.RaisePropertyChanged("Valor")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Data() As String
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Operador() As String
            Get
                Return Me.operadorField
            End Get
            Set
                Me.operadorField = value
                Me.RaisePropertyChanged("Operador")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Documento() As String
            Get
                Return Me.documentoField
            End Get
            Set
                Me.documentoField = value
                Me.RaisePropertyChanged("Documento")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property QtdCfeEmitidos() As Integer
            Get
                Return Me.qtdCfeEmitidosField
            End Get
            Set
                Me.qtdCfeEmitidosField = value
                Me.RaisePropertyChanged("QtdCfeEmitidos")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property NomeVendedor() As String
            Get
                Return Me.nomeVendedorField
            End Get
            Set
                Me.nomeVendedorField = value
                Me.RaisePropertyChanged("NomeVendedor")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArray writes FinalizadorasCupom as a wrapper element holding one child per entry. An
        ''' array of length zero gives an empty wrapper, while Nothing leaves the element out. On
        ''' reading, a missing wrapper leaves the property as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=7)>  _
        Public Property FinalizadorasCupom() As finalizadorasFrenteCaixa()
            Get
                Return Me.finalizadorasCupomField
            End Get
            Set
                ' Only replacing the array raises PropertyChanged. The getter hands out the stored
                ' array itself, so writing into one of its elements changes the data without any
                ' event.
                Me.finalizadorasCupomField = value
                Me.RaisePropertyChanged("FinalizadorasCupom")
            End Set
        End Property
        
        ''' <summary>
        ''' Follows the same wrapper and Nothing rules as FinalizadorasCupom; by default each child
        ''' element is named after its element type.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=8)>  _
        Public Property ItensCupom() As cupomFiscalItens()
            Get
                Return Me.itensCupomField
            End Get
            Set
                Me.itensCupomField = value
                Me.RaisePropertyChanged("ItensCupom")
            End Set
        End Property
        
        ''' <summary>
        ''' Follows the same array, wrapper and event rules as the two array properties above.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=9)>  _
        Public Property CarneCrediarioFidelidade() As carneCrediarioFidelidade()
            Get
                Return Me.carneCrediarioFidelidadeField
            End Get
            Set
                Me.carneCrediarioFidelidadeField = value
                Me.RaisePropertyChanged("CarneCrediarioFidelidade")
            End Set
        End Property
        
        ''' <summary>
        ''' Troco is a Double, like Valor and Desconto, and a missing element reads as 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property Troco() As Double
            Get
                Return Me.trocoField
            End Get
            Set
                Me.trocoField = value
                Me.RaisePropertyChanged("Troco")
            End Set
        End Property
        
        ''' <summary>
        ''' After deserialization, 0 means either an explicit zero or a missing element; the two
        ''' cases cannot be told apart.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property IdOperador() As Integer
            Get
                Return Me.idOperadorField
            End Get
            Set
                Me.idOperadorField = value
                Me.RaisePropertyChanged("IdOperador")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property NomeClienteFidelidade() As String
            Get
                Return Me.nomeClienteFidelidadeField
            End Get
            Set
                Me.nomeClienteFidelidadeField = value
                Me.RaisePropertyChanged("NomeClienteFidelidade")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property CodigoClienteFidelidade() As String
            Get
                Return Me.codigoClienteFidelidadeField
            End Get
            Set
                Me.codigoClienteFidelidadeField = value
                Me.RaisePropertyChanged("CodigoClienteFidelidade")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property Desconto() As Double
            Get
                Return Me.descontoField
            End Get
            Set
                Me.descontoField = value
                Me.RaisePropertyChanged("Desconto")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property NumeroCaixa() As Integer
            Get
                Return Me.numeroCaixaField
            End Get
            Set
                Me.numeroCaixaField = value
                Me.RaisePropertyChanged("NumeroCaixa")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property IdFilial() As String
            Get
                Return Me.idFilialField
            End Get
            Set
                Me.idFilialField = value
                Me.RaisePropertyChanged("IdFilial")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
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
        ''' Both IdOrcamentoLocal and DadosClienteEntregaIdClienteLocal read as 0 when the element
        ''' is missing, which cannot be told apart from an explicit 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property IdOrcamentoLocal() As Integer
            Get
                Return Me.idOrcamentoLocalField
            End Get
            Set
                Me.idOrcamentoLocalField = value
                Me.RaisePropertyChanged("IdOrcamentoLocal")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property DadosClienteEntregaIdClienteLocal() As Integer
            Get
                Return Me.dadosClienteEntregaIdClienteLocalField
            End Get
            Set
                Me.dadosClienteEntregaIdClienteLocalField = value
                Me.RaisePropertyChanged("DadosClienteEntregaIdClienteLocal")
            End Set
        End Property
        
        ''' <summary>
        ''' DadosOrcamentoLocal, DadosClienteEntrega and DadosClientePontuacao are opaque Strings to
        ''' this class; nothing here parses their contents.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property DadosOrcamentoLocal() As String
            Get
                Return Me.dadosOrcamentoLocalField
            End Get
            Set
                Me.dadosOrcamentoLocalField = value
                Me.RaisePropertyChanged("DadosOrcamentoLocal")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property DadosClienteEntrega() As String
            Get
                Return Me.dadosClienteEntregaField
            End Get
            Set
                Me.dadosClienteEntregaField = value
                Me.RaisePropertyChanged("DadosClienteEntrega")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property DadosClientePontuacao() As String
            Get
                Return Me.dadosClientePontuacaoField
            End Get
            Set
                Me.dadosClientePontuacaoField = value
                Me.RaisePropertyChanged("DadosClientePontuacao")
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers attached to this event run synchronously on the thread doing the assignment,
        ''' including during deserialization.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached. Being Protected, the sub lets a
            ' subclass raise the event for a property it adds.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
