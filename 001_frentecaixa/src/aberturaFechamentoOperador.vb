' Holds one operator's cash-register opening and closing record and sends pending records to the
' operators web service. integraAberturaFechamento reads the PDV configuration and the local list
' awaiting integration, then passes each record to integraAB on a fresh instance, stopping at the
' first non-positive result. integraAB serializes the record to XML, posts it with the
' organization and branch ids, and deletes the local row only when the service answers with a
' positive value. Every instance runs the acessaBancos constructor first, so its connection
' strings depend on the principal form being open.
Imports System.IO
Imports System.Xml.Serialization

Public Class aberturaFechamentoOperador
    Inherits acessaBancos

    ''' <summary>
    ''' Backing fields reached only through the public properties below. XmlSerializer writes public
    ''' read/write properties, so each property name, IdUnicoAberturaLoca as spelled, becomes an
    ''' element name in the XML sent to the service.
    ''' </summary>
    Private _idAberturaFechamento As String
    Private _idOperador As Integer
    Private _idUnicoAberturaLocal As Integer
    Private _nomeOperador As String
    Private _gtInicial As Decimal
    Private _gtFinal As Decimal
    Private _cancelamentoInicial As Decimal
    Private _cancelamentoFinal As Decimal
    Private _statusFechamento As String
    Private _dataHoraAbertura As String
    Private _dataHoraFechamento As String
    Private _idPdv As Integer
    Private _numeroCaixa As String
    Private _statusConferencia As String
    Private _suprimento As Decimal
    Private _vendaBrutaDiariaAbertura As Decimal
    Private _vendaBrutaDiariaFechamento As Decimal

    ''' <summary>
    ''' XmlSerializer requires a public parameterless constructor on the type it serializes, and
    ''' integraAberturaFechamento uses it for a bare instance per record.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies all seventeen public properties of the source through the setters. VB implicitly
    ''' calls the parameterless acessaBancos constructor first, so the copy builds its own
    ''' connection strings from the current principal form.
    ''' </summary>
    Public Sub New(objAberturaFechamento As aberturaFechamentoOperador)
        IdAberturaFechamento = objAberturaFechamento.IdAberturaFechamento
        IdOperador = objAberturaFechamento.IdOperador
        IdUnicoAberturaLoca = objAberturaFechamento.IdUnicoAberturaLoca
        NomeOperador = objAberturaFechamento.NomeOperador
        GTInicial = objAberturaFechamento.GTInicial
        GTFinal = objAberturaFechamento.GTFinal
        CancelamentoInicial = objAberturaFechamento.CancelamentoInicial
        CancelamentoFinal = objAberturaFechamento.CancelamentoFinal
        StatusFechamento = objAberturaFechamento.StatusFechamento
        DataHoraAbertura = objAberturaFechamento.DataHoraAbertura
        DataHoraFechamento = objAberturaFechamento.DataHoraFechamento
        IdPdv = objAberturaFechamento.IdPdv
        NumeroCaixa = objAberturaFechamento.NumeroCaixa
        StatusConferencia = objAberturaFechamento.StatusConferencia
        Suprimento = objAberturaFechamento.Suprimento
        VendaBrutaDiariaAbertura = objAberturaFechamento.VendaBrutaDiariaAbertura
        VendaBrutaDiariaFechamento = objAberturaFechamento.VendaBrutaDiariaFechamento
    End Sub

    Public Property IdAberturaFechamento() As String
        Get
            Return _idAberturaFechamento
        End Get
        Set(ByVal value As String)
            _idAberturaFechamento = value
        End Set
    End Property
    Public Property IdOperador() As Integer
        Get
            Return _idOperador
        End Get
        Set(ByVal value As Integer)
            _idOperador = value
        End Set
    End Property
    Public Property IdUnicoAberturaLoca() As Integer
        Get
            Return _idUnicoAberturaLocal
        End Get
        Set(ByVal value As Integer)
            _idUnicoAberturaLocal = value
        End Set
    End Property
    Public Property NomeOperador() As String
        Get
            Return _nomeOperador
        End Get
        Set(ByVal value As String)
            _nomeOperador = value
        End Set
    End Property
    Public Property GTInicial() As Decimal
        Get
            Return _gtInicial
        End Get
        Set(ByVal value As Decimal)
            _gtInicial = value
        End Set
    End Property
    Public Property GTFinal() As Decimal
        Get
            Return _gtFinal
        End Get
        Set(ByVal value As Decimal)
            _gtFinal = value
        End Set
    End Property
    Public Property CancelamentoInicial() As Decimal
        Get
            Return _cancelamentoInicial
        End Get
        Set(ByVal value As Decimal)
            _cancelamentoInicial = value
        End Set
    End Property
    Public Property CancelamentoFinal() As Decimal
        Get
            Return _cancelamentoFinal
        End Get
        Set(ByVal value As Decimal)
            _cancelamentoFinal = value
        End Set
    End Property
    Public Property StatusFechamento() As String
        Get
            Return _statusFechamento
        End Get
        Set(ByVal value As String)
            _statusFechamento = value
        End Set
    End Property
    ''' <summary>
    ''' Both dates are kept as strings, so the XML carries whatever text was loaded, with no
    ''' DateTime conversion.
    ''' </summary>
    Public Property DataHoraAbertura() As String
        Get
            Return _dataHoraAbertura
        End Get
        Set(ByVal value As String)
            _dataHoraAbertura = value
        End Set
    End Property
    Public Property DataHoraFechamento() As String
        Get
            Return _dataHoraFechamento
        End Get
        Set(ByVal value As String)
            _dataHoraFechamento = value
        End Set
    End Property
    Public Property IdPdv() As Integer
        Get
            Return _idPdv
        End Get
        Set(ByVal value As Integer)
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
    Public Property StatusConferencia() As String
        Get
            Return _statusConferencia
        End Get
        Set(ByVal value As String)
            _statusConferencia = value
        End Set
    End Property
    Public Property Suprimento() As Decimal
        Get
            Return _suprimento
        End Get
        Set(ByVal value As Decimal)
            _suprimento = value
        End Set
    End Property
    Public Property VendaBrutaDiariaAbertura() As Decimal
        Get
            Return _vendaBrutaDiariaAbertura
        End Get
        Set(ByVal value As Decimal)
            _vendaBrutaDiariaAbertura = value
        End Set
    End Property
    Public Property VendaBrutaDiariaFechamento() As Decimal
        Get
            Return _vendaBrutaDiariaFechamento
        End Get
        Set(ByVal value As Decimal)
            _vendaBrutaDiariaFechamento = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the result of the last integraAB call: positive when every pending record was
    ''' accepted, the first zero or negative result when the loop stopped early, 0 for an empty
    ''' list, and -1 if reading the configuration or list throws.
    ''' </summary>
    Public Function integraAberturaFechamento() As Integer
        Try
            Dim config As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV
            Dim l As List(Of aberturaFechamentoOperador) = New BancoDeDados().listaListaAberturaParaINTEGRACAO()

            For Each i In l
                Dim ab = New aberturaFechamentoOperador
                integraAberturaFechamento = ab.integraAB(i, config.IdOrganizacao, config.IdFilial)
                ' Stops at the first rejected or failed record, so later ones stay local for the
                ' next run; results 5 then 0 leave the third record unsent and return 0.
                If integraAberturaFechamento <= 0 Then
                    Exit For
                End If
            Next

        Catch ex As Exception
            integraAberturaFechamento = -1
        End Try
    End Function

    ''' <summary>
    ''' Returns the service's integer reply, or -1 on any exception. The client is declared outside
    ''' the Try so the Catch can Abort a faulted channel.
    ''' </summary>
    Public Function integraAB(ab As aberturaFechamentoOperador, idOrganizacao As Integer, idFilial As Integer) As Integer
        Dim operadorWs As ServiceReferenceOperadores.operadoresSoapClient = Nothing
        Try
            Dim config As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV
            Dim xmlOut As New StringWriter()
            ' Built from the runtime type of ab; the resulting XML text goes to the service as a
            ' plain string.
            Dim sWriter As XmlSerializer = New XmlSerializer(ab.GetType)
            sWriter.Serialize(xmlOut, ab)


            operadorWs = New ServiceReferenceOperadores.operadoresSoapClient("operadoresSoap", config.EndPointOperador)
            integraAB = operadorWs.integraAberturaFechamentoOperador(xmlOut.ToString, idOrganizacao, idFilial)
            ' Deleting only after a positive reply leaves a rejected or failed record in place for
            ' the next integraAberturaFechamento pass.
            If integraAB > 0 Then
                Dim bd As New BancoDeDados
                Dim deleta = bd.deletaFechamentoLocal(ab.IdAberturaFechamento)

            End If
            operadorWs.Close()
        Catch ex As Exception
            If operadorWs IsNot Nothing Then operadorWs.Abort()
            integraAB = -1
        End Try
    End Function


End Class
