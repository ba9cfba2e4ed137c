''' <summary>
''' Holds the data of one payment entry on a sale receipt as a set of read-write properties, with no
''' validation, conversion or database access of its own beyond what it inherits from acessaBancos.
''' Monetary amounts and the payment date are kept as strings, so their format is whatever the
''' caller assigns, while identifiers, counts and the SAT fields are Integers. The copy constructor
''' lets callers clone an entry, for example to reuse its receipt-level values for a further payment
''' of the same receipt.
''' </summary>
Public Class formasPagamentoCupom
    Inherits acessaBancos




    ''' <summary>
    ''' Leaves every Integer property at 0 and every String property at Nothing until the caller
    ''' assigns them.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Copies all 21 properties declared in this class; any state held by the acessaBancos base is
    ''' not copied and starts from its own defaults. Because each copied value is either an Integer
    ''' or an immutable String, later changes to ff do not affect the new object. Passing Nothing
    ''' throws a NullReferenceException at the first property read.
    ''' </summary>
    Public Sub New(ByVal ff As formasPagamentoCupom)
        CodigoBandeiraCartao = ff.CodigoBandeiraCartao
        CodigoVendedor = ff.CodigoVendedor
        DataPagamento = ff.DataPagamento
        Desconto = ff.Desconto
        IdCupom = ff.IdCupom
        IdCliente = ff.IdCliente
        IdOperador = ff.IdOperador
        NomeFormaPagamento = ff.NomeFormaPagamento
        NumeroAutorizacaoCartaoCredito = ff.NumeroAutorizacaoCartaoCredito
        NumeroCaixa = ff.NumeroCaixa
        NumeroECF = ff.NumeroECF
        QtdParcelamento = ff.QtdParcelamento
        SequenciaPagamento = ff.SequenciaPagamento
        TotalCupom = ff.TotalCupom
        TotalImpostoEstadual = ff.TotalImpostoEstadual
        TotalImpostoFederal = ff.TotalImpostoFederal
        Troco = ff.Troco
        ValorPago = ff.ValorPago
        TipoCupom = ff.TipoCupom
        SatFiscal = ff.SatFiscal
        ' Any property added to this class must also be copied here, or clones will silently carry
        ' its default value instead.
        SatFiscalAtualizacaoNumeroCupom = ff.SatFiscalAtualizacaoNumeroCupom
    End Sub

    ''' <summary>
    ''' Starts at 0 when no receipt has been assigned, so a zero here can mean either unset or an
    ''' actual zero identifier.
    ''' </summary>
    Private _idCupom As Integer
    Public Property IdCupom() As Integer
        Get
            Return _idCupom
        End Get
        Set(ByVal value As Integer)
            _idCupom = value
        End Set
    End Property

    Private _nomeFormaPagamento As String
    Public Property NomeFormaPagamento() As String
        Get
            Return _nomeFormaPagamento
        End Get
        Set(ByVal value As String)
            _nomeFormaPagamento = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text, so no numeric or decimal-separator check happens here; for example "10,50" and
    ''' "10.50" are both stored unchanged, and any conversion depends on the code that reads them.
    ''' </summary>
    Private _valorPago As String
    Public Property ValorPago() As String
        Get
            Return _valorPago
        End Get
        Set(ByVal value As String)
            _valorPago = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as free text rather than a date type, so the date format is fixed only by the caller
    ''' that fills it.
    ''' </summary>
    Private _dataPagamento As String
    Public Property DataPagamento() As String
        Get
            Return _dataPagamento
        End Get
        Set(ByVal value As String)
            _dataPagamento = value
        End Set
    End Property

    Private _idCliente As Integer
    Public Property IdCliente() As Integer
        Get
            Return _idCliente
        End Get
        Set(ByVal value As Integer)
            _idCliente = value
        End Set
    End Property

    Private _codigoBandeiraCartao As Integer
    Public Property CodigoBandeiraCartao() As Integer
        Get
            Return _codigoBandeiraCartao
        End Get
        Set(ByVal value As Integer)
            _codigoBandeiraCartao = value
        End Set
    End Property

    Private _numeroAutorizacaoCartaoCredito As String
    Public Property NumeroAutorizacaoCartaoCredito() As String
        Get
            Return _numeroAutorizacaoCartaoCredito
        End Get
        Set(ByVal value As String)
            _numeroAutorizacaoCartaoCredito = value
        End Set
    End Property

    Private _idOperador As Integer
    Public Property IdOperador() As Integer
        Get
            Return _idOperador
        End Get
        Set(ByVal value As Integer)
            _idOperador = value
        End Set
    End Property

    Private _numeroECF As Integer
    Public Property NumeroECF() As Integer
        Get
            Return _numeroECF
        End Get
        Set(ByVal value As Integer)
            _numeroECF = value
        End Set
    End Property

    Private _numeroCaixa As Integer
    Public Property NumeroCaixa() As Integer
        Get
            Return _numeroCaixa
        End Get
        Set(ByVal value As Integer)
            _numeroCaixa = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other amount fields, it is not derived from ValorPago, Desconto or Troco; each
    ''' total must be set explicitly.
    ''' </summary>
    Private _totalCupom As String
    Public Property TotalCupom() As String
        Get
            Return _totalCupom
        End Get
        Set(ByVal value As String)
            _totalCupom = value
        End Set
    End Property

    ''' <summary>
    ''' No range check is applied, so 0 or negative counts are accepted as given.
    ''' </summary>
    Private _qtdParcelamento As Integer
    Public Property QtdParcelamento() As Integer
        Get
            Return _qtdParcelamento
        End Get
        Set(ByVal value As Integer)
            _qtdParcelamento = value
        End Set
    End Property

    Private _codigoVendedor As Integer
    Public Property CodigoVendedor() As Integer
        Get
            Return _codigoVendedor
        End Get
        Set(ByVal value As Integer)
            _codigoVendedor = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of ValorPago; nothing here subtracts the discount from any other amount.
    ''' </summary>
    Private _desconto As String
    Public Property Desconto() As String
        Get
            Return _desconto
        End Get
        Set(ByVal value As String)
            _desconto = value
        End Set
    End Property

    ''' <summary>
    ''' Not computed from ValorPago and TotalCupom; a caller must store the change value itself.
    ''' </summary>
    Private _troco As String
    Public Property Troco() As String
        Get
            Return _troco
        End Get
        Set(ByVal value As String)
            _troco = value
        End Set
    End Property

    Private _totalImpostoFederal As String
    Public Property TotalImpostoFederal() As String
        Get
            Return _totalImpostoFederal
        End Get
        Set(ByVal value As String)
            _totalImpostoFederal = value
        End Set
    End Property

    Private _totalImpostoEstadual As String
    Public Property TotalImpostoEstadual() As String
        Get
            Return _totalImpostoEstadual
        End Get
        Set(ByVal value As String)
            _totalImpostoEstadual = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing enforces uniqueness or ordering, so two entries of the same receipt may share a
    ''' sequence number unless callers prevent it.
    ''' </summary>
    Private _sequenciaPagamento As Integer
    Public Property SequenciaPagamento() As Integer
        Get
            Return _sequenciaPagamento
        End Get
        Set(ByVal value As Integer)
            _sequenciaPagamento = value
        End Set
    End Property

    ''' <summary>
    ''' Accepts any text; no set of allowed values is checked here.
    ''' </summary>
    Private _tipoCupom As String
    Public Property TipoCupom() As String
        Get
            Return _tipoCupom
        End Get
        Set(ByVal value As String)
            _tipoCupom = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Integer flag or code with default 0; its interpretation belongs to the code that reads
    ''' it.
    ''' </summary>
    Private _satFiscal As Integer
    Public Property SatFiscal() As Integer
        Get
            Return _satFiscal
        End Get
        Set(ByVal value As Integer)
            _satFiscal = value
        End Set
    End Property

    ''' <summary>
    ''' Copied like every other field, so a cloned entry keeps the same value unless it is
    ''' reassigned.
    ''' </summary>
    Private _SatFiscalAtualizacaoNumeroCupom As Integer
    Public Property SatFiscalAtualizacaoNumeroCupom() As Integer
        Get
            Return _SatFiscalAtualizacaoNumeroCupom
        End Get
        Set(ByVal value As Integer)
            _SatFiscalAtualizacaoNumeroCupom = value
        End Set
    End Property
End Class
