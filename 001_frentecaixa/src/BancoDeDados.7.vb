' Keeps the terminal's local SQL Server tables in step with the back office and records till
' events in them. Operators and sellers are fetched as XML from a SOAP service and written locally
' through the delete and insert helpers. Other methods read sale items, list banks and closed
' opening/closing records, and write item cancellations, ticket cancellations and instalment rows.
' Every database method opens its own connection from the inherited stringConSQL, so no connection
' state is shared between calls. Most write methods return the affected row count, 0 when nothing
' was done and -1 on error, though the exact code varies by method.
Option Compare Text
Imports frente_caixa.produto
Imports frente_caixa.ServiceReferencecupomFiscal
Imports frente_caixa.fechamento
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.IO
Imports PdfSharp
Imports Newtonsoft.Json
Imports System.Text.Json
Imports System.ServiceModel
Imports System.Linq
Imports frente_caixa.Modelos_de_nota

Partial Public Class BancoDeDados
    Inherits acessaBancos

    ''' <summary>
    ''' The service is called with the organisation, branch and web-service credentials from the PDV
    ''' configuration, and the XML reply is deserialised. deletaOperadores is called, and only if it
    ''' returns zero or more is each operator inserted. The method returns the last insert's result,
    ''' so success means every insert returned a positive value. Example: with three operators where
    ''' the second insert returns 0, the loop stops, the third is never inserted and the method
    ''' returns 0.
    ''' </summary>
    Public Function carregaOperadores() As Integer
        Dim resultado As Integer = 0
        ' Declared outside the Try and set to Nothing so the Finally block can still reach it. If
        ' building the configuration or the client throws, fechaCliente receives Nothing and
        ' returns at once.
        Dim EAtendimento As ServiceReferenceOperadores.operadoresSoapClient = Nothing
        Try

            Dim obj As New configuracoesPDV
            Dim objConfig As configuracoesPDV = obj.listaConfiguracoesPDV
            ' The name "operadoresSoap" picks the binding from the application configuration,
            ' while the address comes from the configured operator endpoint.
            EAtendimento = New ServiceReferenceOperadores.operadoresSoapClient("operadoresSoap", objConfig.EndPointOperador)

            Dim resposta As String = EAtendimento.listaOperadores(objConfig.IdOrganizacao, objConfig.IdFilial, objConfig.UserWS, objConfig.PassWS)
            Dim listaOperadores As New List(Of operador.operadoresIntegracaoFrentedeCaixa)
            ' An empty reply leaves the result at 0 and the local tables are not touched, so a
            ' silent service does not wipe the operators already stored.
            If resposta <> "" Then
                Dim treader As TextReader = New StringReader(resposta)
                ' The root attribute replaces the serializer's default list root name, so the
                ' reply must have operadoresIntegracaoFrentedeCaixa as its root element or
                ' deserialisation throws.
                Dim deserializer As New XmlSerializer(GetType(List(Of operador.operadoresIntegracaoFrentedeCaixa)), New XmlRootAttribute("operadoresIntegracaoFrentedeCaixa"))
                listaOperadores = CType(deserializer.Deserialize(treader), List(Of operador.operadoresIntegracaoFrentedeCaixa))
                ' A reply that deserialises to no operators also skips the delete and returns 0.
                If listaOperadores.Count > 0 Then
                    Dim del As Integer = deletaOperadores()
                    If del >= 0 Then
                        For Each item As operador.operadoresIntegracaoFrentedeCaixa In listaOperadores
                            ' A missing password is stored as an empty string rather than Nothing.
                            resultado = insereOperadores(item.IdOperador, item.NomeOperador, IIf(item.Senha IsNot Nothing, item.Senha, ""), item.PermiteExclusaoCupomFcx)
                            ' Rows inserted before the failing one are kept, so a failure leaves a
                            ' partial list in the local table.
                            If resultado <= 0 Then
                                Exit For
                            End If
                        Next
                    Else
                        resultado = -1
                    End If
                End If
            Else
                resultado = 0
            End If
        Catch ex As Exception
            ' Network faults and malformed XML both end here, show the message to the user and
            ' return -1, which callers can tell apart from the 0 used for an empty reply.
            MsgBox(ex.Message)
            resultado = -1
        Finally
            fechaCliente(EAtendimento)
        End Try
        Return resultado
    End Function
    ''' <summary>
    ''' A faulted channel cannot be closed cleanly, so it is aborted instead. Close itself can throw
    ''' on a timeout or communication error, and the fallback Abort then releases the channel
    ''' without letting the exception escape.
    ''' </summary>
    Private Sub fechaCliente(ByVal cliente As ICommunicationObject)
        If cliente Is Nothing Then Return
        Try
            If cliente.State = CommunicationState.Faulted Then
                cliente.Abort()
            Else
                cliente.Close()
            End If
        Catch
            cliente.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same fetch, deserialise, delete-then-insert flow as carregaOperadores, but for
    ''' sellers. There is no declared return type, so the Integer result comes back boxed as Object.
    ''' </summary>
    Public Function carregaVendedores()
        Dim resultado As Integer = 0
        Try
            Dim EAtendimento As New ServiceReferenceOperadores.operadoresSoapClient

            Dim obj As New configuracoesPDV
            Dim objConfig As configuracoesPDV = obj.listaConfiguracoesPDV
            EAtendimento = New ServiceReferenceOperadores.operadoresSoapClient("operadoresSoap", objConfig.EndPointOperador)

            Dim resposta As String = EAtendimento.listaVendedores(objConfig.IdOrganizacao, objConfig.IdFilial, objConfig.UserWS, objConfig.PassWS)
            Dim listaOperadores As New List(Of operador.vendedoresIntegracaoFrentedeCaixa)
            If resposta <> "" Then
                Dim treader As TextReader = New StringReader(resposta)
                ' The reply's root element must be vendedoresIntegracaoFrentedeCaixa.
                Dim deserializer As New XmlSerializer(GetType(List(Of operador.vendedoresIntegracaoFrentedeCaixa)), New XmlRootAttribute("vendedoresIntegracaoFrentedeCaixa"))
                listaOperadores = CType(deserializer.Deserialize(treader), List(Of operador.vendedoresIntegracaoFrentedeCaixa))
                If listaOperadores.Count > 0 Then
                    Dim del As Integer = deletaVendedores()
                    If del >= 0 Then
                        For Each item As operador.vendedoresIntegracaoFrentedeCaixa In listaOperadores
                            ' The seller password is passed as received, so a missing password
                            ' reaches insereVendedores as Nothing rather than as an empty string.
                            resultado = insereVendedores(item.IdVendedor, item.NomeVendedor, item.Senha)
                            If resultado <= 0 Then
                                Exit For
                            End If
                        Next
                    Else
                        resultado = -1
                    End If
                End If
            Else
                resultado = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            resultado = -1
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' Starting from WHERE 1=1 lets each optional filter be appended with a plain AND. A filter
    ''' applies only when numero, numeroControleCupomSat or caixa is above zero or tipo is
    ''' non-empty; with none set, every sale item is returned. Example: numero 1520, tipo "",
    ''' control 0 and caixa 3 adds only the cupom_fiscal and numero_caixa conditions.
    ''' </summary>
    Public Function listaItensCupom(ByVal numero As Long, tipo As String, ByVal numeroControleCupomSat As Integer, ByVal caixa As Integer) As List(Of cupomFiscal)
        Dim lista As New List(Of cupomFiscal)
        Using conn As New SqlClient.SqlConnection(stringConSQL)

            Dim cmd As SqlCommand
            Dim strSQL As String = ""

            strSQL = "SELECT * FROM vendas_itens WHERE 1=1 "
            If numero > 0 Then
                strSQL += "AND cupom_fiscal ='" & numero & "' "
            End If
            If tipo <> "" Then
                ' tipo is the only filter passed as a parameter; the numeric filters are written
                ' into the text as quoted literals.
                strSQL += "AND tipo_cupom = @tipoCupom "
            End If
            If numeroControleCupomSat > 0 Then
                strSQL += "AND controle_atualizacao_numero_cupom ='" & numeroControleCupomSat & "' "
            End If
            If caixa > 0 Then
                strSQL += "AND numero_caixa ='" & caixa & "' "
            End If
            cmd = New SqlCommand(strSQL, conn)
            If tipo <> "" Then
                cmd.Parameters.AddWithValue("@tipoCupom", tipo)
            End If

            Using cmd
                Try
                    conn.Open()
                    Using dr As SqlDataReader = cmd.ExecuteReader
                        ' One object is filled per row and replaced right after Add, so each list
                        ' entry is a separate instance.
                        Dim cupom As New cupomFiscal
                        While dr.Read
                            cupom.IdCupomFiscalImpressora = dr("cupom_fiscal").ToString
                            cupom.NumeroECF = dr("numero_ecf").ToString
                            cupom.IdOperador = dr("id_operador").ToString
                            cupom.ItemCodigoEAN = dr("codigo_barras").ToString
                            ' FormatNumber gives strings rounded by the current culture: two
                            ' decimals for price and rates, three for quantity.
                            cupom.ItemValor = FormatNumber(dr("preco_produto").ToString, 2)
                            cupom.ItemQtd = FormatNumber(dr("qtd").ToString, 3)
                            cupom.ItemAliquota = FormatNumber(dr("valor_aliquota").ToString, 2)
                            cupom.StatusItem = dr("statusItem").ToString
                            cupom.ItemSquencia = dr("sequencia").ToString
                            cupom.NumeroCaixa = dr("numero_caixa").ToString
                            cupom.CnpjCpf = dr("cpf_cnpj").ToString
                            cupom.CodigoProdutoRetaguarda = dr("codigo_produto_retaguarda").ToString
                            cupom.TipoCupom = dr("tipo_cupom").ToString
                            cupom.NCM = dr("ncm").ToString
                            cupom.SatFiscal = dr("sat_fiscal").ToString
                            cupom.AliquotaFederal = FormatNumber(dr("aliquota_federal").ToString, 2)
                            cupom.AliquotaEstadual = FormatNumber(dr("aliquota_estadual").ToString, 2)
                            ' A NULL or non-numeric value reads as text that fails IsNumeric and
                            ' falls back to 0; the child-sequence field below is handled the same
                            ' way.
                            cupom.SatFiscalAtualizacaoNumeroCupom = IIf(IsNumeric(dr("controle_atualizacao_numero_cupom").ToString),
                                                                        dr("controle_atualizacao_numero_cupom").ToString, 0)
                            ' A NULL date reads as an empty string, which CDate cannot convert, so
                            ' one such row sends control to the Catch and empties the whole
                            ' result.
                            cupom.DataCadastroItem = CDate(dr("data_cadastro").ToString())
                            ' The total is taken from the already-rounded quantity and price.
                            ' Example: 2.000 × 3.50 gives 7.00.
                            cupom.TotalItem = FormatNumber(cupom.ItemQtd * cupom.ItemValor, 2)
                            cupom.IdSequenciaFilho = IIf(IsNumeric(dr("id_sequencia_produto_filho").ToString),
                                    dr("id_sequencia_produto_filho").ToString, 0)
                            lista.Add(cupom)
                            cupom = New cupomFiscal
                        End While

                    End Using

                Catch ex As Exception
                    ' On any error the list is cleared, so callers receive either every matching
                    ' row or none.
                    configuracoesPDV.gravaLogLocal("AO CARREGAR ITENS DO CUPOM" & vbNewLine & ex.ToString)
                    lista.Clear()
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using

        End Using
        Return lista
    End Function
    ''' <summary>
    ''' Writes one cancelled-item row and returns the affected row count, normally 1, or -1 after
    ''' logging a database error.
    ''' </summary>
    Public Function registraCancelamentoBancoLocalItem(ByVal idCupom As String, ByVal sequencia As Integer, ByVal codProdutoRetaguarda As Integer, ByVal tipoCupom As String, ByVal caixa As Integer, ByVal ip As String,
                                                       ByVal macAddress As String, ByVal nomeMaquinaRegistro As String, ByVal idOperadorCancelamento As Integer, qtd As Double, preco As Double, idOpMovimento As Integer) As Integer
        Dim resultado As Integer
        Using conn As New SqlClient.SqlConnection(stringConSQL)
            Dim cmd As SqlCommand
            ' The cancellation time comes from GETDATE(), which is the database server's clock,
            ' whereas ticket cancellations use the terminal's clock.
            Dim strSQL As String = "INSERT INTO cupons_itens_cancelados " & _
                "(numero_cupom, codigo_produto_retaguarda, sequencia, data_cancelamento, tipo_cupom, numero_caixa, ip, mac_address, nome_maquina, id_operador, qtd, preco, id_operador_movimento) " & _
                "values(@idCupom, @codProdutoRetaguarda, @sequencia, GETDATE(), @tipoCupom, @caixa, @ip, @macAddress, @nomeMaquinaRegistro, @idOperadorCancelamento, @qtd, @preco, @idOpMovimento)"
            cmd = New SqlCommand(strSQL, conn)
            Using cmd
                cmd.Parameters.AddWithValue("@idCupom", idCupom)
                cmd.Parameters.AddWithValue("@codProdutoRetaguarda", codProdutoRetaguarda)
                cmd.Parameters.AddWithValue("@sequencia", sequencia)
                cmd.Parameters.AddWithValue("@tipoCupom", tipoCupom)
                cmd.Parameters.AddWithValue("@caixa", caixa)
                cmd.Parameters.AddWithValue("@ip", ip)
                cmd.Parameters.AddWithValue("@macAddress", macAddress)
                cmd.Parameters.AddWithValue("@nomeMaquinaRegistro", nomeMaquinaRegistro)
                cmd.Parameters.AddWithValue("@idOperadorCancelamento", idOperadorCancelamento)
                cmd.Parameters.AddWithValue("@qtd", qtd)
                cmd.Parameters.AddWithValue("@preco", preco)
                cmd.Parameters.AddWithValue("@idOpMovimento", idOpMovimento)
                Try
                    conn.Open()
                    resultado = cmd.ExecuteNonQuery
                Catch ex As Exception
                    resultado = -1
                    configuracoesPDV.gravaLogLocal("AO REGISTRAR CANCELAMENTO ITENS BANCO LOCAL" & vbNewLine & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return resultado
    End Function
    ''' <summary>
    ''' Only a numeric ticket id reaches the database; for example "A12" returns 0 without any
    ''' query. A database error also returns 0 rather than -1, so callers cannot tell a rejected id
    ''' from a failed insert.
    ''' </summary>
    Public Function registraCancelamentoBancoLocalCupom(ByVal idCupom As String, tipoCupom As String, ByVal numeroCaixa As Integer, ByVal ip As String, ByVal macAddress As String, ByVal nomeMaquinaRegistro As String, ByVal idOperador As Integer) As Integer
        Dim resultado As Integer
        If IsNumeric(idCupom) = True Then
            Using conn As New SqlClient.SqlConnection(stringConSQL)
                Dim cmd As SqlCommand
                Dim strSQL As String = "INSERT INTO cupons_cancelados " & _
                    "(numero_cupom, data_cancelamento, tipo_cupom, numero_caixa, nome_maquina, id_operador) " & _
                    "values(@idCupom, @dataCancelamento, @tipoCupom, @numeroCaixa, @nomeMaquinaRegistro, @idOperador)"
                cmd = New SqlCommand(strSQL, conn)
                Using cmd
                    cmd.Parameters.AddWithValue("@idCupom", idCupom)
                    ' The date is sent as a typed date value from the terminal's clock, so no
                    ' text conversion depends on culture or server date order.
                    cmd.Parameters.AddWithValue("@dataCancelamento", Date.Now)
                    cmd.Parameters.AddWithValue("@tipoCupom", tipoCupom)
                    cmd.Parameters.AddWithValue("@numeroCaixa", numeroCaixa)
                    cmd.Parameters.AddWithValue("@ip", ip)
                    cmd.Parameters.AddWithValue("@macAddress", macAddress)
                    cmd.Parameters.AddWithValue("@nomeMaquinaRegistro", nomeMaquinaRegistro)
                    cmd.Parameters.AddWithValue("@idOperador", idOperador)
                    Try
                        conn.Open()
                        resultado = cmd.ExecuteNonQuery
                    Catch ex As Exception
                        resultado = 0
                        configuracoesPDV.gravaLogLocal("AO REGISTRAR CANCELAMENTO DO CUPOM BANCO LOCAL" & vbNewLine & ex.ToString)
                    Finally
                        conn.Close()
                        conn.Dispose()
                    End Try
                End Using
            End Using
        Else
            resultado = 0
        End If
        Return resultado
    End Function
    ''' <summary>
    ''' The Object return type means callers receive the List(Of bancosFinanceiros) boxed and must
    ''' cast it.
    ''' </summary>
    Public Function listaBancosFinanceiros()
        Return listaBancosFinanceirosPrivate()
    End Function
    Private Function listaBancosFinanceirosPrivate()
        Dim lista As New List(Of bancosFinanceiros)
        Using conn As New SqlClient.SqlConnection(stringConSQL)

            Dim cmd As SqlCommand
            ' Banks are sorted by the number before " -" in the name, so "9 - Beta" comes before
            ' "12 - Alfa", which a text sort would reverse. A name without " -" gives LEFT a
            ' negative length, and a non-numeric prefix fails the CAST; either error makes the
            ' query fail.
            Dim strSQL As String = "SELECT * FROM bancos_financeiros ORDER BY "
            strSQL += "CAST(LEFT(NomeBancoERP, CHARINDEX(' -', NomeBancoERP) - 1) AS INT), NomeBancoERP"
            cmd = New SqlCommand(strSQL, conn)

            Using cmd
                Try
                    conn.Open()
                    Using dr As SqlDataReader = cmd.ExecuteReader
                        Dim banco As New bancosFinanceiros
                        While dr.Read
                            banco.IdBanco = dr("IdBancoERP").ToString
                            banco.NomeBanco = dr("NomeBancoERP").ToString
                            lista.Add(banco)
                            banco = New bancosFinanceiros
                        End While

                    End Using

                Catch ex As Exception
                    ' Errors are shown to the user in full, and the list is not cleared, so rows
                    ' read before a failure are still returned.
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, "")
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return lista
    End Function
    ''' <summary>
    ''' idAF is untyped, so AddWithValue infers the SQL type from the runtime value. The result is
    ''' the number of rows deleted: 0 when no record has that id, or -1 on error.
    ''' </summary>
    Public Function deletaFechamentoLocal(ByVal idAF) As Integer
        Return deletaFechamentoLocalPrivate(idAF)
    End Function
    Private Function deletaFechamentoLocalPrivate(ByVal idAF) As Integer
        Dim resultado As Integer
        Using conn As New SqlClient.SqlConnection(stringConSQL)
            Dim cmd As SqlCommand
            Dim strSQL As String = "DELETE FROM abertura_fechamento WHERE id_abertura_fechamento =@idAF"
            cmd = New SqlCommand(strSQL, conn)
            Using cmd
                cmd.Parameters.AddWithValue("@idAF", idAF)
                Try
                    conn.Open()
                    resultado = cmd.ExecuteNonQuery
                Catch ex As Exception
                    resultado = -1
                    configuracoesPDV.gravaLogLocal("ERRO AO DELETAR ABERTURA/FECHAMENTO LOCAL " & vbNewLine & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return resultado
    End Function
    Public Function listaListaAberturaParaINTEGRACAO()
        Return listaListaAberturaParaINTEGRACAOPrivate()
    End Function
    Private Function listaListaAberturaParaINTEGRACAOPrivate()
        Dim lista As New List(Of aberturaFechamentoOperador)
        Using conn As New SqlClient.SqlConnection(stringConSQL)
            Dim cmd As SqlCommand
            ' Only closed records are read. Without ORDER BY, which 100 rows come back is not
            ' defined, so later rows appear only after earlier ones are removed from the table.
            Dim strSQL As String = "SELECT TOP 100 * FROM abertura_fechamento WHERE fechado ='True'"
            cmd = New SqlCommand(strSQL, conn)
            Using cmd
                Try
                    conn.Open()
                    Using dr As SqlDataReader = cmd.ExecuteReader
                        Dim aF As New aberturaFechamentoOperador
                        While dr.Read
                            aF.IdAberturaFechamento = dr("id_abertura_fechamento").ToString
                            aF.IdOperador = dr("codigo_operador").ToString
                            aF.NomeOperador = dr("nome_operador").ToString
                            aF.DataHoraAbertura = dr("data_abertura").ToString
                            aF.DataHoraFechamento = dr("data_fechamento").ToString
                            aF.StatusFechamento = dr("fechado").ToString
                            aF.Suprimento = dr("suprimento").ToString
                            aF.GTInicial = dr("gt_abertura").ToString
                            aF.CancelamentoInicial = dr("cancelamento_abertura").ToString
                            aF.GTFinal = dr("gt_fechamento").ToString
                            aF.CancelamentoFinal = dr("cancelamento_fechamento").ToString
                            aF.IdPdv = dr("numero_ecf").ToString
                            aF.NumeroCaixa = dr("numero_caixa").ToString
                            aF.VendaBrutaDiariaAbertura = dr("venda_bruta_diaria_abertura").ToString
                            aF.VendaBrutaDiariaFechamento = dr("venda_bruta_diaria_fechamento").ToString
                            lista.Add(New aberturaFechamentoOperador(aF))
                            aF = New aberturaFechamentoOperador
                        End While
                    End Using

                Catch ex As Exception
                    ' Errors are logged, and the caller receives an empty list.
                    configuracoesPDV.gravaLogLocal("AO LISTAR ABERTURA/FECHAMENTO PARA INTEGRACAO" & vbNewLine & ex.ToString)
                    lista.Clear()
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return lista
    End Function
    ''' <summary>
    ''' Public entry point; all work is done in the private version.
    ''' </summary>
    Public Function gravaParcelasBDLocal(ByVal idCupom As Integer, parcelas As List(Of parcelasCarneFidelidade), ByVal liberadoIntegracao As Integer,
                                         ByVal controleAtualizacaoCupom As Integer, ByVal caixa As Integer, ByVal pdv As Integer, ByVal ip As String, ByVal macAddress As String, ByVal nomeMaquinaRegistro As String,
                                         idShaPagamento As String) As Integer
        Return gravaParcelasBDLocalPrivate(idCupom, parcelas, liberadoIntegracao, controleAtualizacaoCupom, caixa, pdv, ip, macAddress, nomeMaquinaRegistro, idShaPagamento)
    End Function
    ''' <summary>
    ''' For each instalment, the JSON text of the instalment, the organisation and branch, the MAC
    ''' address, the ticket and the coupon type feed GerarIdHashSHA256Parcela, and the row is
    ''' inserted with that hash and the payment hash. The last insert's count is returned: an empty
    ''' list returns 0, and an instalment skipped for a missing hash leaves the value unchanged.
    ''' Example: three instalments where only the second lacks a hash return 1.
    ''' </summary>
    Private Function gravaParcelasBDLocalPrivate(ByVal idCupom As Integer, parcelas As List(Of parcelasCarneFidelidade), ByVal liberadoIntegracao As Integer,
                                         ByVal controleAtualizacaoCupom As Integer, ByVal caixa As Integer, ByVal pdv As Integer, ByVal ip As String, ByVal macAddress As String, ByVal nomeMaquinaRegistro As String,
                                         idShaPagamento As String) As Integer
        Dim resultado As Integer
        ' The principal form must be open, because its PDV configuration supplies the organisation
        ' and branch. If it is closed, the lookup yields Nothing and the exception propagates to
        ' the caller, since it occurs outside any Try.
        Dim _principal As principal = CType(Application.OpenForms("principal"), principal)
        For Each itemParcela As parcelasCarneFidelidade In parcelas
            Using conn As New SqlClient.SqlConnection(stringConSQL)
                Dim objParcelaString As String = JsonConvert.SerializeObject(itemParcela)
                Dim shaParcela As String = Me.configSistema.GerarIdHashSHA256Parcela(_principal.configPDV.IdOrganizacao, _principal.configPDV.IdFilial,
                                                                                     macAddress,
                                                                           idCupom, itemParcela.TipoCupom, objParcelaString)
                ' Both hashes must be non-empty; under VB string comparison Nothing also counts as
                ' empty, so it is rejected the same way.
                If shaParcela <> "" And idShaPagamento <> "" Then
                    Dim cmd As SqlCommand
                    Dim strSQL As String = "INSERT INTO carnes_parcelas(id_cupom, data_vencimento, valor_parcela, "
                    strSQL += "numero_parcela, tipo_cupom, liberado_integracao, "
                    strSQL += "controle_atualizacao_numero_cupom, cheque_numero, cheque_emitente, "
                    strSQL += "cheque_numero_banco, numero_caixa, nome_maquina, ip, mac_address, id_sha_parcela, "
                    strSQL += "id_sha_pagamento) values("
                    strSQL += "@idCupom, @Vencimento, @ValorParcela, @NumeroParcela, "
                    strSQL += "@TipoCupom, @liberadoIntegracao, @controleNumeroAtualizacaoSatFiscal, "
                    strSQL += "@ChequeNumero, @ChequeNomeEmitente, @ChequeNumeroBanco, @caixa, @nomeMaquinaRegistro, "
                    strSQL += "@ip, @macAddress, @idShaParcela, @idShaPagamento"
                    strSQL += ")"
                    cmd = New SqlCommand(strSQL, conn)
                    Using cmd
                        cmd.Parameters.AddWithValue("@idCupom", idCupom)
                        cmd.Parameters.AddWithValue("@Vencimento", itemParcela.Vencimento)
                        cmd.Parameters.AddWithValue("@ValorParcela", itemParcela.ValorParcela)
                        cmd.Parameters.AddWithValue("@NumeroParcela", itemParcela.NumeroParcela)
                        cmd.Parameters.AddWithValue("@TipoCupom", itemParcela.TipoCupom)
                        cmd.Parameters.AddWithValue("@liberadoIntegracao", liberadoIntegracao)
                        cmd.Parameters.AddWithValue("@controleNumeroAtualizacaoSatFiscal", controleAtualizacaoCupom)
                        cmd.Parameters.AddWithValue("@ChequeNumero", itemParcela.ChequeNumero)
                        cmd.Parameters.AddWithValue("@ChequeNomeEmitente", itemParcela.ChequeNomeEmitente)
                        cmd.Parameters.AddWithValue("@caixa", caixa)
                        cmd.Parameters.AddWithValue("@nomeMaquinaRegistro", nomeMaquinaRegistro)
                        cmd.Parameters.AddWithValue("@ip", ip)
                        cmd.Parameters.AddWithValue("@macAddress", macAddress)
                        ' A missing or empty bank number is stored as 0.
                        If itemParcela.ChequeNumeroBanco IsNot Nothing Then
                            If itemParcela.ChequeNumeroBanco <> "" Then
                                cmd.Parameters.AddWithValue("@ChequeNumeroBanco", itemParcela.ChequeNumeroBanco)
                            Else
                                cmd.Parameters.AddWithValue("@ChequeNumeroBanco", 0)
                            End If
                        Else
                            cmd.Parameters.AddWithValue("@ChequeNumeroBanco", 0)
                        End If
                        cmd.Parameters.AddWithValue("@idShaParcela", shaParcela)
                        cmd.Parameters.AddWithValue("@idShaPagamento", idShaPagamento)
                        Try
                            conn.Open()
                            resultado = cmd.ExecuteNonQuery
                        Catch ex As Exception
                            resultado = -1
                            configuracoesPDV.gravaLogLocal("AO REGISTRAR FIDELIDADE" & vbNewLine & ex.ToString)
                            ' Leaving the loop still runs the Finally block and disposes the
                            ' connection. Instalments already written stay, and the remaining ones
                            ' are not attempted.
                            Exit For
                        Finally
                            conn.Close()
                            conn.Dispose()
                        End Try
                    End Using
                Else
                    configuracoesPDV.gravaLogLocal("SHA DA PARCELA OU DO PAGAMENTO ESTÁ AUSENTE")
                End If
            End Using
        Next
        Return resultado
    End Function
    ''' <summary>
    ''' Public entry point returning the fidelity instalments from its private counterpart.
    ''' </summary>
    Public Function listaParcelasFidelidade() As List(Of parcelasCarneFidelidade)
        Return listaParcelasFidelidadePrivate()
    End Function

End Class
