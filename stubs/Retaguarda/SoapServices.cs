// Stand-in for the back office's SOAP services (ASMX, SOAP 1.1, namespace http://tempuri.org/), not the real service:
// POST /webservice/<service>.asmx dispatched by SOAPAction, replies shaped as the program's ServiceReference* proxies read
// them. It keeps what the till sends in memory (Db) and answers from that and from seed.json. Handlers: SoapServices*.cs.
using System.Globalization;
using System.IO.Compression;
using System.Text;
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Xml.Linq;

public class R
{
    public XElement Body;
    public string Host;
    public string S(string n) => Body.Elements().FirstOrDefault(e => e.Name.LocalName == n)?.Value ?? "";
    public int I(string n) => int.TryParse(S(n), out var v) ? v : 0;
    public decimal D(string n) => SoapServices.Dec(S(n));
}

public static partial class SoapServices
{
    static readonly XNamespace Tns = "http://tempuri.org/", Soap = "http://schemas.xmlsoap.org/soap/envelope/",
        Xsi = "http://www.w3.org/2001/XMLSchema-instance";
    public static readonly CultureInfo Br = new("pt-BR");
    static readonly JsonNodeOptions CI = new() { PropertyNameCaseInsensitive = true };
    static readonly Dictionary<string, Dictionary<string, Func<R, object>>> Ops = new(StringComparer.OrdinalIgnoreCase);
    // Operations the proxies declare as Object: the reply carries xsi:type="xsd:string" so the caller gets a String.
    static readonly HashSet<string> ObjectOps = new() { "listaContaReceberParaPagamentoCaixa", "pagaVariasContasReceber", "listaUFIBGE",
        "listaCidadesIBGE", "listaBancosFebraban", "listaComanda", "listaItensEncomenda", "adicionaItensPagoEncomendaPosPaga", "listaOperadores",
        "listaEstoqueItensParaIntegrar", "atualizaRetornoIntegracaoEstoque", "listaTrocas", "excluiTrocas", "insereTrocasFcx", "cancelaCupomComMotivo" };
    static Dictionary<string, List<JsonObject>> Db;
    static readonly HashSet<int> Desbloqueadas = new();

    public static void Map(WebApplication app)
    {
        var seed = Path.Combine(AppContext.BaseDirectory, "seed.json");
        // The store lives only in this process: what the till sends changes these in-memory lists,
        // seed.json is never written back, and a restart returns to the seed. The back office
        // being imitated keeps what it receives.
        Db = JsonNode.Parse(File.ReadAllText(seed), CI).AsObject()
            .ToDictionary(kv => kv.Key, kv => kv.Value.AsArray().Select(n => n.AsObject()).ToList());
        ApiGeneral(); Cadastros(); Vendas();
        // Only POST calls are mapped, so there is no WSDL or service help page, unlike ASMX, which
        // serves them on GET.
        app.MapPost("/webservice/{svc}.asmx", async (HttpContext ctx, string svc) =>
        {
            var env = XDocument.Parse(await new StreamReader(ctx.Request.Body).ReadToEndAsync());
            var body = env.Root.Element(Soap + "Body").Elements().First();
            var op = ctx.Request.Headers["SOAPAction"].ToString().Trim('"').Split('/').Last();
            if (op == "") op = body.Name.LocalName;
            string xml;
            if (!Ops.TryGetValue(svc, out var ops) || !ops.TryGetValue(op, out var h) || body.Name.LocalName != op)
                (ctx.Response.StatusCode, xml) = (500, Fault($"Operação {svc}/{op} não existe"));
            else
                try { lock (Db) xml = Envelope(op, h(new R { Body = body, Host = ctx.Request.Host.Value })); }
                catch (Exception ex) { (ctx.Response.StatusCode, xml) = (500, Fault(ex.Message)); }
            return Results.Text(xml, "text/xml; charset=utf-8");
        });
        // Files the services hand out as links: product load files and scale files.
        app.MapGet("/arquivos/{tipo}/{nome}", (string tipo, string nome) =>
        {
            lock (Db) return L(tipo == "carga" ? "cargas" : "arquivosBalanca").FirstOrDefault(a => Str(a, "Nome") == nome) is { } f
                ? Results.Text(Str(f, "Conteudo")) : Results.NotFound();
        });
    }

    static void On(string svc, string op, Func<R, object> h) =>
        (Ops.TryGetValue(svc, out var d) ? d : Ops[svc] = new()).Add(op, h);

    static string Envelope(string op, object result)
    {
        var res = result switch
        {
            null => null,
            XElement x => new XElement(Tns + op + "Result", x.Elements()),
            _ => new XElement(Tns + op + "Result", ObjectOps.Contains(op) ? new XAttribute(Xsi + "type", "xsd:string") : null,
                result is IFormattable f ? f.ToString(null, CultureInfo.InvariantCulture) : result.ToString())
        };
        return new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XAttribute(XNamespace.Xmlns + "xsi", Xsi),
            new XAttribute(XNamespace.Xmlns + "xsd", "http://www.w3.org/2001/XMLSchema"),
            new XElement(Soap + "Body", new XElement(Tns + op + "Response", res))).ToString(SaveOptions.DisableFormatting);
    }

    static string Fault(string msg) => new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap),
        new XElement(Soap + "Body", new XElement(Soap + "Fault", new XElement("faultcode", "soap:Server"), new XElement("faultstring", msg))))
        .ToString(SaveOptions.DisableFormatting);

    // ---- store and value helpers ----
    static List<JsonObject> L(string k) => Db.TryGetValue(k, out var l) ? l : Db[k] = new();
    static int NovoId(string k, string campo) => L(k).Select(o => (int)Num(o, campo)).DefaultIfEmpty(0).Max() + 1;
    public static string Str(JsonObject o, string k) => o[k] is JsonValue v ? v.ToString() : "";
    public static decimal Num(JsonObject o, string k) => o[k] is JsonValue v ? Dec(v.ToString()) : 0;
    public static decimal Dec(string s) =>
        decimal.TryParse(s, NumberStyles.Number, s.Contains(',') ? Br : CultureInfo.InvariantCulture, out var v) ? v : 0;
    static string BrNum(decimal v) => v.ToString("0.00", Br);
    static string Digitos(string s) => new(s.Where(char.IsDigit).ToArray());
    static string Agora() => DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss");
    static DateTime? Data(string s) =>
        DateTime.TryParse(s, Br, DateTimeStyles.None, out var d) || DateTime.TryParseExact(s, "yyyyMMddHHmmss", null, 0, out d)
        || DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out d) ? d : null;
    // True when the date in s falls in [de, ate] (day precision); an empty bound is open.
    static bool NoPeriodo(string s, string de, string ate)
    {
        var d = Data(s)?.Date;
        if ((de != "" || ate != "") && d == null) return false;
        return (de == "" || d >= Data(de)?.Date) && (ate == "" || d <= Data(ate)?.Date);
    }
    static JsonObject Obj(params (string k, object v)[] kv)
    {
        var o = new JsonObject();
        foreach (var (k, v) in kv) o[k] = v switch
        {
            JsonNode n => n, string t => JsonValue.Create(t), bool b => JsonValue.Create(b), int i => JsonValue.Create(i),
            long l => JsonValue.Create(l), decimal d => JsonValue.Create(d), _ => JsonValue.Create(Convert.ToDecimal(v))
        };
        return o;
    }
    static JsonNode Parse(string json) => JsonNode.Parse(json, CI);
    static string Json(object o) => JsonSerializer.Serialize(o, new JsonSerializerOptions
        { Encoder = System.Text.Encodings.Web.JavaScriptEncoder.UnsafeRelaxedJsonEscaping });
    static JsonObject Copia(JsonObject o, params string[] sem)
    {
        var c = o.DeepClone().AsObject();
        foreach (var k in sem) c.Remove(k);
        return c;
    }

    // A list as XmlSerializer writes List(Of T) under XmlRoot(root): one <item> per row, one element per field;
    // arrays become a wrapper holding <nested[field]> items. ns, when given, is the namespace of every field element.
    static string XList(string root, string item, IEnumerable<JsonObject> rows, XNamespace ns = null, Dictionary<string, string> nested = null)
    {
        ns ??= XNamespace.None;
        IEnumerable<XElement> Campos(JsonObject o) => o.Where(kv => kv.Value != null).Select(kv => kv.Value is JsonArray a
            ? new XElement(ns + kv.Key, a.OfType<JsonObject>().Select(x => new XElement(ns + nested[kv.Key], Campos(x))))
            : new XElement(ns + kv.Key, kv.Value.ToString()));
        return new XElement(root, rows.Select(r => new XElement(item, Campos(r)))).ToString(SaveOptions.DisableFormatting);
    }

    // Fields of an XmlSerializer document sent by the till (one level; nested lists kept as their XML).
    static IEnumerable<JsonObject> LerXml(string xml, string item)
    {
        var x = XElement.Parse(xml);
        return (x.Descendants(item).Any() ? x.Descendants(item) : [x]).Select(e => Obj(e.Elements().Select(c =>
            (c.Name.LocalName, (object)(c.HasElements ? c.ToString() : c.Value))).ToArray()));
    }

    // ---- ApiGeneral: the organisation-status check. Every organisation is blocked unless this process was asked to unblock it.
    static void ApiGeneral()
    {
        JsonObject Status(R r)
        {
            var ativa = Desbloqueadas.Contains(r.I("idOrganizacao"));
            return Obj(("IdOrganizacao", r.I("idOrganizacao")), ("IdFilial", r.I("idFilial")), ("Ativa", ativa),
                ("Mensagem", ativa ? "Organização ativa" : "Organização bloqueada: procure o suporte para regularizar o acesso."));
        }
        On("ApiGeneral", "verificaStatusOrganizacao", r => (bool)Status(r)["Ativa"] ? "ATIVA" : "BLOQUEADA");
        On("ApiGeneral", "verificaStatusOrganizacaoV2", r => Json(Status(r)));
        On("ApiGeneral", "verificaStatusOrganizacaoV3", r => new XElement("r", Status(r).Select(kv =>
            new XElement(Tns + kv.Key, kv.Value is JsonValue v && v.TryGetValue(out bool b) ? (b ? "true" : "false") : kv.Value.ToString()))));
        On("ApiGeneral", "realizaBloqueioDesbloqueioOrganizacao", r =>
        {
            if (!int.TryParse(r.S("idOrga"), out var org) || org <= 0) return "ERRO - organização inválida";
            var acao = r.S("acaoBloqueioDesbloqueio").ToUpperInvariant();
            if (acao.StartsWith("DESBLOQ")) Desbloqueadas.Add(org);
            else if (acao.StartsWith("BLOQ")) Desbloqueadas.Remove(org);
            else return "ERRO - ação inválida: use BLOQUEIO ou DESBLOQUEIO";
            return "OK";
        });
    }

    // Base64 of the gzip of text: the format of the product load files.
    static string Gzip64(string s)
    {
        using var ms = new MemoryStream();
        using (var gz = new GZipStream(ms, CompressionLevel.Optimal)) gz.Write(Encoding.UTF8.GetBytes(s));
        return Convert.ToBase64String(ms.ToArray());
    }
}
