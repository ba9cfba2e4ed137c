// Stand-in for the NFC-e emission API that 003_IntegracaoNFCe calls (not the real service), kept in RestApi's store:
// a token per CNPJ given for the master token (setting NfceMasterToken, default DefaultMasterToken), then, with that
// token as Authorization, issue, consult, PDF, cancel, e-mail and WhatsApp of the CNPJ's NFC-e. Replies as RestApi.R.
using System.Net.Mail;

public static class RestApiNFCe
{
    public const string DefaultMasterToken = "5b0e6f4a-2c1d-4e8b-9a37-6d2f1c8e4b90"; // the shipped ClientKeyErp, which the program sends as master token
    static readonly Dictionary<string, string> Tokens = new(); // CNPJ -> token

    public static void Map(WebApplication app)
    {
        var master = app.Configuration["NfceMasterToken"] ?? DefaultMasterToken;
        app.MapGet("/ApiNFCe/Token", (HttpRequest req, string cnpj) =>
        {
            if (req.Headers.Authorization.ToString() != master) return RestApi.R(401, "Token master inválido");
            var c = RestApi.Digits(cnpj);
            if (c.Length != 14 || c.Distinct().Count() == 1 || RestApi.Dv(c[..12]) != c[12] - '0' || RestApi.Dv(c[..13]) != c[13] - '0')
                return RestApi.R(400, "CNPJ inválido: " + cnpj);
            lock (Tokens) return RestApi.R(0, "Token do CNPJ " + c, Tokens.TryGetValue(c, out var t) ? t : Tokens[c] = Guid.NewGuid().ToString("N"));
        });
        app.MapPost("/ApiNFCe/NFCe", (HttpRequest req, EmitirIn e) =>
        {
            var cnpj = Cnpj(req);
            if (cnpj == null) return RestApi.R(401, "Token inválido");
            var n = e?.Nfe;
            if (n?.ListaItensNFE is not { Count: > 0 } itens || itens.Any(i => string.IsNullOrWhiteSpace(i.DescricaoProduto) || i.Qtd <= 0 || i.PrecoVenda < 0))
                return RestApi.R(400, "Informe os itens com descrição, quantidade e preço válidos");
            if (!string.IsNullOrEmpty(n.EmiteCNPJ) && RestApi.Digits(n.EmiteCNPJ) != cnpj) return RestApi.R(400, "CNPJ do emitente difere do token: " + n.EmiteCNPJ);
            var total = Math.Round(itens.Sum(i => i.Qtd * i.PrecoVenda - (i.ValorDesconto ?? 0) + (i.FreteValor ?? 0) + (i.ValorSeguro ?? 0) + (i.ValorOutro ?? 0)), 2);
            if (total <= 0) return RestApi.R(400, $"Total da NFC-e inválido: {total:F2}");
            if (n.ValorTotal is double vt && Math.Abs(vt - total) > 0.009) return RestApi.R(400, $"Valor total {vt:F2} difere da soma dos itens {total:F2}");
            var pago = Math.Round(n.FormaPagamento?.Sum(p => p.ValorPagamento ?? 0) ?? 0, 2);
            if (pago < total) return RestApi.R(400, $"Pagamento de {pago:F2} menor que o total da NFC-e de {total:F2}");
            var nota = RestApi.Emitir(new Nota { Dono = cnpj, IdOrganizacao = n.IdOrganizacao, IdFilial = n.IdFilial, NumeroCaixa = n.NumeroCaixa, IdOperador = n.IdOperador,
                NomeOperador = n.NomeOperador, Origem = n.Origem ?? "FRENTECAIXA", ValorTotal = (decimal)total, Email = n.Email, CpfCnpj = RestApi.Digits(n.CpfCnpjCliente) },
                cnpj, n.EmitCodigoUF ?? 35, int.TryParse(n.NumeroSerie, out var s) ? s : 1,
                itens.Select(i => $"{i.DescricaoProduto} {i.Qtd:0.###} x {i.PrecoVenda:F2}").Concat(n.FormaPagamento.Select(p => $"{p.NomeFormaPagamento} {p.ValorPagamento:F2}")));
            if (!string.IsNullOrWhiteSpace(e.NumeroWppEnvioNota)) RestApi.Enfileirar("wpp", cnpj, new[] { new { numero = e.NumeroWppEnvioNota, nota.Chave, pdf = nota.Pdf } });
            return RestApi.R(0, "NFC-e autorizada", new { uuid = nota.Uuid, numero = nota.NumNota, chave = nota.Chave, total, troco = Math.Round(pago - total, 2), numeroCupom = e.NumeroCupom, pdf = nota.Pdf }, nota.Uuid);
        });
        app.MapPost("/ApiNFCe/NFCe/PDF", (HttpRequest req, UuidIn b) =>
            Com(req, b.Uuid, (cnpj, n) => RestApi.R(0, "PDF da NFC-e " + n.NumNota, new { uuid = n.Uuid, chave = n.Chave, pdf = n.Pdf }, n.Uuid)));
        app.MapPost("/ApiNFCe/NFCe/Consultar", (HttpRequest req, ConsultaIn f) =>
        {
            var cnpj = Cnpj(req);
            if (cnpj == null) return RestApi.R(401, "Token inválido");
            List<Nota> l;
            lock (RestApi.Notas)
                l = RestApi.Notas.Where(x => x.Dono == cnpj && (string.IsNullOrEmpty(f.IdOrgani) || x.IdOrganizacao?.ToString() == f.IdOrgani)
                    && (string.IsNullOrEmpty(f.IdFilial) || x.IdFilial?.ToString() == f.IdFilial) && (f.NumeroCaixa == null || x.NumeroCaixa == f.NumeroCaixa)
                    && (f.DataDe == null || x.DataRegistroBd.Date >= f.DataDe.Value.Date) && (f.DataAte == null || x.DataRegistroBd.Date <= f.DataAte.Value.Date)
                    && (f.Uuid == null || x.Uuid == f.Uuid) && (string.IsNullOrEmpty(f.ChaveNFCe) || x.Chave == f.ChaveNFCe) && (f.NumNFCe == null || x.NumNota == f.NumNFCe)
                    && (string.IsNullOrEmpty(f.Origem) || string.Equals(x.Origem, f.Origem, StringComparison.OrdinalIgnoreCase))).ToList();
            return RestApi.R(0, l.Count + " NFC-e encontrada(s)", l);
        });
        app.MapPost("/ApiNFCe/NFCe/Cancelar", (HttpRequest req, CancelarIn b) =>
        {
            var cnpj = Cnpj(req);
            if (cnpj == null) return RestApi.R(401, "Token inválido");
            var (code, msg, n) = RestApi.Cancelar(cnpj, b.Uuid, b.MotivoCancelamento);
            return code == 0 ? RestApi.R(0, msg, new { uuid = n.Uuid, chave = n.Chave, dataCancelamento = n.DataCancelamento }, n.Uuid) : RestApi.R(code, msg);
        });
        // As in RestApi, the e-mail and WhatsApp sends only add an entry to RestApi.Outbox and
        // deliver nothing.
        app.MapPost("/ApiNFCe/NFCe/Email", (HttpRequest req, EmailNotaIn b) => Com(req, b.Uuid, (cnpj, n) =>
            !MailAddress.TryCreate(b.Email, out _) ? RestApi.R(400, "E-mail inválido: " + b.Email)
            : RestApi.R(0, "E-mail na fila de envio", RestApi.Enfileirar("email", cnpj, new[] { new { to = b.Email, n.Chave, pdf = n.Pdf } }), n.Uuid)));
        app.MapPost("/ApiNFCe/NFCe/Wpp", (HttpRequest req, WppNotaIn b) => Com(req, b.Uuid, (cnpj, n) =>
            RestApi.Digits(b.NumeroDeEnvio).Length is < 10 or > 13 ? RestApi.R(400, "Número de WhatsApp inválido: " + b.NumeroDeEnvio)
            : RestApi.R(0, "Mensagem na fila de envio", RestApi.Enfileirar("wpp", cnpj, new[] { new { numero = b.NumeroDeEnvio, n.Chave, pdf = n.Pdf } }), n.Uuid)));
    }

    static string Cnpj(HttpRequest req)
    {
        var h = req.Headers.Authorization.ToString();
        lock (Tokens) return Tokens.FirstOrDefault(kv => kv.Value == h).Key;
    }

    static IResult Com(HttpRequest req, Guid uuid, Func<string, Nota, IResult> f)
    {
        var cnpj = Cnpj(req);
        if (cnpj == null) return RestApi.R(401, "Token inválido");
        var n = RestApi.Achar(cnpj, uuid);
        return n == null ? RestApi.R(404, "NFC-e não encontrada: " + uuid) : f(cnpj, n);
    }
}

public record NfeItemIn(string DescricaoProduto, double Qtd, double PrecoVenda, double? ValorDesconto, double? FreteValor, double? ValorSeguro, double? ValorOutro);
public record FormaPagamentoIn(string NomeFormaPagamento, double? ValorPagamento);
public record NfeIn(string EmiteCNPJ, int? EmitCodigoUF, string NumeroSerie, List<NfeItemIn> ListaItensNFE, List<FormaPagamentoIn> FormaPagamento, string CpfCnpjCliente,
    string Email, int? IdOrganizacao, int? IdFilial, int? NumeroCaixa, double? ValorTotal, int? IdOperador, string NomeOperador, string Origem);
public record EmitirIn(int? NumeroCupom, string NumeroWppEnvioNota, NfeIn Nfe);
public record UuidIn(Guid Uuid);
public record CancelarIn(Guid Uuid, string MotivoCancelamento);
public record EmailNotaIn(Guid Uuid, string Email);
public record WppNotaIn(Guid Uuid, string NumeroDeEnvio);
public record ConsultaIn(string IdOrgani, string IdFilial, int? NumeroCaixa, DateTimeOffset? DataDe, DateTimeOffset? DataAte, Guid? Uuid, string Origem, string ChaveNFCe, int? NumNFCe);
