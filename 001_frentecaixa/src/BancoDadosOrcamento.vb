' Reads and writes sales quotes and their item lines in a SQL Server database through ADO.NET,
' using the connection string inherited from acessaBancos. Each public method forwards to a
' private twin that opens its own SqlConnection, runs one or a few statements and closes it again.
' Most failures are logged with configuracoesPDV.gravaLogLocal and reported as -1 instead of being
' thrown. A quote header is saved with gravaOrcamento and its lines with insereItensOrcamento;
' listaOrcamentos and listaItensOrcamento read them back, and serializaOrcamento joins both into
' XML. Deleting a quote only sets its status to 'False', and finalizaOrcamentoVenda marks a quote
' as turned into a sale.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.IO

''' <summary>
''' Option Compare Text above makes every string "=" test in this class case-insensitive, including
''' the "ORCAMENTO"/"VENDA" filter and the "True" checks on bit columns.
''' </summary>
Public Class BancoDadosOrcamento
    Inherits acessaBancos

    ''' <summary>
    ''' Returns the quote with its item lines as XML, or an empty string when the quote is not found
    ''' exactly once or when anything throws.
    ''' </summary>
    Public Function serializaOrcamento(idOrcamento As Integer) As String
        Return serializaOrcamentoPrivate(idOrcamento)
    End Function

    Private Function serializaOrcamentoPrivate(idOrcamento As Integer) As String
        Dim xmlStr As String = ""
        Try
            ' Only the id filter is set. buscaExcluidos 0 restricts the query to active rows, so a
            ' soft-deleted quote gives zero rows and the result is "".
            Dim getOrc = listaOrcamentos(idOrcamento, 0, "", "", "", 0, False, 0)
            ' The Count = 1 test also covers idOrcamento 0: with no id filter every active quote
            ' is returned, so Count is usually above 1 and nothing is serialized.
            If getOrc.Count = 1 Then
                ' Produtos gets a fresh list so the XML holds exactly the lines currently stored
                ' for this quote.
                getOrc(0).Produtos = New List(Of OrcamentoItens)
                Dim getItesOrc = listaItensOrcamento(idOrcamento)
                getOrc(0).Produtos.AddRange(getItesOrc)
            End If

            If getOrc.Count = 1 Then
                ' The one-element list is serialized, not the object itself, so the XML root is
                ' named Orcamentos and wraps the single quote together with its Produtos.
                Dim serializer As New XmlSerializer(GetType(List(Of Orcamentos)), New XmlRootAttribute("Orcamentos"))
                Dim strWriter As StringWriter = New StringWriter()
                serializer.Serialize(strWriter, getOrc)
                xmlStr = strWriter.ToString()
            End If
        Catch ex As Exception
            ' Any serialization or database error gives "", which callers cannot tell apart from
            ' "quote not found".
            xmlStr = ""
            configuracoesPDV.gravaLogLocal("ERRO SERIALIZAR ORÇAMENTO " & vbNewLine & ex.ToString)
        End Try

        Return xmlStr
    End Function

    Public Function gravaOrcamento(orc As Orcamentos) As Integer
        Return gravaOrcamentoPrivate(orc)
    End Function
    ''' <summary>
    ''' Returns the quote id on success: the existing id for an update, the new identity value for
    ''' an insert. Returns 0 when the update matched no row, and -1 when no SHA could be built, when
    ''' the write throws, or when stamping the SHA on a new row fails.
    ''' </summary>
    Private Function gravaOrcamentoPrivate(orc As Orcamentos) As Integer
        Dim totalInseridos As Integer
        ' Configuration is loaded once here and used for the MAC address parameter and for the
        ' organization and branch inputs of the SHA.
        Dim confPDV As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV
        Using sqlCon As New SqlConnection(stringConSQL)
            Dim sql As String = ""

            ' A positive IdOrcamento selects UPDATE of that row; zero or negative selects INSERT
            ' of a new row.
            If orc.IdOrcamento > 0 Then
                sql = "UPDATE orcamentos SET "
                sql &= "id_cliente_entrega =@idCliente, "
                sql &= "id_vendedor =@IdVendedor, "
                sql &= "data_emissao =@DataEmissao, "
                sql &= "data_entrega =@DataEntrega, "
                sql &= "total_pedido =@TotalPedido, "
                sql &= "qtd_itens =@QtdItens, "
                sql &= "obs =@obs, "
                sql &= "emite_nfe =@EmiteNFE, "
                sql &= "emite_nfp =@EmiteNFP, "
                sql &= "receber_na_entrega =@RecebeNaEntrega, "
                ' Every edit resets integrado to 0, so the quote shows up again when
                ' listaOrcamentos is called with filtraIntegracao and has to be sent again.
                sql &= "integrado = 0 "
                sql &= "WHERE id_orcamento =@IdOrcamento"
            Else
                ' The insert fixes converteu_ticket 0, status 'True' (active) and integrado 0.
                ' Registration time and MAC address are written only here, and id_sha_orcamento is
                ' filled by a second statement once the new id is known.
                sql = "INSERT INTO orcamentos("
                sql &= "id_cliente_entrega, "
                sql &= "id_vendedor, "
                sql &= "data_registro_bd, "
                sql &= "data_emissao, "
                sql &= "data_entrega, "
                sql &= "mac_address_registro_bd, "
                sql &= "total_pedido, "
                sql &= "qtd_itens, "
                sql &= "converteu_ticket, "
                sql &= "status, "
                sql &= "obs, "
                sql &= "emite_nfe, "
                sql &= "emite_nfp, "
                sql &= "receber_na_entrega, "
                sql &= "integrado "
                sql &= ") "
                sql &= "VALUES("
                sql &= "@IdCliente, "
                sql &= "@IdVendedor, "
                sql &= "@dataRegistroBD, "
                sql &= "@DataEmissao, "
                sql &= "@DataEntrega, "
                sql &= "@macAddress, "
                sql &= "@TotalPedido, "
                sql &= "@QtdItens, "
                sql &= "0, "
                sql &= "'True', "
                sql &= "@obs, "
                sql &= "@EmiteNFE, "
                sql &= "@EmiteNFP, "
                sql &= "@RecebeNaEntrega, "
                sql &= "0 "
                sql &= ")"
            End If

            Dim cmm As New SqlCommand(sql, sqlCon)
            Using cmd As SqlCommand = cmm
                ' Both statements get the same parameter set. Names a statement does not
                ' reference, such as @IdOrcamento on insert or @macAddress on update, are simply
                ' not used by it.
                cmd.Parameters.AddWithValue("@IdOrcamento", orc.IdOrcamento)
                cmd.Parameters.AddWithValue("@IdCliente", orc.IdCliente)
                cmd.Parameters.AddWithValue("@IdVendedor", orc.IdVendedor)
                cmd.Parameters.AddWithValue("@dataRegistroBD", DateTime.Now)
                cmd.Parameters.AddWithValue("@DataEmissao", orc.DataEmissao)
                cmd.Parameters.AddWithValue("@DataEntrega", orc.DataEntrega)
                cmd.Parameters.AddWithValue("@macAddress", confPDV.GetMacAddress)
                cmd.Parameters.AddWithValue("@TotalPedido", orc.TotalPedido)
                cmd.Parameters.AddWithValue("@QtdItens", orc.QtdItens)
                cmd.Parameters.AddWithValue("@obs", orc.OBS)
                cmd.Parameters.AddWithValue("@EmiteNFE", orc.EmiteNFE)
                cmd.Parameters.AddWithValue("@EmiteNFP", orc.EmiteNFP)
                cmd.Parameters.AddWithValue("@RecebeNaEntrega", orc.RecebeNaEntrega)
                ' The hash is built before anything is executed. It is computed for updates too
                ' but is stored only on insert.
                Dim shaOrc As String = New configSistema().GerarIdHashSHA256Orcamento(confPDV.IdOrganizacao, confPDV.IdFilial, orc.IdCliente, confPDV.GetMacAddress)

                Dim idGeradoOrc As Integer = 0
                If shaOrc <> "" Then
                    Try
                        ' The connection is opened inside the Try, so a connection failure is
                        ' logged and turned into -1 like any other error.
                        sqlCon.Open()
                        totalInseridos = cmd.ExecuteNonQuery()
                        ' totalInseridos first holds the affected-row count, then is overwritten
                        ' with the quote id that the method returns.
                        If totalInseridos > 0 Then
                            If orc.IdOrcamento > 0 Then
                                totalInseridos = orc.IdOrcamento
                            Else
                                Dim sqlCmd As SqlCommand = New SqlCommand(sql, sqlCon)
                                ' SELECT @@IDENTITY runs on the same still-open connection, so it
                                ' reads the last identity value generated in this session, which
                                ' is the row just inserted.
                                sqlCmd.CommandText = "SELECT @@IDENTITY"
                                ' objId holds a boxed Integer, so the IsNot Nothing test below
                                ' always passes. A NULL scalar would throw inside Convert.ToInt32
                                ' and reach the outer Catch, giving -1.
                                Dim objId As Object = Convert.ToInt32(sqlCmd.ExecuteScalar)
                                If objId IsNot Nothing Then
                                    totalInseridos = objId

                                    ' The SHA is stamped on the newly inserted row through its
                                    ' identity id.
                                    Dim sql1 As String = "UPDATE orcamentos SET id_sha_orcamento = @sha_orcamento WHERE id_orcamento =@IdOrcamento"
                                    Dim cmm1 As SqlCommand = New SqlCommand(sql1, sqlCon)

                                    Using cmd1 As SqlCommand = cmm1
                                        cmd1.Parameters.AddWithValue("@IdOrcamento", objId)
                                        cmd1.Parameters.AddWithValue("@sha_orcamento", shaOrc)

                                        Try
                                            Dim totalInseridosRs As Integer = cmd1.ExecuteNonQuery()
                                            If totalInseridosRs > 0 Then
                                                'pegou o id
                                            Else
                                                ' If no row took the SHA, the method reports -1 and
                                                ' remembers the id so the half-finished row is
                                                ' soft-deleted after this connection is closed.
                                                totalInseridos = -1
                                                idGeradoOrc = objId
                                            End If

                                        Catch ex As Exception
                                            configuracoesPDV.gravaLogLocal("ERRO AO GRAVAR SHA ORCAMENTO BD LOCAL " & vbNewLine & ex.ToString)
                                            totalInseridos = -1
                                            ' A thrown error while stamping the SHA is handled the
                                            ' same way as zero rows: -1 is returned and the new
                                            ' row is queued for soft deletion.
                                            idGeradoOrc = objId
                                        End Try
                                    End Using
                                End If

                            End If

                        End If
                    Catch ex As Exception
                        configuracoesPDV.gravaLogLocal("ERRO AO GRAVAR ORCAMENTO BD LOCAL " & vbNewLine & ex.ToString)
                        totalInseridos = -1
                    Finally
                        ' The connection is closed here, before deletaOrcamento below opens a
                        ' connection of its own.
                        sqlCon.Close()
                        sqlCon.Dispose()
                    End Try

                    ' Example: the insert creates id 57 and the SHA update fails, so row 57 gets
                    ' status 'False' with vendor 0 as the deleter, and the caller receives -1.
                    If idGeradoOrc > 0 Then
                        deletaOrcamento(idGeradoOrc, 0)
                    End If
                Else
                        ' Without a hash nothing is executed and the connection is never opened.
                        configuracoesPDV.gravaLogLocal("ERRO AO GERAR SHA PARA ORCAMENTO BD LOCAL")
                        totalInseridos = -1
                End If
            End Using
        End Using
        Return totalInseridos
    End Function


    Public Function AtualizaIntegracao(idOrc As Integer) As Integer
        Return AtualizaIntegracaoPrivate(idOrc)
    End Function

    ''' <summary>
    ''' Sets integrado = 1 and returns the affected-row count: 1 for an existing id, 0 otherwise.
    ''' There is no Try here, so database errors reach the caller instead of becoming -1.
    ''' </summary>
    Private Function AtualizaIntegracaoPrivate(idOrc As Integer) As Integer
        Dim totalIntegrados As Integer = 0
        Using sqlCon As New SqlConnection(stringConSQL)
            sqlCon.Open()
            Dim sql As String = "UPDATE orcamentos SET integrado = 1 WHERE id_orcamento =@IdOrcamento "

            Using cmd As New SqlCommand(sql, sqlCon)
                cmd.Parameters.AddWithValue("@IdOrcamento", idOrc)
                totalIntegrados = cmd.ExecuteNonQuery()
            End Using
            sqlCon.Close()
            sqlCon.Dispose()
        End Using
        Return totalIntegrados
    End Function

    ''' <summary>
    ''' Every numeric filter of 0 and every empty string disables that filter. The results are never
    ''' both active and deleted quotes at once.
    ''' </summary>
    Public Function listaOrcamentos(idOrcamento As Integer, idCliente As Integer, dataEmissaoDe As String, dataEmissaoAte As String, status As String, idVendedor As Integer, filtraIntegracao As Boolean, buscaExcluidos As Integer) As List(Of Orcamentos)
        Return listaOrcamentosPrivate(idOrcamento, idCliente, dataEmissaoDe, dataEmissaoAte, status, idVendedor, filtraIntegracao, buscaExcluidos)
    End Function
    ''' <summary>
    ''' buscaExcluidos arrives here as a String converted from the public Integer, and the "&gt; 0"
    ''' test converts it back to a number. Returns an empty or partial list on error.
    ''' </summary>
    Private Function listaOrcamentosPrivate(idOrcamento As Integer, idCliente As Integer, dataEmissaoDe As String, dataEmissaoAte As String, status As String, idVendedor As Integer, filtraIntegracao As Boolean, buscaExcluidos As String) As List(Of Orcamentos)
        Dim listOfORCAMENTOS As New List(Of Orcamentos)
        ' The header text comes from the open form named "principal". If that form is not open,
        ' frontPDV is Nothing and the first row read throws, which the Catch below handles.
        Dim frontPDV As principal = Application.OpenForms("principal")
        Using sqlCon As New SqlConnection(stringConSQL)
            Dim sql As String = "SELECT * FROM orcamentos tab1 "
            ' INNER JOIN drops any quote whose delivery client row does not exist in
            ' clientes_entrega.
            sql &= "INNER JOIN clientes_entrega tab2 ON tab1.id_cliente_entrega =tab2.id_cliente "
            ' "1=1" lets each optional filter below be appended starting with AND.
            sql &= "WHERE 1=1 "
            ' The integer ids are concatenated as quoted text, and SQL Server converts them back
            ' for the comparison.
            If idOrcamento > 0 Then
                sql &= "AND tab1.id_orcamento = '" & idOrcamento & "' "
            End If
            If idCliente > 0 Then
                sql &= "AND tab1.id_cliente_entrega = '" & idCliente & "' "
            End If
            If idVendedor > 0 Then
                sql &= "AND tab1.id_vendedor = '" & idVendedor & "' "
            End If
            If dataEmissaoDe <> "" Then
                ' Dates are expected as dd/mm/yyyy text (style 103). The lower bound is padded
                ' with 00:00 and the upper with 23:59, so both end days are fully included.
                sql &= "AND CONVERT(datetime,tab1.data_emissao,103) >=CONVERT(datetime, @dataEmissaoDe + ' 00:00', 103) "
            End If
            If dataEmissaoAte <> "" Then
                sql &= "AND CONVERT(datetime,tab1.data_emissao,103) <=CONVERT(datetime, @dataEmissaoAte + ' 23:59', 103) "
            End If
            ' "ORCAMENTO" keeps quotes not yet converted and "VENDA" keeps converted ones. Any
            ' other value, including "", applies no conversion filter.
            If status = "ORCAMENTO" Then
                sql &= "AND tab1.converteu_ticket =0 "
            ElseIf status = "VENDA" Then
                sql &= "AND tab1.converteu_ticket =1 "
            End If
            If filtraIntegracao Then
                sql &= "AND tab1.integrado = 0 "
            End If
            ' A positive value lists only soft-deleted quotes; otherwise only active ones.
            If buscaExcluidos > 0 Then
                sql &= "AND tab1.status ='False' "
            Else
                sql &= "AND tab1.Status ='True' "
            End If

            Dim cmm As New SqlCommand(sql, sqlCon)
            Using cmd As SqlCommand = cmm
                ' Date parameters are added only when their clause was appended, matching the
                ' placeholders present in the SQL.
                If dataEmissaoDe <> "" Then
                    cmd.Parameters.AddWithValue("@dataEmissaoDe", dataEmissaoDe)
                End If
                If dataEmissaoAte <> "" Then
                    cmd.Parameters.AddWithValue("@dataEmissaoAte", dataEmissaoAte)
                End If
                Try
                    sqlCon.Open()
                    Using reader As SqlDataReader = cmd.ExecuteReader
                        While reader.Read
                            Dim orc As New Orcamentos
                            orc.IdOrcamento = reader.Item("id_orcamento").ToString
                            orc.IdCliente = reader.Item("id_cliente_entrega").ToString
                            orc.NomeCliente = reader.Item("nome").ToString
                            ' EmitenteLiteral joins the four non-fiscal header lines of the
                            ' terminal configuration, separated by spaces.
                            orc.EmitenteLiteral = frontPDV.configPDV.cabelhoNaoFiscal_LINHA_1
                            orc.EmitenteLiteral &= " " & frontPDV.configPDV.cabelhoNaoFiscal_LINHA_2
                            orc.EmitenteLiteral &= " " & frontPDV.configPDV.cabelhoNaoFiscal_LINHA_3
                            orc.EmitenteLiteral &= " " & frontPDV.configPDV.cabelhoNaoFiscal_LINHA_4
                            ' Builds one display string: phone, document and name, then the
                            ' labelled address, number, district, city and state.
                            orc.NomeEnderecoClienteDadosCompletoLiteral = reader.Item("telefone").ToString
                            orc.NomeEnderecoClienteDadosCompletoLiteral &= " " & reader.Item("documento").ToString
                            orc.NomeEnderecoClienteDadosCompletoLiteral &= " " & reader.Item("nome").ToString
                            orc.NomeEnderecoClienteDadosCompletoLiteral &= " End:" & reader.Item("endereco").ToString
                            orc.NomeEnderecoClienteDadosCompletoLiteral &= " N. " & reader.Item("numero").ToString
                            orc.NomeEnderecoClienteDadosCompletoLiteral &= " Bairro: " & reader.Item("bairro").ToString
                            orc.NomeEnderecoClienteDadosCompletoLiteral &= " Cidade: " & reader.Item("cidade").ToString
                            orc.NomeEnderecoClienteDadosCompletoLiteral &= " UF " & reader.Item("uf").ToString
                            orc.Documento = reader.Item("documento").ToString
                            orc.IdVendedor = reader.Item("id_vendedor").ToString
                            orc.DataRegistroBD = reader.Item("data_registro_bd").ToString
                            orc.DataEmissao = reader.Item("data_emissao").ToString
                            orc.DataEntrega = reader.Item("data_entrega").ToString
                            orc.ConversaoTicket = reader.Item("converteu_ticket").ToString
                            orc.DataConversaoTicket = reader.Item("data_conversao_ticket").ToString
                            ' IIf evaluates both branches. A NULL or non-numeric operator id,
                            ' which reads as "", becomes 0.
                            orc.IdOperadorCaixaConversaoTicket = IIf(IsNumeric(reader.Item("id_operador_conversao_ticket").ToString), reader.Item("id_operador_conversao_ticket").ToString, 0)
                            orc.MacAddressConversaoTicket = reader.Item("mac_address_conversao_ticket").ToString
                            orc.MacAddressRegistroBD = reader.Item("mac_address_registro_bd").ToString
                            ' FormatNumber rounds to two decimals using the current culture's
                            ' separators.
                            orc.TotalPedido = FormatNumber(reader.Item("total_pedido").ToString(), 2)
                            orc.QtdItens = reader.Item("qtd_itens").ToString()
                            orc.Status = reader.Item("status").ToString()
                            orc.OBS = reader.Item("obs").ToString()
                            ' Bit columns read as "True" or "False". A NULL reads as "" and is
                            ' normalized to "False", so the checks below see only those two
                            ' values.
                            orc.EmiteNFE = IIf(reader.Item("emite_nfe").ToString() = "True", reader.Item("emite_nfe").ToString(), "False")
                            orc.EmiteNFP = IIf(reader.Item("emite_nfp").ToString() = "True", reader.Item("emite_nfp").ToString(), "False")
                            orc.RecebeNaEntrega = IIf(reader.Item("receber_na_entrega").ToString() = "True", reader.Item("receber_na_entrega").ToString(), "False")
                            ' The Sim/Não literals are display text derived from the normalized
                            ' flags.
                            If orc.EmiteNFE = "True" Then
                                orc.LiteralEmiteNFe = "Sim"
                            Else
                                orc.LiteralEmiteNFe = "Não"
                            End If
                            If orc.EmiteNFP = "True" Then
                                orc.LiteralEmiteNFP = "Sim"
                            Else
                                orc.LiteralEmiteNFP = "Não"
                            End If
                            If orc.RecebeNaEntrega = "True" Then
                                orc.LiteralRecebeNaEntrega = "Sim"
                            Else
                                orc.LiteralRecebeNaEntrega = "Não"
                            End If
                            If orc.ConversaoTicket = 1 Then
                                orc.LiteralConverteuVenda = "Sim"
                            Else
                                orc.LiteralConverteuVenda = "Não"
                            End If
                            orc.IdShaOrcamento = reader.Item("id_sha_orcamento").ToString
                            listOfORCAMENTOS.Add(orc)
                        End While
                    End Using
                Catch ex As Exception
                    ' With filtraIntegracao the call is treated as unattended, so errors are
                    ' logged instead of shown in a message box.
                    If filtraIntegracao = False Then
                        MsgBox(ex.ToString, MsgBoxStyle.Critical, "")
                    Else
                        configuracoesPDV.gravaLogLocal("ERRO AO LISTA ORÇAMENTOS: " & vbNewLine & ex.ToString)
                    End If
                Finally
                    sqlCon.Close()
                    sqlCon.Dispose()
                End Try
            End Using
        End Using
        Return listOfORCAMENTOS
    End Function


    ''' <summary>
    ''' Declared without a return type, so it returns Object holding the Integer result of the
    ''' private method.
    ''' </summary>
    Public Function insereItensOrcamento(idOrcamento As Integer, itens As List(Of OrcamentoItens))
        Return insereItensOrcamentoPrivate(idOrcamento, itens)
    End Function

    ''' <summary>
    ''' Returns the outcome of the last insert only: 1 or -1 for the final item. It returns 0 when
    ''' the list is empty or the old lines could not be deleted. Example: three items where the
    ''' second fails and the third succeeds give 1.
    ''' </summary>
    Private Function insereItensOrcamentoPrivate(idOrcamento As Integer, itens As List(Of OrcamentoItens))
        Dim totalInseridos As Integer
        Dim confPDV As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV
        ' Existing lines are removed first, so saving replaces the quote's lines instead of
        ' appending to them. Deleting zero rows still counts as success (>= 0).
        If deletaItensOrcamento(idOrcamento) >= 0 Then
            ' Each item is written with its own connection and statement, so an item that fails
            ' does not stop the items after it.
            For Each produto In itens
                Using sqlCon As New SqlConnection(stringConSQL)
                    Dim sql As String = ""
                    sql = "INSERT INTO orcamentos_itens ("
                    sql &= "id_orcamento, "
                    sql &= "sequencia, "
                    sql &= "id_sku, "
                    sql &= "codigo_ean, "
                    sql &= "preco,"
                    sql &= "qtd,"
                    sql &= "nome_produto,"
                    sql &= "id_sequencia_filho"
                    sql &= ") "
                    sql &= "VALUES("
                    sql &= "@IdOrcamento, "
                    sql &= "@Sequencia, "
                    sql &= "@IdSku, "
                    sql &= "@CodigoEan, "
                    sql &= "@Preco,"
                    sql &= "@Qtd,"
                    sql &= "@Nome,"
                    sql &= "@IdSequenciaFilho"
                    sql &= ")"

                    Dim cmm As New SqlCommand(sql, sqlCon)
                    Using cmd As SqlCommand = cmm
                        ' Rows take the quote id from each item, not from the idOrcamento
                        ' argument, which is used only for the delete. Callers must set
                        ' IdOrcamento on every item.
                        cmd.Parameters.AddWithValue("@IdOrcamento", produto.IdOrcamento)
                        cmd.Parameters.AddWithValue("@Sequencia", produto.Sequencia)
                        cmd.Parameters.AddWithValue("@IdSku", produto.IdSku)
                        cmd.Parameters.AddWithValue("@CodigoEan", produto.CodigoEan)
                        cmd.Parameters.AddWithValue("@Preco", produto.Preco)
                        cmd.Parameters.AddWithValue("@Qtd", produto.Qtd)
                        cmd.Parameters.AddWithValue("@Nome", produto.Nome)
                        cmd.Parameters.AddWithValue("@IdSequenciaFilho", produto.IdSequenciaFilho)
                        Try
                            sqlCon.Open()
                            totalInseridos = cmd.ExecuteNonQuery()
                        Catch ex As Exception
                            configuracoesPDV.gravaLogLocal("ERRO AO GRAVAR ITENS ORCAMENTO BD LOCAL " & vbNewLine & ex.ToString)
                            totalInseridos = -1
                        Finally
                            sqlCon.Close()
                            sqlCon.Dispose()
                        End Try

                    End Using
                End Using
            Next
        End If
        Return totalInseridos
    End Function


    ''' <summary>
    ''' Physically removes every line of the quote and returns the row count: 0 when there were
    ''' none, -1 on error.
    ''' </summary>
    Public Function deletaItensOrcamento(idOrcamento As Integer) As Integer
        Dim totalDeletados As Integer
        Using sqlCon As New SqlConnection(stringConSQL)
            Dim sql As String = "DELETE FROM orcamentos_itens WHERE id_orcamento ='" & idOrcamento & "'"
            Dim cmm As New SqlCommand(sql, sqlCon)
            Using cmd As SqlCommand = cmm
                Try
                    sqlCon.Open()
                    totalDeletados = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    totalDeletados = -1
                    configuracoesPDV.gravaLogLocal("ERRO DELETAR ITENS DO ORÇAMENTO: " & ex.ToString)
                Finally
                    sqlCon.Close()
                    sqlCon.Dispose()
                End Try

            End Using
        End Using
        Return totalDeletados
    End Function

    Public Function deletaOrcamento(idOrcamento As Integer, idVendedor As Integer) As Integer
        Return deletaOrcamentoPrivate(idOrcamento, idVendedor)
    End Function


    ''' <summary>
    ''' Soft delete: marks the quote inactive and records who deleted it and when. Its item lines
    ''' are kept. Returns 1 for an existing id, 0 if none matched, -1 on error.
    ''' </summary>
    Private Function deletaOrcamentoPrivate(idOrcamento As Integer, idVendedor As Integer) As Integer
        Dim totalAtualizado As Integer
        Using sqlCon As New SqlConnection(stringConSQL)
            Dim sql As String = ""
            sql = "UPDATE orcamentos SET "
            sql &= "status ='False', "
            sql &= "id_vendedor_exclusao =@idVendedor, "
            sql &= "data_exclusao =@data "
            sql &= "WHERE id_orcamento =@idOrcamento"

            Dim cmm As New SqlCommand(sql, sqlCon)
            Using cmd As SqlCommand = cmm
                cmd.Parameters.AddWithValue("@idOrcamento", idOrcamento)
                cmd.Parameters.AddWithValue("@idVendedor", idVendedor)
                cmd.Parameters.AddWithValue("@data", DateTime.Now)
                Try
                    sqlCon.Open()
                    totalAtualizado = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    configuracoesPDV.gravaLogLocal("ERRO AO GRAVAR ORCAMENTO BD LOCAL " & vbNewLine & ex.ToString)
                    totalAtualizado = -1
                Finally
                    sqlCon.Close()
                    sqlCon.Dispose()
                End Try
            End Using
        End Using
        Return totalAtualizado
    End Function


    Public Function listaItensOrcamento(idOrcamento As Integer) As List(Of OrcamentoItens)
        Return listaItensOrcamentoPrivate(idOrcamento)
    End Function
    ''' <summary>
    ''' Each line also carries header fields (vendor, client, notes) and current stock. The stock
    ''' subquery matches on SKU and variant, and a NULL variant counts as variant 0.
    ''' </summary>
    Private Function listaItensOrcamentoPrivate(idOrcamento As Integer) As List(Of OrcamentoItens)
        Dim listOfItensPedidoVenda As New List(Of OrcamentoItens)
        Using sqlCon As New SqlConnection(stringConSQL)
            Dim sql As String = "SELECT "
            sql &= "tab3.id_orcamento, "
            sql &= "tab1.codigo_ean, "
            sql &= "tab1.sequencia, "
            sql &= "tab1.preco, "
            sql &= "tab1.qtd, "
            sql &= "tab1.id_sku, "
            sql &= "tab1.nome_produto, "
            sql &= "tab3.id_vendedor, "
            sql &= "tab3.id_cliente_entrega, "
            sql &= "tab3.obs, "
            sql &= "tab1.id_sequencia_filho, "
            sql &= "(SELECT tabEst.qtd_estoque FROM produtos_estoque tabEst WHERE tabEst.id_sku =tab1.id_sku AND tabEst.id_sequencia_filho =(CASE WHEN tab1.id_sequencia_filho IS NULL THEN 0 ELSE tab1.id_sequencia_filho END)) AS qtd_estoque "
            sql &= "FROM orcamentos_itens tab1 "
            sql &= "INNER JOIN orcamentos tab3 ON tab1.id_orcamento =tab3.id_orcamento "
            sql &= "WHERE tab1.id_orcamento ='" & idOrcamento & "' "

            Dim cmm As New SqlCommand(sql, sqlCon)
            Using cmd As SqlCommand = cmm
                Try
                    ' Sequencia is renumbered 1, 2, 3… in the order the reader returns rows, not
                    ' taken from the stored sequencia column.
                    Dim sequencia As Integer = 1
                    sqlCon.Open()
                    Using reader As SqlDataReader = cmd.ExecuteReader
                        While reader.Read
                            Dim item As New OrcamentoItens
                            item.IdOrcamento = reader.Item("id_orcamento").ToString
                            item.CodigoEan = reader.Item("codigo_ean").ToString
                            item.Sequencia = sequencia
                            item.Preco = reader.Item("preco").ToString
                            ' Quantity is formatted to three decimals and SubTotal is price times
                            ' quantity to two. For example, price 2.5 and quantity 3 give a
                            ' SubTotal of 7.5 shown with two decimals.
                            item.Qtd = FormatNumber(reader.Item("qtd").ToString, 3)
                            item.IdSku = reader.Item("id_sku").ToString
                            item.Nome = reader.Item("nome_produto").ToString
                            item.SubTotal = FormatNumber(item.Preco * item.Qtd, 2)
                            item.IdVendedor = reader.Item("id_vendedor").ToString
                            item.Obs = reader.Item("obs").ToString
                            item.IdCliente = reader.Item("id_cliente_entrega").ToString
                            ' A missing stock row makes the subquery NULL, which reads as "" and
                            ' becomes 0. A missing variant also becomes 0.
                            If IsNumeric(reader.Item("qtd_estoque").ToString) Then
                                item.QtdEstoque = reader.Item("qtd_estoque").ToString
                            Else
                                item.QtdEstoque = 0
                            End If
                            If IsNumeric(reader.Item("id_sequencia_filho").ToString) Then
                                item.IdSequenciaFilho = reader.Item("id_sequencia_filho").ToString
                            Else
                                item.IdSequenciaFilho = 0
                            End If
                            sequencia += 1
                            listOfItensPedidoVenda.Add(item)
                        End While
                    End Using
                Catch ex As Exception
                    ' The error is shown to the user, and the lines read before the failure are
                    ' still returned.
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, "")
                Finally
                    sqlCon.Close()
                    sqlCon.Dispose()
                End Try
            End Using
        End Using
        Return listOfItensPedidoVenda
    End Function

    ''' <summary>
    ''' Declared without a return type, so the Integer from the private method is returned as
    ''' Object.
    ''' </summary>
    Public Function finalizaOrcamentoVenda(idOrcamento As Integer, idOperador As Integer, macAdressConversao As String)
        Return finalizaOrcamentoVendaPrivate(idOrcamento, idOperador, macAdressConversao)
    End Function
    ''' <summary>
    ''' The converteu_ticket = 0 condition makes conversion happen once: a second call for the same
    ''' quote updates nothing and returns 0. Returns 1 on conversion and -1 on error.
    ''' </summary>
    Private Function finalizaOrcamentoVendaPrivate(idOrcamento As Integer, idOperador As Integer, macAdressConversao As String) As Integer
        Dim totalAtualizado As Integer
        Using sqlCon As New SqlConnection(stringConSQL)
            Dim sql As String = ""
            sql = "UPDATE orcamentos SET "
            sql &= "converteu_ticket =1, "
            sql &= "data_conversao_ticket =@data, "
            sql &= "id_operador_conversao_ticket =@idOperador, "
            sql &= "mac_address_conversao_ticket =@macAdressConversao "
            sql &= "WHERE id_orcamento =@idOrcamento AND converteu_ticket =0"

            Dim cmm As New SqlCommand(sql, sqlCon)
            Using cmd As SqlCommand = cmm
                cmd.Parameters.AddWithValue("@idOrcamento", idOrcamento)
                cmd.Parameters.AddWithValue("@idOperador", idOperador)
                cmd.Parameters.AddWithValue("@macAdressConversao", macAdressConversao)
                cmd.Parameters.AddWithValue("@data", DateTime.Now)
                Try
                    sqlCon.Open()
                    totalAtualizado = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    configuracoesPDV.gravaLogLocal("ERRO AO GRAVAR FINALIZAÇÃO DE ORÇAMENTO EM VENDA " & vbNewLine & ex.ToString)
                    totalAtualizado = -1
                Finally
                    sqlCon.Close()
                    sqlCon.Dispose()
                End Try
            End Using
        End Using
        Return totalAtualizado
    End Function

    ''' <summary>
    ''' Passes only the quote header fields and the number of copies to the generic thermal-printer
    ''' class, which prints the quote.
    ''' </summary>
    Public Sub imprimeTermica(orcamentoImprimir As Orcamentos, qtdVias As Integer)
        Dim cupomTermica As New cupomNaoFiscalImpressoraGenerica
        Dim imp As Integer = cupomTermica.imprimeOrcamentoTermica(orcamentoImprimir.IdOrcamento, orcamentoImprimir.IdCliente, orcamentoImprimir.DataEmissao, orcamentoImprimir.DataEntrega, orcamentoImprimir.TotalPedido, orcamentoImprimir.OBS, qtdVias, orcamentoImprimir.IdVendedor)
    End Sub


End Class
