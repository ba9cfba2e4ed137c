namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class AtualizaJsonEnvioNFCeInput 
    {
        /// <summary>
        /// UUID do documento fiscal (nota) em nossa aplicação
        /// </summary>
        [Newtonsoft.Json.JsonProperty("uuidNota", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.Guid? UuidNota { get; set; }
    
        /// <summary>
        /// Body JSON completo utilizado para envio de NFC-e ao webservice SEFAZ
        /// </summary>
        [Newtonsoft.Json.JsonProperty("jsonEnvio", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string JsonEnvio { get; set; }
    }

}
