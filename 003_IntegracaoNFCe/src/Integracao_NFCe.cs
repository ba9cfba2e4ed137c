/*
 * Turns the asynchronous Api_NFCe calls into blocking calls. The constructor uses a master token
 * to look up an access token for a CNPJ. Only on success does it build the shared httpClient,
 * which carries that token as its Authorization header. Each later method creates a fresh Api_NFCe
 * over url_base and that client, fills an input object and waits on .Result. Callers should check
 * RetornoSucesso before using the other methods.
 */
namespace IntegracaoNFCe
{
    using Newtonsoft.Json;
    using System;
    using System.Net.Http;
    using IntegracaoNFCe.Model;
    using System.Collections.Generic;

    public class Integracao_NFCe
    {
        /// <summary>
        /// Set to 1 only when the token lookup returns Code 0. It is 0 after a non-zero code or any
        /// exception.
        /// </summary>
        public int RetornoSucesso { get; set; }

        /// <summary>
        /// Holds the server message or the caught exception text after a failed lookup. It stays
        /// null after success.
        /// </summary>
        public string RetornoMsg { get; set; }

        /// <summary>
        /// Base address shared by every Api_NFCe instance this class creates.
        /// </summary>
        private readonly string url_base = "";
        /// <summary>
        /// Assigned only in the success branch, so it remains null after a failed construction.
        /// </summary>
        private readonly System.Net.Http.HttpClient httpClient;

        public Integracao_NFCe(string token_master_nfce, string cnpj, string urlAssinadorXML)
        {
            try
            {
                url_base = urlAssinadorXML;
                // This first client carries the master token and serves only the token lookup.
                HttpClient mHttpClient = new HttpClient();
                mHttpClient.DefaultRequestHeaders.TryAddWithoutValidation("Authorization", token_master_nfce);

                Api_NFCe api = new Api_NFCe(url_base, mHttpClient);
                // The call blocks on .Result; an exception from it, or a null reply, ends in the
                // catch below and leaves RetornoSucesso at 0.
                RetornoApi retorno = api.ConsultarTokenAsync(cnpj).Result;

                if (retorno.Code == 0)
                {
                    RetornoSucesso = 1;
                    httpClient = new System.Net.Http.HttpClient();
                    // The lookup's Content is cast to string and becomes the Authorization value
                    // for all later calls.
                    httpClient.DefaultRequestHeaders.TryAddWithoutValidation("Authorization", (string)retorno.Content);
                }
                else
                {
                    RetornoSucesso = 0;
                    RetornoMsg = retorno.Msg;
                }
            }
            catch (Exception erro)
            {
                RetornoSucesso = 0;
                RetornoMsg = "Erro ao consultar token de acesso: " + erro.Message;
            }
        }

        public RetornoApi emiteNFCe(Nfe nfe, int numeroCupom, string wpp)
        {
            Api_NFCe api = new Api_NFCe(url_base, httpClient);

            // Delivery and table numbers are always sent as null. The phone number travels with
            // the emission request.
            EmitirNFCeInput emitirNFCeInput = new EmitirNFCeInput()
            {
                Nfe = nfe,
                NumeroCupom = numeroCupom,
                NumeroDelivery = null,
                NumeroMesa = null,
                NumeroWppEnvioNota = wpp
            };

            // No try/catch here, so a failed call surfaces as an exception from .Result.
            return api.EmitirNFCeAsync(emitirNFCeInput).Result;
        }

        public RetornoApi BuscarPDFNFCe(Guid chaveUuid)
        {
            Api_NFCe api = new Api_NFCe(url_base, httpClient);
            ConsultaPDFNfceInput consultaPDFNfceInput = new ConsultaPDFNfceInput()
            {
                Uuid = chaveUuid
            };
            return api.ConsultarPDFNfceAsync(consultaPDFNfceInput).Result;
        }

        public RetornoApi BuscarNFCes(string idOrganizacao, string idFilial, int? numCaixa,
                                      string chave, int? numNFCe, DateTime? dataInicio,
                                      DateTime? dataFim)
        {
            Api_NFCe api = new Api_NFCe(url_base, httpClient);
            ConsultarNFCeInput input = new ConsultarNFCeInput()
            {
                IdOrgani = idOrganizacao,
                IdFilial = idFilial,
                NumeroCaixa = numCaixa,
                ChaveNFCe = chave,
                NumNFCe = numNFCe,
                DataDe = dataInicio,
                DataAte = dataFim,
                Origem = "FRENTECAIXA"
            };

            RetornoApi retorno = api.ConsultarNFCeAsync(input).Result;
            // Content arrives as an untyped object. It is turned back into JSON text and parsed
            // into a list of NfcesApi, replacing the raw value. A null Content would throw here.
            retorno.Content = JsonConvert
                             .DeserializeObject<List<NfcesApi>>(retorno.Content.ToString());
            return retorno;
        }

        public RetornoApi CancelarNFCes(Guid chaveUuid, string motivoCancelamento)
        {
            Api_NFCe api = new Api_NFCe(url_base, httpClient);
            CancelarNFCeInput cancelarNFCeInput = new CancelarNFCeInput()
            {
                Uuid = chaveUuid,
                MotivoCancelamento = motivoCancelamento
            };

            return api.CancelarNFCeAsync(cancelarNFCeInput).Result;
        }

        public RetornoApi enviarNotaPorEmail(Guid chaveUuid, string email)
        {
            RetornoApi retorno;

            // Unlike the emission, PDF, search and cancel methods, this method and
            // enviarNotaPorWpp return null on any failure. Callers must check for null before
            // reading Code.
            try
            {
                Api_NFCe api = new Api_NFCe(url_base, httpClient);
                EnviarNFCePorEmailInput enviarNFCePorEmailInput = new EnviarNFCePorEmailInput()
                {
                    Email = email,
                    Uuid = chaveUuid
                };

                retorno = api.EnviarNFCePorEmailAsync(enviarNFCePorEmailInput).Result;
            }
            catch (Exception)
            {
                retorno = null;
            }

            return retorno;
        }

        public RetornoApi enviarNotaPorWpp(Guid chaveUuid, string wpp)
        {
            RetornoApi retorno;

            try
            {
                Api_NFCe api = new Api_NFCe(url_base, httpClient);
                EnviarNfceProWppInput enviarNfceProWppInput = new EnviarNfceProWppInput()
                {
                    NumeroDeEnvio = wpp,
                    Uuid = chaveUuid
                };

                retorno = api.EnviarNfceProWppAsync(enviarNfceProWppInput).Result;
            }
            catch (Exception)
            {
                retorno = null;
            }

            return retorno;
        }
    }
}
