Imports System.IO

''' <summary>
''' The jobs that go through the back office's SOAP services, run from the program's own forms
''' (Funções and the screens it opens) against the back-office stand-in and its seed data.
''' </summary>
<Collection("Ambiente")>
Public Class RetaguardaTests

    ''' <summary>Runs acao on principal's thread and returns the messages it showed.</summary>
    Private Shared Function Diz(acao As Action) As String()
        ' Counts the messages before running acao, then returns only the ones added after, or an
        ' empty array. Both reads are locked against the thread that appends messages.
        Dim n As Integer
        SyncLock Ambiente.Mensagens
            n = Ambiente.Mensagens.Count
        End SyncLock
        Ambiente.NaUI(acao)
        SyncLock Ambiente.Mensagens
            Return Ambiente.Mensagens.Skip(n).ToArray()
        End SyncLock
    End Function

    ''' <summary>Creates and shows a form on principal's thread, as Funções opens it.</summary>
    Private Shared Function Abre(Of T As Form)(cria As Func(Of T)) As T
        ' The form is built and shown on principal's thread, so its handle and controls belong to
        ' that thread like the program's own forms.
        Return Ambiente.NaUI(Function()
                                 Dim f = cria()
                                 f.Show()
                                 Return f
                             End Function)
    End Function

    Private Shared Sub Clica(f As Form, botao As String)
        ' Calls the form's own "<button>_Click" handler with the form as sender, rather than
        ' clicking a control.
        Ambiente.Chama(f, botao & "_Click", f, EventArgs.Empty)
    End Sub

    ''' <summary>The payment form, when it opens, confirms with the values it was given and closes itself.</summary>
    Private Shared Sub ConfirmaPagamento()
        Ambiente.AoAbrir("frm_paga_conta_receber", Sub(p) Clica(p, "btConfirmar"))
    End Sub

    Private Shared Sub ClicaCelula(grade As DataGridView, coluna As Integer, linha As Integer)
        ' Sets CurrentCell first, so the grid's current cell and the event arguments point at the
        ' same cell. The handler name is built from the grid's Name and looked up on the form that
        ' holds the grid.
        grade.CurrentCell = grade.Rows(linha).Cells(coluna)
        Ambiente.Chama(grade.FindForm(), grade.Name & "_CellContentClick", grade, New DataGridViewCellEventArgs(coluna, linha))
    End Sub

    ''' <summary>The till open for operator 1 with no sale, in ticket mode as F8 sets it.</summary>
    Private Shared Sub CaixaAberto()
        Ambiente.NaUI(Sub()
                          Dim p = Ambiente.Principal
                          If p.objOperador Is Nothing Then p.objOperador = New operador
                          p.objOperador.IdOperador = 1
                          p.objOperador.NomeOperador = "MARIA CAIXA"
                          p.statusCaixa = StatusCaixa.VENDER
                          p.imprimeNaoFiscal = 1
                          ' SAT off and imprimeNaoFiscal 1 keep any sale on the ticket route.
                          p.satAtivado = 0
                      End Sub)
    End Sub

    ''' <summary>Cancels the sale a test opened (Alt+F9), leaving the till ready.</summary>
    Private Shared Sub CancelaVenda()
        ' cancelaCupom is called only when items exist. The assertion then holds either way, so
        ' the helper can run after a test that opened no sale.
        Ambiente.NaUI(Sub() If Ambiente.Principal.CupomFiscal.Count > 0 Then Ambiente.Chama(Ambiente.Principal, "cancelaCupom"))
        Assert.Equal(0, Ambiente.NaUI(Function() Ambiente.Principal.CupomFiscal.Count))
    End Sub

    ''' <summary>Products and UFs/cities in the local database, loaded from the back office when missing.</summary>
    Private Shared Sub Cadastros()
        ' Products are loaded in full, and the load must report the five back-office products.
        ' This happens only when the local database has no product 105.
        If New BancoDeDados().coletaInformacoesDoItemParaVenda("", 105) Is Nothing Then
            Dim bd As New BancoDeDados()
            Assert.Equal("1", bd.carregaProdutosGeral(0))
            Assert.Contains("Encontrado 5 produto(s)", CStr(bd.baixaArquivosCarregaCargaProdutos(0)))
        End If
        ' UFs and cities come from the Funções button when the local list is empty. Diz only
        ' collects its messages.
        If New BancoDeDados().listaUF().Count = 0 Then
            Dim f = Abre(Function() New frm_funcoes())
            Diz(Sub() Clica(f, "btCarregarUFCidades"))
            Ambiente.NaUI(Sub() f.Close())
        End If
    End Sub

    <Fact>
    Public Sub FuncoesSolicitaECarregaProdutosOperadoresEVendedores()
        Dim f = Abre(Function() New frm_funcoes())
        ' The loads are offered only on the database's own machine, which the settings name.
        Assert.True(f.panelCargas.Enabled)
        ' The first message is skipped, and the one after it must report the load requested for
        ' till 1 with 5 products.
        Assert.Equal({"Carga solicitada para o caixa 1: 5 produto(s)"}, Diz(Sub() Clica(f, "btSolicitaCargaCaixa")).Skip(1).ToArray())
        ' The load window polls the back office until no load file is left.
        Dim tela As frm_log_tela_carga = Nothing
        Ambiente.AoAbrir("frm_log_tela_carga", Sub(t)
                                                   tela = t
                                                   ' The load window's polling timer is shortened to
                                                   ' 200 ms so the test finishes sooner.
                                                   tela.Timer.Interval = 200
                                               End Sub)
        ' The click is posted to principal's thread instead of run through NaUI, so the test
        ' thread is not held while the load runs and can keep reading the window's text.
        Ambiente.Principal.BeginInvoke(New Action(Sub() Clica(f, "btCargaGera")))
        Dim texto As String = ""
        ' Reads the log up to 300 times, 100 ms apart, and stops at the completion text or at the
        ' first "ERRO". Until the window has opened, texto stays empty.
        For i = 1 To 300
            If tela IsNot Nothing Then texto = Ambiente.NaUI(Function() tela.panelTextInfo.Text)
            If texto.Contains("Pronto, carga concluida") OrElse texto.Contains("ERRO") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Ambiente.NaUI(Sub()
                          tela.Close()
                          f.Close()
                      End Sub)
        Assert.Contains("Encontrado 5 produto(s) para atualizar", texto)
        Assert.Contains("Operadores carregado com sucesso!", texto)
        Assert.Contains("Vendedores carregados com sucesso!", texto)
        Assert.DoesNotContain("ERRO", texto)
        ' The loaded data is checked in the local database: a product by barcode, the stock of
        ' item 104, operator 2 and the two sellers.
        Assert.Equal("CAFE TORRADO 500G", New BancoDeDados().coletaInformacoesDoItemParaVenda("7891000300305", 0).NomeProduto)
        Dim estoque As List(Of IntegraEstoqueItensPdv) = Ambiente.Chama(New BancoDeDados(), "listaEstoqueLocal", 104, 0)
        Assert.Equal(12.5, CDbl(estoque.Single().Qtd))
        Assert.Equal("JOAO GERENTE", New BancoDeDados().listaOperadores(2, "").Single().NomeOperador)
        Assert.Equal(2, New BancoDeDados().listaVendedores(0, "").Count)
    End Sub

    <Fact>
    Public Sub FuncoesCarregaUFsCidadesBancosClientesEntregaEEstoque()
        Dim f = Abre(Function() New frm_funcoes())
        Dim uf = Diz(Sub() Clica(f, "btCarregarUFCidades"))
        ' The last message counts 3 UFs and 4 cities, and SP has 2 of those cities.
        Assert.Contains("UFs cadastrados: 3" & vbCrLf & "Cidades cadastradas: 4", uf.Last())
        Assert.Equal(2, New BancoDeDados().listaCidades("SP", "").Count)
        Assert.Equal("Bancos Febraban Carregados com Sucesso", Diz(Sub() Clica(f, "btCarregarClientesFebraban")).Last())
        ' The load waits for the payments' sync step to succeed (principal's sync timer).
        Ambiente.Principal.statusSincronizacaoPagamentos = New BancoDeDados().sobePagamentoCupons()
        Assert.Equal("Carga de Cadastros de Clientes para Entrega Efetuada!", Diz(Sub() Clica(f, "btCarregarCadastrosClientesParaEntrega")).Last())
        Assert.Single(New BancoDadosClientesEntrega().listaClienteEntrega(0, "1133334444", ""))
        ' After the stock load, item 102 holds 120 locally.
        Assert.Equal("Integração Finalizada", Diz(Sub() Clica(f, "btCarregarEstoque")).Last())
        Dim estoque As List(Of IntegraEstoqueItensPdv) = Ambiente.Chama(New BancoDeDados(), "listaEstoqueLocal", 102, 0)
        Assert.Equal(120.0, CDbl(estoque.Single().Qtd))
        Ambiente.NaUI(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub FuncoesBaixaArquivosDaBalanca()
        Dim pasta As String = Ambiente.Principal.configPDV.DiretorioBalanca
        ' The scale folder is created beforehand, because the download writes ITENS.TXT and
        ' INFNUTRI.txt straight into it.
        Directory.CreateDirectory(pasta)
        Dim f = Abre(Function() New frm_funcoes())
        Assert.Equal("Itens e nutrição baixados com sucesso!", Diz(Sub() Clica(f, "btGeraCargaBalanca")).Last())
        Ambiente.NaUI(Sub() f.Close())
        Assert.StartsWith("0100104QUEIJO MUSSARELA KG", File.ReadAllText(Path.Combine(pasta, "ITENS.TXT")))
        Assert.StartsWith("N000104", File.ReadAllText(Path.Combine(pasta, "INFNUTRI.txt")))
    End Sub

    ''' <summary>Alt+U deletes the coupon-number and SAT-session logs once confirmed; No keeps them.</summary>
    <Fact>
    Public Sub FuncoesExcluiLogsDeCuponsESessaoSat()
        Dim logs = {"LOG_IDS_CUPONS_GERADOS", "LOG_SESSAO_SAT"}.Select(Function(d) Path.Combine(AppDomain.CurrentDomain.BaseDirectory, d)).ToArray()
        For Each d In logs
            Directory.CreateDirectory(d)
            File.WriteAllText(Path.Combine(d, "teste.txt"), "1")
        Next
        Dim f = Abre(Function() New frm_funcoes())
        ' Keys.Alt Or Keys.U is the key data the form sees for Alt+U.
        Dim altU As New KeyEventArgs(Keys.Alt Or Keys.U)
        Ambiente.Respostas.Enqueue(DialogResult.No)
        Diz(Sub() Ambiente.Chama(f, "frm_funcoes_KeyUp", f, altU))
        Assert.All(logs, Sub(d) Assert.True(Directory.Exists(d)))
        ' Nothing is queued for this second press, and the logs are deleted, so the confirmation
        ' is accepted by default.
        Assert.Equal("LOG DOS NÚMEROS DE CUPONS GERADOS EXCLUÍDO COM SUCESSO!", Diz(Sub() Ambiente.Chama(f, "frm_funcoes_KeyUp", f, altU)).Last())
        Assert.All(logs, Sub(d) Assert.False(Directory.Exists(d)))
        Ambiente.NaUI(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub FuncoesLogDeIntegracaoEAtualizacaoSemRede()
        Dim anterior As String = Ambiente.Principal.logIntegracaoERP
        Try
            ' With an empty log the screen shows its fixed text. With a log set, it shows the log
            ' as it is. The Finally restores the previous value.
            Ambiente.Principal.logIntegracaoERP = ""
            Assert.Equal("Não extem erros na integração com o WS", Ambiente.NaUI(Function() New frm_exibe_log_integracao_erp().textLog.Text))
            Ambiente.Principal.logIntegracaoERP = "ERRO AO INTEGRAR ORÇAMENTO NO ERP"
            Assert.Equal("ERRO AO INTEGRAR ORÇAMENTO NO ERP", Ambiente.NaUI(Function() New frm_exibe_log_integracao_erp().textLog.Text))
        Finally
            Ambiente.Principal.logIntegracaoERP = anterior
        End Try
        Dim f = Abre(Function() New frm_funcoes())
        ' Without network access the update check reports a failure instead of updating.
        Assert.StartsWith("Não foi possível verificar atualizações", Diz(Sub() Clica(f, "btAtualizarSistema")).Last())
        Ambiente.NaUI(Sub() f.Close())
    End Sub

    ''' <summary>Without config_frente_caixa.xml the till downloads the last one the back office received from it.</summary>
    <Fact>
    Public Sub ConfiguracaoAusenteEBaixadaDaRetaguarda()
        Dim cfg As configuracoesPDV = Ambiente.Principal.configPDV
        Dim arquivo As String = cfg.caminhoXmlConfiguracoes
        Dim original As String = File.ReadAllText(arquivo)
        ' Every item the till uploads carries its current settings and MAC address.
        Assert.Equal(1, New BancoDeDados().registraVendaBancoRetaguarda(1, 1, "880001", "7891000100103", 1, 24.9D, "T", 18, 1, Now.ToString("dd/MM/yyyy HH:mm:ss"), 101, "", "NF", "21069090",
            0, 0, 0, "", 0, 0, "127.0.0.1", cfg.GetMacAddress(), 1, original, "caixa", 0, "", "", 0, 0, 0, ""))
        Try
            File.Delete(arquivo)
            ' A fresh configuracoesPDV that never read the deleted file stands for a till without
            ' settings.
            Ambiente.Principal.configPDV = New configuracoesPDV()
            ' The download must show no message, recreate the file and restore the same endpoint
            ' and SQL port.
            Assert.Empty(Diz(Sub() Ambiente.Chama(Ambiente.Principal, "validaConteudoArquivoConfiguracaoBaixaUltimoERP")))
            Assert.True(File.Exists(arquivo))
            Assert.Equal(cfg.EndPointCupom, Ambiente.Principal.configPDV.EndPointCupom)
            Assert.Equal(cfg.MSSQLServerPorta, Ambiente.Principal.configPDV.MSSQLServerPorta)
        Finally
            ' The Finally writes the original file back and reloads it with listaConfiguracoesPDV,
            ' whatever happened above.
            File.WriteAllText(arquivo, original)
            Ambiente.Principal.configPDV = New configuracoesPDV().listaConfiguracoesPDV()
        End Try
    End Sub

    ''' <summary>
    ''' A pre-paid comanda fills the sale and, paid with F5, gives its discount to the payment and is closed in the
    ''' back office; a missing one is reported; a POSPAGA one with encomenda items is closed in the back office and
    ''' its other items go into the sale.
    ''' </summary>
    <Fact>
    Public Sub ComandaPreVendaCarregaItensEPagaEFechada()
        Cadastros()
        CaixaAberto()
        Dim f = Abre(Function() New frm_busca_comanda())
        f.textNumeroComanda.Text = "99"
        Assert.Equal({"Comanda 99 não encontrada ou já fechada"}, Diz(Sub() Clica(f, "btBuscar")))
        f.textNumeroComanda.Text = "11"
        ' Comanda 11 is taken down, and only its barcode 7891000300305 reaches the sale.
        Assert.Equal({"Comanda 11 baixada"}, Diz(Sub() Clica(f, "btBuscar")))
        Assert.Equal({"7891000300305"}, Ambiente.NaUI(Function() Ambiente.Principal.CupomFiscal.Select(Function(i) i.ItemCodigoEAN).ToArray()))
        ' The sale is cancelled and the till reset, so comanda 10 starts an empty sale.
        CancelaVenda()
        CaixaAberto()
        f = Abre(Function() New frm_busca_comanda())
        f.textNumeroComanda.Text = "10"
        Assert.Empty(Diz(Sub() Clica(f, "btBuscar")))
        ' A found comanda closes the search form by itself and shows no message.
        Assert.True(f.IsDisposed)
        Dim p = Ambiente.Principal
        Assert.Equal({"7891000100103", "7891000500501"}, Ambiente.NaUI(Function() p.CupomFiscal.Select(Function(i) i.ItemCodigoEAN).ToArray()))
        ' The comanda's id and observation are carried to principal with its two items.
        Assert.Equal(501, p.idVendaComanda)
        Assert.Equal("MESA 4", p.obsTicket)
        Dim numero As Integer = Ambiente.NaUI(Function() p.numeroCupomFiscalAberto)
        Dim desconto As String = ""
        ' Unlike Quando, this handler is not posted through BeginInvoke. It reads the discount the
        ' comanda brought and presses Enter in the amount field without typing a value. The form
        ' is closed if that did not end the sale.
        Ambiente.AoAbrir("frm_pagamento_cupom", Sub(pg)
                                                    Dim fp = CType(pg, frm_pagamento_cupom)
                                                    desconto = fp.lblDesconto.Text
                                                    Ambiente.Chama(fp, "textCartaoFidelidade_KeyDown", fp.textCartaoFidelidade, New KeyEventArgs(Keys.Enter))
                                                    If Not fp.vendaFinalizada Then fp.Close()
                                                End Sub)
        Diz(Sub() Ambiente.Chama(p, "principal_KeyUp", p, New KeyEventArgs(Keys.F5)))
        Assert.Equal("desconto: 2,00", desconto)
        ' The 2,00 discount is stored on the one payment row of the coupon.
        Assert.Equal(2D, CDec(New BancoDeDados().listaPagamentosCupom(numero, "NF", 0, 1).Single().Desconto))
        f = Abre(Function() New frm_busca_comanda())
        f.textNumeroComanda.Text = "10"
        ' Once paid, comanda 10 is closed in the back office and can no longer be found.
        Assert.Equal({"Comanda 10 não encontrada ou já fechada"}, Diz(Sub() Clica(f, "btBuscar")))
        Ambiente.NaUI(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub ImportaItensDaOrdemDeServico()
        Cadastros()
        CaixaAberto()
        Dim f = Abre(Function() New frm_importa_itens_os())
        f.textNumeroOS.Text = "999"
        Assert.Equal({"OS 999 não encontrada"}, Diz(Sub() Clica(f, "btBuscar")))
        f.textNumeroOS.Text = "701"
        Diz(Sub() Clica(f, "btBuscar"))
        ' A found OS closes the import form by itself.
        Assert.True(f.IsDisposed)
        Assert.Equal(701, Ambiente.Principal.importaIdOS)
        ' Both imported items carry quantity 2.
        Assert.Equal({"2", "2"}, Ambiente.NaUI(Function() Ambiente.Principal.CupomFiscal.Select(Function(i) CStr(i.ItemQtd)).ToArray()))
        CancelaVenda()
        ' importaIdOS is reset, so the OS link does not carry over to another test's sale.
        Ambiente.Principal.importaIdOS = 0
    End Sub

    <Fact>
    Public Sub OrdensDeServicoEPedidosErpDoDia()
        Dim os = Abre(Function() New frm_busca_os())
        Ambiente.NaUI(Sub()
                          ' The date is set and the search run in the same call on principal's
                          ' thread.
                          os.dataSelecao.SetDate(New Date(2025, 1, 15))
                          Clica(os, "btBuscar")
                      End Sub)
        Assert.Equal("1 registro retornado", os.lblCountRegistros.Text)
        Assert.Equal("701", os.gdvCupons.Rows(0).Cells("IdOs").Value)
        ' The Itens cell holds the OS's product list, which has two entries.
        Assert.Equal(2, CType(os.gdvCupons.Rows(0).Cells("Itens").Value, List(Of frm_busca_os.OSProdutos)).Count)
        Ambiente.NaUI(Sub()
                          os.dataSelecao.SetDate(New Date(2025, 1, 16))
                          Clica(os, "btBuscar")
                          os.Close()
                      End Sub)
        ' Searching another day returns nothing. The label is read after Close, since the form
        ' object remains.
        Assert.Equal("0 registro retornado", os.lblCountRegistros.Text)

        Dim pe = Abre(Function() New frm_busca_pedidos_erp())
        Ambiente.NaUI(Sub()
                          pe.dataSelecao.SetDate(New Date(2025, 1, 15))
                          Clica(pe, "btBuscar")
                      End Sub)
        Assert.Equal("1 registro retornado", pe.lblCountRegistros.Text)
        Assert.Equal("MARIANA SOUZA", pe.gdvPedidos.Rows(0).Cells("Cliente").Value)
        Assert.Equal(2, pe.gdvPedidos.Rows(0).Cells("Itens").Value.Count)
        Ambiente.NaUI(Sub()
                          ' Today's date with an order number that does not exist must return no
                          ' orders.
                          pe.dataSelecao.SetDate(Date.Today)
                          pe.textNumeroPedido.Text = "12345"
                          Clica(pe, "btBuscar")
                          pe.Close()
                      End Sub)
        Assert.Equal("0 registro retornado", pe.lblCountRegistros.Text)
    End Sub

    ''' <summary>Alt+E: the separated items are delivered once, the history lists them, the second copy prints.</summary>
    <Fact>
    Public Sub EncomendaEntregaHistoricoESegundaVia()
        CaixaAberto()
        Dim f = Abre(Function() New frm_encomenda_buscar_para_entrega())
        f.textNumeroEncomenda.Text = "301"
        Ambiente.NaUI(Sub() Clica(f, "btBuscar"))
        Assert.Equal(2, f.gdvItens.Rows.Count)
        ' Confirming moves every separated quantity to delivered: separated drops to 0, delivered
        ' becomes 3 and 2.
        Assert.Equal({"Retirada Confirmada"}, Diz(Sub() Clica(f, "btConfirmar")))
        Assert.Equal({0.0, 0.0}, f.gdvItens.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDbl(r.Cells("QtdSeparada").Value)).ToArray())
        Assert.Equal({3.0, 2.0}, f.gdvItens.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDbl(r.Cells("QtdEntregue").Value)).ToArray())
        ' A second confirmation finds nothing left to deliver.
        Assert.Equal({"Sem itens para retirada"}, Diz(Sub() Clica(f, "btConfirmar")))
        ' The history form is built without being shown, only to read its grid, and is disposed
        ' below instead of closed.
        Dim historico = Ambiente.NaUI(Function() New frm_encomenda_historico_entrega(301))
        Assert.Equal({"101", "103"}, historico.gdvItens.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("SKU").Value)).ToArray())
        Assert.Empty(Diz(Sub() Clica(f, "btImprimir")))
        Ambiente.NaUI(Sub()
                          historico.Dispose()
                          f.Close()
                      End Sub)
    End Sub

    ''' <summary>Alt+P: several instalments paid at once, one account paid alone, a paid one refused, receipts, an empty search.</summary>
    <Fact>
    Public Sub ContasReceberPagaUmaVariasERecibos()
        CaixaAberto()
        Dim v = Abre(Function() New frm_visualiza_conta_receber(0))
        Dim grade = v.gdvContaPrincipal
        ' Registers the confirming handler and then expects exactly one message, the success one,
        ' for whichever payment action is passed.
        Dim paga = Sub(acao As Action)
                       ConfirmaPagamento()
                       Assert.Equal("Pagamento Confirmado Com Sucesso!", Diz(acao).Single())
                   End Sub
        v.textCliente.Text = "1"
        Ambiente.NaUI(Sub() Clica(v, "btBuscar"))
        Assert.Equal(2, grade.Rows.Count)
        Ambiente.NaUI(Sub() Clica(v, "btSelecionarTodas"))
        ' Both accounts of client 1 together add up to 300,00.
        Assert.Equal("Total Selecionado:" & vbCrLf & "300,00", v.lblTotalSelecionado.Text)
        paga(Sub() Clica(v, "btPagarVariasContas"))
        ' Every row is marked paid after the single multi-account payment.
        Assert.All(grade.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.Equal("true", r.Cells("ContaPaga").Value))
        Ambiente.NaUI(Sub() Clica(v, "btSelecionarTodas"))
        Assert.Empty(Diz(Sub() Clica(v, "btImprimirReciboGeral")))
        Assert.Empty(Diz(Sub() ClicaCelula(grade, 15, 0)))

        v.textCliente.Text = "2"
        Ambiente.NaUI(Sub() Clica(v, "btBuscar"))
        ' Finds a row by IdContaReceber instead of assuming the grid's order.
        Dim linha = Function(conta As Integer) grade.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("IdContaReceber").Value) = conta).Index
        ' A partial receipt opens at zero: confirming it untouched pays nothing.
        Ambiente.AoAbrir("frm_paga_conta_receber", Sub(p)
                                                       Clica(p, "btConfirmar")
                                                       p.Close()
                                                   End Sub)
        Assert.Equal({"Informe um valor válido!"}, Diz(Sub() ClicaCelula(grade, 14, linha(902))))
        ' Column 13 pays account 902 in full, leaving a balance of 0.
        paga(Sub() ClicaCelula(grade, 13, linha(902)))
        Assert.Equal(0.0, CDbl(grade.Rows(linha(902)).Cells("SaldoReceber").Value))
        ' The confirming handler is registered, but account 903 is refused as already paid.
        ConfirmaPagamento()
        Assert.Equal({"Esta conta já está paga"}, Diz(Sub() ClicaCelula(grade, 13, linha(903))))
        v.textCliente.Text = "99"
        Assert.Equal({"Conta a Receber Não Encontrada!"}, Diz(Sub() Clica(v, "btBuscar")))
        Ambiente.NaUI(Sub() v.Close())
    End Sub

    ''' <summary>A client found by CPF with its loyalty points, a missing one, a new one with its address from the CEP sent to the back office, and a search by name.</summary>
    <Fact>
    Public Sub ClienteBuscaCadastraComCepEPontos()
        Cadastros()
        Dim f = Abre(Function() New frm_cadastra_cliente())
        f.textCPF.Text = "52998224725"
        Ambiente.NaUI(Sub() Clica(f, "btBuscarCliente"))
        Assert.Equal("JOSE DA SILVA", f.textNome.Text)
        ' Both the points balance and its money value are loaded with the client.
        Assert.Equal(125.0, f.saldoClientePontos)
        Assert.Equal(12.5, f.saldoClienteValor)
        Assert.Equal(3550308, CInt(f.dropCidade.SelectedValue))
        ' Confirmed as at sale start: the back office keeps his credit limit and points.
        Assert.Empty(Diz(Sub() Clica(f, "btSalvar")))
        Assert.Equal(1, New BancoDeDados().sincronizaCadastrosClientes())
        f = Abre(Function() New frm_cadastra_cliente())
        f.textCPF.Text = "52998224725"
        Ambiente.NaUI(Sub() Clica(f, "btBuscarCliente"))
        Assert.Equal(125.0, f.saldoClientePontos)
        ' Client 1's credit limit in the back office stays 500 after the sync.
        Assert.Equal(500D, New BancoDeDados().buscaClienteFidelidade("", "", 1, 100).Single().LimiteCredito)
        f.textCPF.Text = "39053344705"
        Assert.Equal({"Cliente não encontrado"}, Diz(Sub() Clica(f, "btBuscarCliente")))
        ' A filled e-mail does not spare the other fields' checks.
        f.textNome.Text = ""
        f.textEmail.Text = "ana@exemplo.com.br"
        ' Even with an e-mail filled in, the empty name is rejected first.
        Assert.Equal({"Nome inválido!"}, Diz(Sub() Clica(f, "btSalvar")))
        Ambiente.NaUI(Sub()
                          f.textNome.Text = "Ana Nova"
                          f.textCEP.Text = "20040002"
                          ' The CEP lookup fills the street and selects the city in the drop-down
                          ' before saving.
                          Clica(f, "btBuscarCEP")
                      End Sub)
        Assert.Equal("RUA DA ASSEMBLEIA", f.textEndereco.Text)
        Assert.Equal(3304557, CInt(f.dropCidade.SelectedValue))
        Assert.Empty(Diz(Sub() Clica(f, "btSalvar")))
        ' A successful save closes the form, and the sync sends this one new client.
        Assert.True(f.IsDisposed)
        Assert.Equal(1, New BancoDeDados().sincronizaCadastrosClientes())

        Dim c = Abre(Function() New frm_consultar_cliente())
        c.textNomeClienteBuscar.Text = "ana nova"
        Ambiente.NaUI(Sub() Clica(c, "btOK"))
        ' The name search matches despite the different letter case and shows the document
        ' formatted.
        Assert.Equal("390.533.447-05", c.gdvClientes.Rows(0).Cells("Documento").Value)
        c.textNomeClienteBuscar.Text = "NINGUEM"
        Assert.Equal({"Cliente não encontrado"}, Diz(Sub() Clica(c, "btOK")))
        Ambiente.NaUI(Sub() c.Close())
    End Sub

    ''' <summary>Alt+M lists the day's tickets from the back office and cancels one there; Alt+R brings a ticket's items into a new sale.</summary>
    <Fact>
    Public Sub TicketsListaResgataECancelaNaRetaguarda()
        Cadastros()
        CaixaAberto()
        Dim bd As New BancoDeDados()
        ' Each array is {item sequence, product, quantity}. Product 101 costs 24,90 and the others
        ' 9,99, so the ticket totals 2 × 24,90 + 9,99 = 59,79.
        For Each item In {({1, 101, 2}), ({2, 105, 1})}
            Assert.Equal(1, bd.registraVendaBancoRetaguarda(1, 1, "880100", "", item(2), If(item(1) = 101, 24.9D, 9.99D), "T", 18, item(0), Now.ToString("dd/MM/yyyy HH:mm:ss"), item(1), "", "NF", "",
                0, 0, 0, "", 0, 0, "127.0.0.1", "", 1, "", "caixa", 0, "", "", 0, 0, 0, ""))
        Next
        Dim funcoes = Abre(Function() New frm_funcoes())
        Dim r = Abre(Function() New frm_busca_itens_ticket_resgatar())
        r.textNumeroCupom.Text = "880199"
        Assert.Equal({"Ticket 880199 não encontrado no caixa 1"}, Diz(Sub() Clica(r, "btBuscar")))
        r.textNumeroCupom.Text = "880100"
        Assert.Empty(Diz(Sub() Clica(r, "btBuscar")))
        ' A found ticket closes both the rescue form and Funções, and its items go into a new
        ' sale.
        Assert.True(r.IsDisposed AndAlso funcoes.IsDisposed)
        Assert.Equal(59.79D, Ambiente.NaUI(Function() Ambiente.Principal.CupomFiscal.Sum(Function(i) CDec(i.ItemQtd) * CDec(i.ItemValor))))
        CancelaVenda()

        Dim t = Abre(Function() New frm_manutencao_tickets())
        t.textNumeroTicket.Text = "880100"
        Ambiente.NaUI(Sub() Clica(t, "btBuscar"))
        Assert.Equal("1 registro retornado", t.lblCountRegistros.Text)
        Assert.Equal("Total: 59,79", t.Label6.Text)
        ' Card 30 + cash 30, discount 4,36 and change 4,57 written on each payment row as the payment screen does.
        For Each pg In {({"CARTAO CREDITO", "30", "1"}), ({"DINHEIRO", "25,43", "2"})}
            ' 59,79 − 4,36 discount = 55,43, paid as 30 on card plus 25,43 in cash. The cash
            ' handed was 25,43 + 4,57 change = 30.
            Assert.True(bd.atualizaFormaPagamentoCupomFiscal("880100", pg(0), CDec(pg(1)), 0, 1, 59.79D, 1, "1", 0, "", "NF", 0, New carneCrediarioFidelidade, 0, 4.36D, 4.57D,
                0, 0, pg(2), 0, 1, 0, "", 0, "", 0, "127.0.0.1", "", "caixa", 0, "", 0) > 0)
        Next
        ' The payments are uploaded before searching again, so the ticket's row can show its
        ' discount and change.
        bd.sobePagamentoCupons()
        Ambiente.NaUI(Sub() Clica(t, "btBuscar"))
        Assert.Equal({4.36, 4.57}, {CDbl(t.gdvCupons.Rows(0).Cells("Desconto").Value), CDbl(t.gdvCupons.Rows(0).Cells("Troco").Value)})
        ' Reprint of a ticket without a points client; then its NFC-e, which Alt+N lists.
        Assert.Empty(Diz(Sub() ClicaCelula(t.gdvCupons, 11, 0)))
        ' The CPF and e-mail dialogs of the NFC-e issue are closed unanswered.
        For Each pede In {"frm_pede_cpf_reenvio", "frm_pede_email_reenvio"}
            Ambiente.AoAbrir(pede, Sub(d) d.Close())
        Next
        ' The WhatsApp dialog closes on Enter in its number field, keyed as the keyboard sends it: key down, then its character.
        Ambiente.AoAbrir("frm_pede_wpp", Sub(d)
                                             Dim campo = CType(d, frm_pede_wpp).textWpp
                                             For Each msg In {&H100, &H102}
                                                 Ambiente.Chama(campo, "WndProc", Message.Create(campo.Handle, msg, New IntPtr(13), IntPtr.Zero))
                                             Next
                                         End Sub)
        ' The change goes into the NFC-e's cash payment, not into the ticket's row.
        Dim dinheiro = CType(t.gdvCupons.Rows(0).Cells("Finalizadoras").Value, List(Of frm_manutencao_tickets.finalizadorasFrenteCaixa)).Single(Function(fp) fp.FormaPagamento = "DINHEIRO")
        Dim pagoAntes As String = dinheiro.ValorPago
        ' The second message shown must be the success of the NFC-e issue.
        Assert.Equal("NFCe Emitida com SUCESSO!", Diz(Sub() ClicaCelula(t.gdvCupons, 13, 0))(1))
        ' ValorPago is compared as the same string before and after the issue.
        Assert.Equal(pagoAntes, dinheiro.ValorPago)
        Dim nfce = Abre(Function() New frm_manutencao_nfce())
        Ambiente.NaUI(Sub() Clica(nfce, "btBuscar"))
        ' The NFC-e total is the paid 55,43, after the discount.
        Assert.Contains(55.43D, nfce.gdvNFCe.Rows.Cast(Of DataGridViewRow).Select(Function(l) CDec(l.Cells("ValorTotal").Value)))
        Ambiente.NaUI(Sub() nfce.Close())
        Ambiente.AoAbrir("frm_cancela_cupom_no_erp", Sub(c)
                                                          CType(c, frm_cancela_cupom_no_erp).textMotivoCancelamento.Text = "CLIENTE DESISTIU"
                                                          Clica(c, "btOk")
                                                          c.Close()
                                                      End Sub)
        ' Column 16 opens the cancellation, which the handler fills with a reason and confirms.
        ' Afterwards the ticket is no longer listed.
        Assert.Equal({"Cupom Cancelado com Sucesso!"}, Diz(Sub() ClicaCelula(t.gdvCupons, 16, 0)))
        Ambiente.NaUI(Sub() Clica(t, "btBuscar"))
        Assert.Equal("0 registro retornado", t.lblCountRegistros.Text)
        Ambiente.NaUI(Sub() t.Close())
    End Sub

    ''' <summary>Alt+F lists the day's openings/closings uploaded by the till, each apart, and prints the chosen one with its float and sangria.</summary>
    <Fact>
    Public Sub HistoricoDeFechamentosListaEImprime()
        Dim bd As New BancoDeDados()
        ' A 12,50 sangria on opening 9001 is recorded locally and then integrated.
        Assert.Equal(1, bd.insereSangria(New sangria With {.IdAberturaFechamento = 9001, .ValorSangria = 12.5D, .OBS = "COFRE", .IdOperador = 1}, 1, 1, "127.0.0.1", "", "caixa"))
        bd.integraSangria()
        ' A ticket paid during the closing's hours: the printout totals the sales.
        Assert.True(bd.atualizaFormaPagamentoCupomFiscal("880300", "DINHEIRO", 30D, 0, 1, 30D, 1, "1", 0, "", "NF", 0, New carneCrediarioFidelidade, 0, 0D, 0D,
            0, 0, "1", 0, 1, 0, "", 0, "", 0, "127.0.0.1", "", "caixa", 0, "", 0) > 0)
        bd.sobePagamentoCupons()
        For Each id In {"9001", "9002"}
            ' Both openings span the whole current day with a 50 float and status "F". Each
            ' integraAB must return a positive value.
            Dim ab As New aberturaFechamentoOperador With {.IdAberturaFechamento = id, .IdOperador = 1, .NomeOperador = "MARIA CAIXA",
                .DataHoraAbertura = Now.ToString("dd/MM/yyyy 00:00:00"), .DataHoraFechamento = Now.ToString("dd/MM/yyyy 23:59:59"), .NumeroCaixa = "1", .Suprimento = 50, .StatusFechamento = "F"}
            Assert.True(ab.integraAB(ab, 1, 1) > 0)
        Next
        Dim f = Abre(Function() New frm_busca_aberturas_fechamento())
        Ambiente.NaUI(Sub() Clica(f, "btBuscar"))
        ' Only the rows of the test operator are kept. There must be two, one per opening.
        Dim linhas = f.gdvFechamentos.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("Operador").Value).Contains("MARIA")).ToList()
        Assert.Equal(2, linhas.Count)
        Dim linha = linhas(0)
        Assert.Equal("50,00", linha.Cells("Suprimento").FormattedValue)
        ' The output folder's files are listed before printing, so the new PDF can be told apart.
        Dim antes = Directory.GetFiles(ImpressaoTests.Saida)
        Assert.Empty(Diz(Sub()
                             f.gdvFechamentos.CurrentCell = linha.Cells(0)
                             Ambiente.Chama(f, "gdvFechamentos_CellClick", f.gdvFechamentos, New DataGridViewCellEventArgs(0, linha.Index))
                         End Sub))
        Dim texto As String = Nothing
        ' Waits for a new PDF whose layout text contains "BORDER" and keeps that text in texto.
        Assert.NotNull(ImpressaoTests.Impresso(antes, Function(pdf) ImpressaoTests.Executa("pdftotext", "-layout " & pdf & " -", texto) AndAlso texto.Contains("BORDER")))
        Assert.Contains("Suprimento: 50,00", texto)
        Assert.Contains("Valor 12,50", texto)
        ' The total must begin with a nonzero digit, since the 30,00 ticket falls within the
        ' closing's hours.
        Assert.Matches("TOTAL +[1-9]", texto)
        Ambiente.NaUI(Sub()
                          ' Yesterday lists no closings, as both were dated today.
                          f.dataSelecao.SetDate(Date.Today.AddDays(-1))
                          Clica(f, "btBuscar")
                      End Sub)
        Assert.Equal(0, f.gdvFechamentos.Rows.Count)
        Ambiente.NaUI(Sub() f.Close())
    End Sub
End Class
