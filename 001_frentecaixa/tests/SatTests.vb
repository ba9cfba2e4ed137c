Imports System.IO

''' <summary>
''' The fiscal jobs through the SAT stand-in as shipped (SAT-BEMATECH, libsatstub.so mapped for
''' BemaSAT32.dll, SatServer 1): F3 sale closed on F5, cancellation, Funções Alt+S and Alt+K, the
''' network mode between a server and a client till, coupons from a service order, an ERP order
''' and tickets maintenance, and the NFC-e from tickets maintenance (ERP API of the back office).
''' </summary>
<Collection("Ambiente")>
Public Class SatTests

    ''' <summary>
    ''' Read through Ambiente.Principal on every access, so a test that assigns a field here
    ''' (activation code, SatServer, network path) changes the live configuration the main form and
    ''' CFeSatFiscal use; those tests put the old value back in Finally.
    ''' </summary>
    Private Shared ReadOnly Property Cfg As configuracoesPDV
        Get
            Return Ambiente.Principal.configPDV
        End Get
    End Property

    ''' <summary>Loads the seed product into the till's own table, as the product load does.</summary>
    Private Shared Sub Produto(codigo As Integer, ean As String, nome As String, preco As String)
        ' Idempotent seed: when listaProdutos already finds the retaguarda code, nothing is
        ' loaded, so every test can call Produto(101, ...) and only the first call inserts the
        ' row.
        If New BancoDeDados().listaProdutos("", codigo, 0, -1, 0).Count > 0 Then Exit Sub
        ' Prices and rates are strings with a decimal comma, as the till's load supplies them; the
        ' fixed tax fields give geraXml what it needs to build an item for this product.
        Call New BancoDeDados().carregaNovosItemDaCarga(New List(Of produtoPDV) From {New produtoPDV With {.CodigoProdutoRetaguarda = codigo, .CodigoBarras = ean,
            .NomeProduto = nome, .NomeCupomTicket = nome, .PrecoProduto = preco, .UndProduto = "UN", .TipoAliquota = "T", .ValorAliquota = "18,00", .NCM = "21069090",
            .ImpostoCodigoCFOP = "5102", .ImpostoCodigoOrigem = "0", .ImpostoCodigoCST = "00", .ImpostoCodigoCSOSN = "102", .ImpostoCodigoPIS = "01", .ImpostoCodigoCOFINS = "01",
            .AliquotaPIS = "0,65", .AliquotaCOFINS = "3,00", .ComposicaoProdutosFilhos = "", .IBPTFederal = "4,20", .IBPTEstadual = "18,00", .QtdMinimaAtacado = "0",
            .PrecoAtacado = "0", .Marca = "", .ImpostoCEST = "", .ImpostoCodigoANP = "", .ImpostoDescricaoANP = ""}})
    End Sub

    Private Shared Function Cupons() As List(Of CFeSatFiscal)
        ' The tests use this list as the local store of issued CF-e, both to find a coupon by key
        ' and to count stored coupons.
        Return New CFeSatFiscal().listaCuponsIntegrarERPWEB()
    End Function

    Private Shared Function Cupom(chave As String) As CFeSatFiscal
        ' Returns Nothing when no key matches, so a missing coupon only shows up when a caller
        ' reads one of its fields.
        Return Cupons().FirstOrDefault(Function(c) c.Chave = chave)
    End Function

    ''' <summary>A CF-e issued as frm_lista_cupons_sat_fiscal's sources do: geraXml, then EnviaVendaSAT.</summary>
    Private Shared Function EmiteCupom(Optional codigo As String = Nothing) As String
        ' Seeds product 101, builds the XML for one item of 24,90 paid with 24,90 in cash, and
        ' sends it with a fresh session number. On "OK" it returns the newest stored key;
        ' otherwise it returns the SAT reply itself. Callers can therefore assert on either a key
        ' or an error reply. A codigo argument replaces the configured activation code.
        Return Ambiente.NaUI(Function()
                                 Produto(101, "7891000100103", "ARROZ TIPO 1 5KG", "24,90")
                                 Dim sat As New CFeSatFiscal
                                 Dim xml As String = sat.geraXml(0, True, Itens(), Pagos("24,90"), "", Cfg.NumeroCaixa)
                                 Dim ret As String = sat.EnviaVendaSAT(Cfg.geraNumeroSessaoSatFiscal, If(codigo, Cfg.SatFiscalCodigoAtivacao), xml, 0, 0, "", 0, 0, Cfg.NumeroCaixa, "", "", 0, 0, 0, 0, "", "")
                                 ' Taking the newest key relies on the coupon just sent having the
                                 ' highest IdRegistroLocal.
                                 Return If(ret = "OK", UltimaChave(), ret)
                             End Function)
    End Function

    Private Shared Function Itens() As List(Of cupomFiscal)
        ' One item matching the product seeded by Produto: 1 × 24,90 = 24,90, which is the same
        ' value that Pagos("24,90") pays.
        Return New List(Of cupomFiscal) From {New cupomFiscal With {.CodigoProdutoRetaguarda = "101", .ItemCodigoEAN = "7891000100103", .ItemDescricao = "ARROZ TIPO 1 5KG", .ItemQtd = "1", .ItemValor = "24,90", .TotalItem = "24,90"}}
    End Function

    Private Shared Function Pagos(valor As String) As List(Of formasPagamentoCupom)
        ' A single cash payment of the given value, written with a decimal comma.
        Return New List(Of formasPagamentoCupom) From {New formasPagamentoCupom With {.NomeFormaPagamento = "DINHEIRO", .ValorPago = valor}}
    End Function

    Private Shared Function UltimaChave() As String
        ' Last throws InvalidOperationException when no coupon is stored yet.
        Return Cupons().OrderBy(Function(c) c.IdRegistroLocal).Last().Chave
    End Function

    Private Shared Function CfesNaRetaguarda() As String
        ' Lists the organisation's and branch's CF-e with today as both start and end date
        ' (dd/MM/yyyy). The reply is a raw string, so tests only check that a key appears in it.
        Return New ServiceReferenceCFe.cfeSoapClient("cfeSoap", Cfg.EndPointCFE).listaCFeSatFiscal(Cfg.IdOrganizacao, Cfg.IdFilial, Date.Today.ToString("dd/MM/yyyy"), Date.Today.ToString("dd/MM/yyyy"))
    End Function

    ''' <summary>Presses the key on Funções and runs acao on the screen it opens (which is then closed).</summary>
    Private Shared Sub NaTela(Of T As Form)(tecla As Keys, acao As Action(Of T))
        ' Both variables are filled by the callback below and read after NaUI returns; they carry
        ' the failure and the opened screen out of the callback.
        Dim erro As Exception = Nothing, tela As Form = Nothing
        ' Run after the responder's tick returns, so the message boxes the screen shows get answered.
        Ambiente.AoAbrir(GetType(T).Name, Sub(f) f.BeginInvoke(Sub()
                                                                    tela = f
                                                                    Try
                                                                        ' acao runs inside Try so that any failure is kept
                                                                        ' in erro rather than lost in the posted callback;
                                                                        ' Finally then closes the screen whether acao passed
                                                                        ' or failed.
                                                                        acao(CType(f, T))
                                                                    Catch ex As Exception
                                                                        erro = ex
                                                                    Finally
                                                                        f.Enabled = True
                                                                        f.Close()
                                                                    End Try
                                                                End Sub))
        Ambiente.NaUI(Sub()
                          ' The program's My.Forms.principal is principal itself, as when the program starts.
                          Dim forms = GetType(principal).Assembly.GetType("frente_caixa.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
                          forms.GetType().GetField("m_principal", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).SetValue(forms, Ambiente.Principal)
                          ' Disposed here: a form left to the finalizer ends the test process when it is collected.
                          Using funcoes As New frm_funcoes
                              ' The key goes straight to frm_funcoes_KeyUp through Ambiente.Chama
                              ' without frm_funcoes being shown. The screen that the handler opens
                              ' fires the AoAbrir callback registered above.
                              Ambiente.Chama(funcoes, "frm_funcoes_KeyUp", funcoes, New KeyEventArgs(tecla))
                          End Using
                          ' tela is set only when the callback ran, so a key that opened nothing
                          ' leaves nothing to dispose.
                          If tela IsNot Nothing Then tela.Dispose()
                      End Sub)
        ' Rethrown on the test's thread so xUnit reports it. The message holds the original
        ' exception's full text, including its stack.
        If erro IsNot Nothing Then Throw New Exception(erro.ToString, erro)
    End Sub

    ''' <summary>
    ''' Clears the shared message list, runs acao, and returns everything recorded meanwhile joined
    ''' with LF, or "" when nothing was recorded. The lock is held only for the clear and the read,
    ''' not while acao runs.
    ''' </summary>
    Private Shared Function Mensagens(acao As Action) As String
        SyncLock Ambiente.Mensagens
            Ambiente.Mensagens.Clear()
        End SyncLock
        acao()
        SyncLock Ambiente.Mensagens
            Return String.Join(vbLf, Ambiente.Mensagens)
        End SyncLock
    End Function

    Private Shared Sub Clica(grade As DataGridView, coluna As Integer, linha As Integer)
        ' CurrentCell is set first so the grid's current row and cell match the clicked cell, as
        ' after a real click. The handler name is always gdvCupons_CellContentClick, whichever
        ' grid is passed (gdvPedidos included).
        grade.CurrentCell = grade.Rows(linha).Cells(coluna)
        Ambiente.Chama(grade.FindForm(), "gdvCupons_CellContentClick", grade, New DataGridViewCellEventArgs(coluna, linha))
    End Sub

    <Fact>
    Public Sub VendaFiscalF3F5AutorizadaImpressaEEnviada()
        ' Seeds the product and gives the till an operator with id 1 and an open status. It closes
        ' any coupon left open, presses F3, types the EAN and calls iniciaVenda to add the item.
        Ambiente.NaUI(Sub()
                          Produto(101, "7891000100103", "ARROZ TIPO 1 5KG", "24,90")
                          Dim p = Ambiente.Principal
                          If p.objOperador Is Nothing Then p.objOperador = New operador
                          p.objOperador.IdOperador = 1
                          ' No coupon left open by an earlier test: F3 starts a new one.
                          If p.cupomAberto Then p.resetaControlesAbreCaixa()
                          p.statusCaixa = StatusCaixa.ABERTO
                          Ambiente.Chama(p, "principal_KeyUp", p, New KeyEventArgs(Keys.F3))
                          p.textCodigoProduto.Text = "7891000100103"
                          p.iniciaVenda()
                      End Sub)
        ' The coupon must be open and satAtivado 1, or F5 would not take the SAT path checked
        ' below.
        Assert.True(Ambiente.NaUI(Function() Ambiente.Principal.cupomAberto AndAlso Ambiente.Principal.satAtivado = 1))
        Dim pagamento As frm_pagamento_cupom = Nothing
        ' The payment screen callback selects the list entry ending " DINHEIRO", types 30,00
        ' (covering the 24,90 total) and presses Enter. If the sale did not finish, it closes the
        ' screen so the F5 handler can return.
        Ambiente.AoAbrir("frm_pagamento_cupom", Sub(f) f.BeginInvoke(Sub()
                                                    pagamento = f
                                                    Dim formas = pagamento.lstFormasPagamento.Items.Cast(Of Object).ToList()
                                                    pagamento.lstFormasPagamento.SelectedIndex = formas.FindIndex(Function(i) i.ToString().EndsWith(" DINHEIRO"))
                                                    pagamento.textCartaoFidelidade.Text = "30,00"
                                                    Ambiente.Chama(pagamento, "textCartaoFidelidade_KeyDown", pagamento.textCartaoFidelidade, New KeyEventArgs(Keys.Enter))
                                                    If Not pagamento.vendaFinalizada Then pagamento.Close()
                                                End Sub))
        ' The messages shown during F5 become the assertion text, so a failed payment shows what
        ' the screens said.
        Dim msgs = Mensagens(Sub() Ambiente.NaUI(Sub() Ambiente.Chama(Ambiente.Principal, "principal_KeyUp", Ambiente.Principal, New KeyEventArgs(Keys.F5))))
        Assert.True(pagamento.vendaFinalizada, msgs)

        ' The CF-e returned by the SAT is kept in CuponsSatFiscal under the number it gave.
        Dim numero As String = Ambiente.NaUI(Function() Ambiente.Principal.numeroCupomFiscalSATGerado.ToString())
        ' Compared with Val so that formatting differences in the number do not matter: "000123"
        ' and "123" both give 123. Last takes the newest coupon with that number.
        Dim cfe As CFeSatFiscal = Ambiente.NaUI(Function() Cupons().Last(Function(c) Val(c.IdCupom) = Val(numero)))
        Assert.Equal("06000", cfe.Status)
        Assert.Matches("^CFe\d{44}$", cfe.Chave)
        ' The CF-e XML writes the total with a decimal point (24.90), while the till's own values
        ' use a comma.
        Assert.Contains("<vCFe>24.90</vCFe>", cfe.CupomDecriptografado)
        ' Its receipt carries the key's barcode and the QR code.
        Dim imagens = AppDomain.CurrentDomain.BaseDirectory & "BarCodes/" & cfe.Chave & "/CUPOM/" & cfe.Chave
        Assert.True(File.Exists(imagens & "_BARRA.jpg") AndAlso File.Exists(imagens & "_QRCode.jpg"))

        ' Uploaded to the back office (cfe.incluiCupons), which then lists it.
        Assert.True(Ambiente.NaUI(Function() New CFeSatFiscal().enviaCuponsServidor()) > 0)
        ' A positive count from enviaCuponsServidor alone does not prove this coupon went up; the
        ' key must also appear in today's back-office list.
        Assert.Contains(cfe.Chave, CfesNaRetaguarda())
    End Sub

    ''' <summary>Only the last CF-e can be cancelled, once; the cancellation goes to the back office.</summary>
    <Fact>
    Public Sub CancelaUltimoCupomSat()
        ' Two coupons are issued so that anterior is no longer the last one. The order of the
        ' three cancel calls matters: the older coupon first, then the last coupon twice.
        Dim anterior As String = EmiteCupom()
        Dim chave As String = EmiteCupom()
        Dim cancela = Function(c As String) Ambiente.NaUI(Function()
                                                               Dim cf = Cupom(c)
                                                               ' Looks the coupon up by key and passes its id, key,
                                                               ' till, CPF/CNPJ and total to cancelaCupomFiscalSAT.
                                                               Return cf.cancelaCupomFiscalSAT(CInt(cf.IdCupom), cf.Chave, cf.NumeroCaixa, cf.CPFCNPJ, cf.ValorTotal, 1)
                                                           End Function)
        Assert.Contains("|07007|1412|", cancela(anterior))
        Assert.Equal("1", cancela(chave))
        Assert.Contains("|07007|1218|", cancela(chave))
        ' Sends the recorded cancellations to the back office; at least one must go.
        Assert.True(Ambiente.NaUI(Function() New CFeSatFiscal().enviaWSCancelamentoCupomSat()) > 0)
    End Sub

    ''' <summary>The sale's CF-e: an item whose product is not in the till's table stops it; a voucher card carries a payment code the SAT takes.</summary>
    <Fact>
    Public Sub CfeRecusaItemSemCadastroEAceitaCartaoVoucher()
        ' Product 999 is never seeded, so geraXml returns an ERROXMLSAT- string instead of XML.
        ' The payment of 29,90 = 24,90 + 5,00 matches the items, so the missing product is the
        ' only fault.
        Dim semCadastro As String = Ambiente.NaUI(Function()
                                                      Produto(101, "7891000100103", "ARROZ TIPO 1 5KG", "24,90")
                                                      Dim lista = Itens()
                                                      lista.Add(New cupomFiscal With {.CodigoProdutoRetaguarda = "999", .ItemCodigoEAN = "7891000999990", .ItemDescricao = "SEM CADASTRO", .ItemQtd = "1", .ItemValor = "5,00", .TotalItem = "5,00"})
                                                      Return New CFeSatFiscal().geraXml(0, True, lista, Pagos("29,90"), "", Cfg.NumeroCaixa)
                                                  End Function)
        Assert.StartsWith("ERROXMLSAT-", semCadastro)
        ' Same single item, paid in full under the payment name CARTAO VOUCHER; the SAT must
        ' answer OK.
        Dim voucher As String = Ambiente.NaUI(Function()
                                                  Dim sat As New CFeSatFiscal
                                                  Dim pagos As New List(Of formasPagamentoCupom) From {New formasPagamentoCupom With {.NomeFormaPagamento = "CARTAO VOUCHER", .ValorPago = "24,90"}}
                                                  Dim xml As String = sat.geraXml(0, True, Itens(), pagos, "", Cfg.NumeroCaixa)
                                                  Return sat.EnviaVendaSAT(Cfg.geraNumeroSessaoSatFiscal, Cfg.SatFiscalCodigoAtivacao, xml, 0, 0, "", 0, 0, Cfg.NumeroCaixa, "", "", 0, 0, 0, 0, "", "")
                                              End Function)
        Assert.Equal("OK", voucher)
    End Sub

    ''' <summary>Replies the parsing code tells apart: wrong activation code and a rejected sale store nothing.</summary>
    <Fact>
    Public Sub CodigoDeAtivacaoErradoEVendaRejeitadaNaoGravamCupom()
        ' Counted before both attempts; neither the wrong-code sale nor the rejected XML may add a
        ' stored coupon.
        Dim antes As Integer = Ambiente.NaUI(Function() Cupons().Count)
        ' With the wrong code, EmiteCupom returns the reply instead of a key: a number, then 06001
        ' as the second field.
        Assert.Matches("^\d+\|06001\|", EmiteCupom("87654321"))
        Dim rejeitada As String = Ambiente.NaUI(Function() New CFeSatFiscal().EnviaVendaSAT(Cfg.geraNumeroSessaoSatFiscal, Cfg.SatFiscalCodigoAtivacao,
                                                    "<CFe><infCFe versaoDadosEnt=""0.08""><ide/></infCFe></CFe>", 0, 0, "", 0, 0, 1, "", "", 0, 0, 0, 0, "", ""))
        Assert.Matches("^\d+\|06010\|\d{4}\|", rejeitada)
        Assert.Equal(antes, Ambiente.NaUI(Function() Cupons().Count))
    End Sub

    <Fact>
    Public Sub StatusDoSatAltS()
        Dim linhas As List(Of String) = Nothing
        ' The screen's grid is bound to a list of DadosConsultaStatusOperacionalSAT; only each
        ' entry's Valor is kept, in grid order, so linhas(1) is the second row.
        NaTela(Of frm_retorno_consulta_sat)(Keys.Alt Or Keys.S,
            Sub(f) linhas = CType(f.gdvRetornoSAT.DataSource, List(Of frm_funcoes.DadosConsultaStatusOperacionalSAT)).Select(Function(d) d.Valor).ToList())
        Assert.Equal("10000", linhas(1))
        Assert.Contains("900000001", linhas)
        ' With a wrong activation code the SAT answers 10001.
        Dim codigo As String = Cfg.SatFiscalCodigoAtivacao
        ' Changed on the shared configuration and called directly, without the screen. The reply
        ' is split on "|" and field 1 is compared.
        Cfg.SatFiscalCodigoAtivacao = "87654321"
        Try
            Assert.Equal("10001", Ambiente.NaUI(Function() New CFeSatFiscal().consultarStatusOperacional().ToString()).Split("|")(1))
        Finally
            Cfg.SatFiscalCodigoAtivacao = codigo
        End Try
    End Sub

    ''' <summary>Alt+K sends the month's authorised CF-e files to the back office again.</summary>
    <Fact>
    Public Sub ReenvioManualDeCuponsAltK()
        Dim chave As String = EmiteCupom()
        Dim msgs = Mensagens(Sub() NaTela(Of frm_envia_cupons_cfe_manual)(Keys.Alt Or Keys.K,
            Sub(f)
                ' The current year and month as six digits, yyyyMM, which is the period btOK_Click
                ' resends.
                f.textData.Text = Date.Today.ToString("yyyyMM")
                Ambiente.Chama(f, "btOK_Click", f, EventArgs.Empty)
            End Sub))
        ' The messages must be exactly one line reporting a count of at least one, with no leading
        ' zero.
        Assert.Matches("^Envios processados: [1-9]\d*$", msgs)
        Assert.Contains(chave, CfesNaRetaguarda())
    End Sub

    ''' <summary>
    ''' SAT network mode with a shared folder: the client till leaves the sale in ENVIAR, the
    ''' server till (BackgroundWorkerSatRedeEnvia) sends it to its SAT and leaves the reply in
    ''' RETORNO, the client (BackgroundWorkerSatRedeRecebe) records it; the cancellation goes the
    ''' same way through CANCELAMENTO_ENVIA_RECEBE.
    ''' </summary>
    <Fact>
    Public Sub SatEmRedeEntreCaixaServidorECliente()
        ' A new folder per run, named with 32 hex digits, so files left by other runs cannot break
        ' the Single and Empty checks below. The original path and SatServer are restored in
        ' Finally.
        Dim pasta = Path.Combine(Path.GetTempPath(), "fcx-satrede-" & Guid.NewGuid().ToString("N"))
        Dim caminho As String = Cfg.SatServerCaminhoRede, servidor As Integer = Cfg.SatServer
        Cfg.SatServerCaminhoRede = pasta
        Try
            Ambiente.NaUI(Sub()
                              Dim sat As New CFeSatFiscal
                              ' The same process plays both roles: as the client (SatServer 0) it
                              ' queues the XML, where "" means no error; as the server (1) it
                              ' processes the queue.
                              Cfg.SatServer = 0
                              Assert.Equal("", sat.salvaXmlSatRedeEnviar(sat.geraXml(0, True, Itens(), Pagos("24,90"), "", Cfg.NumeroCaixa), Cfg.NumeroCaixa, 0))
                              Cfg.SatServer = 1
                              sat.enviaSatRedeSatServer()
                          End Sub)
            Assert.Empty(Directory.GetFiles(Path.Combine(pasta, "SAT-SERVER", "ENVIAR")))
            Dim retorno = Directory.GetFiles(Path.Combine(pasta, "SAT-SERVER", "RETORNO")).Single()
            ' The key is the part of the reply file's name after the first underscore; for example
            ' "A_CFe123_B" gives "CFe123".
            Dim chave = Path.GetFileNameWithoutExtension(retorno).Split("_")(1)
            Ambiente.NaUI(Sub()
                              Cfg.SatServer = 0
                              ' Back as the client, exactly one reply must be processed, and its
                              ' file is removed.
                              Assert.Equal(1, New CFeSatFiscal().recebeSatRedeSatServer())
                          End Sub)
            Assert.False(File.Exists(retorno))
            Dim cf As CFeSatFiscal = Ambiente.NaUI(Function() Cupom(chave))
            Assert.Equal("06000", cf.Status)

            ' Cancellations use a subfolder named after the till number. The client leaves one
            ' .xml, the server turns it into one .txt, and the client's handling of that reply
            ' empties the folder.
            Dim cancelamentos = Path.Combine(pasta, "SAT-SERVER", "CANCELAMENTO_ENVIA_RECEBE", Cfg.NumeroCaixa.ToString())
            Ambiente.NaUI(Sub() Assert.Equal("1", cf.cancelaCupomFiscalSAT(CInt(cf.IdCupom), cf.Chave, cf.NumeroCaixa, cf.CPFCNPJ, cf.ValorTotal, 1)))
            Assert.Single(Directory.GetFiles(cancelamentos, "*.xml"))
            Ambiente.NaUI(Sub()
                              Cfg.SatServer = 1
                              Call New CFeSatFiscal().enviaCancelamentoSatRede()
                          End Sub)
            Assert.Empty(Directory.GetFiles(cancelamentos, "*.xml"))
            Assert.Single(Directory.GetFiles(cancelamentos, "*.txt"))
            Ambiente.NaUI(Sub()
                              Cfg.SatServer = 0
                              Assert.Equal(1, New CFeSatFiscal().trataRetornoCancelamentoSATRede())
                          End Sub)
            Assert.Empty(Directory.GetFiles(cancelamentos))
        Finally
            ' Restored even when an assertion fails, because Cfg is the live configuration that
            ' the other tests share.
            Cfg.SatServerCaminhoRede = caminho
            Cfg.SatServer = servidor
        End Try
    End Sub

    ''' <summary>Funções LOG SAT REDE and FILA DO SAT REDE show their folder's files in Explorer (stubs/explorer).</summary>
    <Fact>
    Public Sub LogEFilaDoSatRedeMostramSuasPastas()
        ' Each entry is "button:folder". The folder, relative to BaseDirectory, is created and
        ' given a marker file so the window's listing can be recognised.
        For Each botao In {"btAbrirLogSATRede:LOG_SAT_REDE", "btFilaSATREDE:SAT-SERVER/ENVIAR"}
            Dim pasta = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, botao.Split(":")(1))
            Directory.CreateDirectory(pasta)
            File.WriteAllText(Path.Combine(pasta, "teste-explorer.txt"), "1")
            Ambiente.NaUI(Sub()
                              Using funcoes As New frm_funcoes
                                  ' Each click uses a new frm_funcoes, disposed right after the
                                  ' handler runs.
                                  Ambiente.Chama(funcoes, botao.Split(":")(0) & "_Click", funcoes, EventArgs.Empty)
                              End Using
                          End Sub)
            ' Explorer's window is the stand-in's xmessage, titled with the folder and listing its files.
            Dim janela As Diagnostics.Process = Nothing
            ' Polls up to 50 times, 100 ms apart (about 5 s). /proc/<pid>/cmdline holds the
            ' arguments separated by NUL, so the match needs xmessage, -title and the folder with
            ' a trailing slash as the first three arguments, plus the marker name somewhere.
            For i = 1 To 50
                janela = Diagnostics.Process.GetProcesses().FirstOrDefault(Function(x)
                                                                                Dim linha As String = ""
                                                                                Try
                                                                                    ' Processes that end or cannot be read throw
                                                                                    ' IOException; they are skipped as an empty line.
                                                                                    linha = File.ReadAllText("/proc/" & x.Id & "/cmdline")
                                                                                Catch ex As IOException
                                                                                End Try
                                                                                Return linha.StartsWith("xmessage" & vbNullChar & "-title" & vbNullChar & pasta & "/" & vbNullChar) AndAlso linha.Contains("teste-explorer.txt")
                                                                            End Function)
                If janela IsNot Nothing Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.NotNull(janela)
            ' Killed so the windows do not pile up across the loop and later runs.
            janela.Kill()
        Next
    End Sub

    ''' <summary>Funções Alt+O: the SAT button of a service order issues its CF-e, tied to the OS.</summary>
    <Fact>
    Public Sub CupomFiscalDaOrdemDeServico()
        ' Seeds product 105 for the service order's item. The CPF dialog is auto-closed before
        ' column 8 of row 0 is clicked, and no message may appear.
        Ambiente.NaUI(Sub() Produto(105, "7891000500501", "REFRIGERANTE COLA 2L", "9,99"))
        Dim msgs As String = ""
        NaTela(Of frm_busca_os)(Keys.Alt Or Keys.O,
            Sub(f)
                f.dataSelecao.SetDate(New Date(2025, 1, 15))
                Ambiente.Chama(f, "btBuscar_Click", f, EventArgs.Empty)
                Ambiente.AoAbrir("frm_pede_cpf_reenvio", Sub(d) d.Close())
                msgs = Mensagens(Sub() Clica(f.gdvCupons, 8, 0))
            End Sub)
        Assert.Equal("", msgs)
        Dim cf As CFeSatFiscal = Ambiente.NaUI(Function() Cupom(UltimaChave()))
        ' The newest coupon must carry the service order's id and a CNPJ recipient in its XML.
        Assert.Equal(701, cf.IdOs)
        Assert.Contains("<CNPJ>11222333000181</CNPJ></dest>", cf.CupomDecriptografado)
    End Sub

    ''' <summary>Funções Alt+L: the SAT button of an ERP order issues its CF-e; the back office counts it.</summary>
    <Fact>
    Public Sub CupomFiscalDoPedidoErp()
        ' Seeds products 102 and 103 for the ERP order. The search must raise no message, and
        ' clicking column 7 must show exactly the confirmation text below.
        Ambiente.NaUI(Sub()
                          Produto(102, "7891000200209", "FEIJAO CARIOCA 1KG", "8,49")
                          Produto(103, "7891000300305", "CAFE TORRADO 500G", "17,90")
                      End Sub)
        Dim msgs As String = ""
        NaTela(Of frm_busca_pedidos_erp)(Keys.Alt Or Keys.L,
            Sub(f)
                f.dataSelecao.SetDate(New Date(2025, 1, 15))
                f.textNumeroPedido.Text = "801"
                Assert.Equal("", Mensagens(Sub() Ambiente.Chama(f, "btBuscar_Click", f, EventArgs.Empty)))
                Ambiente.AoAbrir("frm_pede_cpf_reenvio", Sub(d) d.Close())
                msgs = Mensagens(Sub() Clica(f.gdvPedidos, 7, 0))
            End Sub)
        Assert.Equal("Confirma EMITIR NOVO CUPOM FISCAL ATRAVÉS DO PEDIDO SELECIONADO?" & vbCrLf & "CUIDADO! Isso irá gerar uma nova tributação!", msgs)
        Dim cf As CFeSatFiscal = Ambiente.NaUI(Function() Cupom(UltimaChave()))
        Assert.Equal(801, cf.IdPedidoERP)
        Assert.Contains("<CPF>11144477735</CPF>", cf.CupomDecriptografado)
        Assert.True(Ambiente.NaUI(Function() New CFeSatFiscal().enviaCuponsServidor()) > 0)
        ' Once the coupons are uploaded, the back office's listing for order 801 must report at
        ' least one CF-e issued.
        Dim pedidos As String = New ServiceReferencePedidosERP.pedidos_erpSoapClient().listaPedidosERP(1, 1, "", "", Cfg.UserWS, Cfg.PassWS, 801)
        Assert.Matches("<QtdCFEsEmitidos>[1-9]", pedidos)
    End Sub

    ''' <summary>A ticket the till sent to the back office, for tickets maintenance.</summary>
    Private Shared Function Ticket(valorPago As Decimal) As Integer
        ' Random.Next excludes its upper bound, so numbers run from 50000 to 89999; a fresh number
        ' keeps each run's ticket and PDF apart from earlier ones.
        Dim numero As Integer = New Random().Next(50000, 90000)
        Dim ws As New ServiceReferenceCupom.cupomSoapClient("cupomSoap", Cfg.EndPointCupom)
        Dim agora As String = Date.Now.ToString("dd/MM/yyyy HH:mm:ss")
        ' Registers one item line of 2 × 24,9 (total 49,8) for product 101 with a CPF; the web
        ' service must answer "1".
        Assert.Equal("1", ws.registraVendaItem(1, 1, 1, 1, numero, "7891000100103", 2D, 24.9D, "T", 18D, 1, agora, 101, "11144477735", "1", Cfg.UserWS, Cfg.PassWS, "NF",
                                               "", 0D, 0D, "", "", "", "0", "", "", 0, 0, 0, "", "", 0, 0, 0, "", ""))
        ' valorPago is the cash paid against the 49,8 total: 49,8 pays it in full, 40 leaves 9,80
        ' unpaid.
        ws.atualizaFormaPagamentoCupom(1, numero, "DINHEIRO", valorPago, 0, 1, 49.8D, 1, "1", 0, "", 1, Cfg.UserWS, Cfg.PassWS, "NF", 0, 0D, 0, agora, 0D, 0D, 0D, 1,
                                       "", "", "", "", 0, "", 0, 0, "", 0, "", "")
        Return numero
    End Function

    ''' <summary>Funções Alt+M on the ticket: each action of its row runs while the screen is shown.</summary>
    Private Shared Sub NaManutencao(numero As Integer, acao As Action(Of frm_manutencao_tickets))
        ' The ticket number goes into the search box as text. The search must return exactly one
        ' row before acao acts on row 0.
        NaTela(Of frm_manutencao_tickets)(Keys.Alt Or Keys.M,
            Sub(f)
                f.textNumeroTicket.Text = numero
                Ambiente.Chama(f, "btBuscar_Click", f, EventArgs.Empty)
                Assert.Equal(1, f.gdvCupons.Rows.Count)
                acao(f)
            End Sub)
    End Sub

    <Fact>
    Public Sub ReenvioDoTicketAoSatPelaManutencao()
        Dim numero = Ticket(49.8D)
        Dim msgs As String = ""
        NaManutencao(numero, Sub(f)
                                 ' The CPF dialog is auto-closed. Column 17 of the ticket's row
                                 ' resends it through the SAT after one confirmation message.
                                 Ambiente.AoAbrir("frm_pede_cpf_reenvio", Sub(d) d.Close())
                                 msgs = Mensagens(Sub() Clica(f.gdvCupons, 17, 0))
                             End Sub)
        Assert.Equal("Confirma EMITIR NOVO CUPOM FISCAL ATRAVÉS DO SAT?" & vbCrLf & "CUIDADO! Isso irá gerar uma nova tributação!", msgs)
        Dim cf As CFeSatFiscal = Ambiente.NaUI(Function() Cupom(UltimaChave()))
        ' The new coupon records the ticket it came from. Its total, 49.80, is the ticket's 2 ×
        ' 24,90, and it carries the ticket's CPF.
        Assert.Equal(numero, cf.NumeroCupomReenvio)
        Assert.Contains("<vCFe>49.80</vCFe>", cf.CupomDecriptografado)
        Assert.Contains("<CPF>11144477735</CPF>", cf.CupomDecriptografado)
    End Sub

    ''' <summary>
    ''' "Emite NFCe" on a ticket: the ERP API issues it and its PDF lands in IMPRESSAO_NFCE; an
    ''' underpaid ticket gets the API's refusal and the screen stays usable.
    ''' </summary>
    <Fact>
    Public Sub NfceDoTicketPelaManutencao()
        Dim pasta = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IMPRESSAO_NFCE")
        ' Runs once with full payment and once underpaid. The three dialogs are auto-closed each
        ' time, and column 13 issues the NFC-e.
        For Each valorPago In {49.8D, 40D}
            Dim numero = Ticket(valorPago)
            Dim msgs As String = ""
            NaManutencao(numero, Sub(f)
                                     For Each dialogo In {"frm_pede_cpf_reenvio", "frm_pede_email_reenvio", "frm_pede_wpp"}
                                         Ambiente.AoAbrir(dialogo, Sub(d) d.Close())
                                     Next
                                     msgs = Mensagens(Sub() Clica(f.gdvCupons, 13, 0))
                                     ' Checked on both paths: the screen must still accept input
                                     ' after success or after the API's refusal.
                                     Assert.True(f.Enabled)
                                 End Sub)
            If valorPago = 49.8D Then
                Assert.EndsWith("NFCe Emitida com SUCESSO!", msgs)
                ' The PDF pattern includes the random ticket number, so only this run's file can
                ' match.
                Assert.Single(Directory.GetFiles(pasta, "NFCe_Cupom_" & numero & "_*.pdf"))
            Else
                Assert.Matches("Erro ao emitir NFCe: .+", msgs)
                Assert.Empty(Directory.GetFiles(pasta, "NFCe_Cupom_" & numero & "_*.pdf"))
            End If
        Next
    End Sub
End Class
