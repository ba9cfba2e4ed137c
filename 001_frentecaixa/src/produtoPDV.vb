''' <summary>
''' Holds one product as a point-of-sale item: identifiers, names, price and quantity, tax codes and
''' rates, pack and child-item data, IBPT values, and a wholesale price with its minimum quantity.
''' Every member is a plain property over a private field with no validation or conversion. Prices,
''' quantities and rates are kept as strings, exactly as the caller supplies them. The second
''' constructor builds a copy from another instance through the public properties. Every field is a
''' value type or a String, so the copy shares no mutable state with its source.
''' </summary>
Public Class produtoPDV
    ''' <summary>
    ''' The only Long field, and it stays numeric while most product data below is held as text.
    ''' </summary>
    Private _codigoProdutoRetaguarda As Long
    Private _codigoBarras As String
    Private _nomeProduto As String
    Private _marca As String
    Private _NomeCupomTicket As String
    ''' <summary>
    ''' From here on, price, quantity and rate fields are strings, so any arithmetic needs the
    ''' caller to parse them. A new instance leaves them Nothing.
    ''' </summary>
    Private _precoProduto As String
    Private _qtdProduto As String
    Private _undProduto As String
    Private _tipoAliquota As String
    Private _valorAliquota As String
    ''' <summary>
    ''' Defaults to False on a new instance and is copied as a plain Boolean value.
    ''' </summary>
    Private _produtoPesado As Boolean
    Private _ncm As String
    ''' <summary>
    ''' Integer that stays 0 when it is never set.
    ''' </summary>
    Private _balanca As Integer

    ''' <summary>
    ''' Tax codes and rates are stored as strings, so codes keep any leading zeros they are given.
    ''' Nothing here checks their length or content.
    ''' </summary>
    Private _impostoCodigoCFOP As String
    Private _impostoCodigoOrigem As String
    Private _impostoCodigoCST As String
    Private _impostoCodigoCSOSN As String
    Private _impostoCodigoPIS As String
    Private _impostoCodigoCOFINS As String
    Private _aliquotaPIS As String
    Private _aliquotaCOFINS As String
    Private _impostoCEST As String
    Private _impostoANP As String
    Private _impostoDescricaoANP As String
    ''' <summary>
    ''' Exposed as IdSeqenciaProdutoFilho, which is a name different from this field's.
    ''' </summary>
    Private _idSequenciaProdutoFilho As Integer
    ''' <summary>
    ''' Exposed as ComposicaoProdutosFilhos.
    ''' </summary>
    Private _composicaoAtributosProdutoFilho As String
    Private _SequenciaQtdUNDPacote As Integer
    ''' <summary>
    ''' The only Double field, so unlike the string quantities it needs no parsing. A value such as
    ''' 0.1 is held only approximately.
    ''' </summary>
    Private _unidadeQTDPacote As Double
    ''' <summary>
    ''' Exposed as QtdEstoqueFilial.
    ''' </summary>
    Private _qtdEstoque As String
    Private _IBPTFederal As String
    Private _IBPTEstadual As String
    ''' <summary>
    ''' The wholesale threshold and price are strings too. This class never compares QtdProduto with
    ''' QtdMinimaAtacado, so choosing PrecoAtacado over PrecoProduto is left to callers.
    ''' </summary>
    Private _QtdMinimaAtacado As String
    Private _PrecoAtacado As String

    ''' <summary>
    ''' Leaves every string Nothing, every number 0 and ProdutoPesado False, so callers must set
    ''' each property they later read.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Copies all 33 properties one by one. A property added to the class must also be added here,
    ''' or copies will carry its default value. A Nothing argument throws NullReferenceException at
    ''' the first read.
    ''' </summary>
    Public Sub New(pObjProdutoPDV As produtoPDV)
        Me.CodigoBarras = pObjProdutoPDV.CodigoBarras
        Me.NomeProduto = pObjProdutoPDV.NomeProduto
        Me.NomeCupomTicket = pObjProdutoPDV.NomeCupomTicket
        Me.Marca = pObjProdutoPDV.Marca
        Me.PrecoProduto = pObjProdutoPDV.PrecoProduto
        Me.QtdProduto = pObjProdutoPDV.QtdProduto
        Me.UndProduto = pObjProdutoPDV.UndProduto
        Me.TipoAliquota = pObjProdutoPDV.TipoAliquota
        Me.ValorAliquota = pObjProdutoPDV.ValorAliquota
        Me.ProdutoPesado = pObjProdutoPDV.ProdutoPesado
        ' Assignment order does not matter here, because no setter reads or changes another field.
        Me.CodigoProdutoRetaguarda = pObjProdutoPDV.CodigoProdutoRetaguarda
        Me.NCM = pObjProdutoPDV.NCM
        Me.Balanca = pObjProdutoPDV.Balanca
        Me.ImpostoCodigoCFOP = pObjProdutoPDV.ImpostoCodigoCFOP
        Me.ImpostoCodigoCST = pObjProdutoPDV.ImpostoCodigoCST
        Me.ImpostoCodigoOrigem = pObjProdutoPDV.ImpostoCodigoOrigem
        Me.ImpostoCodigoCSOSN = pObjProdutoPDV.ImpostoCodigoCSOSN
        Me.ImpostoCodigoPIS = pObjProdutoPDV.ImpostoCodigoPIS
        Me.ImpostoCodigoCOFINS = pObjProdutoPDV.ImpostoCodigoCOFINS
        Me.ImpostoCEST = pObjProdutoPDV.ImpostoCEST
        Me.ImpostoCodigoANP = pObjProdutoPDV.ImpostoCodigoANP
        Me.ImpostoDescricaoANP = pObjProdutoPDV.ImpostoDescricaoANP
        Me.AliquotaCOFINS = pObjProdutoPDV.AliquotaCOFINS
        Me.AliquotaPIS = pObjProdutoPDV.AliquotaPIS

        ' Child-item, pack, stock, IBPT and wholesale values follow the tax block. Because Strings
        ' are immutable and Double and Integer copy by value, later changes to the source do not
        ' reach the copy.
        Me.IdSeqenciaProdutoFilho = pObjProdutoPDV.IdSeqenciaProdutoFilho
        Me.ComposicaoProdutosFilhos = pObjProdutoPDV.ComposicaoProdutosFilhos
        Me.SequenciaQtdUNDPacote = pObjProdutoPDV.SequenciaQtdUNDPacote
        Me.UnidadeQTDPacote = pObjProdutoPDV.UnidadeQTDPacote
        Me.QtdEstoqueFilial = pObjProdutoPDV.QtdEstoqueFilial
        Me.IBPTFederal = pObjProdutoPDV.IBPTFederal
        Me.IBPTEstadual = pObjProdutoPDV.IBPTEstadual
        Me.PrecoAtacado = pObjProdutoPDV.PrecoAtacado
        Me.QtdMinimaAtacado = pObjProdutoPDV.QtdMinimaAtacado

    End Sub
    ''' <summary>
    ''' Setters store the value unchanged, so a zero or negative code is accepted.
    ''' </summary>
    Public Property CodigoProdutoRetaguarda() As Long
        Get
            Return _codigoProdutoRetaguarda
        End Get
        Set(ByVal Valor As Long)
            _codigoProdutoRetaguarda = Valor
        End Set
    End Property
    Public Property CodigoBarras() As String
        Get
            Return _codigoBarras
        End Get
        Set(ByVal Valor As String)
            _codigoBarras = Valor
        End Set
    End Property

    Public Property NomeProduto() As String
        Get
            Return _nomeProduto
        End Get
        Set(ByVal Valor As String)
            _nomeProduto = Valor
        End Set
    End Property
    Public Property Marca() As String
        Get
            Return _marca
        End Get
        Set(ByVal Valor As String)
            _marca = Valor
        End Set
    End Property
    Public Property NomeCupomTicket() As String
        Get
            Return _NomeCupomTicket
        End Get
        Set(ByVal Valor As String)
            _NomeCupomTicket = Valor
        End Set
    End Property
    ''' <summary>
    ''' Returns the stored text as is. For example, a price set as "10,50" reads back as "10,50",
    ''' and handling the decimal separator belongs to the caller.
    ''' </summary>
    Public Property PrecoProduto() As String
        Get
            Return _precoProduto
        End Get
        Set(ByVal Valor As String)
            _precoProduto = Valor
        End Set
    End Property
    Public Property QtdProduto() As String
        Get
            Return _qtdProduto
        End Get
        Set(ByVal Valor As String)
            _qtdProduto = Valor
        End Set
    End Property
    Public Property UndProduto() As String
        Get
            Return _undProduto
        End Get
        Set(ByVal Valor As String)
            _undProduto = Valor
        End Set
    End Property
    Public Property TipoAliquota() As String
        Get
            Return _tipoAliquota
        End Get
        Set(ByVal Valor As String)
            _tipoAliquota = Valor
        End Set
    End Property
    Public Property ValorAliquota() As String
        Get
            Return _valorAliquota
        End Get
        Set(ByVal Valor As String)
            _valorAliquota = Valor
        End Set
    End Property

    ''' <summary>
    ''' Only stores the flag: nothing in this class changes QtdProduto or Balanca based on it.
    ''' </summary>
    Public Property ProdutoPesado() As Boolean
        Get
            Return _produtoPesado
        End Get
        Set(ByVal Value As Boolean)
            _produtoPesado = Value
        End Set
    End Property

    Public Property NCM() As String
        Get
            Return _ncm
        End Get
        Set(ByVal value As String)
            _ncm = value
        End Set
    End Property
    Public Property Balanca() As Integer
        Get
            Return _balanca
        End Get
        Set(ByVal value As Integer)
            _balanca = value
        End Set
    End Property

    Public Property ImpostoCodigoCFOP() As String
        Get
            Return _impostoCodigoCFOP
        End Get
        Set(ByVal Value As String)
            _impostoCodigoCFOP = Value
        End Set
    End Property
    Public Property ImpostoCodigoOrigem() As String
        Get
            Return _impostoCodigoOrigem
        End Get
        Set(ByVal Value As String)
            _impostoCodigoOrigem = Value
        End Set
    End Property

    Public Property ImpostoCodigoCST() As String
        Get
            Return _impostoCodigoCST
        End Get
        Set(ByVal Value As String)
            _impostoCodigoCST = Value
        End Set
    End Property
    Public Property ImpostoCodigoCSOSN() As String
        Get
            Return _impostoCodigoCSOSN
        End Get
        Set(ByVal Value As String)
            _impostoCodigoCSOSN = Value
        End Set
    End Property

    Public Property ImpostoCodigoPIS() As String
        Get
            Return _impostoCodigoPIS
        End Get
        Set(ByVal Value As String)
            _impostoCodigoPIS = Value
        End Set
    End Property
    Public Property ImpostoCodigoCOFINS() As String
        Get
            Return _impostoCodigoCOFINS
        End Get
        Set(ByVal Value As String)
            _impostoCodigoCOFINS = Value
        End Set
    End Property
    Public Property AliquotaPIS() As String
        Get
            Return _aliquotaPIS
        End Get
        Set(ByVal Value As String)
            _aliquotaPIS = Value
        End Set
    End Property
    Public Property AliquotaCOFINS() As String
        Get
            Return _aliquotaCOFINS
        End Get
        Set(ByVal Value As String)
            _aliquotaCOFINS = Value
        End Set
    End Property
    Public Property ImpostoCEST() As String
        Get
            Return _impostoCEST
        End Get
        Set(ByVal Value As String)
            _impostoCEST = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes _impostoANP, so the property and its field have different names.
    ''' </summary>
    Public Property ImpostoCodigoANP() As String
        Get
            Return _impostoANP
        End Get
        Set(ByVal Value As String)
            _impostoANP = Value
        End Set
    End Property

    Public Property ImpostoDescricaoANP() As String
        Get
            Return _impostoDescricaoANP
        End Get
        Set(ByVal Value As String)
            _impostoDescricaoANP = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by _idSequenciaProdutoFilho. The property name differs from the field name, so search
    ''' for both when tracing its use.
    ''' </summary>
    Public Property IdSeqenciaProdutoFilho() As Integer
        Get
            Return _idSequenciaProdutoFilho
        End Get
        Set(ByVal Valor As Integer)
            _idSequenciaProdutoFilho = Valor
        End Set
    End Property
    ''' <summary>
    ''' Backed by _composicaoAtributosProdutoFilho.
    ''' </summary>
    Public Property ComposicaoProdutosFilhos() As String
        Get
            Return _composicaoAtributosProdutoFilho
        End Get
        Set(ByVal Valor As String)
            _composicaoAtributosProdutoFilho = Valor
        End Set
    End Property
    Public Property SequenciaQtdUNDPacote() As Integer
        Get
            Return _SequenciaQtdUNDPacote
        End Get
        Set(ByVal Valor As Integer)
            _SequenciaQtdUNDPacote = Valor
        End Set
    End Property
    ''' <summary>
    ''' Stored as Double, so decimal quantities are held only as binary floating-point
    ''' approximations.
    ''' </summary>
    Public Property UnidadeQTDPacote() As Double
        Get
            Return _unidadeQTDPacote
        End Get
        Set(ByVal Valor As Double)
            _unidadeQTDPacote = Valor
        End Set
    End Property

    ''' <summary>
    ''' Backed by _qtdEstoque and holds stock as text.
    ''' </summary>
    Public Property QtdEstoqueFilial() As String
        Get
            Return _qtdEstoque
        End Get
        Set(ByVal Valor As String)
            _qtdEstoque = Valor
        End Set
    End Property

    Public Property IBPTFederal() As String
        Get
            Return _IBPTFederal
        End Get
        Set(ByVal Valor As String)
            _IBPTFederal = Valor
        End Set
    End Property

    Public Property IBPTEstadual() As String
        Get
            Return _IBPTEstadual
        End Get
        Set(ByVal Valor As String)
            _IBPTEstadual = Valor
        End Set
    End Property
    ''' <summary>
    ''' Has no link to QtdProduto. For example, with QtdMinimaAtacado "10" and QtdProduto "12", this
    ''' class still returns PrecoProduto and PrecoAtacado unchanged, and the comparison is left to
    ''' callers.
    ''' </summary>
    Public Property QtdMinimaAtacado() As String
        Get
            Return _QtdMinimaAtacado
        End Get
        Set(ByVal value As String)
            _QtdMinimaAtacado = value
        End Set
    End Property
    ''' <summary>
    ''' Like PrecoProduto, kept as unchecked text. It is Nothing when never set, or when copied from
    ''' an instance that never set it.
    ''' </summary>
    Public Property PrecoAtacado() As String
        Get
            Return _PrecoAtacado
        End Get
        Set(ByVal value As String)
            _PrecoAtacado = value
        End Set
    End Property
End Class
