''' <summary>
''' One payment applied to a coupon: amount, discount, card brand, authorization, installments,
''' loyalty customer and its place in the payment sequence.
''' </summary>
Public Class valoresPagosPagamentoCupom
    ''' <summary>
    ''' Backing field for Valor. Decimal holds currency amounts exactly in base ten, so 0.10 + 0.20
    ''' gives 0.30 with no binary rounding error.
    ''' </summary>
    Private _valor As Decimal
    Private _numeroAutorizacao As String
    Private _codigoBandeira As Integer
    Private _nomeFormaPagamento As String
    Private _idClienteFidelidade As Integer
    Private _nomeClienteFidelidade As String
    Private _documentoClienteFidelidade As String
    Private _numeroParcelamento As Integer
    Private _descontoPagamento As Decimal
    Private _sequencia As Integer

    ''' <summary>
    ''' Leaves the numbers at zero and the strings at Nothing.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copies every property except DescontoPagamento, which stays zero in the copy. vp must not be
    ''' Nothing. Later changes to vp do not reach the copy.
    ''' </summary>
    Public Sub New(vp As valoresPagosPagamentoCupom)
        ' Each assignment goes through a setter that only stores the value, so the order of these
        ' lines does not change the result.
        NomeFormaPagamento = vp.NomeFormaPagamento
        Valor = vp.Valor
        CodigoBandeira = vp.CodigoBandeira
        ' The copy shares each string reference with vp. This is harmless because .NET strings are
        ' immutable.
        NumeroAutorizacao = vp.NumeroAutorizacao
        IdClienteFidelidade = vp.IdClienteFidelidade
        NomeClienteFidelidade = vp.NomeClienteFidelidade
        NumeroParcelamento = vp.NumeroParcelamento
        Sequencia = vp.Sequencia
        DocumentoClienteFidelidade = vp.DocumentoClienteFidelidade
    End Sub

    ''' <summary>
    ''' The setter accepts any Decimal, including zero and negative amounts, with no range check.
    ''' </summary>
    Public Property Valor As Decimal
        Get
            Return _valor
        End Get
        Set(value As Decimal)
            _valor = value
        End Set
    End Property

    Public Property NumeroAutorizacao As String
        Get
            Return _numeroAutorizacao
        End Get
        Set(value As String)
            _numeroAutorizacao = value
        End Set
    End Property

    ''' <summary>
    ''' Stays zero until assigned, because Integer fields default to zero and the parameterless
    ''' constructor sets nothing.
    ''' </summary>
    Public Property CodigoBandeira As Integer
        Get
            Return _codigoBandeira
        End Get
        Set(value As Integer)
            _codigoBandeira = value
        End Set
    End Property

    Public Property NomeFormaPagamento As String
        Get
            Return _nomeFormaPagamento
        End Get
        Set(value As String)
            _nomeFormaPagamento = value
        End Set
    End Property

    Public Property IdClienteFidelidade As Integer
        Get
            Return _idClienteFidelidade
        End Get
        Set(value As Integer)
            _idClienteFidelidade = value
        End Set
    End Property

    Public Property NomeClienteFidelidade As String
        Get
            Return _nomeClienteFidelidade
        End Get
        Set(value As String)
            _nomeClienteFidelidade = value
        End Set
    End Property

    Public Property DocumentoClienteFidelidade As String
        Get
            Return _documentoClienteFidelidade
        End Get
        Set(value As String)
            _documentoClienteFidelidade = value
        End Set
    End Property

    ''' <summary>
    ''' Any Integer is accepted here. A fresh instance reports zero installments, not one.
    ''' </summary>
    Public Property NumeroParcelamento As Integer
        Get
            Return _numeroParcelamento
        End Get
        Set(value As Integer)
            _numeroParcelamento = value
        End Set
    End Property

    ''' <summary>
    ''' A payment duplicated through the copy constructor reads zero here until the caller assigns
    ''' the discount on the copy.
    ''' </summary>
    Public Property DescontoPagamento As Decimal
        Get
            Return _descontoPagamento
        End Get
        Set(value As Decimal)
            _descontoPagamento = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here enforces uniqueness or ordering. Keeping the numbers distinct across a coupon's
    ''' payments is up to the caller.
    ''' </summary>
    Public Property Sequencia As Integer
        Get
            Return _sequencia
        End Get
        Set(value As Integer)
            _sequencia = value
        End Set
    End Property


End Class
