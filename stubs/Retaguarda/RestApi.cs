// Stand-in for the ERP REST API that 002_IntegracaoApiErp calls (not the real service), kept in memory:
// a token for each client key of the setting ErpClientKeys (comma list; default DefaultClientKey), NFC-e issue and
// cancel for the emitter CNPJ of the setting ErpCnpj and organisation ErpIdOrganizacao (default 1), listed with 003's notes, and outboxes for e-mail and WhatsApp. RestApiNFCe.cs holds 003's API.
// Every reply is RetornoApi-shaped: {code: 0 on success, else the HTTP status; msg; content}.
using System.Net.Mail;
using System.Text;
using System.Text.Json.Serialization;

public static class RestApi
{
    public const string DefaultClientKey = "5b0e6f4a-2c1d-4e8b-9a37-6d2f1c8e4b90";
    static readonly Dictionary<string, string> ErpTokens = new(); // token -> client key
    public static readonly List<Nota> Notas = new();
    /// <summary>
    /// Messages are only recorded in this list and never sent, so nothing queued by the e-mail or
    /// WhatsApp routes of either API reaches a mailbox or phone; the numbers those routes return
    /// are positions in this shared list.
    /// </summary>
    public static readonly List<(string Canal, string Dono, object Msg)> Outbox = new();

    public static void Map(WebApplication app)
    {
        var keys = (app.Configuration["ErpClientKeys"] ?? DefaultClientKey).Split(',', StringSplitOptions.RemoveEmptyEntries | StringSplitOptions.TrimEntries)
            .Select(Guid.Parse).ToHashSet();
        var cnpj = Digits(app.Configuration["ErpCnpj"] ?? "11222333000181");
        var org = int.TryParse(app.Configuration["ErpIdOrganizacao"], out var o) ? o : 1; // the organisation the client keys belong to
        app.MapGet("/Api/AuthApi", (Guid clientKey) =>
        {
            if (!keys.Contains(clientKey)) return R(401, "ClientKey não autorizada: " + clientKey);
            var token = Guid.NewGuid().ToString("N");
            lock (ErpTokens) ErpTokens[token] = clientKey.ToString();
            return R(0, "Token gerado", token);
        });
        app.MapPost("/Api/NFCe", (HttpRequest req, NfceIn n) =>
        {
            var dono = Bearer(req);
            if (dono == null) return R(401, "Token de acesso inválido");
            if (n.Itens is not { Count: > 0 } || n.Itens.Any(i => i.IdProduto <= 0 || i.Quantidade <= 0 || i.Preco < 0))
                return R(400, "Informe os itens com produto, quantidade e preço válidos");
            if (n.FormasPagamentos is not { Count: > 0 } || n.FormasPagamentos.Any(p => string.IsNullOrWhiteSpace(p.FormaPagamento) || p.Valor <= 0))
                return R(400, "Informe as formas de pagamento com valor");
            var doc = Digits(n.DocumentoCliente);
            if (doc.Length is not (0 or 11 or 14)) return R(400, "Documento do cliente inválido: " + n.DocumentoCliente);
            var total = Math.Round(n.Itens.Sum(i => i.Preco * i.Quantidade - (i.Deconto ?? 0) + (i.Frete ?? 0) + (i.Outros ?? 0))
                - (n.TotalDesconto ?? 0) + (n.TotalFrete ?? 0) + (n.TotalOutros ?? 0), 2);
            var pago = Math.Round(n.FormasPagamentos.Sum(p => p.Valor), 2);
            if (total <= 0) return R(400, $"Total da NFC-e inválido: {total:F2}");
            if (pago < total) return R(400, $"Pagamento de {pago:F2} menor que o total da NFC-e de {total:F2}");
            // Filed under the emitter's CNPJ and organisation, as 003's API lists them: one back office, one emitter.
            var nota = Emitir(new Nota { Dono = cnpj, IdOrganizacao = org, IdFilial = n.IdFilial, NumeroCaixa = n.NumeroCaixa, IdOperador = n.IdOperador, NomeOperador = n.NomeOperador,
                Origem = "FRENTECAIXA", ValorTotal = (decimal)total, Email = n.Email, CpfCnpj = doc }, cnpj, 35, 1,
                n.Itens.Select(i => $"{i.IdProduto} {i.Quantidade:0.###} x {i.Preco:F2} = {i.Preco * i.Quantidade - (i.Deconto ?? 0):F2}")
                    .Concat(n.FormasPagamentos.Select(p => $"{p.FormaPagamento} {p.Valor:F2}")).Append($"Troco {pago - total:F2}"));
            lock (Outbox)
            {
                if (!string.IsNullOrWhiteSpace(n.Email)) Outbox.Add(("email", dono, new { to = n.Email, nota.Chave, pdf = nota.Pdf }));
                if (!string.IsNullOrWhiteSpace(n.Wpp)) Outbox.Add(("wpp", dono, new { numero = n.Wpp, nota.Chave, pdf = nota.Pdf }));
            }
            return R(0, "NFC-e autorizada", new { uuid = nota.Uuid, numero = nota.NumNota, serie = 1, chave = nota.Chave, total, troco = Math.Round(pago - total, 2), pdf = nota.Pdf });
        });
        app.MapDelete("/Api/NFCe", (HttpRequest req, Guid uuid, string motivo) =>
        {
            var dono = Bearer(req);
            if (dono == null) return R(401, "Token de acesso inválido");
            var (code, msg, nota) = Cancelar(cnpj, uuid, motivo);
            return code == 0 ? R(0, msg, new { uuid, chave = nota.Chave, dataCancelamento = nota.DataCancelamento }) : R(code, msg);
        });
        app.MapPost("/Api/Email", (HttpRequest req, List<EmailIn> mails) =>
        {
            var dono = Bearer(req);
            if (dono == null) return R(401, "Token de acesso inválido");
            if (mails is not { Count: > 0 } || mails.Any(m => m.Tos is not { Count: > 0 } || m.Tos.Concat(m.Ccs ?? new()).Any(t => !MailAddress.TryCreate(t, out _))))
                return R(400, "Informe destinatários de e-mail válidos");
            return R(0, "E-mail(s) na fila de envio", Enfileirar("email", dono, mails));
        });
        app.MapPost("/Api/Wpp", (HttpRequest req, List<WppIn> msgs) =>
        {
            var dono = Bearer(req);
            if (dono == null) return R(401, "Token de acesso inválido");
            if (msgs is not { Count: > 0 } || msgs.Any(m => Digits(m.Numero).Length is < 10 or > 13 || string.IsNullOrWhiteSpace(m.Mensagem + m.Anexo)))
                return R(400, "Informe número de WhatsApp (DDD e número) e mensagem ou anexo");
            return R(0, "Mensagem(ns) na fila de envio", Enfileirar("wpp", dono, msgs));
        });
        RestApiNFCe.Map(app);
    }

    public static IResult R(int code, string msg, object content = null, Guid? uuid = null) =>
        Results.Json(new { code, msg, uuid, content }, statusCode: code == 0 ? 200 : code);

    public static string Digits(string s) => new((s ?? "").Where(char.IsDigit).ToArray());

    // Mod-11 check digit with weights 2..9 from the right (access key, CNPJ).
    public static int Dv(string s)
    {
        int sum = 0;
        for (int i = 0; i < s.Length; i++) sum += (s[s.Length - 1 - i] - '0') * (i % 8 + 2);
        return sum % 11 < 2 ? 0 : 11 - sum % 11;
    }

    static string Bearer(HttpRequest req)
    {
        var h = req.Headers.Authorization.ToString();
        lock (ErpTokens) return h.StartsWith("Bearer ") && ErpTokens.TryGetValue(h[7..], out var k) ? k : null;
    }

    public static List<int> Enfileirar<T>(string canal, string dono, IEnumerable<T> msgs)
    {
        lock (Outbox) return msgs.Select(m => { Outbox.Add((canal, dono, m)); return Outbox.Count; }).ToList();
    }

    public static Nota Emitir(Nota n, string cnpj, int uf, int serie, IEnumerable<string> linhas)
    {
        lock (Notas)
        {
            n.IdNfce = Notas.Count + 1;
            n.NumNota = Notas.Count(x => x.Dono == n.Dono) + 1;
            n.Uuid = Guid.NewGuid();
            n.DataRegistroBd = DateTime.Now;
            n.DataAutorizacao = n.DataRegistroBd;
            // The note is authorized at once, with its registration time as the authorization time
            // and no tax-authority protocol. A real NFC-e is only authorized after the state tax
            // authority accepts it.
            n.StatusAutorizacao = 1;
            var c = $"{uf:00}{n.DataRegistroBd:yyMM}{cnpj}65{serie:000}{n.NumNota:000000000}1{Random.Shared.Next(100000000):00000000}";
            n.Chave = c + Dv(c);
            n.Pdf = Pdf(new[] { $"NFC-e {n.NumNota} serie {serie}", "CNPJ " + cnpj, $"Emissao {n.DataRegistroBd:dd/MM/yyyy HH:mm:ss}" }
                .Concat(linhas).Append($"TOTAL R$ {n.ValorTotal:F2}").Append("Consumidor " + (n.CpfCnpj is { Length: > 0 } ? n.CpfCnpj : "nao identificado"))
                .Append("Chave de acesso").Append(string.Join(" ", n.Chave.Chunk(4).Select(x => new string(x)))));
            Notas.Add(n);
            return n;
        }
    }

    public static Nota Achar(string dono, Guid uuid)
    {
        lock (Notas) return Notas.FirstOrDefault(x => x.Dono == dono && x.Uuid == uuid);
    }

    public static (int, string, Nota) Cancelar(string dono, Guid uuid, string motivo)
    {
        lock (Notas)
        {
            var n = Achar(dono, uuid);
            if (n == null) return (404, "NFC-e não encontrada: " + uuid, null);
            if (n.StatusCancelamento == 1) return (409, $"NFC-e já cancelada em {n.DataCancelamento:dd/MM/yyyy HH:mm}", n);
            if ((motivo ?? "").Trim().Length < 15) return (400, "O motivo do cancelamento deve ter ao menos 15 caracteres", n);
            (n.StatusCancelamento, n.DataCancelamento, n.MotivoCancelamento) = (1, DateTime.Now, motivo.Trim());
            return (0, "NFC-e cancelada", n);
        }
    }

    // A one-page PDF (Courier, receipt-sized) with one text line per entry.
    static string Pdf(IEnumerable<string> linhas)
    {
        // The PDF is one page of Courier text lines with no QR code or barcode, unlike a DANFE
        // NFC-e, which carries a QR code for consulting the note.
        var texto = "BT /F1 8 Tf 10 820 Td 10 TL" + string.Concat(linhas.Select(l => " (" + l.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)") + ") '")) + " ET";
        var objs = new[] { "<</Type/Catalog/Pages 2 0 R>>", "<</Type/Pages/Kids[3 0 R]/Count 1>>",
            "<</Type/Page/Parent 2 0 R/MediaBox[0 0 300 842]/Resources<</Font<</F1 4 0 R>>>>/Contents 5 0 R>>",
            "<</Type/Font/Subtype/Type1/BaseFont/Courier/Encoding/WinAnsiEncoding>>",
            $"<</Length {Encoding.Latin1.GetByteCount(texto)}>>\nstream\n{texto}\nendstream" };
        var sb = new StringBuilder("%PDF-1.4\n");
        var offs = new List<int>();
        for (int i = 0; i < objs.Length; i++) { offs.Add(Encoding.Latin1.GetByteCount(sb.ToString())); sb.Append($"{i + 1} 0 obj\n{objs[i]}\nendobj\n"); }
        var xref = Encoding.Latin1.GetByteCount(sb.ToString());
        sb.Append($"xref\n0 {objs.Length + 1}\n0000000000 65535 f \n").Append(string.Concat(offs.Select(o => $"{o:D10} 00000 n \n")));
        sb.Append($"trailer\n<</Size {objs.Length + 1}/Root 1 0 R>>\nstartxref\n{xref}\n%%EOF\n");
        return Convert.ToBase64String(Encoding.Latin1.GetBytes(sb.ToString()));
    }
}

// An issued NFC-e, in the shape of 003's NfcesApi.
public class Nota
{
    [JsonIgnore] public string Dono { get; set; }
    [JsonIgnore] public string Pdf { get; set; }
    public int IdNfce { get; set; }
    public int? IdOrganizacao { get; set; }
    public int? IdFilial { get; set; }
    public int? NumeroCaixa { get; set; }
    public int? IdOperador { get; set; }
    public string NomeOperador { get; set; }
    public string Origem { get; set; }
    public decimal ValorTotal { get; set; }
    public DateTime DataRegistroBd { get; set; }
    public string Chave { get; set; }
    public int StatusAutorizacao { get; set; }
    public DateTime? DataAutorizacao { get; set; }
    public int StatusCancelamento { get; set; }
    public DateTime? DataCancelamento { get; set; }
    public string MotivoCancelamento { get; set; }
    public string Email { get; set; }
    public string CpfCnpj { get; set; }
    public Guid Uuid { get; set; }
    public int NumNota { get; set; }
}

public record ItemIn(int IdProduto, double Quantidade, double Preco, double? Deconto, double? Frete, double? Outros);
public record PagamentoIn(string FormaPagamento, double Valor);
public record NfceIn(int? IdFilial, double? TotalDesconto, double? TotalFrete, double? TotalOutros, List<ItemIn> Itens, List<PagamentoIn> FormasPagamentos,
    string DocumentoCliente, string Wpp, string Email, int? NumeroCaixa, int? IdOperador, string NomeOperador);
public record AnexoIn(string FileName, string ContentType, string Base64Data);
public record EmailIn(List<string> Tos, List<string> Ccs, List<string> Bccs, string Subject, string Body, List<AnexoIn> Attachments);
public record WppIn(string Numero, string Mensagem, string Anexo, string Filename, string Mimetype);
