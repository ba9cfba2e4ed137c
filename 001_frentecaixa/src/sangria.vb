''' <summary>
''' Holds one cash withdrawal record, with its amount, date text, note, operator id and the id of
''' the opening/closing record it belongs to, as settable properties on a class derived from
''' acessaBancos.
''' </summary>
Public Class sangria
    Inherits acessaBancos


    ''' <summary>
    ''' Copies the six properties declared here. The base class's parameterless constructor runs
    ''' first implicitly, and nothing inherited from acessaBancos is taken from sang. A Nothing
    ''' argument throws NullReferenceException.
    ''' </summary>
    Public Sub New(sang As sangria)
        IdSangriaLocal = sang.IdSangriaLocal
        IdAberturaFechamento = sang.IdAberturaFechamento
        ValorSangria = sang.ValorSangria
        DataSangria = sang.DataSangria
        OBS = sang.OBS
        IdOperador = sang.IdOperador
    End Sub

    Public Sub New()

    End Sub
    Private _idSangriaLocal As Integer
    Property IdSangriaLocal As Integer
        Get
            Return _idSangriaLocal
        End Get
        Set(value As Integer)
            _idSangriaLocal = value
        End Set
    End Property
    Private _idAberturaFechamento As Integer
    Property IdAberturaFechamento As Integer
        Get
            Return _idAberturaFechamento
        End Get
        Set(value As Integer)
            _idAberturaFechamento = value
        End Set
    End Property
    ''' <summary>
    ''' Decimal keeps money exact: for example, 0.1 plus 0.2 gives exactly 0.3, which Double would
    ''' not.
    ''' </summary>
    Private _valorSangria As Decimal
    Property ValorSangria As Decimal
        Get
            Return _valorSangria
        End Get
        Set(value As Decimal)
            _valorSangria = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as text; no date format is enforced here.
    ''' </summary>
    Private _dataSangria As String
    Property DataSangria As String
        Get
            Return _dataSangria
        End Get
        Set(value As String)
            _dataSangria = value
        End Set
    End Property
    Private _obs As String
    Property OBS As String
        Get
            Return _obs
        End Get
        Set(value As String)
            _obs = value
        End Set
    End Property


    Private _idOperador As Integer
    Public Property IdOperador As Integer
        Get
            Return _idOperador
        End Get
        Set(value As Integer)
            _idOperador = value
        End Set
    End Property

End Class
