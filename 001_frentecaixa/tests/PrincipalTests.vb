Imports System.IO
Imports System.Text

''' <summary>
''' principal's timers and their workers (stock update, automatic product load, NFC-e and encomenda
''' print folders), the quit button and the item total, as the program wires them.
''' </summary>
<Collection("Ambiente")>
Public Class PrincipalTests

    ''' <summary>
    ''' Checks the condition up to 300 times, 100 ms apart (about 30 seconds), and returns at once
    ''' when it holds. The final assertion evaluates it once more, so a timeout fails the test.
    ''' </summary>
    Private Shared Sub Espera(condicao As Func(Of Boolean))
        For i = 1 To 300
            If condicao() Then Return
            Threading.Thread.Sleep(100)
        Next
        Assert.True(condicao())
    End Sub

    ''' <summary>The timer's tick on principal's thread, then waits for the worker it started.</summary>
    Private Shared Sub Tick(timer As String, worker As ComponentModel.BackgroundWorker)
        ' The tick runs on principal's thread, while the wait runs on the test thread and leaves
        ' principal's thread free. If the tick starts no worker, IsBusy is already false and the
        ' wait ends immediately.
        Ambiente.NaUI(Sub() Ambiente.Chama(Ambiente.Principal, timer & "_Tick", Ambiente.Principal, EventArgs.Empty))
        Espera(Function() Not worker.IsBusy)
    End Sub

    <Fact>
    Public Sub AtualizacaoDeEstoqueGravaEConfirmaOsItens()
        Tick("TimerAtualizaEstoqueItens", Ambiente.Principal.BackgroundWorkerAtualizaEstoqueProdutos)
        Dim estoque As List(Of IntegraEstoqueItensPdv) = Ambiente.Chama(New BancoDeDados(), "listaEstoqueLocal", 105, 0)
        ' Item 105 must now hold 60 in the local stock.
        Assert.Equal(60.0, CDbl(estoque.Single().Qtd))
        Dim ws As New ServiceReferenceProdutos.produtosSoapClient("produtosSoap", Ambiente.Principal.configPDV.EndPointProduto)
        ' An empty answer from the service means no stock items are left to integrate, i.e. the
        ' update was confirmed to the back office.
        Assert.Equal("", ws.listaEstoqueItensParaIntegrar(1, 1, "fcx", "fcx"))
    End Sub

    <Fact>
    Public Sub CargaAutomaticaPedeEAplicaAsCargasDoCaixa()
        Dim cfg As configuracoesPDV = Ambiente.Principal.configPDV
        Dim ws As New ServiceReferenceProdutos.produtosSoapClient("produtosSoap", cfg.EndPointProduto)
        ' A nonzero batch size switches the automatic load on. The Finally sets it back to 0, so
        ' other tests are unaffected even if an assertion fails.
        cfg.QtdItensCargaAutomatica = 1000
        Try
            ' The first pass applies what is pending and asks for a new load; the second applies that one.
            For i = 1 To 2
                Tick("TimerCargaAutomaticaProdutos", Ambiente.Principal.BackgroundWorkerCargaProdutosAutomatica)
                Assert.StartsWith("Nova atualização solicitada para o servidor", Ambiente.NaUI(Function() Ambiente.Principal.lblCargaAutomatica.Text))
                Assert.Equal("1", ws.verificaArquivosDeCargarDeProdutosParaImportar(1, 1, cfg.NumeroCaixa))
            Next
        Finally
            cfg.QtdItensCargaAutomatica = 0
        End Try
        ' With the size back at 0, the tick must not start the worker, which is checked right
        ' after the call returns.
        Ambiente.NaUI(Sub() Ambiente.Chama(Ambiente.Principal, "TimerCargaAutomaticaProdutos_Tick", Ambiente.Principal, EventArgs.Empty))
        Assert.False(Ambiente.Principal.BackgroundWorkerCargaProdutosAutomatica.IsBusy)
    End Sub

    <Fact>
    Public Sub PdfDaNFCeNaPastaEImpressoERemovido()
        Dim pasta As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IMPRESSAO_NFCE")
        Dim pdf As String = "%PDF-1.4" & vbLf & "1 0 obj << /Type /Page /MediaBox [0 0 226 560] >> endobj" & vbLf & "BT (NFCE 35999) Tj ET" & vbLf & "%%EOF"
        ' The PDF is passed as base64 text of its ASCII bytes, and the save reports "OK".
        Assert.Equal("OK", New cupomNaoFiscalImpressoraGenerica().salvaNFCeParaImpressao(Convert.ToBase64String(Encoding.ASCII.GetBytes(pdf)), "35999"))
        Assert.NotEmpty(Directory.GetFiles(pasta, "NFCe_Cupom_35999_*"))
        ' Only the folder timer is switched on. The wait then checks that the file is printed and
        ' removed, and the Finally turns the timer off again.
        Ambiente.NaUI(Sub() Ambiente.Principal.TimerLeDiretorioNFCE.Enabled = True)
        Try
            Espera(Function() Directory.GetFiles(pasta, "NFCe_Cupom_35999_*").Length = 0)
        Finally
            Ambiente.NaUI(Sub() Ambiente.Principal.TimerLeDiretorioNFCE.Enabled = False)
        End Try
    End Sub

    <Fact>
    Public Sub EncomendaNaPastaLocalEImpressaERemovida()
        Dim cfg As configuracoesPDV = Ambiente.Principal.configPDV
        ' The folder name includes the back-office port.
        Dim pasta As String = Path.Combine(Path.GetTempPath(), "fcx-encomendas-" & Ambiente.PortaRetaguarda)
        Directory.CreateDirectory(pasta)
        File.WriteAllText(Path.Combine(pasta, "encomenda_77.txt"), "ENCOMENDA 77" & vbCrLf)
        cfg.DiretorioImpressaoLocalParaEncomenda = pasta
        ' "1" activates the local encomenda folder. Its worker removes the file once printed, and
        ' "0" in the Finally turns it back off.
        cfg.AtivaDiretorioImpressaoLocalParaEncomenda = "1"
        Try
            Espera(Function() Not File.Exists(Path.Combine(pasta, "encomenda_77.txt")))
        Finally
            cfg.AtivaDiretorioImpressaoLocalParaEncomenda = "0"
        End Try
    End Sub

    <Fact>
    Public Sub QuantidadeEPrecoSomamOTotalDoItem()
        Dim total As String = Ambiente.NaUI(Function()
                                                ' Setting quantity and unit price alone updates the
                                                ' item total: 2 × 3,50 = 7,00.
                                                Ambiente.Principal.textQtd.Text = "2"
                                                Ambiente.Principal.textPrecoUnitario.Text = "3,50"
                                                Dim t As String = Ambiente.Principal.lblTotalItem.Text
                                                ' The total is read before the controls are cleared,
                                                ' so later tests start with an empty entry line.
                                                Ambiente.Principal.limpaControlesAddProduto()
                                                Return t
                                            End Function)
        Assert.Equal("7,00", total)
    End Sub

    <Fact>
    Public Sub BotaoFecharPedeConfirmacao()
        ' The queued No answers the exit confirmation, so principal must stay open.
        Ambiente.Respostas.Enqueue(DialogResult.No)
        Ambiente.NaUI(Sub() Ambiente.Principal.btFechar.PerformClick())
        ' Ambiente.Mensagens is locked because the program's thread adds to it.
        SyncLock Ambiente.Mensagens
            Assert.Contains("Deseja realmente sair do caixa?", Ambiente.Mensagens)
        End SyncLock
        Assert.False(Ambiente.Principal.IsDisposed)
    End Sub
End Class
