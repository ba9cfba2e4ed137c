/*
 * Wraps each NFC-e HTTP route in its own method. The token is requested with a GET by CNPJ, and
 * the other routes are POSTs with a JSON input object. Those POSTs cover issuing, PDF lookup,
 * query, cancellation, e-mail and WhatsApp. Every call goes through one private sender that
 * serializes with Newtonsoft.Json and sends through the injected HttpClient. The sender yields a
 * RetornoApi, built from the HTTP status when the reply text is not that JSON.
 */
namespace IntegracaoNFCe
{
    using System = global::System;
    using System.Net.Http;
    using System.Threading.Tasks;

    /// <summary>
    /// Cliente HTTP da API de NFC-e: cada rota responde um RetornoApi (code, msg, uuid, content).
    /// GET ApiNFCe/Token?cnpj= (token master), POST ApiNFCe/NFCe, ApiNFCe/NFCe/PDF, ApiNFCe/NFCe/Consultar,
    /// ApiNFCe/NFCe/Cancelar, ApiNFCe/NFCe/Email, ApiNFCe/NFCe/Wpp (token do CNPJ).
    /// </summary>
    public class Api_NFCe
    {
        private readonly string _baseUrl;
        private readonly HttpClient _httpClient;

        public Api_NFCe(string baseUrl, HttpClient httpClient)
        {
            _baseUrl = (baseUrl ?? "").TrimEnd('/');
            _httpClient = httpClient;
        }

        public Task<RetornoApi> ConsultarTokenAsync(string cnpj)
        {
            // The CNPJ is escaped because its mask contains '/'. So "11.222.333/0001-81" is sent
            // as "11.222.333%2F0001-81", and null is sent as empty.
            return SendAsync(HttpMethod.Get, "/ApiNFCe/Token?cnpj=" + System.Uri.EscapeDataString(cnpj ?? ""), null);
        }

        public Task<RetornoApi> EmitirNFCeAsync(EmitirNFCeInput body)
        {
            return SendAsync(HttpMethod.Post, "/ApiNFCe/NFCe", body);
        }

        public Task<RetornoApi> ConsultarPDFNfceAsync(ConsultaPDFNfceInput body)
        {
            return SendAsync(HttpMethod.Post, "/ApiNFCe/NFCe/PDF", body);
        }

        public Task<RetornoApi> ConsultarNFCeAsync(ConsultarNFCeInput body)
        {
            return SendAsync(HttpMethod.Post, "/ApiNFCe/NFCe/Consultar", body);
        }

        public Task<RetornoApi> CancelarNFCeAsync(CancelarNFCeInput body)
        {
            return SendAsync(HttpMethod.Post, "/ApiNFCe/NFCe/Cancelar", body);
        }

        public Task<RetornoApi> EnviarNFCePorEmailAsync(EnviarNFCePorEmailInput body)
        {
            return SendAsync(HttpMethod.Post, "/ApiNFCe/NFCe/Email", body);
        }

        public Task<RetornoApi> EnviarNfceProWppAsync(EnviarNfceProWppInput body)
        {
            return SendAsync(HttpMethod.Post, "/ApiNFCe/NFCe/Wpp", body);
        }

        private async Task<RetornoApi> SendAsync(HttpMethod method, string path, object body)
        {
            using (var request = new HttpRequestMessage(method, _baseUrl + path))
            {
                // A caller passing null to a POST method sends the request with no body at all.
                if (body != null)
                    request.Content = new StringContent(Newtonsoft.Json.JsonConvert.SerializeObject(body), System.Text.Encoding.UTF8, "application/json");
                using (var response = await _httpClient.SendAsync(request).ConfigureAwait(false))
                {
                    var text = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
                    RetornoApi retorno = null;
                    // Text that does not parse as RetornoApi, such as an HTML error page, is
                    // ignored here so that the fallback below is used.
                    try { retorno = Newtonsoft.Json.JsonConvert.DeserializeObject<RetornoApi>(text); }
                    catch (Newtonsoft.Json.JsonException) { }
                    // The fallback uses the HTTP status as Code. For example, a 404 with an HTML
                    // body gives Code 404 and Msg "Not Found" followed by that HTML. Failures of
                    // the send itself are not caught and reach the caller.
                    return retorno ?? new RetornoApi { Code = (int)response.StatusCode, Msg = response.ReasonPhrase + " " + text };
                }
            }
        }
    }
}
