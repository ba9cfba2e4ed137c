''' <summary>
''' F5 on principal: frm_pagamento_cupom takes the payments and closes the sale. Each test opens a
''' sale through principal.registraVenda (as frm_busca_comanda does), presses F5 and works the
''' payment form the way its keys do.
''' </summary>
<Collection("Ambiente")>
Public Class PagamentoTests

    ''' <summary>
    ''' Opens a sale as operator 1 in VENDER state, with imprimeNaoFiscal taken from the argument.
    ''' Each price registers one unit of the same product 101, so only the price changes between
    ''' items. For example, "10,00" and "15,50" give two items totalling 25,50. Prices use comma
    ''' decimals, as the payment labels and stored values read them back.
    ''' </summary>
    Private Shared Sub AbreVenda(naoFiscal As Integer, ParamArray precos() As String)
        Ambiente.NaUI(Sub()
                          Dim p = Ambiente.Principal
                          ' An operator object is created only when none exists. Its id and name
                          ' are overwritten on every call, so each test starts with the same
                          ' operator whatever ran before.
                          If p.objOperador Is Nothing Then p.objOperador = New operador
                          p.objOperador.IdOperador = 1
                          p.objOperador.NomeOperador = "MARIA CAIXA"
                          p.statusCaixa = StatusCaixa.VENDER
                          ' The tests pass 1 and then read payments stored under "NF". The SAT
                          ' test passes 0 and reads them under "FF" with the SAT number.
                          p.imprimeNaoFiscal = naoFiscal
                          For Each preco In precos
                              Dim prod As New produtoPDV With {.CodigoProdutoRetaguarda = 101, .CodigoBarras = "7891000100103", .NomeProduto = "ARROZ TIPO 1 5KG",
                                  .NomeCupomTicket = "ARROZ TIPO 1 5KG", .UndProduto = "UN", .TipoAliquota = "T", .ValorAliquota = "18,00", .NCM = "21069090",
                                  .IBPTFederal = "4,20", .IBPTEstadual = "18,00", .ComposicaoProdutosFilhos = "", .QtdMinimaAtacado = "0", .PrecoAtacado = "0"}
                              ' Quantity is 1, so the item total equals the price. Both are
                              ' written out so that quantity, unit price and total agree when
                              ' registraVenda runs.
                              p.textQtd.Text = "1"
                              p.textPrecoUnitario.Text = preco
                              p.lblTotalItem.Text = preco
                              p.registraVenda(prod)
                          Next
                      End Sub)
    End Sub

    ''' <summary>
    ''' When form nome opens, acao runs on it from its own message loop, so the dialogs it opens
    ''' are answered too (Ambiente's answering timer does not re-enter its own tick).
    ''' </summary>
    Private Shared Sub Quando(nome As String, acao As Action(Of Form))
        ' The callback does not run acao inside the open notification. BeginInvoke posts it to the
        ' form's own queue, so the notification returns first and acao runs once the form is
        ' pumping its own messages.
        Ambiente.AoAbrir(nome, Sub(f) f.BeginInvoke(acao, f))
    End Sub

    ''' <summary>Presses F5 and runs acao on the payment form; the form is closed afterwards if the sale did not end.</summary>
    Private Shared Function Paga(acao As Action(Of frm_pagamento_cupom)) As frm_pagamento_cupom
        ' Both locals are captured by the lambda, which runs on principal's thread. An exception
        ' thrown there cannot reach the test thread directly, so it is stored in erro and rethrown
        ' after the key press.
        Dim frm As frm_pagamento_cupom = Nothing
        Dim erro As Exception = Nothing
        Quando("frm_pagamento_cupom", Sub(f)
                                          frm = CType(f, frm_pagamento_cupom)
                                          ' The Try keeps a failed assertion inside acao from
                                          ' skipping the Close below. An unclosed form would leave
                                          ' the F5 call waiting.
                                          Try
                                              acao(frm)
                                          Catch ex As Exception
                                              erro = ex
                                          End Try
                                          If Not frm.vendaFinalizada Then frm.Close()
                                      End Sub)
        ' F5 is delivered by calling principal's KeyUp handler with a KeyEventArgs, not by a real
        ' key press. The handler must be registered by Quando before this line, or the payment
        ' form would open with nobody working it.
        Ambiente.NaUI(Sub() Ambiente.Chama(Ambiente.Principal, "principal_KeyUp", Ambiente.Principal, New KeyEventArgs(Keys.F5)))
        ' The rethrow keeps the original exception as the inner one and copies its message, so an
        ' assertion that failed inside the form fails the test with the same text.
        If erro IsNot Nothing Then Throw New Exception(erro.Message, erro)
        ' Returns Nothing when the payment form never opened, for instance when principal refused
        ' F5.
        Return frm
    End Function

    ''' <summary>
    ''' Selects the payment method whose list text ends with a space and the given name. The loop
    ''' does not stop at the first match, so with several matches the last wins. With none, the
    ''' previous selection stays. The amount then goes into textCartaoFidelidade, and Enter through
    ''' its KeyDown handler adds the payment.
    ''' </summary>
    Private Shared Sub Adiciona(frm As frm_pagamento_cupom, forma As String, valor As String)
        For i = 0 To frm.lstFormasPagamento.Items.Count - 1
            If frm.lstFormasPagamento.Items(i).ToString().EndsWith(" " & forma) Then frm.lstFormasPagamento.SelectedIndex = i
        Next
        frm.textCartaoFidelidade.Text = valor
        Ambiente.Chama(frm, "textCartaoFidelidade_KeyDown", frm.textCartaoFidelidade, New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' Reads the stored payment rows of one coupon from the local database. The coupon type is "NF"
    ''' for tickets and "FF" for the SAT sale here. The last two arguments are passed as 0 and 1 in
    ''' every call.
    ''' </summary>
    Private Shared Function PagamentosDoCupom(numero As Integer, tipo As String) As List(Of formasPagamentoCupom)
        Return New BancoDeDados().listaPagamentosCupom(numero, tipo, 0, 1)
    End Function

    <Fact>
    Public Sub DinheiroComTrocoFechaTicketEDeixaCaixaPronto()
        ' Two items, 10,00 + 15,50 = 25,50, paid with 30,00 in cash leave 4,50 in change.
        AbreVenda(1, "10,00", "15,50")
        ' The number is read while the sale is still open, so the stored payments and items can be
        ' looked up after it closes.
        Dim numero As Integer = Ambiente.NaUI(Function() Ambiente.Principal.numeroCupomFiscalAberto)
        Dim frm = Paga(Sub(f) Adiciona(f, "DINHEIRO", "30,00"))
        Assert.True(frm.vendaFinalizada)
        Assert.Equal("troco: 4,50", frm.lblTroco.Text)
        ' The sale is over: no coupon open and no items left on principal, ready for the next
        ' customer.
        Assert.False(Ambiente.NaUI(Function() Ambiente.Principal.cupomAberto))
        Assert.Equal(0, Ambiente.NaUI(Function() Ambiente.Principal.CupomFiscal.Count))
        Dim pagos = PagamentosDoCupom(numero, "NF")
        ' One row even though more cash was handed over than was due. ValorPago holds the 25,50
        ' sale amount and Troco the 4,50 difference.
        Assert.Single(pagos)
        Assert.Equal("DINHEIRO", pagos(0).NomeFormaPagamento)
        Assert.Equal(25.5D, CDec(pagos(0).ValorPago))
        Assert.Equal(4.5D, CDec(pagos(0).Troco))
        ' The ticket's items were released for the back office under its number.
        Assert.Equal(2, New BancoDeDados().listaItensCupom(numero, "NF", 0, 1).Count)
    End Sub

    ''' <summary>principal's sync timer sends the paid ticket to the back office, where tickets maintenance (Alt+M) lists it.</summary>
    <Fact>
    Public Sub TicketPagoChegaARetaguardaPelaSincronizacao()
        AbreVenda(1, "12,00")
        Dim numero As Integer = Ambiente.NaUI(Function() Ambiente.Principal.numeroCupomFiscalAberto)
        Assert.True(Paga(Sub(f) Adiciona(f, "DINHEIRO", "12,00")).vendaFinalizada)
        ' The sync timer's tick is called directly instead of waiting for the timer to fire.
        Ambiente.NaUI(Sub() Ambiente.Chama(Ambiente.Principal, "Timer_Tick", Ambiente.Principal, EventArgs.Empty))
        Dim t = Ambiente.NaUI(Function()
                                  Dim f As New frm_manutencao_tickets()
                                  f.Show()
                                  f.textNumeroTicket.Text = numero.ToString()
                                  Return f
                              End Function)
        ' Polls the back office up to 30 times, one second apart, pressing Buscar each round. The
        ' loop exits as soon as one ticket is listed. On timeout the total assertion below fails
        ' with whatever the label last showed.
        For i = 1 To 30
            Ambiente.NaUI(Sub() Ambiente.Chama(t, "btBuscar_Click", t, EventArgs.Empty))
            If t.lblCountRegistros.Text = "1 registro retornado" Then Exit For
            Threading.Thread.Sleep(1000)
        Next
        ' The form is closed before the assertion, so a failing check does not leave it open for
        ' the next test.
        Ambiente.NaUI(Sub() t.Close())
        Assert.Equal("Total: 12,00", t.Label6.Text)
    End Sub

    <Fact>
    Public Sub DuasFormasDePagamento()
        AbreVenda(1, "40,00")
        Dim numero As Integer = Ambiente.NaUI(Function() Ambiente.Principal.numeroCupomFiscalAberto)
        Dim frm = Paga(Sub(f)
                           ' 25,00 on debit card against a 40,00 sale leaves 15,00, which the cash
                           ' payment then covers exactly.
                           Adiciona(f, "CARTAO DEBITO", "25,00")
                           Assert.Equal("falta: 15,00", f.lblRestante.Text)
                           Adiciona(f, "DINHEIRO", "15,00")
                       End Sub)
        Assert.True(frm.vendaFinalizada)
        ' The rows are ordered by SequenciaPagamento, so the expected names follow the order in
        ' which the payments were entered.
        Dim pagos = PagamentosDoCupom(numero, "NF").OrderBy(Function(p) p.SequenciaPagamento).ToList()
        Assert.Equal({"CARTAO DEBITO", "DINHEIRO"}, pagos.Select(Function(p) p.NomeFormaPagamento).ToArray())
        Assert.Equal(40D, pagos.Sum(Function(p) CDec(p.ValorPago)))
    End Sub

    ''' <summary>
    ''' Until the total is covered the sale stays open; a card can't pay more than what is left,
    ''' and leaving the screen keeps the sale open on principal.
    ''' </summary>
    <Fact>
    Public Sub PagamentoMenorQueOTotalNaoFechaEVoltaParaAVenda()
        AbreVenda(1, "50,00")
        Dim frm = Paga(Sub(f)
                           ' 20,00 in cash on 50,00 leaves 30,00. The 40,00 card payment then
                           ' exceeds that remainder and is refused, so the list still holds one
                           ' payment.
                           Adiciona(f, "DINHEIRO", "20,00")
                           Assert.Equal("falta: 30,00", f.lblRestante.Text)
                           Adiciona(f, "CARTAO CREDITO", "40,00")
                           Assert.Equal(1, f.listaValoresPagoCupom.Count)
                           ' The limit is the remaining 30,00 itself: one cent more is refused,
                           ' the exact amount accepted.
                           Assert.False(f.validaValoresFidelidade(30.01))
                           Assert.True(f.validaValoresFidelidade(30))
                       End Sub)
        ' Paga closed the form because the sale did not end, and principal kept the coupon open.
        Assert.False(frm.vendaFinalizada)
        Assert.Contains(Ambiente.Mensagens, Function(m) m.Contains("SUPERA O VALOR TOTAL"))
        Assert.True(Ambiente.NaUI(Function() Ambiente.Principal.cupomAberto))
        ' Back to the open sale: F5 again pays it.
        Assert.True(Paga(Sub(f) Adiciona(f, "DINHEIRO", "50,00")).vendaFinalizada)
        Assert.False(Ambiente.NaUI(Function() Ambiente.Principal.cupomAberto))
    End Sub

    <Fact>
    Public Sub DescontoEmPercentualEEmValor()
        AbreVenda(1, "100,00")
        Dim numero As Integer = Ambiente.NaUI(Function() Ambiente.Principal.numeroCupomFiscalAberto)
        Dim frm = Paga(Sub(f)
                           ' The handler is registered again before each F2, each time with its
                           ' own value, and runs when frm_desconto opens.
                           Quando("frm_desconto", Sub(d) Ambiente.Chama(Desconto(d, "5"), "descontoPercentual"))
                           Ambiente.Chama(f, "frm_pagamento_cupom_KeyUp", f, New KeyEventArgs(Keys.F2))
                           ' 5 percent of 100,00 gives 5,00.
                           Assert.Equal("desconto: 5,00", f.lblDesconto.Text)
                           Quando("frm_desconto", Sub(d) Ambiente.Chama(Desconto(d, "3,50"), "descontoValor"))
                           Ambiente.Chama(f, "frm_pagamento_cupom_KeyUp", f, New KeyEventArgs(Keys.F2))
                           ' The 3,50 value discount adds to the earlier 5,00 rather than
                           ' replacing it, giving 8,50. That leaves 100,00 − 8,50 = 91,50 to pay.
                           Assert.Equal("desconto: 8,50", f.lblDesconto.Text)
                           Assert.Equal("falta: 91,50", f.lblRestante.Text)
                           Adiciona(f, "DINHEIRO", "91,50")
                       End Sub)
        Assert.True(frm.vendaFinalizada)
        Dim pago = PagamentosDoCupom(numero, "NF").Single()
        ' The whole discount and the net amount are stored on the single payment row.
        Assert.Equal(8.5D, CDec(pago.Desconto))
        Assert.Equal(91.5D, CDec(pago.ValorPago))
    End Sub

    ''' <summary>Above LimiteDescontoMaximo (10% as shipped) the manager password is asked; refused, no discount.</summary>
    <Fact>
    Public Sub DescontoAcimaDoLimiteSemSenhaGerencialNaoEDado()
        AbreVenda(1, "100,00")
        Dim frm = Paga(Sub(f)
                           ' The password handler is registered before the discount one, because
                           ' the password form opens from within the discount action. Closing it
                           ' unanswered counts as refusal.
                           Quando("frm_senha_gerencial", Sub(s) s.Close())
                           Quando("frm_desconto", Sub(d)
                                                                ' 20,00 on a 100,00 sale is 20 percent, above the
                                                                ' limit, so the password is asked.
                                                                Ambiente.Chama(Desconto(d, "20"), "descontoValor")
                                                                ' The discount form is closed explicitly, since
                                                                ' after the refusal it may still be open and would
                                                                ' hold F2's call.
                                                                d.Close()
                                                            End Sub)
                           Ambiente.Chama(f, "frm_pagamento_cupom_KeyUp", f, New KeyEventArgs(Keys.F2))
                           Assert.Equal("desconto: 0,00", f.lblDesconto.Text)
                           Assert.Equal("falta: 100,00", f.lblRestante.Text)
                           Adiciona(f, "DINHEIRO", "100,00")
                       End Sub)
        Assert.True(frm.vendaFinalizada)
    End Sub

    ''' <summary>
    ''' FIDELIDADE in 3 instalments for the seed customer 1: frm_cartao_fidelidade splits 100,00 as
    ''' 33,34 + 33,33 + 33,33, the carnê goes with the payment and the instalments are stored.
    ''' </summary>
    <Fact>
    Public Sub FidelidadeParceladaComCarne()
        AbreVenda(1, "100,00")
        Dim parcelas As List(Of parcelasCarneFidelidade) = Nothing
        Dim frm = Paga(Sub(f)
                           Quando("frm_cartao_fidelidade", Sub(c)
                                                                         Dim cf = CType(c, frm_cartao_fidelidade)
                                                                         ' Three instalments are chosen before the customer
                                                                         ' is searched and selected.
                                                                         cf.dropParcelamento.SelectedValue = 3
                                                                         cf.buscarCliente("529.982.247-25", 0)
                                                                         cf.selectCliente()
                                                                         ' Closes the loyalty form only when no payment was
                                                                         ' recorded, so a failed customer selection cannot
                                                                         ' leave the test waiting on it.
                                                                         If f.listaValoresPagoCupom.Count = 0 Then cf.Close()
                                                                     End Sub)
                           Adiciona(f, "FIDELIDADE", "100,00")
                           ' Read while the payment form is still open, from the carnê the loyalty
                           ' payment attached to it.
                           parcelas = f.carneLojaFidelidade.ParcelasDetalhadas
                       End Sub)
        Assert.True(frm.vendaFinalizada)
        Assert.Equal("JOSE DA SILVA", frm.lblNomeCliente.Text)
        ' 100,00 / 3 gives 33,33 three times, which is 99,99. The missing 0,01 goes to the first
        ' instalment, 33,34.
        Assert.Equal({33.34D, 33.33D, 33.33D}, parcelas.Select(Function(p) p.ValorParcela).ToArray())
        Assert.Equal(3, frm.listaValoresPagoCupom.Single().NumeroParcelamento)
        ' The stored instalments of this carnê's coupon must add back to the full 100,00.
        Assert.Equal(100D, New BancoDeDados().listaParcelasFidelidade().Where(Function(p) p.IdCupom = frm.carneLojaFidelidade.IdCupom).Sum(Function(p) p.ValorParcela))
    End Sub

    ''' <summary>
    ''' F3 sale closed through the SAT stand-in: geraXml reads the stored items and payments,
    ''' EnviaVendaSAT records the CF-e and the payments are released under its number.
    ''' </summary>
    <Fact>
    Public Sub VendaFiscalFechadaPeloSat()
        Ambiente.NaUI(Sub()
                          Dim prod As New produtoPDV With {.CodigoProdutoRetaguarda = 101, .CodigoBarras = "7891000100103", .NomeProduto = "ARROZ TIPO 1 5KG",
                              .NomeCupomTicket = "ARROZ TIPO 1 5KG", .PrecoProduto = "24,90", .UndProduto = "UN", .TipoAliquota = "T", .ValorAliquota = "18,00",
                              .NCM = "21069090", .ImpostoCodigoCFOP = "5102", .ImpostoCodigoOrigem = "0", .ImpostoCodigoCST = "00", .ImpostoCodigoCSOSN = "102",
                              .ImpostoCodigoPIS = "01", .ImpostoCodigoCOFINS = "01", .AliquotaPIS = "0,65", .AliquotaCOFINS = "3,00", .ComposicaoProdutosFilhos = "",
                              .IBPTFederal = "4,20", .IBPTEstadual = "18,00", .QtdMinimaAtacado = "0", .PrecoAtacado = "0", .Marca = "", .ImpostoCEST = "",
                              .ImpostoCodigoANP = "", .ImpostoDescricaoANP = ""}
                          ' The product is loaded into the local database only when its barcode
                          ' lookup finds nothing, so repeated runs do not load it twice.
                          If New BancoDeDados().coletaInformacoesDoItemParaVenda("7891000100103", 0) Is Nothing Then
                              Call New BancoDeDados().carregaNovosItemDaCarga(New List(Of produtoPDV) From {prod})
                          End If
                      End Sub)
        ' principal_Load turns the SAT on after its communication check; the sale here needs it on.
        Ambiente.NaUI(Sub() Ambiente.Principal.satAtivado = 1)
        ' imprimeNaoFiscal 0 sends the sale down the fiscal route, so the payments below are
        ' stored under "FF".
        AbreVenda(0, "24,90")
        Dim frm = Paga(Sub(f) Adiciona(f, "DINHEIRO", "30,00"))
        ' On failure the assertion message joins every message the program showed, to explain why
        ' the sale did not close.
        Assert.True(frm.vendaFinalizada, String.Join(" | ", Ambiente.Mensagens))
        ' Val turns a missing or non-numeric SAT number into 0, which the next assertion rejects.
        Dim numero As Integer = Val(Ambiente.NaUI(Function() Ambiente.Principal.numeroCupomFiscalSATGerado))
        Assert.True(numero > 0)
        Dim pago = PagamentosDoCupom(numero, "FF").Single()
        ' 30,00 handed over for 24,90 leaves 5,10 in change.
        Assert.Equal(24.9D, CDec(pago.ValorPago))
        Assert.Equal(5.1D, CDec(pago.Troco))
    End Sub

    ''' <summary>
    ''' Fills the discount field and returns the same form, so the caller can pass it straight to
    ''' Ambiente.Chama.
    ''' </summary>
    Private Shared Function Desconto(d As Form, valor As String) As Form
        CType(d, frm_desconto).textValorDesconto.Text = valor
        Return d
    End Function
End Class
