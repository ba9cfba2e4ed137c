' Declares the WCF client contract for customer orders. It covers listing an order's items, adding
' paid items to a post-paid order, confirming item pickup, reprinting an order and listing its
' delivery history. All five are synchronous SOAP calls formatted with XmlSerializer, and items
' travel as one strItens string rather than as typed objects.
Option Strict On
Option Explicit On


Namespace ServiceReferenceEncomenda
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceEncomenda.encomendaSoap")>  _
    Public Interface encomendaSoap
        
        ''' <summary>
        ''' The organization id is a String in the first three operations but an Integer in the last
        ''' two, so callers convert per operation. The first two also return Object, which Option
        ''' Strict forces callers to cast explicitly.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaItensEncomenda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaItensEncomenda(ByVal pIdOrganizacao As String, ByVal pIdEncomenda As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As Object
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/adicionaItensPagoEncomendaPosPaga", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function adicionaItensPagoEncomendaPosPaga(ByVal pIdOrganizacao As String, ByVal strItens As String, ByVal usuarioWS As String, ByVal senhaWS As String) As Object
        
        ''' <summary>
        ''' Unlike the others, this one also takes the operator and the branch. The operator
        ''' parameter is spelled idOperadoCx, and that spelling is its element name on the wire.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/confirmaRetiradaIntes", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function confirmaRetiradaIntes(ByVal pIdOrganizacao As String, ByVal strItens As String, ByVal idOperadoCx As Integer, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal idFilial As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/imprimiSegundaViaEncomenda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function imprimiSegundaViaEncomenda(ByVal idOrganizacao As Integer, ByVal idEncomenda As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaHistoricoEntregasEncomenda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaHistoricoEntregasEncomenda(ByVal idOrganizacao As Integer, ByVal idEncomenda As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As String
        
    End Interface
    
End Namespace
