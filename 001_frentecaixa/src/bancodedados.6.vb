' Keeps the point-of-sale's local records and lookups. It writes generated coupon ids into one
' text file per day and checks new ids against every retained file, keeping only the three newest
' files. It records SAT session numbers in a single capped file. It derives the next coupon update
' control number from the stored configuration and the vendas_itens table. It also fetches loyalty
' customers from a SOAP service, lists or counts products with paging, and fills the operator and
' salesperson tables. The SQL methods share stringConSQL, and several read configPDV from the open
' form named "principal". Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient

Partial Public Class BancoDeDados
    Inherits acessaBancos

#Region "Controle Cupons Gerados"
    ''' <summary>
    ''' Appends idCupom as one line to today's file in LOG_IDS_CUPONS_GERADOS under the application
    ''' base directory, creating the folder and file when absent. It returns 1 on success and -1 on
    ''' any exception, which is logged. It is declared without a return type, so the result reaches
    ''' callers as Object.
    ''' </summary>
    Private Function gravaHistoricoDiaCupom(idCupom As Integer)
        Dim retSave As Integer = 0
        Try
            Dim intPath As String = AppDomain.CurrentDomain.BaseDirectory
            Dim path As String = intPath & "LOG_IDS_CUPONS_GERADOS\"
            If Not (IO.Directory.Exists(path)) Then
                IO.Directory.CreateDirectory(path)
            End If

            ' There is one file per calendar day, named CUPONS_ followed by day, month and
            ' four-digit year; verificaCuponJaGerado scans every file in the folder, so ids from
            ' the retained earlier days also count as already generated.
            Dim pathFile As String = path & "CUPONS" & "_" & Date.Now.ToString("ddMMyyyy") & ".txt"

            If Not IO.File.Exists(pathFile) Then
                ' The writer returned by CreateText is disposed at once so that the file handle is
                ' released before the appending StreamWriter below opens the same file.
                IO.File.CreateText(pathFile).Dispose()
            End If

            Dim sw As New IO.StreamWriter(pathFile, True)
            ' Each line holds a single id in decimal form, which is the format
            ' verificaCuponJaGerado parses back with Convert.ToInt32.
            sw.WriteLine(idCupom.ToString.Trim.Replace(vbCrLf, " ").Replace(vbLf, " "))
            sw.Close()
            sw.Dispose()

            retSave = 1
        Catch ex As Exception
            retSave = -1
            configuracoesPDV.gravaLogLocal("ERRO AO GRAVAR HISTÓRICO DE CUPOM GERADO" & vbCrLf & ex.ToString)
        End Try

        Return retSave
    End Function
    ''' <summary>
    ''' Returns 1 when idCupom appears in any coupon log file. It returns 0 when the id is absent
    ''' and the old-file purge succeeded. It returns -1 on a read error or a failed purge, and both
    ''' of those paths also set retornouErroVerificaCuponJaGerado to True.
    ''' </summary>
    Private Function verificaCuponJaGerado(idCupom As Integer) As Integer
        Dim retorno As Integer = 0
        Dim existe As Boolean = False

        Try

            Dim intPath As String = AppDomain.CurrentDomain.BaseDirectory
            Dim path As String = intPath & "LOG_IDS_CUPONS_GERADOS\"

            ' With no folder there is nothing to compare, so the id counts as new and the purge
            ' below still runs.
            If (IO.Directory.Exists(path)) Then
                Dim filePaths As String() = IO.Directory.GetFiles(path)

                For Each fileName In filePaths
                    Dim lines() As String = System.IO.File.ReadAllLines(fileName)

                    For Each foundLine In lines

                        ' A blank or non-numeric line makes Convert.ToInt32 throw, which ends the
                        ' scan in the Catch block with -1 and the error flag set.
                        If idCupom = Convert.ToInt32(foundLine) Then
                            retorno = 1
                            existe = True
                            ' Exit For leaves only the inner loop over lines; the existe flag is
                            ' what lets the outer loop over files stop as well.
                            Exit For
                        End If
                    Next

                    If existe Then
                        Exit For
                    End If
                Next
            End If

            ' The purge runs only for a new id, so every accepted id is checked against at most
            ' the three files left after the previous purge.
            If retorno = 0 Then

                'REMOVE OS ARQUIVOS DE LOG ANTIGOS (MANTÉM OS 3 MAIS RECENTES); SE A REMOÇÃO FALHAR, O SISTEMA BLOQUEARÁ PARA EVITAR REPETIÇÃO DO CUPOM
                If (removeArquivosLogsCuponsGeradosDiasAnteriores() <= 0) Then
                    retornouErroVerificaCuponJaGerado = True
                    Return -1
                End If
            End If


        Catch ex As Exception
            retornouErroVerificaCuponJaGerado = True
            retorno = -1
            configuracoesPDV.gravaLogLocal("ERRO AO VERIFICAR NUMERO DE CUPOM GERADO" & vbCrLf & ex.ToString)
        End Try

        Return retorno
    End Function
    ''' <summary>
    ''' Orders the files in LOG_IDS_CUPONS_GERADOS by creation time, newest first, and deletes all
    ''' but the first three. For example, with five files RemoveRange(0, 3) leaves the two oldest in
    ''' the list, and those are deleted. It returns 1 when the folder is missing or holds three
    ''' files or fewer, and -1 if listing or deleting throws.
    ''' </summary>
    Private Function removeArquivosLogsCuponsGeradosDiasAnteriores()

        Dim retorno As Integer = 0
        Try

            Dim intPath As String = AppDomain.CurrentDomain.BaseDirectory
            Dim path As String = intPath & "LOG_IDS_CUPONS_GERADOS\"

            If (IO.Directory.Exists(path)) Then

                ' Get the file list in descending order of creation date
                Dim files As List(Of String) = IO.Directory.GetFiles(path).OrderByDescending(Function(d) New System.IO.FileInfo(d).CreationTime).ToList()

                ' Keep the first 3 files and delete the others
                If files.Count > 3 Then
                    files.RemoveRange(0, 3)
                    For Each file As String In files
                        IO.File.Delete(file)
                    Next
                End If

            End If

            retorno = 1
        Catch ex As Exception
            retorno = -1
            configuracoesPDV.gravaLogLocal("ERRO AO EXCLUIR LOGS DE IDS DE CUPOM GERADOS EM DIAS ANTERIORES" & vbCrLf & ex.ToString)
        End Try
        Return retorno
    End Function
#End Region

#Region "Controle número sessão Sat Fiscal"
    ''' <summary>
    ''' Appends idSessao to the single file LOG_SESSAO_SAT.txt. Before writing to an existing file,
    ''' it drops the first (oldest) line when the file has more than 200 lines. A file at 201 lines
    ''' is cut to 200 and then grows back to 201, so it settles at 201 entries. Errors are only
    ''' logged, and the caller gets no result.
    ''' </summary>
    Public Sub gravaHistoricoSessaoSat(idSessao As Integer)
        Try

            Dim intPath As String = AppDomain.CurrentDomain.BaseDirectory
            Dim path As String = intPath & "LOG_SESSAO_SAT\"
            If Not (IO.Directory.Exists(path)) Then
                IO.Directory.CreateDirectory(path)
            End If

            Dim pathFile As String = path & "LOG_SESSAO_SAT.txt"

            If Not IO.File.Exists(pathFile) Then
                IO.File.CreateText(pathFile).Dispose()
            Else

                Dim linhas As Integer = System.IO.File.ReadAllLines(pathFile).Count()
                If linhas > 200 Then
                    Dim arr As String() = IO.File.ReadAllLines(pathFile)
                    ' Skip(1) removes a single line per call, so a file far above the limit
                    ' shrinks by only one line on each write.
                    IO.File.WriteAllLines(pathFile, arr.Skip(1).ToArray())
                End If

            End If

            Dim sw As New IO.StreamWriter(pathFile, True)
            sw.WriteLine(idSessao.ToString.Trim.Replace(vbCrLf, " ").Replace(vbLf, " "))
            sw.Close()
            sw.Dispose()

        Catch ex As Exception
            configuracoesPDV.gravaLogLocal("ERRO AO GRAVAR HISTÓRICO DE SESSÃO DO SAT" & vbCrLf & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns 1 when idSessao appears on any line of any file in LOG_SESSAO_SAT, and -1 on an
    ''' exception. Otherwise it returns the Integer default of 0. Exit For leaves only the inner
    ''' loop, but retorno is never reset, so a match in an earlier file still yields 1.
    ''' </summary>
    Public Function verificaSessaoSatJaGerado(idSessao As Integer)
        Dim retorno As Integer
        Try

            Dim intPath As String = AppDomain.CurrentDomain.BaseDirectory
            Dim path As String = intPath & "LOG_SESSAO_SAT\"

            If (IO.Directory.Exists(path)) Then
                Dim filePaths As String() = IO.Directory.GetFiles(path)

                For Each fileName In filePaths
                    Dim lines() As String = System.IO.File.ReadAllLines(fileName)

                    For Each foundLine In lines
                        ' Comparing an Integer with a String makes VB convert the line to a
                        ' number, so a blank or non-numeric line throws and the method returns -1.
                        If idSessao = foundLine Then
                            retorno = 1
                            Exit For
                        End If

                    Next
                Next
            End If

        Catch ex As Exception
            retorno = -1
            configuracoesPDV.gravaLogLocal("ERRO AO VERIFICAR HISTÓRICO DO NUMERO DE SESSÃO DO SAT" & vbCrLf & ex.ToString)
        End Try
        Return retorno

    End Function

#End Region

    ''' <summary>
    ''' Gera número de controle de atualização de cupom Sat Fiscal
    ''' </summary>
    ''' <returns></returns>
    Public Function geraControleAtualizacaoCupom() As String
        ' The result is an Integer converted to the declared String return type, so a failure
        ' returns "-1".
        Dim controleAtualizacaoCupom As Integer
        Try
            Dim cfg As New configuracoesPDV
            Dim config As configuracoesPDV = cfg.listaConfiguracoesPDV()
            ' A database error makes this -1 and an empty table makes it 1; in both cases the
            ' stored counter usually wins the comparison below.
            Dim baseZeradaOuAlterada As Integer = obtemNumeroMaximoControleCupom()

            ' Takes the larger of the stored counter and the database maximum, so a reset database
            ' or a replaced configuration file cannot push the number backwards. For example,
            ' stored 40 and database maximum 57 give a start of 57, and the increment below makes
            ' 58.
            If config.SatFiscalAtualizacaoNumeroCupom < baseZeradaOuAlterada Then
                config.SatFiscalAtualizacaoNumeroCupom = baseZeradaOuAlterada
            End If

            config.SatFiscalAtualizacaoNumeroCupom += 1

            ' The loop advances past every number already present in vendas_itens for this
            ' register. For example, if 58 is taken and 59 is free, the result is 59. The loop
            ' stops on 0 and also on -1, so a failed check leaves the current number in place.
            Do While verificaExistenciaControleSATFISCAL(config.SatFiscalAtualizacaoNumeroCupom, config.NumeroCaixa) > 0
                config.SatFiscalAtualizacaoNumeroCupom += 1
            Loop

            controleAtualizacaoCupom = config.SatFiscalAtualizacaoNumeroCupom

            ' The chosen number is written back to the configuration so that the next call starts
            ' from it.
            cfg.atualizaXml(config)

        Catch ex As Exception
            controleAtualizacaoCupom = -1
            configuracoesPDV.gravaLogLocal("ERRO AO GERAR CONTROLE DE ATUALIZAÇÃO DE CUPOM" & vbCrLf & ex.ToString)
        End Try
        Return controleAtualizacaoCupom
    End Function

    ''' <summary>
    ''' Returns MAX(controle_atualizacao_numero_cupom) for the register number held by the open
    ''' "principal" form. It returns 1 when the table has no matching rows (NULL) and -1 on a query
    ''' error.
    ''' </summary>
    Public Function obtemNumeroMaximoControleCupom() As Integer
        Dim count As Integer = 0
        Dim frmPrincipal As principal = Application.OpenForms("principal")
        Using conn As New SqlConnection(stringConSQL)
            ' This line runs outside the Try, so if no form named "principal" is open, the null
            ' access throws to the caller instead of returning -1.
            Dim cmdText As String = "Select MAX(controle_atualizacao_numero_cupom) FROM vendas_itens WHERE numero_caixa ='" & frmPrincipal.configPDV.NumeroCaixa & "'"
            Dim cmd As SqlCommand = New SqlCommand(cmdText, conn)
            Using cmd
                Try
                    conn.Open()

                    Dim dbvalue As Object = cmd.ExecuteScalar

                    If IsDBNull(dbvalue) Then
                        count = 1
                    Else
                        count = dbvalue
                    End If
                Catch ex As Exception
                    count = -1
                    configuracoesPDV.gravaLogLocal("ERRO AO OBTER NÚMERO MÁXIMO DE CONTROLE DE CUPOM" & vbCrLf & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using

        Return count

    End Function

    'OBTEM INFORMAÇÃO SE EXISTE CONTROLE JÁ UTILIZADO PARA SAT FISCAL
    Public Function verificaExistenciaControleSATFISCAL(numeroControle As Integer, caixa As Integer) As Integer
        ' Counts vendas_itens rows that use numeroControle for the given register. It returns the
        ' count, or -1 if the query fails; callers treat any value above 0 as "already used".
        Dim count As Integer = 0
        Using conn As New SqlConnection(stringConSQL)
            Dim cmdText As String = "SELECT COUNT(*) FROM vendas_itens "
            cmdText &= "WHERE controle_atualizacao_numero_cupom ='" & numeroControle & "' AND numero_caixa = '" & caixa & "'"

            Dim cmd As SqlCommand = New SqlCommand(cmdText, conn)
            Using cmd
                Try
                    conn.Open()

                    Dim dbvalue As Object = cmd.ExecuteScalar

                    If IsDBNull(dbvalue) Then
                        count = 1
                    Else
                        count = dbvalue
                    End If
                Catch ex As Exception
                    count = -1
                    configuracoesPDV.gravaLogLocal("ERRO AO VERIFICAR EXISTÊNCIA DE CONTROLE DE CUPOM" & vbCrLf & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using

        Return count
    End Function

#Region "Programa Fidelidade"
    ''' <summary>
    ''' Calls listaClientesPDV on the SOAP service. The client is built with the "clientesSoap"
    ''' endpoint configuration and the address in config.EndPointCliente, and the call passes the
    ''' organisation, branch, register and credentials from the configuration along with the search
    ''' filters. On every failure path it shows a message box and returns an empty list.
    ''' </summary>
    Public Function buscaClienteFidelidade(nomeCliente As String, cpfCnpj As String, idCliente As Integer, valorPagoFidelidade As Double) As List(Of clientePDV)
        Dim listaClientes As New List(Of clientePDV)
        Try
            Dim cliente As ServiceReferenceClientes.clientesSoapClient
            Dim cfg As New configuracoesPDV

            Dim config As configuracoesPDV = cfg.listaConfiguracoesPDV
            cliente = New ServiceReferenceClientes.clientesSoapClient("clientesSoap", config.EndPointCliente)

            Dim strClientes As String = cliente.listaClientesPDV(config.IdOrganizacao, config.IdFilial, config.NumeroCaixa, config.UserWS, config.PassWS, nomeCliente, cpfCnpj, idCliente, valorPagoFidelidade, 1)
            cliente.Close()

            ' The reply counts as an error when it contains "ERRO-" or is empty; the message box
            ' then shows it with that prefix stripped. A Nothing reply throws here and is reported
            ' by the Catch block.
            If strClientes.IndexOf("ERRO-") = -1 And strClientes <> "" Then
                Dim reader As New System.IO.StringReader(strClientes)
                ' The XmlRootAttribute maps the reply's root element clientesPDV onto List(Of
                ' clientePDV); without it the serializer would expect its default root name for
                ' the list type.
                Dim xSerial As New System.Xml.Serialization.XmlSerializer(GetType(List(Of clientePDV)), New System.Xml.Serialization.XmlRootAttribute("clientesPDV"))
                listaClientes = xSerial.Deserialize(reader)

            Else
                MsgBox(strClientes.Replace("ERRO-", ""), MsgBoxStyle.Information, "")
            End If
        Catch ex As Exception
            MsgBox("ERRO: " & vbCrLf & ex.ToString, MsgBoxStyle.Information, "")
        End Try
        Return listaClientes
    End Function
#End Region

    ''' <summary>
    ''' Lista produtos do banco SQL
    ''' </summary>
    ''' <param name="pNomeProduto"></param>
    ''' <returns></returns>
    Public Function listaProdutos(pNomeProduto As String, sku As Int64, ean As Int64, proximaPagina As Integer, contaRegistros As Integer)
        ' It is declared without a return type, so callers get an Object. That Object is an
        ' Integer count when contaRegistros is 1 and a List(Of produtoPDV) otherwise.
        Return listaProdutosPrivate(pNomeProduto, sku, ean, proximaPagina, contaRegistros)
    End Function
    ''' <summary>
    ''' Builds one SQL statement. contaRegistros = 1 gives COUNT(*) over produtos. Any other value
    ''' gives a derived table that adds stock quantity (qtd) and a ROW_NUMBER ordered by product
    ''' name. Listing needs contaRegistros = 0, because only then is the derived table closed as
    ''' TBL_PRODUTOS.
    ''' </summary>
    Private Function listaProdutosPrivate(pParametro As String, sku As Int64, ean As Int64, proximaPagina As Integer, contaRegistros As Integer)
        Dim listaProdutos As New List(Of produtoPDV)
        Dim TotalRegistrosCount As Integer = 0

        Dim frmPrincipal As principal = Application.OpenForms("principal")
        Using conn As New SqlConnection(stringConSQL)
            Dim cmdText As String = ""
            If contaRegistros = 1 Then
                cmdText = "SELECT COUNT(*) FROM produtos WHERE 1=1 "
            Else
                cmdText = "SELECT * FROM( "
                cmdText &= "SELECT *, "
                cmdText &= "(SELECT tabEst.qtd_estoque FROM produtos_estoque tabEst WHERE tabEst.id_sku =codigo_produto_retaguarda AND tabEst.id_sequencia_filho =id_sequencia_produto_filho) AS qtd, "
                cmdText &= "ROW_NUMBER() OVER(ORDER BY nome_produto) AS NUMBER FROM produtos WHERE 1=1 "
            End If

            ' A non-empty search text always matches the name by LIKE with wildcards on both
            ' sides, passed as a parameter.
            If pParametro <> "" Then
                cmdText &= "And (nome_produto Like @nomeProduto "
                Dim numberPart As String
                Dim stringPart As String

                numberPart = configSistema.replaceNumberPorVazio(pParametro)

                stringPart = ""
                If numberPart <> "" Then
                    stringPart = pParametro.Replace(configSistema.replaceNumberPorVazio(pParametro), "")
                End If

                ' The OR on codigo_produto is added only when stringPart ends up blank and the
                ' whole text is numeric. Convert.ToInt64 drops leading zeros, so searching "0789"
                ' matches codes that contain "789".
                If stringPart.Trim = "" Then
                    If IsNumeric(pParametro) Then
                        cmdText &= "OR codigo_produto LIKE '%" & Convert.ToInt64(pParametro) & "%' "
                    End If
                End If
                cmdText &= ") "

            End If

            ' A value of 0 or below means no filter on sku, and the same rule applies to ean
            ' below.
            If sku > 0 Then
                cmdText &= "AND codigo_produto_retaguarda ='" & Convert.ToInt64(sku) & "' "
            End If

            If ean > 0 Then
                cmdText &= "AND codigo_produto ='" & Convert.ToInt64(ean) & "' "
            End If

            If contaRegistros = 0 Then
                cmdText &= ") TBL_PRODUTOS "
            End If

            ' A negative page skips paging and returns every matching row.
            If proximaPagina >= 0 Then
                ' Rows are numbered from 1. For example, with QtdPagina 20, page 3 gives rows 41
                ' to 60; page 0 gives -19 to 0 and so returns nothing.
                Dim desde As Integer = ((proximaPagina - 1) * frmPrincipal.configPDV.QtdPagina) + 1
                Dim ate As Integer = (frmPrincipal.configPDV.QtdPagina * proximaPagina)
                cmdText &= "WHERE NUMBER BETWEEN " & desde & " AND " & ate & " "
                cmdText &= "ORDER BY NUMBER"
            End If


            Dim cmd As SqlCommand = New SqlCommand(cmdText, conn)
            Using cmd
                If pParametro <> "" Then
                    ' The parameter is added only in the case where the query text contains
                    ' @nomeProduto.
                    cmd.Parameters.AddWithValue("@nomeProduto", "%" & pParametro & "%")
                End If
                Try
                    conn.Open()
                    If contaRegistros = 1 Then
                        Dim dbvalue As Object = cmd.ExecuteScalar
                        TotalRegistrosCount = dbvalue
                    Else
                        Using drCupomLoja As SqlDataReader = cmd.ExecuteReader()
                            Do While drCupomLoja.Read()
                                Dim produto As New produtoPDV
                                produto.CodigoBarras = drCupomLoja("codigo_produto").ToString
                                produto.NomeProduto = drCupomLoja("nome_produto").ToString.ToUpper
                                produto.CodigoProdutoRetaguarda = drCupomLoja("codigo_produto_retaguarda").ToString
                                produto.NomeCupomTicket = drCupomLoja("nome_cupom").ToString.ToUpper
                                produto.Marca = drCupomLoja("marca").ToString
                                If Not IsDBNull(drCupomLoja("preco").ToString) Then
                                    ' A non-numeric or empty price becomes 0; a numeric one is
                                    ' formatted to two decimal places.
                                    If IsNumeric(drCupomLoja("preco").ToString) Then
                                        produto.PrecoProduto = FormatNumber(drCupomLoja("preco").ToString, 2)
                                    Else
                                        produto.PrecoProduto = 0
                                    End If
                                Else
                                    produto.PrecoProduto = 0
                                End If

                                produto.QtdProduto = 1
                                produto.UndProduto = drCupomLoja("und").ToString
                                produto.NCM = drCupomLoja("ncm").ToString
                                produto.TipoAliquota = drCupomLoja("aliquota").ToString
                                produto.ValorAliquota = drCupomLoja("valor_aliquota").ToString
                                produto.ImpostoCodigoCFOP = configSistema.ExtractNumbers(drCupomLoja("imposto_codigo_cfop").ToString)
                                produto.ImpostoCodigoOrigem = configSistema.ExtractNumbers(drCupomLoja("imposto_codigo_origem").ToString)
                                produto.ImpostoCodigoCST = configSistema.ExtractNumbers(drCupomLoja("imposto_codigo_cst").ToString)
                                produto.ImpostoCodigoCSOSN = configSistema.ExtractNumbers(drCupomLoja("imposto_codigo_csosn").ToString)
                                produto.ImpostoCodigoPIS = configSistema.ExtractNumbers(drCupomLoja("imposto_codigo_pis").ToString)
                                produto.ImpostoCodigoCOFINS = configSistema.ExtractNumbers(drCupomLoja("imposto_codigo_cofins").ToString)
                                If IsNumeric(drCupomLoja("aliquota_pis").ToString) Then
                                    produto.AliquotaPIS = drCupomLoja("aliquota_pis").ToString
                                Else
                                    produto.AliquotaPIS = 0
                                End If
                                If IsNumeric(drCupomLoja("aliquota_cofins").ToString) Then
                                    produto.AliquotaCOFINS = drCupomLoja("aliquota_cofins").ToString
                                Else
                                    produto.AliquotaCOFINS = 0
                                End If
                                ' Stock is filled only when integration is set to "1". The qtd
                                ' subquery gives NULL when no stock row matches, its text is then
                                ' empty and not numeric, and the stock becomes 0.
                                If frmPrincipal.configPDV.AtivaIntegracaoEstoque = "1" Then
                                    If IsNumeric(drCupomLoja("qtd").ToString) Then
                                        produto.QtdEstoqueFilial = drCupomLoja("qtd").ToString
                                    Else
                                        produto.QtdEstoqueFilial = 0
                                    End If
                                    'SE A PARTE DECIMAL DA QUANTIDADE DE ESTOQUE FOR ZERO, AO LISTAR, TRAZ APENAS A PARTE INTEIRA
                                    If produto.QtdEstoqueFilial.IndexOf(",") >= 0 Then
                                        ' This assumes a comma decimal separator. For example,
                                        ' "12,000" has a decimal part equal to 0 and becomes "12",
                                        ' while "12,500" is kept as it is.
                                        If produto.QtdEstoqueFilial.Split(",")(1) <= 0 Then
                                            produto.QtdEstoqueFilial = produto.QtdEstoqueFilial.Split(",")(0)
                                        End If
                                    End If

                                Else
                                    produto.QtdEstoqueFilial = 0
                                End If

                                produto.IdSeqenciaProdutoFilho = drCupomLoja("id_sequencia_produto_filho").ToString
                                If IsNumeric(drCupomLoja("ibpt_federal").ToString) Then
                                    produto.IBPTFederal = drCupomLoja("ibpt_federal").ToString
                                Else
                                    produto.IBPTFederal = 0
                                End If

                                If IsNumeric(drCupomLoja("ibpt_estadual").ToString) Then
                                    produto.IBPTEstadual = drCupomLoja("ibpt_estadual").ToString
                                Else
                                    produto.IBPTEstadual = 0
                                End If

                                ' The list receives a new produtoPDV built from the filled object
                                ' through its copying constructor.
                                listaProdutos.Add(New produtoPDV(produto))

                            Loop
                        End Using
                    End If


                Catch ex As Exception
                    ' On any error the list is emptied so that partial results are never returned;
                    ' the count stays 0 if the failure came before it was read.
                    listaProdutos.Clear()
                    configuracoesPDV.gravaLogLocal("AO LISTAR PRODUTOS" & vbCrLf & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using

        If contaRegistros = 1 Then
            Return TotalRegistrosCount
        Else
            Return listaProdutos
        End If

    End Function

    ''' <summary>
    ''' Removes every row from operadores_caixa and returns the number of rows deleted, or -1 on
    ''' error.
    ''' </summary>
    Private Function deletaOperadores() As Integer
        Dim retorno As Integer
        Using conn As New SqlConnection(stringConSQL)
            Dim cmdText As String = "DELETE FROM operadores_caixa"
            Dim cmd As SqlCommand = New SqlCommand(cmdText, conn)
            Using cmd
                Try
                    conn.Open()
                    retorno = cmd.ExecuteNonQuery
                Catch ex As Exception
                    retorno = -1
                    configuracoesPDV.gravaLogLocal("AO DELETAR OPERADORES BANCO LOCAL" & vbCrLf & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function
    ''' <summary>
    ''' Removes every row from vendedores. It returns -1 on error and otherwise the Integer default
    ''' of 0, because the affected row count is not stored.
    ''' </summary>
    Private Function deletaVendedores() As Integer
        Dim retorno As Integer
        Using conn As New SqlConnection(stringConSQL)
            Dim cmdText As String = "DELETE FROM vendedores"
            Dim cmd As SqlCommand = New SqlCommand(cmdText, conn)
            Using cmd
                Try
                    conn.Open()
                    cmd.CommandText = cmdText
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    retorno = -1
                    configuracoesPDV.gravaLogLocal("AO DELETAR VENDEDORES BANCO LOCAL" & vbCrLf & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function
    ''' <summary>
    ''' Passes straight through to insereOperadoresPrivate; it has no declared type, so the row
    ''' count reaches callers as Object.
    ''' </summary>
    Public Function insereOperadores(id As Integer, nome As String, senha As String, permiteExcluirVenda As Integer)
        Return insereOperadoresPrivate(id, nome, senha, permiteExcluirVenda)
    End Function
    Private Function insereOperadoresPrivate(id As Integer, nome As String, senha As String, permiteExcluirVenda As Integer) As Integer
        Dim retorno As Integer = 0
        Using conn As New SqlConnection(stringConSQL)
            Dim cmdText As String = "INSERT INTO operadores_caixa (codigo_operador, nome_operador, codigo_e_senha, permite_exclusao) values(@id, @nome, @codigoesenha, @permiteExcluirVenda)"
            Dim cmd As SqlCommand = New SqlCommand(cmdText, conn)
            Using cmd
                cmd.Parameters.AddWithValue("@id", id)
                cmd.Parameters.AddWithValue("@nome", nome)
                ' The stored login key is the id followed by the password as text. For example, id
                ' 7 with password "1234" is stored as "71234".
                cmd.Parameters.AddWithValue("@codigoesenha", id & senha)
                cmd.Parameters.AddWithValue("@permiteExcluirVenda", permiteExcluirVenda)
                Try
                    conn.Open()
                    ' A single-row insert makes this 1; an error, such as a duplicate key if the
                    ' table enforces one, makes it -1.
                    retorno = cmd.ExecuteNonQuery

                Catch ex As Exception
                    retorno = -1
                    configuracoesPDV.gravaLogLocal("AO INSERIR OPERADORES BANCO LOCAL" & vbCrLf & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function

    ''' <summary>
    ''' Passes straight through to insereVendedoresPrivate, and the result reaches callers as
    ''' Object.
    ''' </summary>
    Public Function insereVendedores(id As Integer, nome As String, senha As String)
        Return insereVendedoresPrivate(id, nome, senha)
    End Function
    ''' <summary>
    ''' Inserts one salesperson with its password stored as given, not prefixed with the id, and
    ''' returns 1 on success or -1 on error.
    ''' </summary>
    Private Function insereVendedoresPrivate(id As Integer, nome As String, senha As String)
        Dim retorno As Integer = 0
        Using conn As New SqlConnection(stringConSQL)
            Dim cmdText As String = "INSERT INTO vendedores (codigo_vendedor, nome_vendedor, senha) values(@id, @nome, @senha)"
            Dim cmd As SqlCommand = New SqlCommand(cmdText, conn)
            Using cmd
                cmd.Parameters.AddWithValue("@id", id)
                cmd.Parameters.AddWithValue("@nome", nome)
                cmd.Parameters.AddWithValue("@senha", senha)
                Try
                    conn.Open()
                    retorno = cmd.ExecuteNonQuery

                Catch ex As Exception
                    retorno = -1
                    configuracoesPDV.gravaLogLocal("AO INSERIR VENDEDORES BANCO LOCAL" & vbCrLf & ex.ToString)
                Finally
                    conn.Close()
                    conn.Dispose()
                End Try
            End Using
        End Using
        Return retorno
    End Function

End Class
