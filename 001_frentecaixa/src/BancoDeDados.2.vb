' Moves PDV sale items and reference data between the local SQL Server database and the
' back-office SOAP services. Sale items go either to the cupom service or into the local
' vendas_itens table, and operators are read from local tables. Product loads are requested from
' the product service, downloaded over HTTP, decompressed, deserialized and written back locally
' through atualizaProdutosLocal, and the bank list is refreshed from the clientes service. Most
' methods reload configuracoesPDV for endpoints, organisation, branch, caixa number and service
' credentials. Failures are reported through return values (-1 or an error text) and logs rather
' than thrown, except where a step sits outside a Try. Option Compare Text makes the = and <>
' string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text.Json
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports QRCoder
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers

Partial Public Class BancoDeDados
    Inherits acessaBancos
    ''' <summary>
    ''' Sends one sale item to the back-office cupom service and returns the service's result
    ''' unchanged. It returns -1 when organisation, branch or caixa is not positive, or on any
    ''' exception. In both of those cases it appends the reason to logIntegracaoERP on the open form
    ''' named "principal". The dataVenda text is forwarded as given, and the literal "FCX" is passed
    ''' alongside idSha.
    ''' </summary>
    Public Function registraVendaBancoRetaguarda(idPdv As Integer, idOperador As Integer, numeroCupomFiscal As String, codigoBarras As String,
                                            qtdDoItem As Decimal, precoDoItem As Decimal, tipoDaAliquota As String, valorAliquota As Decimal,
                                            sequencia As Integer, dataVenda As String, codigoProdutoRetaguarda As Integer, cpfcnpj As String, tipoCupom As String, ncm As String,
                                            aliquotaNCMFederal As Decimal, aliquotaNCMEstado As Decimal, idSequenciaFilho As Integer, idsAtributosFilhos As String,
                                            idSequenciaVariacaoPacote As Integer, qtdUnidadePacote As Integer, ip As String, macAdress As String, caixa As Integer, config As String, nomeMaquinaRegistro As String, idClientePontuacao As Integer, docClientePontuacao As String,
                                            nomeClientePontuacao As String, pontucaoClienteUtilizada As Integer, qtdAtacado As Double, precoAtacado As Double, idSha As String) As Integer

        Dim retorno As Integer

        ' Configuration is read on every call, so changes to the endpoint, organisation, branch or
        ' credentials apply to the next item sent.
        Dim configuracoes = New configuracoesPDV().listaConfiguracoesPDV()


        Try
            ' The client actually used is the one rebuilt on the next line from the "cupomSoap"
            ' endpoint configuration, pointed at configuracoes.EndPointCupom.
            Dim retornoWsCupom As New ServiceReferenceCupom.cupomSoapClient
            retornoWsCupom = New ServiceReferenceCupom.cupomSoapClient("cupomSoap", configuracoes.EndPointCupom)
            ' The cupom number arrives as text. A value that is not a valid Int32, such as "12A",
            ' throws here, and the catch below turns it into -1.
            Dim numeroCupomFiscalRetaguarda As Integer = Convert.ToInt32(numeroCupomFiscal)


            ' All three values must be positive. With IdFilial = 0, for example, no call is made
            ' and -1 is returned with a message asking to check organisation, branch and caixa.
            If configuracoes.IdOrganizacao > 0 And configuracoes.IdFilial > 0 And caixa > 0 Then

                ' The caixa parameter is sent here, not the configured NumeroCaixa, and the
                ' service user and password come from configuration.
                retorno = retornoWsCupom.registraVendaItem(configuracoes.IdOrganizacao, configuracoes.IdFilial, idPdv, idOperador,
                                                                    numeroCupomFiscalRetaguarda, codigoBarras, qtdDoItem, precoDoItem,
                                                                    tipoDaAliquota, valorAliquota, sequencia, dataVenda, codigoProdutoRetaguarda, cpfcnpj, caixa, configuracoes.UserWS, configuracoes.PassWS, tipoCupom, ncm, aliquotaNCMFederal, aliquotaNCMEstado, nomeMaquinaRegistro, ip, macAdress, idSequenciaFilho, idsAtributosFilhos, config, idSequenciaVariacaoPacote, qtdUnidadePacote, idClientePontuacao, docClientePontuacao, nomeClientePontuacao, pontucaoClienteUtilizada, qtdAtacado, precoAtacado, "FCX", idSha)
            Else
                retorno = -1

                CType(Application.OpenForms("principal"), principal).logIntegracaoERP &= "ERRO AO REGISTRAR VENDA NO RETAGUARDA => " & vbCrLf &
                                 "Verifique Código da Organização, Filial e Número de Caixa!" & vbCrLf & vbCrLf & vbCrLf

            End If


        Catch ex As Exception
            ' Any failure ends here with -1 and the full exception text in the integration log,
            ' whether it comes from the conversion above, the client setup or the SOAP call.
            retorno = -1

            CType(Application.OpenForms("principal"), principal).logIntegracaoERP &= "ERRO AO REGISTRAR VENDA NO RETAGUARDA => " & vbCrLf &
                                 ex.ToString() & vbCrLf & vbCrLf & vbCrLf


        End Try


        Return retorno

    End Function

    ''' <summary>
    ''' Inserts one sale item into local vendas_itens and returns the affected row count (1). It
    ''' returns -1 if opening the connection or executing the insert fails, and logs the exception
    ''' locally. Unlike the back-office call, numero_caixa comes from the configured NumeroCaixa and
    ''' the date is the server's GETDATE(). The config column stores the whole configuration XML
    ''' file as text for this row.
    ''' </summary>
    Public Function registraVendaBancoLocalPDV(idPdv As Integer, idOperador As Integer, numeroCupomFiscal As String, codigoBarras As String,
                                            qtdDoItem As Decimal, precoDoItem As Decimal, tipoDaAliquota As String, valorAliquota As Decimal,
                                            sequencia As Integer, codigoProdutoRetaguarda As Integer, cpfcnpj As String, tipoCupom As String, ncm As String,
                                            aliquotaNCMFederal As Decimal, aliquotaNCMEstadual As Decimal, satFiscal As Integer, liberadoIntegracaoOnline As Integer,
                                           controleNumeroCupomSatFiscal As Integer, idSequenciaFilho As Integer, idsAtributosFilhos As String,
                                           sequenciaUnd As Integer, unidadeQtd As Double, ip As String, macAddress As String, nomeMaquinaRegistro As String, idClientePontuacao As Integer, docClientePontuacao As String, nomeClientePontuacao As String, qtdAtacado As Double, precoAtacado As Double, idSha As String) As Integer

        Dim retorno As Integer = 0

        Using con As New SqlConnection(stringConSQL)

            Dim configs = New configuracoesPDV().listaConfiguracoesPDV()

            ' Columns and values are listed in the same order. Note that idPdv fills numero_ecf
            ' and codigoBarras fills codigo_barras through the @idProduto parameter.
            Dim sql As String = "INSERT INTO vendas_itens (numero_ecf, id_operador, cupom_fiscal, codigo_barras, qtd, preco_produto, " &
            "tipo_aliquota, valor_aliquota, sequencia, numero_caixa, data_cadastro, cpf_cnpj, codigo_produto_retaguarda, " &
            "tipo_cupom, ncm, aliquota_federal, aliquota_estadual, sat_fiscal, liberado_integracao, controle_atualizacao_numero_cupom, " &
            "id_sequencia_produto_filho, ids_atributos_produto_filho, sequencia_und_qtd_pacote, und_qtd_pacote, ip, mac_address, config, nome_maquina, " &
            "id_cliente_pontuacao, doc_cliente_pontuacao, nome_cliente_pontuacao, qtd_atacado, preco_atacado, id_sha)"
            sql += "values(@numeroECF, @idOperador, @numeroCupomFiscal, @idProduto, @qtdDoItem, @precoDoItem, " &
            "@tipoAliquota, @valorAliquota, @sequencia, @numeroCaixa, GETDATE(), @cpfcnpj, @codigProdutoRetaguarda, " &
            "@tipoCupom, @ncm, @aliquotaNCMFederal,@aliquotaNCMEstadual, @satFiscal, @liberadoIntegracaoOnline, " &
            "@controleNumeroCupomSatFiscal, @idSequenciaFilho, @idsAtributosFilhos, @sequenciaUnd, @unidadeQtd, @ip, @macAddress, @config, @nomeMaquinaRegistro, " &
            "@idClientePontuacao, @docClientePontuacao, @nomeClientePontuacao, @qtdAtacado, @precoAtacado, @idSha)"
            Using cmd As New SqlCommand(sql, con)

                cmd.Parameters.AddWithValue("@aliquotaNCMFederal", aliquotaNCMFederal)
                cmd.Parameters.AddWithValue("@aliquotaNCMEstadual", aliquotaNCMEstadual)

                cmd.Parameters.AddWithValue("@qtdDoItem", qtdDoItem)
                cmd.Parameters.AddWithValue("@precoDoItem", precoDoItem)
                cmd.Parameters.AddWithValue("@valorAliquota", valorAliquota)
                cmd.Parameters.AddWithValue("@numeroECF", idPdv)

                cmd.Parameters.AddWithValue("@idOperador", idOperador)

                cmd.Parameters.AddWithValue("@numeroCupomFiscal", numeroCupomFiscal)
                cmd.Parameters.AddWithValue("@idProduto", codigoBarras)
                cmd.Parameters.AddWithValue("@tipoAliquota", tipoDaAliquota)
                cmd.Parameters.AddWithValue("@sequencia", sequencia)
                cmd.Parameters.AddWithValue("@numeroCaixa", configs.NumeroCaixa)
                cmd.Parameters.AddWithValue("@cpfcnpj", cpfcnpj)
                cmd.Parameters.AddWithValue("@codigProdutoRetaguarda", codigoProdutoRetaguarda)
                cmd.Parameters.AddWithValue("@tipoCupom", tipoCupom)
                ' NCM values that are not numeric, including an empty string, are stored as "0".
                If Not IsNumeric(ncm) Then
                    cmd.Parameters.AddWithValue("@ncm", "0")
                Else
                    cmd.Parameters.AddWithValue("@ncm", ncm)
                End If
                cmd.Parameters.AddWithValue("@satFiscal", satFiscal)
                cmd.Parameters.AddWithValue("@liberadoIntegracaoOnline", liberadoIntegracaoOnline)

                cmd.Parameters.AddWithValue("@controleNumeroCupomSatFiscal", controleNumeroCupomSatFiscal)
                cmd.Parameters.AddWithValue("@idSequenciaFilho", idSequenciaFilho)
                cmd.Parameters.AddWithValue("@idsAtributosFilhos", idsAtributosFilhos)
                cmd.Parameters.AddWithValue("@sequenciaUnd", sequenciaUnd)
                cmd.Parameters.AddWithValue("@unidadeQtd", unidadeQtd)
                cmd.Parameters.AddWithValue("@ip", ip)
                cmd.Parameters.AddWithValue("@macAddress", macAddress)
                cmd.Parameters.AddWithValue("@nomeMaquinaRegistro", nomeMaquinaRegistro)
                cmd.Parameters.AddWithValue("@idClientePontuacao", idClientePontuacao)
                cmd.Parameters.AddWithValue("@docClientePontuacao", docClientePontuacao)
                cmd.Parameters.AddWithValue("@nomeClientePontuacao", nomeClientePontuacao)
                cmd.Parameters.AddWithValue("@qtdAtacado", qtdAtacado)
                cmd.Parameters.AddWithValue("@precoAtacado", precoAtacado)
                cmd.Parameters.AddWithValue("@idSha", idSha)

                ' The XML load is outside the Try below, so a missing or malformed configuration
                ' file throws to the caller instead of returning -1.
                Dim documentoXml As New XmlDocument()
                documentoXml.Load(configs.caminhoXmlConfiguracoes)
                Dim xmlComoString As String = documentoXml.OuterXml

                cmd.Parameters.AddWithValue("@config", xmlComoString)

                Try
                    con.Open()
                    retorno = cmd.ExecuteNonQuery()

                Catch ex As Exception
                    retorno = -1
                    configuracoesPDV.gravaLogLocal("AO GRAVAR VENDA LOCAL" & vbCrLf & ex.ToString())

                Finally
                    con.Close()
                    con.Dispose()
                End Try

            End Using

        End Using

        Return retorno

    End Function

    ''' <summary>
    ''' Returns operators from operadores_caixa. It filters by operator code when idOperador &gt; 0,
    ''' and by the combined code-and-password value when that text is not blank. Both filters can
    ''' apply together, and with 0 and a blank text every operator is returned. A query failure is
    ''' logged, and whatever rows were read before it are returned, possibly none.
    ''' </summary>
    Public Function listaOperadores(idOperador As Integer, codigoOperadorESenhaOperador As String) As List(Of operador)
        Dim listaRetorno As New List(Of operador)
        Using con As New SqlConnection(stringConSQL)
            ' WHERE 1=1 lets each optional filter be appended with a leading AND.
            Dim sql As String = "SELECT * FROM operadores_caixa WHERE 1=1 "
            If idOperador > 0 Then
                sql += "AND codigo_operador =@idOperador "
            End If

            ' The Trim runs outside the Try, so a Nothing argument throws a NullReferenceException
            ' to the caller.
            If codigoOperadorESenhaOperador.Trim() <> "" Then
                sql += "AND codigo_e_senha =@codigoOperadorESenhaOperador "
                ' The code-and-password lookup also requires permite_exclusao = 1, so an operator
                ' without that flag is not returned even when the value matches.
                sql += "AND permite_exclusao =1 "
            End If

            Using cmd As New SqlCommand(sql, con)
                ' Both parameters are always added; one that the SQL text does not reference is
                ' simply not used by the query.
                cmd.Parameters.AddWithValue("@idOperador", idOperador)
                cmd.Parameters.AddWithValue("@codigoOperadorESenhaOperador", codigoOperadorESenhaOperador)
                Try
                    con.Open()
                    Using dr As SqlDataReader = cmd.ExecuteReader
                        While dr.Read()
                            Dim item As New operador
                            item.IdOperador = dr("codigo_operador").ToString()
                            item.NomeOperador = dr("nome_operador").ToString()
                            listaRetorno.Add(item)
                        End While
                    End Using
                Catch ex As Exception
                    configuracoesPDV.gravaLogLocal("AO BUSCAR OPERADOR" & vbCrLf & ex.ToString())

                Finally
                    con.Close()
                    con.Dispose()
                End Try
            End Using
        End Using

        Return listaRetorno

    End Function

    ''' <summary>
    ''' Returns the most recent abertura_fechamento row, by data_abertura, for the given caixa whose
    ''' fechado value equals status. With no matching row it returns an operador with IdOperador = 0
    ''' and the other fields at their defaults. On a query error it logs, shows a message box and
    ''' returns Nothing, so callers must check for Nothing before reading fields.
    ''' </summary>
    Public Function buscarOperadorAbertoFechado(status As Boolean, numeroCaixa As Integer) As operador
        Dim retorno As New operador()
        Using con As New SqlConnection(stringConSQL)
            Dim sql As String = "SELECT TOP 1 nome_operador, codigo_operador, id_abertura_fechamento, data_fechamento, data_abertura FROM abertura_fechamento " &
                                "WHERE fechado = @status AND numero_caixa = @numeroCaixa " &
                                "ORDER BY data_abertura DESC"
            Using cmd As New SqlCommand(sql, con)
                ' Both values are sent as text. CStr gives "True" or "False", which SQL Server
                ' converts to 1 or 0 when compared with a bit column, and the caixa number is
                ' likewise converted by the server.
                cmd.Parameters.AddWithValue("@status", CStr(status))
                cmd.Parameters.AddWithValue("@numeroCaixa", numeroCaixa.ToString())

                Try
                    con.Open()
                    Using dr As SqlDataReader = cmd.ExecuteReader()
                        If (dr.Read()) Then
                            retorno.NomeOperador = dr("nome_operador").ToString()
                            retorno.IdUnicoAbertura = dr("id_abertura_fechamento").ToString()
                            retorno.IdOperador = dr("codigo_operador").ToString()
                            ' A NULL data_fechamento gives an empty UltimoFechamento string,
                            ' because DBNull.ToString returns an empty string.
                            retorno.UltimoFechamento = dr("data_fechamento").ToString()
                        Else
                            retorno.IdOperador = 0
                        End If
                    End Using

                Catch ex As Exception
                    ' Returning Nothing keeps a query error distinct from the no-row case, which
                    ' is marked by IdOperador = 0.
                    retorno = Nothing
                    configuracoesPDV.gravaLogLocal("AO BUSCAR OPERADOR ABERTO FECHADO" & vbCrLf & ex.ToString())
                    MsgBox(ex.ToString())


                Finally
                    con.Close()
                    con.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function

    ''' <summary>
    ''' Asks the product service for a product listing for this organisation, branch and caixa, and
    ''' returns its text as received. qtdCarregar is forwarded along with fixed literal arguments.
    ''' On any exception the Integer -1 is assigned to the String result, so callers receive the
    ''' text "-1".
    ''' </summary>
    Public Function carregaProdutosGeral(qtdCarregar As Integer) As String
        Dim retorno As String = ""

        Try
            Dim ws As New ServiceReferenceProdutos.produtosSoapClient
            Dim configuracoes As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
            ws = New ServiceReferenceProdutos.produtosSoapClient("produtosSoap", configuracoes.EndPointProduto)

            retorno = ws.listaProdtoPdv(configuracoes.IdOrganizacao, configuracoes.IdFilial, configuracoes.NumeroCaixa, configuracoes.UserWS, configuracoes.PassWS, qtdCarregar, 0, "", 0, 0, 1, "")

        Catch ex As Exception
            retorno = -1


        End Try

        Return retorno
    End Function

    ''' <summary>
    ''' Asks the product service whether load files are waiting for this organisation, branch and
    ''' caixa. It returns the service's text, or "-1" after any exception.
    ''' </summary>
    Public Function consultaArquivosCargaCarregar() As String
        Dim retorno As String = ""

        Try
            Dim ws As New ServiceReferenceProdutos.produtosSoapClient
            Dim configuracoes As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
            ws = New ServiceReferenceProdutos.produtosSoapClient("produtosSoap", configuracoes.EndPointProduto)

            retorno = ws.verificaArquivosDeCargarDeProdutosParaImportar(configuracoes.IdOrganizacao, configuracoes.IdFilial, configuracoes.NumeroCaixa)

        Catch ex As Exception
            retorno = -1

        End Try

        Return retorno
    End Function

    ''' <summary>
    ''' Downloads the pending product load file and applies it locally, returning a multi-line
    ''' progress text rather than a status code. The function has no declared type, so the String
    ''' comes back as Object. It gets the file path from the service, fetches the file over HTTP
    ''' from the product endpoint's host, decodes and deserializes the products, and hands them to
    ''' atualizaProdutosLocal with cargaAutomatica. It then asks the service to delete the file
    ''' under the rule noted below. Every outcome, including exceptions, is appended to the returned
    ''' text instead of thrown.
    ''' </summary>
    Public Function baixaArquivosCarregaCargaProdutos(cargaAutomatica As Integer)
        Dim retorno As String = ""

        Try
            Dim ws As New ServiceReferenceProdutos.produtosSoapClient
            Dim configuracoes As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
            ws = New ServiceReferenceProdutos.produtosSoapClient("produtosSoap", configuracoes.EndPointProduto)
            Dim consultaArquivos As String = ws.retornaArquivoCargaProdutosParaAtualizar(configuracoes.IdOrganizacao, configuracoes.IdFilial, configuracoes.NumeroCaixa)

            ' An empty path means no load file is pending, and the method then returns only
            ' "Arquivos e produtos não encontrado".
            If consultaArquivos <> "" Then

                'Verificando ou criando pasta de transito para carga
                Dim diretorioTransitoCargaProdutos As String = AppDomain.CurrentDomain.BaseDirectory & "TransitoCargaProdutos\"
                If Not Directory.Exists(diretorioTransitoCargaProdutos) Then
                    ' Cria a pasta se não existir
                    Directory.CreateDirectory(diretorioTransitoCargaProdutos)
                End If

                Using clienteHttp As New HttpClient()
                    Try
                        Dim baseUri As New Uri(configuracoes.EndPointProduto)
                        Dim baseUrl As String = baseUri.GetLeftPart(UriPartial.Authority)
                        ' Only the scheme, host and port of the product endpoint are kept, and
                        ' backslashes in the service's relative path become forward slashes. For
                        ' example, cargas\lote1.txt is requested as /cargas/lote1.txt on that
                        ' host.
                        Dim url As String = baseUrl & "/" & consultaArquivos.Replace("\", "/")
                        ' Fazer a requisição HTTP para obter o arquivo
                        Dim response As HttpResponseMessage = clienteHttp.GetAsync(url).Result
                        ' Garantir que o status da resposta seja sucesso (código 200)
                        response.EnsureSuccessStatusCode()
                        ' Obter o conteúdo da resposta como uma string
                        Dim arquivoCompactado As String = response.Content.ReadAsStringAsync().Result
                        ' The request and the read above block on .Result until they finish. A
                        ' non-success status makes EnsureSuccessStatusCode throw, and that lands
                        ' in the inner catch as "ERRO " plus the message.
                        If arquivoCompactado <> "" Then

                            ' Each message is appended with IIf, which adds vbCrLf only when
                            ' retorno already has text, so messages land on separate lines with no
                            ' leading blank line.
                            retorno += IIf(retorno <> "", vbCrLf, "") & "Produtos encontrados"

                            ' The body text is handed to DecompressBase64GZip, and the JSON it
                            ' returns is deserialized next with Newtonsoft.Json into a list of
                            ' produtoPDV.
                            Dim jsonString As String = DecompressBase64GZip(arquivoCompactado)

                            Dim produtos As List(Of produtoPDV) = JsonConvert.DeserializeObject(Of List(Of produtoPDV))(jsonString)

                            If produtos.Count > 0 Then
                                retorno += IIf(retorno <> "", vbCrLf, "") & "Encontrado " & produtos.Count.ToString() & " produto(s) para atualizar"

                                'Atualiza banco local e também estoque local
                                retorno += IIf(retorno <> "", vbCrLf, "") & "Atualizando produtos..."
                                Dim resultadoAtualizacao As String = atualizaProdutosLocal(cargaAutomatica, produtos)
                                retorno += IIf(retorno <> "", vbCrLf, "") & resultadoAtualizacao

                                'Deletando arquivo que já foi usado para atualizar produtos
                                ' The server file is deleted only when the text returned by
                                ' atualizaProdutosLocal reports no failure to delete or insert
                                ' local products, so the load file stays on the server otherwise.
                                If Not resultadoAtualizacao.Contains("Erro ao excluir os produtos") AndAlso Not resultadoAtualizacao.Contains("Erro ao cadastrar os produtos") Then
                                    retorno += IIf(retorno <> "", vbCrLf, "") & "Excluindo arquivo de atualização..."
                                    ' The service's own reply to the delete request is appended to
                                    ' the progress text.
                                    retorno += IIf(retorno <> "", vbCrLf, "") & ws.deletaArquivoCargaProdutosAtualizado(consultaArquivos)
                                End If

                            Else
                                retorno += IIf(retorno <> "", vbCrLf, "") & "Sem produtos atualizar"
                            End If

                        Else
                            retorno += IIf(retorno <> "", vbCrLf, "") & "Sem produtos atualizar"
                        End If


                    Catch ex As Exception

                        ' Failures in the download, decoding, deserialization or local update end
                        ' here. The delete request is then never reached, so the load file stays
                        ' on the server.
                        retorno += IIf(retorno <> "", vbCrLf, "") & "ERRO " & ex.Message

                    End Try
                End Using
            Else
                retorno += IIf(retorno <> "", vbCrLf, "") & "Arquivos e produtos não encontrado"
            End If


        Catch ex As Exception
            ' Catches failures before the download, such as building the client or requesting the
            ' file path.
            retorno += IIf(retorno <> "", vbCrLf, "") & "ERRO " & ex.Message

        End Try

        Return retorno
    End Function

    ''' <summary>
    ''' Writes a downloaded product list into the local database and returns a status text. When
    ''' stock integration is enabled, it also writes the list into local stock. cargaAutomatica &gt;
    ''' 0 updates only the barcodes in the list; any other value calls
    ''' deletaTodosProdutosPdvLocal(0) and then inserts the whole list in one call. An empty list
    ''' skips both modes and returns "Sem produtos para carregar", though the stock step still runs.
    ''' </summary>
    Private Function atualizaProdutosLocal(cargaAutomatica As Integer, listaProdutos As List(Of produtoPDV)) As String
        Dim retorno As String = ""

        If listaProdutos.Count > 0 Then
            If cargaAutomatica > 0 Then
                'CARGA ATUALIZAÇÃO CADASTRAL PRODUTOS

                Dim codigosExcluidos As New HashSet(Of String)
                For Each item In listaProdutos

                    'EXCLUINDO PRODUTOS E DEIXANDO APENAS OS PRODUTOS QUE SERÃO ATUALIZADOS
                    Dim result As Integer = 0
                    ' HashSet.Add returns False for a barcode already seen, so each barcode's
                    ' local rows are deleted once. Later entries with that barcode keep result = 0
                    ' and go straight to insertion. For entries A/seq1 and A/seq2, A is deleted on
                    ' the first pass and one child sequence is inserted on each pass.
                    If codigosExcluidos.Add(item.CodigoBarras) Then
                        result = deletaTodosProdutosPdvLocal(item.CodigoBarras)
                    End If


                    ' A negative result comes only from the delete call; it skips this entry's
                    ' insert and records a delete error.
                    If result >= 0 Then
                        'INSERINDO NOVAMENTE OS PRODUTOS SELECIONADOS PARA ATUALIZAR
                        Dim produtoPdvList As New List(Of produtoPDV)
                        ' The first pass for a barcode deletes by barcode alone. Each pass then
                        ' re-inserts the first load entry that has the same barcode and child sequence.
                        produtoPdvList.Add(listaProdutos.FindAll(Function(p) p.CodigoBarras = item.CodigoBarras And p.IdSeqenciaProdutoFilho = item.IdSeqenciaProdutoFilho).First())
                        Dim resultInsert As String = carregaNovosItemDaCarga(produtoPdvList)

                        ' Each failing entry overwrites retorno, so only the last error text
                        ' survives, and a success never resets it. When every entry succeeds,
                        ' retorno stays empty in this mode.
                        If resultInsert <> "" Then
                            retorno = "Erro ao cadastrar os produtos no banco local, ERRO: " & " " & resultInsert

                        End If

                    Else
                        retorno = "Erro ao excluir os produtos do banco local"

                    End If


                Next


            Else
                'CARGA INICIAL MANUAL E AUTOMÁTICA
                Dim result As Integer = deletaTodosProdutosPdvLocal(0)

                If result >= 0 Then
                    retorno &= "Carregando produtos"

                    'INSERINDO NOVAMENTE OS PRODUTOS SELECIONADOS PARA ATUALIZAR
                    Dim resultInsert As String = carregaNovosItemDaCarga(listaProdutos)

                    ' carregaNovosItemDaCarga signals success with an empty string; any other text
                    ' is treated as its error and embedded in the returned message.
                    If resultInsert = "" Then
                        retorno = "Produtos carregados com sucesso"
                    Else
                        retorno = "Erro ao cadastrar os produtos no banco local, ERRO: " & " " & resultInsert

                    End If


                Else
                    retorno = "Erro ao excluir os produtos do banco local"

                End If
            End If

        Else
            retorno = "Sem produtos para carregar"

        End If


        ' The stock step runs after either mode, even when the product insert reported an error or
        ' the list was empty. With an empty list the loop does nothing and the success line is
        ' appended.
        Dim configuracoes = New configuracoesPDV().listaConfiguracoesPDV()

        '"5" = Não Atualiza estoque
        '"1" = Sim Atualiza estoque
        If configuracoes.AtivaIntegracaoEstoque = "1" Then
            Dim execSaidaEstoqueLocal As Integer = 1
            ' A separate BancoDeDados instance performs the stock writes. The first entry whose
            ' insereEstoqueItem result is 0 or less stops the loop and marks the whole step as
            ' failed, while earlier entries stay written.
            Dim bancoDados As New BancoDeDados()
            For Each ie In listaProdutos
                Dim resultInsertEstoqueLocalBanco = bancoDados.insereEstoqueItem(ie.CodigoProdutoRetaguarda, ie.QtdEstoqueFilial, ie.IdSeqenciaProdutoFilho)
                If resultInsertEstoqueLocalBanco <= 0 Then
                    execSaidaEstoqueLocal = -1
                    Exit For
                End If
            Next

            ' The line break is added even when retorno is empty, as after a fully successful
            ' incremental update, so the stock message then starts on the second line.
            retorno += vbCrLf
            If execSaidaEstoqueLocal > 0 Then
                retorno &= "Estoque local também foi atualizado"
            Else
                retorno &= "Erro ao atualizar estoque local"
            End If
        End If


        Return retorno

    End Function

    ''' <summary>
    ''' Inserts one bank row and returns the affected count (1), or -1 if the insert fails. The
    ''' connection is opened before the Try, so a connection failure throws to carregaBancoFebraban,
    ''' whose catch shows it and returns -1. No type is declared, so the Integer comes back as
    ''' Object.
    ''' </summary>
    Private Function insereBancoFebraban(IdBanco As Integer, nomeBanco As String)
        Dim retorno As Integer

        Using con As New SqlConnection(stringConSQL)
            con.Open()
            Dim sql As String = "INSERT INTO bancos_financeiros (IdBancoERP, NomeBancoERP) VALUES (@IdBanco, @NomeBanco)"
            Using cmd As New SqlCommand(sql, con)
                Try
                    cmd.Parameters.AddWithValue("@IdBanco", IdBanco)
                    cmd.Parameters.AddWithValue("@nomeBanco", nomeBanco)

                    retorno = cmd.ExecuteNonQuery()

                Catch ex As Exception
                    retorno = -1

                Finally
                    con.Close()
                    con.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function

    ''' <summary>
    ''' Deletes every row of bancos_financeiros and returns how many were removed: 0 for a table
    ''' that is already empty, or -1 after logging a failure. carregaBancoFebraban inserts nothing
    ''' when it gets -1.
    ''' </summary>
    Private Function excluiBancosFebraban()
        Dim retorno As Integer

        Using con As New SqlConnection(stringConSQL)
            Dim sql As String = "DELETE FROM bancos_financeiros"

            Using cmd As New SqlCommand(sql, con)
                Try
                    con.Open()
                    retorno = cmd.ExecuteNonQuery()


                Catch ex As Exception

                    retorno = -1

                    configuracoesPDV.gravaLogLocal("Erro ao excluir Bancos Febraban:" & vbCrLf & ex.ToString())

                Finally
                    con.Close()
                    con.Dispose()
                End Try
            End Using
        End Using


        Return retorno
    End Function

    ''' <summary>
    ''' Replaces the local bank list with the one from the clientes service and returns the result
    ''' of the last insert, which is 1 when every bank was inserted. It returns 0 when the service
    ''' sends no text or an empty list, or when the table cannot be cleared. A failing insert stops
    ''' the loop and its own 0 or -1 is returned. Any exception is shown in a message box and gives
    ''' -1.
    ''' </summary>
    Public Function carregaBancoFebraban() As Integer
        Dim retorno As Integer = 0

        Try
            Dim ws As New ServiceReferenceClientes.clientesSoapClient
            Dim configuracoes As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
            ws = New ServiceReferenceClientes.clientesSoapClient("clientesSoap", configuracoes.EndPointCliente)

            ' The argument 0 is passed as is, and the reply is JSON text deserialized next with
            ' Newtonsoft.Json.
            Dim resultJson As String = ws.listaBancosFebraban(0)

            If Not String.IsNullOrEmpty(resultJson) Then
                Dim listaBancos As List(Of BancoFebraban) = JsonConvert.DeserializeObject(Of List(Of BancoFebraban))(resultJson)

                If listaBancos IsNot Nothing AndAlso listaBancos.Count > 0 Then

                    ' The delete and each insert use their own connection with no transaction.
                    ' Once the table is cleared, a stop inside the loop leaves only the banks
                    ' inserted before it.
                    If excluiBancosFebraban() >= 0 Then
                        For Each banco As BancoFebraban In listaBancos
                            ' Names are cut to their first 50 characters with Mid, so a
                            ' 60-character name keeps characters 1 to 50 and a shorter one is
                            ' unchanged.
                            retorno = insereBancoFebraban(banco.IdBanco, Mid(banco.NomeBanco, 1, 50))

                            If retorno <= 0 Then
                                Exit For
                            End If

                        Next
                    Else
                        retorno = 0
                    End If
                Else
                    retorno = 0
                End If

            Else
                retorno = 0
            End If

        Catch ex As Exception

            MsgBox(ex.Message, vbCritical, "")

            retorno = -1

        End Try
        Return retorno
    End Function

End Class
