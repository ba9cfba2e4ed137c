' Declares a WCF client contract with one synchronous SOAP operation, listaProdutosOS. It fetches
' products for an organization, branch and string date range and returns them as a String.
Option Strict On
Option Explicit On


Namespace ServiceReferenceOS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceOS.os_pdvSoap")>  _
    Public Interface os_pdvSoap
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaProdutosOS", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaProdutosOS(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal user As String, ByVal senha As String) As String
        
    End Interface
    
End Namespace
