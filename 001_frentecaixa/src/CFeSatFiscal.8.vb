' Once the SAT equipment returns a new coupon number, these routines mark a sale's payment rows,
' item rows and loyalty instalment rows as released for integration, matching them by control
' number, coupon type and till, and lowering local stock for the released items. Each routine
' reads importaIdOS from the open form named "principal", so that form must be open before any of
' them is called. When importaIdOS is nonzero, the release routines skip the database and report
' 1. Cancelling a coupon builds a CFeCanc XML and either hands it to the SAT server or sends it
' directly. A direct send that succeeds prints the cancellation extract and records the
' cancellation in the local database.
Option Compare Text

Imports System.Web.Script.Serialization
Imports System.Xml
Imports System.Drawing.Printing
Imports System.Web
Imports System.Runtime.InteropServices

Partial Public Class CFeSatFiscal
    Inherits acessaBancos

    'numeroCupom, idCupom
    Private Function setaCuponPagamentoParaIntegracaoPrivate_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(ByVal controleAtualizacaoCupom As Integer, ByVal numeroCupom As Integer, ByVal tipoCupom As String, caixa As Integer) As Integer
        Dim resp As Integer
        ' The form is looked up by name among the open forms, and importaIdOS is read from it on
        ' the next line, so a "principal" form must already be open.
        Dim app As principal = Application.OpenForms.Item("principal")

        ' A nonzero importaIdOS skips the update entirely and reports 1, so callers treat that
        ' case as a successful release.
        If app.importaIdOS = 0 Then
            Using conSQL As New SqlClient.SqlConnection(stringConSQL)
                ' Filtering on liberado_integracao = 0 makes a repeat call harmless: rows released
                ' the first time no longer match, so the second call updates 0 rows and returns 0.
                Dim ConsultaSQL As String = "UPDATE cupom_formas_pagamento " &
                        "SET liberado_integracao =1, " &
                        "id_cupom =@numeroCupom " &
                        "WHERE controle_atualizacao_numero_cupom =@controleAtualizacaoCupom " &
                        "AND tipo_cupom =@tipoCupom " &
                        "AND liberado_integracao =0 " &
                        "AND numero_caixa =@caixa"
                Using cmdSQL As New SqlClient.SqlCommand(ConsultaSQL, conSQL)
                    cmdSQL.Parameters.AddWithValue("@numeroCupom", numeroCupom)
                    cmdSQL.Parameters.AddWithValue("@controleAtualizacaoCupom", controleAtualizacaoCupom)
                    cmdSQL.Parameters.AddWithValue("@tipoCupom", tipoCupom)
                    cmdSQL.Parameters.AddWithValue("@caixa", caixa)
                    Try
                        conSQL.Open()
                        ' The result is the number of payment rows released. A result of 0 means
                        ' no unreleased rows matched the control number, type and till.
                        resp = cmdSQL.ExecuteNonQuery()
                    Catch err As Exception
                        ' -1 marks a database failure, which callers can tell apart from 0 rows
                        ' matched. The error is written to the local log.
                        resp = -1
                        configuracoesPDV.gravaLogLocal("ERRO AO LIBERAR INTEGRAÇÃO DO PAGAMENTO DO CUPOM" & vbCrLf & err.ToString)
                    Finally
                        conSQL.Close()
                        conSQL.Dispose()
                    End Try
                End Using
            End Using
        Else
            resp = 1
        End If
        Return resp
    End Function
    ''' <summary>
    ''' Public entry point that passes every argument unchanged to the private item-release routine.
    ''' </summary>
    Public Function setaCuponItensParaIntegracao_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(ByVal controleAtualizacaoCupom As Integer, ByVal numeroCupom As Integer, ByVal tipoCupom As String, caixa As Integer, ByVal utilizadoPontuacaoCliente As Integer) As Integer
        Return setaCuponItensParaIntegracaoPrivate_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(controleAtualizacaoCupom, numeroCupom, tipoCupom, caixa, utilizadoPontuacaoCliente)
    End Function
    'numeroCupom, idCupom, utilizadoPontuacaoCliente
    Private Function setaCuponItensParaIntegracaoPrivate_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(ByVal controleAtualizacaoCupom As Integer, ByVal numeroCupom As Integer, ByVal tipoCupom As String, caixa As Integer, ByVal utilizadoPontuacaoCliente As Integer) As Integer
        Dim resp As Integer
        Dim app As principal = Application.OpenForms.Item("principal")

        If app.importaIdOS = 0 Then
            Using conSQL As New SqlClient.SqlConnection(stringConSQL)
                ' Besides the release flag, this writes the SAT-returned number into cupom_fiscal
                ' and stores the customer-points flag on each matching item row.
                Dim ConsultaSQL As String = "UPDATE vendas_itens " &
                        "SET liberado_integracao =1, " &
                        "cupom_fiscal =@numeroCupom, " &
                        "utilizado_pontuacao_cliente =@utilizadoPontuacaoCliente " &
                        "WHERE controle_atualizacao_numero_cupom =@controleAtualizacaoCupom " &
                        "AND tipo_cupom =@tipoCupom " &
                        "AND liberado_integracao =0 " &
                        "AND numero_caixa =@caixa"
                Using cmdSQL As New SqlClient.SqlCommand(ConsultaSQL, conSQL)
                    cmdSQL.Parameters.AddWithValue("@numeroCupom", numeroCupom)
                    cmdSQL.Parameters.AddWithValue("@controleAtualizacaoCupom", controleAtualizacaoCupom)
                    cmdSQL.Parameters.AddWithValue("@tipoCupom", tipoCupom)
                    cmdSQL.Parameters.AddWithValue("@caixa", caixa)
                    cmdSQL.Parameters.AddWithValue("@utilizadoPontuacaoCliente", utilizadoPontuacaoCliente)

                    Try
                        conSQL.Open()
                        resp = cmdSQL.ExecuteNonQuery()
                    Catch err As Exception
                        resp = -1
                        configuracoesPDV.gravaLogLocal("ERRO AO LIBERAR INTEGRAÇÃO DOS ITENS " & vbCrLf & err.ToString)
                    Finally
                        conSQL.Close()
                        conSQL.Dispose()
                    End Try
                End Using
            End Using
        Else
            resp = 1
        End If

        ' Stock is lowered only when the update actually released rows and importaIdOS is zero. A
        ' failed update (-1), a repeated call (0 rows) or the skip path (1 with importaIdOS
        ' nonzero) leaves stock untouched, so the same sale is not deducted twice.
        If resp > 0 AndAlso app.importaIdOS = 0 Then
            Dim BancoDeDados As New BancoDeDados
            ' Items are read back using the new coupon number just written into cupom_fiscal,
            ' together with the type, control number and till.
            Dim listaItens As List(Of cupomFiscal) = BancoDeDados.listaItensCupom(numeroCupom, tipoCupom, controleAtualizacaoCupom, caixa)
            For Each item As cupomFiscal In listaItens
                ' Each listed item's quantity is deducted from the local stock of its product and
                ' child sequence. The result of each deduction is not checked.
                BancoDeDados.baixaEstoqueLocal(item.CodigoProdutoRetaguarda, item.IdSequenciaFilho, item.ItemQtd)
            Next
        End If

        ' The value returned is the row count from the update, whatever happened during the stock
        ' deductions.
        Return resp
    End Function
    ''' <summary>
    ''' Public entry point that forwards its arguments to the private routine releasing loyalty
    ''' instalments.
    ''' </summary>
    Public Function setaCuponFidelidadeParaIntegracao_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(ByVal controleAtualizacaoCupom As Integer, ByVal numeroCupom As Integer, ByVal tipoCupom As String, caixa As Integer) As Integer
        Return setaCuponFidelidadeParaIntegracaoPrivate_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(controleAtualizacaoCupom, numeroCupom, tipoCupom, caixa)
    End Function
    'numeroCupom, idCupom
    Private Function setaCuponFidelidadeParaIntegracaoPrivate_AlteraNumeroNovoCupomRetornadoPeloEquipamentoSAT(ByVal controleAtualizacaoCupom As Integer, ByVal numeroCupom As Integer, ByVal tipoCupom As String, caixa As Integer) As Integer
        Dim resp As Integer
        Dim app As principal = Application.OpenForms.Item("principal")

        If app.importaIdOS = 0 Then
            Using conSQL As New SqlClient.SqlConnection(stringConSQL)
                ' Same release pattern as for payments, applied to loyalty instalment rows. It
                ' stamps id_cupom with the SAT-returned number.
                Dim ConsultaSQL As String = "UPDATE carnes_parcelas " &
                        "SET liberado_integracao =1, " &
                        "id_cupom =@numeroCupom " &
                        "WHERE controle_atualizacao_numero_cupom =@controleAtualizacaoCupom " &
                        "AND tipo_cupom =@tipoCupom " &
                        "AND liberado_integracao =0 " &
                        "AND numero_caixa =@caixa"
                Using cmdSQL As New SqlClient.SqlCommand(ConsultaSQL, conSQL)
                    cmdSQL.Parameters.AddWithValue("@numeroCupom", numeroCupom)
                    cmdSQL.Parameters.AddWithValue("@controleAtualizacaoCupom", controleAtualizacaoCupom)
                    cmdSQL.Parameters.AddWithValue("@tipoCupom", tipoCupom)
                    cmdSQL.Parameters.AddWithValue("@caixa", caixa)
                    Try
                        conSQL.Open()
                        resp = cmdSQL.ExecuteNonQuery()
                    Catch err As Exception
                        resp = -1
                        configuracoesPDV.gravaLogLocal("ERRO AO LIBERAR INTEGRAÇÃO DAS PARCELAS DO FIDELIDADE" & vbCrLf & err.ToString)
                    Finally
                        conSQL.Close()
                        conSQL.Dispose()
                    End Try
                End Using
            End Using
        Else
            resp = 1
        End If
        Return resp
    End Function
    ''' <summary>
    ''' Removes the locally stored SAT coupon row only when both the local record id and the coupon
    ''' id match. It returns the number of rows deleted, or -1 on error without writing to the log.
    ''' </summary>
    Private Function deletaCupomSatTransmitidoWS(ByVal idCupom As String, ByVal idRegistroLocal As Integer) As Integer
        Dim resp As Integer
        Using conSQL As New SqlClient.SqlConnection(stringConSQL)
            Dim ConsultaSQL As String = "DELETE FROM CuponsSatFiscal " &
                    "WHERE IdRegistro =@idRegistroLocal " &
                    "AND Cupom =@idCupom "
            Using cmdSQL As New SqlClient.SqlCommand(ConsultaSQL, conSQL)
                cmdSQL.Parameters.AddWithValue("@idRegistroLocal", idRegistroLocal)
                ' A Nothing coupon id is sent as an empty string, so the command still gets a
                ' value for @idCupom.
                cmdSQL.Parameters.AddWithValue("@idCupom", If(idCupom, ""))
                Try
                    conSQL.Open()
                    resp = cmdSQL.ExecuteNonQuery()
                Catch err As Exception
                    resp = -1
                Finally
                    conSQL.Close()
                    conSQL.Dispose()
                End Try
            End Using
        End Using
        Return resp
    End Function
    ''' <summary>
    ''' Public entry point for attaching a customer CPF/CNPJ to a sale's item rows.
    ''' </summary>
    Public Function atualizaCPFCNPJCupom(ByVal cpfcnpj As String, ByVal numeroControleSatFiscal As Integer, ByVal caixa As Integer) As Integer
        Return atualizaCPFCNPJCupomPrivate(cpfcnpj, numeroControleSatFiscal, caixa)
    End Function
    Private Function atualizaCPFCNPJCupomPrivate(ByVal cpfcnpj As String, ByVal numeroControleSatFiscal As Integer, ByVal caixa As Integer) As Integer
        Dim resp As Integer
        Using conSQL As New SqlClient.SqlConnection(stringConSQL)
            ' Every item row with this control number and till gets the document, whatever its
            ' coupon type or release state.
            Dim ConsultaSQL As String = "UPDATE vendas_itens " &
                    "SET cpf_cnpj =@cpfcnpj " &
                    "WHERE controle_atualizacao_numero_cupom =@numeroControleSatFiscal " &
                    "AND numero_caixa =@caixa"
            Using cmdSQL As New SqlClient.SqlCommand(ConsultaSQL, conSQL)
                cmdSQL.Parameters.AddWithValue("@cpfcnpj", cpfcnpj)
                cmdSQL.Parameters.AddWithValue("@numeroControleSatFiscal", numeroControleSatFiscal)
                cmdSQL.Parameters.AddWithValue("@caixa", caixa)
                Try
                    conSQL.Open()
                    resp = cmdSQL.ExecuteNonQuery()
                Catch err As Exception
                    configuracoesPDV.gravaLogLocal("ERRO AO ATUALIZAR CPF/CNPJ NO CUPOM FISCAL" & vbCrLf & err.ToString)
                    resp = -1
                Finally
                    conSQL.Close()
                    conSQL.Dispose()
                End Try
            End Using
        End Using
        Return resp
    End Function
    ''' <summary>
    ''' The function returns a String, so success comes back as "1". Failures come back as a message
    ''' text or as the raw device response.
    ''' </summary>
    Public Function cancelaCupomFiscalSAT(ByVal idCupom As Integer, ByVal chave As String, ByVal numeroCaixa As Integer, ByVal cpfcnpjDestino As String, ByVal totalCupom As String, ByVal idOperador As Integer) As String
        Return cancelaCupomFiscalSATPrivate(idCupom, chave, numeroCaixa, cpfcnpjDestino, totalCupom, idOperador)
    End Function
    Private Function cancelaCupomFiscalSATPrivate(ByVal idCupom As Integer, ByVal chave As String, ByVal numeroCaixa As Integer, ByVal cpfcnpjDestino As String, ByVal totalCupom As String, ByVal idOperador As Integer) As String
        Dim resp As String = ""
        ' The cancellation XML is built first. If it comes back empty, nothing is sent and an
        ' empty string is returned.
        Dim XML As String = geraXmlCancelamento(chave, numeroCaixa, cpfcnpjDestino, totalCupom)
        Dim app As principal = Application.OpenForms.Item("principal")

        If XML <> "" Then
            ' When SatServer is 0, the XML is handed to the SAT server routine and only a reply of
            ' 1 counts as success. Any other setting sends the cancellation directly with a
            ' freshly generated session number.
            If app.configPDV.SatServer = 0 Then
                Dim enviaCancelamentoLocalSatServer As Integer = Me.enviaXMLCancelamentoParaSATSERVER(chave, XML, idCupom)
                If (enviaCancelamentoLocalSatServer = 1) Then
                    resp = 1
                Else
                    resp = "Não foi possivel enviar o cancelamento para o Servidor do SAT"
                End If
            Else
                ' The raw reply is treated as a pipe-separated text, and its first four characters
                ' decide success.
                Dim ret As String = CStr(enviaCancelamentoPrivate(idCupom, New configuracoesPDV().geraNumeroSessaoSatFiscal(), chave, XML, numeroCaixa, 0, ""))

                ' On an "OKOK" reply, field 6 (the seventh field after splitting on "|") holds the
                ' Base64 cancellation extract. That field is decoded as UTF-8 text and passed to
                ' printing, together with field 11.
                If Mid(ret, 1, 4) = "OKOK" Then
                    Dim splitExtratoCancelamentoBase64 As String = ret.Split("|")(6)
                    Dim caracteres() As Byte = Convert.FromBase64String(splitExtratoCancelamentoBase64)
                    Dim extratoCancelamentoMemoryStream As String = System.Text.Encoding.UTF8.GetString(caracteres)
                    imprimeExtratoCancelamento(idCupom, extratoCancelamentoMemoryStream, ret.Split("|")(11))

                    resp = 1
                    Dim BancoDeDados As New BancoDeDados
                    ' After printing, the cancellation is recorded locally with the "FF" code, the
                    ' machine's IPv4 and MAC addresses, its name and the operator. Only a result
                    ' of 1 keeps the success value.
                    Dim regDeleta As Integer = BancoDeDados.registraCancelamentoBancoLocalCupom(idCupom, "FF", numeroCaixa, app.configPDV.GetIPv4Address, app.configPDV.GetMacAddress, System.Environment.MachineName, idOperador)
                    If regDeleta = 1 Then
                        resp = 1                ' "Cupom SAT Fiscal cancelado com sucesso!"
                    Else
                        resp = "Erro ao inserir o cancelamento no banco de dados local, avise o suporte técnico!"
                    End If
                Else
                    ' Any reply that does not start with "OKOK" is returned to the caller
                    ' unchanged, so the caller sees the device's own message.
                    resp = ret
                End If
            End If
        End If

        Return resp
    End Function
    ''' <summary>
    ''' Builds a CFeCanc document from the stored PDV settings and the given arguments: a root
    ''' element with infCFe, then ide, emit, dest and total.
    ''' </summary>
    Private Function geraXmlCancelamento(ByVal chave As String, ByVal numeroCaixa As Integer, ByVal cpfcnpjDestino As String, ByVal totalCupom As String) As String
        Dim cfg As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
        Dim documentoXML As New XmlDocument

        Dim tagRaiz As XmlElement = documentoXML.CreateElement("CFeCanc")
        documentoXML.AppendChild(tagRaiz)
        Dim tagInfCFe As XmlElement = documentoXML.CreateElement("infCFe")
        tagRaiz.AppendChild(tagInfCFe)
        ' The chCanc attribute on infCFe carries the access key of the coupon being cancelled.
        tagInfCFe.Attributes.Append(documentoXML.CreateAttribute("chCanc")).InnerText = chave
        Dim tagIde As XmlElement = documentoXML.CreateElement("ide")
        tagInfCFe.AppendChild(tagIde)
        ' The software house CNPJ and signature come from the PDV configuration loaded at the
        ' start of this function.
        tagIde.AppendChild(documentoXML.CreateElement("CNPJ")).InnerText = cfg.SatFiscalCNPJSoftwareHouse
        tagIde.AppendChild(documentoXML.CreateElement("signAC")).InnerText = cfg.SatFiscalSignACSoftwareHouse
        ' The till number is zero-padded to three digits, so 7 becomes "007". A till of 1234 stays
        ' "1234", because the format sets only a minimum width.
        tagIde.AppendChild(documentoXML.CreateElement("numeroCaixa")).InnerText = numeroCaixa.ToString("000")
        ' The emit element is left with no children.
        Dim tagEmit As XmlElement = documentoXML.CreateElement("emit")
        tagInfCFe.AppendChild(tagEmit)
        Dim tagDest As XmlElement = documentoXML.CreateElement("dest")
        tagInfCFe.AppendChild(tagDest)
        ' Only the digits are kept, so "123.456.789-09" becomes "12345678909". That is 11 digits,
        ' so it goes into CPF.
        Dim cpfcnpjExtraido As String = configSistema.ExtractNumbers(cpfcnpjDestino)
        If cpfcnpjExtraido.Length = 11 Then
            ' The value is written with the digits alone, so any punctuation is dropped.
            tagDest.AppendChild(documentoXML.CreateElement("CPF")).InnerText = cpfcnpjExtraido
        ElseIf cpfcnpjDestino <> "" Then
            tagDest.AppendChild(documentoXML.CreateElement("CNPJ")).InnerText = cpfcnpjExtraido
        End If
        Dim tagTotal As XmlElement = documentoXML.CreateElement("total")
        ' total is appended with no content.
        tagTotal.InnerText = Nothing
        tagInfCFe.AppendChild(tagTotal)
        ' The document has no XML declaration node, so the returned string starts directly with
        ' the CFeCanc element.
        Return documentoXML.OuterXml
    End Function
End Class
