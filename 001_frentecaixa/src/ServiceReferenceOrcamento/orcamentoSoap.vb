' Declares the WCF client contract for sending a quote from the register, in a blocking form and a
' Task form that share one SOAP action. The quote travels as a single string along with its local
' id, an integration id, the register number and the MAC address. The reply is a String.
Option Strict On
Option Explicit On


Namespace ServiceReferenceOrcamento
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceOrcamento.orcamentoSoap")>  _
    Public Interface orcamentoSoap
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/InsereOrcamentoFrenteCaixa", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function InsereOrcamentoFrenteCaixa(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idIntegracao As String, ByVal idOrcamentoLocal As Integer, ByVal orcamentoJson As String, ByVal numeroCaixa As Integer, ByVal macAddress As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/InsereOrcamentoFrenteCaixa", ReplyAction:="*")>  _
        Function InsereOrcamentoFrenteCaixaAsync(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idIntegracao As String, ByVal idOrcamentoLocal As Integer, ByVal orcamentoJson As String, ByVal numeroCaixa As Integer, ByVal macAddress As String) As System.Threading.Tasks.Task(Of String)
        
    End Interface
    
End Namespace
