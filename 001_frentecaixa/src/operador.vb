''' <summary>
''' Holds an operator's id, name, password, last-closing text and an integer permission value as
''' plain properties with no validation, plus two nested classes with integer ids for operators and
''' salespeople. Each class can be built empty, leaving strings Nothing and integers 0. The two
''' operator classes also have a constructor that copies property values from another instance of
''' the same class.
''' </summary>
Public Class operador

    ''' <summary>
    ''' Copies five of the six properties from pOperador; IdUnicoAbertura is not copied and stays
    ''' Nothing in the new instance. A Nothing argument throws NullReferenceException on the first
    ''' read. Because strings are immutable, later changes to either instance do not show up in the
    ''' other.
    ''' </summary>
    Public Sub New(pOperador As operador)
        IdOperador = pOperador.IdOperador
        NomeOperador = pOperador.NomeOperador
        UltimoFechamento = pOperador.UltimoFechamento
        Senha = pOperador.Senha
        PermiteExclusaoCupomFcx = pOperador.PermiteExclusaoCupomFcx
    End Sub

    ''' <summary>
    ''' Leaves every string property Nothing and PermiteExclusaoCupomFcx at 0 until the caller sets
    ''' them.
    ''' </summary>
    Public Sub New()

    End Sub

    Private _idOperador As String
    ''' <summary>
    ''' Ledt ou Atribui o ID do operador
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>Id Operador</returns>
    Public Property IdOperador() As String
        Get
            Return _idOperador
        End Get
        Set(ByVal value As String)
            _idOperador = value
        End Set
    End Property

    Private _nomeOperador As String
    ''' <summary>
    ''' Ledt ou Atribui o NOME do operador
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>NOME Operador</returns>
    Public Property NomeOperador() As String
        Get
            Return _nomeOperador
        End Get
        Set(ByVal value As String)
            _nomeOperador = value
        End Set
    End Property


    ''' <summary>
    ''' Backs IdUnicoAbertura; the field name differs from the property name, and neither
    ''' constructor sets it.
    ''' </summary>
    Private _idAberto As String
    ''' <summary>
    ''' Ledt ou Atribui o ID que esta em aberto
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>ID que esta em aberto</returns>
    Public Property IdUnicoAbertura() As String
        Get
            Return _idAberto
        End Get
        Set(ByVal value As String)
            _idAberto = value
        End Set
    End Property

    Private _Senha As String
    ''' <summary>
    ''' Ledt ou Atribui a Senha
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>Senha</returns>
    Public Property Senha() As String
        Get
            Return _Senha
        End Get
        Set(ByVal value As String)
            _Senha = value
        End Set
    End Property


    ''' <summary>
    ''' Kept as text; nothing here parses it or checks that it holds a date.
    ''' </summary>
    Private _ultimoFechamento As String
    ''' <summary>
    ''' Ledt ou Atribui O Último fechamento
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>Último fechamento</returns>
    Public Property UltimoFechamento() As String
        Get
            Return _ultimoFechamento
        End Get
        Set(ByVal value As String)
            _ultimoFechamento = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as Integer, so any value is accepted; nothing in this class limits its range.
    ''' </summary>
    Private _PermiteExclusaoCupomFcx As Integer
    Public Property PermiteExclusaoCupomFcx() As Integer
        Get
            Return _PermiteExclusaoCupomFcx
        End Get
        Set(ByVal value As Integer)
            _PermiteExclusaoCupomFcx = value
        End Set
    End Property


    ''' <summary>
    ''' Nested class whose IdOperador is an Integer, unlike the String id of the enclosing class, so
    ''' moving an id between the two means converting between text and number, which fails for
    ''' non-numeric text.
    ''' </summary>
    Public Class operadoresIntegracaoFrentedeCaixa

        ''' <summary>
        ''' Copies all four properties from op; op must not be Nothing.
        ''' </summary>
        Public Sub New(op As operadoresIntegracaoFrentedeCaixa)
            IdOperador = op.IdOperador
            NomeOperador = op.NomeOperador
            Senha = op.Senha
            PermiteExclusaoCupomFcx = op.PermiteExclusaoCupomFcx
        End Sub
        Public Sub New()

        End Sub

        Private _nomeOperador As String


        Private _idOperador As Integer


        Private _senha As String
        ''' <summary>
        ''' Auto-implemented, so unlike its siblings it has no declared backing field; it defaults
        ''' to 0.
        ''' </summary>
        Property PermiteExclusaoCupomFcx As Integer
        Public Property NomeOperador As String
            Get
                Return _nomeOperador
            End Get
            Set(value As String)
                _nomeOperador = value
            End Set
        End Property

        Public Property IdOperador As Integer
            Get
                Return _idOperador
            End Get
            Set(value As Integer)
                _idOperador = value
            End Set
        End Property

        Public Property Senha As String
            Get
                Return _senha
            End Get
            Set(value As String)
                _senha = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Salesperson record with the same integer id, name and password shape, but no permission
    ''' value and no copy constructor.
    ''' </summary>
    Public Class vendedoresIntegracaoFrentedeCaixa

        Public Sub New()

        End Sub
        ''' <summary>
        ''' Fills all three properties in one call, in parameter order.
        ''' </summary>
        Public Sub New(id As Integer, nome As String, pSenha As String)
            IdVendedor = id
            NomeVendedor = nome
            Senha = pSenha
        End Sub

        Private _idVendedor As Integer


        Private _nomeVendedor As String


        Private _senha As String

        Public Property IdVendedor As Integer
            Get
                Return _idVendedor
            End Get
            Set(value As Integer)
                _idVendedor = value
            End Set
        End Property

        Public Property NomeVendedor As String
            Get
                Return _nomeVendedor
            End Get
            Set(value As String)
                _nomeVendedor = value
            End Set
        End Property

        Public Property Senha As String
            Get
                Return _senha
            End Get
            Set(value As String)
                _senha = value
            End Set
        End Property
    End Class
End Class
