''' <summary>
''' Pairs a NomeParcelamento String with an Integer NumeroParcela, and offers a constructor that
''' copies both from another instance.
''' </summary>
Public Class numeroParcelamentoDisponivel
    ''' <summary>
    ''' Declaring the copy constructor removes the implicit parameterless one. This empty Sub New
    ''' keeps New numeroParcelamentoDisponivel() available.
    ''' </summary>
    Sub New()
    End Sub
    ''' <summary>
    ''' Copies the two values one by one. Passing Nothing raises NullReferenceException on the first
    ''' assignment.
    ''' </summary>
    Sub New(np As numeroParcelamentoDisponivel)
        Me.NomeParcelamento = np.NomeParcelamento
        Me.NumeroParcela = np.NumeroParcela

    End Sub
    Private _nomeParcelamento As String
    Public Property NomeParcelamento As String
        Get
            Return Me._nomeParcelamento
        End Get
        Set(ByVal value As String)
            Me._nomeParcelamento = value
        End Set
    End Property

    Private _numeroParcela As Integer
    Public Property NumeroParcela As Integer
        Get
            Return Me._numeroParcela
        End Get
        Set(ByVal value As Integer)
            Me._numeroParcela = value
        End Set
    End Property

End Class
