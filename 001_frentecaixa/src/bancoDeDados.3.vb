' Maintains the point-of-sale's SQL Server database for the BancoDeDados class. It tests
' connections, creates and updates the schema from script files, replaces product rows during a
' load, records cash-register openings and closings, syncs stock with a SOAP web service, and
' keeps customer point-usage rows. Most methods build a fresh SqlConnection from the inherited
' stringConSQL and use parameterized SQL. On failure they log through
' configuracoesPDV.gravaLogLocal and return a sentinel (0, -1 or a message) instead of throwing.
' criaTabelas and atualizaTabelas overwrite stringConSQL, so on that field they decide which
' database every later call here reaches. Option Compare Text makes string comparisons
' case-insensitive, so "local" also matches "LOCAL".
Option Compare Text

Imports System.Configuration.ConfigurationSettings
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports Newtonsoft
Imports Newtonsoft.Json.Linq
Imports QRCoder
Imports System.Web
Imports System.IO
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Reflection.Emit
Imports System.Drawing.Printing
Imports PdfiumViewer
Imports Newtonsoft.Json
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.Json

Partial Public Class BancoDeDados
    Inherits acessaBancos

    ''' <summary>
    ''' Reverses a Base64-then-GZip encoding: it decodes the Base64 text to bytes, inflates them
    ''' through a GZipStream into memory, and reads the result as UTF-8. Nothing is caught here.
    ''' Text that is not valid Base64 raises FormatException, and bytes that are not GZip data raise
    ''' InvalidDataException, both to the caller.
    ''' </summary>
    Public Function DecompressBase64GZip(compressedBase64 As String) As String
        Dim compressedBytes As Byte() = Convert.FromBase64String(compressedBase64)

        Using compressedStream As New System.IO.MemoryStream(compressedBytes)
            Using gzipStream As New System.IO.Compression.GZipStream(compressedStream, System.IO.Compression.CompressionMode.Decompress)
                Using outputStream As New System.IO.MemoryStream()
                    gzipStream.CopyTo(outputStream)
                    Dim decompressedBytes As Byte() = outputStream.ToArray()
                    Return Encoding.UTF8.GetString(decompressedBytes)
                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Public entry point that only forwards to testaConexaoBancoPrivate, so callers get the same
    ''' "OK" or error-message result.
    ''' </summary>
    Public Function testaConexaoBanco(localOuRede As String, servidor As String, instancia As String, usuario As String, senha As String, porta As String) As String
        Return testaConexaoBancoPrivate(localOuRede, servidor, instancia, usuario, senha, porta)
    End Function


    ''' <summary>
    ''' Returns "OK" when a connection to the chosen target opens, otherwise the exception's
    ''' message. The connection is only opened and closed; no query is run. If localOuRede is
    ''' neither "LOCAL" nor "REDE", the connection string stays empty, Open fails, and that
    ''' failure's message is returned.
    ''' </summary>
    Private Function testaConexaoBancoPrivate(localOuRede As String, servidor As String, instancia As String, usuario As String, senha As String, porta As String) As String
        Dim retorno As String = ""
        Dim connection As SqlConnection = Nothing
        Try
            Dim stringDeConexao = ""
            If localOuRede = "LOCAL" Then
                ' LOCAL mode attaches dados.mdf from the dados folder under the application's base
                ' directory to the MSSQLLocalDB LocalDB instance.
                stringDeConexao = "Data Source=(LocalDB)\" + "MSSQLLocalDB;AttachDbFilename=" + AppDomain.CurrentDomain.BaseDirectory() & "dados\" & "dados.mdf"
            ElseIf localOuRede = "REDE" Then
                ' Blank parts fall back or are left out. For example, servidor "srv", porta "1433"
                ' and instancia "SQLEXPRESS" give "Data Source=srv,1433\SQLEXPRESS", while a blank
                ' servidor with no port or instance gives "Data Source=.". The catalog is always
                ' fcx_evvivo with SQL login credentials.
                stringDeConexao = "Data Source=" & IIf(Trim(servidor) <> "", Trim(servidor), ".") & IIf(Trim(porta) <> "", "," & Trim(porta), "") & IIf(Trim(instancia) <> "", "\" + Trim(instancia), "") & ";Initial Catalog=fcx_evvivo;Persist Security Info=True;User ID=" & Trim(usuario) & ";Password=" & Trim(senha)
            End If

            connection = New SqlConnection(stringDeConexao)
            connection.Open()
            retorno = "OK"
        Catch ex As Exception
            retorno = ex.Message
        Finally
            ' The connection is Nothing only if an exception happened before it was constructed,
            ' so the check avoids a NullReferenceException inside Finally.
            If Not connection Is Nothing Then connection.Close()
        End Try
        Return retorno
    End Function

    ''' <summary>
    ''' Downloads each pending product-load file, then asks the server for a new general load. The
    ''' message returned depends only on whether carregaProdutosGeral answered "1".
    ''' </summary>
    Public Function cargaAutomaticaProdutos(qtdRegistrosImportar As Integer) As String
        Dim retorno As String = ""
        Dim bd As New BancoDeDados
        Dim idAtt As New BancoDeDados
        Dim dadosArquivo As String = idAtt.consultaArquivosCargaCarregar()
        ' The count arrives as a String and is converted to an Integer for the loop bound. For
        ' example, "3" runs three downloads, one file each, and "0" skips the loop. A non-numeric
        ' value raises InvalidCastException, which is not caught here.
        For index As Integer = 1 To dadosArquivo
            retorno = "Atualizando produtos..."
            retorno = bd.baixaArquivosCarregaCargaProdutos(1)
        Next
        If dadosArquivo = 0 Then
            retorno = "Sem arquivos para atualizar"
        End If


        If bd.carregaProdutosGeral(qtdRegistrosImportar) = "1" Then
            retorno = "Nova atualização solicitada para o servidor"
        Else
            retorno = "Erro ao solicitar atualização para o servidor"
        End If
        Return retorno
    End Function

    ''' <summary>
    ''' Deletes one product when ean is positive; zero or a negative value empties the whole
    ''' produtos table. Returns the affected row count, or -1 after logging on failure.
    ''' </summary>
    Public Function deletaTodosProdutosPdvLocal(ean As Long) As Integer
        Using conn As New SqlConnection(stringConSQL)
            Dim sqlSentenca = ""
            If ean > 0 Then
                sqlSentenca = "DELETE FROM produtos WHERE codigo_produto =@ean"
            Else
                sqlSentenca = "DELETE FROM produtos "
            End If
            Dim command As New SqlCommand(sqlSentenca, conn)

            Using command
                ' The code is sent as text, so 7891234567890 is compared against codigo_produto as
                ' "7891234567890". The parameter is added even for the full-table delete, where
                ' the SQL does not reference it.
                command.Parameters.AddWithValue("@ean", CStr(ean))
                Try
                    conn.Open()
                    deletaTodosProdutosPdvLocal = command.ExecuteNonQuery
                Catch ex As Exception
                    deletaTodosProdutosPdvLocal = -1
                    configuracoesPDV.gravaLogLocal("Erro ao excluir produto local pra carga, ERRO: " & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Inserts each product that passes validation, using its own connection and no transaction. It
    ''' stops at the first failed insert and returns that exception's text; rows inserted before the
    ''' failure stay. An empty string means every attempted insert succeeded, which includes an
    ''' empty list or one where all items were skipped.
    ''' </summary>
    Public Function carregaNovosItemDaCarga(produtos As List(Of produtoPDV)) As String
        Dim retorno As String = ""

        For Each item As produtoPDV In produtos
            ' Items need a barcode, name, unit and positive back-office code, plus a non-negative
            ' price and rate; others are skipped without logging. In VB a Nothing string equals
            ' "", so a missing barcode or name also fails. And evaluates every condition, unlike
            ' AndAlso.
            If item.CodigoBarras <> "" And item.NomeProduto <> "" And item.PrecoProduto >= 0 And item.CodigoProdutoRetaguarda > 0 And item.UndProduto <> "" And item.ValorAliquota >= 0 Then
                Using conn As New SqlConnection(stringConSQL)
                    Dim sqlSentenca = ""
                    sqlSentenca = "INSERT INTO produtos(codigo_produto, nome_produto, preco, und, aliquota, valor_aliquota, codigo_produto_retaguarda, ncm, imposto_codigo_cfop, imposto_codigo_origem, imposto_codigo_cst, imposto_codigo_csosn, imposto_codigo_pis, imposto_codigo_cofins, balanca, nome_cupom, marca, aliquota_pis, aliquota_cofins, id_sequencia_produto_filho, ids_atributos_produto_filho, sequencia_und_qtd_pacote, und_qtd_pacote, ibpt_federal, ibpt_estadual, qtd_atacado, preco_atacado) "
                    sqlSentenca += "values(@idProduto, @nomeProduto,@preco, @und, @aliquota, @valorAliquota, @codigoProdutoRetaguarda, @ncm, @ImpostoCodigoCFOP, @ImpostoCodigoOrigem, @ImpostoCodigoCST, @ImpostoCodigoCSOSN, @ImpostoCodigoPIS, @ImpostoCodigoCOFINS, @Balanca, @nomeCupom, @marca, @aliquotaPIS, @aliquotaCOFINS, @IdSeqenciaProdutoFilho, @IdsAtributosFilho, @SequenciaUnidadeQTDPacote, @UnidadeQTDPacote, @IBPTFederal, @IBPTEstadual, @QtdMinimaAtacado, @PrecoAtacado)"
                    Dim command As New SqlCommand(sqlSentenca, conn)

                    Using command
                        command.Parameters.AddWithValue("@idProduto", item.CodigoBarras)
                        command.Parameters.AddWithValue("@nomeProduto", item.NomeProduto)
                        command.Parameters.AddWithValue("@preco", item.PrecoProduto)
                        command.Parameters.AddWithValue("@und", item.UndProduto)
                        command.Parameters.AddWithValue("@aliquota", item.TipoAliquota)
                        command.Parameters.AddWithValue("@valorAliquota", item.ValorAliquota)
                        command.Parameters.AddWithValue("@codigoProdutoRetaguarda", item.CodigoProdutoRetaguarda)
                        command.Parameters.AddWithValue("@ncm", item.NCM)
                        command.Parameters.AddWithValue("@ImpostoCodigoCFOP", item.ImpostoCodigoCFOP)
                        command.Parameters.AddWithValue("@ImpostoCodigoOrigem", item.ImpostoCodigoOrigem)
                        command.Parameters.AddWithValue("@ImpostoCodigoCST", item.ImpostoCodigoCST)
                        command.Parameters.AddWithValue("@ImpostoCodigoCSOSN", item.ImpostoCodigoCSOSN)
                        command.Parameters.AddWithValue("@ImpostoCodigoPIS", item.ImpostoCodigoPIS)
                        command.Parameters.AddWithValue("@ImpostoCodigoCOFINS", item.ImpostoCodigoCOFINS)
                        command.Parameters.AddWithValue("@Balanca", item.Balanca)
                        command.Parameters.AddWithValue("@nomeCupom", item.NomeCupomTicket)
                        command.Parameters.AddWithValue("@marca", item.Marca)
                        ' Non-numeric PIS and COFINS rates are stored as 0. For example, ""
                        ' becomes 0 and "1.65" is passed through unchanged.
                        command.Parameters.AddWithValue("@aliquotaPIS", IIf(IsNumeric(item.AliquotaPIS), item.AliquotaPIS, 0))
                        command.Parameters.AddWithValue("@aliquotaCOFINS", IIf(IsNumeric(item.AliquotaCOFINS), item.AliquotaCOFINS, 0))
                        command.Parameters.AddWithValue("@IdSeqenciaProdutoFilho", item.IdSeqenciaProdutoFilho)
                        command.Parameters.AddWithValue("@IdsAtributosFilho", item.ComposicaoProdutosFilhos)
                        command.Parameters.AddWithValue("@SequenciaUnidadeQTDPacote", item.SequenciaQtdUNDPacote)
                        command.Parameters.AddWithValue("@UnidadeQTDPacote", item.UnidadeQTDPacote)
                        command.Parameters.AddWithValue("@IBPTFederal", item.IBPTFederal)
                        command.Parameters.AddWithValue("@IBPTEstadual", item.IBPTEstadual)
                        command.Parameters.AddWithValue("@QtdMinimaAtacado", item.QtdMinimaAtacado)
                        command.Parameters.AddWithValue("@PrecoAtacado", item.PrecoAtacado)
                        Try
                            conn.Open()
                            command.ExecuteNonQuery()
                            retorno = ""
                        Catch ex As Exception
                            retorno = ex.ToString
                            configuracoesPDV.gravaLogLocal("Erro ao cadastrar produto local, ERRO: " & retorno)
                        Finally
                            conn.Close()
                            conn.Dispose()
                        End Try
                        ' Exit For leaves the loop from inside both Using blocks; their disposal
                        ' still runs before Return.
                        If retorno <> "" Then Exit For
                    End Using
                End Using
            End If
        Next

        Return retorno
    End Function

    ''' <summary>
    ''' Inserts an opening row marked fechado 'False' with the server's GETDATE() as opening time.
    ''' The ECF and register numbers come from the PDV configuration. Returns the rows inserted (1
    ''' on success) or 0 after logging. The configuration is read before the Try, so a failure there
    ''' reaches the caller instead of returning 0.
    ''' </summary>
    Public Function registraAberturaCaixa(idOperador As Integer, suprimento As Decimal, nomeOperador As String, grandeTotal As Decimal, gtCancelamento As Decimal, vendaBrutaDiaria As Decimal) As Integer
        registraAberturaCaixa = 0
        Using conn As New SqlConnection(stringConSQL)
            Dim sqlSentenca = "INSERT INTO abertura_fechamento(codigo_operador, "
            sqlSentenca += "data_abertura, fechado, suprimento, nome_operador, gt_abertura, cancelamento_abertura, numero_ecf, "
            sqlSentenca += "numero_caixa, venda_bruta_diaria_abertura) values("
            sqlSentenca += "@idOperador, "
            sqlSentenca += "GETDATE(), "
            sqlSentenca += "'False', "
            sqlSentenca += "@suprimento, "
            sqlSentenca += "@nomeOperador, "
            sqlSentenca += "@grandeTotal, "
            sqlSentenca += "@gtCancelamento, "
            sqlSentenca += "@ecf, "
            sqlSentenca += "@caixa, "
            sqlSentenca += "@vendaBrutaDiaria"
            sqlSentenca += ")"

            Dim command As New SqlCommand(sqlSentenca, conn)
            Using command
                Dim pdvConfig As configuracoesPDV
                pdvConfig = New configuracoesPDV().listaConfiguracoesPDV()
                command.Parameters.AddWithValue("@suprimento", suprimento)
                command.Parameters.AddWithValue("@nomeOperador", nomeOperador)
                command.Parameters.AddWithValue("@grandeTotal", grandeTotal)
                command.Parameters.AddWithValue("@gtCancelamento", gtCancelamento)
                command.Parameters.AddWithValue("@ecf", pdvConfig.NumeroECF)
                command.Parameters.AddWithValue("@caixa", pdvConfig.NumeroCaixa)
                command.Parameters.AddWithValue("@vendaBrutaDiaria", vendaBrutaDiaria)
                ' SqlClient binds parameters by name, so the order of these AddWithValue calls
                ' relative to the SQL text does not matter.
                command.Parameters.AddWithValue("@idOperador", idOperador)

                Try
                    conn.Open()
                    registraAberturaCaixa = command.ExecuteNonQuery
                Catch ex As Exception
                    registraAberturaCaixa = 0
                    configuracoesPDV.gravaLogLocal("ERRO AO EFETUAR ABERTURA DE CAIXA" & vbNewLine & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Closes an opening row by setting the closing time and totals. The row must match operator,
    ''' opening id and register number together. Returns the rows updated, so 0 means either no
    ''' matching row or an error that was logged.
    ''' </summary>
    Public Function registraSaidaOperador(idOperador As Integer, idAberturaLocal As Integer, grandeTotal As Decimal, grCancelamento As Decimal, vendaBrutaDiaria As Decimal, caixa As Integer) As Integer
        registraSaidaOperador = 0
        Using conn As New SqlConnection(stringConSQL)
            Dim sqlSentenca = "UPDATE abertura_fechamento SET data_fechamento =GETDATE(), "
            sqlSentenca += "fechado =  'True', gt_fechamento =@grandeTotal, "
            sqlSentenca += "cancelamento_fechamento =@grCancelamento, "
            sqlSentenca += "venda_bruta_diaria_fechamento =@vendaBrutaDiaria WHERE "
            sqlSentenca += "codigo_operador =@idOperador And id_abertura_fechamento = @idAberturaLocal "
            sqlSentenca += "AND numero_caixa =@caixa"

            Dim command As New SqlCommand(sqlSentenca, conn)

            Using command
                command.Parameters.AddWithValue("@idAberturaLocal", idAberturaLocal)
                command.Parameters.AddWithValue("@grandeTotal", grandeTotal)
                command.Parameters.AddWithValue("@grCancelamento", grCancelamento)
                command.Parameters.AddWithValue("@vendaBrutaDiaria", vendaBrutaDiaria)
                command.Parameters.AddWithValue("@idOperador", idOperador)
                command.Parameters.AddWithValue("@caixa", caixa)
                Try
                    conn.Open()
                    registraSaidaOperador = command.ExecuteNonQuery
                Catch ex As Exception
                    registraSaidaOperador = 0
                    configuracoesPDV.gravaLogLocal(ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Two-step stock sync with the web service. It fetches the JSON list of stock items waiting
    ''' for this organization and branch, writes each locally through insereEstoqueItem, and sends
    ''' back only the items written successfully. Any exception, including bad JSON or a service
    ''' fault, is logged and swallowed, and nothing is returned.
    ''' </summary>
    Public Sub atualizaEstoqueItens()
        Dim listaRetorno As New List(Of IntegraEstoqueItensPdv)
        Try
            Dim webServ As New ServiceReferenceProdutos.produtosSoapClient
            Dim pdvConfig As configuracoesPDV
            pdvConfig = New configuracoesPDV().listaConfiguracoesPDV()
            ' Replaces the default-configured client with one bound to the "produtosSoap" endpoint
            ' configuration at the address stored in the PDV settings; both service calls use this
            ' instance.
            webServ = New ServiceReferenceProdutos.produtosSoapClient("produtosSoap", pdvConfig.EndPointProduto)
            Dim retorno As String = webServ.listaEstoqueItensParaIntegrar(pdvConfig.IdOrganizacao, pdvConfig.IdFilial, pdvConfig.UserWS, pdvConfig.PassWS)

            ' An empty response means nothing is pending, so no local write and no acknowledgement
            ' call happen.
            If retorno <> "" Then
                Dim listaItens As List(Of IntegraEstoqueItensPdv) = JsonConvert.DeserializeObject(Of List(Of IntegraEstoqueItensPdv))(retorno)
                For Each item In listaItens
                    ' Only items whose local insert returns zero or more are added to the
                    ' acknowledgement list; negative results are left out of the reply.
                    If insereEstoqueItem(item.IdSku, item.Qtd, item.SequenciaFilho) >= 0 Then
                        listaRetorno.Add(item)
                    End If
                Next
            End If

            If listaRetorno.Count > 0 Then
                Dim listaRetornoSerialize As String = JsonConvert.SerializeObject(listaRetorno)
                Dim retornoAtualiza As String = webServ.atualizaRetornoIntegracaoEstoque(pdvConfig.IdOrganizacao, pdvConfig.IdFilial, listaRetornoSerialize.ToString, pdvConfig.UserWS, pdvConfig.PassWS)
                ' Any reply other than exactly "OK" is only logged; the acknowledgement is not
                ' retried.
                If retornoAtualiza <> "OK" Then
                    configuracoesPDV.gravaLogLocal("RETORNO AO ATUALIZAR ITENS QUE FOI INTEGRADO ESTOQUE LOCAL " & retornoAtualiza)
                End If
            End If
        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO AO ATUALIZAR ESTOQUE LOCAL " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores one raw point-usage payload string. There is no declared return type, so the result
    ''' is an Object holding the inserted row count, or 0 after logging on failure.
    ''' </summary>
    Public Function insereUtilizacaoPontuacao(dados As String)

        Using conn As New SqlConnection(stringConSQL)
            Dim sqlSentenca = "INSERT INTO cliente_pontuacao (dados_pontuacao) VALUES(@dados)"

            Dim command As New SqlCommand(sqlSentenca, conn)

            Using command
                command.Parameters.AddWithValue("@dados", dados)

                Try
                    conn.Open()
                    insereUtilizacaoPontuacao = command.ExecuteNonQuery
                Catch ex As Exception
                    insereUtilizacaoPontuacao = 0
                    configuracoesPDV.gravaLogLocal("ERRO AO GRAVAR USO DE PONTUAÇÃO DE CLIENTE: " & vbNewLine & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Points stringConSQL at the chosen database, then runs the whole criaTabelasFcx.sql script as
    ''' one command. Other localOuRede values keep the previous connection string. The script is
    ''' read before the Try, so a missing file raises to the caller. Because it is one SqlCommand,
    ''' the script must be plain T-SQL without GO separators. Returns 0 on failure.
    ''' </summary>
    Public Function criaTabelas(localOuRede As String, servidor As String, instancia As String, usuario As String, senha As String, porta As String) As Integer

        If localOuRede = "LOCAL" Then
            stringConSQL = stringConSQLLocal
        ElseIf localOuRede = "REDE" Then
            stringConSQL = "Data Source=" & IIf(Trim(servidor) <> "", Trim(servidor), ".") & IIf(Trim(porta) <> "", "," & Trim(porta), "") & IIf(Trim(instancia) <> "", "\" + Trim(instancia), "") & ";Initial Catalog=fcx_evvivo;Persist Security Info=True;User ID=" & Trim(usuario) & ";Password=" & Trim(senha)
        End If

        Using conn As New SqlConnection(stringConSQL)
            Dim arquivoSQL As String = AppDomain.CurrentDomain.BaseDirectory & "SQLScripts\criaTabelasFcx.sql"
            Dim query As String = File.ReadAllText(arquivoSQL)
            Dim command As New SqlCommand(query, conn)

            Using command
                Try
                    conn.Open()
                    criaTabelas = command.ExecuteNonQuery
                    ' ExecuteNonQuery returns -1 when no statement reports affected rows, as with
                    ' DDL only; that is mapped to 1 so success stays non-zero. For example, a
                    ' CREATE-only script yields 1, and a script whose INSERTs touch 5 rows yields
                    ' 5.
                    If criaTabelas = -1 Then
                        criaTabelas = 1
                    End If
                Catch ex As Exception
                    criaTabelas = 0
                    configuracoesPDV.gravaLogLocal("ERRO AO CRIAR TABELAS DO BANCO DE DADOS:" & vbNewLine & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Same flow as criaTabelas, but runs atualizarTabelasFcx.sql. It also overwrites stringConSQL,
    ''' maps -1 to 1, returns 0 on failure, and lets a missing script file raise.
    ''' </summary>
    Public Function atualizaTabelas(localOuRede As String, servidor As String, instancia As String, usuario As String, senha As String, porta As String) As Integer

        If localOuRede = "LOCAL" Then
            stringConSQL = stringConSQLLocal
        ElseIf localOuRede = "REDE" Then
            stringConSQL = "Data Source=" & IIf(Trim(servidor) <> "", Trim(servidor), ".") & IIf(Trim(porta) <> "", "," & Trim(porta), "") & IIf(Trim(instancia) <> "", "\" + Trim(instancia), "") & ";Initial Catalog=fcx_evvivo;Persist Security Info=True;User ID=" & Trim(usuario) & ";Password=" & Trim(senha)
        End If

        Using conn As New SqlConnection(stringConSQL)
            Dim arquivoSQL As String = AppDomain.CurrentDomain.BaseDirectory & "SQLScripts\atualizarTabelasFcx.sql"
            Dim query As String = File.ReadAllText(arquivoSQL)
            Dim command As New SqlCommand(query, conn)

            Using command
                Try
                    conn.Open()
                    atualizaTabelas = command.ExecuteNonQuery
                    ' Same -1 to 1 mapping as in criaTabelas, so an update script with only ALTER
                    ' or CREATE statements still reports success.
                    If atualizaTabelas = -1 Then
                        atualizaTabelas = 1
                    End If
                Catch ex As Exception
                    atualizaTabelas = 0
                    configuracoesPDV.gravaLogLocal("ERRO AO CRIAR TABELAS DO BANCO DE DADOS:" & vbNewLine & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Removes one point-usage row by id. Returns 1 when it existed, or 0 both when it was absent
    ''' and when an error was logged.
    ''' </summary>
    Private Function deletaPontuacaoUtilizacaoCliente(id As Integer) As Integer
        deletaPontuacaoUtilizacaoCliente = 0
        Using conn As New SqlConnection(stringConSQL)
            Dim sqlSentenca = "DELETE cliente_pontuacao WHERE id =@id"
            Dim command As New SqlCommand(sqlSentenca, conn)
            Using command
                command.Parameters.AddWithValue("@id", id)
                Try
                    conn.Open()
                    deletaPontuacaoUtilizacaoCliente = command.ExecuteNonQuery
                Catch ex As Exception
                    deletaPontuacaoUtilizacaoCliente = 0
                    configuracoesPDV.gravaLogLocal("ERRO AO EXCLUIR UTILIZAÇÃO DE PONTUAÇÃO DE CLIENTE" & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Returns every cliente_pontuacao row as an "id#payload" string. On an error, whatever rows
    ''' were read before it are still returned, and a failed open returns an empty list.
    ''' </summary>
    Private Function listaUtilizacaoPontuacaoCliente() As List(Of String)
        Dim lista As New List(Of String)

        Using conn As New SqlConnection(stringConSQL)

            Dim sqlSentenca = "SELECT * FROM cliente_pontuacao WHERE 1=1 "

            Dim command As New SqlCommand(sqlSentenca, conn)

            Using command

                Try
                    conn.Open()
                    Using dr As SqlDataReader = command.ExecuteReader
                        While dr.Read
                            ' For example, id 7 with dados_pontuacao "abc" becomes "7#abc". The id
                            ' never contains '#', so splitting at the first '#' recovers the id
                            ' even if the payload itself contains '#'.
                            lista.Add(dr("id").ToString & "#" & dr("dados_pontuacao").ToString)
                        End While
                    End Using
                Catch ex As Exception
                    configuracoesPDV.gravaLogLocal("ERRO AO LISTAR PONTUAÇÃO UTILIZADA DE CLIENTE" & vbNewLine & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using

        Return lista
    End Function
End Class
