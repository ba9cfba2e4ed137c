''' <summary>
''' Holds one line of an Orcamentos record, which keeps these in its Produtos list. Each property
''' only stores and returns a backing field, so SubTotal is not linked to Qtd and Preco, and Qtd is
''' not checked against QtdEstoque.
''' </summary>
Public Class OrcamentoItens

    Private _idOrcamento As Integer
    Public Property IdOrcamento As Integer
        Get
            Return Me._idOrcamento
        End Get
        Set(ByVal value As Integer)
            Me._idOrcamento = value
        End Set
    End Property

    ''' <summary>
    ''' Sequencia and IdSequenciaFilho are separate Integers defaulting to 0. Nothing here enforces
    ''' their uniqueness within one IdOrcamento.
    ''' </summary>
    Private _sequencia As Integer
    Public Property Sequencia As Integer
        Get
            Return Me._sequencia
        End Get
        Set(ByVal value As Integer)
            Me._sequencia = value
        End Set
    End Property

    Private _idSequenciaFilho As Integer
    Public Property IdSequenciaFilho As Integer
        Get
            Return Me._idSequenciaFilho
        End Get
        Set(ByVal value As Integer)
            Me._idSequenciaFilho = value
        End Set
    End Property

    Private _idSku As Integer
    Public Property IdSku As Integer
        Get
            Return Me._idSku
        End Get
        Set(ByVal value As Integer)
            Me._idSku = value
        End Set
    End Property

    ''' <summary>
    ''' CodigoEan is kept as a String, so leading zeros survive that an Integer would drop.
    ''' </summary>
    Private _codigoEan As String
    Public Property CodigoEan As String
        Get
            Return Me._codigoEan
        End Get
        Set(ByVal value As String)
            Me._codigoEan = value
        End Set
    End Property

    ''' <summary>
    ''' A Double quantity allows fractions such as 0.5, but binary rounding applies: adding 0.1
    ''' three times gives 0.30000000000000004, not 0.3.
    ''' </summary>
    Private _qtd As Double
    Public Property Qtd As Double
        Get
            Return Me._qtd
        End Get
        Set(ByVal value As Double)
            Me._qtd = value
        End Set
    End Property

    Private _preco As Double
    Public Property Preco As Double
        Get
            Return Me._preco
        End Get
        Set(ByVal value As Double)
            Me._preco = value
        End Set
    End Property

    Private _Nome As String
    Public Property Nome As String
        Get
            Return Me._Nome
        End Get
        Set(ByVal value As String)
            Me._Nome = value
        End Set
    End Property

    ''' <summary>
    ''' SubTotal is stored, not derived. After setting Qtd = 2 and Preco = 3.5, SubTotal stays 0
    ''' until it is explicitly assigned 7.
    ''' </summary>
    Private _SubTotal As Double
    Public Property SubTotal As Double
        Get
            Return Me._SubTotal
        End Get
        Set(ByVal value As Double)
            Me._SubTotal = value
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
    ''' IdCliente and IdVendedor are repeated on every line. Nothing keeps them equal to the values
    ''' on the parent Orcamentos.
    ''' </summary>
    Private _idCliente As Integer
    Public Property IdCliente As Integer
        Get
            Return Me._idCliente
        End Get
        Set(ByVal value As Integer)
            Me._idCliente = value
        End Set

    End Property

    ''' <summary>
    ''' QtdEstoque is held independently, and a Qtd larger than it is not rejected here.
    ''' </summary>
    Private _qtdEstoque As Double
    Public Property QtdEstoque As Double
        Get
            Return Me._qtdEstoque
        End Get
        Set(ByVal value As Double)
            Me._qtdEstoque = value
        End Set
    End Property

    Private _obs As String
    Public Property Obs As String
        Get
            Return Me._obs
        End Get
        Set(ByVal value As String)
            Me._obs = value
        End Set
    End Property


End Class
