' Declares the WCF client contract for register operators. It covers sending opening and closing
' records, recording sangria withdrawals, listing operators, salespeople and openings or closings,
' and enviaSATContador, which takes a month number. All calls are synchronous SOAP request-reply
' formatted with XmlSerializer.
Option Strict On
Option Explicit On


Namespace ServiceReferenceOperadores
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceOperadores.operadoresSoap")>  _
    Public Interface operadoresSoap
        
        ''' <summary>
        ''' Receives the opening and closing record as one string and returns an Integer. The
        ''' organization parameter is spelled idOganizacao; keep that spelling, since the parameter
        ''' name is the element name on the wire.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/integraAberturaFechamentoOperador", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function integraAberturaFechamentoOperador(ByVal strAB As String, ByVal idOganizacao As Integer, ByVal idFilial As Integer) As Integer
        
        ''' <summary>
        ''' Sends idSangriaLocal alongside idAberturaFechamento and returns an Integer. The amount
        ''' is Decimal and the date is a String.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/insereSangria", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function insereSangria(ByVal idSangriaLocal As Integer, ByVal idAberturaFechamento As Integer, ByVal idOperador As Integer, ByVal valorSangria As Decimal, ByVal Obs As String, ByVal dataSangria As String, ByVal idFilial As Integer, ByVal idOrganizacao As Integer, ByVal idEcf As Integer, ByVal numeroCaixa As Integer, ByVal pcOrigem As String, ByVal ipOrigem As String, ByVal macAdress As String) As Integer
        
        ''' <summary>
        ''' Returns Object, unlike listaVendedores below, which returns String. With Option Strict
        ''' on, this result needs an explicit cast.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaOperadores", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaOperadores(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal userWS As String, ByVal passWS As String) As Object
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaVendedores", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaVendedores(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal userWS As String, ByVal passWS As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaAberturasFechamentos", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaAberturasFechamentos(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal dataDe As String, ByVal dataAte As String, ByVal userWS As String, ByVal passWS As String) As String
        
        ''' <summary>
        ''' Declared as a Sub, but without IsOneWay the call is still request-reply. The client
        ''' waits for the service to answer, and a fault still surfaces as an exception.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/enviaSATContador", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Sub enviaSATContador(ByVal mesEnvia As Integer)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaInfoDaAberturaFechamento", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaInfoDaAberturaFechamento(ByVal idOrganizacao As Integer, ByVal idAberturaFechamento As Integer, ByVal userWS As String, ByVal passWS As String) As String
        
    End Interface
    
End Namespace
