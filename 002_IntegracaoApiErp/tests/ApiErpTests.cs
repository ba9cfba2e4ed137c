/*
 * Runs the ERP client wrappers against a back-office process that the Retaguarda fixture starts
 * once for this class. Replies are judged by their code, where 0 means success, and by message
 * text. Nfce builds one sale whose total the tests depend on. The cases cover issuing and then
 * cancelling, underpayment, rejected or malformed client keys, and e-mail and WhatsApp sends.
 */
using System;
using System.Collections.Generic;
using System.Text;
using IntegracaoApiErp;
using IntegracaoApiErp.Email;
using IntegracaoApiErp.Wpp;
using Newtonsoft.Json.Linq;
using Xunit;

public class ApiErpTests : IClassFixture<Retaguarda>
{
    readonly Retaguarda _r;
    public ApiErpTests(Retaguarda r) { _r = r; }

    /// <summary>
    /// The expected total is 2 x 5.5 = 11, minus the item discount of 0.5, minus the note discount
    /// of 1, which gives 9.5. So pago 10 covers the sale and pago 9 falls short.
    /// </summary>
    static EmissaoNFCeInput Nfce(double pago) => new EmissaoNFCeInput
    {
        IdFilial = 1, NumeroCupom = 10, TotalDesconto = 1,
        Itens = new List<ItensEmissaoNFCeInput> { new ItensEmissaoNFCeInput { IdProduto = 7, Quantidade = 2, Preco = 5.5, Deconto = 0.5 } },
        FormasPagamentos = new List<FormasPagamentosNFCeInput> { new FormasPagamentosNFCeInput { FormaPagamento = "DINHEIRO", Valor = pago } }
    };

    [Fact]
    public void EmiteECancelaNfce()
    {
        var api = new ApiErpNfce(_r.Url, _r.ClientKey);
        var ret = api.emitirNfce(Nfce(10));
        Assert.Equal(0, ret.Code);
        var content = (JObject)ret.Content;
        Assert.Equal(9.5, (double)content["total"]);
        Assert.StartsWith("%PDF", Encoding.ASCII.GetString(Convert.FromBase64String((string)content["pdf"])));
        var uuid = Guid.Parse((string)content["uuid"]);
        Assert.Equal(0, api.cancelarNfce(uuid, "Cliente desistiu da compra", null).Code);
        // A second cancel of the same uuid must throw rather than return a code, and its message
        // must say the note is already cancelled.
        var ex = Assert.Throws<Exception>(() => api.cancelarNfce(uuid, "Cliente desistiu da compra", null));
        Assert.Contains("já cancelada", ex.Message);
    }

    [Fact]
    public void NfceComPagamentoMenorVoltaCodigoDeErro()
    {
        var ret = new ApiErpNfce(_r.Url, _r.ClientKey).emitirNfce(Nfce(9));
        Assert.NotEqual(0, ret.Code);
        Assert.Contains("menor que o total", ret.Msg);
    }

    [Fact]
    public void ChaveDeClienteRecusadaOuInvalida()
    {
        // A random GUID is well formed but is not the fixture's key, so the failure comes when
        // fetching the access token. "abc" is rejected by the constructor itself, before any
        // request is made.
        var ex = Assert.Throws<Exception>(() => new ApiErpNfce(_r.Url, Guid.NewGuid().ToString()).emitirNfce(Nfce(10)));
        Assert.StartsWith("Erro ao consultar token de acesso", ex.Message);
        Assert.StartsWith("ClientKey inválido - abc", Assert.Throws<Exception>(() => new ApiErpNfce(_r.Url, "abc")).Message);
    }

    [Fact]
    public void EnviaEmailEWhatsApp()
    {
        var email = new EmailRequest { Tos = new[] { "cliente@exemplo.com" }, Subject = "NFC-e", Body = "Segue a nota",
            Attachments = new[] { new AttachmentFile { FileName = "nfce.pdf", ContentType = "application/pdf", Base64Data = "JVBERg==" } } };
        Assert.Equal(0, new ApiErpEmail(_r.Url, _r.ClientKey).enviarEmailPdf(email).Code);
        var wpp = new ApiErpWpp(_r.Url, _r.ClientKey);
        Assert.Equal(0, wpp.enviarPdfWpp(new MsgWppInput { Numero = "11987654321", Mensagem = "Sua NFC-e" }).Code);
        // "123" is too short to be a phone number, and that is expected to come back as a non-zero
        // code rather than an exception.
        Assert.NotEqual(0, wpp.enviarPdfWpp(new MsgWppInput { Numero = "123", Mensagem = "Sua NFC-e" }).Code);
    }
}
