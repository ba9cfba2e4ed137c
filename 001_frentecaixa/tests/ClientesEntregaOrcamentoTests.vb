''' <summary>
''' Delivery clients (frm_clientes_entrega_cadastro_edicao) and budgets (frm_orcamento_novo_alterar,
''' F1), driven through their handlers on principal's thread.
''' </summary>
<Collection("Ambiente")>
Public Class ClientesEntregaOrcamentoTests

    ''' <summary>Runs acao on form nome from the form's own message loop, so its message boxes are answered.</summary>
    Private Shared Sub Quando(nome As String, acao As Action(Of Form))
        Ambiente.AoAbrir(nome, Sub(f) f.BeginInvoke(acao, f))
    End Sub

    <Fact>
    Public Sub ClienteEntregaGravadoEncontradoEAlterado()
        ' Each step runs on the UI thread through Ambiente.NaUI. The first form records a client
        ' under a new phone. A second instance then finds that client by the same phone, changes
        ' only the address and saves again.
        Ambiente.NaUI(Sub()
                          Dim frm As New frm_clientes_entrega_cadastro_edicao(Nothing)
                          frm.Show()
                          frm.textTelefone.Text = "11955550001"
                          ' This phone has no client yet, so the lookup fills nothing and the test
                          ' types the name, document and address itself before saving.
                          frm.buscaCliente(frm.textTelefone.Text)
                          frm.textNome.Text = "MARIA ENTREGA"
                          frm.textDocumento.Text = "123.456.789-09"
                          frm.textEndereco.Text = "RUA A"
                          Ambiente.Chama(frm, "btGravar_Click", frm, EventArgs.Empty)
                          ' After btGravar_Click, retornoCliente holds the saved client's id. Here
                          ' a positive id means the save happened, while the next test sees -1
                          ' when the save is refused.
                          Dim id As Integer = frm.retornoCliente
                          Assert.True(id > 0)

                          Dim edicao As New frm_clientes_entrega_cadastro_edicao(Nothing)
                          edicao.Show()
                          ' The lookup by the same phone must load the stored name and document
                          ' into the new form's fields; this is how the edit finds the existing
                          ' row.
                          edicao.buscaCliente("11955550001")
                          Assert.Equal("MARIA ENTREGA", edicao.textNome.Text)
                          Assert.Equal("123.456.789-09", edicao.textDocumento.Text)
                          edicao.textEndereco.Text = "RUA B"
                          Ambiente.Chama(edicao, "btGravar_Click", edicao, EventArgs.Empty)
                          ' The second save must keep the first id, so the change updates the
                          ' client instead of adding one. The read by id then shows the new
                          ' address in the database.
                          Assert.Equal(id, edicao.retornoCliente)
                          Assert.Equal("RUA B", New BancoDadosClientesEntrega().listaClienteEntrega(id, "", "").Single().Endereco)
                      End Sub)
    End Sub

    <Fact>
    Public Sub ClienteSemNomeNaoEGravadoEF4SegueSemCliente()
        ' A phone without a name must be refused: retornoCliente becomes -1 and the validation
        ' message is recorded.
        Ambiente.NaUI(Sub()
                          Dim frm As New frm_clientes_entrega_cadastro_edicao(Nothing)
                          frm.Show()
                          frm.textTelefone.Text = "11955550002"
                          Ambiente.Chama(frm, "btGravar_Click", frm, EventArgs.Empty)
                          Assert.Equal(-1, frm.retornoCliente)
                          ' After the refusal, F4 on the form leaves with retornoCliente 0, the
                          ' value for going on without a client.
                          Ambiente.Chama(frm, "frm_clientes_entrega_cadastro_edicao_KeyUp", frm, New KeyEventArgs(Keys.F4))
                          Assert.Equal(0, frm.retornoCliente)
                          ' Listing by this phone with id 0 must find nothing, which proves the
                          ' refused save stored no row.
                          Assert.Empty(New BancoDadosClientesEntrega().listaClienteEntrega(0, "11955550002", ""))
                      End Sub)
        ' Ambiente.Mensagens is read under a lock because the message boxes shown during the UI
        ' calls add to it.
        SyncLock Ambiente.Mensagens
            Assert.Contains("Informe o telefone e o nome do cliente!", Ambiente.Mensagens)
        End SyncLock
    End Sub

    <Fact>
    Public Sub OrcamentoSemClienteOuProdutoNaoEGravado()
        ' The flag is set only inside the open handler, so it proves that F1 really opened the
        ' budget form.
        Dim aberto As Boolean = False
        Quando("frm_orcamento_novo_alterar", Sub(f)
                                                 aberto = True
                                                 ' The test expects this code to match no product, so
                                                 ' adicionaProduto reports "Produto não encontrado!"
                                                 ' and adds no item. gravaOrcamento then has neither
                                                 ' client nor product and refuses with its own
                                                 ' message.
                                                 CType(f, frm_orcamento_novo_alterar).textCodigoProduto.Text = "0000000000000"
                                                 Ambiente.Chama(f, "adicionaProduto")
                                                 Ambiente.Chama(f, "gravaOrcamento")
                                                 f.Close()
                                             End Sub)
        ' F1 on principal opens the budgets (AtivaOrcamento = 1 in the shipped settings).
        Ambiente.NaUI(Sub() Ambiente.Chama(Ambiente.Principal, "principal_KeyUp", Ambiente.Principal, New KeyEventArgs(Keys.F1)))
        ' The flag is checked only after the F1 call has returned, once the queued action has run
        ' and closed the form.
        Assert.True(aberto)
        SyncLock Ambiente.Mensagens
            Assert.Contains("Produto não encontrado!", Ambiente.Mensagens)
            Assert.Contains("Informe o cliente e ao menos um produto do orçamento!", Ambiente.Mensagens)
        End SyncLock
    End Sub

    ''' <summary>
    ''' A budget written with a new client, a product and the seller's password; printed (laser
    ''' report and thermal text), sent to the back office, and opened as a sale on principal.
    ''' </summary>
    <Fact>
    Public Sub OrcamentoGravadoImpressoEnviadoEConvertidoEmVenda()
        Ambiente.NaUI(Sub()
                          Dim bd As New BancoDeDados
                          ' Seed data: a product at 12.50 for the budget line, seller 91 with
                          ' password 9191 for the password screen, and operator 91 for opening the
                          ' till later on.
                          bd.executaSQL("INSERT INTO produtos (codigo_produto, nome_produto, preco, und, aliquota, valor_aliquota, codigo_produto_retaguarda) VALUES ('7890000009101', 'CAFE ORCAMENTO', 12.50, 'UN', 'F', 0, 9101)")
                          bd.executaSQL("INSERT INTO vendedores (codigo_vendedor, nome_vendedor, senha) VALUES (91, 'VENDEDOR ORCAMENTO', '9191')")
                          bd.executaSQL("INSERT INTO operadores_caixa (codigo_operador, nome_operador, codigo_e_senha, permite_exclusao) VALUES (91, 'OPERADOR ORCAMENTO', '919191', 1)")
                      End Sub)
        ' Handlers are registered before the budget form runs. btCliente_Click opens the
        ' delivery-client form, which this handler fills and saves as the budget's client. Saving
        ' the budget opens the seller-password form, answered with 9191.
        Ambiente.AoAbrir("frm_clientes_entrega_cadastro_edicao", Sub(f)
                                                                       Dim c = CType(f, frm_clientes_entrega_cadastro_edicao)
                                                                       c.textTelefone.Text = "11955550003"
                                                                       c.textNome.Text = "JOAO ORCAMENTO"
                                                                       Ambiente.Chama(c, "btGravar_Click", c, EventArgs.Empty)
                                                                   End Sub)
        Ambiente.AoAbrir("frm_orcamento_senha_vendedor", Sub(f)
                                                              CType(f, frm_orcamento_senha_vendedor).textSenhaVendedor.Text = "9191"
                                                              Ambiente.Chama(f, "btOK_Click", f, EventArgs.Empty)
                                                          End Sub)
        ' NaUI also takes a Function and returns its value, so the saved budget row leaves the UI
        ' thread for the checks that follow.
        Dim orc As Orcamentos = Ambiente.NaUI(Function()
                                                  Dim frm As New frm_orcamento_novo_alterar
                                                  frm.Show()
                                                  Ambiente.Chama(frm, "btCliente_Click", frm, EventArgs.Empty)
                                                  frm.textCodigoProduto.Text = "7890000009101"
                                                  frm.textQtd.Text = "2"
                                                  Ambiente.Chama(frm, "adicionaProduto")
                                                  Ambiente.Chama(frm, "gravaOrcamento")
                                                  frm.Close()
                                                  ' After gravaOrcamento the grid's data source holds
                                                  ' the listed budgets. The new one is picked by its
                                                  ' client's name.
                                                  Return CType(frm.gdvOrcamentos.DataSource, List(Of Orcamentos)).Single(Function(o) o.NomeCliente = "JOAO ORCAMENTO")
                                              End Function)
        ' The total is the quantity times the price, 2 × 12.50 = 25.0. Seller 91 comes from the
        ' password answered above.
        Assert.Equal(25.0, orc.TotalPedido)
        Assert.Equal(91, orc.IdVendedor)

        Ambiente.NaUI(Sub()
                          Dim laser As New frm_orcamento_imprime_laser(orc.IdOrcamento, orc.Status)
                          ' The laser form is checked by the text of the first child of its
                          ' repOrcamento control, without printing anything.
                          Dim relatorio As String = laser.Controls.Find("repOrcamento", True)(0).Controls(0).Text
                          laser.Dispose()
                          Assert.Contains("JOAO ORCAMENTO", relatorio)
                          Assert.Contains("CAFE ORCAMENTO", relatorio)
                          ' montaOrcamentoTermicaPrivate is called by name through Ambiente.Chama
                          ' with the budget's fields. The text it returns must carry the budget
                          ' number and the product.
                          Dim termica As String = Ambiente.Chama(New cupomNaoFiscalImpressoraGenerica, "montaOrcamentoTermicaPrivate", orc.IdOrcamento, orc.IdCliente, orc.DataEmissao, orc.DataEntrega, orc.TotalPedido, orc.OBS, 1, 1, orc.IdVendedor)
                          Assert.Contains("ORCAMENTO N. " & orc.IdOrcamento, termica)
                          Assert.Contains("CAFE ORCAMENTO", termica)

                          ' sincronizaOrcamento sends budgets to the back office. After it, the
                          ' listing with these arguments must no longer include this budget. On
                          ' failure, the assert message shows the returned count and principal's
                          ' integration log.
                          Dim envio As Integer = New BancoDeDados().sincronizaOrcamento()
                          Assert.False(New BancoDadosOrcamento().listaOrcamentos(0, 0, "", "", "", 0, True, 0).Any(Function(o) o.IdOrcamento = orc.IdOrcamento), envio & " " & Ambiente.Principal.logIntegracaoERP)
                      End Sub)

        Ambiente.NaUI(Sub()
                          Dim p = Ambiente.Principal
                          ' Escape is pressed on principal first. If the till is then closed,
                          ' Alt+F2 starts the opening, and the entries 91 and 100 are confirmed
                          ' with Enter; 91 is the operator code seeded above.
                          Ambiente.Chama(p, "principal_KeyUp", p, New KeyEventArgs(Keys.Escape))
                          If p.statusCaixa = StatusCaixa.FECHADO Then
                              Ambiente.Chama(p, "principal_KeyUp", p, New KeyEventArgs(Keys.F2 Or Keys.Alt))
                              For Each entrada In {"91", "100"}
                                  p.textCaixaEntrada.Text = entrada
                                  Ambiente.Chama(p, "textCaixaEntrada_KeyPress", p.textCaixaEntrada, New KeyPressEventArgs(ChrW(Keys.Enter)))
                              Next
                          End If
                          Dim frm As New frm_orcamento_novo_alterar
                          frm.Show()
                          ' converteVenda turns the budget into principal's open sale. Principal
                          ' must then hold the budget id, its client, seller 91 and one item of
                          ' quantity 2.
                          Ambiente.Chama(frm, "converteVenda", orc)
                          Assert.Equal(orc.IdOrcamento, p.idOrcamentoVenda)
                          Assert.Equal(orc.IdCliente, p.idClienteEntregaOrcamento)
                          Assert.Equal(91, p.codigoVendedor)
                          Assert.Equal(2.0, CDbl(p.CupomFiscal.Single().ItemQtd))
                      End Sub)
        ' F5 pays the sale with cash; closing it marks the budget as sold.
        Quando("frm_pagamento_cupom", Sub(f)
                                          Dim pag = CType(f, frm_pagamento_cupom)
                                          ' The cash entry is found by its text ending in "
                                          ' DINHEIRO" rather than by a fixed index. Entering 25,00
                                          ' and pressing Enter pays the 25.0 total. If the sale
                                          ' did not finish, closing the form still lets the F5
                                          ' call return.
                                          pag.lstFormasPagamento.SelectedIndex = Enumerable.Range(0, pag.lstFormasPagamento.Items.Count).First(Function(i) pag.lstFormasPagamento.Items(i).ToString().EndsWith(" DINHEIRO"))
                                          pag.textCartaoFidelidade.Text = "25,00"
                                          Ambiente.Chama(pag, "textCartaoFidelidade_KeyDown", pag.textCartaoFidelidade, New KeyEventArgs(Keys.Enter))
                                          If Not pag.vendaFinalizada Then pag.Close()
                                      End Sub)
        Ambiente.NaUI(Sub() Ambiente.Chama(Ambiente.Principal, "principal_KeyUp", Ambiente.Principal, New KeyEventArgs(Keys.F5)))
        ' After F5, no receipt may be open, and the listing with status VENDA must find this
        ' budget exactly once.
        Assert.False(Ambiente.NaUI(Function() Ambiente.Principal.cupomAberto))
        Assert.Equal(1, New BancoDadosOrcamento().listaOrcamentos(orc.IdOrcamento, 0, "", "", "VENDA", 0, False, 0).Count)
    End Sub
End Class
