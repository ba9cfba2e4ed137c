namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class ConsultarNFCeInput 
    {
        /// <summary>
        /// ID da Organização da loja
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idOrgani", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string IdOrgani { get; set; }
    
        /// <summary>
        /// ID da Filial da loja
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string IdFilial { get; set; }
    
        /// <summary>
        /// Número do caixa no sistema
        /// </summary>
        [Newtonsoft.Json.JsonProperty("numeroCaixa", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumeroCaixa { get; set; }
    
        /// <summary>
        /// Data inicial de busca (YYYY-MM-DD)
        /// </summary>
        [Newtonsoft.Json.JsonProperty("dataDe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.DateTimeOffset? DataDe { get; set; }
    
        /// <summary>
        /// Data final de busca (YYYY-MM-DD)
        /// </summary>
        [Newtonsoft.Json.JsonProperty("dataAte", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.DateTimeOffset? DataAte { get; set; }
    
        /// <summary>
        /// UUID específico da nota (sobrescreve filtros de data/tipo)
        /// </summary>
        [Newtonsoft.Json.JsonProperty("uuid", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.Guid? Uuid { get; set; }
    
        /// <summary>
        /// Origem PDV ou Sefaz
        /// </summary>
        [Newtonsoft.Json.JsonProperty("origem", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Origem { get; set; }
    
        /// <summary>
        /// Chave de acesso da NFCe (44 dígitos)
        /// </summary>
        [Newtonsoft.Json.JsonProperty("chaveNFCe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string ChaveNFCe { get; set; }
    
        /// <summary>
        /// Número sequencial da NFCe
        /// </summary>
        [Newtonsoft.Json.JsonProperty("numNFCe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumNFCe { get; set; }
    
        /// <summary>
        /// Página atual (para paginação)
        /// </summary>
        [Newtonsoft.Json.JsonProperty("paginaAtual", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? PaginaAtual { get; set; }
    
        /// <summary>
        /// Registros por página (padrão: 10)
        /// </summary>
        [Newtonsoft.Json.JsonProperty("numeroPorPagina", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumeroPorPagina { get; set; }
    }

}
