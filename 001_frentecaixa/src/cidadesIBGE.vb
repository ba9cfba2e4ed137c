''' <summary>
''' Holds one city record with an id, an IBGE code, the city name and its UF text, each behind a
''' property with a private backing field. IdCidade is exposed as String but stored as Integer, so
''' setting it converts the text to a number, which fails with an exception on non-numeric text, and
''' reading it returns that number as text. The second constructor copies all four values from
''' another instance, which must not be Nothing.
''' </summary>
Public Class cidadesIBGE

    Private _idCidade As Integer
    Property IdCidade() As String
        Get
            Return _idCidade
        End Get
        Set(ByVal value As String)
            _idCidade = value
        End Set
    End Property

    Private _codigoIbge As String
    Property CodigoIbge() As String
        Get
            Return _codigoIbge
        End Get
        Set(ByVal value As String)
            _codigoIbge = value
        End Set
    End Property

    Private _Cidade As String
    Property Cidade() As String
        Get
            Return _Cidade
        End Get
        Set(ByVal value As String)
            _Cidade = value
        End Set
    End Property

    Private _uf As String
    Property UF() As String
        Get
            Return _uf
        End Get
        Set(ByVal value As String)
            _uf = value
        End Set
    End Property

    Public Sub New()

    End Sub

    Public Sub New(objCidade As cidadesIBGE)
        IdCidade = objCidade.IdCidade
        CodigoIbge = objCidade.CodigoIbge
        Cidade = objCidade.Cidade
        UF = objCidade.UF
    End Sub

End Class
