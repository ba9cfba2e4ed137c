''' <summary>
''' Holds one installment of a receivable as plain properties, each backed by a private field whose
''' getter and setter only read or store it, with no checks or conversion. It has three
''' constructors: an empty one, one that fills only the organization id, and one that copies every
''' property of another instance. Amounts use Decimal, while the dates and the paid flag are
''' strings, so callers do the parsing and formatting.
''' </summary>
Public Class contaReceberParcelamento
    Private _idParcela As Integer
    Private _idFilial As Integer
    Private _idOrganizacao As Integer
    Private _idContaReceber As Integer
    ''' <summary>
    ''' DataVencimento and DataPagamento are strings, so their format is whatever the caller stores.
    ''' Nothing here parses or checks them, and both stay Nothing until they are set.
    ''' </summary>
    Private _dataVencimento As String
    ''' <summary>
    ''' Decimal holds the installment amount exactly in base ten, unlike the Double price fields of
    ''' cupomFiscal.
    ''' </summary>
    Private _valorParcela As Decimal
    Private _numeroParcela As Integer
    ''' <summary>
    ''' A String rather than a Boolean, so any text is accepted, and tests on it depend on the
    ''' values that callers agree to write.
    ''' </summary>
    Private _parcelaPaga As String
    Private _dataPagamento As String
    Private _tipoCupom As String
    Private _numeroCupom As Integer
    Private _chequeNumero As String
    Private _chequeNumeroBanco As String
    Private _idShaParcela As String
    Private _idShaPagamento As String
    Private _chequeNomeEmitente As String
    ''' <summary>
    ''' Leaves every field at its default: zero for the Integer and Decimal fields and Nothing for
    ''' the strings.
    ''' </summary>
    Sub New()

    End Sub
    ''' <summary>
    ''' Sets only IdOrganizacao. For example, New(5) gives IdOrganizacao 5, IdParcela 0,
    ''' ValorParcela 0 and every string Nothing.
    ''' </summary>
    Sub New(ByVal pIdOrganizacao As Integer)
        IdOrganizacao = pIdOrganizacao
    End Sub
    ''' <summary>
    ''' Builds an independent copy of p, one setter per property, covering all 16 fields. Later
    ''' changes to either instance do not show in the other, because the fields are value types or
    ''' immutable strings. p must not be Nothing, or reading p.IdParcela throws a
    ''' NullReferenceException. A property added to the class needs a matching line here, or copies
    ''' will silently keep its default.
    ''' </summary>
    Sub New(ByVal p As contaReceberParcelamento)

        IdParcela = p.IdParcela
        IdFilial = p.IdFilial
        IdOrganizacao = p.IdOrganizacao
        IdContaReceber = p.IdContaReceber
        DataVencimento = p.DataVencimento
        ValorParcela = p.ValorParcela
        NumeroParcela = p.NumeroParcela
        ParcelaPaga = p.ParcelaPaga
        DataPagamento = p.DataPagamento
        TipoCupom = p.TipoCupom
        NumeroCupom = p.NumeroCupom
        ' The order of these assignments does not matter, because each setter only stores its
        ' value.
        ChequeNomeEmitente = p.ChequeNomeEmitente
        ChequeNumero = p.ChequeNumero
        ChequeNumeroBanco = p.ChequeNumeroBanco
        IdShaParcela = p.IdShaParcela
        IdShaPagamento = p.IdShaPagamento
    End Sub
    Public Property IdParcela() As Integer
        Get
            Return Me._idParcela
        End Get
        Set(ByVal value As Integer)
            Me._idParcela = value
        End Set
    End Property
    Public Property IdFilial() As Integer
        Get
            Return Me._idFilial
        End Get
        Set(ByVal value As Integer)
            Me._idFilial = value
        End Set
    End Property
    Public Property IdOrganizacao() As Integer
        Get
            Return Me._idOrganizacao
        End Get
        Set(ByVal value As Integer)
            Me._idOrganizacao = value
        End Set
    End Property
    Public Property IdContaReceber() As Integer
        Get
            Return Me._idContaReceber
        End Get
        Set(ByVal value As Integer)
            Me._idContaReceber = value
        End Set
    End Property
    Public Property DataVencimento() As String
        Get
            Return Me._dataVencimento
        End Get
        Set(ByVal value As String)
            Me._dataVencimento = value
        End Set
    End Property
    Public Property ValorParcela() As Decimal
        Get
            Return Me._valorParcela
        End Get
        Set(ByVal value As Decimal)
            Me._valorParcela = value
        End Set
    End Property
    Public Property NumeroParcela() As Integer
        Get
            Return Me._numeroParcela
        End Get
        Set(ByVal value As Integer)
            Me._numeroParcela = value
        End Set
    End Property
    Public Property ParcelaPaga() As String
        Get
            Return Me._parcelaPaga
        End Get
        Set(ByVal value As String)
            Me._parcelaPaga = value
        End Set
    End Property
    Public Property DataPagamento() As String
        Get
            Return Me._dataPagamento
        End Get
        Set(ByVal value As String)
            Me._dataPagamento = value
        End Set
    End Property
    Public Property TipoCupom() As String
        Get
            Return Me._tipoCupom
        End Get
        Set(ByVal value As String)
            Me._tipoCupom = value
        End Set
    End Property
    Public Property NumeroCupom() As Integer
        Get
            Return Me._numeroCupom
        End Get
        Set(ByVal value As Integer)
            Me._numeroCupom = value
        End Set
    End Property
    Public Property ChequeNumero() As String
        Get
            Return Me._chequeNumero
        End Get
        Set(ByVal value As String)
            Me._chequeNumero = value
        End Set
    End Property
    Public Property ChequeNumeroBanco() As String
        Get
            Return Me._chequeNumeroBanco
        End Get
        Set(ByVal value As String)
            Me._chequeNumeroBanco = value
        End Set
    End Property
    ''' <summary>
    ''' IdShaParcela and IdShaPagamento are only stored and returned; nothing in this class fills or
    ''' checks them.
    ''' </summary>
    Public Property IdShaParcela() As String
        Get
            Return Me._idShaParcela
        End Get
        Set(ByVal value As String)
            Me._idShaParcela = value
        End Set
    End Property
    Public Property IdShaPagamento() As String
        Get
            Return Me._idShaPagamento
        End Get
        Set(ByVal value As String)
            Me._idShaPagamento = value
        End Set
    End Property
    Public Property ChequeNomeEmitente() As String
        Get
            Return Me._chequeNomeEmitente
        End Get
        Set(ByVal value As String)
            Me._chequeNomeEmitente = value
        End Set
    End Property
End Class
