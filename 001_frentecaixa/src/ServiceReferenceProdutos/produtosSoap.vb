' Declares the WCF client contract for the product data the register pulls. It covers product
' listings in two layouts, product load files, the NCM and IBPT table, scale files, departments
' and stock integration. Each operation is a synchronous SOAP call formatted with XmlSerializer.
' The reply is a String except for the two stock operations, which return Object.
Option Strict On
Option Explicit On


Namespace ServiceReferenceProdutos
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReferenceProdutos.produtosSoap")>  _
    Public Interface produtosSoap
        
        ''' <summary>
        ''' contaRegistros, pagina and retornaEmJson are Integers forwarded as given, while
        ''' qtdRegistrosImportarCargaAutomatica is a String. idSku, nomeEan and ean are all sent on
        ''' every call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaProdtoPdv", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaProdtoPdv(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As Integer, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal qtdRegistrosImportarCargaAutomatica As String, ByVal idSku As Integer, ByVal nomeEan As String, ByVal contaRegistros As Integer, ByVal pagina As Integer, ByVal retornaEmJson As Integer, ByVal ean As String) As String
        
        ''' <summary>
        ''' The first two load-file operations take organization, branch and register as Integers.
        ''' deletaArquivoCargaProdutosAtualizado takes only a file name string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/verificaArquivosDeCargarDeProdutosParaImportar", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function verificaArquivosDeCargarDeProdutosParaImportar(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/retornaArquivoCargaProdutosParaAtualizar", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function retornaArquivoCargaProdutosParaAtualizar(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/deletaArquivoCargaProdutosAtualizado", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deletaArquivoCargaProdutosAtualizado(ByVal arquivoExcluir As String) As String
        
        ''' <summary>
        ''' Here numeroCaixa is a String, while the load-file operations above take it as Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/solicitaCargaGeraCaixa", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function solicitaCargaGeraCaixa(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal numeroCaixa As String, ByVal usuarioWS As String, ByVal senhaWS As String) As String
        
        ''' <summary>
        ''' Lists products like listaProdtoPdv but with a different parameter order: the credentials
        ''' come before numeroCaixa, which is a String here. There is no EAN filter and no
        ''' retornaEmJson. VB matches arguments by position, so a call copied from listaProdtoPdv
        ''' without reordering sends values to the wrong parameters.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaProdtoPdvRestauranteTouch", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaProdtoPdvRestauranteTouch(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal usuarioWS As String, ByVal senhaWS As String, ByVal numeroCaixa As String, ByVal qtdRegistrosImportarCargaAutomatica As String, ByVal idSku As Integer, ByVal contaRegistros As Integer, ByVal pagina As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaNCMTabelaIBPT", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaNCMTabelaIBPT(ByVal idOrganizacao As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaUltimoArquivoBalancaGerado", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaUltimoArquivoBalancaGerado(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaArquivoNutricaoBalancaGerado", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaArquivoNutricaoBalancaGerado(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal usuarioWS As String, ByVal senhaWS As String) As String
        
        ''' <summary>
        ''' The branch parameter is named filial and the credentials user and senha, unlike the
        ''' usuarioWS and senhaWS names used elsewhere here. Named arguments must use these exact
        ''' names.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaDepartamentos", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaDepartamentos(ByVal idOrganizacao As Integer, ByVal filial As Integer, ByVal user As String, ByVal senha As String) As String
        
        ''' <summary>
        ''' Both stock operations return Object, and the second sends item results back as one
        ''' string. With Option Strict on, callers must cast either reply explicitly.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/listaEstoqueItensParaIntegrar", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listaEstoqueItensParaIntegrar(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal userWS As String, ByVal passWS As String) As Object
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/atualizaRetornoIntegracaoEstoque", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function atualizaRetornoIntegracaoEstoque(ByVal idOrganizacao As Integer, ByVal idFilial As Integer, ByVal strItensJson As String, ByVal userWS As String, ByVal passWS As String) As Object
        
    End Interface
    
End Namespace
