''' <summary>
''' Pairs an integer value with its display text. The constructor sets both through the properties,
''' and either one can be changed afterwards.
''' </summary>
Public Class valoresSimNaoIntegerDropList
    Private _valor As Integer
    Private _Str As String

    Public Sub New(pValor As Integer, pStr As String)
        Valor = pValor
        Str = pStr
    End Sub

    Public Property Valor As Integer
        Get
            Return Me._valor
        End Get
        Set(value As Integer)
            Me._valor = value
        End Set
    End Property

    Public Property [Str] As String
        Get
            Return _Str
        End Get
        Set(value As String)
            _Str = value
        End Set
    End Property
End Class
