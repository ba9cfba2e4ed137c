''' <summary>
''' Holds one delivery customer record: two Integer ids, Nome, Documento and Telefone, and the
''' address split into Endereco, Numero, Bairro, Cidade, UF and Obs. Every property only stores and
''' returns its backing field with no checks. Integers start at 0 and strings at Nothing until
''' assigned.
''' </summary>
Public Class ClienteEntrega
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
    ''' IdClienteLocal is separate from IdCliente. The class never copies one into the other, so
    ''' each must be set on its own, and either may stay 0.
    ''' </summary>
    Private _IdClienteLocal As Integer
    Public Property IdClienteLocal As Integer
        Get
            Return Me._IdClienteLocal
        End Get
        Set(ByVal value As Integer)
            Me._IdClienteLocal = value
        End Set
    End Property

    Private _nome As String
    Public Property Nome As String
        Get
            Return Me._nome
        End Get
        Set(ByVal value As String)
            Me._nome = value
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

    Private _telefone As String
    Public Property Telefone As String
        Get
            Return Me._telefone
        End Get
        Set(ByVal value As String)
            Me._telefone = value
        End Set
    End Property

    Private _Endereco As String
    Public Property Endereco As String
        Get
            Return Me._Endereco
        End Get
        Set(ByVal value As String)
            Me._Endereco = value
        End Set
    End Property

    ''' <summary>
    ''' Numero is text, so values containing letters, or an empty string, pass through unchanged.
    ''' </summary>
    Private _numero As String
    Public Property Numero As String
        Get
            Return Me._numero
        End Get
        Set(ByVal value As String)
            Me._numero = value
        End Set
    End Property

    Private _bairro As String
    Public Property Bairro As String
        Get
            Return Me._bairro
        End Get
        Set(ByVal value As String)
            Me._bairro = value
        End Set
    End Property

    Private _cidade As String
    Public Property Cidade As String
        Get
            Return Me._cidade
        End Get
        Set(ByVal value As String)
            Me._cidade = value
        End Set
    End Property
    ''' <summary>
    ''' UF gets no length or format check, so whatever string is assigned is returned as is.
    ''' </summary>
    Private _uf As String
    Public Property UF As String
        Get
            Return Me._uf
        End Get
        Set(ByVal value As String)
            Me._uf = value
        End Set
    End Property
    ''' <summary>
    ''' Obs is free text and stays Nothing if never set.
    ''' </summary>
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
