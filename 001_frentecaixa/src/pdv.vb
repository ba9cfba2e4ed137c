''' <summary>
''' Groups a point-of-sale terminal's id, till number and load settings, each held as a String with
''' no conversion or validation. Values are only stored and returned, and an instance created with
''' New starts with all five properties Nothing.
''' </summary>
Public Class pdv

#Region "Atributos"

    Private _idPdv As String
    Private _numeroCaixa As String
    Private _tipoCarga As String
    ''' <summary>
    ''' Text rather than Boolean, so any string is accepted as the processing setting.
    ''' </summary>
    Private _processaCarga As String
    Private _idCarga As String

#End Region

#Region "Propriedades"
    Public Property IdPdv() As String
        Get
            Return _idPdv
        End Get
        Set(ByVal value As String)
            _idPdv = value
        End Set
    End Property

    Public Property NumeroCaixa() As String
        Get
            Return _numeroCaixa
        End Get
        Set(ByVal value As String)
            _numeroCaixa = value
        End Set
    End Property

    Public Property TipoCarga() As String
        Get
            Return _tipoCarga
        End Get
        Set(ByVal value As String)
            _tipoCarga = value
        End Set
    End Property

    Public Property ProcessaCarga() As String
        Get
            Return _processaCarga
        End Get
        Set(ByVal value As String)
            _processaCarga = value
        End Set
    End Property

    Public Property IdCarga() As String
        Get
            Return _idCarga
        End Get
        Set(ByVal value As String)
            _idCarga = value
        End Set
    End Property

#End Region
End Class
