''' <summary>
''' Holds one UF record: a numeric id, the UF text and its code kept as text, each behind a property
''' with a private backing field. The parameterless constructor leaves every field at its default,
''' and the other constructor copies all three values from another instance.
''' </summary>
Public Class UF

    Private _idUF As Integer
    Property IdUf() As Integer
        Get
            Return _idUF
        End Get
        Set(ByVal value As Integer)
            _idUF = value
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

    Private _codigoUF As String
    Property CodigoUF() As String
        Get
            Return _codigoUF
        End Get
        Set(ByVal value As String)
            _codigoUF = value
        End Set
    End Property

    Public Sub New()

    End Sub


    ''' <summary>
    ''' Copies IdUf, UF and CodigoUF from objUf, which must not be Nothing.
    ''' </summary>
    Public Sub New(objUf As UF)
        IdUf = objUf.IdUf
        UF = objUf.UF
        CodigoUF = objUf.CodigoUF
    End Sub

End Class
