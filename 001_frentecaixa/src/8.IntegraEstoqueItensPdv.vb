''' <summary>
''' Carries one stock line through plain get/set properties: an Integer IdSku, plus Qtd and
''' SequenciaFilho, which are both kept as text. Nothing is validated or converted.
''' </summary>
Public Class IntegraEstoqueItensPdv
    Private _idSku As Integer
    ''' <summary>
    ''' Qtd is a String, so this class does no numeric parsing or rounding. The number format
    ''' depends entirely on whoever fills it.
    ''' </summary>
    Private _qtd As String
    Private _SequenciaFilho As String

    Public Property IdSku As Integer
        Get
            Return Me._idSku
        End Get
        Set(ByVal value As Integer)
            Me._idSku = value
        End Set
    End Property
    Public Property Qtd As String
        Get
            Return Me._qtd
        End Get
        Set(ByVal value As String)
            Me._qtd = value
        End Set
    End Property
    Public Property SequenciaFilho As String
        Get
            Return Me._SequenciaFilho
        End Get
        Set(ByVal value As String)
            Me._SequenciaFilho = value
        End Set
    End Property

End Class
