/*
 * Exercises the Integracao_NFCe wrapper against the back-office process from the Retaguarda
 * fixture, using the fixture's master token and a single CNPJ. It checks that a wrong token is
 * refused, that a note can be issued, its PDF fetched and the note found in a listing, and that
 * cancellation, e-mail and WhatsApp behave as expected, mostly by reply code.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using IntegracaoNFCe;
using Newtonsoft.Json.Linq;
using Xunit;

public class IntegracaoNFCeTests : IClassFixture<Retaguarda>
{
    const string Cnpj = "11.222.333/0001-81";
    readonly Retaguarda _r;
    public IntegracaoNFCeTests(Retaguarda r) { _r = r; }

    Integracao_NFCe Api() => new Integracao_NFCe(Retaguarda.MasterToken, Cnpj, _r.Url);

    /// <summary>
    /// The total is 2 x 12.4 = 24.8 minus the 0.8 discount, which gives 24.0. So Nota(24) pays
    /// exactly and Nota(23.99) falls short by one cent.
    /// </summary>
    static Nfe Nota(double pago) => new Nfe
    {
        EmiteCNPJ = Cnpj, NumeroCaixa = 3, IdFilial = 2,
        ListaItensNFE = new List<NfeItem> { new NfeItem { DescricaoProduto = "Café 500g", Qtd = 2, PrecoVenda = 12.4, ValorDesconto = 0.8 } },
        FormaPagamento = new List<FormaPagamentoClass> { new FormaPagamentoClass { NomeFormaPagamento = "PIX", ValorPagamento = pago } }
    };

    [Fact]
    public void TokenRecusado()
    {
        // A wrong master token does not throw; the wrapper records RetornoSucesso 0 and a message
        // that mentions master.
        var api = new Integracao_NFCe("outro", Cnpj, _r.Url);
        Assert.Equal(0, api.RetornoSucesso);
        Assert.Contains("master", api.RetornoMsg);
    }

    [Fact]
    public void EmiteBuscaPdfEConsulta()
    {
        var api = Api();
        Assert.Equal(1, api.RetornoSucesso);
        var ret = api.emiteNFCe(Nota(24), 55, null);
        Assert.Equal(0, ret.Code);
        Assert.Equal(24.0, (double)((JObject)ret.Content)["total"]);
        var pdf = api.BuscarPDFNFCe(ret.Uuid.Value);
        Assert.Equal(0, pdf.Code);
        Assert.StartsWith("JVBERi", (string)((JObject)pdf.Content)["pdf"]);
        var numero = (int)((JObject)ret.Content)["numero"];
        // The same listing call with 3 changed to 4 and no dates must come back empty, so the
        // filter narrows the result.
        Assert.Single((IList)api.BuscarNFCes(null, "2", 3, null, numero, DateTime.Today, DateTime.Today).Content);
        Assert.Empty((IList)api.BuscarNFCes(null, "2", 4, null, numero, null, null).Content);
        // Underpayment is expected to be refused; a new number, 56, is used so it cannot clash
        // with the note above.
        Assert.NotEqual(0, api.emiteNFCe(Nota(23.99), 56, null).Code);
    }

    [Fact]
    public void CancelaEnviaEmailEWhatsApp()
    {
        var api = Api();
        var uuid = api.emiteNFCe(Nota(30), 57, "11987654321").Uuid.Value;
        Assert.Equal(0, api.enviarNotaPorEmail(uuid, "cliente@exemplo.com").Code);
        Assert.NotEqual(0, api.enviarNotaPorEmail(uuid, "sem-arroba").Code);
        Assert.Equal(0, api.enviarNotaPorWpp(uuid, "(11) 98765-4321").Code);
        // "curto" is too short a reason and must fail. The valid reason then succeeds once, and
        // repeating it gives 409.
        Assert.NotEqual(0, api.CancelarNFCes(uuid, "curto").Code);
        Assert.Equal(0, api.CancelarNFCes(uuid, "Venda digitada em duplicidade").Code);
        Assert.Equal(409, api.CancelarNFCes(uuid, "Venda digitada em duplicidade").Code);
        // A uuid that was never issued must give 404 from the PDF lookup.
        Assert.Equal(404, api.BuscarPDFNFCe(Guid.NewGuid()).Code);
    }
}
