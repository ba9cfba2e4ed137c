' Declares the WCF client contract for syncing fiscal XML with a signing integration. It covers
' NFS-e and NFC-e records, voiding NFC-e number ranges and searching stored NFC-e. Each operation
' appears twice with the same SOAP action, once blocking and once returning a Task, so both forms
' reach the same service operation. XmlSerializerFormat sits only on the blocking forms. The NFS-e
' and NFC-e syncs use request and response wrapper objects, while voiding and search take plain
' parameters.
Option Strict On
Option Explicit On


Namespace ServiceReferenceIntegracaoAssinadorXml
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceIntegracaoAssinadorXml.IntegracaoAssinadorXmlSoap")>  _
    Public Interface IntegracaoAssinadorXmlSoap
        
        ''' <summary>
        ''' Inputs go inside a request object, and the result is read from the response object
        ''' rather than returned as a bare value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SyncErpAssinadorXmlNfse", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SyncErpAssinadorXmlNfse(ByVal request As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseRequest) As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SyncErpAssinadorXmlNfse", ReplyAction:="*")>  _
        Function SyncErpAssinadorXmlNfseAsync(ByVal request As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseRequest) As System.Threading.Tasks.Task(Of frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfseResponse)
        
        ''' <summary>
        ''' Sends the range NotaDe to NotaAte for a serie as Integers. The SEFAZ date, XML, status,
        ''' protocol and reason are all Strings, and Ambiente is an Integer passed through as given.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SyncErpAssinadorXmlNfceInutilizacao", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SyncErpAssinadorXmlNfceInutilizacao(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal NotaDe As Integer, ByVal NotaAte As Integer, ByVal serie As String, ByVal DataInutilizacaoSefaz As String, ByVal XmlProInutilizacao As String, ByVal StatusInutilizacao As String, ByVal protocoloInutilizacao As String, ByVal motivoInutilizacao As String, ByVal Ambiente As Integer) As String
        
        ''' <summary>
        ''' Task form of the voiding call; awaiting it yields the same String reply without blocking
        ''' the calling thread.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SyncErpAssinadorXmlNfceInutilizacao", ReplyAction:="*")>  _
        Function SyncErpAssinadorXmlNfceInutilizacaoAsync(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal NotaDe As Integer, ByVal NotaAte As Integer, ByVal serie As String, ByVal DataInutilizacaoSefaz As String, ByVal XmlProInutilizacao As String, ByVal StatusInutilizacao As String, ByVal protocoloInutilizacao As String, ByVal motivoInutilizacao As String, ByVal Ambiente As Integer) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Like the NFS-e sync, this takes and returns wrapper objects, so field changes belong in
        ''' those types and not in this signature.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SyncErpAssinadorXmlNfce", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SyncErpAssinadorXmlNfce(ByVal request As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceRequest) As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SyncErpAssinadorXmlNfce", ReplyAction:="*")>  _
        Function SyncErpAssinadorXmlNfceAsync(ByVal request As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceRequest) As System.Threading.Tasks.Task(Of frente_caixa.ServiceReferenceIntegracaoAssinadorXml.SyncErpAssinadorXmlNfceResponse)
        
        ''' <summary>
        ''' The reply is an array of NFCe records, and ServiceKnownType registers acessaBanco with
        ''' the serializer for this operation. Every filter (key, dates, register, operator, origin,
        ''' note number, document) is a required parameter, so each call sends all of them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/BuscarNFCes", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(acessaBanco))>  _
        Function BuscarNFCes(ByVal Chave As String, ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal caixa As Integer, ByVal idOperador As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal origemVenda As String, ByVal NumNFCe As Integer, ByVal CPFCNPJ As String) As frente_caixa.ServiceReferenceIntegracaoAssinadorXml.NFCe()
        
        ''' <summary>
        ''' Async form with the same ten parameters, returning Task(Of NFCe()). Callers await it
        ''' instead of blocking.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/BuscarNFCes", ReplyAction:="*")>  _
        Function BuscarNFCesAsync(ByVal Chave As String, ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal caixa As Integer, ByVal idOperador As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal origemVenda As String, ByVal NumNFCe As Integer, ByVal CPFCNPJ As String) As System.Threading.Tasks.Task(Of frente_caixa.ServiceReferenceIntegracaoAssinadorXml.NFCe())
        
    End Interface
    
End Namespace
