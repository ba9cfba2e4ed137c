''' <summary>
''' Holds one Orcamentos header. It has ids, customer name and document, and dates and machine
''' identifiers for registration, ticket conversion and deletion. It also has totals, status, String
''' flags each with a matching Literal text, and the item lines in Produtos. Every property only
''' stores and returns its backing field. Totals, flags and their text forms therefore agree only if
''' the code filling them keeps them in step. Dates are Strings, so their format is whatever the
''' writer used.
''' </summary>
Public Class Orcamentos

    Private _idOrcamento As Integer
    Public Property IdOrcamento As Integer
        Get
            Return Me._idOrcamento
        End Get
        Set(ByVal value As Integer)
            Me._idOrcamento = value
        End Set
    End Property

    Private _idCliente As Integer
    Public Property IdCliente As Integer
        Get
            Return Me._idCliente
        End Get
        Set(ByVal value As Integer)
            Me._idCliente = value
        End Set
    End Property

    Private _idVendedor As Integer
    Public Property IdVendedor As Integer
        Get
            Return Me._idVendedor
        End Get
        Set(ByVal value As Integer)
            Me._idVendedor = value
        End Set
    End Property

    ''' <summary>
    ''' NomeCliente is stored apart from IdCliente, so changing the id does not refresh the name.
    ''' </summary>
    Private _nomeCliente As String
    Public Property NomeCliente As String
        Get
            Return Me._nomeCliente
        End Get
        Set(ByVal value As String)
            Me._nomeCliente = value
        End Set
    End Property

    ''' <summary>
    ''' EmitenteLiteral and NomeEnderecoClienteDadosCompletoLiteral are text stored as given, not
    ''' built from the other fields.
    ''' </summary>
    Private _EmitenteLiteral As String
    Public Property EmitenteLiteral As String
        Get
            Return Me._EmitenteLiteral
        End Get
        Set(ByVal value As String)
            Me._EmitenteLiteral = value
        End Set
    End Property

    Private _NomeEnderecoClienteDadosCompletoLiteral As String
    Public Property NomeEnderecoClienteDadosCompletoLiteral As String
        Get
            Return Me._NomeEnderecoClienteDadosCompletoLiteral
        End Get
        Set(ByVal value As String)
            Me._NomeEnderecoClienteDadosCompletoLiteral = value
        End Set
    End Property

    Private _documento As String
    Public Property Documento As String
        Get
            Return Me._documento
        End Get
        Set(ByVal value As String)
            Me._documento = value
        End Set
    End Property
    ''' <summary>
    ''' Dates are held as Strings, so no parsing happens here. Comparing two of them compares text,
    ''' and "10/01" sorts before "9/01".
    ''' </summary>
    Private _dataRegistroBD As String
    Public Property DataRegistroBD As String
        Get
            Return Me._dataRegistroBD
        End Get
        Set(ByVal value As String)
            Me._dataRegistroBD = value
        End Set
    End Property

    Private _dataEmissao As String
    Public Property DataEmissao As String
        Get
            Return Me._dataEmissao
        End Get
        Set(ByVal value As String)
            Me._dataEmissao = value
        End Set
    End Property

    Private _dataEntrega As String
    Public Property DataEntrega As String
        Get
            Return Me._dataEntrega
        End Get
        Set(ByVal value As String)
            Me._dataEntrega = value
        End Set
    End Property

    ''' <summary>
    ''' ConversaoTicket is an Integer defaulting to 0. The three conversion properties after it are
    ''' set separately, and nothing ties them to this value.
    ''' </summary>
    Private _conversaoTicket As Integer
    Public Property ConversaoTicket As Integer
        Get
            Return Me._conversaoTicket
        End Get
        Set(ByVal value As Integer)
            Me._conversaoTicket = value
        End Set
    End Property
    Private _dataConversaoTicket As String
    Public Property DataConversaoTicket As String
        Get
            Return Me._dataConversaoTicket
        End Get
        Set(ByVal value As String)
            Me._dataConversaoTicket = value
        End Set
    End Property
    Private _idOperadorCaixaConversaoTicket As Integer
    Public Property IdOperadorCaixaConversaoTicket As Integer
        Get
            Return Me._idOperadorCaixaConversaoTicket
        End Get
        Set(ByVal value As Integer)
            Me._idOperadorCaixaConversaoTicket = value
        End Set
    End Property

    ''' <summary>
    ''' This string is stored as given, with no MAC address format check.
    ''' </summary>
    Private _macAddressConversaoTicket As String
    Public Property MacAddressConversaoTicket As String
        Get
            Return Me._macAddressConversaoTicket
        End Get
        Set(ByVal value As String)
            Me._macAddressConversaoTicket = value
        End Set
    End Property
    Private _macAddressRegistroBD As String
    Public Property MacAddressRegistroBD As String
        Get
            Return Me._macAddressRegistroBD
        End Get
        Set(ByVal value As String)
            Me._macAddressRegistroBD = value
        End Set
    End Property

    ''' <summary>
    ''' TotalPedido is not summed from Produtos. For example, two items with SubTotal 5 and 7 leave
    ''' it at 0 until it is set to 12.
    ''' </summary>
    Private _totalPedido As Double
    Public Property TotalPedido As Double
        Get
            Return Me._totalPedido
        End Get
        Set(ByVal value As Double)
            Me._totalPedido = value
        End Set
    End Property

    ''' <summary>
    ''' QtdItens is a Double, so it can hold fractional values such as 3.5.
    ''' </summary>
    Private _qtdItens As Double
    Public Property QtdItens As Double
        Get
            Return Me._qtdItens
        End Get
        Set(ByVal value As Double)
            Me._qtdItens = value
        End Set
    End Property

    Private _status As String
    ''' <summary>
    ''' The brackets only escape the identifier, so callers simply write Status.
    ''' </summary>
    Public Property [Status] As String
        Get
            Return Me._status
        End Get
        Set(ByVal value As String)
            Me._status = value
        End Set
    End Property

    Private _obs As String
    ''' <summary>
    ''' VB names are case-insensitive, so callers can write this property as OBS or as Obs.
    ''' </summary>
    Public Property OBS As String
        Get
            Return Me._obs
        End Get
        Set(ByVal value As String)
            Me._obs = value
        End Set
    End Property
    ''' <summary>
    ''' _produtos starts as Nothing, so code that reads Produtos before a list is assigned must
    ''' handle that.
    ''' </summary>
    Private _produtos As List(Of OrcamentoItens)

    ''' <summary>
    ''' The setter keeps the caller's list reference and the getter returns that same list. Adding
    ''' or removing items through either side changes what this object holds.
    ''' </summary>
    Public Property Produtos As List(Of OrcamentoItens)
        Get
            Return Me._produtos
        End Get
        Set(ByVal value As List(Of OrcamentoItens))
            Me._produtos = value
        End Set
    End Property
    ''' <summary>
    ''' EmiteNFE, EmiteNFP and RecebeNaEntrega are Strings, and their Literal counterparts are
    ''' stored separately. Updating one does not update the other.
    ''' </summary>
    Private _emiteNFe As String
    Public Property EmiteNFE As String
        Get
            Return Me._emiteNFe
        End Get
        Set(ByVal value As String)
            Me._emiteNFe = value
        End Set
    End Property

    Private _emiteNFp As String
    Public Property EmiteNFP As String
        Get
            Return Me._emiteNFp
        End Get
        Set(ByVal value As String)
            Me._emiteNFp = value
        End Set
    End Property
    Private _recebeNaEntrega As String
    Public Property RecebeNaEntrega As String
        Get
            Return Me._recebeNaEntrega
        End Get
        Set(ByVal value As String)
            Me._recebeNaEntrega = value
        End Set
    End Property

    Private _literalEmiteNFe As String
    Public Property LiteralEmiteNFe As String
        Get
            Return Me._literalEmiteNFe
        End Get
        Set(ByVal value As String)
            Me._literalEmiteNFe = value
        End Set
    End Property

    Private _literalEmiteNFP As String
    Public Property LiteralEmiteNFP As String
        Get
            Return Me._literalEmiteNFP
        End Get
        Set(ByVal value As String)
            Me._literalEmiteNFP = value
        End Set
    End Property
    Private _literalRecebeNaEntrega As String
    Public Property LiteralRecebeNaEntrega As String
        Get
            Return Me._literalRecebeNaEntrega
        End Get
        Set(ByVal value As String)
            Me._literalRecebeNaEntrega = value
        End Set
    End Property
    ''' <summary>
    ''' LiteralConverteuVenda has no flag partner in this class. It is not derived from the Integer
    ''' ConversaoTicket.
    ''' </summary>
    Private _literalConverteuVenda As String
    Public Property LiteralConverteuVenda As String
        Get
            Return Me._literalConverteuVenda
        End Get
        Set(ByVal value As String)
            Me._literalConverteuVenda = value
        End Set
    End Property

    Private _dataExclusao As String
    Public Property DataExclusao As String
        Get
            Return Me._dataExclusao
        End Get
        Set(ByVal value As String)
            Me._dataExclusao = value
        End Set
    End Property

    ''' <summary>
    ''' This id is a String, unlike the Integer IdVendedor, so comparing the two needs a conversion.
    ''' </summary>
    Private _idVendedorExclusao As String
    Public Property IdVendedorExclusao As String
        Get
            Return Me._idVendedorExclusao
        End Get
        Set(ByVal value As String)
            Me._idVendedorExclusao = value
        End Set
    End Property

    Private _numeroCaixa As String
    Public Property NumeroCaixa As String
        Get
            Return Me._numeroCaixa
        End Get
        Set(ByVal value As String)
            Me._numeroCaixa = value
        End Set
    End Property

    ''' <summary>
    ''' IdShaOrcamento is a String id kept alongside the Integer IdOrcamento. Nothing here computes
    ''' or checks it.
    ''' </summary>
    Private _idShaOrcamento As String
    Public Property IdShaOrcamento As String
        Get
            Return Me._idShaOrcamento
        End Get
        Set(ByVal value As String)
            Me._idShaOrcamento = value
        End Set
    End Property
End Class
