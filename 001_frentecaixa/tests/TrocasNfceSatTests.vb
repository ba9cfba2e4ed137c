''' <summary>
''' Funções → Alt+T (trocas), Alt+N (NFC-e) and Alt+C (SAT coupons), each screen opened from its key
''' and driven through its buttons while it is shown. The NFC-e API's master token is the till's
''' ClientKeyErp: the back-office stand-in must take it (NfceMasterToken).
''' </summary>
<Collection("Ambiente")>
Public Class TrocasNfceSatTests

    ''' <summary>
    ''' Presses the key on Funções and checks it opens the screen (closed at once: a dialog's message
    ''' boxes are not answered while the answering timer runs its own action), then shows the screen.
    ''' </summary>
    Private Shared Function Abre(Of T As {Form, New})(tecla As Keys) As T
        ' The flag is set only from the AoAbrir callback, so the assertion below passes only if
        ' the key handler actually created a form whose type name matches T. The callback closes
        ' that instance at once.
        Dim aberta As Boolean = False
        Ambiente.AoAbrir(GetType(T).Name, Sub(f)
                                               aberta = True
                                               f.Close()
                                           End Sub)
        ' A frm_funcoes is built but never shown, and its KeyUp handler is invoked by name through
        ' Chama on the UI thread. The key combination alone decides which screen the handler
        ' opens.
        Ambiente.NaUI(Sub()
                          Dim funcoes As New frm_funcoes
                          Ambiente.Chama(funcoes, "frm_funcoes_KeyUp", funcoes, New KeyEventArgs(tecla))
                      End Sub)
        Assert.True(aberta)
        ' A new T is created and shown. It is separate from the instance closed above, so the test
        ' drives a screen that stays open.
        Return Ambiente.NaUI(Function()
                                 Dim f As New T
                                 f.Show()
                                 Return f
                             End Function)
    End Function

    ''' <summary>
    ''' Returns the messages recorded while the button's Click handler ran, joined by line feeds. An
    ''' empty string means none were shown. Mensagens is cleared first, under the same lock, so
    ''' earlier messages don't leak into the result.
    ''' </summary>
    Private Shared Function Clica(form As Form, botao As String) As String
        SyncLock Ambiente.Mensagens
            Ambiente.Mensagens.Clear()
        End SyncLock
        ' The handler name is botao & "_Click", so botao must match the control's name exactly.
        Ambiente.NaUI(Sub() Ambiente.Chama(form, botao & "_Click", form, EventArgs.Empty))
        SyncLock Ambiente.Mensagens
            Return String.Join(vbLf, Ambiente.Mensagens)
        End SyncLock
    End Function

    <Fact>
    Public Sub TrocaDeTicketGravadaComSaldoParaOCliente()
        ' cfg is read on the UI thread and later changed from the test thread. It is the till's
        ' own configuration object, which is why the setting is restored in Finally.
        Dim cfg As configuracoesPDV = Ambiente.NaUI(Function() Ambiente.Principal.configPDV)
        ' Registers a sale of coupon 9001, of type "NF", with 2 units at 24.9 through the coupon
        ' web service, so the exchange screen has a coupon to find. "1" is the success reply this
        ' test requires.
        Dim ws As New ServiceReferenceCupom.cupomSoapClient("cupomSoap", cfg.EndPointCupom)
        Assert.Equal("1", ws.registraVendaItem(1, 1, 1, 1, "9001", "7891000100103", 2D, 24.9D, "T", 18D, 1, Date.Now.ToString("dd/MM/yyyy HH:mm:ss"), 101, "", "1", cfg.UserWS, cfg.PassWS, "NF",
                                               "", 0D, 0D, "", "", "", "0", "", "", 0, 0, 0, "", "", 0, 0, 0, "", ""))
        Dim obriga As String = cfg.ObrigaSelecionarClienteTrocaQdoGeraSaldo
        ' Turns on the rule that an exchange generating a balance needs a client, so that
        ' validation step can be reached. The previous value is kept in obriga.
        cfg.ObrigaSelecionarClienteTrocaQdoGeraSaldo = "1"
        Try
            Dim f = Abre(Of frm_trocas)(Keys.Alt Or Keys.T)
            Ambiente.NaUI(Sub()
                              f.textNumeroCupom.Text = "9001"
                              f.dropTipoCupom.SelectedItem = "NF"
                          End Sub)
            Clica(f, "btBuscarCupom")
            ' DataSource is the grid's live list. Setting Selecionar and Qtd below changes what
            ' btGravar validates without touching the grid.
            Dim itens As List(Of frm_trocas.ItemTroca) = Ambiente.NaUI(Function() f.gdvItensCupom.DataSource)
            Assert.Equal(1, itens.Count)
            Assert.Equal(24.9D, itens(0).Preco)
            ' Each click returns only the first failing check. The order is: nothing selected;
            ' then Qtd 3 against 2 sold; then no reason given; then no client.
            Assert.Equal("Selecione os itens trocados!", Clica(f, "btGravar"))
            itens(0).Selecionar = True
            itens(0).Qtd = 3
            Assert.Equal("Quantidade trocada maior que a vendida!", Clica(f, "btGravar"))
            itens(0).Qtd = 1
            Assert.Equal("Informe o motivo da troca!", Clica(f, "btGravar"))
            Ambiente.NaUI(Sub() f.textMotivo.Text = "Produto com defeito")
            Assert.Equal("A troca gera saldo, selecione o cliente!", Clica(f, "btGravar"))
            Ambiente.NaUI(Sub() f.textCodigoCliente.Text = "1")
            Dim msg As String = Clica(f, "btGravar")
            Assert.Matches("^Troca \d+ gravada com sucesso!", msg)
            ' For "Troca 42 gravada com sucesso!", splitting on spaces gives "42" at index 1,
            ' which is implicitly converted to Integer.
            Dim idTroca As Integer = msg.Split(" ")(1)
            Dim troca = CType(Ambiente.NaUI(Function() f.gdvTrocas.DataSource), List(Of frm_trocas.Troca)).Single(Function(t) t.IdTroca = idTroca)
            ' One unit returned at 24.9 gives a balance of 24.9.
            Assert.Equal(24.9D, troca.Saldo)
            Assert.Equal("Produto com defeito", troca.Motivo)
            Ambiente.NaUI(Sub() f.Close())
        Finally
            cfg.ObrigaSelecionarClienteTrocaQdoGeraSaldo = obriga
        End Try
    End Sub

    <Fact>
    Public Sub NfceConsultadaECanceladaComMotivo()
        Dim cfg As configuracoesPDV = Ambiente.NaUI(Function() Ambiente.Principal.configPDV)
        ' The API is opened with ClientKeyErp as its token. RetornoSucesso must be 1, and
        ' RetornoMsg is the failure text.
        Dim api As New IntegracaoNFCe.Integracao_NFCe(cfg.ClientKeyErp, cfg.SatFiscalEmitenteCNPJ, cfg.URLApiErp)
        Assert.True(api.RetornoSucesso = 1, api.RetornoMsg)
        Dim nfe As New IntegracaoNFCe.Nfe With {.IdOrganizacao = 1, .IdFilial = 1, .NumeroCaixa = 1,
            .ListaItensNFE = New List(Of IntegracaoNFCe.NfeItem) From {New IntegracaoNFCe.NfeItem With {.DescricaoProduto = "ARROZ TIPO 1 5KG", .Qtd = 2, .PrecoVenda = 24.9}},
            .FormaPagamento = New List(Of IntegracaoNFCe.FormaPagamentoClass) From {New IntegracaoNFCe.FormaPagamentoClass With {.NomeFormaPagamento = "DINHEIRO", .ValorPagamento = 50}}}
        ' Code 0 means the NFC-e was issued. Its Uuid is what identifies the row in the grid
        ' later.
        Dim emitida = api.emiteNFCe(nfe, 77, "")
        Assert.True(emitida.Code = 0, emitida.Msg)

        Dim f = Abre(Of frm_manutencao_nfce)(Keys.Alt Or Keys.N)
        ' linha is a lambda, so each call re-reads the grid after a click may have reloaded it.
        ' Single throws if the Uuid is missing or appears twice.
        Dim linha = Function() Ambiente.NaUI(Function() f.gdvNFCe.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Uuid").Value.Equals(emitida.Uuid)))
        Assert.Equal("", Clica(f, "btBuscar"))
        ' 2 × 24.9 = 49.8.
        Assert.Equal(49.8D, CDec(linha().Cells("ValorTotal").Value))
        ' Making a cell of this row current is what tells btCancelar which NFC-e to act on.
        Ambiente.NaUI(Sub() f.gdvNFCe.CurrentCell = linha().Cells("NumNota"))
        ' The order matters because the last attempt really cancels the note. The empty reason
        ' yields no message, "Desistência" (11 characters) is rejected, and the 26-character
        ' reason succeeds.
        For Each motivo In {"", "Desistência", "Cliente desistiu da compra"}
            ' The callback is registered again on each pass, so the reason dialog receives that
            ' pass's text before it is closed.
            Ambiente.AoAbrir("frm_nfce_motivo_cancelamento", Sub(m)
                                                                 CType(m, frm_nfce_motivo_cancelamento).textMotivoCancelamento.Text = motivo
                                                                 m.Close()
                                                             End Sub)
            Dim msg As String = Clica(f, "btCancelar")
            If motivo = "" Then Assert.Equal("", msg)
            If motivo = "Desistência" Then Assert.Equal("O motivo do cancelamento deve ter no mínimo 15 caracteres!", msg)
            ' Only the third reason is longer than 15 characters.
            If motivo.Length > 15 Then Assert.Equal("NFCe cancelada com sucesso!", msg)
        Next
        ' linha is re-read here, so these checks see the row as it stands after cancellation.
        Assert.Equal(1, CInt(linha().Cells("StatusCancelamento").Value))
        Assert.Equal("Cliente desistiu da compra", linha().Cells("MotivoCancelamento").Value)
        Ambiente.NaUI(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub CupomSatReimpressoEnviadoPorEmailECancelado()
        Dim chave As String = Ambiente.NaUI(Function()
                                                Dim cfg = Ambiente.Principal.configPDV
                                                ' The products as the Funções load puts them in the till's table (geraXml leaves out the others).
                                                Dim bd As New BancoDeDados
                                                ' Loads the products, then downloads pending load
                                                ' files until consultaArquivosCargaCarregar reports
                                                ' none left.
                                                Assert.Equal("1", bd.carregaProdutosGeral(0))
                                                While CInt(bd.consultaArquivosCargaCarregar()) > 0
                                                    bd.baixaArquivosCarregaCargaProdutos(0)
                                                End While
                                                Dim sat As New CFeSatFiscal
                                                Dim itens As New List(Of cupomFiscal) From {New cupomFiscal With {.CodigoProdutoRetaguarda = "101", .ItemCodigoEAN = "7891000100103",
                                                    .ItemDescricao = "ARROZ TIPO 1 5KG", .ItemQtd = "1", .ItemValor = "24,90", .TotalItem = "24,90"}}
                                                Dim pagamentos As New List(Of formasPagamentoCupom) From {New formasPagamentoCupom With {.NomeFormaPagamento = "DINHEIRO", .ValorPago = "24,90"}}
                                                Dim xml As String = sat.geraXml(0, True, itens, pagamentos, "", cfg.NumeroCaixa)
                                                ' Only "OK" counts as success. On failure, the reply
                                                ' and the generated XML are shown together.
                                                Dim ret As String = sat.EnviaVendaSAT(cfg.geraNumeroSessaoSatFiscal, cfg.SatFiscalCodigoAtivacao, xml, 0, 0, "", 0, 0, cfg.NumeroCaixa,
                                                                                      "", "", 0, 0, 0, 0, "FF", Date.Now.ToString("dd/MM/yyyy"))
                                                Assert.True(ret = "OK", ret & vbLf & xml)
                                                ' Takes the key of the last coupon in the list,
                                                ' which relies on the coupon just sent being listed
                                                ' last.
                                                Return CType(sat.listaCuponsIntegrarERPWEB(), List(Of CFeSatFiscal)).Last().Chave
                                            End Function)

        Dim f = Abre(Of frm_lista_cupons_sat_fiscal)(Keys.Alt Or Keys.C)
        ' The comparison uses = on an Object cell value, which is evaluated late bound.
        Dim linha = Function() Ambiente.NaUI(Function() f.gdvCupons.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Chave").Value = chave))
        Ambiente.NaUI(Sub() f.gdvCupons.CurrentCell = linha().Cells("IdCupom"))
        Assert.Equal("", Clica(f, "btReimprimir"))
        ' The e-mail form sends the extract as a PDF through the back office's e-mail service and closes when it takes it.
        Dim enviado As Boolean = False
        ' btOK_Click is called directly. enviado becomes true only if the form hid itself after
        ' the send.
        Ambiente.AoAbrir("frm_envia_cfe_email", Sub(m)
                                                    CType(m, frm_envia_cfe_email).textEmail.Text = "cliente@exemplo.com.br"
                                                    Ambiente.Chama(m, "btOK_Click", m, EventArgs.Empty)
                                                    enviado = Not m.Visible
                                                    m.Close()
                                                End Sub)
        ' The e-mail dialog is handled entirely in the callback, so the screen itself must show no
        ' message.
        Assert.Equal("", Clica(f, "btEmail"))
        Assert.True(enviado)
        ' The confirmation prompt's text is recorded in Mensagens too, so both it and the success
        ' message come back, joined by a line feed.
        Assert.Equal("Confirma cancelamento do cupom SAT " & linha().Cells("IdCupom").Value & "?" & vbLf & "Cupom SAT Fiscal cancelado com sucesso!", Clica(f, "btCancelar"))
        ' The current cell is selected again because cancelling may reload the grid and lose the
        ' selection.
        Ambiente.NaUI(Sub() f.gdvCupons.CurrentCell = linha().Cells("IdCupom"))
        ' Cancelling the same coupon a second time must report it as already cancelled.
        Assert.Contains("ja cancelado", Clica(f, "btCancelar"))
        Ambiente.NaUI(Sub() f.Close())
    End Sub
End Class
