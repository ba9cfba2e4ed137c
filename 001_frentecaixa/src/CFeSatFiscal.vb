' Carries the record of one fiscal coupon: local and organizational ids, session and status text,
' the coupon in encrypted and decrypted form, its key, QR-code signature, totals, cancellation
' results and resend details, each kept in a private field behind a plain property. Instances
' start empty and are filled through the properties, or are cloned from another instance by the
' copy constructor, which reads every source value through its property. Printing state and a few
' support fields sit alongside the data but are not carried over by that copy. XML output is
' reached through geraXml, which hands its arguments straight to geraXmlPrivate.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Security.Cryptography

Imports Newtonsoft.Json
Imports BaseADM.baseCFe

<Serializable>
Partial Public Class CFeSatFiscal
    Inherits acessaBancos


    ''' <summary>
    ''' Printing state for this instance; the copy constructor does not transfer either field, so a
    ''' clone starts with both set to Nothing.
    ''' </summary>
    Private streamToPrint As System.IO.StreamReader
    Private printFont As Font


    ''' <summary>
    ''' Backing fields for the public properties below; each property reads and writes one field
    ''' with no checks, so any value, including Nothing for strings, is accepted.
    ''' </summary>
    Private _IdRegistroLocal As Integer
    Private _IdOrganizacao As Integer
    Private _IdFilial As Integer
    Private _IdCupom As String

    Private _Sessao As String
    Private _Status As String
    Private _LiteralStatus As String
    Private _CupomCriptografado As String

    Private _Chave As String
    Private _CPFCNPJ As String

    ''' <summary>
    ''' Amounts, timestamps and dates are held as strings, so assigning them performs no numeric or
    ''' date validation.
    ''' </summary>
    Private _ValorTotal As String
    Private _Equipamento As String
    Private _NumeroSerieEquipamentoSat As String
    Private _DataHoraTimeStamp As String
    Private _CupomDecriptografado As String
    Private _DataRegistroBDLocal As String
    Private _DataCFeFormatada As String
    Private _AssinaturaQRCodeCriptografado As String
    ''' <summary>
    ''' Among the members here, only the DataHoraEnvioWebService property reads and writes this
    ''' field.
    ''' </summary>
    Private _RetornoEnviaVenda As String
    Private _dataCupom As String
    Private _NumeroCaixa As Integer
    ''' <summary>
    ''' WithEvents lets handlers in this class attach with Handles ppc.&lt;event&gt;; the New
    ''' initializer runs for each instance, so every coupon object, copies included, gets its own
    ''' controller.
    ''' </summary>
    Friend WithEvents ppc As New PreviewPrintController

    ''' <summary>
    ''' Reached only through the Protected RetornoCompletoEnviaVenda property; the copy constructor
    ''' can still read it from the source object because access is checked per class, not per
    ''' instance.
    ''' </summary>
    Private _retornoCompletoEnviaVenda As String

    ''' <summary>
    ''' The copy constructor does not copy these three cancellation values, so they stay Nothing in
    ''' a cloned instance.
    ''' </summary>
    Private _CancelamentoDecriptografado As String
    Private _CancelamentoStatus As String
    Private _CancelamentoAssinaturaQRCode As String

    Private _statusFinalCupom As String

    ''' <summary>
    ''' Integer ids default to 0, so a fresh instance reports 0 for each until a caller assigns one.
    ''' </summary>
    Private _IdOs As Integer
    Private _IdPedidoERP As Integer

    Private _IdOrcamentoLocal As Integer
    Private _EntregaLocalDados As String
    Private _EntregaLocalIdCliente As Integer
    Private _OrcamentoLocalDados As String

    Private _IdPedidoFilial As Integer

    'CUPOM REENVIO'
    Private _NumeroCupomReenvio As Integer
    Private _NumeroCupomReenvioTipo As String
    Private _NumeroCupomReenvioData As String

    'VARIAVEIS DE APOIO AO CUPOM'
    Private qtdDiminuirCabecalho As Integer


    ''' <summary>
    ''' Private and not copied; a cloned instance starts with this at Nothing.
    ''' </summary>
    Private chaveCFEEnviar As String

    ''' <summary>
    ''' Public field with no initializer: it is Nothing until a caller assigns a list, so calling
    ''' Add on a new or cloned instance throws NullReferenceException.
    ''' </summary>
    Public listaArquivosImagemEnviar As List(Of String)


    ''' <summary>
    ''' Leaves every field at its default (0 for Integer, Nothing for String) except ppc, which its
    ''' field initializer creates.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Clones cf value by value through its properties; passing Nothing fails with
    ''' NullReferenceException at the first read. String values end up shared by reference, which
    ''' behaves like a copy because strings are immutable.
    ''' </summary>
    Public Sub New(ByVal cf As CFeSatFiscal)
        IdRegistroLocal = cf.IdRegistroLocal
        IdOrganizacao = cf.IdOrganizacao
        IdFilial = cf.IdFilial
        IdCupom = cf.IdCupom

        CPFCNPJ = cf.CPFCNPJ

        Chave = cf.Chave
        CupomCriptografado = cf.CupomCriptografado
        CupomDecriptografado = cf.CupomDecriptografado
        DataCFeFormatada = cf.DataCFeFormatada
        ' Every setter here only stores its value, so the order of these assignments has no effect
        ' on the result.
        DataHoraEnvioWebService = cf.DataHoraEnvioWebService
        DataHoraTimeStamp = cf.DataHoraTimeStamp
        DataRegistroBDLocal = cf.DataRegistroBDLocal
        Equipamento = cf.Equipamento
        LiteralStatus = cf.LiteralStatus
        NumeroSerieEquipamentoSat = cf.NumeroSerieEquipamentoSat
        AssinaturaQRCodeCriptografado = cf.AssinaturaQRCodeCriptografado
        Sessao = cf.Sessao
        Status = cf.Status
        ValorTotal = cf.ValorTotal
        DataCupom = cf.DataCupom
        NumeroCaixa = cf.NumeroCaixa

        ' RetornoCompletoEnviaVenda is Protected, yet it is copied here because code inside the
        ' class may use it on any instance of the class.
        RetornoCompletoEnviaVenda = cf.RetornoCompletoEnviaVenda

        StatusFinalCupom = cf.StatusFinalCupom

        IdOs = cf.IdOs
        IdPedidoERP = cf.IdPedidoERP

        IdOrcamentoLocal = cf.IdOrcamentoLocal
        EntregaLocalDados = cf.EntregaLocalDados
        EntregaLocalIdCliente = cf.EntregaLocalIdCliente
        OrcamentoLocalDados = cf.OrcamentoLocalDados

        IdPedidoFilial = cf.IdPedidoFilial

        ' The three resend values are copied together, so a cloned coupon keeps the same resend
        ' number, type and date as its source.
        NumeroCupomReenvio = cf.NumeroCupomReenvio
        NumeroCupomReenvioTipo = cf.NumeroCupomReenvioTipo
        NumeroCupomReenvioData = cf.NumeroCupomReenvioData

    End Sub

    Public Property IdRegistroLocal As Integer
        Get
            Return _IdRegistroLocal
        End Get
        Set(value As Integer)
            _IdRegistroLocal = value
        End Set
    End Property

    Public Property IdOrganizacao As Integer
        Get
            Return _IdOrganizacao
        End Get
        Set(value As Integer)
            _IdOrganizacao = value
        End Set
    End Property

    Public Property IdFilial As Integer
        Get
            Return _IdFilial
        End Get
        Set(value As Integer)
            _IdFilial = value
        End Set
    End Property

    Public Property IdCupom As String
        Get
            Return _IdCupom
        End Get
        Set(value As String)
            _IdCupom = value
        End Set
    End Property

    Public Property Sessao As String
        Get
            Return _Sessao
        End Get
        Set(value As String)
            _Sessao = value
        End Set
    End Property

    Public Property Status As String
        Get
            Return _Status
        End Get
        Set(value As String)
            _Status = value
        End Set
    End Property

    Public Property LiteralStatus As String
        Get
            Return _LiteralStatus
        End Get
        Set(value As String)
            _LiteralStatus = value
        End Set
    End Property

    Public Property CupomCriptografado As String
        Get
            Return _CupomCriptografado
        End Get
        Set(value As String)
            _CupomCriptografado = value
        End Set
    End Property


    Public Property Chave As String
        Get
            Return _Chave
        End Get
        Set(value As String)
            _Chave = value
        End Set
    End Property


    Public Property CPFCNPJ As String
        Get
            Return _CPFCNPJ
        End Get
        Set(value As String)
            _CPFCNPJ = value
        End Set
    End Property


    Public Property ValorTotal As String
        Get
            Return _ValorTotal
        End Get
        Set(value As String)
            _ValorTotal = value
        End Set
    End Property

    Public Property Equipamento As String
        Get
            Return _Equipamento
        End Get
        Set(value As String)
            _Equipamento = value
        End Set
    End Property

    Public Property NumeroSerieEquipamentoSat As String
        Get
            Return _NumeroSerieEquipamentoSat
        End Get
        Set(value As String)
            _NumeroSerieEquipamentoSat = value
        End Set
    End Property

    Public Property DataHoraTimeStamp As String
        Get
            Return _DataHoraTimeStamp
        End Get
        Set(value As String)
            _DataHoraTimeStamp = value
        End Set
    End Property

    Public Property CupomDecriptografado As String
        Get
            Return _CupomDecriptografado
        End Get
        Set(value As String)
            _CupomDecriptografado = value
        End Set
    End Property

    Public Property DataRegistroBDLocal As String
        Get
            Return _DataRegistroBDLocal
        End Get
        Set(value As String)
            _DataRegistroBDLocal = value
        End Set
    End Property

    Public Property DataCFeFormatada As String
        Get
            Return _DataCFeFormatada
        End Get
        Set(value As String)
            _DataCFeFormatada = value
        End Set
    End Property

    Public Property AssinaturaQRCodeCriptografado As String
        Get
            Return _AssinaturaQRCodeCriptografado
        End Get
        Set(value As String)
            _AssinaturaQRCodeCriptografado = value
        End Set
    End Property

    ''' <summary>
    ''' Stores into _RetornoEnviaVenda, so reading this property returns whatever was last assigned
    ''' through it, including the value copied by the copy constructor.
    ''' </summary>
    Public Property DataHoraEnvioWebService As String
        Get
            Return _RetornoEnviaVenda
        End Get
        Set(value As String)
            _RetornoEnviaVenda = value
        End Set
    End Property

    Public Property DataCupom As String
        Get
            Return _dataCupom
        End Get
        Set(value As String)
            _dataCupom = value
        End Set
    End Property

    Public Property NumeroCaixa As Integer
        Get
            Return _NumeroCaixa
        End Get
        Set(value As Integer)
            _NumeroCaixa = value
        End Set
    End Property

    ''' <summary>
    ''' Protected, so only this class and derived classes can set or read the full send return;
    ''' outside callers cannot.
    ''' </summary>
    Protected Property RetornoCompletoEnviaVenda As String
        Get
            Return _retornoCompletoEnviaVenda
        End Get
        Set(value As String)
            _retornoCompletoEnviaVenda = value
        End Set
    End Property
    ''' <summary>
    ''' Cancellation data is set only through these properties; no constructor here fills it.
    ''' </summary>
    Public Property CancelamentoDecriptografado As String
        Get
            Return _CancelamentoDecriptografado
        End Get
        Set(value As String)
            _CancelamentoDecriptografado = value
        End Set
    End Property

    Public Property CancelamentoStatus As String
        Get
            Return _CancelamentoStatus
        End Get
        Set(value As String)
            _CancelamentoStatus = value
        End Set
    End Property

    Public Property CancelamentoAssinaturaQRCode As String
        Get
            Return _CancelamentoAssinaturaQRCode
        End Get
        Set(value As String)
            _CancelamentoAssinaturaQRCode = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from Status and LiteralStatus; nothing here derives one from the others, so
    ''' callers must set each on its own.
    ''' </summary>
    Public Property StatusFinalCupom As String
        Get
            Return _statusFinalCupom
        End Get
        Set(value As String)
            _statusFinalCupom = value
        End Set
    End Property

    Public Property IdOs As Integer
        Get
            Return _IdOs
        End Get
        Set(value As Integer)
            _IdOs = value
        End Set
    End Property

    Public Property IdPedidoERP As Integer
        Get
            Return _IdPedidoERP
        End Get
        Set(value As Integer)
            _IdPedidoERP = value
        End Set
    End Property

    Public Property IdOrcamentoLocal As Integer
        Get
            Return _IdOrcamentoLocal
        End Get
        Set(value As Integer)
            _IdOrcamentoLocal = value
        End Set
    End Property

    Public Property EntregaLocalDados As String
        Get
            Return _EntregaLocalDados
        End Get
        Set(value As String)
            _EntregaLocalDados = value
        End Set
    End Property

    Public Property EntregaLocalIdCliente As Integer
        Get
            Return _EntregaLocalIdCliente
        End Get
        Set(value As Integer)
            _EntregaLocalIdCliente = value
        End Set
    End Property

    Public Property OrcamentoLocalDados As String
        Get
            Return _OrcamentoLocalDados
        End Get
        Set(value As String)
            _OrcamentoLocalDados = value
        End Set
    End Property

    Public Property IdPedidoFilial As Integer
        Get
            Return _IdPedidoFilial
        End Get
        Set(value As Integer)
            _IdPedidoFilial = value
        End Set
    End Property

    ''' <summary>
    ''' Resend data: the number is an Integer defaulting to 0, while its type and date are free-form
    ''' strings defaulting to Nothing.
    ''' </summary>
    Public Property NumeroCupomReenvio As Integer
        Get
            Return _NumeroCupomReenvio
        End Get
        Set(value As Integer)
            _NumeroCupomReenvio = value
        End Set
    End Property
    Public Property NumeroCupomReenvioTipo As String
        Get
            Return _NumeroCupomReenvioTipo
        End Get
        Set(value As String)
            _NumeroCupomReenvioTipo = value
        End Set
    End Property
    Public Property NumeroCupomReenvioData As String
        Get
            Return _NumeroCupomReenvioData
        End Get
        Set(value As String)
            _NumeroCupomReenvioData = value
        End Set
    End Property

    ''' <summary>
    ''' Public entry point for XML generation: it passes all six arguments, in the same order and
    ''' unchanged, to geraXmlPrivate and returns that string as is, so outside callers reach the
    ''' generator only through this signature.
    ''' </summary>
    Public Function geraXml(ByVal numeroControleCupomSat As Integer, ByVal GTINInvalido As Boolean, ByVal itensCupomReimprimir As List(Of cupomFiscal), ByVal finalizadoras As List(Of formasPagamentoCupom), ByVal msgInfoAdicionais As String, ByVal caixa As Integer) As String
        Return geraXmlPrivate(numeroControleCupomSat, GTINInvalido, itensCupomReimprimir, finalizadoras, msgInfoAdicionais, caixa)
    End Function

End Class
