' Searches past sales tickets through the cupom web service and shows them in gdvCupons. From a
' clicked grid cell it reprints a receipt, pickup slip, installment booklet or stored quote, opens
' an ERP cancellation, or issues a new fiscal coupon through SAT or the ERP NFCe API; checked rows
' can also be issued in a batch. busca deserializes the service's XML into CupomReimpressaoCaixa
' rows and binds them to the grid. Each action then reads that row's cells by column name or fixed
' index and rebuilds the nested finalizadorasFrenteCaixa payments and cupomFiscalItens items as
' printing and fiscal types. Option Compare Text makes every = and <> string comparison here
' ignore case, so "nf" matches "NF", while String methods such as IndexOf and Split stay
' case-sensitive.
Option Compare Text
Imports System.Xml.Serialization
Imports System.IO

Public Class frm_manutencao_tickets
    ''' <summary>
    ''' Built once and shared by every search, because an XmlSerializer made with a custom root
    ''' attribute is not cached by the framework, and each new one generates its serialization code
    ''' again. The root name ListaDeCupons must match the root element of the XML returned by
    ''' listaCupomParaReimpressoes, or Deserialize throws.
    ''' </summary>
    Private Shared ReadOnly serializerListaCupons As XmlSerializer = New XmlSerializer(GetType(List(Of CupomReimpressaoCaixa)), New XmlRootAttribute("ListaDeCupons"))

    Private Sub frm_manutencao_tickets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblCountRegistros.Text = ""
        Label6.Text = ""
        Dim principal As principal = Application.OpenForms("principal")
        textNumeroCaixa.Text = principal.configPDV.NumeroCaixa
        dropTipoCupom.Items.Insert(0, "NF")
        dropTipoCupom.Items.Insert(1, "FF")
        dropTipoCupom.Items.Insert(2, "TODOS")
        dropTipoCupom.SelectedItem = "TODOS"
        lblTotalSelecionado.Text = ""
        btGerarCupomFiscal.Enabled = False
        lblInfoGeracaoCupom.Enabled = False
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reprints the current row. With 0 it prints the thermal receipt and then, when the sale has a
    ''' loyalty booklet, the loyalty proof; with 1 it skips the receipt and prints only that proof.
    ''' Payments and items are read from the row's Finalizadoras and ItensCupom cells and rebuilt as
    ''' the printer's own types before the calls to cupomNaoFiscalImpressoraGenerica.
    ''' </summary>
    Private Sub imprimeCupom(imprimeComprovanteFidelidadeDeFiscal As Integer)
        Dim listaValoresPagos As New List(Of valoresPagosPagamentoCupom)
        Dim data As String = ""
        Dim IdClienteEntregaIdClienteLocal As Integer = gdvCupons.CurrentRow.Cells("DadosClienteEntregaIdClienteLocal").Value
        Dim obsOrcamento As String = ""
        Dim DadosClienteEntrega As String = ""
        ' Each payment becomes one valoresPagosPagamentoCupom. data, obsOrcamento and
        ' DadosClienteEntrega are assigned inside the loop, so they hold the values seen at the
        ' last payment; with no payments they stay empty strings.
        For Each ff As finalizadorasFrenteCaixa In gdvCupons.CurrentRow.Cells("Finalizadoras").Value
            Dim p As New valoresPagosPagamentoCupom
            p.CodigoBandeira = ff.CodigoBandeira
            p.DescontoPagamento = ff.Desconto
            p.IdClienteFidelidade = ff.IdCliente
            p.NomeFormaPagamento = ff.FormaPagamento
            p.NumeroAutorizacao = ff.AutorizacaoCartao
            p.NumeroParcelamento = ff.QtdParcelas
            p.Valor = ff.ValorPago
            ' Change is added back only for DINHEIRO and PIX, so the printout shows the amount
            ' handed over: a payment of 42.50 with 7.50 change prints as 50.00. Other methods
            ' print the value as paid.
            If ff.Troco > 0 Then
                If p.NomeFormaPagamento = "DINHEIRO" Or p.NomeFormaPagamento = "PIX" Then
                    p.Valor += ff.Troco
                End If
            End If
            ' The quote note is read only when the row points to a local quote with an id above
            ' zero, since retornaObsOrcamento expects non-empty XML.
            If gdvCupons.CurrentRow.Cells("IdOrcamentoLocal").Value > 0 Then
                obsOrcamento = retornaObsOrcamento(gdvCupons.CurrentRow.Cells("DadosOrcamentoLocal").Value)
            End If
            DadosClienteEntrega = gdvCupons.CurrentRow.Cells("DadosClienteEntrega").Value
            data = ff.DataPagamento
            listaValoresPagos.Add(p)
        Next

        Dim listaItensCupons As New List(Of cupomFiscal)
        ' Items keep their stored Sequencia in ItemSquencia; both print calls order by it, so the
        ' printed order follows that field rather than the order the service returned.
        For Each f As cupomFiscalItens In gdvCupons.CurrentRow.Cells("ItensCupom").Value
            Dim cupFisc As New cupomFiscal
            cupFisc.CodigoProdutoRetaguarda = f.IdProduto
            cupFisc.ItemCodigoEAN = f.CodigoBarras
            cupFisc.ItemDescricao = f.NomeProduto
            cupFisc.ItemQtd = f.Qtd
            cupFisc.ItemValor = f.Preco
            cupFisc.ItemSquencia = f.Sequencia
            listaItensCupons.Add(cupFisc)
        Next

        Dim montaComanda As New cupomNaoFiscalImpressoraGenerica
        ' TP decides the last argument of the full sale copy in the loyalty proof: 1 for FF, 0
        ' otherwise.
        Dim TP As String = gdvCupons.CurrentRow.Cells("TP").Value
        Dim dadosCliente As String = ""

        ' Keeps only the text before the first Fone, trimmed, so a client cell such as 'NOME CPF
        ' 111 Fone 222' prints as 'Cliente: NOME CPF 111'. An empty Cliente cell leaves
        ' dadosCliente empty.
        If gdvCupons.CurrentRow.Cells("Cliente").Value <> "" Then
            dadosCliente = "Cliente: " & gdvCupons.CurrentRow.Cells("Cliente").Value.ToString().Split(New String() {"Fone"}, StringSplitOptions.None)(0).Trim
        End If

        ' The thermal receipt is printed only in mode 0, with items sorted by sequence and the
        ' payments built above.
        If imprimeComprovanteFidelidadeDeFiscal = 0 Then
            montaComanda.montaCupomFiscalTermica(listaItensCupons.OrderBy(Function(i) i.ItemSquencia).ToList(), gdvCupons.CurrentRow.Cells("NumeroCupom").Value,
                                              gdvCupons.CurrentRow.Cells("Troco").Value,
                                              listaValoresPagos,
                                              gdvCupons.CurrentRow.Cells("IdOperador").Value,
                                              gdvCupons.CurrentRow.Cells("NomeClienteFidelidade").Value,
                                              gdvCupons.CurrentRow.Cells("CodigoClienteFidelidade").Value,
                                              gdvCupons.CurrentRow.Cells("Desconto").Value,
                                              gdvCupons.CurrentRow.Cells("Operador").Value,
                                              data,
                                              IdClienteEntregaIdClienteLocal,
                                              gdvCupons.CurrentRow.Cells("IdOrcamentoLocal").Value,
                                              gdvCupons.CurrentRow.Cells("NumeroCaixa").Value,
                                              1, obsOrcamento, DadosClienteEntrega, dadosCliente)
        End If

        ' The loyalty proof is produced in either mode, but only when the row carries at least one
        ' booklet. It then needs at least one payment named FIDELIDADE, because that payment's
        ' value is read with FindAll(...)(0), which throws ArgumentOutOfRangeException on an empty
        ' result.
        Dim carne As List(Of carneCrediarioFidelidade) = gdvCupons.CurrentRow.Cells("CarneCrediarioFidelidade").Value
        If carne.Count > 0 Then
            ' The setting checked here comes from a fresh listaConfiguracoesPDV call, not from
            ' principal.configPDV.
            Dim configPdv As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
            Dim txtComprovFidelidade As String = ""
            ' When the flag is 1 the proof starts with a full non-fiscal copy of the sale;
            ' otherwise it holds only the contract text appended below.
            If configPdv.ImprimeCupomCompletoComprovanteFidelidade = 1 Then
                txtComprovFidelidade = montaComanda.montaCupomNaoFiscal(listaItensCupons.OrderBy(Function(i) i.ItemSquencia).ToList(), gdvCupons.CurrentRow.Cells("NumeroCupom").Value,
                                              gdvCupons.CurrentRow.Cells("Troco").Value,
                                              listaValoresPagos,
                                              gdvCupons.CurrentRow.Cells("IdOperador").Value,
                                              gdvCupons.CurrentRow.Cells("NomeClienteFidelidade").Value,
                                              gdvCupons.CurrentRow.Cells("CodigoClienteFidelidade").Value,
                                              gdvCupons.CurrentRow.Cells("Desconto").Value,
                                              gdvCupons.CurrentRow.Cells("Operador").Value,
                                              data,
                                              IdClienteEntregaIdClienteLocal,
                                              gdvCupons.CurrentRow.Cells("IdOrcamentoLocal").Value,
                                              gdvCupons.CurrentRow.Cells("NumeroCaixa").Value,
                                              1, obsOrcamento, DadosClienteEntrega, dadosCliente, IIf(TP = "FF", 1, 0))
                Dim nomeCliente As String = ""
                Dim idCliente As Integer
                If listaValoresPagos.FindAll(Function(i) i.NomeFormaPagamento = "FIDELIDADE").Count > 0 Then
                    nomeCliente = listaValoresPagos.FindAll(Function(i) i.NomeFormaPagamento = "FIDELIDADE")(0).NomeClienteFidelidade
                    idCliente = listaValoresPagos.FindAll(Function(i) i.NomeFormaPagamento = "FIDELIDADE")(0).IdClienteFidelidade
                End If
            End If
            ' The contract uses the row's loyalty client name, the value of the first FIDELIDADE
            ' payment, the ticket number and the row's Data, and is appended after the optional
            ' sale copy.
            txtComprovFidelidade &= montaComanda.montaContratoFidelidade(gdvCupons.CurrentRow.Cells("NomeClienteFidelidade").Value, listaValoresPagos.FindAll(Function(i) i.NomeFormaPagamento = "FIDELIDADE")(0).Valor, gdvCupons.CurrentRow.Cells("NumeroCupom").Value, gdvCupons.CurrentRow.Cells("Data").Value, "")
            ' The printed proof takes its installment count from the first booklet's
            ' ParcelasDetalhadas list, together with the text assembled above.
            montaComanda.imprimeComprovanteFidelidadeNaoFiscal(gdvCupons.CurrentRow.Cells("NumeroCupom").Value, gdvCupons.CurrentRow.Cells("CodigoClienteFidelidade").Value, gdvCupons.CurrentRow.Cells("NomeClienteFidelidade").Value, listaValoresPagos.FindAll(Function(i) i.NomeFormaPagamento = "FIDELIDADE")(0).Valor, carne(0).ParcelasDetalhadas.Count, gdvCupons.CurrentRow.Cells("Data").Value, txtComprovFidelidade)
        End If
    End Sub
    ''' <summary>
    ''' Returns the OBS of a quote stored as XML under root Orcamentos, but only when the XML holds
    ''' exactly one quote; zero or several quotes give an empty string. The input must be non-empty
    ''' XML, since XmlSerializer throws InvalidOperationException on an empty document.
    ''' </summary>
    Private Function retornaObsOrcamento(ByVal dados As String) As String
        Dim reader As TextReader = New StringReader(dados)
        Dim Serializer As XmlSerializer
        Serializer = New XmlSerializer(GetType(List(Of Orcamentos)), New XmlRootAttribute("Orcamentos"))
        Dim ListaDB As List(Of Orcamentos) = New List(Of Orcamentos)
        ListaDB = Serializer.Deserialize(reader)
        If ListaDB.Count = 1 Then
            Return ListaDB(0).OBS
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Turns the row's stored quote XML into a list and returns an empty list when the text is
    ''' empty or Nothing, because Visual Basic treats Nothing as equal to "". The quote-print branch
    ''' prints only when exactly one quote comes back.
    ''' </summary>
    Private Function deserializaOrcamento(ByVal dados As String) As List(Of Orcamentos)
        Dim lista As List(Of Orcamentos) = New List(Of Orcamentos)
        If dados <> "" Then
            Dim reader As TextReader = New StringReader(dados)
            Dim Serializer As XmlSerializer
            Serializer = New XmlSerializer(GetType(List(Of Orcamentos)), New XmlRootAttribute("Orcamentos"))
            lista = Serializer.Deserialize(reader)
        End If
        If lista.Count = 1 Then
            Return lista
        End If
        Return lista
    End Function

    ''' <summary>
    ''' Prints only the first booklet of the current row, and only if it has detailed installments.
    ''' A booklet without installments and a row without any booklet each end in a message box.
    ''' </summary>
    Private Sub imprimeCarnes()
        Dim carne As List(Of carneCrediarioFidelidade) = gdvCupons.CurrentRow.Cells("CarneCrediarioFidelidade").Value
        If carne.Count > 0 Then
            If carne(0).ParcelasDetalhadas.Count > 0 Then
                imprimeCarneFidelidade(gdvCupons.CurrentRow.Cells("CodigoClienteFidelidade").Value, gdvCupons.CurrentRow.Cells("NomeClienteFidelidade").Value, gdvCupons.CurrentRow.Cells("NumeroCupom").Value, carne(0))
            Else
                MsgBox("O carnê foi encontrado, mas as parcelas não foram encontradas!", MsgBoxStyle.Critical, "")
            End If
        Else
            MsgBox("Não existe carnê para a venda selecionada!", MsgBoxStyle.Information, "")
        End If
    End Sub

    ''' <summary>
    ''' Fills the booklet with the row's client code, name and ticket number before printing.
    ''' DataCompra is set to today's short date, not the sale's Data. Any exception from printing is
    ''' caught and shown with its full text, so the form stays usable.
    ''' </summary>
    Private Sub imprimeCarneFidelidade(ByVal idCliente As Integer, ByVal nomeCliente As String, ByVal numeroCupom As String, ByVal carne As carneCrediarioFidelidade)
        Try
            carne.IdCliente = idCliente
            carne.NomeCliente = nomeCliente
            carne.IdCupom = numeroCupom
            carne.DataCompra = FormatDateTime(Date.Now, DateFormat.ShortDate)
            ' imprimeCarne runs on a fresh instance and receives the filled booklet and the ticket
            ' number as arguments.
            Dim c As New carneCrediarioFidelidade
            c.imprimeCarne(carne, numeroCupom)
        Catch ex As Exception
            MsgBox("ERRO AO REIMPRIMIR O CARNÊ FIDELIDADE: " & vbNewLine & ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Issues a new SAT coupon for the grid row whose index arrives in indiceColuna. With
    ''' imprimePerguntaCPF 1 (single resend) it asks for the client document and may ask whether to
    ''' print. With 0 (batch from btGerarCupomFiscal) it sends no document and never prints. The XML
    ''' from CFeSatFiscal.geraXml goes to salvaXmlSatRedeEnviar or EnviaVendaSAT depending on
    ''' SatServer, and errors are only shown in message boxes.
    ''' </summary>
    Private Sub enviaSat(ByVal indiceColuna As Integer, ByVal imprimePerguntaCPF As Integer)
        Dim EnviaSAT As Boolean
        Dim listaFormasPagamentoCupom As New List(Of formasPagamentoCupom)
        ' Payments are copied without adding change, so ValorPago goes into the XML as stored.
        For Each f As finalizadorasFrenteCaixa In gdvCupons.Rows(indiceColuna).Cells("Finalizadoras").Value
            Dim fp As New formasPagamentoCupom
            fp.CodigoBandeiraCartao = f.CodigoBandeira
            fp.Desconto = f.Desconto
            fp.IdCliente = f.IdCliente
            fp.NomeFormaPagamento = f.FormaPagamento
            fp.NumeroAutorizacaoCartaoCredito = f.AutorizacaoCartao
            fp.QtdParcelamento = f.QtdParcelas
            fp.ValorPago = f.ValorPago
            listaFormasPagamentoCupom.Add(fp)
        Next

        Dim CPF_CNPJ As String = ""
        Dim lerPassageirosDoImobilizado As frm_pede_cpf_reenvio
        ' The dialog starts with the row's Documento, and the text left in its textCPFCNPJ box
        ' after closing is used. Clearing it sends the coupon without a document. In batch mode
        ' CPF_CNPJ stays empty.
        If imprimePerguntaCPF = 1 Then
            CPF_CNPJ = gdvCupons.Rows(indiceColuna).Cells("Documento").Value.ToString.Trim()
            lerPassageirosDoImobilizado = New frm_pede_cpf_reenvio(CPF_CNPJ)
            lerPassageirosDoImobilizado.ShowDialog()
            CPF_CNPJ = lerPassageirosDoImobilizado.textCPFCNPJ.Text.Trim
        End If


        Dim listaItens As New List(Of cupomFiscal)
        For Each i As cupomFiscalItens In gdvCupons.Rows(indiceColuna).Cells("ItensCupom").Value
            Dim item As New cupomFiscal
            item.CodigoProdutoRetaguarda = i.IdProduto
            item.ItemCodigoEAN = i.CodigoBarras
            item.ItemDescricao = i.NomeProduto
            item.ItemQtd = i.Qtd
            item.ItemValor = i.Preco
            ' TotalItem is quantity times price, for example 2.5 × 4.00 = 10.00; every item
            ' carries the same CPF_CNPJ.
            item.TotalItem = i.Qtd * i.Preco
            item.CnpjCpf = CPF_CNPJ
            listaItens.Add(item)
        Next

        Dim satfiscal As New CFeSatFiscal

        ' Builds the additional-info text that links the new coupon to the original sale. For
        ' ticket 123 on caixa 2 of filial 5 it reads ' VINCULACAO  N. 123 Data <Data> CX 2 FILIAL
        ' 5', with two spaces after VINCULACAO because both the &= and the += add one.
        Dim infoAdicionalCupom As String = " "
        infoAdicionalCupom &= "VINCULACAO "
        infoAdicionalCupom += " "
        infoAdicionalCupom += "N. " & gdvCupons.Rows(indiceColuna).Cells("NumeroCupom").Value & " Data " & gdvCupons.Rows(indiceColuna).Cells("Data").Value
        infoAdicionalCupom += " "
        infoAdicionalCupom += "CX " & gdvCupons.Rows(indiceColuna).Cells("NumeroCaixa").Value & " FILIAL " & gdvCupons.Rows(indiceColuna).Cells("IdFilial").Value
        Dim dadosCliente As String = ""
        If gdvCupons.Rows(indiceColuna).Cells("Cliente").Value <> "" Then
            ' The client text is first cut at Fone, as in imprimeCupom, before the CPF split
            ' below.
            dadosCliente = gdvCupons.Rows(indiceColuna).Cells("Cliente").Value.ToString().Split(New String() {"Fone"}, StringSplitOptions.None)(0).Trim
            ' Assumes the client text holds "CPF". The part before it is cleaned by
            ' limpaStringTotalAcentosEspacos, and the part after it is trimmed and appended right
            ' after "CPF" with no space. If "CPF" is absent, only the cleaned client text is
            ' appended.
            Dim partesCliente = dadosCliente.Split(New String() {"CPF"}, StringSplitOptions.None)
            Dim dadosClienteSemCPF = configuracoesPDV.limpaStringTotalAcentosEspacos(partesCliente(0).Trim)
            Dim cpfCliente = If(partesCliente.Length > 1, " CPF" & partesCliente(1).Trim, "")
            infoAdicionalCupom &= " Cliente: " & dadosClienteSemCPF & cpfCliente
        End If
        ' The first attempt passes True as geraXml's second argument; the retry further down
        ' passes False. A generation failure comes back inside the returned text, not as an
        ' exception.
        Dim xmlCFE As String = satfiscal.geraXml(0, True, listaItens, listaFormasPagamentoCupom, infoAdicionalCupom, gdvCupons.Rows(indiceColuna).Cells("NumeroCaixa").Value)
        Dim principal As principal = Application.OpenForms("principal")

        ' Any occurrence of ERROXMLSAT- in the result means no XML was built; the whole text is
        ' shown and nothing is sent.
        If xmlCFE.IndexOf("ERROXMLSAT-") < 0 Then
            Dim retornoEnviaVenda As String
            ' Printing starts enabled only for the single resend. There it can be turned off by
            ' the yes/no question when AtivaPerguntaImpressaoTicketSimNao is 1; batch sends always
            ' use 0.
            Dim imprimeNoCupom As Integer = 1
            If imprimePerguntaCPF = 1 Then
                If principal.configPDV.AtivaPerguntaImpressaoTicketSimNao = 1 Then
                    Dim result As MsgBoxResult = MsgBox("Imprime Cupom?", vbYesNo, "")
                    If result = MsgBoxResult.No Then
                        imprimeNoCupom = 0
                    End If
                End If
            Else
                imprimeNoCupom = 0
            End If

            ' With SatServer 0 the XML goes to salvaXmlSatRedeEnviar with this terminal's caixa
            ' number, and an empty return means success. Any other SatServer value sends directly
            ' with EnviaVendaSAT, where success is the exact text OK.
            If principal.configPDV.SatServer = 0 Then
                retornoEnviaVenda = satfiscal.salvaXmlSatRedeEnviar(xmlCFE, principal.configPDV.NumeroCaixa, 0)
                If retornoEnviaVenda = "" Then
                    EnviaSAT = True
                Else
                    EnviaSAT = False
                    MsgBox("ERRO:" & vbNewLine & retornoEnviaVenda, MsgBoxStyle.Critical, "")
                End If
            Else
                ' A new session number is requested for each send, and the original row's ticket
                ' number, caixa, type and date go with the XML.
                retornoEnviaVenda = satfiscal.EnviaVendaSAT(principal.configPDV.geraNumeroSessaoSatFiscal,
                                                                  principal.configPDV.SatFiscalCodigoAtivacao,
                                                                  xmlCFE, gdvCupons.Rows(indiceColuna).Cells("NumeroCupom").Value.ToString,
                                                                  0, "", imprimeNoCupom, 0,
                                                                  gdvCupons.Rows(indiceColuna).Cells("NumeroCaixa").Value,
                                                                  "", "", 0, 0, 0, 0, gdvCupons.Rows(indiceColuna).Cells("TP").Value.ToString, gdvCupons.Rows(indiceColuna).Cells("Data").Value.ToString)
                ' A failed answer is read as '|'-separated fields. The XML is rebuilt with False
                ' and sent once more only when there are at least three fields, the second lacks
                ' 'Erro na abertura' and the third is exactly 1460. Every other failure is shown
                ' as is. Example: 'x|msg|1460' triggers the retry; 'x|Erro na abertura|1460' does
                ' not.
                If retornoEnviaVenda <> "OK" Then
                    'AUTOFIX -> BANDEIRA 99 PARA BANDEIRA OUTROS - TOKEN SAT
                    If retornoEnviaVenda.Split("|").Length >= 3 Then
                        If retornoEnviaVenda.Split("|")(1).IndexOf("Erro na abertura") = -1 Then
                            If retornoEnviaVenda.Split("|")(2) = "1460" Then
                                xmlCFE = satfiscal.geraXml(0, False, listaItens, listaFormasPagamentoCupom, infoAdicionalCupom, gdvCupons.Rows(indiceColuna).Cells("NumeroCaixa").Value)
                                retornoEnviaVenda = satfiscal.EnviaVendaSAT(principal.configPDV.geraNumeroSessaoSatFiscal,
                                                                  principal.configPDV.SatFiscalCodigoAtivacao,
                                                                  xmlCFE, gdvCupons.Rows(indiceColuna).Cells("NumeroCupom").Value.ToString,
                                                                  0, "", imprimeNoCupom, 0,
                                                                  gdvCupons.Rows(indiceColuna).Cells("NumeroCaixa").Value,
                                                                  "", "", 0, 0, 0, 0, gdvCupons.Rows(indiceColuna).Cells("TP").Value.ToString, gdvCupons.Rows(indiceColuna).Cells("Data").Value.ToString)
                            Else
                                MsgBox("ERRO:" & vbNewLine & retornoEnviaVenda, MsgBoxStyle.Critical, "")
                            End If
                        Else
                            MsgBox("ERRO:" & vbNewLine & retornoEnviaVenda, MsgBoxStyle.Critical, "")
                        End If
                    Else
                        MsgBox("ERRO:" & vbNewLine & retornoEnviaVenda, MsgBoxStyle.Critical, "")
                    End If
                End If
                ' The outcome is judged on the last answer, so a successful retry counts as
                ' success; an empty answer gets its own message.
                If retornoEnviaVenda = "OK" Then
                    EnviaSAT = True
                ElseIf retornoEnviaVenda = "" Then
                    EnviaSAT = False
                    MsgBox("SEM RETORNO DO SAT FISCAL", MsgBoxStyle.Critical, "")
                Else
                    EnviaSAT = False
                    MsgBox("ERRO:" & vbNewLine & retornoEnviaVenda, MsgBoxStyle.Critical, "")
                End If
            End If
        Else
            EnviaSAT = False
            MsgBox("ERRO:" & vbNewLine & xmlCFE, MsgBoxStyle.Critical, "")
        End If
    End Sub

    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        busca()
    End Sub

    ''' <summary>
    ''' Queries the cupom web service at the endpoint stored in configuracoesPDV and binds the
    ''' result to the grid. Organization, filial and credentials come from the principal form. The
    ''' form is disabled during the call and re-enabled in Finally, whether the call succeeds,
    ''' reports ERRO- or throws.
    ''' </summary>
    Private Sub busca()
        lblCountRegistros.Text = ""
        lblTotalSelecionado.Text = ""
        Try
            Me.Enabled = False
            Label6.Text = ""
            Dim ws As New ServiceReferenceCupom.cupomSoapClient
            Dim configPDV As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
            ws.Endpoint.Address = New ServiceModel.EndpointAddress(configPDV.EndPointCupom)
            Dim lista As New List(Of CupomReimpressaoCaixa)
            Dim principal As principal = Application.OpenForms("principal")
            Dim dataInicio As String = dataSelecao.SelectionRange.Start.ToString("dd/MM/yyyy")
            Dim dataFim As String = dataSelecao.SelectionRange.Start.ToString("dd/MM/yyyy")
            Dim ret As String = ws.listaCupomParaReimpressoes(principal.configPDV.IdOrganizacao, principal.configPDV.IdFilial, IIf(IsNumeric(textNumeroCaixa.Text), textNumeroCaixa.Text, 0), IIf(IsNumeric(textNumeroTicket.Text), textNumeroTicket.Text, 0), textCPFCNPJ.Text, dataInicio, dataFim, principal.configPDV.UserWS, principal.configPDV.PassWS, IIf(IsNumeric(textCodigoCliente.Text), textCodigoCliente.Text, 0), IIf(dropTipoCupom.SelectedItem = "TODOS", "", dropTipoCupom.SelectedItem))
            Dim reader As TextReader = New StringReader(ret)
            ' The service reports errors inside its reply: any ERRO- clears the grid and shows the
            ' text without that prefix, and no deserialization is attempted.
            If ret.IndexOf("ERRO-") >= 0 Then
                gdvCupons.AutoGenerateColumns = False
                gdvCupons.DataSource = Nothing
                MsgBox(ret.Replace("ERRO-", ""), MsgBoxStyle.Information, "")
            Else
                ' Malformed XML makes Deserialize throw, which lands in the Catch below.
                lista = serializerListaCupons.Deserialize(reader)

                gdvCupons.AutoGenerateColumns = False
                gdvCupons.DataSource = lista
                ' Clearing CurrentCell leaves no row preselected, so the row actions act on the
                ' row the user clicks.
                gdvCupons.CurrentCell = Nothing
                ' Singular or plural caption by row count: 1 gives '1 registro retornado', 3 gives
                ' '3 registros retornados'.
                lblCountRegistros.Text = IIf(gdvCupons.Rows.Count > 1, gdvCupons.Rows.Count & " registros retornados", gdvCupons.Rows.Count & " registro retornado")
                ' Sum of Valor over every returned row with two decimals, independent of the check
                ' boxes.
                Label6.Text = "Total: " & FormatNumber(lista.Sum(Function(i) i.Valor), 2)
                If lista.Count > 0 Then
                    ' The batch button is offered only when rows exist and the fiscal printer name
                    ' contains SAT- or NFCE; IndexOf here is case-sensitive.
                    If configPDV.NomeImpressoraFiscal.IndexOf("SAT-") >= 0 Or configPDV.NomeImpressoraFiscal.IndexOf("NFCE") >= 0 Then
                        btGerarCupomFiscal.Enabled = True
                        lblInfoGeracaoCupom.Enabled = True
                    Else
                        btGerarCupomFiscal.Enabled = False
                        lblInfoGeracaoCupom.Enabled = False
                    End If
                Else
                    btGerarCupomFiscal.Enabled = False
                    lblInfoGeracaoCupom.Enabled = False
                End If
            End If
        Catch ex As Exception
            Me.Enabled = True
            ' The full exception goes to the local log before the message box.
            configuracoesPDV.gravaLogLocal("AO CARREGAR ITENS NA MANUTENÇÃO DE TICKETS" & vbNewLine & ex.ToString)
            MsgBox(ex.Message.ToCharArray, MsgBoxStyle.Critical, "")
        Finally
            Me.Enabled = True
            ' Focus goes back to the search button after every attempt.
            btBuscar.Focus()
        End Try
    End Sub

    Private Sub frm_manutencao_tickets_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' F5 repeats the search and F4 closes the form.
        If e.KeyCode = Keys.F5 Then
            busca()
        ElseIf e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens the client lookup modally and copies idClienteSelecionado into the client code filter;
    ''' busca sends 0 if that text is not numeric.
    ''' </summary>
    Private Sub buscaCliente()
        Dim consult As New frm_consultar_cliente
        consult.ShowDialog()
        textCodigoCliente.Text = consult.idClienteSelecionado
    End Sub

    ''' <summary>
    ''' Dispatches on the fixed position of the clicked column: 11 reprint, 17 SAT resend, 14
    ''' booklets, 15 quote, 16 cancellation, 13 NFCe issue and 0 the selection check box. Clicks
    ''' with RowIndex -1 (header) are ignored. Reordering or inserting grid columns changes which
    ''' action a column triggers. Every branch except the check box disables the form around its
    ''' work and calls AtivaFocuApp before and after.
    ''' </summary>
    Private Sub gdvCupons_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles gdvCupons.CellContentClick
        If e.ColumnIndex = 11 And Not e.RowIndex = -1 Then
            configuracoesPDV.AtivaFocuApp(Me)
            Me.Enabled = False
            Dim principal As principal = Application.OpenForms("principal")
            ' Cells(2) holds the ticket type. NF reprints the full receipt; FF shows a notice and
            ' prints only the loyalty proofs. Any other value prints nothing here but still
            ' reaches the pickup-slip step.
            Dim tipoCOrigem As String = gdvCupons.CurrentRow.Cells(2).Value
            If tipoCOrigem = "NF" Then
                imprimeCupom(0)
            ElseIf tipoCOrigem = "FF" Then
                Dim msgInfo As String = ""
                ' The notice mentions pickup slips only under the same '1' setting that prints
                ' them below.
                If principal.configPDV.AtivaComprovantePagamentoFichaParaRetirada = "1" Then
                    msgInfo &= "Será Reimpresso as Fichas de Retirada!" & vbNewLine
                End If
                msgInfo &= "Atenção! Não é possivel imprimir um ticket a partir de cupom fiscal, para imprimir o cupom fiscal deste ticket vá em F6 e depois em ALT + C"
                msgInfo &= vbNewLine
                msgInfo &= "CASO TENHA PAGMENTO EM FIDELIDADE SERÁ REIMPRESSO OS COMPROVANTES PARA ASSINATURA"
                MsgBox(msgInfo, MsgBoxStyle.Information, "")
                imprimeCupom(1)
            End If
            'verifica se gera ficha para retirada de itens
            If principal.configPDV.AtivaComprovantePagamentoFichaParaRetirada = "1" Then
                ' Pickup slips are rebuilt from ItensCupom including each item's discount, which
                ' the receipt path leaves out. They print for any ticket type when the setting is
                ' '1'.
                Dim itens As New List(Of cupomFiscal)
                For Each f As cupomFiscalItens In gdvCupons.CurrentRow.Cells("ItensCupom").Value
                    Dim itemCupom As New cupomFiscal
                    itemCupom.CodigoProdutoRetaguarda = f.IdProduto
                    itemCupom.ItemCodigoEAN = f.CodigoBarras
                    itemCupom.ItemDescricao = f.NomeProduto
                    itemCupom.ItemQtd = f.Qtd
                    itemCupom.ItemValor = f.Preco
                    itemCupom.ItemSquencia = f.Sequencia
                    itemCupom.ItemValorDesconto = f.Desconto
                    itens.Add(itemCupom)
                Next
                ' NumeroCupom and NumeroCaixa are converted to Integer here, so a non-numeric cell
                ' throws InvalidCastException.
                Dim numCUp As Integer = gdvCupons.CurrentRow.Cells("NumeroCupom").Value
                Dim idOp As Integer = gdvCupons.CurrentRow.Cells("IdOperador").Value
                Dim nomeOp As String = gdvCupons.CurrentRow.Cells("Operador").Value
                Dim numCx As Integer = gdvCupons.CurrentRow.Cells("NumeroCaixa").Value
                Dim data As String = gdvCupons.CurrentRow.Cells("Data").Value
                Dim montaComanda As New cupomNaoFiscalImpressoraGenerica
                montaComanda.montaCupomFichaRetirada(itens, numCUp, idOp, nomeOp, numCx, data, 1, 0)
            End If

            Me.Enabled = True
            configuracoesPDV.AtivaFocuApp(Me)
        ElseIf e.ColumnIndex = 17 And Not e.RowIndex = -1 Then '17 - Reenvia para o SAT
            configuracoesPDV.AtivaFocuApp(Me)
            Me.Enabled = False
            ' A resend needs confirmation because it creates a new taxed coupon; enviaSat then
            ' runs in single mode, with the document prompt.
            Dim result As MsgBoxResult = MsgBox("Confirma EMITIR NOVO CUPOM FISCAL ATRAVÉS DO SAT?" & vbNewLine & "CUIDADO! Isso irá gerar uma nova tributação!", vbYesNo, "SAT FISCAL")
            If result = MsgBoxResult.Yes Then
                enviaSat(gdvCupons.CurrentRow.Index, 1)
            End If
            Me.Enabled = True
            configuracoesPDV.AtivaFocuApp(Me)
        ElseIf e.ColumnIndex = 14 And Not e.RowIndex = -1 Then
            configuracoesPDV.AtivaFocuApp(Me)
            Me.Enabled = False
            imprimeCarnes()
            Me.Enabled = True
            configuracoesPDV.AtivaFocuApp(Me)
        ElseIf e.ColumnIndex = 15 And Not e.RowIndex = -1 Then
            configuracoesPDV.AtivaFocuApp(Me)
            Me.Enabled = False
            ' Uses the clicked row (e.RowIndex) and prints the quote only when exactly one is
            ' stored, with QtdViasOrcamento copies.
            Dim dadosOrcamento As String = gdvCupons.Rows(e.RowIndex).Cells("DadosOrcamentoLocal").Value
            Dim orcamentoCupom As List(Of Orcamentos) = deserializaOrcamento(dadosOrcamento)
            Dim principal As principal = Application.OpenForms("principal")
            If orcamentoCupom.Count = 1 Then
                Dim imp As New BancoDadosOrcamento
                imp.imprimeTermica(orcamentoCupom(0), principal.configPDV.QtdViasOrcamento)
            Else
                MsgBox("Não existe orçamento para o ticket selecionado", MsgBoxStyle.Information, "")
            End If
            Me.Enabled = True
            configuracoesPDV.AtivaFocuApp(Me)
        ElseIf e.ColumnIndex = 16 And Not e.RowIndex = -1 Then
            configuracoesPDV.AtivaFocuApp(Me)
            Me.Enabled = False
            Dim principal As principal = Application.OpenForms("principal")
            Dim emitirCupomCancelado As Boolean = True
            Dim retorno As Integer
            ' With AtivaSenhaExclusaoVenda '1', the manager password dialog must return a positive
            ' retornoInt, and zero or less cancels. That value is passed on to
            ' frm_cancela_cupom_no_erp; without the password check it is passed as 0.
            If principal.configPDV.AtivaSenhaExclusaoVenda = "1" Then
                Dim p As New frm_senha_gerencial(False)
                p.ShowDialog()
                retorno = p.retornoInt
                If retorno <= 0 Then
                    emitirCupomCancelado = False
                End If
            End If
            If emitirCupomCancelado Then
                ' The cancellation form receives NumeroCupom as an Integer, plus type, caixa and
                ' number read from fixed positions 2, 3 and 5.
                Dim idCupomLocal As Integer = gdvCupons.CurrentRow.Cells("NumeroCupom").Value
                Dim tipoCupom As String = gdvCupons.CurrentRow.Cells(2).Value '2 -> Indice coluna com tipoCupom 
                Dim numeroCaixa As Integer = gdvCupons.CurrentRow.Cells(3).Value
                Dim numeroCupom As String = gdvCupons.CurrentRow.Cells(5).Value
                Dim cancelaCupom As New frm_cancela_cupom_no_erp(idCupomLocal, tipoCupom, retorno, numeroCaixa, numeroCupom)
                cancelaCupom.ShowDialog()
            End If
            Me.Enabled = True
            configuracoesPDV.AtivaFocuApp(Me)
        ElseIf e.ColumnIndex = 13 And Not e.RowIndex = -1 Then
            configuracoesPDV.AtivaFocuApp(Me)
            Me.Enabled = False
            ' After confirmation, three dialogs collect the document (prefilled with Documento),
            ' an e-mail and the wpp value. Each value is taken as the dialog leaves it, so empty
            ' entries are sent empty.
            Dim result As MsgBoxResult = MsgBox("Confirma EMITIR NOVO CUPOM FISCAL NFCE?" & vbNewLine & "CUIDADO! Isso irá gerar uma nova tributação!", vbYesNo, "SAT FISCAL")
            If result = MsgBoxResult.Yes Then
                Dim CPF_CNPJ As String
                Dim lerPassageirosDoImobilizado As frm_pede_cpf_reenvio
                CPF_CNPJ = gdvCupons.Rows(e.RowIndex).Cells("Documento").Value.ToString.Trim()
                lerPassageirosDoImobilizado = New frm_pede_cpf_reenvio(CPF_CNPJ)
                lerPassageirosDoImobilizado.ShowDialog()
                CPF_CNPJ = lerPassageirosDoImobilizado.textCPFCNPJ.Text.Trim

                Dim Email_Cliente As String
                Dim lerEmailCliente As frm_pede_email_reenvio
                lerEmailCliente = New frm_pede_email_reenvio()
                lerEmailCliente.ShowDialog()
                Email_Cliente = lerEmailCliente.textEmail.Text.Trim

                Dim numero_wpp As String
                Dim form_numero_wpp As New frm_pede_wpp()
                form_numero_wpp.ShowDialog()
                numero_wpp = form_numero_wpp.numWpp

                Dim configPdv As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
                ' Issuing needs both URLApiErp and ClientKeyErp, and a Code of 0 from emiteNFCe
                ' means success.
                If configPdv.URLApiErp <> "" And configPdv.ClientKeyErp <> "" Then
                    Dim ret As IntegracaoApiErp.RetornoApi = emiteNFCe(e.RowIndex, CPF_CNPJ, Email_Cliente, numero_wpp, configPdv)
                    If ret.Code = 0 Then
                        MsgBox("NFCe Emitida com SUCESSO!", MsgBoxStyle.Information, "")
                        configuracoesPDV.AtivaFocuApp(Me)
                        Dim numCupom As String = gdvCupons.Rows(e.RowIndex).Cells("NumeroCupom").Value.ToString.Trim
                        Dim cupom As New cupomNaoFiscalImpressoraGenerica
                        ' The PDF returned under the pdf key is saved for printing. Any result
                        ' other than OK means the NFCe exists but printing failed, so the warning
                        ' tells the operator not to issue it again.
                        Dim ret_impressao As String = cupom.salvaNFCeParaImpressao(ret.Content("pdf"), numCupom)
                        If ret_impressao <> "OK" Then
                            MsgBox("Atenção! Foi gerada a NFCE mas houve um erro ao imprimir, NÃO É NECESSÁRIO GERAR UMA NOVA NFCE, para reimprimir vá em F6 > ALT + N para fazer a reimpressão!!!" & vbCr & ret_impressao, MsgBoxStyle.Critical, "")
                        End If
                        configuracoesPDV.AtivaFocuApp(Me)
                    Else
                        MsgBox("Erro ao emitir NFCe: " & ret.Msg, MsgBoxStyle.Exclamation, "")
                    End If
                Else
                    MsgBox("Falta Token e URL da Api Erp", MsgBoxStyle.Exclamation, "")
                End If
            End If
            Me.Enabled = True
            configuracoesPDV.AtivaFocuApp(Me)
        ElseIf e.ColumnIndex = 0 And Not e.RowIndex = -1 Then
            'ao selecionar soma as linhas selecionadas
            Dim valor As Decimal = 0D
            ' EditingCellFormattedValue is read instead of Value because, during CellContentClick,
            ' the clicked box's new state is not yet committed to Value. Example: checked rows of
            ' 10.00 and 5.50 show 'Total Selecionado: 15.50' in the current number format.
            For Each Row As DataGridViewRow In gdvCupons.Rows
                Dim ckb As DataGridViewCheckBoxCell = DirectCast(Row.Cells("Selecionar"), DataGridViewCheckBoxCell)
                If ckb.EditingCellFormattedValue = True Then
                    valor += Row.Cells("Valor").Value
                End If
            Next
            lblTotalSelecionado.Text = "Total Selecionado: " & FormatNumber(valor, 2)
        End If
    End Sub

    ''' <summary>
    ''' Builds an EmissaoNFCeInput for one grid row, with indiceColuna used as a row index. It sends
    ''' the input through ApiErpNfce.emitirNfce and returns the API answer unchanged. Items pass
    ''' first through cupomFiscal as FormatNumber text (quantity to 3 decimals; price, total and
    ''' discount to 2) and then into ItensEmissaoNFCeInput. Payments go straight into
    ''' FormasPagamentosNFCeInput.
    ''' </summary>
    Private Function emiteNFCe(indiceColuna As Integer, cpf_cnpj As String, email As String, wpp As String, configuracoesPDV As configuracoesPDV) As IntegracaoApiErp.RetornoApi
        Dim DadosCupom As New List(Of NfeItem)
        Dim desconto As Double = 0
        Dim listaCupomFiscal As New List(Of cupomFiscal)
        Dim itensCupom As Object = gdvCupons.Rows(indiceColuna).Cells("ItensCupom").Value
        For Each i As cupomFiscalItens In itensCupom
            Dim item As New cupomFiscal
            item.CodigoProdutoRetaguarda = i.IdProduto
            item.ItemCodigoEAN = i.CodigoBarras
            item.ItemDescricao = i.NomeProduto
            item.ItemQtd = FormatNumber(i.Qtd, 3)
            item.ItemValor = FormatNumber(i.Preco, 2)
            item.TotalItem = FormatNumber(i.Qtd * i.Preco, 2)
            item.CnpjCpf = cpf_cnpj
            item.ItemValorDesconto = FormatNumber(i.Desconto, 2)
            listaCupomFiscal.Add(item)
        Next
        Dim itensCupomApi As New List(Of IntegracaoApiErp.ItensEmissaoNFCeInput)
        For Each f As cupomFiscal In listaCupomFiscal
            ' CodigoProdutoRetaguarda carries the IdProduto, and the item discount goes into the
            ' Deconto property.
            Dim ItensEmissao As New IntegracaoApiErp.ItensEmissaoNFCeInput With {.IdProduto = f.CodigoProdutoRetaguarda,
                                                                                 .Preco = f.ItemValor,
                                                                                 .Quantidade = f.ItemQtd,
                                                                                 .Deconto = f.ItemValorDesconto,
                                                                                 .Ean = f.ItemCodigoEAN}
            itensCupomApi.Add(ItensEmissao)
        Next
        Dim formasPagamentosNFCeInputs As New List(Of IntegracaoApiErp.FormasPagamentosNFCeInput)
        For Each f As finalizadorasFrenteCaixa In gdvCupons.Rows(indiceColuna).Cells("Finalizadoras").Value
            ' For DINHEIRO and PIX the change is added to ValorPago before sending. Example:
            ' ValorPago 42.50 with Troco 7.50 is sent as 50.00. ValorPago is text, so the sum is
            ' computed as a number and stored back as text. The sum goes into a local copy, so the
            ' payment object held by the grid row keeps its original ValorPago.
            Dim valorPagoEnvio As String = f.ValorPago
            If f.Troco > 0 Then
                If f.FormaPagamento = "DINHEIRO" Or f.FormaPagamento = "PIX" Then
                    valorPagoEnvio += f.Troco
                End If
            End If
            Dim pg As New IntegracaoApiErp.FormasPagamentosNFCeInput With {.FormaPagamento = f.FormaPagamento,
                                                                           .Valor = valorPagoEnvio}
            ' desconto is overwritten on each payment, so TotalDesconto ends up as the last
            ' payment's Desconto, or 0 when the row has no payments.
            desconto = f.Desconto
            formasPagamentosNFCeInputs.Add(pg)
        Next
        ' NumeroCupom must convert to Int32. Filial comes from the settings passed in; operator
        ' and caixa come from the row.
        Dim emissaoNFCeInput As New IntegracaoApiErp.EmissaoNFCeInput With {.IdFilial = configuracoesPDV.IdFilial,
                                                                         .DocumentoCliente = cpf_cnpj,
                                                                       .Email = email,
                                                                       .Wpp = wpp,
                                                                       .NumeroCupom = Convert.ToInt32(gdvCupons.Rows(indiceColuna).Cells("NumeroCupom").Value),
                                                                       .IdOperador = gdvCupons.Rows(indiceColuna).Cells("IdOperador").Value,
                                                                       .NomeOperador = gdvCupons.Rows(indiceColuna).Cells("Operador").Value,
                                                                       .NumeroCaixa = gdvCupons.Rows(indiceColuna).Cells("NumeroCaixa").Value,
                                                                       .Itens = itensCupomApi,
                                                                       .FormasPagamentos = formasPagamentosNFCeInputs,
                                                                       .TotalDesconto = desconto}


        ' A new API client is created on each call with the URL and key from the settings passed
        ' in.
        Dim classNfce As New IntegracaoApiErp.ApiErpNfce(configuracoesPDV.URLApiErp, configuracoesPDV.ClientKeyErp)
        Return classNfce.emitirNfce(emissaoNFCeInput)
    End Function

    Private Sub btConsultarCliente_Click(sender As Object, e As EventArgs) Handles btConsultarCliente.Click
        buscaCliente()
    End Sub

    ''' <summary>
    ''' Issues fiscal coupons for every checked row. A printer name equal to NFCE (ignoring case)
    ''' sends each row through emiteNFCe with empty document, e-mail and wpp. A name containing SAT-
    ''' sends each row through enviaSat in batch mode. Any other name does nothing. The form stays
    ''' disabled for the whole loop.
    ''' </summary>
    Private Sub btGerarCupomFiscal_Click(sender As Object, e As EventArgs) Handles btGerarCupomFiscal.Click
        configuracoesPDV.AtivaFocuApp(Me)
        Me.Enabled = False
        Dim configPdv As configuracoesPDV = New configuracoesPDV().listaConfiguracoesPDV()
        If configPdv.NomeImpressoraFiscal = "NFCE" Then
            Dim result As MsgBoxResult = MsgBox("Confirma EMITIR NOVO CUPOM FISCAL NFCE?" & vbNewLine & "CUIDADO! Isso irá gerar uma nova tributação!", vbYesNo, "SAT FISCAL")
            If result = MsgBoxResult.Yes Then
                If configPdv.URLApiErp <> "" And configPdv.ClientKeyErp <> "" Then
                    Dim temCupomSelecionado As Integer
                    For Each row As DataGridViewRow In gdvCupons.Rows
                        Dim ckb As DataGridViewCheckBoxCell = DirectCast(row.Cells("Selecionar"), DataGridViewCheckBoxCell)
                        ' Failures are reported per row and the loop goes on. temCupomSelecionado
                        ' is set only when a row returns Code 0, so the closing notice appears
                        ' only after at least one success.
                        If ckb.EditingCellFormattedValue = True Then
                            Try
                                Dim ret As IntegracaoApiErp.RetornoApi = emiteNFCe(row.Index, "", "", "", configPdv)
                                If ret.Code <> 0 Then
                                    MsgBox("Erro ao emitir NFCe: " & ret.Msg, MsgBoxStyle.Exclamation, "")
                                Else
                                    temCupomSelecionado = 1
                                End If
                            Catch ex As Exception
                                MsgBox("Erro ao emitir NFCe: " & ex.ToString, MsgBoxStyle.Exclamation, "")
                            End Try
                        End If
                    Next
                    If temCupomSelecionado > 0 Then
                        MsgBox("Cupom enviados para emissão, aguarde aproximadamente 30 segundos e verifique em F6 e depois ALT + N se foram gerados, caso ocorra algum erro, entre em contato com nosso suporte!", MsgBoxStyle.Information, "")
                    End If
                Else
                    MsgBox("Falta Token e URL do Assinador do XML", MsgBoxStyle.Exclamation, "")
                End If
            End If
        ElseIf configPdv.NomeImpressoraFiscal.IndexOf("SAT-") >= 0 Then
            Dim result As MsgBoxResult = MsgBox("Confirma EMITIR CUPOM FISCAL DAS VENDAS SELECIONADAS?" & vbNewLine & "CUIDADO! Isso irá gerar uma nova tributação!", vbYesNo, "SAT FISCAL")
            If result = MsgBoxResult.Yes Then
                Dim temCupomSelecionado As Integer
                For Each row As DataGridViewRow In gdvCupons.Rows
                    Dim ckb As DataGridViewCheckBoxCell = DirectCast(row.Cells("Selecionar"), DataGridViewCheckBoxCell)
                    ' For SAT the flag is set before sending, so the notice appears whenever any
                    ' row was checked, even if enviaSat then showed errors.
                    If ckb.EditingCellFormattedValue = True Then
                        temCupomSelecionado = 1
                        enviaSat(row.Index, 0)
                    End If
                Next
                If temCupomSelecionado > 0 Then
                    MsgBox("Cupom enviados para emissão, aguarde uns 30 segundos e verifique em F6 e depois ALT + C se foram gerados", MsgBoxStyle.Information, "")
                End If
            End If
        End If
        Me.Enabled = True
        configuracoesPDV.AtivaFocuApp(Me)
    End Sub

    ''' <summary>
    ''' One ticket as returned by listaCupomParaReimpressoes. XmlSerializer fills it by public
    ''' property name, so renaming a property changes which XML element it reads. The grid binds a
    ''' list of these with AutoGenerateColumns off. The nested lists carry the payments, items and
    ''' loyalty booklets that the reprint and fiscal actions rebuild.
    ''' </summary>
    Public Class CupomReimpressaoCaixa
        Private _numeroCupom As String
        Public Property NumeroCupom() As String
            Get
                Return _numeroCupom
            End Get
            Set(ByVal value As String)
                _numeroCupom = value
            End Set
        End Property
        Private _Valor As Double
        ''' <summary>
        ''' Valor feeds both the Total caption after a search and the selected total from the check
        ''' boxes.
        ''' </summary>
        Public Property Valor() As Double
            Get
                Return _Valor
            End Get
            Set(ByVal value As Double)
                _Valor = value
            End Set
        End Property
        Private _data As String
        Public Property Data() As String
            Get
                Return _data
            End Get
            Set(ByVal value As String)
                _data = value
            End Set
        End Property
        Private _operador As String
        Public Property Operador() As String
            Get
                Return _operador
            End Get
            Set(ByVal value As String)
                _operador = value
            End Set
        End Property
        Private _documento As String
        Public Property Documento() As String
            Get
                Return _documento
            End Get
            Set(ByVal value As String)
                _documento = value
            End Set
        End Property
        Private _IdOrcamentoLocal As Integer
        Public Property IdOrcamentoLocal() As Integer
            Get
                Return _IdOrcamentoLocal
            End Get
            Set(ByVal value As Integer)
                _IdOrcamentoLocal = value
            End Set
        End Property
        Private _FinalizadorasCupom As List(Of finalizadorasFrenteCaixa)
        Public Property FinalizadorasCupom() As List(Of finalizadorasFrenteCaixa)
            Get
                Return _FinalizadorasCupom
            End Get
            Set(ByVal value As List(Of finalizadorasFrenteCaixa))
                _FinalizadorasCupom = value
            End Set
        End Property
        Private _ItensCupom As List(Of cupomFiscalItens)
        Public Property ItensCupom() As List(Of cupomFiscalItens)
            Get
                Return _ItensCupom
            End Get
            Set(ByVal value As List(Of cupomFiscalItens))
                _ItensCupom = value
            End Set
        End Property
        Private _carneCrediarioFidelidade As List(Of carneCrediarioFidelidade)
        Public Property CarneCrediarioFidelidade() As List(Of carneCrediarioFidelidade)
            Get
                Return _carneCrediarioFidelidade
            End Get
            Set(ByVal value As List(Of carneCrediarioFidelidade))
                _carneCrediarioFidelidade = value
            End Set
        End Property
        Private _troco As Double
        ''' <summary>
        ''' Whole-ticket change, passed to the receipt print; per-payment change is in
        ''' finalizadorasFrenteCaixa.Troco.
        ''' </summary>
        Public Property Troco() As Double
            Get
                Return _troco
            End Get
            Set(ByVal value As Double)
                _troco = value
            End Set
        End Property
        Private _IdOperador As Integer
        Public Property IdOperador() As Integer
            Get
                Return _IdOperador
            End Get
            Set(ByVal value As Integer)
                _IdOperador = value
            End Set
        End Property
        Private _NomeClienteFidelidade As String
        Public Property NomeClienteFidelidade() As String
            Get
                Return _NomeClienteFidelidade
            End Get
            Set(ByVal value As String)
                _NomeClienteFidelidade = value
            End Set
        End Property
        Private _codigoClienteFidelidade As String
        Public Property CodigoClienteFidelidade() As String
            Get
                Return _codigoClienteFidelidade
            End Get
            Set(ByVal value As String)
                _codigoClienteFidelidade = value
            End Set
        End Property
        Private _desconto As Double
        Public Property Desconto() As Double
            Get
                Return _desconto
            End Get
            Set(ByVal value As Double)
                _desconto = value
            End Set
        End Property
        Private _numeroCaixa As Integer
        Public Property NumeroCaixa() As Integer
            Get
                Return _numeroCaixa
            End Get
            Set(ByVal value As Integer)
                _numeroCaixa = value
            End Set
        End Property
        Private _idFilial As String
        Public Property IdFilial() As String
            Get
                Return _idFilial
            End Get
            Set(ByVal value As String)
                _idFilial = value
            End Set
        End Property
        Private _tipoCupom As String
        Public Property TipoCupom() As String
            Get
                Return _tipoCupom
            End Get
            Set(ByVal value As String)
                _tipoCupom = value
            End Set
        End Property
        Private _DadosClienteEntregaIdClienteLocal As Integer
        Public Property DadosClienteEntregaIdClienteLocal() As Integer
            Get
                Return _DadosClienteEntregaIdClienteLocal
            End Get
            Set(ByVal value As Integer)
                _DadosClienteEntregaIdClienteLocal = value
            End Set
        End Property
        Private _DadosOrcamentoLocal As String
        ''' <summary>
        ''' Quote XML under root Orcamentos, read by retornaObsOrcamento and deserializaOrcamento;
        ''' the latter treats empty text as no quote.
        ''' </summary>
        Public Property DadosOrcamentoLocal() As String
            Get
                Return _DadosOrcamentoLocal
            End Get
            Set(ByVal value As String)
                _DadosOrcamentoLocal = value
            End Set
        End Property

        Private _DadosClienteEntrega As String
        Public Property DadosClienteEntrega() As String
            Get
                Return _DadosClienteEntrega
            End Get
            Set(ByVal value As String)
                _DadosClienteEntrega = value
            End Set
        End Property

        Private _DadosClientePontuacao As String
        Public Property DadosClientePontuacao() As String
            Get
                Return _DadosClientePontuacao
            End Get
            Set(ByVal value As String)
                _DadosClientePontuacao = value
            End Set
        End Property
        Private _QtdCfeEmitidos As Integer
        Public Property QtdCfeEmitidos() As Integer
            Get
                Return _QtdCfeEmitidos
            End Get
            Set(ByVal value As Integer)
                _QtdCfeEmitidos = value
            End Set
        End Property
        Private _NomeVendedor As String
        Public Property NomeVendedor() As String
            Get
                Return _NomeVendedor
            End Get
            Set(ByVal value As String)
                _NomeVendedor = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One payment of a sale. ValorPago and DataPagamento are text, so adding change to ValorPago
    ''' relies on Visual Basic converting the string to a number.
    ''' </summary>
    <Serializable>
    Public Class finalizadorasFrenteCaixa
        Private _idPagamento As Integer
        Private _cupom As String
        Private _formaPagamento, _valorPago, _dataPagamento As String
        Private _idCliente, _idOperador As Integer
        Private _totalCupom As Decimal
        Private _idPdv As Integer
        Private _numeroCaixa As String
        Private _codigoBandeira As Integer
        Private _AutorizacaoCartao As String
        Private _tipoCupom As String
        Private _idOrganizacao As Integer
        Private _idVendedor As Integer
        Private _desconto As Decimal
        Private _qtdParcelas As Integer
        Private _dataRegistroBD As String
        Private _troco As Decimal
        Private _idEmpresa As String
        Private _totalGerarl As Decimal
        Private _qtdItens As Integer
        Private _statusCupom As String
        Private _motivoCancelamento As String
        Private _idContaReceberFidelidade As Integer

        Public Property IdPagamento() As Integer
            Get
                Return _idPagamento
            End Get
            Set(ByVal value As Integer)
                _idPagamento = value
            End Set
        End Property

        Public Property Cupom() As String
            Get
                Return _cupom
            End Get
            Set(ByVal value As String)
                _cupom = value
            End Set
        End Property

        Public Property FormaPagamento() As String
            Get
                Return _formaPagamento
            End Get
            Set(ByVal value As String)
                _formaPagamento = value
            End Set
        End Property

        Public Property ValorPago() As String
            Get
                Return _valorPago
            End Get
            Set(ByVal value As String)
                _valorPago = value
            End Set
        End Property

        Public Property DataPagamento() As String
            Get
                Return _dataPagamento
            End Get
            Set(ByVal value As String)
                _dataPagamento = value
            End Set
        End Property

        Public Property IdCliente() As Integer
            Get
                Return _idCliente
            End Get
            Set(ByVal value As Integer)
                _idCliente = value
            End Set
        End Property

        Public Property IdOperador() As Integer
            Get
                Return _idOperador
            End Get
            Set(ByVal value As Integer)
                _idOperador = value
            End Set
        End Property

        Public Property TotalCupom() As Decimal
            Get
                Return _totalCupom
            End Get
            Set(ByVal value As Decimal)
                _totalCupom = value
            End Set
        End Property

        Public Property IdPdv() As Integer
            Get
                Return _idPdv
            End Get
            Set(ByVal value As Integer)
                _idPdv = value
            End Set
        End Property
        Public Property NumeroCaixa() As String
            Get
                Return _numeroCaixa
            End Get
            Set(ByVal value As String)
                _numeroCaixa = value
            End Set
        End Property

        Public Property CodigoBandeira() As Integer
            Get
                Return _codigoBandeira
            End Get
            Set(ByVal value As Integer)
                _codigoBandeira = value
            End Set
        End Property
        Public Property AutorizacaoCartao() As String
            Get
                Return _AutorizacaoCartao
            End Get
            Set(ByVal value As String)
                _AutorizacaoCartao = value
            End Set
        End Property

        Public Property TipoCupom() As String
            Get
                Return _tipoCupom
            End Get
            Set(ByVal value As String)
                _tipoCupom = value
            End Set
        End Property
        Public Property IdOrganizacao() As Integer
            Get
                Return _idOrganizacao
            End Get
            Set(ByVal value As Integer)
                _idOrganizacao = value
            End Set
        End Property

        Public Property IdVendedor() As Integer
            Get
                Return _idVendedor
            End Get
            Set(ByVal value As Integer)
                _idVendedor = value
            End Set
        End Property

        Public Property Desconto() As Decimal
            Get
                Return _desconto
            End Get
            Set(ByVal value As Decimal)
                _desconto = value
            End Set
        End Property

        Public Property QtdParcelas() As Integer
            Get
                Return _qtdParcelas
            End Get
            Set(ByVal value As Integer)
                _qtdParcelas = value
            End Set
        End Property

        Public Property DataRegistroBD() As String
            Get
                Return _dataRegistroBD
            End Get
            Set(ByVal value As String)
                _dataRegistroBD = value
            End Set
        End Property
        Public Property Troco() As Decimal
            Get
                Return _troco
            End Get
            Set(ByVal value As Decimal)
                _troco = value
            End Set
        End Property
        Public Property IdEmpresa() As String
            Get
                Return _idEmpresa
            End Get
            Set(ByVal value As String)
                _idEmpresa = value
            End Set
        End Property
        Public Property TotalGeral() As Decimal
            Get
                Return _totalGerarl
            End Get
            Set(ByVal value As Decimal)
                _totalGerarl = value
            End Set
        End Property
        Public Property QtdItens() As Integer
            Get
                Return _qtdItens
            End Get
            Set(ByVal value As Integer)
                _qtdItens = value
            End Set
        End Property
        Public Property StatusCupom() As String
            Get
                Return _statusCupom
            End Get
            Set(ByVal value As String)
                _statusCupom = value
            End Set
        End Property
        Public Property MotivoCancelamento() As String
            Get
                Return _motivoCancelamento
            End Get
            Set(ByVal value As String)
                _motivoCancelamento = value
            End Set
        End Property

        Public Property IdContaReceberFidelidade() As Integer
            Get
                Return _idContaReceberFidelidade
            End Get
            Set(ByVal value As Integer)
                _idContaReceberFidelidade = value
            End Set
        End Property


        ''' <summary>
        ''' O ID DA ORGANIZAÇÃO
        ''' É USADO PARA FILTRO QUANDO PESQUISAR
        ''' </summary>
        ''' <param name="pIdOrganizacao"></param>
        Public Sub New(pIdOrganizacao As Integer)
            Me.IdOrganizacao = pIdOrganizacao
        End Sub

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to build payments from the
        ''' service XML.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies every property except IdOrganizacao, which stays 0 in the copy.
        ''' </summary>
        Public Sub New(ff As finalizadorasFrenteCaixa)
            Me.IdPagamento = ff.IdPagamento
            Me.IdPdv = ff.IdPdv
            Me.FormaPagamento = ff.FormaPagamento
            Me.ValorPago = ff.ValorPago
            Me.TotalCupom = ff.TotalCupom
            Me.Troco = ff.Troco
            Me.IdOperador = ff.IdOperador
            Me.CodigoBandeira = ff.CodigoBandeira
            Me.AutorizacaoCartao = ff.AutorizacaoCartao
            Me.QtdParcelas = ff.QtdParcelas
            Me.IdEmpresa = ff.IdEmpresa
            Me.Cupom = ff.Cupom
            Me.DataPagamento = ff.DataPagamento
            Me.Desconto = ff.Desconto
            Me.TotalGeral = ff.TotalGeral
            Me.IdVendedor = ff.IdVendedor
            Me.QtdItens = ff.QtdItens
            Me.StatusCupom = ff.StatusCupom
            Me.TipoCupom = ff.TipoCupom
            Me.DataRegistroBD = ff.DataRegistroBD
            Me.IdCliente = ff.IdCliente
            Me.MotivoCancelamento = ff.MotivoCancelamento
            Me.NumeroCaixa = ff.NumeroCaixa
            Me.IdContaReceberFidelidade = ff.IdContaReceberFidelidade
        End Sub
    End Class

    ''' <summary>
    ''' One sold item of a ticket. Its fields are mapped to cupomFiscal before printing or issuing.
    ''' </summary>
    Public Class cupomFiscalItens
        Private _idItemVendaCupom As Integer
        Private _idOrganizacao As Integer
        Private _idFilial As String
        Private _idProduto As Integer
        Private _idPdv As Integer
        Private _idOperador As String
        Private _cupomFiscal As String
        Private _codigoBarras As String
        Private _qtd As Decimal
        Private _preco As Decimal
        Private _numeroCaixa As String
        Private _statusItem As String
        Private _sequencia As String
        Private _nomeProduto As String
        Private _siglaUnidadeVenda As String
        Private _Desconto As String

        Public Property IdItemVendaCupom() As Integer
            Get
                Return _idItemVendaCupom
            End Get
            Set(ByVal value As Integer)
                _idItemVendaCupom = value
            End Set
        End Property

        Public Property IdOrganizacao() As Integer
            Get
                Return _idOrganizacao
            End Get
            Set(ByVal value As Integer)
                _idOrganizacao = value
            End Set
        End Property

        Public Property IdFilial() As String
            Get
                Return _idFilial
            End Get
            Set(ByVal value As String)
                _idFilial = value
            End Set
        End Property
        Public Property IdProduto() As Integer
            Get
                Return _idProduto
            End Get
            Set(ByVal value As Integer)
                _idProduto = value
            End Set
        End Property
        Public Property IdPdv() As Integer
            Get
                Return _idPdv
            End Get
            Set(ByVal value As Integer)
                _idPdv = value
            End Set
        End Property
        Public Property IdOperador() As String
            Get
                Return _idOperador
            End Get
            Set(ByVal value As String)
                _idOperador = value
            End Set
        End Property
        Public Property CupomFiscal() As String
            Get
                Return _cupomFiscal
            End Get
            Set(ByVal value As String)
                _cupomFiscal = value
            End Set
        End Property
        Public Property CodigoBarras() As String
            Get
                Return _codigoBarras
            End Get
            Set(ByVal value As String)
                _codigoBarras = value
            End Set
        End Property
        Public Property Qtd() As Decimal
            Get
                Return _qtd
            End Get
            Set(ByVal value As Decimal)
                _qtd = value
            End Set
        End Property
        ''' <summary>
        ''' Preco is exposed as text over a Decimal field. Setting it converts the string with the
        ''' current culture and throws InvalidCastException on non-numeric text, and reading it
        ''' returns the Decimal as text.
        ''' </summary>
        Public Property Preco() As String
            Get
                Return _preco
            End Get
            Set(ByVal value As String)
                _preco = value
            End Set
        End Property
        Public Property NumeroCaixa() As String
            Get
                Return _numeroCaixa
            End Get
            Set(ByVal value As String)
                _numeroCaixa = value
            End Set
        End Property
        Public Property StatusItem() As String
            Get
                Return _statusItem
            End Get
            Set(ByVal value As String)
                _statusItem = value
            End Set
        End Property
        Public Property Sequencia() As String
            Get
                Return _sequencia
            End Get
            Set(ByVal value As String)
                _sequencia = value
            End Set
        End Property
        Public Property NomeProduto() As String
            Get
                Return _nomeProduto
            End Get
            Set(ByVal value As String)
                _nomeProduto = value
            End Set
        End Property
        Public Property SiglaUnidadeVenda() As String
            Get
                Return _siglaUnidadeVenda
            End Get
            Set(ByVal value As String)
                _siglaUnidadeVenda = value
            End Set
        End Property

        ''' <summary>
        ''' Desconto is plain text; emiteNFCe formats it to two decimals and the pickup slip passes
        ''' it on unchanged.
        ''' </summary>
        Public Property Desconto() As String
            Get
                Return _Desconto
            End Get
            Set(ByVal value As String)
                _Desconto = value
            End Set
        End Property

        ''' <summary>
        ''' O ID DA ORGANIZAÇÃO
        ''' É USADO PARA FILTRO QUANDO PESQUISAR
        ''' </summary>
        ''' <param name="pIdOrganizacao"></param>
        Public Sub New(pIdOrganizacao As Integer)
            Me.IdOrganizacao = pIdOrganizacao
        End Sub

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to build items from the
        ''' service XML.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies every property except IdOrganizacao, which stays 0; Preco passes through its text
        ''' form on the way.
        ''' </summary>
        Public Sub New(cupom As cupomFiscalItens)
            Me.IdItemVendaCupom = cupom.IdItemVendaCupom
            Me.IdFilial = cupom.IdFilial
            Me.IdProduto = cupom.IdProduto
            Me.IdPdv = cupom.IdPdv
            Me.IdOperador = cupom.IdOperador
            Me.CodigoBarras = cupom.CodigoBarras
            Me.CupomFiscal = cupom.CupomFiscal
            Me.Qtd = cupom.Qtd
            Me.Preco = cupom.Preco
            Me.NumeroCaixa = cupom.NumeroCaixa
            Me.StatusItem = cupom.StatusItem
            Me.Sequencia = cupom.Sequencia
            Me.NomeProduto = cupom.NomeProduto
            Me.SiglaUnidadeVenda = cupom.SiglaUnidadeVenda
            Me.Desconto = cupom.Desconto
        End Sub

    End Class
End Class
