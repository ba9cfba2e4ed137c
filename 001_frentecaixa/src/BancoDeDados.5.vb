' Sends locally stored point-of-sale records on to the back office, writes payment rows locally
' and reserves coupon numbers. The three upload methods each read up to 100 rows from a local SQL
' Server table and hand each row to cancelaCupomRetaguarda, cancelaItemRetaguarda or the cupom web
' service. They remember the ids of rows that were accepted and, once the reading connection is
' closed, delete those rows one at a time, so rejected rows stay for the next run. Errors go to
' the logIntegracaoERP text of the open form "principal" or to configuracoesPDV.gravaLogLocal.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports System.IO
Imports System.Web
Imports System.Security.Cryptography
Imports System.Web.Script.Serialization
Imports System.Threading.Thread
Partial Public Class BancoDeDados
    Inherits acessaBancos

    ''' <summary>
    ''' Uploads up to 100 cancelled coupons and returns a status. The value is 0 when the table is
    ''' empty. When rows were accepted, it is the outcome of the last deletion: 1 for success, -1
    ''' for failure. It goes negative when nothing was accepted and a row was rejected or an
    ''' exception occurred. Rows beyond the first 100 are left for later calls.
    ''' </summary>
    Public Function sobeCuponsCancelados() As Integer
        Dim conta As Integer = 0
        Dim principal As principal = Application.OpenForms.Item("principal")
        Dim retorno As Integer
        Dim idRegistros As New List(Of Integer)
        Using conSQLServer As New SqlClient.SqlConnection(stringConSQL)
            ' TOP 100 limits each call to one batch. The order is not specified, so which 100 rows
            ' are read is up to SQL Server.
            Dim strSQL As String = "Select TOP 100 * FROM cupons_cancelados"

            Dim comando As SqlCommand = New SqlCommand(strSQL, conSQLServer)
            Using cmd As SqlCommand = comando
                Try
                    Dim numeroCupom As String
                    conSQLServer.Open()
                    Using Reader As SqlDataReader = cmd.ExecuteReader
                        While Reader.Read
                            numeroCupom = Reader.Item("numero_cupom").ToString
                            ' Leading zeros are removed before the number is sent, so "000123"
                            ' becomes "123". The result then goes through
                            ' configSistema.ExtractNumbers.
                            numeroCupom = numeroCupom.TrimStart("0")
                            numeroCupom = configSistema.ExtractNumbers(numeroCupom)


                            ' A non-numeric id_operador is sent as 0. A positive return from
                            ' cancelaCupomRetaguarda counts as acceptance.
                            retorno = cancelaCupomRetaguarda(numeroCupom, Reader.Item("data_cancelamento").ToString, Reader.Item("tipo_cupom").ToString, Reader.Item("numero_caixa").ToString, Reader.Item("ip").ToString, Reader.Item("mac_address").ToString, IIf(IsNumeric(Reader.Item("id_operador").ToString), Reader.Item("id_operador").ToString, 0))
                            If retorno > 0 Then
                                ' Only accepted rows are queued for deletion. A rejected row stays
                                ' in the table and is read again on the next call.
                                idRegistros.Add(Reader.Item("id_registro").ToString)
                            Else
                                ' A rejection marks the batch as failed, but reading continues
                                ' with the next row.
                                conta = -1
                            End If

                        End While
                    End Using
                Catch ex As Exception
                    ' An exception ends the whole batch. The status drops by one, so a batch that
                    ' already had a rejection (-1) returns -2, unless deletions below overwrite
                    ' it.
                    conta = conta - 1
                    CType(Application.OpenForms.Item("principal"), principal).logIntegracaoERP += "ERRO LOCAL AO SUBIR CUPONS CANCELADOS => " & vbCrLf & ex.ToString & vbCrLf & vbCrLf & vbCrLf
                Finally
                    conSQLServer.Close()
                    conSQLServer.Dispose()
                End Try
            End Using
        End Using
        ' Deletions run only after the reader's connection is closed, and each one uses its own
        ' connection through excluiRegistrosCanceladosSubidos. Each result overwrites conta, so
        ' only the last deletion decides the returned status.
        For Each idRegistro As Integer In idRegistros
            If excluiRegistrosCanceladosSubidos("cupons_cancelados", idRegistro) > 0 Then
                conta = 1
            Else
                conta = -1
            End If

        Next
        Return conta
    End Function
    ''' <summary>
    ''' Uploads up to 100 cancelled coupon items and follows the same read, send and delete cycle
    ''' and return convention as sobeCuponsCancelados. The difference is that the error text is held
    ''' in resultadoErro and written to the log once, after the deletions.
    ''' </summary>
    Public Function sobeCuponsItensCancelados() As Integer
        Dim conta As Integer = 0
        Dim idRegistros As New List(Of Integer)
        Dim retorno As Integer
        Dim resultadoErro As String = ""
        Dim principal As principal = Application.OpenForms.Item("principal")
        Using conSQLServer As New SqlClient.SqlConnection(stringConSQL)
            Dim strSQL As String = "Select TOP 100 * FROM cupons_itens_cancelados"

            Dim comando As SqlCommand = New SqlCommand(strSQL, conSQLServer)
            Using cmd As SqlCommand = comando
                Try
                    Dim numeroCupom As String
                    Dim numeroSequencia As Integer
                    Dim codigoProduto As Integer
                    Dim numeroCaixa As Integer
                    conSQLServer.Open()
                    Using Reader As SqlDataReader = cmd.ExecuteReader
                        While Reader.Read
                            ' The error text is cleared for each row, but only the Catch sets it.
                            ' Its value after the loop comes from the exception, if one occurred.
                            resultadoErro = ""
                            numeroCupom = Reader.Item("numero_cupom").ToString
                            numeroCupom = numeroCupom.TrimStart("0")
                            numeroCupom = configSistema.ExtractNumbers(numeroCupom)
                            ' These assignments convert text to Integer. A non-numeric sequence or
                            ' product code raises a conversion error, which ends the whole batch
                            ' in the Catch.
                            numeroSequencia = Reader.Item("sequencia").ToString
                            codigoProduto = Reader.Item("codigo_produto_retaguarda").ToString

                            ' When the row has no usable register number, the number configured
                            ' for this terminal is sent instead.
                            If Not IsNumeric(Reader.Item("numero_caixa").ToString) Then
                                numeroCaixa = principal.configPDV.NumeroCaixa
                            Else
                                numeroCaixa = Reader.Item("numero_caixa").ToString
                            End If

                            ' Each optional numeric column (operator, quantity, price, movement
                            ' operator) is sent as 0 when its text is not numeric.
                            retorno = cancelaItemRetaguarda(numeroCupom,
                                                                numeroSequencia,
                                                                codigoProduto,
                                                                Reader.Item("data_cancelamento").ToString,
                                                                Reader.Item("tipo_cupom").ToString,
                                                                numeroCaixa,
                                                                Reader.Item("ip").ToString,
                                                                Reader.Item("mac_address").ToString,
                                                                Reader.Item("nome_maquina").ToString,
                                                                IIf(IsNumeric(Reader.Item("id_operador").ToString), Reader.Item("id_operador").ToString, 0),
                                                                IIf(IsNumeric(Reader.Item("qtd").ToString), Reader.Item("qtd").ToString, 0),
                                                                IIf(IsNumeric(Reader.Item("preco").ToString), Reader.Item("preco").ToString, 0),
                                                                IIf(IsNumeric(Reader.Item("id_operador_movimento").ToString), Reader.Item("id_operador_movimento").ToString, 0)
                                                                )
                            If retorno > 0 Then
                                idRegistros.Add(Reader.Item("id_registro").ToString)
                            Else
                                conta = -1
                            End If

                        End While
                    End Using
                Catch ex As Exception
                    conta = conta - 1
                    resultadoErro = ex.ToString
                Finally
                    conSQLServer.Close()
                    conSQLServer.Dispose()
                End Try
            End Using
        End Using
        ' Deletion works as in sobeCuponsCancelados. The last deletion result replaces any earlier
        ' status, including the -1 from a rejected row.
        If idRegistros.Count > 0 Then
            For Each idRegistro As Integer In idRegistros
                If excluiRegistrosCanceladosSubidos("cupons_itens_cancelados", idRegistro) > 0 Then
                    conta = 1
                Else
                    conta = -1
                End If

            Next
        End If

        ' The exception text is logged here rather than in the Catch, after the connection has
        ' been released.
        If Not resultadoErro = "" Then
            CType(Application.OpenForms.Item("principal"), principal).logIntegracaoERP += "ERRO SUBIR ITENS CANCELADOS => " & vbCrLf & resultadoErro & vbCrLf & vbCrLf & vbCrLf
        End If
        Return conta
    End Function
    ''' <summary>
    ''' Deletes one uploaded row by id_registro from the named table. It returns the rows affected:
    ''' 0 when nothing matched and -1 on error. The table name is concatenated into the SQL because
    ''' a table name cannot be a parameter. Callers in this file pass only "cupons_cancelados" and
    ''' "cupons_itens_cancelados".
    ''' </summary>
    Private Function excluiRegistrosCanceladosSubidos(nomeTabela, idRegistro) As Integer
        Dim conta As Integer = 0
        Dim principal As principal = Application.OpenForms.Item("principal")
        Using conSQLServer As New SqlClient.SqlConnection(stringConSQL)
            Dim strSQL As String = "DELETE FROM " & nomeTabela & " WHERE id_registro = @idRegistro"

            Dim comando As SqlCommand = New SqlCommand(strSQL, conSQLServer)
            Using cmd As SqlCommand = comando

                cmd.Parameters.AddWithValue("@idRegistro", idRegistro)

                Try
                    conSQLServer.Open()
                    conta = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    conta = -1
                    CType(Application.OpenForms.Item("principal"), principal).logIntegracaoERP += "ERRO AO EXCLUIR CANCELAMENTO NO BANCO DE DADOS LOCAL na tabela " & nomeTabela & vbCrLf & ex.ToString & vbCrLf & vbCrLf
                Finally
                    conSQLServer.Close()
                    conSQLServer.Dispose()
                End Try
            End Using
        End Using

        Return conta
    End Function
    ''' <summary>
    ''' Uploads up to 100 released payment rows through the cupom SOAP client and deletes the
    ''' accepted ones locally. It returns a number: 1 when the last deletion succeeded, -1 or lower
    ''' on failure, or the last web service result when nothing was queued for deletion.
    ''' </summary>
    Public Function sobePagamentoCupons() As Integer
        ' conta is a String so that whatever the web service returns can be tested with IsNumeric
        ' and written to the log as is. The final check below forces a non-numeric value to -1.
        Dim conta As String = 0
        Dim idPagamento As Integer
        Dim idsRegistro As New List(Of Integer)
        Dim wsIntegracao As ServiceReferenceCupom.cupomSoapClient = Nothing
        Dim principal As principal = Application.OpenForms.Item("principal")
        Using conSQLServer As New SqlClient.SqlConnection(stringConSQL)
            ' Only rows with liberado_integracao = 1 are eligible. The flag is whatever value
            ' atualizaFormaPagamentoCupomFiscal was given when the row was inserted.
            Dim strSQL As String = "Select TOP 100 * FROM cupom_formas_pagamento WHERE liberado_integracao =1 "

            Using comando As New SqlCommand(strSQL, conSQLServer)

                Try

                    conSQLServer.Open()

                    Using reader = comando.ExecuteReader
                        ' The settings and one client, pointed at the configured endpoint, are
                        ' set up once per batch.
                        Dim configPdv As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV
                        wsIntegracao = New ServiceReferenceCupom.cupomSoapClient
                        wsIntegracao.Endpoint.Address =
                        New System.ServiceModel.EndpointAddress(configPdv.EndPointCupom)
                        While reader.Read
                            ' idPagamento is kept outside the loop so the Catch can log which
                            ' payment was being processed when the exception occurred.
                            idPagamento = reader.Item("id_pagamento").ToString
                            Dim idCupomLocal As Integer
                            If IsNumeric(reader.Item("id_cupom").ToString) Then
                                idCupomLocal = Convert.ToInt32(reader.Item("id_cupom").ToString)
                            Else
                                idCupomLocal = 0
                            End If
                            ' The row is sent only when the terminal has an organisation and a
                            ' branch, and the row has ECF and register numbers above zero, a
                            ' positive local coupon id and a coupon type. Otherwise the row is
                            ' logged, the status becomes -1, and reading moves on to the next row.
                            If configPdv.IdOrganizacao > 0 And configPdv.IdFilial > 0 And reader.Item("numero_ecf").ToString > 0 And reader.Item("numero_caixa").ToString > 0 And idCupomLocal > 0 And reader.Item("tipo_cupom").ToString <> "" Then
                                ' A payment id already accepted in this batch is not sent a second
                                ' time. The check below then works on the status left from the
                                ' earlier send.
                                If idsRegistro.FindAll(Function(idLista) idLista = reader.Item("id_pagamento").ToString).Count = 0 Then
                                    ' Decimal values have their dots replaced by commas before
                                    ' sending, so "12.50" is sent as "12,50". Non-numeric totals,
                                    ' change, taxes, sequence, budget id and points fields are
                                    ' sent as 0. The stored id_sha_pagamento travels with the
                                    ' payment.
                                    conta = wsIntegracao.atualizaFormaPagamentoCupom(configPdv.IdFilial, idCupomLocal, reader.Item("forma_pagamento").ToString, reader.Item("valor_pago").ToString.Replace(".", ","), reader.Item("id_cliente").ToString, reader.Item("codigo_operador").ToString, IIf(IsNumeric(reader.Item("total_cupom").ToString), reader.Item("total_cupom").ToString.Replace(".", ","), 0), reader.Item("numero_ecf").ToString, reader.Item("numero_caixa").ToString, reader.Item("codigo_bandeira"), reader.Item("numero_autorizacao"), configPdv.IdOrganizacao, configPdv.UserWS, configPdv.PassWS, reader.Item("tipo_cupom").ToString, reader.Item("codigo_vendedor").ToString, reader.Item("desconto_pagamento").ToString.Replace(".", ","), reader.Item("numero_parcelamento").ToString, reader.Item("data").ToString, IIf(IsNumeric(reader.Item("troco").ToString), reader.Item("troco").ToString.Replace(".", ","), 0), IIf(IsNumeric(reader.Item("total_imposto_federal").ToString), reader.Item("total_imposto_federal").ToString.Replace(".", ","), 0), IIf(IsNumeric(reader.Item("total_imposto_estadual").ToString), reader.Item("total_imposto_estadual").ToString.Replace(".", ","), 0), IIf(IsNumeric(reader.Item("id_sequencia").ToString), reader.Item("id_sequencia").ToString, 0), reader.Item("nome_maquina").ToString, reader.Item("ip").ToString, reader.Item("mac_address").ToString, reader.Item("dados_cliente_entrega").ToString, reader.Item("dados_cliente_entrega_id_cliente").ToString, reader.Item("orcamento_local").ToString, IIf(IsNumeric(reader.Item("orcamento_local_id").ToString), reader.Item("orcamento_local_id").ToString, 0), IIf(IsNumeric(reader.Item("id_cliente_pontuacao").ToString), reader.Item("id_cliente_pontuacao").ToString, 0), reader.Item("doc_cliente_pontuacao").ToString, IIf(IsNumeric(reader.Item("utilizado_pontuacao_cliente").ToString), reader.Item("utilizado_pontuacao_cliente").ToString, 0), "FCX", reader.Item("id_sha_pagamento").ToString)
                                End If
                                ' A positive numeric reply queues the row for deletion. A zero or
                                ' negative reply is logged and stops the batch. A non-numeric
                                ' reply is logged, but reading continues.
                                If IsNumeric(conta) Then
                                    If conta > 0 Then
                                        idsRegistro.Add(Convert.ToInt32(reader.Item("id_pagamento").ToString))
                                    Else
                                        CType(Application.OpenForms.Item("principal"), principal).logIntegracaoERP += "ERRO SUBIR PAGAMENTO, ID PAGAMENTO LOCAL => " & idPagamento & vbCrLf & conta.ToString & vbCrLf & vbCrLf
                                        Exit While
                                    End If
                                Else
                                    CType(Application.OpenForms.Item("principal"), principal).logIntegracaoERP += "ERRO SUBIR PAGAMENTO, ID PAGAMENTO LOCAL => " & idPagamento & vbCrLf & conta.ToString & vbCrLf & vbCrLf
                                End If
                            Else
                                CType(Application.OpenForms.Item("principal"), principal).logIntegracaoERP += "ERRO SUBIR PAGAMENTO CUPOM => " & idCupomLocal.ToString & vbCrLf & vbCrLf
                                conta = -1
                            End If
                        End While
                    End Using

                Catch ex As Exception
                    ' On an exception a numeric status is lowered by one, and a non-numeric reply
                    ' becomes -1, so the result stays numeric.
                    If IsNumeric(conta) Then
                        conta = conta - 1
                    Else
                        conta = -1
                    End If
                    CType(Application.OpenForms.Item("principal"), principal).logIntegracaoERP += "ERRO SUBIR PAGAMENTO CUPOM => " & idPagamento & vbCrLf & vbCrLf & ex.ToString & vbCrLf & vbCrLf & vbCrLf
                Finally
                    ' The client is closed even after an error. wsIntegracao is still Nothing if
                    ' the failure happened before it was created.
                    fechaCliente(wsIntegracao)
                    conSQLServer.Close()
                    conSQLServer.Dispose()
                End Try

            End Using

        End Using
        ' Unlike the other upload methods, this loop stops at the first failed deletion. The
        ' remaining accepted rows stay in the table.
        If idsRegistro.Count > 0 Then
            For Each idRegistro As Integer In idsRegistro
                If excluiPagamentoCupomBancoLocal(idRegistro) > 0 Then
                    conta = 1
                Else
                    conta = -1
                    Exit For
                End If
            Next
        End If
        If Not IsNumeric(conta) Then
            conta = -1
        End If
        Return conta
    End Function
    ''' <summary>
    ''' Public entry point for recording one payment of a coupon. It passes everything to the
    ''' private version, which takes the arguments in a different order. idOperador becomes
    ''' codigoOperador and idPdv becomes numeroECF.
    ''' </summary>
    Public Function atualizaFormaPagamentoCupomFiscal(idCupom As String, formaPagamento As String,
                                      valor As Decimal, idCliente As Integer,
                                      idOperador As Integer, totalCupom As Decimal,
                                                      idPdv As Integer, numeroCaixa As String, codigoBandeira As Integer,
                                                      numeroAutorizacao As String, tipoCupom As String,
                                                      numeroParcelas As Integer, carne As carneCrediarioFidelidade,
                                      codigoVendedor As Integer, desconto As Decimal, troco As Decimal, totalImpostoFederal As Decimal, totalImpostoEstadual As Decimal, sequencia As String, satFiscal As Integer, liberadoIntegracao As Integer, controleNumeroAtualizacaoSatFiscal As Integer, dadosClienteEntrega As String, dadosClienteEntregaIdCliente As Integer, orcamentoLocal As String, idOrcamentoLocal As Integer, ip As String, macAddress As String, nomeMaquinaRegistro As String, idClienteCadastro As Integer, docClienteCadastro As String, utilizadoPontuacaoCliente As Integer) As Integer
        Return atualizaFormaPagamentoCupomFiscalPrivate(idCupom, formaPagamento, valor, idCliente, codigoBandeira,
                                                        numeroAutorizacao, idOperador, idPdv, numeroCaixa, totalCupom,
                                                        tipoCupom, numeroParcelas, carne,
                                                        codigoVendedor, desconto, troco, totalImpostoFederal, totalImpostoEstadual, sequencia, satFiscal, liberadoIntegracao, controleNumeroAtualizacaoSatFiscal, dadosClienteEntrega, dadosClienteEntregaIdCliente, orcamentoLocal, idOrcamentoLocal, ip, macAddress, nomeMaquinaRegistro, idClienteCadastro, docClienteCadastro, utilizadoPontuacaoCliente)
    End Function

    ''' <summary>
    ''' Inserts one row into cupom_formas_pagamento, with its date set by GETDATE(). For FIDELIDADE
    ''' payments it also stores the instalments of the carne. It returns the rows inserted, -1 on
    ''' error, or the result of gravaParcelasBDLocal when instalments are written.
    ''' </summary>
    Private Function atualizaFormaPagamentoCupomFiscalPrivate(idCupom As String, formaPagamento As String, valor As Decimal, idCliente As Integer, codigoBandeira As Integer, numeroAutorizacao As String, codigoOperador As Integer, numeroECF As Integer, numeroCaixa As String, totalCupom As Decimal, tipoCupom As String, numeroParcelas As Integer, carne As carneCrediarioFidelidade, codigoVendedor As Integer, desconto As Decimal, troco As Decimal, totalImpostoFederal As Decimal, totalImpostoEstadual As Decimal, sequencia As String, satFiscal As Integer, liberadoIntegracao As Integer, controleNumeroAtualizacaoSatFiscal As Integer, dadosClienteEntrega As String, dadosClienteEntregaIdCliente As Integer, orcamentoLocal As String, idOrcamentoLocal As Integer, ip As String, macAddress As String, nomeMaquinaRegistro As String, idClienteCadastro As Integer, docClienteCadastro As String, utilizadoPontuacaoCliente As Integer) As Integer
        Dim conta As Integer
        Dim principal As principal = Application.OpenForms.Item("principal")
        Using conSQLServer As New SqlClient.SqlConnection(stringConSQL)
            ' The column list and the VALUES list below are matched by position. A column added to
            ' one must be added at the same place in the other.
            Dim strSQL As String = "INSERT INTO cupom_formas_pagamento(id_cupom, forma_pagamento, valor_pago, data, id_cliente, codigo_bandeira, numero_autorizacao, codigo_operador, numero_ecf, numero_caixa, total_cupom, tipo_cupom, numero_parcelamento, codigo_vendedor, desconto_pagamento, troco, total_imposto_federal, total_imposto_estadual, id_sequencia, sat_fiscal, liberado_integracao, controle_atualizacao_numero_cupom, dados_cliente_entrega, dados_cliente_entrega_id_cliente, orcamento_local, orcamento_local_id, ip, mac_address, nome_maquina, id_cliente_pontuacao, doc_cliente_pontuacao, utilizado_pontuacao_cliente, id_sha_pagamento) values "
            strSQL &= "(@idCupom, @formaPagamento, @valor,GETDATE(), @idCliente, @codigoCartao, @numeroAutorizacao, @codigoOperador, @numeroECF, @numeroCaixa, @totalCupom, @tipoCupom, @numeroParcelamento, @codigoVendedor, @desconto, @troco,@totalImpostoFederal,@totalImpostoEstadual, @sequencia, @satFiscal, @liberadoIntegracao, @controleNumeroAtualizacaoSatFiscal, @dadosClienteEntrega, @dadosClienteEntregaIdCliente, @orcamentoLocal, @idOrcamentoLocal, @ip, @macAddress, @nomeMaquinaRegistro, @idClienteCadastro, @docClienteCadastro, @utilizadoPontuacaoCliente, @shaPagamento)"

            Dim comando As SqlCommand = New SqlCommand(strSQL, conSQLServer)
            Using cmd As SqlCommand = comando
                cmd.Parameters.AddWithValue("@totalImpostoEstadual", totalImpostoEstadual)
                cmd.Parameters.AddWithValue("@troco", troco)
                cmd.Parameters.AddWithValue("@totalImpostoFederal", totalImpostoFederal)
                cmd.Parameters.AddWithValue("@desconto", desconto)
                cmd.Parameters.AddWithValue("@valor", valor)
                cmd.Parameters.AddWithValue("@totalCupom", totalCupom)
                cmd.Parameters.AddWithValue("@idCupom", idCupom)
                cmd.Parameters.AddWithValue("@formaPagamento", formaPagamento)
                cmd.Parameters.AddWithValue("@idCliente", idCliente)
                cmd.Parameters.AddWithValue("@codigoCartao", codigoBandeira)
                cmd.Parameters.AddWithValue("@numeroAutorizacao", numeroAutorizacao)
                cmd.Parameters.AddWithValue("@codigoOperador", codigoOperador)
                cmd.Parameters.AddWithValue("@numeroECF", numeroECF)
                cmd.Parameters.AddWithValue("@numeroCaixa", numeroCaixa)
                cmd.Parameters.AddWithValue("@tipoCupom", tipoCupom)
                cmd.Parameters.AddWithValue("@numeroParcelamento", numeroParcelas)
                cmd.Parameters.AddWithValue("@codigoVendedor", codigoVendedor)
                cmd.Parameters.AddWithValue("@sequencia", sequencia)
                cmd.Parameters.AddWithValue("@satFiscal", satFiscal)
                cmd.Parameters.AddWithValue("@liberadoIntegracao", liberadoIntegracao)
                cmd.Parameters.AddWithValue("@controleNumeroAtualizacaoSatFiscal", controleNumeroAtualizacaoSatFiscal)
                cmd.Parameters.AddWithValue("@dadosClienteEntrega", dadosClienteEntrega)
                cmd.Parameters.AddWithValue("@dadosClienteEntregaIdCliente", dadosClienteEntregaIdCliente)
                cmd.Parameters.AddWithValue("@orcamentoLocal", orcamentoLocal)
                cmd.Parameters.AddWithValue("@idOrcamentoLocal", idOrcamentoLocal)
                cmd.Parameters.AddWithValue("@ip", ip)
                cmd.Parameters.AddWithValue("@macAddress", macAddress)
                cmd.Parameters.AddWithValue("@nomeMaquinaRegistro", nomeMaquinaRegistro)
                cmd.Parameters.AddWithValue("@idClienteCadastro", idClienteCadastro)
                cmd.Parameters.AddWithValue("@docClienteCadastro", docClienteCadastro)
                cmd.Parameters.AddWithValue("@utilizadoPontuacaoCliente", utilizadoPontuacaoCliente)
                ' The payment id comes from the terminal's organisation and branch, the client,
                ' the MAC address, the coupon id and the coupon type. It is stored as
                ' id_sha_pagamento, sent later by sobePagamentoCupoms, and passed with the
                ' instalments so they can be linked to this payment.
                Dim idHashPagamento As String = New configSistema().GerarIdHashSHA256Pagamento(principal.configPDV.IdOrganizacao, principal.configPDV.IdFilial, idCliente, macAddress, idCupom, tipoCupom)
                cmd.Parameters.AddWithValue("@shaPagamento", idHashPagamento)
                Try
                    conSQLServer.Open()
                    conta = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' Insert failures go to the local log file, not to logIntegracaoERP.
                    conta = -1
                    configuracoesPDV.gravaLogLocal("AO REGISTRAR O PAGAMENTO LOCAL" & vbCrLf & ex.ToString)
                Finally
                    conSQLServer.Close()
                    conSQLServer.Dispose()
                End Try
                ' Because of Option Compare Text this also matches "fidelidade". Instalments are
                ' written only when the payment insert succeeded and the carne has detailed
                ' instalments. Their result then replaces the insert count as the return value.
                If formaPagamento = "FIDELIDADE" Then
                    If carne.ParcelasDetalhadas IsNot Nothing And conta > 0 Then
                        conta = New BancoDeDados().gravaParcelasBDLocal(idCupom, carne.ParcelasDetalhadas, liberadoIntegracao, controleNumeroAtualizacaoSatFiscal, numeroCaixa, numeroECF, principal.configPDV.GetIPv4Address(), principal.configPDV.GetMacAddress(), Environment.MachineName, idHashPagamento)
                    End If
                End If


            End Using
        End Using

        Return conta
    End Function
    ''' <summary>
    ''' Reserves the next coupon number and returns it, or -1 on any failure. A lock file in the
    ''' application folder keeps concurrent callers from taking the same number.
    ''' </summary>
    Public Function obtemUltimoCupom() As String
        Dim arquivoBloqueio As String = AppDomain.CurrentDomain.BaseDirectory & "bloqueiaObtencaoProximoNumeroCupom.lock"
        Dim bloqueioObtido As Boolean = False
        While Not bloqueioObtido
            Try
                ' FileMode.CreateNew fails when the lock file already exists, so creating it works
                ' as taking the lock.
                File.Open(arquivoBloqueio, FileMode.CreateNew).Dispose()
                bloqueioObtido = True
            Catch exBloqueio As IOException When File.Exists(arquivoBloqueio)
                Sleep(100)
            Catch exBloqueio As Exception
                Exit While
            End Try
        End While

        Dim ultimoCupomTicket As Integer
        Try

            File.Create(arquivoBloqueio).Dispose()
            Dim configPDV As configuracoesPDV = New configuracoesPDV
            Dim terminal As configuracoesPDV = configPDV.listaConfiguracoesPDV()
            ' The next number is the stored last number plus one. If the stored value is 41 and
            ' coupons 42 and 43 already exist, the loop below settles on 44.
            ultimoCupomTicket = Convert.ToInt32(terminal.UltimoCupomTicket) + 1

            'verifica se ja existe algum cupom gerado para este numero
            While verificaCuponJaGerado(Convert.ToInt32(ultimoCupomTicket)) > 0
                ultimoCupomTicket += 1
            End While
            ' If the already-generated check reported an error through its flag, no number is
            ' handed out.
            If Not retornouErroVerificaCuponJaGerado Then
                ' The number is recorded in the day's history first, then saved as the terminal's
                ' last number through atualizaXml. A failure at either step returns -1, so the
                ' caller never receives a number that was not stored.
                If gravaHistoricoDiaCupom(ultimoCupomTicket) > 0 Then
                    terminal.UltimoCupomTicket = ultimoCupomTicket
                    If ultimoCupomTicket > 0 Then
                        Dim result As Integer = configPDV.atualizaXml(terminal)
                        If result < 0 Then 'erro
                            ultimoCupomTicket = -1
                        End If
                    End If
                Else
                    ultimoCupomTicket = -1
                End If
            Else
                ultimoCupomTicket = -1
            End If
        Catch e As Exception
            ultimoCupomTicket = -1
            ' Any exception while reading the settings or storing the number returns -1 and is
            ' written to the local log.
            configuracoesPDV.gravaLogLocal("ERRO AO GERAR NUMERO DE CUPOM" & vbCrLf & e.ToString())
        Finally
            ' The lock file is deleted even after an error, so waiting callers can go on.
            File.Delete(arquivoBloqueio)
        End Try
        Return ultimoCupomTicket
    End Function
End Class
