Imports System.Diagnostics
Imports System.Drawing
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' What the program prints: the ticket text it builds, the ticket and the NFC-e PDF reaching the
''' printer CUPOM (CUPS with cups-pdf, scripts/impressoras.sh, which keeps each job as a PDF in
''' Saida), and the QR code and barcode of the SAT receipt.
''' </summary>
<Collection("Ambiente")>
Public Class ImpressaoTests

    ''' <summary>
    ''' cups-pdf writes each job here. The tests list the folder before printing and look only at
    ''' files added after that listing.
    ''' </summary>
    Friend Const Saida As String = "/var/spool/cups-pdf/impressoes"

    Private Shared Function Itens() As List(Of cupomFiscal)
        ' Line totals are 2 × 25,90 = 51,80 and 1,5 × 8,00 = 12,00, a sum of 63,80. The second
        ' item's NomeCupomTicket FEIJAO is what the ticket prints in place of its description.
        Return New List(Of cupomFiscal) From {
            New cupomFiscal With {.ItemSquencia = 1, .ItemCodigoEAN = "7891000100103", .ItemDescricao = "ARROZ TIPO 1 PACOTE 5 KG LONGO", .NomeCupomTicket = "", .ItemQtd = "2", .ItemValor = "25,90"},
            New cupomFiscal With {.ItemSquencia = 2, .ItemCodigoEAN = "7891000200200", .ItemDescricao = "FEIJAO CARIOCA 1KG", .NomeCupomTicket = "FEIJAO", .ItemQtd = "1,5", .ItemValor = "8,00"}}
    End Function

    Private Shared Function Pagamentos() As List(Of valoresPagosPagamentoCupom)
        ' With the 3,80 discount the amount due is 63,80 − 3,80 = 60,00. The single cash payment
        ' of 70,00 therefore leaves 10,00 change.
        Return New List(Of valoresPagosPagamentoCupom) From {New valoresPagosPagamentoCupom With {.NomeFormaPagamento = "DINHEIRO", .Valor = 70D}}
    End Function

    Private Shared Function Ticket(numero As String, data As String, segundaVia As Integer) As String
        ' Only the number, the date and segundaVia vary between calls. 3.8 is the discount, and 12
        ' is printed as "ORÇAMENTO N. 12".
        Return Ambiente.NaUI(Function() New cupomNaoFiscalImpressoraGenerica().montaCupomNaoFiscal(Itens(), numero, "10", Pagamentos(), "1", "", 0, 3.8, "MARIA CAIXA", data, 0, 12, 1, 0, "", "", "", segundaVia))
    End Function

    <Fact>
    Public Sub TicketTrazItensSomaDescontoTrocoEPagamentos()
        ' Lines split on CRLF must match exactly, padding included. Tagged lines keep their
        ' FORMAT_CCF_ prefix in front of the text.
        Dim linhas = Ticket("77", "14/12/2026 10:30:00", 0).Split({vbCrLf}, StringSplitOptions.None)
        Assert.Contains("FORMAT_CCF_FANTASIA-LOJA EXEMPLO", linhas)
        Assert.Contains("FORMAT_CCF_NUMEROCCF-TICKET N. 77", linhas)
        ' The long description continues on the next line, indented by 15 spaces. The short ticket
        ' name FEIJAO appears on the item line in place of the full description.
        Assert.Contains("001 7891000100103 ARROZ TIPO 1 PACOTE 5", linhas)
        Assert.Contains(Space(15) & "KG LONGO" & Space(12), linhas)
        Assert.Contains("2          25,90           51,80          ", linhas)
        Assert.Contains("002 7891000200200 FEIJAO              ", linhas)
        Assert.Contains("1,5        8,00            12,00          ", linhas)
        Assert.Contains("Soma dos Itens: 63,80          ", linhas)
        Assert.Contains("Desconto:       3,80           ", linhas)
        Assert.Contains("Troco:          10,00          ", linhas)
        Assert.Contains("DINHEIRO        70,00          ", linhas)
        Assert.Contains("Operador:       1 MARIA CAIXA CX 1", linhas)
        Assert.Contains("ORÇAMENTO N. 12", linhas)
        Assert.Contains("FORMAT_CCF_RODAPE-Volte sempre", linhas)
        ' With segundaVia set to 1, the header reads SEGUNDA VIA instead of TICKET but keeps the
        ' same number.
        Assert.Contains("FORMAT_CCF_NUMEROCCF-SEGUNDA VIA N. 77", Ticket("77", "14/12/2026 10:30:00", 1).Split({vbCrLf}, StringSplitOptions.None))
    End Sub

    <Fact>
    Public Sub TicketComDataInvalidaSaiVazio()
        ' A date that cannot be read gives an empty ticket rather than an error.
        Assert.Equal("", Ticket("78", "sem data", 0))
    End Sub

    <Fact>
    Public Sub TicketDaVendaSaiNaImpressoraCupom()
        Dim antes = Directory.GetFiles(Saida)
        ' montaCupomFiscalTermica sends the ticket to the printer and returns 1 when it has done
        ' so.
        Dim retorno As Integer = Ambiente.NaUI(Function() New cupomNaoFiscalImpressoraGenerica().montaCupomFiscalTermica(Itens(), "987654", "10", Pagamentos(), "1", "", 0, 3.8, "MARIA CAIXA", "14/12/2026 10:30:00", 0, 0, 1, 0, "", "", ""))
        Assert.Equal(1, retorno)
        Dim texto As String = Nothing
        ' The accepted PDF is the first new one whose pdftotext output contains this ticket
        ' number. texto keeps that text for the following checks.
        Assert.NotNull(Impresso(antes, Function(pdf) Executa("pdftotext", "-layout " & pdf & " -", texto) AndAlso texto.Contains("TICKET N. 987654")))
        Assert.Contains("Soma dos Itens: 63,80", texto)
        Assert.Contains("LOJA EXEMPLO", texto)
    End Sub

    ''' <summary>
    ''' The print-folder job (principal's TimerLeDiretorioNFCE and its worker) prints the NFC-e PDF
    ''' left in IMPRESSAO_NFCE 2.76 in wide (198 pt), as tall as the page's proportion asks, and
    ''' removes it.
    ''' </summary>
    <Fact>
    Public Sub NfceDaPastaDeImpressaoSaiNaLarguraDoCupomEDeixaAPasta()
        ' The test builds a 226 × 560 pt page with a black block, sends it as base64 to
        ' salvaNFCeParaImpressao and expects the file in IMPRESSAO_NFCE.
        Dim doc As New PdfSharp.Pdf.PdfDocument
        Dim pagina = doc.AddPage()
        pagina.Width = PdfSharp.Drawing.XUnit.FromPoint(226)
        pagina.Height = PdfSharp.Drawing.XUnit.FromPoint(560)
        Using g = PdfSharp.Drawing.XGraphics.FromPdfPage(pagina)
            g.DrawRectangle(PdfSharp.Drawing.XBrushes.Black, 10, 10, 206, 540)
        End Using
        Dim ms As New MemoryStream
        doc.Save(ms)
        Dim antes = Directory.GetFiles(Saida)
        Dim cupom As New cupomNaoFiscalImpressoraGenerica
        Assert.Equal("OK", cupom.salvaNFCeParaImpressao(Convert.ToBase64String(ms.ToArray()), "35261200000000000000650010000000011000000010"))
        Dim pasta = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IMPRESSAO_NFCE")
        Assert.NotEmpty(Directory.GetFiles(pasta, "*.pdf"))
        ' The worker is called directly instead of waiting for the timer. Once it returns, the
        ' folder must hold no PDF.
        Ambiente.Chama(Ambiente.Principal, "BackgroundWorkerDiretorioImpressaoNFCE_DoWork", Nothing, Nothing)
        Assert.Empty(Directory.GetFiles(pasta, "*.pdf"))
        Dim info As String = Nothing
        Dim tamanho As Match = Nothing
        ' pdfinfo gives the page size, and the regex keeps the integer parts. Scaling 560 by
        ' 198/226 gives about 490.6, so the height must fall between 490 and 494.
        Assert.NotNull(Impresso(antes, Function(pdf)
                                           tamanho = Regex.Match(If(Executa("pdfinfo", pdf, info), info, ""), "Page size:\s+(\d+)[.\d]* x (\d+)")
                                           ' Another test's receipt, also 198 wide, may land in the folder meanwhile.
                                           Return tamanho.Success AndAlso tamanho.Groups(1).Value = "198" AndAlso CInt(tamanho.Groups(2).Value) < 540
                                       End Function))
        Assert.InRange(CInt(tamanho.Groups(2).Value), 490, 494)
    End Sub

    <Fact>
    Public Sub PdfSemArquivoOuSemImpressoraNaoImprime()
        Dim cupom As New cupomNaoFiscalImpressoraGenerica
        ' The second path does not exist either, yet it reports the missing printer. So an empty
        ' printer name is checked before the file.
        Assert.Equal("ERRO, Arquivo PDF não encontrado", cupom.imprimirPDF(Path.Combine(Path.GetTempPath(), "nao-existe.pdf"), "CUPOM"))
        Assert.Equal("ERRO, Impressora não selecionada para impressão", cupom.imprimirPDF("qualquer.pdf", ""))
    End Sub

    ''' <summary>The SAT receipt's QR code carries key|timestamp|total|CPF|signature; its barcode the 44 digits.</summary>
    <Fact>
    Public Sub QrCodeEBarrasDoExtratoSatTrazemAChave()
        Dim chave = "CFe35261211111111111111591234567890001234567890"
        Dim cfe As New CFeSatFiscal
        Dim qr As String = Ambiente.Chama(cfe, "geraQRCode", chave, "20261214103000", "63.80", "12345678909", "QVNTSU5BVFVSQQ==", CFeSatFiscal.DestinoGeracaoIMAGESQRCODEEBAR.CUPOMATIVO)
        ' The 44 digits are taken from the key after its three-letter prefix. Both methods return
        ' image file paths, which Bitmap loads.
        Dim barras As String = Ambiente.Chama(cfe, "geraBarraChave", Mid(chave, 4, 44), chave, CFeSatFiscal.DestinoGeracaoIMAGESQRCODEEBAR.CUPOMATIVO)
        ' TryHarder and a fixed orientation help the reader decode both the QR code and the
        ' barcode from the saved images.
        Dim leitor As New ZXing.BarcodeReader With {.AutoRotate = False}
        leitor.Options.TryHarder = True
        Using imagem As New Bitmap(qr)
            Assert.Equal(chave & "|20261214103000|63.80|12345678909|QVNTSU5BVFVSQQ==", leitor.Decode(imagem).Text)
        End Using
        Using imagem As New Bitmap(barras)
            Assert.Equal(Mid(chave, 4, 44), leitor.Decode(imagem).Text)
        End Using
    End Sub

    ''' <summary>Funções F3 opens the cash drawer by printing its slip on the till's printer, and closes the menu.</summary>
    <Fact>
    Public Sub FuncoesF3ImprimeAberturaDeGaveta()
        Dim antes = Directory.GetFiles(Saida)
        Ambiente.NaUI(Sub()
                          Using funcoes As New frm_funcoes
                              funcoes.Show()
                              ' F3 prints the drawer slip and must hide the menu before the form
                              ' is disposed.
                              Ambiente.Chama(funcoes, "frm_funcoes_KeyUp", funcoes, New KeyEventArgs(Keys.F3))
                              Assert.False(funcoes.Visible)
                          End Using
                      End Sub)
        Dim texto As String = Nothing
        Assert.NotNull(Impresso(antes, Function(pdf) Executa("pdftotext", "-layout " & pdf & " -", texto) AndAlso texto.Contains("ABERTURA DE GAVETA EM")))
    End Sub

    ''' <summary>Waits up to 30 s for a PDF that cups-pdf wrote after antes and that pronto accepts.</summary>
    Friend Shared Function Impresso(antes As String(), pronto As Func(Of String, Boolean)) As String
        ' The loop tries 60 times every 500 ms, about 30 s. Only files absent from antes are
        ' offered to pronto, and Nothing on timeout makes the callers' NotNull fail.
        For i = 1 To 60
            For Each pdf In Directory.GetFiles(Saida).Except(antes)
                If pronto(pdf) Then Return pdf
            Next
            Threading.Thread.Sleep(500)
        Next
        Return Nothing
    End Function

    Friend Shared Function Executa(programa As String, argumentos As String, ByRef saida As String) As Boolean
        ' Standard output is read to the end before WaitForExit, and the text goes back through
        ' saida. The result is True only for exit code 0.
        Using p = Process.Start(New ProcessStartInfo(programa, argumentos) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            saida = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return p.ExitCode = 0
        End Using
    End Function
End Class
