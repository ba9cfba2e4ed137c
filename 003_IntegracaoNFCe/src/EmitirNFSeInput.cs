namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class EmitirNFSeInput 
    {
        /// <summary>
        /// Data/hora inicial do serviço
        /// </summary>
        [Newtonsoft.Json.JsonProperty("inicioServico", Required = Newtonsoft.Json.Required.Always)]
        [System.ComponentModel.DataAnnotations.Required(AllowEmptyStrings = true)]
        public System.DateTimeOffset InicioServico { get; set; }
    
        /// <summary>
        /// ISS retido? Sim / Não
        /// </summary>
        [Newtonsoft.Json.JsonProperty("issqn", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Issqn { get; set; }
    
        /// <summary>
        /// Descreva o que foi feito na OS
        /// </summary>
        [Newtonsoft.Json.JsonProperty("descricaoServico", Required = Newtonsoft.Json.Required.AllowNull)]
        public string DescricaoServico { get; set; }
    
        /// <summary>
        /// Valor total dos serviços prestados
        /// </summary>
        [Newtonsoft.Json.JsonProperty("valorServico", Required = Newtonsoft.Json.Required.Always)]
        public double ValorServico { get; set; }
    
        /// <summary>
        /// Origem: NFSE (OS) ou Pedidos
        /// </summary>
        [Newtonsoft.Json.JsonProperty("origem", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Origem { get; set; }
    
        [Newtonsoft.Json.JsonProperty("idOS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdOS { get; set; }
    
        /// <summary>
        /// Email para enviar nota
        /// </summary>
        [Newtonsoft.Json.JsonProperty("emailEnvioNota", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmailEnvioNota { get; set; }
    
        [Newtonsoft.Json.JsonProperty("numeroWppEnvioNota", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NumeroWppEnvioNota { get; set; }
    }

}
