''' <summary>
''' Holds a point-of-sale customer's data in memory: identity, birth date, document, loyalty closing
''' day, credit limit, phone and e-mail, address with state and IBGE city codes, and three loyalty
''' point balances. Each property reads and writes its own private field with no validation or
''' conversion, so values are kept exactly as the caller sets them. A new instance starts with
''' Nothing in every string and zero in every number until the properties are filled.
''' </summary>
Public Class clientePDV
    ''' <summary>
    ''' The customer id is kept as a String here, while carneCrediarioFidelidade stores its customer
    ''' id as an Integer. Moving a value between them needs a conversion.
    ''' </summary>
    Private _idCliente As String
    ''' <summary>
    ''' Birth date is a plain String, and no date format is checked or imposed when it is set.
    ''' </summary>
    Private _dataNascimento As String
    Private _nomeCliente As String
    Private _Documento As String
    ''' <summary>
    ''' Any Integer is accepted. The class does not limit it to a valid day of the month.
    ''' </summary>
    Private _diaFechamentoFidelidade As Integer

    ''' <summary>
    ''' The credit limit uses Decimal, unlike the point balances below.
    ''' </summary>
    Private _limiteCredito As Decimal

    ''' <summary>
    ''' Phone, e-mail and address parts are free text, stored exactly as given.
    ''' </summary>
    Private _telefoneFixo As String
    Private _celular As String
    Private _email As String

    Private _endereco As String
    Private _enderecoNumero As String
    Private _enderecoCEP As String
    Private _enderecoBairro As String
    ''' <summary>
    ''' State and city are stored as integer codes rather than names.
    ''' </summary>
    Private _idUF As Integer
    Private _idCidadeIBGE As Integer

    ''' <summary>
    ''' The three point balances are Double, so fractional amounts may not be held exactly, unlike
    ''' the Decimal credit limit.
    ''' </summary>
    Private _SaldoEmValorPontosCliente As Double
    Private _SaldoEmPontosCliente As Double
    Private _SaldoMinimoResgatePontuacaoCliente As Double

    Public Sub New()
    End Sub

    Public Property idCliente As String
        Get
            Return Me._idCliente
        End Get
        Set(value As String)
            Me._idCliente = value
        End Set
    End Property

    Public Property DataNascimento As String
        Get
            Return Me._dataNascimento
        End Get
        Set(value As String)
            Me._dataNascimento = value
        End Set
    End Property

    Public Property nomeCliente As String
        Get
            Return Me._nomeCliente
        End Get
        Set(value As String)
            Me._nomeCliente = value
        End Set
    End Property

    Public Property Documento As String
        Get
            Return Me._Documento
        End Get
        Set(value As String)
            Me._Documento = value
        End Set
    End Property

    Public Property DiaFechamentoFidelidade As Integer
        Get
            Return Me._diaFechamentoFidelidade
        End Get
        Set(value As Integer)
            Me._diaFechamentoFidelidade = value
        End Set
    End Property

    Public Property LimiteCredito As Decimal
        Get
            Return Me._limiteCredito
        End Get
        Set(value As Decimal)
            Me._limiteCredito = value
        End Set
    End Property

    Public Property TelefoneFixo As String
        Get
            Return Me._telefoneFixo
        End Get
        Set(value As String)
            Me._telefoneFixo = value
        End Set
    End Property

    Public Property Celular As String
        Get
            Return Me._celular
        End Get
        Set(value As String)
            Me._celular = value
        End Set
    End Property

    Public Property Email As String
        Get
            Return Me._email
        End Get
        Set(value As String)
            Me._email = value
        End Set
    End Property

    Public Property Endereco As String
        Get
            Return Me._endereco
        End Get
        Set(value As String)
            Me._endereco = value
        End Set
    End Property

    Public Property EnderecoNumero As String
        Get
            Return Me._enderecoNumero
        End Get
        Set(value As String)
            Me._enderecoNumero = value
        End Set
    End Property

    Public Property EnderecoCEP As String
        Get
            Return Me._enderecoCEP
        End Get
        Set(value As String)
            Me._enderecoCEP = value
        End Set
    End Property

    Public Property EnderecoBairro As String
        Get
            Return Me._enderecoBairro
        End Get
        Set(value As String)
            Me._enderecoBairro = value
        End Set
    End Property

    Public Property IdUf As Integer
        Get
            Return Me._idUF
        End Get
        Set(value As Integer)
            Me._idUF = value
        End Set
    End Property

    Public Property IdCidadeIBGE As Integer
        Get
            Return Me._idCidadeIBGE
        End Get
        Set(value As Integer)
            Me._idCidadeIBGE = value
        End Set
    End Property

    Public Property SaldoEmValorPontosCliente As Double
        Get
            Return Me._SaldoEmValorPontosCliente
        End Get
        Set(value As Double)
            Me._SaldoEmValorPontosCliente = value
        End Set
    End Property

    Public Property SaldoEmPontosCliente As Double
        Get
            Return Me._SaldoEmPontosCliente
        End Get
        Set(value As Double)
            Me._SaldoEmPontosCliente = value
        End Set
    End Property

    Public Property SaldoMinimoResgatePontuacaoCliente As Double
        Get
            Return Me._SaldoMinimoResgatePontuacaoCliente
        End Get
        Set(value As Double)
            Me._SaldoMinimoResgatePontuacaoCliente = value
        End Set
    End Property
End Class
