using Newtonsoft.Json;
using System;
using System.Net.Http;

namespace IntegracaoApiErp
{
    /// <summary>
    /// Classe base para consumo da API ERP
    /// </summary>
    public class ApiErp
    {
        /// <summary>
        /// Base URL onde está disponível a sua API ERP (URL wms sem o /Api)
        /// </summary>
        private string _baseUrl;
        /// <summary>
        /// Chave da aplicação para acesso dos servidos da API
        /// </summary>
        private Guid _clientKey;

        /// <summary>
        /// Instancia a classe de comunicação com o a API ERP
        /// </summary>
        /// <param name="baseUrl">Base URL onde está disponível a sua API ERP (URL wms sem o /Api)</param>
        /// <param name="clientKey">Chave de aplicação para uso da API, gerada em 'Cadastros > Configurações > Editar Instalação'</param>
        public ApiErp(string baseUrl, string clientKey)
        {
            _baseUrl = baseUrl;

            try
            {
                _clientKey = Guid.Parse(clientKey);
            }
            catch (Exception ex)
            {
                // The original exception is only kept as message text. The rejected key is echoed
                // into the message, including when clientKey is null or empty.
                throw new Exception("ClientKey inválido - " + clientKey + ": " + ex.Message);
            }
        }

        /// <summary>
        /// Efetua o login na API e gera o token de acesso para uso dos serviços
        /// </summary>
        /// <returns>Token de acesso JWT aos serviços da API</returns>
        private string gerarToken()
        {
            var apiErp = new ApiErpSwagger(_baseUrl, new HttpClient());
            var retornoGerarToken = apiErp.AuthApiGETAsync(_clientKey).Result;

            // Code 0 is the only success value; any other code throws with the server's Msg, and
            // Content is cast to string without a type check.
            if (retornoGerarToken.Code == 0)
                return (string)retornoGerarToken.Content;
            else
                throw new Exception("Erro ao consultar token de acesso: " + retornoGerarToken.Msg);
        }


        /// <summary>
        /// Cria um client http para comunicação com os serviços da API
        /// </summary>
        /// <returns>Client http</returns>
        public ApiErpSwagger newClient()
        {
            var httpClient = new HttpClient();
            // Every client gets a fresh token from a separate login call, so each operation costs
            // two round trips. The token is fixed in the headers for this client's lifetime.
            httpClient.DefaultRequestHeaders.Add("Authorization", "Bearer " + gerarToken());

            return new ApiErpSwagger(_baseUrl, httpClient);
        }

    }

    /// <summary>
    /// Classe base para consumo da API ERP para cadastro de NFCe
    /// </summary>
    public class ApiErpNfce : ApiErp
    {
        public ApiErpNfce(string baseUrl, string clientKey) : base(baseUrl, clientKey) { }

        /// <summary>
        /// Solicita a emissão de NFCe no ERP
        /// Retorno do campo 'Content' do RetornoApi serializar para o tipo: RetornoEmissaoNfce
        /// </summary>
        /// <param name="input"></param>
        public RetornoApi emitirNfce(EmissaoNFCeInput input)
        {
            // Overwrites whatever Origem the caller set, so every NFCe sent through this class is
            // marked with the API origin.
            input.Origem = OrigensFiscais._1; //API

            var apiErp = newClient();
            // Blocks on the task with .Result, so a failing request surfaces wrapped in an
            // AggregateException rather than the original exception type. Unlike cancelarNfce, a
            // nonzero Code is not thrown here and is returned for the caller to inspect.
            return apiErp.NFCePOSTAsync(input).Result;
        }

        /// <summary>
        /// Efetua o cancelamento de nota fiscal de consumidor
        /// Retorno do campo 'Content' do RetornoApi serializar para o tipo: RetornoCancelarNfce
        /// </summary>
        /// <param name="uuidNfce">UUID para identificar a NFCe a ser cancelada</param>
        /// <param name="motivoCancelamento">Justificativa do cancelamento da NFCe</param>
        /// <param name="idFilial">Identificador da filial na qual será efetuado o cancelamento da NFCe, caso seja NULL a NFCe será cancelada na filial em que foi emitida</param>
        public RetornoApi cancelarNfce(Guid uuidNfce, string motivoCancelamento, int? idFilial)
        {
            var apiErp = newClient();
            var retornoCancelar = apiErp.NFCeDELETEAsync(uuidNfce, motivoCancelamento, idFilial).Result;

            // Cancellation failures throw instead of returning, so a returned result always has
            // Code 0.
            if (retornoCancelar.Code == 0)
                return retornoCancelar;
            else
                throw new Exception("Erro ao tentar cancelar NFCe: " + retornoCancelar.Msg);
        }
    }
}
