' Declares a WCF client contract with one synchronous SOAP operation, listaPedidosERP. It lists
' orders for an organization and branch over a string date range, also taking an idPedido, and
' returns a String.
Option Strict On
Option Explicit On


Namespace ServiceReferencePedidosERP
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferencePedidosERP.pedidos_erpSoap")>  _
    Public Interface pedidos_erpSoap
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaPedidosERP", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaPedidosERP(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal user As String, ByVal senha As String, ByVal idPedido As Integer) As String
        
    End Interface
    
End Namespace
