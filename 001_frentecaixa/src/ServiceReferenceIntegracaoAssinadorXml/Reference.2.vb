' Strongly typed WCF client proxies and contract interfaces for a set of SOAP services used by the
' point-of-sale front end. Each client class derives from ClientBase(Of contract) and gets its
' endpoint either from configuration or from an explicit binding and address. Every operation is
' forwarded unchanged to MyBase.Channel. For the two sync operations whose contract uses wrapper
' request and response objects, a flattened overload copies each argument into a new request,
' calls the contract member and unwraps the result. Synchronous methods block until the reply
' arrives, while Async methods hand back the channel's Task unawaited. The interfaces at the end
' only carry the attributes WCF reads to build channels for those contracts.
Option Strict On
Option Explicit On


Namespace ServiceReferenceIntegracaoAssinadorXml
    
    ''' <summary>
    ''' Client for the XML signer integration contract. DebuggerStepThrough makes the debugger step
    ''' over these members, so stopping inside them needs an explicit breakpoint. ClientBase opens
    ''' the channel on first use. Once that channel faults, calls on the same instance keep failing
    ''' and a new client has to be created. Close or Abort should be called when the instance is no
    ''' longer needed.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class IntegracaoAssinadorXmlSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap)
        Implements frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap
        
        ''' <summary>
        ''' Uses the client endpoint in the application configuration whose contract matches this
        ''' interface. ClientBase throws InvalidOperationException if no such endpoint exists, or if
        ''' more than one does.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the endpoint element by its name attribute, so New("X") reads binding and
        ''' address from the element named X. An unknown name throws at construction.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the binding from the named endpoint element but replaces its address with
        ''' remoteAddress, which must parse as an absolute URI. This lets the same settings point at
        ''' another server.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but any identity or headers attached to the EndpointAddress
        ''' travel with it.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code and reads no configuration. Message size limits and
        ''' timeouts must therefore already be set on the Binding passed in.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Contract-level form taking the wrapper request and returning the whole response object.
        ''' EditorBrowsable Advanced hides it from default IntelliSense lists, so callers see the
        ''' flattened overload first.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SyncErpAssinadorXmlNfse(ByVal request As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseRequest) As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseResponse Implements frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap.SyncErpAssinadorXmlNfse
            Return MyBase.Channel.SyncErpAssinadorXmlNfse(request)
        End Function
        
        ''' <summary>
        ''' Flattened NFS-e sync overload: each argument is copied unchanged into a new request, and
        ''' only the result string comes back. Nullable parameters may be Nothing and are stored as
        ''' is. For example, numNota = Nothing leaves request.numNota as Nothing rather than 0, and
        ''' statusAutorizacao = 2 stores 2.
        ''' </summary>
        Public Function SyncErpAssinadorXmlNfse( _
                    ByVal IdOrganizacao As Integer,  _
                    ByVal idFilial As Integer,  _
                    ByVal uuid As System.Guid,  _
                    ByVal statusAutorizacao As System.Nullable(Of Integer),  _
                    ByVal dataAutorizacao As System.Nullable(Of Date),  _
                    ByVal statusCancelamento As System.Nullable(Of Integer),  _
                    ByVal statusFinal As String,  _
                    ByVal serieNfseEmpresa As String,  _
                    ByVal idDps As String,  _
                    ByVal base64Pdf As String,  _
                    ByVal xmlProc As String,  _
                    ByVal idNfseErp As Integer,  _
                    ByVal motivoRejeicao As String,  _
                    ByVal numNota As System.Nullable(Of Integer)) As String
            ' A new request object is built on every call, so successive calls on one client share
            ' no request state.
            Dim inValue As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseRequest = New frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseRequest()
            inValue.IdOrganizacao = IdOrganizacao
            inValue.idFilial = idFilial
            inValue.uuid = uuid
            inValue.statusAutorizacao = statusAutorizacao
            inValue.dataAutorizacao = dataAutorizacao
            inValue.statusCancelamento = statusCancelamento
            inValue.statusFinal = statusFinal
            inValue.serieNfseEmpresa = serieNfseEmpresa
            inValue.idDps = idDps
            inValue.base64Pdf = base64Pdf
            inValue.xmlProc = xmlProc
            inValue.idNfseErp = idNfseErp
            inValue.motivoRejeicao = motivoRejeicao
            inValue.numNota = numNota
            ' Casting Me to the contract interface dispatches through the interface-mapped wrapper
            ' overload, which forwards to the channel. Option Strict On requires the conversion to
            ' be written out with CType.
            Dim retVal As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseResponse = CType(Me,frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap).SyncErpAssinadorXmlNfse(inValue)
            ' Only SyncErpAssinadorXmlNfseResult is read from the response; a caller needing the
            ' whole response object must use the wrapper form.
            Return retVal.SyncErpAssinadorXmlNfseResult
        End Function
        
        ''' <summary>
        ''' Task-based wrapper form. Errors from the message exchange, including service faults, are
        ''' raised when the Task is awaited or its Result is read, not when this method returns.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SyncErpAssinadorXmlNfseAsync(ByVal request As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseRequest) As System.Threading.Tasks.Task(Of frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseResponse) Implements frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap.SyncErpAssinadorXmlNfseAsync
            Return MyBase.Channel.SyncErpAssinadorXmlNfseAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the same request as the synchronous flattened overload but returns a Task of the
        ''' full response. After awaiting, the caller reads SyncErpAssinadorXmlNfseResult itself.
        ''' </summary>
        Public Function SyncErpAssinadorXmlNfseAsync( _
                    ByVal IdOrganizacao As Integer,  _
                    ByVal idFilial As Integer,  _
                    ByVal uuid As System.Guid,  _
                    ByVal statusAutorizacao As System.Nullable(Of Integer),  _
                    ByVal dataAutorizacao As System.Nullable(Of Date),  _
                    ByVal statusCancelamento As System.Nullable(Of Integer),  _
                    ByVal statusFinal As String,  _
                    ByVal serieNfseEmpresa As String,  _
                    ByVal idDps As String,  _
                    ByVal base64Pdf As String,  _
                    ByVal xmlProc As String,  _
                    ByVal idNfseErp As Integer,  _
                    ByVal motivoRejeicao As String,  _
                    ByVal numNota As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseResponse)
            Dim inValue As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseRequest = New frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseRequest()
            inValue.IdOrganizacao = IdOrganizacao
            inValue.idFilial = idFilial
            inValue.uuid = uuid
            inValue.statusAutorizacao = statusAutorizacao
            inValue.dataAutorizacao = dataAutorizacao
            inValue.statusCancelamento = statusCancelamento
            inValue.statusFinal = statusFinal
            inValue.serieNfseEmpresa = serieNfseEmpresa
            inValue.idDps = idDps
            inValue.base64Pdf = base64Pdf
            inValue.xmlProc = xmlProc
            inValue.idNfseErp = idNfseErp
            inValue.motivoRejeicao = motivoRejeicao
            inValue.numNota = numNota
            ' Returned without awaiting, so no continuation runs on this client. How long the call
            ' may take is governed by the endpoint binding's send timeout.
            Return CType(Me,frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap).SyncErpAssinadorXmlNfseAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This operation takes plain parameters rather than a wrapper, so no flattened overload
        ''' exists. The range bounds NotaDe and NotaAte, serie, the date text, the XML, status,
        ''' protocol and reason strings, and Ambiente are forwarded in declared order. The reply
        ''' string is returned unchanged, and DataInutilizacaoSefaz is sent in whatever text format
        ''' the caller built.
        ''' </summary>
        Public Function SyncErpAssinadorXmlNfceInutilizacao(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal NotaDe As Integer, ByVal NotaAte As Integer, ByVal serie As String, ByVal DataInutilizacaoSefaz As String, ByVal XmlProInutilizacao As String, ByVal StatusInutilizacao As String, ByVal protocoloInutilizacao As String, ByVal motivoInutilizacao As String, ByVal Ambiente As Integer) As String Implements frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap.SyncErpAssinadorXmlNfceInutilizacao
            Return MyBase.Channel.SyncErpAssinadorXmlNfceInutilizacao(idOrganizacao, idFilial, NotaDe, NotaAte, serie, DataInutilizacaoSefaz, XmlProInutilizacao, StatusInutilizacao, protocoloInutilizacao, motivoInutilizacao, Ambiente)
        End Function
        
        ''' <summary>
        ''' Task-based twin of the previous method; the Task completes with the same reply string.
        ''' </summary>
        Public Function SyncErpAssinadorXmlNfceInutilizacaoAsync(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal NotaDe As Integer, ByVal NotaAte As Integer, ByVal serie As String, ByVal DataInutilizacaoSefaz As String, ByVal XmlProInutilizacao As String, ByVal StatusInutilizacao As String, ByVal protocoloInutilizacao As String, ByVal motivoInutilizacao As String, ByVal Ambiente As Integer) As System.Threading.Tasks.Task(Of String) Implements frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap.SyncErpAssinadorXmlNfceInutilizacaoAsync
            Return MyBase.Channel.SyncErpAssinadorXmlNfceInutilizacaoAsync(idOrganizacao, idFilial, NotaDe, NotaAte, serie, DataInutilizacaoSefaz, XmlProInutilizacao, StatusInutilizacao, protocoloInutilizacao, motivoInutilizacao, Ambiente)
        End Function
        
        ''' <summary>
        ''' Wrapper-based NFC-e sync member. Like the NFS-e one, it is hidden from default
        ''' IntelliSense and returns the whole response object.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SyncErpAssinadorXmlNfce(ByVal request As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceRequest) As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceResponse Implements frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap.SyncErpAssinadorXmlNfce
            Return MyBase.Channel.SyncErpAssinadorXmlNfce(request)
        End Function
        
        ''' <summary>
        ''' Flattened NFC-e overload taking twenty-six values, from organization and branch through
        ''' the cupom, mesa, delivery, pedido and OS numbers. Every parameter except uuid is
        ''' Nullable or String, so unknown fields can be passed as Nothing. uuid is a Guid structure
        ''' and always carries a value.
        ''' </summary>
        Public Function SyncErpAssinadorXmlNfce( _
                    ByVal IdOrganizacao As System.Nullable(Of Integer),  _
                    ByVal idFilial As System.Nullable(Of Integer),  _
                    ByVal OrigemVenda As String,  _
                    ByVal NumeroNFCe As System.Nullable(Of Integer),  _
                    ByVal Chave As String,  _
                    ByVal CpfCnpj As String,  _
                    ByVal ProtocoloAutoorizacao As String,  _
                    ByVal AutorizacaoData As System.Nullable(Of Date),  _
                    ByVal DataEmissao As String,  _
                    ByVal StatusAutorizacao As System.Nullable(Of Integer),  _
                    ByVal StatusCancelamento As System.Nullable(Of Integer),  _
                    ByVal Caixa As System.Nullable(Of Integer),  _
                    ByVal valorNota As System.Nullable(Of Decimal),  _
                    ByVal IdOperador As System.Nullable(Of Integer),  _
                    ByVal nomeOperador As String,  _
                    ByVal email As String,  _
                    ByVal uuid As System.Guid,  _
                    ByVal xmlProc As String,  _
                    ByVal xmlProcCancelamento As String,  _
                    ByVal StatusFinal As String,  _
                    ByVal Base64PDF As String,  _
                    ByVal numeroCupom As System.Nullable(Of Integer),  _
                    ByVal numeroMesa As System.Nullable(Of Integer),  _
                    ByVal numeroDelivery As System.Nullable(Of Integer),  _
                    ByVal numeroPedido As System.Nullable(Of Integer),  _
                    ByVal numeroOS As System.Nullable(Of Integer)) As String
            ' Request property names mirror the parameter names one for one, including the
            ' spelling ProtocoloAutoorizacao. A new field therefore has to be set here and in the
            ' Async twin alike.
            Dim inValue As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceRequest = New frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceRequest()
            inValue.IdOrganizacao = IdOrganizacao
            inValue.idFilial = idFilial
            inValue.OrigemVenda = OrigemVenda
            inValue.NumeroNFCe = NumeroNFCe
            inValue.Chave = Chave
            inValue.CpfCnpj = CpfCnpj
            inValue.ProtocoloAutoorizacao = ProtocoloAutoorizacao
            inValue.AutorizacaoData = AutorizacaoData
            ' DataEmissao travels as caller-formatted text while AutorizacaoData is a Nullable
            ' Date serialized by the framework, so the two dates can reach the service in
            ' different formats.
            inValue.DataEmissao = DataEmissao
            inValue.StatusAutorizacao = StatusAutorizacao
            inValue.StatusCancelamento = StatusCancelamento
            inValue.Caixa = Caixa
            inValue.valorNota = valorNota
            inValue.IdOperador = IdOperador
            inValue.nomeOperador = nomeOperador
            inValue.email = email
            inValue.uuid = uuid
            inValue.xmlProc = xmlProc
            inValue.xmlProcCancelamento = xmlProcCancelamento
            inValue.StatusFinal = StatusFinal
            inValue.Base64PDF = Base64PDF
            inValue.numeroCupom = numeroCupom
            inValue.numeroMesa = numeroMesa
            inValue.numeroDelivery = numeroDelivery
            inValue.numeroPedido = numeroPedido
            inValue.numeroOS = numeroOS
            ' Dispatches through the interface so the wrapper overload, and through it the
            ' channel, performs the exchange.
            Dim retVal As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceResponse = CType(Me,frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap).SyncErpAssinadorXmlNfce(inValue)
            ' Unwraps just the result string; the rest of the response stays inside this method.
            Return retVal.SyncErpAssinadorXmlNfceResult
        End Function
        
        ''' <summary>
        ''' Hidden Task-based wrapper form for NFC-e; the Task completes with the full response
        ''' object.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SyncErpAssinadorXmlNfceAsync(ByVal request As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceRequest) As System.Threading.Tasks.Task(Of frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceResponse) Implements frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap.SyncErpAssinadorXmlNfceAsync
            Return MyBase.Channel.SyncErpAssinadorXmlNfceAsync(request)
        End Function
        
        ''' <summary>
        ''' Async flattened NFC-e overload. It copies every argument exactly like the synchronous
        ''' one and returns the Task unawaited, so field changes must be made in both places
        ''' together.
        ''' </summary>
        Public Function SyncErpAssinadorXmlNfceAsync( _
                    ByVal IdOrganizacao As System.Nullable(Of Integer),  _
                    ByVal idFilial As System.Nullable(Of Integer),  _
                    ByVal OrigemVenda As String,  _
                    ByVal NumeroNFCe As System.Nullable(Of Integer),  _
                    ByVal Chave As String,  _
                    ByVal CpfCnpj As String,  _
                    ByVal ProtocoloAutoorizacao As String,  _
                    ByVal AutorizacaoData As System.Nullable(Of Date),  _
                    ByVal DataEmissao As String,  _
                    ByVal StatusAutorizacao As System.Nullable(Of Integer),  _
                    ByVal StatusCancelamento As System.Nullable(Of Integer),  _
                    ByVal Caixa As System.Nullable(Of Integer),  _
                    ByVal valorNota As System.Nullable(Of Decimal),  _
                    ByVal IdOperador As System.Nullable(Of Integer),  _
                    ByVal nomeOperador As String,  _
                    ByVal email As String,  _
                    ByVal uuid As System.Guid,  _
                    ByVal xmlProc As String,  _
                    ByVal xmlProcCancelamento As String,  _
                    ByVal StatusFinal As String,  _
                    ByVal Base64PDF As String,  _
                    ByVal numeroCupom As System.Nullable(Of Integer),  _
                    ByVal numeroMesa As System.Nullable(Of Integer),  _
                    ByVal numeroDelivery As System.Nullable(Of Integer),  _
                    ByVal numeroPedido As System.Nullable(Of Integer),  _
                    ByVal numeroOS As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceResponse)
            Dim inValue As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceRequest = New frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceRequest()
            inValue.IdOrganizacao = IdOrganizacao
            inValue.idFilial = idFilial
            inValue.OrigemVenda = OrigemVenda
            inValue.NumeroNFCe = NumeroNFCe
            inValue.Chave = Chave
            inValue.CpfCnpj = CpfCnpj
            inValue.ProtocoloAutoorizacao = ProtocoloAutoorizacao
            inValue.AutorizacaoData = AutorizacaoData
            inValue.DataEmissao = DataEmissao
            inValue.StatusAutorizacao = StatusAutorizacao
            inValue.StatusCancelamento = StatusCancelamento
            inValue.Caixa = Caixa
            inValue.valorNota = valorNota
            inValue.IdOperador = IdOperador
            inValue.nomeOperador = nomeOperador
            inValue.email = email
            inValue.uuid = uuid
            inValue.xmlProc = xmlProc
            inValue.xmlProcCancelamento = xmlProcCancelamento
            inValue.StatusFinal = StatusFinal
            inValue.Base64PDF = Base64PDF
            inValue.numeroCupom = numeroCupom
            inValue.numeroMesa = numeroMesa
            inValue.numeroDelivery = numeroDelivery
            inValue.numeroPedido = numeroPedido
            inValue.numeroOS = numeroOS
            ' After awaiting, the caller reads SyncErpAssinadorXmlNfceResult from the response.
            Return CType(Me,frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap).SyncErpAssinadorXmlNfceAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Query returning an array of NFCe records. Integer filters such as caixa, idOperador and
        ''' NumNFCe cannot be Nothing and are always sent, so any "no filter" meaning for a value
        ''' such as 0 rests with the service. The date bounds are caller-formatted strings.
        ''' </summary>
        Public Function BuscarNFCes(ByVal Chave As String, ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal caixa As Integer, ByVal idOperador As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal origemVenda As String, ByVal NumNFCe As Integer, ByVal CPFCNPJ As String) As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.NFCe() Implements frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap.BuscarNFCes
            Return MyBase.Channel.BuscarNFCes(Chave, idOrganizacao, idFilial, caixa, idOperador, dataDe, dataAte, origemVenda, NumNFCe, CPFCNPJ)
        End Function
        
        ''' <summary>
        ''' Task-based version; the Task completes with the same array type the synchronous call
        ''' returns.
        ''' </summary>
        Public Function BuscarNFCesAsync(ByVal Chave As String, ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal caixa As Integer, ByVal idOperador As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal origemVenda As String, ByVal NumNFCe As Integer, ByVal CPFCNPJ As String) As System.Threading.Tasks.Task(Of frente_caixa.ServiceReferenceIntegracaoAssinadorXml.NFCe()) Implements frente_caixa.ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap.BuscarNFCesAsync
            Return MyBase.Channel.BuscarNFCesAsync(Chave, idOrganizacao, idFilial, caixa, idOperador, dataDe, dataAte, origemVenda, NumNFCe, CPFCNPJ)
        End Function
    End Class
End Namespace

Namespace ServiceReferenceOperadores
    
    ''' <summary>
    ''' Client for the operators contract, built on the same ClientBase constructor and forwarding
    ''' pattern as the signer client. None of these operations use wrapper objects, so each method
    ''' is a single pass-through.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class operadoresSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceOperadores.operadoresSoap)
        Implements frente_caixa.ServiceReferenceOperadores.operadoresSoap
        
        ''' <summary>
        ''' Like the other default constructors, this needs exactly one matching endpoint in
        ''' configuration.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Code-only construction, with no configuration read; binding limits must already be set.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Sends strAB as an opaque string together with organization and branch. The service's
        ''' integer reply is returned without interpretation.
        ''' </summary>
        Public Function integraAberturaFechamentoOperador(ByVal strAB As String, ByVal idOganizacao As Integer, ByVal idFilial As Integer) As Integer Implements frente_caixa.ServiceReferenceOperadores.operadoresSoap.integraAberturaFechamentoOperador
            Return MyBase.Channel.integraAberturaFechamentoOperador(strAB, idOganizacao, idFilial)
        End Function
        
        ''' <summary>
        ''' Thirteen positional arguments forwarded in declared order. Here idFilial comes before
        ''' idOrganizacao, unlike most operations, and both are Integer, so swapping them compiles
        ''' silently. valorSangria is Decimal, so amounts are not passed through floating point;
        ''' dataSangria is text whose format the caller controls.
        ''' </summary>
        Public Function insereSangria(ByVal idSangriaLocal As Integer, ByVal idAberturaFechamento As Integer, ByVal idOperador As Integer, ByVal valorSangria As Decimal, ByVal Obs As String, ByVal dataSangria As String, ByVal idFilial As Integer, ByVal idOrganizacao As Integer, ByVal idEcf As Integer, ByVal numeroCaixa As Integer, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdress As String) As Integer Implements frente_caixa.ServiceReferenceOperadores.operadoresSoap.insereSangria
            Return MyBase.Channel.insereSangria(idSangriaLocal, idAberturaFechamento, idOperador, valorSangria, Obs, dataSangria, idFilial, idOrganizacao, idEcf, numeroCaixa, pcOrigem, ipOrigem, macAdress)
        End Function
        
        ''' <summary>
        ''' The reply is typed Object, so callers must check its runtime type before casting. userWS
        ''' and passWS travel as ordinary message arguments.
        ''' </summary>
        Public Function listaOperadores(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal userWS As String, ByVal passWS As String) As Object Implements frente_caixa.ServiceReferenceOperadores.operadoresSoap.listaOperadores
            Return MyBase.Channel.listaOperadores(idOrganizacao, idFilial, userWS, passWS)
        End Function
        
        ''' <summary>
        ''' Same inputs as listaOperadores, but the reply is typed String.
        ''' </summary>
        Public Function listaVendedores(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal userWS As String, ByVal passWS As String) As String Implements frente_caixa.ServiceReferenceOperadores.operadoresSoap.listaVendedores
            Return MyBase.Channel.listaVendedores(idOrganizacao, idFilial, userWS, passWS)
        End Function
        
        ''' <summary>
        ''' The date bounds dataDe and dataAte are strings passed unchanged, so the caller decides
        ''' their format.
        ''' </summary>
        Public Function listaAberturasFechamentos(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal userWS As String, ByVal passWS As String) As String Implements frente_caixa.ServiceReferenceOperadores.operadoresSoap.listaAberturasFechamentos
            Return MyBase.Channel.listaAberturasFechamentos(idOrganizacao, idFilial, dataDe, dataAte, userWS, passWS)
        End Function
        
        ''' <summary>
        ''' The only operation here with no return value and no organization, branch or credential
        ''' arguments; mesEnvia is forwarded as is.
        ''' </summary>
        Public Sub enviaSATContador(ByVal mesEnvia As Integer) Implements frente_caixa.ServiceReferenceOperadores.operadoresSoap.enviaSATContador
            MyBase.Channel.enviaSATContador(mesEnvia)
        End Sub
        
        ''' <summary>
        ''' Takes the organization and a single session id without a branch, plus credentials, and
        ''' returns the service's text reply.
        ''' </summary>
        Public Function listaInfoDaAberturaFechamento(ByVal idOrganizacao As Integer, ByVal idAberturaFechamento As Integer, ByVal userWS As String, ByVal passWS As String) As String Implements frente_caixa.ServiceReferenceOperadores.operadoresSoap.listaInfoDaAberturaFechamento
            Return MyBase.Channel.listaInfoDaAberturaFechamento(idOrganizacao, idAberturaFechamento, userWS, passWS)
        End Function
    End Class
End Namespace

Namespace ServiceReferenceOrcamento
    
    ''' <summary>
    ''' Client for the quote contract; both methods forward the same seven arguments, one blocking
    ''' and one Task-based.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class orcamentoSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceOrcamento.orcamentoSoap)
        Implements frente_caixa.ServiceReferenceOrcamento.orcamentoSoap
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' orcamentoJson is sent as a ready-made string, so serializing the quote must happen
        ''' before this call. idIntegracao is text while idOrcamentoLocal is an integer. The reply
        ''' string is returned without parsing.
        ''' </summary>
        Public Function InsereOrcamentoFrenteCaixa(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idIntegracao As String, ByVal idOrcamentoLocal As Integer, ByVal orcamentoJson As String, ByVal numeroCaixa As Integer, ByVal macAddress As String) As String Implements frente_caixa.ServiceReferenceOrcamento.orcamentoSoap.InsereOrcamentoFrenteCaixa
            Return MyBase.Channel.InsereOrcamentoFrenteCaixa(idOrganizacao, idFilial, idIntegracao, idOrcamentoLocal, orcamentoJson, numeroCaixa, macAddress)
        End Function
        
        ''' <summary>
        ''' Task-based version; the reply string is available once the Task completes.
        ''' </summary>
        Public Function InsereOrcamentoFrenteCaixaAsync(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idIntegracao As String, ByVal idOrcamentoLocal As Integer, ByVal orcamentoJson As String, ByVal numeroCaixa As Integer, ByVal macAddress As String) As System.Threading.Tasks.Task(Of String) Implements frente_caixa.ServiceReferenceOrcamento.orcamentoSoap.InsereOrcamentoFrenteCaixaAsync
            Return MyBase.Channel.InsereOrcamentoFrenteCaixaAsync(idOrganizacao, idFilial, idIntegracao, idOrcamentoLocal, orcamentoJson, numeroCaixa, macAddress)
        End Function
    End Class
End Namespace

Namespace ServiceReferenceOS
    
    ''' <summary>
    ''' Client for the service-order contract, with a single listing operation.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class os_pdvSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceOS.os_pdvSoap)
        Implements frente_caixa.ServiceReferenceOS.os_pdvSoap
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Returns the service's text reply for a date range given as strings; user and senha are
        ''' forwarded as plain arguments.
        ''' </summary>
        Public Function listaProdutosOS(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal user As String, ByVal senha As String) As String Implements frente_caixa.ServiceReferenceOS.os_pdvSoap.listaProdutosOS
            Return MyBase.Channel.listaProdutosOS(idOrganizacao, idFilial, dataDe, dataAte, user, senha)
        End Function
    End Class
End Namespace

Namespace ServiceReferencePedidosERP
    
    ''' <summary>
    ''' Client for the ERP orders contract, with one listing operation.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class pedidos_erpSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferencePedidosERP.pedidos_erpSoap)
        Implements frente_caixa.ServiceReferencePedidosERP.pedidos_erpSoap
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Besides the date range, it takes idPedido. Being Integer, it is always sent, so which
        ''' orders come back depends on the value the caller chooses.
        ''' </summary>
        Public Function listaPedidosERP(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal user As String, ByVal senha As String, ByVal idPedido As Integer) As String Implements frente_caixa.ServiceReferencePedidosERP.pedidos_erpSoap.listaPedidosERP
            Return MyBase.Channel.listaPedidosERP(idOrganizacao, idFilial, dataDe, dataAte, user, senha, idPedido)
        End Function
    End Class
End Namespace

Namespace ServiceReferenceProdutos
    
    ''' <summary>
    ''' Client for the products contract. All its methods are synchronous pass-throughs that return
    ''' the service's reply unchanged, mostly as String and in two cases as Object.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class produtosSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceProdutos.produtosSoap)
        Implements frente_caixa.ServiceReferenceProdutos.produtosSoap
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Twelve arguments in fixed order. qtdRegistrosImportarCargaAutomatica is text while
        ''' idSku, contaRegistros, pagina and retornaEmJson are integers. nomeEan and ean are
        ''' separate strings, so swapping them, or swapping adjacent integers, compiles without
        ''' error.
        ''' </summary>
        Public Function listaProdtoPdv(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As Integer, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal qtdRegistrosImportarCargaAutomatica As String, ByVal idSku As Integer, ByVal nomeEan As String, ByVal contaRegistros As Integer, ByVal pagina As Integer, ByVal retornaEmJson As Integer, ByVal ean As String) As String Implements frente_caixa.ServiceReferenceProdutos.produtosSoap.listaProdtoPdv
            Return MyBase.Channel.listaProdtoPdv(idOrganizacao, idFilial, numeroCaixa, usuarioWS, senhaWS, qtdRegistrosImportarCargaAutomatica, idSku, nomeEan, contaRegistros, pagina, retornaEmJson, ean)
        End Function
        
        ''' <summary>
        ''' Takes only organization, branch and cash number, with no credentials, and returns a
        ''' string reply.
        ''' </summary>
        Public Function verificaArquivosDeCargarDeProdutosParaImportar(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As Integer) As String Implements frente_caixa.ServiceReferenceProdutos.produtosSoap.verificaArquivosDeCargarDeProdutosParaImportar
            Return MyBase.Channel.verificaArquivosDeCargarDeProdutosParaImportar(idOrganizacao, idFilial, numeroCaixa)
        End Function
        
        ''' <summary>
        ''' Same three-argument shape as the previous operation, again without credentials.
        ''' </summary>
        Public Function retornaArquivoCargaProdutosParaAtualizar(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As Integer) As String Implements frente_caixa.ServiceReferenceProdutos.produtosSoap.retornaArquivoCargaProdutosParaAtualizar
            Return MyBase.Channel.retornaArquivoCargaProdutosParaAtualizar(idOrganizacao, idFilial, numeroCaixa)
        End Function
        
        ''' <summary>
        ''' Takes a single string, arquivoExcluir, with no organization, branch or credentials; the
        ''' string is passed unchanged.
        ''' </summary>
        Public Function deletaArquivoCargaProdutosAtualizado(ByVal arquivoExcluir As String) As String Implements frente_caixa.ServiceReferenceProdutos.produtosSoap.deletaArquivoCargaProdutosAtualizado
            Return MyBase.Channel.deletaArquivoCargaProdutosAtualizado(arquivoExcluir)
        End Function
        
        ''' <summary>
        ''' numeroCaixa is a String here while listaProdtoPdv takes it as Integer, so callers
        ''' convert it, e.g. cash number 3 becomes "3".
        ''' </summary>
        Public Function solicitaCargaGeraCaixa(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As String, ByVal usuarioWS As String, ByVal senhaWS As String) As String Implements frente_caixa.ServiceReferenceProdutos.produtosSoap.solicitaCargaGeraCaixa
            Return MyBase.Channel.solicitaCargaGeraCaixa(idOrganizacao, idFilial, numeroCaixa, usuarioWS, senhaWS)
        End Function
        
        ''' <summary>
        ''' Argument order differs from listaProdtoPdv: credentials come before numeroCaixa, which
        ''' is a String here. There is no nomeEan, retornaEmJson or ean.
        ''' </summary>
        Public Function listaProdtoPdvRestauranteTouch(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal numeroCaixa As String, ByVal qtdRegistrosImportarCargaAutomatica As String, ByVal idSku As Integer, ByVal contaRegistros As Integer, ByVal pagina As Integer) As String Implements frente_caixa.ServiceReferenceProdutos.produtosSoap.listaProdtoPdvRestauranteTouch
            Return MyBase.Channel.listaProdtoPdvRestauranteTouch(idOrganizacao, idFilial, usuarioWS, senhaWS, numeroCaixa, qtdRegistrosImportarCargaAutomatica, idSku, contaRegistros, pagina)
        End Function
        
        ''' <summary>
        ''' Scoped by organization only, with no branch argument.
        ''' </summary>
        Public Function listaNCMTabelaIBPT(ByVal idOrganizacao As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As String Implements frente_caixa.ServiceReferenceProdutos.produtosSoap.listaNCMTabelaIBPT
            Return MyBase.Channel.listaNCMTabelaIBPT(idOrganizacao, usuarioWS, senhaWS)
        End Function
        
        ''' <summary>
        ''' Four-argument shape of organization, branch and credentials; the reply string is
        ''' returned unchanged.
        ''' </summary>
        Public Function listaUltimoArquivoBalancaGerado(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As String Implements frente_caixa.ServiceReferenceProdutos.produtosSoap.listaUltimoArquivoBalancaGerado
            Return MyBase.Channel.listaUltimoArquivoBalancaGerado(idOrganizacao, idFilial, usuarioWS, senhaWS)
        End Function
        
        ''' <summary>
        ''' Same argument shape as the previous method, with its own operation.
        ''' </summary>
        Public Function listaArquivoNutricaoBalancaGerado(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As String Implements frente_caixa.ServiceReferenceProdutos.produtosSoap.listaArquivoNutricaoBalancaGerado
            Return MyBase.Channel.listaArquivoNutricaoBalancaGerado(idOrganizacao, idFilial, usuarioWS, senhaWS)
        End Function
        
        ''' <summary>
        ''' The branch parameter is named filial and the credentials user and senha, but they sit in
        ''' the same positions as idFilial and the WS credentials elsewhere.
        ''' </summary>
        Public Function listaDepartamentos(ByVal idOrganizacao As Integer, ByVal filial As Integer, ByVal user As String, ByVal senha As String) As String Implements frente_caixa.ServiceReferenceProdutos.produtosSoap.listaDepartamentos
            Return MyBase.Channel.listaDepartamentos(idOrganizacao, filial, user, senha)
        End Function
        
        ''' <summary>
        ''' The reply is typed Object, so callers check its runtime type.
        ''' </summary>
        Public Function listaEstoqueItensParaIntegrar(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal userWS As String, ByVal passWS As String) As Object Implements frente_caixa.ServiceReferenceProdutos.produtosSoap.listaEstoqueItensParaIntegrar
            Return MyBase.Channel.listaEstoqueItensParaIntegrar(idOrganizacao, idFilial, userWS, passWS)
        End Function
        
        ''' <summary>
        ''' strItensJson carries the items as a JSON string the caller builds. The reply is typed
        ''' Object.
        ''' </summary>
        Public Function atualizaRetornoIntegracaoEstoque(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal strItensJson As String, ByVal userWS As String, ByVal passWS As String) As Object Implements frente_caixa.ServiceReferenceProdutos.produtosSoap.atualizaRetornoIntegracaoEstoque
            Return MyBase.Channel.atualizaRetornoIntegracaoEstoque(idOrganizacao, idFilial, strItensJson, userWS, passWS)
        End Function
    End Class
End Namespace

Namespace ServiceReferenceTrocas
    
    ''' <summary>
    ''' Client for the exchanges contract; all three of its operations return Object.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class trocasSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceTrocas.trocasSoap)
        Implements frente_caixa.ServiceReferenceTrocas.trocasSoap
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Date range as caller-formatted strings; the Object reply needs a runtime type check.
        ''' </summary>
        Public Function listaTrocas(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal userWS As String, ByVal passWS As String) As Object Implements frente_caixa.ServiceReferenceTrocas.trocasSoap.listaTrocas
            Return MyBase.Channel.listaTrocas(idOrganizacao, idFilial, dataDe, dataAte, userWS, passWS)
        End Function
        
        ''' <summary>
        ''' Identified by organization and idTroca, without a branch; idOperador is sent along with
        ''' the request.
        ''' </summary>
        Public Function excluiTrocas(ByVal idOrganizacao As Integer, ByVal idTroca As Integer, ByVal idOperador As Integer, ByVal userWS As String, ByVal passWS As String) As Object Implements frente_caixa.ServiceReferenceTrocas.trocasSoap.excluiTrocas
            Return MyBase.Channel.excluiTrocas(idOrganizacao, idTroca, idOperador, userWS, passWS)
        End Function
        
        ''' <summary>
        ''' Fourteen positional arguments. itensTrocados and itensSubstitutos are strings prepared
        ''' by the caller, and dataVenda is caller-formatted text. Several adjacent Integer ids
        ''' could be swapped without a compile error.
        ''' </summary>
        Public Function insereTrocasFcx(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idOperadorCx As Integer, ByVal numeroCx As Integer, ByVal numeroCupom As Integer, ByVal dataVenda As String, ByVal motivo As String, ByVal tipoCupom As String, ByVal idFormaPagamentoSaldo As Integer, ByVal idCliente As Integer, ByVal itensTrocados As String, ByVal itensSubstitutos As String, ByVal userWS As String, ByVal passWS As String) As Object Implements frente_caixa.ServiceReferenceTrocas.trocasSoap.insereTrocasFcx
            Return MyBase.Channel.insereTrocasFcx(idOrganizacao, idFilial, idOperadorCx, numeroCx, numeroCupom, dataVenda, motivo, tipoCupom, idFormaPagamentoSaldo, idCliente, itensTrocados, itensSubstitutos, userWS, passWS)
        End Function
    End Class
End Namespace

Namespace ServiceReferenceApiGeneral
    
    ''' <summary>
    ''' Contract interface only. ConfigurationName is the value an endpoint's contract attribute
    ''' must match. Each operation uses XmlSerializerFormat with SupportFaults, so faults also go
    ''' through the XmlSerializer, and ReplyAction "*" accepts a reply carrying any action.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceApiGeneral.ApiGeneralSoap")>  _
    Public Interface ApiGeneralSoap
        
        ''' <summary>
        ''' The Action string is sent as the SOAP action header and must match the service's
        ''' operation; changing it breaks dispatch.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaEmpresas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaEmpresas(ByVal revenda As String, ByVal usuarioAPI As String, ByVal senhaAPI As String, ByVal nomeCliente As String) As String
        
        ''' <summary>
        ''' Takes a user and password and returns the service's text reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/efetuaLogin", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function efetuaLogin(ByVal usuario As String, ByVal senha As String) As String
        
        ''' <summary>
        ''' idOrga is a String here, although the other operations take the organization as Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/realizaBloqueioDesbloqueioOrganizacao", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function realizaBloqueioDesbloqueioOrganizacao(ByVal idOrga As String, ByVal revenda As String, ByVal acaoBloqueioDesbloqueio As String, ByVal usuarioAPI As String, ByVal senhaAPI As String) As String
        
        ''' <summary>
        ''' verificaStatusOrganizacao and its V2 and V3 variants take identical arguments. Each has
        ''' its own Action, so they never dispatch to one another.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/verificaStatusOrganizacao", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function verificaStatusOrganizacao(ByVal idOrganizacao As Integer, ByVal idFilial As Integer) As String
        
        ''' <summary>
        ''' Returns a string like the first version; only the Action differs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/verificaStatusOrganizacaoV2", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function verificaStatusOrganizacaoV2(ByVal idOrganizacao As Integer, ByVal idFilial As Integer) As String
        
        ''' <summary>
        ''' Returns a typed RetornoStatusOrganizacaoV2 object instead of a string, even though this
        ''' is the V3 operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/verificaStatusOrganizacaoV3", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function verificaStatusOrganizacaoV3(ByVal idOrganizacao As Integer, ByVal idFilial As Integer) As frente_caixa.ServiceReferenceApiGeneral.RetornoStatusOrganizacaoV2
        
        ''' <summary>
        ''' Takes only a token string and returns a typed DadosContaBancaria object built by the
        ''' XmlSerializer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/obtemDadosContaBancaria", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function obtemDadosContaBancaria(ByVal token As String) As frente_caixa.ServiceReferenceApiGeneral.DadosContaBancaria
        
    End Interface
    
End Namespace

Namespace ServiceReferenceCEP
    
    ''' <summary>
    ''' Single-operation contract; ConfigurationName ties it to its endpoint configuration entry.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceCEP.cepSoap")>  _
    Public Interface cepSoap
        
        ''' <summary>
        ''' cep is a string, so leading zeros are kept, which an integer would drop. The reply comes
        ''' back as text.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/consultaCEP", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function consultaCEP(ByVal idOrganizacao As Integer, ByVal cep As String) As String
        
    End Interface
    
End Namespace

Namespace ServiceReferenceCFe
    
    ''' <summary>
    ''' Contract with four operations, all sharing the XmlSerializer format and the any-action
    ''' reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceCFe.cfeSoap")>  _
    Public Interface cfeSoap
        
        ''' <summary>
        ''' Date bounds as strings and a string reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaCFeSatFiscal", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaCFeSatFiscal(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal dataDe As String, ByVal dataAte As String) As String
        
        ''' <summary>
        ''' Seventeen arguments: the payload strCupons, the cash number, several Integer link ids,
        ''' delivery and quote data as strings, and three reenvio values. Integer ids cannot be
        ''' Nothing, so every one of them is always sent.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/incluiCupons", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function incluiCupons(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal User As String, ByVal Pass As String, ByVal strCupons As String, ByVal numeroCaixa As Integer, ByVal strRetornoEnviaVendas As String, ByVal idOs As Integer, ByVal idPedidoERP As Integer, ByVal idPedidoFilial As Integer, ByVal idOrcamentoLocal As Integer, ByVal idClienteEntregaLocal As Integer, ByVal dadosEntrega As String, ByVal dadosOrcamento As String, ByVal numeroCupomReenvio As Integer, ByVal numeroCupomReenvioTipo As String, ByVal numeroCupomReenvioData As String) As String
        
        ''' <summary>
        ''' Twelve arguments, mostly strings. numeroCaixa is a String here, unlike incluiCupons
        ''' where it is Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/cancelaCupomWS", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function cancelaCupomWS(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idCupom As Integer, ByVal chave As String, ByVal statusSefaz As String, ByVal literalStatusSefaz As String, ByVal cancelamentoCriptografado As String, ByVal cancelamentoDecriptografado As String, ByVal assinaturaQRCode As String, ByVal numeroCaixa As String, ByVal retornoCompletoCancelamento As String, ByVal timeStamp As String) As String
        
        ''' <summary>
        ''' consideraEnvioJaEnviado is an Integer, and the reply is typed Object, so callers check
        ''' its runtime type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/enviaSATContadores", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function enviaSATContadores(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal consideraEnvioJaEnviado As Integer, ByVal textEmail As String, ByVal chave As String) As Object
        
    End Interface
    
End Namespace
