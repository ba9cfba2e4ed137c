/*
 * Wraps each ERP HTTP route in its own method. GET and DELETE put their values in the query
 * string, and the POSTs carry a JSON body. Every route goes through one private sender, which
 * serializes with Newtonsoft.Json and sends through the injected HttpClient. The sender turns the
 * reply into a RetornoApi, or builds one from the HTTP status when the reply text does not parse
 * as that JSON.
 */
namespace IntegracaoApiErp
{
    using System = global::System;
    using System.Collections.Generic;
    using System.Net.Http;
    using System.Threading.Tasks;

    /// <summary>
    /// Cliente HTTP da API ERP: cada rota responde um RetornoApi (code, msg, content).
    /// GET Api/AuthApi?clientKey=, POST Api/NFCe, DELETE Api/NFCe?uuid=&amp;motivo=&amp;idFilial=, POST Api/Email, POST Api/Wpp.
    /// </summary>
    public class ApiErpSwagger
    {
        private readonly string _baseUrl;
        private readonly HttpClient _httpClient;

        public ApiErpSwagger(string baseUrl, HttpClient httpClient)
        {
            _baseUrl = (baseUrl ?? "").TrimEnd('/');
            _httpClient = httpClient;
        }

        public Task<RetornoApi> AuthApiGETAsync(System.Guid clientKey)
        {
            // The Guid is joined in its default hyphenated form, which is only hex digits and
            // hyphens, so it needs no escaping.
            return SendAsync(HttpMethod.Get, "/Api/AuthApi?clientKey=" + clientKey, null);
        }

        public Task<RetornoApi> NFCePOSTAsync(EmissaoNFCeInput body)
        {
            return SendAsync(HttpMethod.Post, "/Api/NFCe", body);
        }

        public Task<RetornoApi> NFCeDELETEAsync(System.Guid uuid, string motivo, int? idFilial)
        {
            // The reason is free text and is escaped, so "Cliente desistiu" is sent as
            // "Cliente%20desistiu", and null is sent as empty. The idFilial pair is left out
            // entirely when no branch is given.
            return SendAsync(HttpMethod.Delete, "/Api/NFCe?uuid=" + uuid + "&motivo=" + System.Uri.EscapeDataString(motivo ?? "")
                + (idFilial.HasValue ? "&idFilial=" + idFilial.Value : ""), null);
        }

        public Task<RetornoApi> EmailAsync(IEnumerable<EmailRequest> body)
        {
            return SendAsync(HttpMethod.Post, "/Api/Email", body);
        }

        public Task<RetornoApi> WppAsync(IEnumerable<MsgWppInput> body)
        {
            return SendAsync(HttpMethod.Post, "/Api/Wpp", body);
        }

        private async Task<RetornoApi> SendAsync(HttpMethod method, string path, object body)
        {
            using (var request = new HttpRequestMessage(method, _baseUrl + path))
            {
                // Only routes with a payload get content; the GET and DELETE calls pass null and
                // send no body.
                if (body != null)
                    request.Content = new StringContent(Newtonsoft.Json.JsonConvert.SerializeObject(body), System.Text.Encoding.UTF8, "application/json");
                using (var response = await _httpClient.SendAsync(request).ConfigureAwait(false))
                {
                    var text = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
                    RetornoApi retorno = null;
                    // A reply that is not RetornoApi JSON, such as an HTML error page, is
                    // swallowed here. A reply that parses to null also leaves retorno null, so
                    // either way the fallback below takes over.
                    try { retorno = Newtonsoft.Json.JsonConvert.DeserializeObject<RetornoApi>(text); }
                    catch (Newtonsoft.Json.JsonException) { }
                    // The fallback carries the HTTP status as Code. For example, a 502 with body
                    // "gateway down" gives Code 502 and Msg "Bad Gateway gateway down". A 200 with
                    // an unparseable body gives Code 200, which callers checking for 0 will treat
                    // as failure. Exceptions from the send itself are not caught here.
                    return retorno ?? new RetornoApi { Code = (int)response.StatusCode, Msg = response.ReasonPhrase + " " + text };
                }
            }
        }
    }
}
