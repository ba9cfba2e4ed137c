' Extends the partial CFeSatFiscal class, which inherits acessaBancos, with one public method that
' hands all its arguments to enviaVendaPrivate.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports System.Security.Cryptography

Partial Public Class CFeSatFiscal
    Inherits acessaBancos

    ''' <summary>
    ''' All seventeen arguments are passed by position, so adding or reordering a parameter here
    ''' must be matched in the call below. The result comes back as Object exactly as
    ''' enviaVendaPrivate returns it.
    ''' </summary>
    Public Function EnviaVendaSAT(ByVal numeroSecao As String, ByVal codigoAtivacao As String, ByVal xmlDadosVenda As String, ByVal numeroCupomReenvio As Integer, vindoRedeOutroCaixa As Integer, ByVal nomeArquivoSATREDE As String, imprimeSIMNAO As Integer, idCliente As Integer, caixa As Integer, dadosOrcamento As String, dadosEntrega As String, idOrcamentoLocal As Integer, idPedidoERP As Integer, idPedidoFilial As Integer, utilizadoPontuacaoCliente As Integer, numeroCupomReenvioTipo As String, numeroCupomReenvioData As String) As Object
        ' Nothing is checked or converted first, so empty strings or zero ids reach
        ' enviaVendaPrivate as given.
        Return enviaVendaPrivate(numeroSecao, codigoAtivacao, xmlDadosVenda, numeroCupomReenvio, vindoRedeOutroCaixa, nomeArquivoSATREDE, imprimeSIMNAO, idCliente, caixa, dadosOrcamento, dadosEntrega, idOrcamentoLocal, idPedidoERP, idPedidoFilial, utilizadoPontuacaoCliente, numeroCupomReenvioTipo, numeroCupomReenvioData)
    End Function

End Class
