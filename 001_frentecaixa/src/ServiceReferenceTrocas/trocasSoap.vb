' Declares the client-side WCF contract for a SOAP service with three operations, each called with
' a user name and password passed as plain string arguments and returning an untyped Object.
Option Strict On
Option Explicit On


Namespace ServiceReferenceTrocas
    
    ''' <summary>
    ''' ConfigurationName must match the contract name of the client endpoint in the application
    ''' configuration, or the channel cannot find its endpoint.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceTrocas.trocasSoap")>  _
    Public Interface trocasSoap
        
        ''' <summary>
        ''' Action must equal the SOAP action the server expects, while ReplyAction "*" accepts any
        ''' reply action; the date range travels as strings, so the caller sets their format.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaTrocas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaTrocas(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal userWS As String, ByVal passWS As String) As Object
        
        ''' <summary>
        ''' Takes the organization and record ids plus the operator id.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/excluiTrocas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function excluiTrocas(ByVal idOrganizacao As Integer, ByVal idTroca As Integer, ByVal idOperador As Integer, ByVal userWS As String, ByVal passWS As String) As Object
        
        ''' <summary>
        ''' Both item lists are sent as single strings, whose layout is not defined here.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/insereTrocasFcx", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insereTrocasFcx(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal idOperadorCx As Integer, ByVal numeroCx As Integer, ByVal numeroCupom As Integer, ByVal dataVenda As String, ByVal motivo As String, ByVal tipoCupom As String, ByVal idFormaPagamentoSaldo As Integer, ByVal idCliente As Integer, ByVal itensTrocados As String, ByVal itensSubstitutos As String, ByVal userWS As String, ByVal passWS As String) As Object
    End Interface
    
End Namespace
