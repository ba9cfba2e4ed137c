' Backs the point-of-sale with a local SQL Server database: it loads a product's sale data by
' barcode or back-office SKU, keeps a running local stock balance per SKU and child sequence,
' queues customer registrations, and pushes queued budgets, customer records and points usage to
' the ERP SOAP services. The query methods open their own SqlConnection from the inherited
' stringConSQL, log failures with configuracoesPDV.gravaLogLocal and return 0, an empty list or
' Nothing instead of raising. The sync methods read pending rows and send them one at a time,
' removing or marking a row only after the service accepts it, so rejected items stay queued for
' the next run. Option Compare Text makes every string comparison here case-insensitive, including
' the checks on service replies.
Option Compare Text

Imports System.Data.SqlClient
Imports IntegracaoApiErp
Imports System.Text.RegularExpressions

Partial Public Class BancoDeDados
    Inherits acessaBancos

    Dim configSistema As New configSistema
    Private _idEmpresa As String
    Private retornouErroVerificaCuponJaGerado As Boolean = False

    ''' <summary>
    ''' The company id is taken from the branch (IdFilial) of the PDV configuration, which is read
    ''' once for each new BancoDeDados.
    ''' </summary>
    Public Sub New()
        IdEmpresa = New configuracoesPDV().listaConfiguracoesPDV().IdFilial
    End Sub

    Public Property IdEmpresa() As String
        Get
            Return _idEmpresa
        End Get
        Set(ByVal Value As String)
            _idEmpresa = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns a produtoPDV filled from the first matching row, or Nothing when no key is given, no
    ''' row matches, or any read or conversion fails (failures are also logged). QtdProduto starts
    ''' at 1 for a new sale line.
    ''' </summary>
    Public Function coletaInformacoesDoItemParaVenda(ByVal codProduto As String, ByVal sku As Integer) As produtoPDV
        Dim strSQL As String = ""
        Dim produto As New produtoPDV
        Using conn As New SqlConnection(stringConSQL)
            ' A barcode of "0" counts as absent, so a lookup needs a non-empty barcode other than
            ' "0", or a SKU above zero.
            If (codProduto <> "" And codProduto <> "0") Or sku > 0 Then
                strSQL = "SELECT tab1.codigo_produto, tab1.nome_produto, tab1.preco, tab1.und, tab1.aliquota, tab1.valor_aliquota, "
                strSQL += "tab1.codigo_produto_retaguarda, tab1.ncm, tab1.balanca, tab1.marca, tab1.nome_cupom, tab1.aliquota_pis, tab1.aliquota_cofins, "
                strSQL += "tab1.id_sequencia_produto_filho, tab1.ids_atributos_produto_filho, tab1.sequencia_und_qtd_pacote, tab1.und_qtd_pacote, "
                strSQL += "tab1.ibpt_federal, tab1.ibpt_estadual, tab1.qtd_atacado, tab1.preco_atacado  "
                strSQL += "FROM produtos tab1 "
                ' WHERE 1=1 lets both optional filters below start with AND. When both keys are
                ' given, a row must match both of them.
                strSQL += "WHERE 1=1 "
            Else
                produto = Nothing
            End If


            If codProduto <> "" And codProduto <> "0" Then
                strSQL = strSQL & "AND tab1.codigo_produto =@codProduto "
            End If

            If sku > 0 Then
                ' The SKU is compared as text, e.g. sku 123 appends "AND
                ' tab1.codigo_produto_retaguarda ='123' ".
                strSQL = strSQL & "AND tab1.codigo_produto_retaguarda ='" & sku & "' "
            End If

            Dim cmd As New SqlCommand(strSQL, conn)
            Using (cmd)
                ' The parameter is added under the same condition that appended @codProduto, so
                ' the SQL text and the parameter list stay in step.
                If codProduto <> "" And codProduto <> "0" Then
                    cmd.Parameters.AddWithValue("@codProduto", codProduto)
                End If
                Try
                    conn.Open()
                    Using resultado As SqlDataReader = cmd.ExecuteReader()
                        ' Only the first row is read. With no ORDER BY, which row comes first
                        ' among several matches is up to the server.
                        If resultado.Read = True Then
                            produto.CodigoBarras = resultado("codigo_produto").ToString
                            produto.NomeProduto = resultado("nome_produto").ToString.ToUpper()
                            produto.CodigoProdutoRetaguarda = resultado("codigo_produto_retaguarda").ToString()
                            ' The price is formatted with two decimals in the current culture,
                            ' e.g. 12.5 gives "12,50" under a comma-decimal culture. A NULL price
                            ' becomes "" through ToString, fails IsNumeric and falls to "0,00".
                            If Not IsDBNull(resultado("preco").ToString) Then
                                If IsNumeric(resultado("preco").ToString) Then
                                    produto.PrecoProduto = FormatNumber(resultado("preco").ToString, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                                Else
                                    produto.PrecoProduto = "0,00"
                                End If
                            Else
                                produto.PrecoProduto = "0,00"
                            End If
                            produto.QtdProduto = 1
                            produto.UndProduto = resultado("und").ToString
                            produto.TipoAliquota = resultado("aliquota").ToString
                            ' This column has no IsNumeric guard. An empty or non-numeric value
                            ' makes FormatNumber throw, and the Catch then turns the whole result
                            ' into Nothing. A value such as 18.456 is rounded to 18.46.
                            produto.ValorAliquota = Convert.ToDecimal(FormatNumber(resultado("valor_aliquota").ToString, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                            Dim valorAliquota As Decimal = FormatNumber(produto.ValorAliquota, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                            ' A non-numeric scale flag becomes 0.
                            produto.Balanca = IIf(IsNumeric(resultado("balanca").ToString), resultado("balanca").ToString, 0)
                            produto.Marca = resultado("marca").ToString
                            produto.NomeCupomTicket = resultado("nome_cupom").ToString.ToUpper()
                            produto.NCM = resultado("ncm").ToString
                            ' NULL tax and IBPT columns read as "" and therefore fall back to 0,
                            ' rather than making the lookup fail.
                            If IsNumeric(resultado("aliquota_pis").ToString) Then
                                produto.AliquotaPIS = resultado("aliquota_pis").ToString
                            Else
                                produto.AliquotaPIS = 0
                            End If
                            If IsNumeric(resultado("aliquota_cofins").ToString) Then
                                produto.AliquotaCOFINS = resultado("aliquota_cofins").ToString
                            Else
                                produto.AliquotaCOFINS = 0
                            End If
                            If IsNumeric(resultado("ibpt_federal").ToString) Then
                                produto.IBPTFederal = resultado("ibpt_federal").ToString
                            Else
                                produto.IBPTFederal = 0
                            End If
                            If IsNumeric(resultado("ibpt_estadual").ToString) Then
                                produto.IBPTEstadual = resultado("ibpt_estadual").ToString
                            Else
                                produto.IBPTEstadual = 0
                            End If
                            If IsNumeric(resultado("id_sequencia_produto_filho").ToString) Then
                                produto.IdSeqenciaProdutoFilho = resultado("id_sequencia_produto_filho").ToString
                            Else
                                produto.IdSeqenciaProdutoFilho = 0
                            End If

                            produto.ComposicaoProdutosFilhos = resultado("ids_atributos_produto_filho").ToString
                            ' The pack and wholesale fields have no Else branch, so they keep
                            ' produtoPDV's own defaults when the column is empty or non-numeric.
                            If IsNumeric(resultado("sequencia_und_qtd_pacote").ToString) Then
                                produto.SequenciaQtdUNDPacote = resultado("sequencia_und_qtd_pacote").ToString
                            End If

                            If IsNumeric(resultado("und_qtd_pacote").ToString) Then
                                produto.UnidadeQTDPacote = resultado("und_qtd_pacote").ToString
                            End If

                            If IsNumeric(resultado("qtd_atacado").ToString) Then
                                produto.QtdMinimaAtacado = resultado("qtd_atacado").ToString
                            End If

                            If IsNumeric(resultado("preco_atacado").ToString) Then
                                produto.PrecoAtacado = resultado("preco_atacado").ToString
                            End If

                        Else
                            produto = Nothing
                        End If
                    End Using
                Catch ex As Exception
                    produto = Nothing
                    configuracoesPDV.gravaLogLocal("AO COLETAR INFORMAÇÕES DO PRODUTO" & vbCrLf & ex.ToString)
                Finally
                    ' The Finally closes the connection even after an error. The enclosing Using
                    ' then disposes it again, which has no further effect.
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
            Return produto
        End Using

    End Function

    ''' <summary>
    ''' Returns at most one item, because only the first row is read. No matching row and a query
    ''' error both give an empty list, so the caller cannot tell them apart.
    ''' </summary>
    Private Function listaEstoqueLocal(idSku As Integer, idProdutoFilho As Integer) As List(Of IntegraEstoqueItensPdv)
        Dim _listaRetorno As New List(Of IntegraEstoqueItensPdv)
        Using conn As New SqlConnection(stringConSQL)
            Dim strSQL As String = "SELECT * FROM produtos_estoque WHERE id_sku =@idSKU AND id_sequencia_filho =@idProdutoFilho"
            Dim cmd As New SqlCommand(strSQL, conn)
            Using (cmd)
                cmd.Parameters.AddWithValue("@idSku", idSku)
                cmd.Parameters.AddWithValue("@idProdutoFilho", idProdutoFilho)
                Try
                    conn.Open()
                    Using resultado As SqlDataReader = cmd.ExecuteReader()
                        If resultado.Read = True Then
                            Dim estoquePDV As New IntegraEstoqueItensPdv
                            estoquePDV.IdSku = resultado("id_sku").ToString()
                            estoquePDV.Qtd = resultado("qtd_estoque").ToString()
                            _listaRetorno.Add(estoquePDV)
                        End If
                    End Using
                Catch ex As Exception
                    configuracoesPDV.gravaLogLocal("ERRO AO LISTA ESTOQUE LOCAL" & vbCrLf & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return _listaRetorno
    End Function

    ''' <summary>
    ''' Subtracts a sold quantity from the local balance of one SKU and child sequence, creating the
    ''' row when none exists, so balances can go negative.
    ''' </summary>
    Public Sub baixaEstoqueLocal(idSku As Integer, idSequenciaFilho As Integer, qtd As Double)
        Dim _listaEstoque As List(Of IntegraEstoqueItensPdv) = listaEstoqueLocal(idSku, idSequenciaFilho)
        If _listaEstoque.Count > 0 Then
            For Each estoque In _listaEstoque
                Dim qtdConsulta As Double = estoque.Qtd
                ' Both branches produce stored minus qtd. For example, stored 10 and qtd 2 give 8;
                ' stored -3 and qtd 2 give 3, then 5, then -5; stored 0 and qtd 2 take the Else
                ' branch and give -2.
                If qtdConsulta > 0 Then
                    qtdConsulta = qtdConsulta - qtd
                Else
                    qtdConsulta = qtdConsulta * -1
                    qtdConsulta = qtdConsulta + qtd
                    qtdConsulta = -qtdConsulta
                End If

                ' The computed value replaces qtd_estoque outright, because updateEstoqueLocal
                ' writes an absolute quantity and not a delta.
                updateEstoqueLocal(idSku, idSequenciaFilho, qtdConsulta)
            Next
        Else
            ' With no stock row, the balance starts at minus the sold quantity, e.g. selling 2
            ' creates a row with -2.
            insertEstoqueLocal(idSku, idSequenciaFilho, -qtd)
        End If

    End Sub

#Region "CADASTRO CLIENTE"
    ''' <summary>
    ''' Stores the customer data unchanged in cadastro_clientes.dados_cliente, where
    ''' sincronizaCadastrosClientes later picks it up. Returns the affected row count (1 on success)
    ''' or 0 on error.
    ''' </summary>
    Public Function insertClienteCadastro(strJsonDados As Object) As Integer
        Return insertClienteCadastroPrivate(strJsonDados)
    End Function

    Private Function insertClienteCadastroPrivate(strJsonDados As Object) As Integer
        Dim retorno As Integer = 0
        Using conn As New SqlConnection(stringConSQL)
            Dim strSQL As String = "INSERT INTO cadastro_clientes (dados_cliente) VALUES(@strJsonDados)"
            Dim cmd As New SqlCommand(strSQL, conn)
            Using (cmd)
                cmd.Parameters.AddWithValue("@strJsonDados", strJsonDados)
                Try
                    conn.Open()
                    retorno = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    retorno = 0
                    configuracoesPDV.gravaLogLocal("ERRO AO INSERIR CADASTRO DE CLIENTE LOCAL" & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function

    ''' <summary>
    ''' Returns 0 when nothing is pending, otherwise 1 or -1. Because retorno is overwritten on each
    ''' pass, the result reflects the last budget processed. An exception gives -1 and is appended
    ''' to the logIntegracaoERP text of the open form "principal".
    ''' </summary>
    Public Function sincronizaOrcamento() As Integer
        Return sincronizaOrcamentoPrivate()
    End Function
    Private Function sincronizaOrcamentoPrivate() As Integer
        Dim retorno As Integer = 0
        Try
            Dim _listaOrcamentos As List(Of Orcamentos) = listaCadastroOrcamentoParaIntegracao()
            If _listaOrcamentos.Count > 0 Then
                Dim cfgClass As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV
                ' The client uses the endpoint configuration named "orcamentoSoap" with the
                ' address taken from the PDV settings.
                Dim orcamentoSoap As frente_caixa.ServiceReferenceOrcamento.orcamentoSoapClient = New frente_caixa.ServiceReferenceOrcamento.orcamentoSoapClient("orcamentoSoap", cfgClass.EndPointOrcamento)
                Try
                For Each orc In _listaOrcamentos
                    Dim json As System.Web.Script.Serialization.JavaScriptSerializer = New System.Web.Script.Serialization.JavaScriptSerializer
                    ' The serialized budget includes its Produtos, which
                    ' listaCadastroOrcamentoParaIntegracao loads before this loop.
                    Dim mappedJSON As String = json.Serialize(orc)
                    Dim _resultadoInsert As String = orcamentoSoap.InsereOrcamentoFrenteCaixa(cfgClass.IdOrganizacao, cfgClass.IdFilial, orc.IdShaOrcamento, orc.IdOrcamento, mappedJSON, cfgClass.NumeroCaixa, cfgClass.GetMacAddress)
                    ' Under Option Compare Text, a reply of "ok" or "Ok" also counts as success.
                    If _resultadoInsert = "OK" Then
                        Dim bancoOrcamento As New BancoDadosOrcamento
                        ' The result is 1 only when AtualizaIntegracao reports a positive count.
                        ' If the ERP accepted the budget but that local update affects no rows,
                        ' the result is -1.
                        Dim ok As Integer = bancoOrcamento.AtualizaIntegracao(orc.IdOrcamento)
                        If ok > 0 Then
                            retorno = 1
                        Else
                            retorno = -1
                        End If
                    Else
                        retorno = -1
                        configuracoesPDV.gravaLogLocal("ERRO INSERIR/EDITAR ORÇAMENTO NO ERP" & _resultadoInsert)
                    End If
                Next
                    orcamentoSoap.Close()
                Finally
                    ' Abort sits in the Finally, so the client is torn down when a call throws
                    ' partway through the loop. It also runs after a successful Close.
                    orcamentoSoap.Abort()
                End Try
            End If
        Catch ex As Exception
            retorno = -1
            CType(Application.OpenForms("principal"), principal).logIntegracaoERP += ("ERRO AO INTEGRAR ORÇAMENTO NO ERP => " & vbCrLf & ex.ToString & vbCrLf)
        End Try
        Return retorno
    End Function

    Public Function sincronizaCadastrosClientes() As Integer
        Return sincronizaCadastrosClientesPrivate()
    End Function
    ''' <summary>
    ''' Follows the same send-then-remove pattern as the budget sync, using rows packed as
    ''' "id#dados" by listaCadastroClientesParaIntegracao. It returns 0 when nothing is pending, and
    ''' otherwise the outcome of the last processed record.
    ''' </summary>
    Private Function sincronizaCadastrosClientesPrivate() As Integer
        Dim retorno As Integer = 0
        Try
            Dim _listacadastros As List(Of String) = listaCadastroClientesParaIntegracao()
            If _listacadastros.Count > 0 Then
                Dim _resultadoInsert As String
                Dim clienteSoap As New frente_caixa.ServiceReferenceClientes.clientesSoapClient
                Dim cfgClass As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV
                clienteSoap = New frente_caixa.ServiceReferenceClientes.clientesSoapClient("clientesSoap", cfgClass.EndPointCliente)
                For Each cad In _listacadastros
                    ' The text before the first '#' is converted implicitly to the local row id,
                    ' e.g. "57#{...}" gives 57.
                    Dim idCadastro As Integer = cad.Split("#")(0)
                    ' Everything after the first '#' is sent, so dados_cliente may itself contain
                    ' '#'. The local row
                    ' is deleted only after the ERP answers OK, so rejected records are picked up
                    ' again on the next run.
                    _resultadoInsert = clienteSoap.insereEditaCliente(cfgClass.IdOrganizacao, cfgClass.IdFilial, cad.Split(New Char() {"#"c}, 2)(1), cfgClass.UserWS, cfgClass.PassWS)
                    If _resultadoInsert = "OK" Then
                        ' A positive delete count sets the result to 1. When the delete affects no
                        ' rows, the result keeps its earlier value.
                        Dim retornoDel As Integer = deletaCadastroCliente(idCadastro)
                        If retornoDel > 0 Then
                            retorno = 1
                        ElseIf retornoDel = -1 Then
                            retornoDel = -1
                        End If
                    Else
                        retorno = -1
                        configuracoesPDV.gravaLogLocal("ERRO INSERIR/EDITAR CLIENTE NO ERP" & _resultadoInsert)
                    End If
                Next
            End If
        Catch ex As Exception
            retorno = -1
            CType(Application.OpenForms("principal"), principal).logIntegracaoERP += ("ERRO AO INTEGRAR PONTUAÇÃO DE CLIENTE => " & vbCrLf & ex.ToString & vbCrLf)
        End Try
        Return retorno
    End Function

    Public Function sincronizaPontuacaoClientes() As Integer
        Return sincronizaPontuacaoClientesPrivate()
    End Function
    ''' <summary>
    ''' Sends queued points usage. Unlike the customer sync, this service signals success with the
    ''' reply "1", and the credentials come before the data in the argument list.
    ''' </summary>
    Private Function sincronizaPontuacaoClientesPrivate() As Integer
        Dim retorno As Integer = 0
        Try
            Dim _listaPontuacoes As List(Of String) = listaPontuacaoClientesParaIntegracao()
            If _listaPontuacoes.Count > 0 Then
                Dim clienteSoap As New frente_caixa.ServiceReferenceClientes.clientesSoapClient
                Dim cfgClass As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV
                clienteSoap = New frente_caixa.ServiceReferenceClientes.clientesSoapClient("clientesSoap", cfgClass.EndPointCliente)
                For Each cad In _listaPontuacoes
                    ' The row id is taken from the text before the first '#'. The second Split
                    ' keeps everything after that '#' intact as the payload.
                    Dim idCadastro As Integer = cad.Split("#")(0)
                    Dim _resultadoInsert As String = clienteSoap.insereUtilizacaoPontuacaoCliente(cfgClass.IdOrganizacao, cfgClass.IdFilial, cfgClass.UserWS, cfgClass.PassWS, cad.Split(New Char() {"#"c}, 2)(1))
                    If _resultadoInsert = "1" Then
                        ' The local row is deleted only after the service returns "1". Anything
                        ' else leaves the row queued for the next run.
                        Dim retornoDel As Integer = deletaPontuacaoCliente(idCadastro)
                        If retornoDel > 0 Then
                            retorno = 1
                        ElseIf retornoDel = -1 Then
                            retornoDel = -1
                        End If
                    Else
                        retorno = -1
                        configuracoesPDV.gravaLogLocal("ERRO AO INSERIR UTILIZAÇÃO DE PONTUAÇÃO DE CLIENTE" & _resultadoInsert)
                    End If
                Next
            End If
        Catch ex As Exception
            retorno = -1
            CType(Application.OpenForms("principal"), principal).logIntegracaoERP += ("ERRO AO INTEGRAR PONTUAÇÃO DE CLIENTE => " & vbCrLf & ex.ToString & vbCrLf)
        End Try
        Return retorno
    End Function

    ''' <summary>
    ''' Returns the number of rows deleted: 1 when the id exists, and 0 when it does not or when the
    ''' delete fails.
    ''' </summary>
    Private Function deletaCadastroCliente(id As Integer) As Integer
        Dim retorno As Integer = 0
        Using conn As New SqlConnection(stringConSQL)
            Dim strSQL As String = "DELETE cadastro_clientes WHERE id =@id"
            Dim cmd As New SqlCommand(strSQL, conn)
            Using (cmd)
                cmd.Parameters.AddWithValue("@id", id)
                Try
                    conn.Open()
                    retorno = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    retorno = 0
                    configuracoesPDV.gravaLogLocal("ERRO AO EXCLUIR CADSTRO CLIENTE" & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function

    ''' <summary>
    ''' Returns the number of cliente_pontuacao rows deleted, and 0 when the id is not found or the
    ''' delete fails.
    ''' </summary>
    Private Function deletaPontuacaoCliente(id As Integer) As Integer
        Dim retorno As Integer = 0
        Using conn As New SqlConnection(stringConSQL)
            Dim strSQL As String = "DELETE cliente_pontuacao WHERE id =@id"
            Dim cmd As New SqlCommand(strSQL, conn)
            Using (cmd)
                cmd.Parameters.AddWithValue("@id", id)
                Try
                    conn.Open()
                    retorno = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    retorno = 0
                    configuracoesPDV.gravaLogLocal("ERRO AO EXCLUIR PONTUAÇÃO CLIENTE" & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function

    ''' <summary>
    ''' Fills each listed budget's Produtos with its items, so that the serialized payload carries
    ''' them. Any exception is logged and the list is returned as far as it was built.
    ''' </summary>
    Private Function listaCadastroOrcamentoParaIntegracao() As List(Of Orcamentos)
        Dim _listaOrcamentos As List(Of Orcamentos)

        Try
            Dim bancoOrcamento As New BancoDadosOrcamento
            _listaOrcamentos = bancoOrcamento.listaOrcamentos(0, 0, Nothing, Nothing, Nothing, 0, True, 0)
            For Each _orcamento In _listaOrcamentos
                _orcamento.Produtos = bancoOrcamento.listaItensOrcamento(_orcamento.IdOrcamento)
            Next
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO AO LISTAR ORCAMENTO" & vbCrLf & ex.ToString)
        End Try
        Return _listaOrcamentos
    End Function

    Private Function listaCadastroClientesParaIntegracao() As List(Of String)
        Dim _listaRetorno As New List(Of String)

        Using conn As New SqlConnection(stringConSQL)
            ' Each sync run sends at most 100 registrations, oldest id first. Later rows wait for
            ' following runs.
            Dim strSQL As String = "SELECT TOP 100 * FROM cadastro_clientes WHERE 1=1 ORDER BY id ASC"
            Dim cmd As New SqlCommand(strSQL, conn)
            Using (cmd)
                Try
                    conn.Open()
                    Using resultado As SqlDataReader = cmd.ExecuteReader()
                        While resultado.Read = True
                            ' Each row is packed as "id#dados_cliente", which the sync method
                            ' splits back at the first '#'.
                            _listaRetorno.Add(resultado("id").ToString() & "#" & resultado("dados_cliente").ToString())
                        End While
                    End Using
                Catch ex As Exception
                    configuracoesPDV.gravaLogLocal("ERRO AO LISTAR CADASTROS DE CLIENTES" & vbCrLf & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return _listaRetorno
    End Function

    Private Function listaPontuacaoClientesParaIntegracao() As List(Of String)
        Dim _listaRetorno As New List(Of String)

        Using conn As New SqlConnection(stringConSQL)
            ' At most 100 rows per run. With no ORDER BY, which rows are picked is up to the
            ' server.
            Dim strSQL As String = "SELECT TOP 100 * FROM cliente_pontuacao WHERE 1=1 "
            Dim cmd As New SqlCommand(strSQL, conn)
            Using (cmd)
                Try
                    conn.Open()
                    Using resultado As SqlDataReader = cmd.ExecuteReader()
                        While resultado.Read = True
                            _listaRetorno.Add(resultado("id").ToString() & "#" & resultado("dados_pontuacao").ToString())
                        End While
                    End Using
                Catch ex As Exception
                    configuracoesPDV.gravaLogLocal("ERRO AO LISTAR CADASTROS DE CLIENTES" & vbCrLf & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return _listaRetorno
    End Function

#End Region

    Public Function validaEnderecoEmail(emailaddress As String) As Boolean
        Return validaEnderecoEmailPrivate(emailaddress)
    End Function

    Private Function validaEnderecoEmailPrivate(emailaddress As String) As Boolean
        Dim pattern As String = "^\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*$"
        Dim match As Match = Regex.Match(Trim(emailaddress), pattern)
        If match.Success Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Overwrites qtd_estoque with the given absolute value and returns the affected row count.
    ''' That count is 0 when no row matches the SKU and child sequence, or when the update fails.
    ''' </summary>
    Private Function updateEstoqueLocal(idSku As Integer, idSequenciaFilho As Integer, qtd As Double) As Integer
        Dim retorno As Integer = 0
        Using conn As New SqlConnection(stringConSQL)
            Dim strSQL As String = "UPDATE produtos_estoque SET qtd_estoque =@qtd WHERE id_sku =@idSku AND id_sequencia_filho =@idSequenciaFilho"
            Dim cmd As New SqlCommand(strSQL, conn)
            Using (cmd)
                cmd.Parameters.AddWithValue("@qtd", qtd)
                cmd.Parameters.AddWithValue("@idSku", idSku)
                cmd.Parameters.AddWithValue("@idSequenciaFilho", idSequenciaFilho)
                Try
                    conn.Open()
                    retorno = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    retorno = 0
                    configuracoesPDV.gravaLogLocal("ERRO AO ATUALIZAR ESTOQUE LOCAL" & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function

    ''' <summary>
    ''' Creates the stock row for an SKU and child sequence with the given starting balance. Returns
    ''' 1 on success and 0 on error.
    ''' </summary>
    Private Function insertEstoqueLocal(idSku As Integer, idSequenciaFilho As Integer, qtd As Double) As Integer
        Dim retorno As Integer = 0
        Using conn As New SqlConnection(stringConSQL)
            Dim strSQL As String = "INSERT INTO produtos_estoque (qtd_estoque, id_sku, id_sequencia_filho) VALUES(@qtd, @idSku, @idSequenciaFilho)"
            Dim cmd As New SqlCommand(strSQL, conn)
            Using (cmd)
                cmd.Parameters.AddWithValue("@qtd", qtd)
                cmd.Parameters.AddWithValue("@idSku", idSku)
                cmd.Parameters.AddWithValue("@idSequenciaFilho", idSequenciaFilho)
                Try
                    conn.Open()
                    retorno = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    retorno = 0
                    configuracoesPDV.gravaLogLocal("ERRO AO INSERIR ESTOQUE LOCAL" & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function


End Class
