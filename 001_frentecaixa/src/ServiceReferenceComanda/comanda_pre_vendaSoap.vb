' Declares the WCF client contract for order tabs. listaComanda fetches a tab by number with every
' identifier passed as a String. confirmaBaixaComanda settles a tab by its Integer id, passing
' payment date, receipt number and type, operator and register. Both are synchronous SOAP calls
' built with XmlSerializer.
Option Strict On
Option Explicit On


Namespace ServiceReferenceComanda
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceComanda.comanda_pre_vendaSoap")>  _
    Public Interface comanda_pre_vendaSoap
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaComanda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaComanda(ByVal IdOrganizacao As String, ByVal idFilial As String, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal NumeroComanda As String) As Object
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/confirmaBaixaComanda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function confirmaBaixaComanda(ByVal idComanda As Integer, ByVal dataPagamento As String, ByVal pStatusPagamentoEncomenda As String, ByVal pCupom As Integer, ByVal pTipoCupom As String, ByVal pIdOperadorPagamento As Integer, ByVal pNumeroCaixaPagamento As Integer) As String
        
    End Interface
    
End Namespace
