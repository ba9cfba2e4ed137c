''' <summary>
''' The till's jobs on principal, by its keys: open (Alt+F2), ticket sale by code and scale label
''' (F8), pause (F7), look-up (F11), cancel item (Alt+W) and coupon (Alt+F9), operator exit (Alt+S),
''' sangria (F6, F12) and quit (F4); and the rules they rest on. Operators and products
''' come from the back office through the Funções loads.
''' </summary>
<Collection("Ambiente")>
Public Class CaixaTests

    ''' <summary>
    ''' Set only after every load below has succeeded, so a test whose load failed makes the next
    ''' test try the whole load again.
    ''' </summary>
    Private Shared carregado As Boolean

    ''' <summary>
    ''' Every test in the collection drives the one principal that Ambiente opened, so whatever a
    ''' test leaves behind reaches the next test. That is why each test starts with CaixaAberto and
    ''' most end with Alt+F9.
    ''' </summary>
    Private Shared ReadOnly Property P As principal
        Get
            Return Ambiente.Principal
        End Get
    End Property

    Private Shared Sub Tecla(tecla As Keys)
        ' The key goes straight to principal_KeyUp by reflection, on principal's thread, with
        ' principal as sender. A combination such as Keys.Alt Or Keys.F2 arrives as one KeyData
        ' value, modifier included.
        Ambiente.NaUI(Sub() Ambiente.Chama(P, "principal_KeyUp", P, New KeyEventArgs(tecla)))
    End Sub

    ''' <summary>Types the text in the box and presses Enter, as the operator does.</summary>
    Private Shared Sub Digita(caixa As String, texto As String)
        Ambiente.NaUI(Sub()
                          P.Controls.Find(caixa, True)(0).Text = texto
                          ' Chr(Keys.Enter) is the carriage return that a KeyPress gets for Enter.
                          ' The handler name is built from the box name, so each box used here
                          ' needs a handler called <box>_KeyPress.
                          Ambiente.Chama(P, caixa & "_KeyPress", P, New KeyPressEventArgs(Chr(Keys.Enter)))
                      End Sub)
    End Sub

    ''' <summary>
    ''' Matches by prefix over every message since the run began, not just this test's. Tests that
    ''' need the very next message take Mensagens.Count first and index from there.
    ''' </summary>
    Private Shared Function Disse(texto As String) As Boolean
        SyncLock Ambiente.Mensagens
            Return Ambiente.Mensagens.Any(Function(m) m.StartsWith(texto))
        End SyncLock
    End Function

    ''' <summary>
    ''' Operators and products loaded once, as Funções does (carrega operadores e vendedores; the
    ''' general load and the load screen's passes).
    ''' </summary>
    Private Shared Sub Carrega()
        If carregado Then Return
        Ambiente.NaUI(Sub()
                          Using funcoes As New frm_funcoes
                              funcoes.carregaOperadoresVendedores()
                          End Using
                          Dim bd As New BancoDeDados
                          ' A general product load returns "1" when it has worked.
                          Assert.Equal("1", bd.carregaProdutosGeral(0))
                          ' Keeps downloading and applying load files until the count of files
                          ' still to load, returned as text, reaches 0.
                          While CInt(bd.consultaArquivosCargaCarregar()) > 0
                              bd.baixaArquivosCarregaCargaProdutos(0)
                          End While
                      End Sub)
        carregado = True
    End Sub

    ''' <summary>Till open by operator 1 (Alt+F2) with no coupon, whatever the last test left.</summary>
    Private Shared Sub CaixaAberto()
        Carrega()
        Ambiente.NaUI(Sub()
                          ' An open coupon left by an earlier test is discarded first. Then, with
                          ' no local opening, the till screen is closed, and verificaStatusCaixa
                          ' works statusCaixa out again from that state.
                          If P.cupomAberto Then Ambiente.Chama(P, "resetaControlesAbreCaixa")
                          If P.idUnicoAberturaLocal = 0 Then Ambiente.Chama(P, "fechaTelaCaixa")
                          P.verificaStatusCaixa()
                      End Sub)
        If P.statusCaixa = StatusCaixa.FECHADO Then
            ' Alt+F2 asks two questions in the same box: the operator code, then the opening
            ' supply. "100,00" is written in the pt-BR form that Ambiente sets on this thread.
            Tecla(Keys.Alt Or Keys.F2)
            Digita("textCaixaEntrada", "1")
            Digita("textCaixaEntrada", "100,00")
        End If
        Assert.Equal(StatusCaixa.ABERTO, P.statusCaixa)
    End Sub

    ''' <summary>F8 and the items typed by code; returns the coupon's number.</summary>
    Private Shared Function Vende(ParamArray codigos() As String) As Integer
        CaixaAberto()
        Tecla(Keys.F8)
        ' F8 only starts a sale from an open till;
        ' CaixaFechadoNaoVendeEOperadorDesconhecidoNaoAbre checks that it does nothing on a closed
        ' one.
        Assert.Equal(StatusCaixa.VENDER, P.statusCaixa)
        For Each codigo In codigos
            Digita("textCodigoProduto", codigo)
        Next
        Return P.numeroCupomFiscalAberto
    End Function

    Private Shared Function ItensGravados(numero As Integer) As Integer
        ' Counts the items stored in the database for the ticket coupon ("NF") with this number,
        ' not the items shown on screen.
        Return New BancoDeDados().listaItensCupom(numero, "NF", 0, 1).Count
    End Function

    <Fact>
    Public Sub AltF2AbreOCaixaComOperadorESuprimento()
        CaixaAberto()
        Assert.StartsWith("Operador: 1 - MARIA CAIXA", P.lblOperador.Text)
        Assert.Equal("ABERTO", P.lblPanelSuperior.Text)
        ' The open till is what the program restores at its start.
        Dim aberto = New BancoDeDados().buscarOperadorAbertoFechado(False, 1)
        ' The record keeps its ids as text, hence the CInt here and the ToString in the Alt+S
        ' test.
        Assert.Equal(1, CInt(aberto.IdOperador))
        Assert.Equal(P.idUnicoAberturaLocal, CInt(aberto.IdUnicoAbertura))
    End Sub

    <Fact>
    Public Sub CaixaFechadoNaoVendeEOperadorDesconhecidoNaoAbre()
        CaixaAberto()
        Tecla(Keys.Alt Or Keys.S)
        Assert.Equal(StatusCaixa.FECHADO, P.statusCaixa)
        Tecla(Keys.F8)
        Assert.Equal(StatusCaixa.FECHADO, P.statusCaixa)
        Tecla(Keys.Alt Or Keys.F2)
        ' 99 is not among the operators loaded from the back office, so the till stays closed.
        Digita("textCaixaEntrada", "99")
        Assert.True(Disse("OPERADOR INVÁLIDO!"))
        Assert.Equal(StatusCaixa.FECHADO, P.statusCaixa)
        ' Escape hides the question box. While it stays visible with its label,
        ' textCaixaEntrada_Leave keeps taking the focus back.
        Ambiente.NaUI(Sub() Ambiente.Chama(P, "textCaixaEntrada_KeyPress", P, New KeyPressEventArgs(Chr(Keys.Escape))))
        Assert.False(P.textCaixaEntrada.Visible)
        CaixaAberto()
    End Sub

    <Fact>
    Public Sub AltSSaidaDaOperadoraFechaOCaixa()
        CaixaAberto()
        Dim abertura As Integer = P.idUnicoAberturaLocal
        Tecla(Keys.Alt Or Keys.S)
        Assert.True(Disse("SAÍDA DE OPERADOR EFETUADA COM SUCESSO!"))
        Assert.Equal(StatusCaixa.FECHADO, P.statusCaixa)
        ' Alt+S ends this opening, so the opening found for operator 1 is no longer this one.
        Assert.NotEqual(abertura.ToString(), New BancoDeDados().buscarOperadorAbertoFechado(False, 1).IdUnicoAbertura)
        CaixaAberto()
    End Sub

    <Fact>
    Public Sub F8VendeItensPeloCodigo()
        Dim numero = Vende("7891000100103", "7891000200209")
        Assert.True(numero > 0)
        Assert.Equal(2, P.CupomFiscal.Count)
        Assert.Equal("33,39", P.lblTotalCompra.Text)
        Assert.Equal(2, ItensGravados(numero))
        ' A code too long for a number is not found, and the sale goes on.
        Dim antes = Ambiente.Mensagens.Count
        Digita("textCodigoProduto", "12345678901234567890")
        Assert.Equal("ITEM NÃO ENCONTRADO!", Ambiente.Mensagens(antes))
        Assert.Equal(2, P.CupomFiscal.Count)
        Tecla(Keys.Alt Or Keys.F9)
    End Sub

    <Fact>
    Public Sub EtiquetaDeBalancaTrazPesoPeloValor()
        ' Label 2 00104 0 02495 C: product 104 (49,90/kg), value 24,95 in digits 8-12.
        P.configPDV.PosicaoProdutoPesadoQtdPreco = "8,5"
        Try
            Vende("2001040024953")
        Finally
            ' configPDV is shared by every test, so the label setting goes back to "PRECO" even
            ' when the sale fails.
            P.configPDV.PosicaoProdutoPesadoQtdPreco = "PRECO"
        End Try
        ' The quantity comes from the value: 24,95 / 49,90 = 0,5 kg.
        Dim item = P.CupomFiscal.Single()
        Assert.Equal("104", item.ItemCodigoEAN)
        Assert.Equal(0.5, CDbl(item.ItemQtd))
        Assert.Equal("24,95", P.lblTotalCompra.Text)
        Tecla(Keys.Alt Or Keys.F9)
    End Sub

    <Fact>
    Public Sub F7PausaParaMudarPrecoEQuantidade()
        ' In this mode a typed code stops before registering, so price and quantity can be
        ' changed. Finally restores "SIM" for the other tests.
        P.configPDV.AtivaRegistroDiretoDoItem = "SIM_COM_PAUSA_POR_ITEM_QTD_E_PRECO"
        Try
            Vende()
            Tecla(Keys.F7)
            Assert.False(P.textPrecoUnitario.ReadOnly)
            Digita("textCodigoProduto", "7891000500501")
            ' Nothing is registered yet: the code only fills the fields, with 9,99 as the price
            ' that can still be edited.
            Assert.Empty(P.CupomFiscal)
            Assert.Equal("9,99", P.textPrecoUnitario.Text)
            Digita("textPrecoUnitario", "8,50")
            ' Price first, then quantity, which registers the item: 8,50 × 3 = 25,50.
            Digita("textQtd", "3")
        Finally
            P.configPDV.AtivaRegistroDiretoDoItem = "SIM"
        End Try
        Dim item = P.CupomFiscal.Single()
        Assert.Equal(8.5, CDbl(item.ItemValor))
        Assert.Equal(3.0, CDbl(item.ItemQtd))
        Assert.Equal("25,50", P.lblTotalCompra.Text)
        Tecla(Keys.Alt Or Keys.F9)
    End Sub

    <Fact>
    Public Sub F11ConsultaProdutoEPoeNaVenda()
        Vende()
        ' Registered before F11 because the look-up form opens modally. Tecla would not return
        ' until it closes, and the timer in Ambiente runs this action on it.
        Ambiente.AoAbrir("frm_consulta_produtos", Sub(f)
                                                      Dim c = CType(f, frm_consulta_produtos)
                                                      c.textNomeProduto.Text = "FEIJAO"
                                                      c.gdvProdutos.CurrentCell = c.gdvProdutos.Rows(0).Cells(0)
                                                      Ambiente.Chama(c, "gdvProdutos_KeyDown", c.gdvProdutos, New KeyEventArgs(Keys.Enter))
                                                  End Sub)
        Tecla(Keys.F11)
        Assert.Equal("FEIJAO CARIOCA 1KG", P.textDescricaoProduto.Text)
        Assert.Equal("8,49", P.textPrecoUnitario.Text)
        ' Escape with no item on the coupon takes the till from VENDER back to ABERTO.
        Tecla(Keys.Escape)
        Assert.Equal(StatusCaixa.ABERTO, P.statusCaixa)
    End Sub

    <Fact>
    Public Sub AltWCancelaUmItem()
        Dim numero = Vende("7891000100103", "7891000500501")
        Ambiente.AoAbrir("frm_cencela_item", Sub(f)
                                                 CType(f, frm_cencela_item).textNumeroItem.Text = "1"
                                                 Ambiente.Chama(f, "frm_cencelaItem_KeyPress", f, New KeyPressEventArgs(Chr(Keys.Enter)))
                                             End Sub)
        Tecla(Keys.Alt Or Keys.W)
        ' The item left keeps its sequence number 2; cancelling does not renumber items.
        Assert.Equal(2, P.CupomFiscal.Single().ItemSquencia)
        Assert.Equal("9,99", P.lblTotalCompra.Text)
        Assert.Equal(1, ItensGravados(numero))
        ' An item number not in the coupon is refused.
        Ambiente.NaUI(Sub() P.cancelaItem(7))
        Assert.True(Disse("Item não encontrado!"))
        Assert.Single(P.CupomFiscal)
        Tecla(Keys.Alt Or Keys.F9)
    End Sub

    <Fact>
    Public Sub AltF9CancelaOCupomENumeroSegueASequencia()
        Dim primeiro = Vende("7891000300305")
        Tecla(Keys.Alt Or Keys.F9)
        Assert.False(P.cupomAberto)
        Assert.Empty(P.CupomFiscal)
        Assert.Equal(StatusCaixa.ABERTO, P.statusCaixa)
        ' Cancelling removes the coupon's items from the database as well.
        Assert.Equal(0, ItensGravados(primeiro))
        Dim segundo = Vende("7891000300305")
        ' The cancelled coupon's number stays used, and the next coupon takes the one after it.
        ' The settings keep that number as UltimoCupomTicket.
        Assert.Equal(primeiro + 1, segundo)
        Assert.Equal(segundo, New configuracoesPDV().listaConfiguracoesPDV().UltimoCupomTicket)
        Tecla(Keys.Alt Or Keys.F9)
    End Sub

    <Fact>
    Public Sub SangriaPelasFuncoes()
        CaixaAberto()
        ' Both actions are registered before F6 because the forms open one inside the other. F12
        ' in Funções opens the sangria form, and Funções is disposed once that returns.
        Ambiente.AoAbrir("frm_funcoes", Sub(f)
                                            Ambiente.Chama(f, "frm_funcoes_KeyUp", f, New KeyEventArgs(Keys.F12))
                                            f.Dispose()
                                        End Sub)
        Ambiente.AoAbrir("frm_efetua_sangria", Sub(f)
                                                   Dim s = CType(f, frm_efetua_sangria)
                                                   s.textValorSangria.Text = "50,00"
                                                   s.textObs.Text = "troco"
                                                   Ambiente.Chama(s, "btOk_Click", s.btOk, EventArgs.Empty)
                                                   ' Disposed, not left to Mono's finalizer with its message boxes (see app.config).
                                                   s.Dispose()
                                               End Sub)
        Tecla(Keys.F6)
        Assert.True(Disse("Sangria Efetuada com Sucesso!"))
    End Sub

    <Fact>
    Public Sub F4PerguntaAntesDeSair()
        Vende("7891000100103")
        Tecla(Keys.F4)
        ' F4 is refused while a coupon is open; after Alt+F9 it asks instead.
        Assert.True(Disse("NÃO É POSSIVER SAIR DO CAIXA"))
        Tecla(Keys.Alt Or Keys.F9)
        ' Queued before F4, so the Yes/No question is answered No and the till stays on screen.
        Ambiente.Respostas.Enqueue(DialogResult.No)
        Dim antes = Ambiente.Mensagens.Count
        Tecla(Keys.F4)
        Assert.Equal("Deseja realmente sair do caixa?", Ambiente.Mensagens(antes))
        Assert.True(P.Visible)
    End Sub

    ''' <summary>Alt+F turns the open ticket into a fiscal coupon, F3 then takes the CPF/CNPJ (a wrong one is refused), Alt+T turns it back.</summary>
    <Fact>
    Public Sub AltFEAltTTrocamTicketEFiscalEF3PedeODocumento()
        Vende("7891000100103")
        Tecla(Keys.Alt Or Keys.F)
        ' Fiscal mode turns SAT on and the non-fiscal print off, and marks every item "FF".
        Assert.Equal({1, 0}, {P.satAtivado, P.imprimeNaoFiscal})
        Assert.All(P.CupomFiscal, Sub(i) Assert.Equal("FF", i.TipoCupom))
        ' With this setting, F3 asks for the buyer's document.
        P.configPDV.SolicitaCNPJCPF = 1
        Try
            Tecla(Keys.F3)
            ' The last check digit is wrong. For 529.982.247, the weights 10 down to 2 give 295,
            ' 295 mod 11 = 9 and 11 − 9 = 2; the second digit works out to 5, so "-25" is
            ' accepted.
            Digita("textCaixaEntrada", "529.982.247-26")
            Assert.True(Disse("CPF INVÁLIDO!"))
            Digita("textCaixaEntrada", "529.982.247-25")
            ' Kept as digits only, without the punctuation typed.
            Assert.Equal("52998224725", P.cpfOUcnpj)
        Finally
            P.configPDV.SolicitaCNPJCPF = 0
        End Try
        Tecla(Keys.Alt Or Keys.T)
        ' Alt+T puts the mode back: SAT off, non-fiscal print on, and every item marked "NF"
        ' again.
        Assert.Equal({0, 1}, {P.satAtivado, P.imprimeNaoFiscal})
        Assert.All(P.CupomFiscal, Sub(i) Assert.Equal("NF", i.TipoCupom))
    End Sub
End Class
