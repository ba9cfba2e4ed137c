' Keeps the point-of-sale's local SQL Server tables in step with the back-office ERP. It replaces
' stock rows by deleting and then inserting, fills, lists and clears the UF and city reference
' tables, and runs ad hoc SQL. It also uploads pending sale items and deletes the local rows the
' remote side accepted, and sends coupon and item cancellations to a SOAP coupon service. Each
' method opens its own connection from stringConSQL, so no two steps share a transaction. Errors
' go either to configuracoesPDV.gravaLogLocal or onto logIntegracaoERP of the open form named
' principal. Option Compare Text makes every string comparison in the file case-insensitive,
' including the "1" reply checks.
Option Compare Text

Imports System
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Text.Json
Imports IntegracaoApiErp

Partial Public Class BancoDeDados
    Inherits acessaBancos

    ''' <summary>
    ''' Replaces the single stock row for a sku and child sequence. The result is 1 when the insert
    ''' runs. It is 0 when the delete failed and the insert was skipped, and also 0 when the insert
    ''' itself threw, so callers cannot tell those two outcomes apart. Example: an existing row
    ''' gives delete 1 and insert 1, so the result is 1. A failing delete returns -1 and the result
    ''' stays 0.
    ''' </summary>
    Public Function insereEstoqueItem(sku As Integer, qtd As Double, sequenciaFilho As Integer) As Integer

        ' Starts at 0 so a skipped insert reports 0.
        Dim i As Integer = 0
        ' deletaEstoqueItem returns 0 when no row existed and -1 when the delete failed, so the
        ' insert follows only a delete that ran. The delete and the insert run on
        ' separate connections with no shared transaction.
        If deletaEstoqueItem(sku, sequenciaFilho) >= 0 Then
            Using conntemp As New SqlConnection(stringConSQL)
                Dim cmdtxt As String
                cmdtxt = "INSERT INTO produtos_estoque (id_sku, qtd_estoque, id_sequencia_filho) VALUES(@sku, @qtd, @sequenciaFilho)"
                Using cmdgrava As New SqlCommand(cmdtxt, conntemp)
                    cmdgrava.Parameters.AddWithValue("@sku", sku)
                    cmdgrava.Parameters.AddWithValue("@qtd", qtd)
                    cmdgrava.Parameters.AddWithValue("@sequenciaFilho", sequenciaFilho)
                    Try
                        conntemp.Open()
                        i = cmdgrava.ExecuteNonQuery
                    Catch ex As Exception
                        ' An insert error gives 0, not the -1 used by deletaEstoqueItem, and the
                        ' error text goes only to the local log.
                        i = 0
                        configuracoesPDV.gravaLogLocal(ex.ToString)
                    Finally
                        ' End Using also disposes the connection, and repeating Close and Dispose
                        ' on a closed connection has no further effect.
                        conntemp.Close()
                        conntemp.Dispose()
                    End Try
                End Using
            End Using
        End If
        Return i
    End Function

    ''' <summary>
    ''' Returns the rows deleted, or -1 on failure, which is written to the local log, so a caller
    ''' can tell a failure from a missing row.
    ''' </summary>
    Public Function deletaEstoqueItem(sku As Integer, sequenciaFilho As Integer) As Integer

        ' Stays 0 when no row matches, which insereEstoqueItem treats as permission to insert.
        Dim i As Integer = 0
        Using conntemp As New SqlConnection(stringConSQL)
            Dim cmdtxt As String
            ' Removes every row for the sku and sequence pair, so the count can exceed 1 if the
            ' table holds repeats.
            cmdtxt = "DELETE FROM produtos_estoque WHERE id_sku =@sku AND id_sequencia_filho =@sequenciaFilho"
            Using cmdgrava As New SqlCommand(cmdtxt, conntemp)
                cmdgrava.Parameters.AddWithValue("@sku", sku)
                cmdgrava.Parameters.AddWithValue("@sequenciaFilho", sequenciaFilho)
                Try
                    conntemp.Open()
                    i = cmdgrava.ExecuteNonQuery
                Catch ex As Exception
                    i = -1
                    configuracoesPDV.gravaLogLocal(ex.ToString)
                Finally
                    conntemp.Close()
                    conntemp.Dispose()
                End Try
            End Using
        End Using
        Return i
    End Function

    ''' <summary>
    ''' Runs the given SQL text unchanged and returns a message instead of a number. ExecuteNonQuery
    ''' gives -1 for statements with no row count, such as DDL, and that becomes "FEITO". Other
    ''' counts become "Registros afetados: n", and an error returns the whole exception text.
    ''' Example: an UPDATE touching 3 rows returns "Registros afetados: 3". A DELETE matching
    ''' nothing returns "Registros afetados: 0".
    ''' </summary>
    Public Function executaSQL(query As String) As String

        Dim i As String
        Using conntemp As New SqlConnection(stringConSQL)
            Dim cmdtxt As New SqlCommand(query, conntemp)
            Using cmdConsulta As SqlCommand = cmdtxt
                Try
                    conntemp.Open()
                    ' The count is turned into text so it can share one String result with the
                    ' messages.
                    i = CStr(cmdConsulta.ExecuteNonQuery)
                    If i = "-1" Then
                        i = "FEITO"
                    Else
                        If IsNumeric(i) Then
                            i = "Registros afetados: " + i.ToString
                        End If
                    End If

                Catch ex As Exception
                    ' The error comes back as the result, so callers must inspect the text rather
                    ' than catch an exception.
                    i = ex.ToString

                Finally
                    conntemp.Close()
                    conntemp.Dispose()

                End Try
            End Using
        End Using
        Return i
    End Function

    ''' <summary>
    ''' Uploads a batch of sale items flagged liberado_integracao = 1, then deletes each accepted
    ''' item locally. The result is 0 when there is nothing to send and 1 when the last local delete
    ''' succeeds. It is -1 for an invalid configuration or row, a zero or negative numeric reply, or
    ''' a failed delete. Each non-numeric reply or caught exception lowers it by one. The delete
    ''' loop sets 1 after each successful delete, so an earlier negative value from the read loop is
    ''' replaced whenever an accepted item is then deleted.
    ''' </summary>
    Public Function sobeVenda() As Integer

        Dim i As Integer = 0

        ' Accepted ids are held here and deleted only after the reader is closed, because the
        ' reader keeps this connection busy. Each delete then uses its own connection.
        Dim itensPagoDeletar As New List(Of Integer)

        Using conntemp As New SqlConnection(stringConSQL)
            Dim cmdtxt As String
            cmdtxt = ""
            ' TOP 100 caps one call. Without ORDER BY, the rows picked are not in a defined order,
            ' and the rest wait for later calls.
            cmdtxt = "Select TOP 100 * FROM vendas_itens WHERE liberado_integracao =1 "
            Using cmdConsulta As New SqlCommand(cmdtxt, conntemp)
                Dim listaVendas As New List(Of cupomFiscal)
                Try
                    conntemp.Open()
                    Using drConsulta As SqlDataReader = cmdConsulta.ExecuteReader
                        While drConsulta.Read
                            ' The configuration is reloaded for every row read, so each row is
                            ' checked against the current settings.
                            Dim cnf As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
                            ' A row is sent only when organization and branch are set, tipo_cupom
                            ' is not empty and cupom_fiscal is positive. Any other row is logged,
                            ' sets i to -1 and reading continues. And evaluates every operand, so
                            ' Convert.ToInt32 on cupom_fiscal runs even with a bad configuration,
                            ' and a DBNull there throws into the Catch below.
                            If cnf.IdOrganizacao > 0 And
                                cnf.IdFilial > 0 And
                                drConsulta("tipo_cupom").ToString <> "" And
                                Convert.ToInt32(drConsulta("cupom_fiscal")) > 0 Then

                                ' Skips an id already accepted in this batch, so a repeated id is
                                ' not sent twice.
                                If itensPagoDeletar.FindAll(Function(x) x = Convert.ToInt32(drConsulta("id_item_venda"))).Count = 0 Then
                                    ' Decimal columns have the dot replaced by a comma before
                                    ' conversion or sending, so Convert.ToDecimal and CDec parse
                                    ' them with the current culture's separator. Example: qtd
                                    ' "1.5" is sent as "1,5". Optional numeric columns that fail
                                    ' IsNumeric are sent as 0.
                                    Dim retornoRegistroVendaUnica As String = registraVendaBancoRetaguarda(
                                                                                                Convert.ToInt32(drConsulta("numero_ecf")),
                                                                                                Convert.ToInt32(drConsulta("id_operador")),
                                                                                                Convert.ToInt32(drConsulta("cupom_fiscal")),
                                                                                                drConsulta("codigo_barras").ToString(),
                                                                                                drConsulta("qtd").ToString.Replace(".", ","),
                                                                                                drConsulta("preco_produto").ToString.Replace(".", ","),
                                                                                                drConsulta("tipo_aliquota").ToString(),
                                                                                                Convert.ToDecimal(drConsulta("valor_aliquota").ToString.Replace(".", ",")),
                                                                                                Convert.ToInt32(drConsulta("sequencia").ToString),
                                                                                                drConsulta("data_cadastro").ToString(),
                                                                                                CInt(drConsulta("codigo_produto_retaguarda").ToString()),
                                                                                                drConsulta("cpf_cnpj").ToString,
                                                                                                drConsulta("tipo_cupom").ToString,
                                                                                                drConsulta("ncm").ToString,
                                                                                                CDec(IIf(IsNumeric(drConsulta("aliquota_federal").ToString()) = True, drConsulta("aliquota_federal").ToString().Replace(".", ","), 0)),
                                                                                                CDec(IIf(IsNumeric(drConsulta("aliquota_estadual").ToString()) = True, drConsulta("aliquota_estadual").ToString().Replace(".", ","), 0)),
                                                                                                CInt(IIf(IsNumeric(drConsulta("id_sequencia_produto_filho").ToString()) = True, drConsulta("id_sequencia_produto_filho").ToString(), 0)),
                                                                                                drConsulta("ids_atributos_produto_filho").ToString(),
                                                                                                CInt(IIf(IsNumeric(drConsulta("sequencia_und_qtd_pacote").ToString()) = True, drConsulta("sequencia_und_qtd_pacote").ToString(), 0)),
                                                                                                CInt(IIf(IsNumeric(drConsulta("und_qtd_pacote").ToString()) = True, drConsulta("und_qtd_pacote").ToString().Replace(".", ","), 0)),
                                                                                                drConsulta("ip").ToString,
                                                                                                drConsulta("mac_address").ToString,
                                                                                                CInt(drConsulta("numero_caixa").ToString),
                                                                                                drConsulta("config").ToString,
                                                                                                drConsulta("nome_maquina").ToString,
                                                                                                CInt(IIf(IsNumeric(drConsulta("id_cliente_pontuacao").ToString()) = True, drConsulta("id_cliente_pontuacao").ToString(), 0)),
                                                                                                drConsulta("doc_cliente_pontuacao").ToString,
                                                                                                drConsulta("nome_cliente_pontuacao").ToString,
                                                                                                CInt(IIf(IsNumeric(drConsulta("utilizado_pontuacao_cliente").ToString()) = True, drConsulta("utilizado_pontuacao_cliente").ToString(), 0)),
                                                                                                CDbl(IIf(IsNumeric(drConsulta("qtd_atacado").ToString()) = True, drConsulta("qtd_atacado").ToString(), 0)),
                                                                                                CDbl(IIf(IsNumeric(drConsulta("preco_atacado").ToString()) = True, drConsulta("preco_atacado").ToString(), 0)),
                                                                                                drConsulta("id_sha").ToString)

                                    ' Three outcomes follow. A numeric reply above 0 marks the
                                    ' item for local deletion. A numeric reply of 0 or less stops
                                    ' the batch with -1. Any other text is logged, lowers i by one
                                    ' and reading continues. Example: two text errors and nothing
                                    ' accepted leave i at -2.
                                    If IsNumeric(retornoRegistroVendaUnica) Then
                                        If CDbl(retornoRegistroVendaUnica) > 0 Then
                                            itensPagoDeletar.Add(CInt(drConsulta("id_item_venda").ToString))
                                        Else
                                            i = -1
                                            ' Ends reading only. Items accepted before this point
                                            ' are still deleted below.
                                            Exit While
                                        End If
                                    Else
                                        i = i - 1
                                        ' Needs the form named principal to be open. OpenForms
                                        ' returns Nothing otherwise, and the append raises
                                        ' NullReferenceException.
                                        CType(Application.OpenForms("principal"), principal).logIntegracaoERP &= "ERRO SUBIR VENDA => " & vbCrLf & retornoRegistroVendaUnica.ToString & vbCrLf & vbCrLf
                                    End If
                                End If
                            Else
                                CType(Application.OpenForms("principal"), principal).logIntegracaoERP &= "ERRO SUBIR VENDA => " & drConsulta("cupom_fiscal").ToString & vbCrLf & vbCrLf
                                i = -1
                            End If
                        End While
                    End Using
                Catch ex As Exception
                    ' Any exception, such as a failed column conversion, ends the whole read loop.
                    ' Ids accepted before it are still deleted below.
                    i = i - 1
                    CType(Application.OpenForms("principal"), principal).logIntegracaoERP &= "ERRO SUBIR VENDA => " & vbCrLf & ex.ToString & vbCrLf & vbCrLf & vbCrLf
                Finally
                    conntemp.Close()
                    conntemp.Dispose()
                End Try
            End Using
        End Using

        ' Deletion stops at the first id that deletes no row or fails. The remaining accepted rows
        ' keep liberado_integracao = 1, so the next call selects them and sends them again.
        If itensPagoDeletar.Count > 0 Then
            For Each idVendaPagaLocal As Integer In itensPagoDeletar
                Dim itensPagosDeletados As Integer = excluiVendaBancoLocal(idVendaPagaLocal)
                If itensPagosDeletados > 0 Then
                    i = 1
                Else
                    i = -1
                    Exit For
                End If
            Next
        End If

        Return i

    End Function

    ''' <summary>
    ''' Public entry that only forwards to insereUFPrivate.
    ''' </summary>
    Public Function insereUF(idUf As Integer, uf As String) As Integer
        Return insereUFPrivate(idUf, uf)
    End Function
    ''' <summary>
    ''' Returns the inserted row count, normally 1, or 0 on any error, with the error written to the
    ''' local log.
    ''' </summary>
    Private Function insereUFPrivate(idUf As Integer, uf As String) As Integer
        Dim i As Integer = 0
        Using conntemp As New SqlConnection(stringConSQL)
            Dim cmdtxt As String
            cmdtxt = "INSERT INTO ufs (id_uf, uf) VALUES(@idUf, @uf)"
            Using cmdgrava As New SqlCommand(cmdtxt, conntemp)
                cmdgrava.Parameters.AddWithValue("@idUf", idUf)
                cmdgrava.Parameters.AddWithValue("@uf", uf)
                Try
                    conntemp.Open()
                    i = cmdgrava.ExecuteNonQuery
                Catch ex As Exception
                    i = 0
                    configuracoesPDV.gravaLogLocal("ERRO AO INSERIR UF: " & ex.ToString())
                Finally
                    conntemp.Close()
                    conntemp.Dispose()
                End Try
            End Using
        End Using
        Return i
    End Function

    ''' <summary>
    ''' Public entry that only forwards to insereCidadePrivate.
    ''' </summary>
    Public Function insereCidade(idCidade As Integer, uf As String, cidade As String, codigoIBGE As String) As Integer
        Return insereCidadePrivate(idCidade, uf, cidade, codigoIBGE)
    End Function
    ''' <summary>
    ''' Returns the inserted row count, normally 1, or 0 on any error, with the error written to the
    ''' local log.
    ''' </summary>
    Private Function insereCidadePrivate(idCidade As Integer, uf As String, cidade As String, codigoIBGE As String) As Integer
        Dim i As Integer = 0
        Using conntemp As New SqlConnection(stringConSQL)
            Dim cmdtxt As String
            cmdtxt = "INSERT INTO cidades (id_cidade, uf, cidade, codigo_ibge) VALUES(@idCidade, @uf, @cidade, @codigoIBGE)"
            Using cmdgrava As New SqlCommand(cmdtxt, conntemp)
                cmdgrava.Parameters.AddWithValue("@idCidade", idCidade)
                cmdgrava.Parameters.AddWithValue("@uf", uf)
                cmdgrava.Parameters.AddWithValue("@cidade", cidade)
                cmdgrava.Parameters.AddWithValue("@codigoIBGE", codigoIBGE)
                Try
                    conntemp.Open()
                    i = cmdgrava.ExecuteNonQuery
                Catch ex As Exception
                    i = 0
                    configuracoesPDV.gravaLogLocal("ERRO AO INSERIR CIDADE: " & ex.ToString())
                Finally
                    conntemp.Close()
                    conntemp.Dispose()
                End Try
            End Using
        End Using
        Return i
    End Function

    ''' <summary>
    ''' Public entry that only forwards to listaUFPrivate.
    ''' </summary>
    Public Function listaUF() As List(Of UF)
        Return listaUFPrivate()
    End Function
    ''' <summary>
    ''' Reads every row of ufs, sorted by uf, into a new list. The list is never Nothing.
    ''' </summary>
    Private Function listaUFPrivate() As List(Of UF)

        Dim listaUfs As List(Of UF) = New List(Of UF)
        Using conntemp As New SqlConnection(stringConSQL)
            Dim cmdtxt As String
            cmdtxt = "Select * FROM ufs WHERE 1=1 ORDER BY uf ASC"
            Using cmdConsulta As New SqlCommand(cmdtxt, conntemp)

                Try
                    conntemp.Open()
                    Using odrDados As SqlDataReader = cmdConsulta.ExecuteReader
                        While odrDados.Read
                            Dim ufItem As UF = New UF
                            ufItem.IdUf = odrDados("id_uf").ToString()
                            ufItem.uf = odrDados("uf").ToString()
                            listaUfs.Add(ufItem)
                        End While
                    End Using
                Catch ex As Exception
                    ' A failed query returns an empty list, the same as an empty table, and
                    ' the error is written to the local log.
                    listaUfs.Clear()
                    configuracoesPDV.gravaLogLocal("ERRO AO LISTAR UFS: " & ex.ToString())
                Finally
                    conntemp.Close()
                    conntemp.Dispose()
                End Try
            End Using
        End Using
        Return listaUfs
    End Function

    ''' <summary>
    ''' Public entry that only forwards to listaCidadesPrivate.
    ''' </summary>
    Public Function listaCidades(uf As String, codigoIBGE As String) As List(Of cidadesIBGE)
        Return listaCidadesPrivate(uf, codigoIBGE)
    End Function
    Private Function listaCidadesPrivate(uf As String, codigoIBGE As String) As List(Of cidadesIBGE)

        Dim listaCidadeIBGE As List(Of cidadesIBGE) = New List(Of cidadesIBGE)
        Using conntemp As New SqlConnection(stringConSQL)
            Dim cmdtxt As String
            cmdtxt = "Select * FROM cidades WHERE 1=1 "
            ' This check runs outside the Try. A Nothing uf raises NullReferenceException to the
            ' caller, while a Nothing codigoIBGE equals "" under VB string rules and just skips
            ' its filter.
            If uf.Trim() <> "" Then
                cmdtxt &= "AND uf =@uf "
            End If
            If codigoIBGE <> "" Then
                cmdtxt &= "AND codigo_ibge =@codigoIBGE "
            End If
            cmdtxt &= "ORDER BY cidade ASC"
            Using cmdConsulta As New SqlCommand(cmdtxt, conntemp)

                ' Both parameters are added even when their clause was left out of the text, and
                ' the unused one is simply not referenced.
                cmdConsulta.Parameters.AddWithValue("@uf", uf)
                cmdConsulta.Parameters.AddWithValue("@codigoIBGE", codigoIBGE)
                Try
                    conntemp.Open()
                    Using odrDados As SqlDataReader = cmdConsulta.ExecuteReader
                        While odrDados.Read
                            Dim cidade As cidadesIBGE = New cidadesIBGE
                            cidade.IdCidade = odrDados("id_cidade").ToString()
                            cidade.UF = odrDados("uf").ToString()
                            cidade.Cidade = odrDados("cidade").ToString()
                            cidade.CodigoIbge = odrDados("codigo_ibge").ToString()

                            listaCidadeIBGE.Add(cidade)
                        End While
                    End Using
                Catch ex As Exception
                    ' A failed query returns an empty list, the same as no match, and the error is
                    ' written to the local log.
                    listaCidadeIBGE.Clear()
                    configuracoesPDV.gravaLogLocal("ERRO AO LISTAR CIDADES: " & ex.ToString())
                Finally
                    conntemp.Close()
                    conntemp.Dispose()
                End Try
            End Using
        End Using
        Return listaCidadeIBGE
    End Function

    ''' <summary>
    ''' Public entry that only forwards to deletaUFPrivate.
    ''' </summary>
    Public Function deletaUF() As Integer
        Return deletaUFPrivate()
    End Function
    ''' <summary>
    ''' Empties the ufs table. It returns the number of rows removed, 0 when the table was already
    ''' empty, or -1 on error.
    ''' </summary>
    Private Function deletaUFPrivate() As Integer
        Dim i As Integer = 0
        ' The form is looked up before the delete but used only in the Catch, so it must be open
        ' only when an error occurs.
        Dim frmPrincipal As principal = CType(Application.OpenForms("principal"), principal)
        Using conntemp As New SqlConnection(stringConSQL)
            Dim cmdtxt As String
            cmdtxt = "DELETE FROM ufs"

            Using cmdgrava As New SqlCommand(cmdtxt, conntemp)

                Try
                    conntemp.Open()
                    i = cmdgrava.ExecuteNonQuery
                Catch ex As Exception
                    i = -1
                    frmPrincipal.logIntegracaoERP &= "ERRO AO EXCLUIR UFS LOCAL => " & ex.ToString() & vbCrLf & vbCrLf & vbCrLf
                Finally
                    conntemp.Close()
                    conntemp.Dispose()
                End Try
            End Using
        End Using
        Return i
    End Function

    ''' <summary>
    ''' Public entry that only forwards to deletaCidadesPrivate.
    ''' </summary>
    Public Function deletaCidades() As Integer
        Return deletaCidadesPrivate()
    End Function
    ''' <summary>
    ''' Empties the cities table with the same return values as deletaUFPrivate: rows removed, 0
    ''' when empty, or -1 with the error appended to the form's log.
    ''' </summary>
    Private Function deletaCidadesPrivate() As Integer
        Dim i As Integer = 0
        Dim frmPrincipal As principal = CType(Application.OpenForms("principal"), principal)
        Using conntemp As New SqlConnection(stringConSQL)
            Dim cmdtxt As String
            cmdtxt = "DELETE FROM cidades"

            Using cmdgrava As New SqlCommand(cmdtxt, conntemp)

                Try
                    conntemp.Open()
                    i = cmdgrava.ExecuteNonQuery
                Catch ex As Exception
                    i = -1
                    frmPrincipal.logIntegracaoERP &= "ERRO AO EXCLUIR CIDADES LOCAL => " & ex.ToString() & vbCrLf & vbCrLf & vbCrLf
                Finally
                    conntemp.Close()
                    conntemp.Dispose()
                End Try
            End Using
        End Using
        Return i
    End Function

    ''' <summary>
    ''' Deletes one sale-item row for sobeVenda. The untyped parameter is passed to SqlClient as
    ''' given. It returns rows removed, so 0 means the id was gone, or -1 on error.
    ''' </summary>
    Private Function excluiVendaBancoLocal(idVendaLocal) As Integer

        Dim i As Integer = 0
        Dim frmPrincipal As principal = CType(Application.OpenForms("principal"), principal)
        Using conntemp As New SqlConnection(stringConSQL)
            Dim cmdtxt As String
            cmdtxt = "DELETE FROM vendas_itens WHERE id_item_venda = @idVenda"
            Using cmdgrava As New SqlCommand(cmdtxt, conntemp)
                cmdgrava.Parameters.AddWithValue("@idVenda", idVendaLocal)
                Try
                    conntemp.Open()
                    i = cmdgrava.ExecuteNonQuery
                Catch ex As Exception
                    i = -1
                    frmPrincipal.logIntegracaoERP &= "ERRO AO EXCLUIR VENDA LOCAL => " & ex.ToString() & vbCrLf & vbCrLf & vbCrLf
                Finally
                    conntemp.Close()
                    conntemp.Dispose()
                End Try
            End Using
        End Using
        Return i

    End Function

    ''' <summary>
    ''' Deletes a payment row by id_pagamento with the same convention: rows removed, or -1 with the
    ''' error appended to the principal form's log.
    ''' </summary>
    Private Function excluiPagamentoCupomBancoLocal(idPagamentoLocal) As Integer
        Dim i As Integer = 0
        Dim frmPrincipal As principal = CType(Application.OpenForms("principal"), principal)
        Using conntemp As New SqlConnection(stringConSQL)
            Dim cmdtxt As String
            cmdtxt = "DELETE FROM cupom_formas_pagamento WHERE id_pagamento = @idPagamento"
            Using cmdgrava As New SqlCommand(cmdtxt, conntemp)
                cmdgrava.Parameters.AddWithValue("@idPagamento", idPagamentoLocal)
                Try
                    conntemp.Open()
                    i = cmdgrava.ExecuteNonQuery
                Catch ex As Exception
                    i = -1
                    frmPrincipal.logIntegracaoERP &= "ERRO EXCLUIR CUPONS PAGOS LOCAL => " & ex.ToString() & vbCrLf & vbCrLf & vbCrLf
                Finally
                    conntemp.Close()
                    conntemp.Dispose()
                End Try
            End Using
        End Using
        Return i

    End Function

    ''' <summary>
    ''' Sends a coupon cancellation through the SOAP client, built from the cupomSoap binding and
    ''' the endpoint in the configuration. The call is made only when organization, branch and caixa
    ''' number are all positive. A reply of "1" gives 1, and any other reply or a skipped call is
    ''' logged and gives -1. There is no Catch, so an exception from the call reaches the caller
    ''' after the Finally.
    ''' </summary>
    Public Function cancelaCupomRetaguarda(numeroCupomFiscalC As String, dataCancelamento As String, tipoCupom As String, numeroCaixa As Integer, ip As String, macAddress As String, idOperador As Integer) As Integer

        Dim cnf As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
        Dim srvRegistraVendaWSCupom As ServiceReferenceCupom.cupomSoapClient
        srvRegistraVendaWSCupom = New ServiceReferenceCupom.cupomSoapClient("cupomSoap", cnf.EndPointCupom)
        ' Holds both the reply text and the final code. The String is converted to Integer at
        ' Return, so "1" becomes 1 and -1 stays -1.
        Dim retornoSubirVenda As String = 0
        Try
        If cnf.IdOrganizacao > 0 And
            cnf.IdFilial > 0 And
            numeroCaixa > 0 Then
            ' The machine name comes from Environment.MachineName, and the last two arguments are
            ' always "" and 0.
            retornoSubirVenda = srvRegistraVendaWSCupom.cancelaCupomRetaguarda(numeroCupomFiscalC, dataCancelamento, cnf.IdOrganizacao, numeroCaixa,
                                                                                cnf.UserWS, cnf.PassWS, cnf.IdFilial, tipoCupom,
                                                                                System.Environment.MachineName, ip, macAddress, idOperador, "", 0)

            If retornoSubirVenda = "1" Then
                retornoSubirVenda = 1
            Else
                CType(Application.OpenForms("principal"), principal).logIntegracaoERP &= "ERRO SUBIR CUPONS CANCELADOS => " & vbCrLf & retornoSubirVenda & vbCrLf & vbCrLf
                retornoSubirVenda = -1
            End If
        Else
            retornoSubirVenda = -1
            CType(Application.OpenForms("principal"), principal).logIntegracaoERP &= "ERRO SUBIR CUPONS CANCELADOS => " & vbCrLf & "Verifique Código da Organização, Filial e Número de Caixa!" & vbCrLf & vbCrLf
        End If
        Finally
            ' Runs on every path, including when the service call throws, so the client always
            ' reaches fechaCliente.
            fechaCliente(srvRegistraVendaWSCupom)
        End Try

        Return retornoSubirVenda

    End Function

    ''' <summary>
    ''' Sends the cancellation of a single coupon item, using the same configuration checks and 1/-1
    ''' result as cancelaCupomRetaguarda. The address and MAC sent come from cnf.GetIPv4Address and
    ''' cnf.GetMacAddress, not from the ip and macAddress parameters. As there, a service exception
    ''' passes through the Finally to the caller.
    ''' </summary>
    Public Function cancelaItemRetaguarda(idCupom As String, sequencia As Integer, codProdutoRetaguarda As Integer, dataCancelamento As String, tipoCupom As String, numeroCaixa As Integer, ip As String, macAddress As String, nomeMaquinaRegistro As String, idOperadorAutorizaCancelamento As Integer, qtd As Double, preco As Double, idOperadorMovimento As Integer) As Integer

        Dim srvRegistraVendaWSCupom As ServiceReferenceCupom.cupomSoapClient

        Dim cnf As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
        srvRegistraVendaWSCupom = New ServiceReferenceCupom.cupomSoapClient("cupomSoap", cnf.EndPointCupom)

        Dim retornoSubirVenda As String = 0

        Try
        ' A non-numeric idCupom is sent as 0. The number must fit in Integer, because the Int64
        ' result is narrowed on assignment and a larger value overflows and reaches the caller.
        Dim id_cupom_norm As Integer = Convert.ToInt64(IIf(IsNumeric(idCupom), idCupom, 0))

        If cnf.IdOrganizacao > 0 And
            cnf.IdFilial > 0 And
            numeroCaixa > 0 Then
            ' Product, quantity, price and both operator ids are passed through unchanged, with
            ' organization, branch and service credentials added from the configuration.
            retornoSubirVenda = srvRegistraVendaWSCupom.cancelaItemCupom(id_cupom_norm, sequencia, codProdutoRetaguarda, dataCancelamento,
                                                                       cnf.IdFilial, cnf.IdOrganizacao, cnf.UserWS, cnf.PassWS, tipoCupom,
                                                                       nomeMaquinaRegistro, cnf.GetIPv4Address(), cnf.GetMacAddress(), idOperadorAutorizaCancelamento, qtd, preco, idOperadorMovimento, numeroCaixa)
            If retornoSubirVenda = "1" Then
                retornoSubirVenda = 1
            Else
                CType(Application.OpenForms("principal"), principal).logIntegracaoERP &= "ERRO SUBIR ITENS CANCELADOS" & vbCrLf & retornoSubirVenda & vbCrLf & vbCrLf
                retornoSubirVenda = -1
            End If
        Else
            retornoSubirVenda = -1
            CType(Application.OpenForms("principal"), principal).logIntegracaoERP &= "ERRO SUBIR ITENS CANCELADOS" & vbCrLf & "Verifique Código da Organização, Filial e Número de Caixa!" & vbCrLf & vbCrLf
        End If
        Finally
            ' Hands the client to fechaCliente on every path, including when the call or the id
            ' conversion throws.
            fechaCliente(srvRegistraVendaWSCupom)
        End Try

        Return retornoSubirVenda

    End Function

End Class
