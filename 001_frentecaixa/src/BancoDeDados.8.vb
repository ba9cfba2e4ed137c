' Local SQL Server data access for the point-of-sale, covering installment rows, payment rows,
' sangria rows and sellers. Each public method hands off to a private twin that opens its own
' connection, builds SQL with named parameters, and turns any failure into an empty list or -1.
' Nothing is kept between calls except the connection string inherited from acessaBancos.
' integraSangria ties the sangria methods together: it sends local rows to a SOAP service and then
' deletes, through deletaSangria, only the rows the service accepted. Option Compare Text makes
' the file's string comparisons, such as tipo <> "", case-insensitive.
Option Compare Text

Imports System.Data.SqlClient

Partial Public Class BancoDeDados : Inherits acessaBancos


#Region "METODOS VININCULADO CARNE FIDELIDADE"
    ''' <summary>
    ''' Reads at most 100 rows with liberado_integracao = 1, lowest id_registro_parcela first, so
    ''' each call returns the oldest pending batch. Every column is read with ToString, so a NULL
    ''' column arrives as an empty string and no value is type-checked here. Each row is added
    ''' through the parcelasCarneFidelidade constructor that takes an instance.
    ''' </summary>
    Private Function listaParcelasFidelidadePrivate() As List(Of parcelasCarneFidelidade)
        Dim retorno As New List(Of parcelasCarneFidelidade)
        Using Con As New SqlConnection(Me.stringConSQL)
            Dim SQL As String
            SQL = "SELECT TOP 100 * FROM carnes_parcelas WHERE 1=1 "
            SQL = SQL & "And liberado_integracao =1 ORDER BY id_registro_parcela ASC"
            Dim Cmd As New SqlCommand(SQL, Con)
            Using Cmd

                Try
                    Con.Open()
                    Using Dr = Cmd.ExecuteReader()
                        While Dr.Read()
                            Dim Parcela As New parcelasCarneFidelidade
                            Parcela.IdParcelaLocal = Dr.Item("id_registro_parcela").ToString()
                            Parcela.IdCupom = Dr.Item("id_cupom").ToString
                            Parcela.TipoCupom = Dr("tipo_cupom").ToString
                            Parcela.Vencimento = Dr("data_vencimento").ToString
                            Parcela.ValorParcela = Dr("valor_parcela").ToString
                            Parcela.NumeroParcela = Dr("numero_parcela").ToString
                            Parcela.IdCupom = Dr("id_cupom").ToString
                            Parcela.ChequeNumero = Dr("cheque_numero").ToString
                            Parcela.ChequeNomeEmitente = Dr("cheque_emitente").ToString
                            Parcela.ChequeNumeroBanco = Dr("cheque_numero_banco").ToString
                            Parcela.NumeroCaixa = Dr("numero_caixa").ToString
                            Parcela.IP = Dr("ip").ToString
                            Parcela.MacAddress = Dr("mac_address").ToString
                            Parcela.NomeMaquinaRegistro = Dr("nome_maquina").ToString
                            Parcela.IdShaParcela = Dr("id_sha_parcela").ToString
                            Parcela.IdShaPagamento = Dr("id_sha_pagamento").ToString
                            retorno.Add(New parcelasCarneFidelidade(Parcela))
                        End While
                    End Using
                Catch ex As Exception
                    ' Rows read before the failure are discarded, so the caller gets the same
                    ' empty list it would get from an empty table; the logged exception is the
                    ' only sign of the error.
                    retorno.Clear()
                    Call configuracoesPDV.gravaLogLocal("AO CARREGAR AS PARCELAS DO CARNE FIDELIDADE" & vbCrLf & ex.ToString)
                Finally
                    Con.Close()
                    Con.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function

    ''' <summary>
    ''' Declared without an As clause, so the Integer result comes back as Object: 1 when the row
    ''' existed, 0 when the id matched nothing, -1 on any error.
    ''' </summary>
    Public Function deletaParcelaFidelidadeLocal(idParcelaLocal As Integer)
        Return deletaParcelaFidelidadeLocalPrivate(idParcelaLocal)
    End Function

    Private Function deletaParcelaFidelidadeLocalPrivate(idParcelaLocal As Integer)
        Dim Retorno As Integer
        Using Con As New SqlConnection(Me.stringConSQL)
            Dim SQL As String
            SQL = "DELETE FROM carnes_parcelas WHERE id_registro_parcela =@idP"
            Dim Cmd As New SqlCommand(SQL, Con)
            Using Cmd
                Cmd.Parameters.AddWithValue("@idP", idParcelaLocal)
                Try
                    Con.Open()
                    Retorno = Cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' Unlike the list methods, this failure is not written to the local log.
                    Retorno = -1
                Finally
                    Con.Close()
                    Con.Dispose()
                End Try
            End Using
        End Using
        Return Retorno
    End Function

#End Region

    Public Function listaPagamentosCupom(numero As Long, tipo As String, numeroControleSat As Integer, caixa As Integer) As List(Of formasPagamentoCupom)
        Return listaPagamentosCupomPrivate(numero, tipo, numeroControleSat, caixa)
    End Function

    Private Function listaPagamentosCupomPrivate(numero As Long, tipo As String, numeroControleSat As Integer, caixa As Integer) As List(Of formasPagamentoCupom)
        Dim retorno As New List(Of formasPagamentoCupom)
        Using Con As New SqlConnection(Me.stringConSQL)
            Dim SQL As String = ""
            ' The fixed 1=1 lets every optional clause below start with AND whether or not an
            ' earlier one was added.
            SQL = "SELECT * FROM cupom_formas_pagamento WHERE 1=1 "

            If numero > 0 Then
                SQL = SQL & "And id_cupom =@numero "
            End If
            If tipo <> "" Then
                SQL = SQL & "AND tipo_cupom =@tipo "
            End If
            If numeroControleSat > 0 Then
                SQL = SQL & "AND controle_atualizacao_numero_cupom =@numeroControleSat "
            End If
            If caixa > 0 Then
                SQL = SQL & "AND numero_caixa =@caixa "
            End If

            Dim Cmd As New SqlCommand(SQL, Con)
            Using Cmd
                ' These conditions must match the ones that built the SQL text, or the server
                ' rejects the query for an undeclared @ variable. The numbers are passed as
                ' strings through CStr, and the comparison with the column is left to SQL Server.
                If numero > 0 Then
                    Cmd.Parameters.AddWithValue("@numero", CStr(numero))
                End If
                If tipo <> "" Then
                    Cmd.Parameters.AddWithValue("@tipo", tipo)
                End If
                If numeroControleSat > 0 Then
                    Cmd.Parameters.AddWithValue("@numeroControleSat", CStr(numeroControleSat))
                End If
                If caixa > 0 Then
                    Cmd.Parameters.AddWithValue("@caixa", CStr(caixa))
                End If

                Try
                    Con.Open()
                    Using Dr = Cmd.ExecuteReader()
                        While Dr.Read()
                            Dim FormaPag As New formasPagamentoCupom
                            FormaPag.IdCupom = Dr.Item("id_cupom").ToString
                            FormaPag.IdCliente = Dr("id_cliente").ToString
                            FormaPag.IdOperador = Dr("codigo_operador").ToString
                            FormaPag.CodigoBandeiraCartao = Dr("codigo_bandeira").ToString
                            FormaPag.CodigoVendedor = Dr("codigo_vendedor").ToString
                            FormaPag.DataPagamento = Dr("data").ToString
                            FormaPag.Desconto = Dr("desconto_pagamento").ToString
                            FormaPag.NumeroECF = Dr("numero_ecf").ToString
                            FormaPag.NumeroCaixa = Dr("numero_caixa").ToString
                            FormaPag.NomeFormaPagamento = Dr("forma_pagamento").ToString
                            FormaPag.NumeroAutorizacaoCartaoCredito = Dr("numero_autorizacao").ToString
                            FormaPag.CodigoBandeiraCartao = Dr("codigo_bandeira").ToString
                            FormaPag.SequenciaPagamento = Dr("id_sequencia").ToString()
                            FormaPag.TipoCupom = Dr("tipo_cupom").ToString()
                            FormaPag.QtdParcelamento = Dr("numero_parcelamento").ToString
                            FormaPag.SatFiscal = Dr("sat_fiscal").ToString
                            ' IIf evaluates both branches first and then picks one; text that is
                            ' not numeric, including the empty string from a NULL, becomes 0.
                            FormaPag.SatFiscalAtualizacaoNumeroCupom = IIf(IsNumeric(Dr("controle_atualizacao_numero_cupom").ToString), Dr("controle_atualizacao_numero_cupom").ToString, 0)
                            FormaPag.TotalImpostoEstadual = Dr("total_imposto_estadual").ToString
                            FormaPag.TotalImpostoFederal = Dr("total_imposto_federal").ToString
                            FormaPag.TotalCupom = Dr("total_cupom").ToString
                            FormaPag.Troco = Dr("troco").ToString
                            FormaPag.ValorPago = Dr("valor_pago").ToString

                            retorno.Add(FormaPag)

                        End While
                    End Using
                Catch ex As Exception
                    ' Clearing here means a failed read returns an empty list, not a partial one.
                    retorno.Clear()
                    Call configuracoesPDV.gravaLogLocal("AO CARREGAR AS FORMAS DE PAGAMENTO" & vbCrLf & ex.ToString)
                Finally
                    Con.Close()
                    Con.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function

    ''' <summary>
    ''' Returns the ExecuteNonQuery count, 1 for a normal insert, or -1 after the error is logged.
    ''' data_sangria comes from the database clock via GETDATE(), not from the client, and
    ''' id_sangria is not supplied by this insert.
    ''' </summary>
    Public Function insereSangria(sang As sangria, caixa As Integer, pdv As Integer, ip As String, macAddress As String, nomeMaquinaRegistro As String) As Integer
        Return insereSangriaPrivate(sang, caixa, pdv, ip, macAddress, nomeMaquinaRegistro)
    End Function

    Private Function insereSangriaPrivate(sang As sangria, caixa As Integer, pdv As Integer, ip As String, macAddress As String, nomeMaquinaRegistro As String) As Integer
        Dim retorno As Integer

        Using Con As New SqlConnection(Me.stringConSQL)
            Dim SQL As String
            SQL = "INSERT INTO sangrias(id_abertura_fechamento, valor_sangria, data_sangria, obs, id_operador, numero_caixa, numero_pdv, ip, mac_address, nome_maquina) values("
            SQL = SQL & "@IdAberturaFechamento, @ValorSangria, GETDATE(), @OBS, @IdOperador, @caixa, @pdv, @ip, @macAddress, @nomeMaquinaRegistro)"
            Dim Cmd As New SqlCommand(SQL, Con)
            Using Cmd
                Cmd.Parameters.AddWithValue("@IdAberturaFechamento", sang.IdAberturaFechamento)
                Cmd.Parameters.AddWithValue("@ValorSangria", sang.ValorSangria)
                Cmd.Parameters.AddWithValue("@OBS", sang.OBS)
                Cmd.Parameters.AddWithValue("@IdOperador", sang.IdOperador)
                Cmd.Parameters.AddWithValue("@caixa", caixa)
                Cmd.Parameters.AddWithValue("@pdv", pdv)
                Cmd.Parameters.AddWithValue("@ip", ip)
                Cmd.Parameters.AddWithValue("@macAddress", macAddress)
                Cmd.Parameters.AddWithValue("@nomeMaquinaRegistro", nomeMaquinaRegistro)
                Try
                    Con.Open()
                    retorno = Cmd.ExecuteNonQuery
                Catch ex As Exception
                    Call configuracoesPDV.gravaLogLocal("ERRO AO GRAVAR SANGRIA BANCO LOCAL " & vbCrLf & ex.ToString)
                    retorno = -1
                Finally
                    Con.Close()
                    Con.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function

    ''' <summary>
    ''' Sends up to 100 local sangria rows to the SOAP service one at a time and records each
    ''' accepted id. The accepted rows are deleted only after the reader and connection are closed.
    ''' The return value is the service result for the last row sent, 0 when there were no rows, or
    ''' -1 if an exception stopped the loop. Rows the service rejected stay in the table, and
    ''' because the SELECT has no ORDER BY, a later call may pick them up in any order.
    ''' </summary>
    Public Function integraSangria()
        Dim retorno As Integer
        Dim listaDeletar As New List(Of Integer)
        ' Expects an open form named "principal". It is used only to supply fallback PDV and caixa
        ' numbers and to collect the error text in logIntegracaoERP.
        Dim ObjPrincipal As principal = DirectCast(Application.OpenForms("principal"), principal)
        Using Con As New SqlConnection(Me.stringConSQL)
            Dim SQL As String
            SQL = "SELECT TOP 100 * FROM sangrias WHERE 1=1 "
            Dim Cmd As New SqlCommand(SQL, Con)
            Using Cmd
                Dim SOAP As ServiceReferenceOperadores.operadoresSoapClient = Nothing
                Try
                    Con.Open()
                    Using Dr = Cmd.ExecuteReader()
                        ' Configuration is loaded once per call, and its IdFilial and
                        ' IdOrganizacao are sent with every row.
                        Dim config = New configuracoesPDV().listaConfiguracoesPDV
                        SOAP = New ServiceReferenceOperadores.operadoresSoapClient
                        While Dr.Read()

                            Dim pdv As Integer = 0
                            ' An empty or non-numeric numero_pdv, such as a NULL read as "", falls
                            ' back to the ECF number in the form's current configuration.
                            ' numero_caixa below follows the same rule.
                            If Not IsNumeric(Dr.Item("numero_pdv").ToString()) Then
                                pdv = ObjPrincipal.configPDV.NumeroECF
                            Else
                                pdv = Dr.Item("numero_pdv").ToString()
                            End If
                            Dim caixaTemp As Integer = 0
                            If Not IsNumeric(Dr.Item("numero_caixa").ToString()) Then
                                caixaTemp = ObjPrincipal.configPDV.NumeroCaixa
                            Else
                                caixaTemp = Dr.Item("numero_caixa").ToString()
                            End If


                            ' The amount's text has "." replaced by ",", so "150.50" is sent as
                            ' "150,50". Text that already uses a comma passes through unchanged.
                            retorno = SOAP.insereSangria(Dr.Item("id_sangria").ToString(), Dr.Item("id_abertura_fechamento").ToString(),
                                                         Dr.Item("id_operador").ToString(), Dr.Item("valor_sangria").ToString().Replace(".", ","),
                                                         Dr.Item("obs").ToString(), Dr.Item("data_sangria").ToString(), config.IdFilial, config.IdOrganizacao,
                                                         pdv, caixaTemp, Dr.Item("nome_maquina").ToString(), Dr.Item("ip").ToString(), Dr.Item("mac_address").ToString())


                            ' Any result of 0 or below counts as a rejection; the row is left in
                            ' place and only the error text is recorded.
                            If Not retorno > 0 Then
                                'GRAVA ERRO PARA INTEGRAÇÃO
                                DirectCast(Application.OpenForms("principal"), principal).logIntegracaoERP += "ERRO AO INTEGRAR SANGRIA => " & vbCrLf &
                            "SAGRIA ID LOCAL " & Dr.Item("id_sangria").ToString & vbCrLf & vbCrLf & vbCrLf

                            Else

                                ' The id is read as text and converted implicitly to Integer to
                                ' fit listaDeletar.
                                listaDeletar.Add(Dr.Item("id_sangria").ToString)


                            End If
                        End While
                        ' Closing only happens on the normal path; if the loop throws, the Finally
                        ' block aborts the client.
                        SOAP.Close()
                    End Using
                Catch ex As Exception
                    retorno = -1
                Finally
                    ' Abort is used on any client not already closed, so a faulted channel is
                    ' released without another network call.
                    If SOAP IsNot Nothing AndAlso SOAP.State <> System.ServiceModel.CommunicationState.Closed Then SOAP.Abort()
                    Con.Close()
                    Con.Dispose()
                End Try
            End Using
        End Using

        ' Runs after the first connection is gone, and deletaSangria opens its own connection for
        ' each id. A row whose delete fails is only logged; it stays local and a later call can
        ' send it again.
        If listaDeletar.Count > 0 Then
            For Each idLocalSangria In listaDeletar
                If Not deletaSangria(idLocalSangria) > 0 Then
                    DirectCast(Application.OpenForms("principal"), principal).logIntegracaoERP += "ERRO AO EXCLUIR SANGRIA LOCAL => " & vbCrLf &
                                                     "SAGRIA ID LOCAL " & idLocalSangria.ToString & vbCrLf & vbCrLf & vbCrLf
                End If
            Next
        End If
        Return retorno
    End Function

    ''' <summary>
    ''' Returns 1 when the row was removed, 0 when the id was not found, and -1 on error without
    ''' logging it.
    ''' </summary>
    Private Function deletaSangria(IdSangriaLocal As Integer) As Integer
        Dim retorno As Integer

        Using Con As New SqlConnection(Me.stringConSQL)
            Dim SQL As String
            SQL = "DELETE FROM sangrias WHERE id_sangria =@id"

            Dim Cmd As New SqlCommand(SQL, Con)
            Using Cmd
                Cmd.Parameters.AddWithValue("@id", IdSangriaLocal)

                Try
                    Con.Open()
                    retorno = Cmd.ExecuteNonQuery


                Catch ex As Exception
                    retorno = -1
                Finally
                    Con.Close()
                    Con.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function

    ''' <summary>
    ''' Holds a bank id and name; the second constructor copies both properties from another
    ''' instance.
    ''' </summary>
    Public Class bancosFinanceiros
        Private _idBanco As Integer
        Private _nomeBanco As String

        Sub New()
        End Sub

        Sub New(banco As bancosFinanceiros)
            IdBanco = banco.IdBanco
            NomeBanco = banco.NomeBanco
        End Sub


        Property IdBanco() As Integer
            Get
                Return _idBanco
            End Get
            Set(ByVal value As Integer)
                _idBanco = value
            End Set
        End Property
        Property NomeBanco() As String
            Get
                Return _nomeBanco
            End Get
            Set(ByVal value As String)
                _nomeBanco = value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' Returns only code and name for each seller; the password column is used as a filter and
    ''' never read into the result.
    ''' </summary>
    Public Function listaVendedores(codigoVendedor As Integer, senhaVendedor As String) As List(Of vendedores)
        Return listaVendedoresPrivate(codigoVendedor, senhaVendedor)
    End Function

    Private Function listaVendedoresPrivate(codigoVendedor As Integer, senhaVendedor As String) As List(Of vendedores)
        Dim retorno As New List(Of vendedores)
        Using Con As New SqlConnection(Me.stringConSQL)
            Dim SQL As String
            SQL = "SELECT * FROM vendedores WHERE 1=1 "
            If codigoVendedor > 0 Then
                SQL = SQL & "AND codigo_vendedor =@codigoVendedor "
            End If
            ' "0" is treated like an empty password, so no filter is added. For example, (5, "0")
            ' filters by codigo_vendedor alone, and (0, "") returns all sellers. Plain And
            ' evaluates both comparisons, which is harmless here.
            If senhaVendedor <> "" And senhaVendedor <> "0" Then
                SQL = SQL & "AND senha =@senhaVendedor "
            End If


            Dim Cmd As New SqlCommand(SQL, Con)
            Using Cmd
                If codigoVendedor > 0 Then
                    Cmd.Parameters.AddWithValue("@codigoVendedor", CStr(codigoVendedor))
                End If
                If senhaVendedor <> "" And senhaVendedor <> "0" Then
                    Cmd.Parameters.AddWithValue("@senhaVendedor", senhaVendedor)
                End If

                Try
                    Con.Open()
                    Using Dr = Cmd.ExecuteReader()
                        While Dr.Read()
                            Dim vend As New vendedores
                            vend.CodigoVendedor = Dr("codigo_vendedor").ToString
                            vend.NomeVendedor = Dr("nome_vendedor").ToString
                            retorno.Add(New vendedores(vend))
                        End While
                    End Using
                Catch ex As Exception
                    ' A failed read returns an empty list, which a caller checking a code and
                    ' password cannot tell apart from a wrong password; the log keeps the cause.
                    retorno.Clear()
                    Call configuracoesPDV.gravaLogLocal("AO CARREGAR OS VENDEDORES" & vbCrLf & ex.ToString)
                Finally
                    Con.Close()
                    Con.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function

End Class
